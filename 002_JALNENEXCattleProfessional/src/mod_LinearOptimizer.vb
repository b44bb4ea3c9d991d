' Builds the inputs for a linear ration optimizer from a cattle record's recipe. The main entry
' fills fresh feed lists and feed constraints, then nutrient constraints, and only then collects
' conflicts and warnings from both constraint sets. For each recipe feed, parallel lists at the
' same index hold its ID, dry matter, working price, dry-matter amount and optimizer cost. A
' lighter overload builds only the feed IDs and constraints.
Imports JALNENEX.Cattle_Class_Library
Imports MathNet.Numerics.LinearAlgebra
Imports MathNet.Numerics.LinearAlgebra.Double
Imports MathNet.Numerics.LinearAlgebra.Factorization
Imports MathNet.Numerics.Optimization.LineSearch
Imports Newtonsoft.Json

Partial Module mod_LinearOptimizer

    Public Sub Initialize_Linear_Optimizer_Values(C As clsCattle, ByRef FeedIDs As List(Of String), ByRef orgDMamts As List(Of Single), ByRef orgDMs As List(Of Single), ByRef orgCosts As List(Of Single), ByRef optCosts As List(Of Single), ByRef FCs As List(Of linFC), ByRef NCs As List(Of linNC), ByRef Conflicts As List(Of String), ByRef Warnings As List(Of String))

        ' Both lists are replaced, so anything the caller passed in is dropped before the checks
        ' add to them.
        Conflicts = New List(Of String)
        Warnings = New List(Of String)

        Initialize_Feed_Constraint_Values(C, FeedIDs, orgDMamts, orgDMs, orgCosts, optCosts, FCs)

        Initialize_Nutrient_Constraint_Values(C, NCs)

        Get_LinOpt_Conflicts(C, FCs, NCs, Conflicts)

        Get_LinOpt_Warnings(C, FCs, NCs, Warnings)

    End Sub

    Public Sub Initialize_Feed_Constraint_Values(C As clsCattle, ByRef FeedIDs As List(Of String), ByRef orgDMamts As List(Of Single), ByRef orgDMs As List(Of Single), ByRef orgCosts As List(Of Single), ByRef optCosts As List(Of Single), ByRef FCs As List(Of linFC))

        Dim FC As linFC
        Dim FC_ID As String

        FeedIDs = New List(Of String)
        orgDMamts = New List(Of Single)
        orgDMs = New List(Of Single)
        orgCosts = New List(Of Single)
        optCosts = New List(Of Single)
        FCs = New List(Of linFC)

        ' Each output list gets one entry per recipe feed, in recipe order, so index f lines up
        ' across all lists. An empty recipe leaves them all empty.
        If C.Ration.Recipe.Feeds.Count > 0 Then
            For f As Integer = 0 To C.Ration.Recipe.Feeds.Count - 1
                FC_ID = C.Ration.Recipe.FeedID(f)
                FeedIDs.Add(FC_ID)
                ' Any item that is not a clsFeed is cast as clsComposite, so another type would
                ' fail the cast.
                If TypeOf (C.Ration.Recipe.Feeds(f)) Is clsFeed Then
                    orgDMs.Add(CType(C.Ration.Recipe.Feeds(f), clsFeed).DM)
                    orgCosts.Add(CType(C.Ration.Recipe.Feeds(f), clsFeed).WorkingPrice)
                Else
                    orgDMs.Add(CType(C.Ration.Recipe.Feeds(f), clsComposite).DM)
                    orgCosts.Add(CType(C.Ration.Recipe.Feeds(f), clsComposite).WorkingPrice)
                End If
                orgDMamts.Add(C.Ration.Recipe.Get_DMamt(f, C.TotalDMFed))
                Dim FC_ As OptimizerFeedConstraint = C.OptFCs(FC_ID)
                ' A blank FeedID on the stored constraint is taken as no constraint for this feed.
                ' A default built with 0 is then created and saved back through
                ' Set_Opt_Feed_Constraint with True.
                If Trim(FC_.FeedID) = "" Then
                    FC_ = Create_Default_Opt_Feed_Constraint(C.Location, C.Name, FC_ID, 0)
                    Set_Opt_Feed_Constraint(C.Location, C.Name, FC_, True)
                End If
                ' The constraint takes the ration's working price for this feed, while optCosts
                ' receives the stored constraint's own Cost.
                FC = New_linFC(C.Ration.Feeds(FC_ID), FC_.Selected, C.Ration.WorkingPrice(FC_ID), FC_.MinVal, FC_.MaxVal)
                FCs.Add(FC)
                optCosts.Add(FC_.Cost)
            Next
        End If

    End Sub

    Public Sub Initialize_Feed_Constraint_Values(C As clsCattle, ByRef FeedIDs As List(Of String), ByRef FCs As List(Of linFC))

        Dim FC As linFC
        Dim FC_ID As String
        FeedIDs = New List(Of String)
        FCs = New List(Of linFC)

        If C.Ration.Recipe.Feeds.Count > 0 Then
            For f As Integer = 0 To C.Ration.Recipe.Feeds.Count - 1
                FC_ID = C.Ration.Recipe.FeedID(f)
                FeedIDs.Add(FC_ID)
                Dim FC_ As OptimizerFeedConstraint = C.OptFCs(FC_ID)
                ' Unlike the full overload, this default constraint is used only for this call and
                ' is never saved.
                If Trim(FC_.FeedID) = "" Then
                    FC_ = Create_Default_Opt_Feed_Constraint(C.Location, C.Name, FC_ID, 0)
                End If
                FC = New_linFC(C.Ration.Feeds(FC_ID), FC_.Selected, C.Ration.WorkingPrice(FC_ID), FC_.MinVal, FC_.MaxVal)
                FCs.Add(FC)
            Next
        End If

    End Sub

End Module
