' Works out how much of a nutrient one composite mix in the ration's recipe supplies, allowing for
' mixes nested inside mixes. Get_Composite_Nutrient_Contribution walks the mix recursively and
' weights each plain feed's nutrient value. To do that it asks
' Get_Percent_Contribution_Of_Feed_In_Comp what share of a mix's dry matter a feed makes up,
' sub-mixes included. The top call builds lists of the recipe's other mixes and of feeds already
' counted, and every deeper call shares those same lists.
Option Strict On
Option Explicit On

Imports System

Partial Public Class clsCattle

#Region " Property Procedures "
#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Adds the feed's direct DMper to, for each sub-mix, that sub-mix's DMper times the feed's
    ''' percent inside it, found recursively. For example, the feed at 20 plus a sub-mix at 50
    ''' holding the feed at 40 gives 20 + 50 × 0.4 = 40.
    ''' </summary>
    Public Function Get_Percent_Contribution_Of_Feed_In_Comp(ByVal Comp As clsComposite, ByVal FeedID As String) As Single
        Dim percent As Single = 0.0F
        percent += Comp.DMper(FeedID)
        If Comp.Feeds.Count > 0 Then
            For index As Integer = 0 To Comp.Feeds.Count - 1
                If TypeOf Comp(index) Is clsComposite Then
                    percent += Comp.DMper(Comp.FeedID(index)) * (Get_Percent_Contribution_Of_Feed_In_Comp(DirectCast(Comp(index), clsComposite), FeedID) / 100.0F)
                End If
            Next
        End If
        Return percent
    End Function

    ''' <summary>
    ''' Each plain feed's nutrient value is weighted by the part of that feed's ration dry matter
    ''' that arrives through this mix, rather than directly or through other mixes.
    ''' </summary>
    Public Function Get_Composite_Nutrient_Contribution(ByVal Nutrient As String, ByVal Comp As clsComposite, ByVal perDM As Single, Optional ByVal ParentComp As clsComposite = Nothing, Optional ByVal Comps As List(Of clsComposite) = Nothing, Optional ByVal CompIDs As List(Of String) = Nothing, Optional ByVal CheckedFeedIDs As List(Of String) = Nothing) As Single
        Dim compID As String = Comp.ID
        Dim total As Single = 0.0F
        ' Only the call without a parent builds the lists; recursive calls receive them, so the
        ' checked list spans every depth.
        If IsNothing(ParentComp) Then
            Comps = New List(Of clsComposite)()
            CompIDs = New List(Of String)()
            CheckedFeedIDs = New List(Of String)()
            If _Ration.Recipe.Feeds.Count > 0 Then
                For recipeIndex As Integer = 0 To _Ration.Recipe.Feeds.Count - 1
                    Dim recipeFeedID As String = _Ration.Recipe.FeedID(recipeIndex)
                    ' Copies are kept of recipe mixes other than this one, and only those with dry
                    ' matter above zero.
                    If recipeFeedID <> compID AndAlso TypeOf _Ration.Recipe(recipeFeedID) Is clsComposite AndAlso _Ration.Recipe.perDM(recipeFeedID) > 0.0F Then
                        Comps.Add(New clsComposite(DirectCast(_Ration.Recipe(recipeFeedID), clsComposite)))
                        CompIDs.Add(recipeFeedID)
                    End If
                Next
            End If
        End If
        ' This mix's percent of the ration's dry matter: the recipe's for the top call, perDM below it.
        Dim compPerDM As Single = If(IsNothing(ParentComp), _Ration.Recipe.perDM(compID), perDM)
        If Comp.Feeds.Count > 0 Then
            For feedIndex As Integer = 0 To Comp.Feeds.Count - 1
                If TypeOf Comp(feedIndex) Is clsFeed Then
                    Dim feedID As String = Comp.FeedID(feedIndex)
                    ' A feed met again in a sub-mix is skipped, since compDM already counts its
                    ' nested amounts; zero-valued feeds are never marked.
                    If Not CheckedFeedIDs.Contains(feedID) Then
                        Dim nutrientValue As Single = Get_Nutrient_Contribution_Value(Nutrient, feedID)
                        If nutrientValue <> 0.0F Then
                            Dim directDM As Single = _Ration.Recipe.perDM(feedID)
                            Dim compDM As Single = compPerDM * (Get_Percent_Contribution_Of_Feed_In_Comp(Comp, feedID) / 100.0F)
                            Dim otherCompsDM As Single = 0.0F
                            If Comps.Count > 0 Then
                                For compIndex As Integer = 0 To Comps.Count - 1
                                    otherCompsDM += _Ration.Recipe.perDM(CompIDs(compIndex)) * (Get_Percent_Contribution_Of_Feed_In_Comp(Comps(compIndex), feedID) / 100.0F)
                                Next
                            End If
                            ' E.g. value 10, directDM 5, compDM 3 and otherCompsDM 2 add 10 × 3 /
                            ' 10 = 3.
                            total += nutrientValue * (compDM / (directDM + compDM + otherCompsDM))
                            CheckedFeedIDs.Add(feedID)
                        End If
                    End If
                Else
                    Dim subComp As clsComposite = New clsComposite(DirectCast(Comp(feedIndex), clsComposite))
                    Dim subDMper As Single = Comp.DMper(feedIndex)
                    ' subDMper is the sub-mix's percent within its parent; scaled by this
                    ' mix's share of the ration, it is passed as perDM.
                    total += Get_Composite_Nutrient_Contribution(Nutrient, subComp, compPerDM * (subDMper / 100.0F), Comp, Comps, CompIDs, CheckedFeedIDs)
                End If
            Next
        End If
        Return total
    End Function

#End Region

End Class
