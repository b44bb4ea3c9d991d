' Flattens a composite mix, including any nested composites, into two parallel lists. Fds holds
' copies of the leaf feeds, and Factors holds each leaf's share at the same index. The constructor
' starts the recursion in Set_Feeds_Info with a parent factor of 1.
Imports JALNENEX.Cattle_Class_Library

Public Class clsMixSingletons

    Public Property Name As String
    Public Property Source As String
    Public Property SourceID As String
    Public Property Mill_ID As String
    Public Property Fds As List(Of clsFeed)
    Public Property Factors As List(Of Single)

    Public Sub New(ByVal Mix As clsComposite)
        Name = Mix.Name
        Source = Mix.Source
        SourceID = Mix.SourceID
        Mill_ID = Mix.Mill_ID
        Fds = New List(Of clsFeed)
        Factors = New List(Of Single)
        Set_Feeds_Info(Mix, 1, Me.Fds, Me.Factors)
    End Sub
    Public ReadOnly Property ID As String
        Get
            Return Me.Name & "-" & Me.Source & "-" & Me.SourceID & "-" & Me.Mill_ID
        End Get
    End Property
    ''' <summary>
    ''' This untyped default property reads the ID of the flattened feed at position x in Fds.
    ''' </summary>
    Default Public ReadOnly Property FeedID(ByVal x As Integer)
        Get
            Return Me.Fds(x).ID
        End Get
    End Property

    ''' <summary>
    ''' A leaf gets factor ParentFactor times DMper(i), and its name is prefixed with the ID of its
    ''' own mix. A nested composite recurses with DMper(i)/100 and scales its results by
    ''' ParentFactor. For example, a sub-mix at DMper 40 that contains a leaf at DMper 50 yields 0.4
    ''' × 50 = 20. A direct leaf at 30 stays 30. Because of this, top-level factors keep DMper's
    ''' units.
    ''' </summary>
    Public Sub Set_Feeds_Info(ByVal Mix As clsComposite, ByVal ParentFactor As Single, ByRef Fds As List(Of clsFeed), ByRef Factors As List(Of Single))
        If Not IsNothing(Mix) Then
            If Mix.Feeds.Count > 0 Then
                For i = 0 To Mix.Feeds.Count - 1
                    If TypeOf Mix.Feeds.Item(i) Is clsFeed Then
                        Dim feed As clsFeed = New clsFeed(CType(Mix.Feeds.Item(i), clsFeed))
                        feed.Name = Mix.ID & "||" & feed.Name
                        Fds.Add(feed)
                        Factors.Add(ParentFactor * Mix.DMper(i))
                    Else
                        Dim Subs As List(Of clsFeed) = New List(Of clsFeed)
                        Dim SubFactors As List(Of Single) = New List(Of Single)
                        Set_Feeds_Info(Mix.Feeds.Item(i), Mix.DMper(i) / 100, Subs, SubFactors)
                        If Subs.Count > 0 Then
                            For j = 0 To Subs.Count - 1
                                Fds.Add(New clsFeed(Subs.Item(j)))
                                Factors.Add(ParentFactor * SubFactors.Item(j))
                            Next
                        End If
                    End If
                Next
            End If
        End If
    End Sub
End Class
