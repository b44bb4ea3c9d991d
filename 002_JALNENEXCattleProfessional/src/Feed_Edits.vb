''' <summary>
''' Holds pending component edits for one feed, keyed by name, source, source ID and mill ID, which
''' the first constructor splits out of a feed ID and the ID property joins back together through
''' GetFeedID. Components and Values are parallel lists that must stay index-aligned, so every add
''' and remove touches both at the same position. The full constructor copies the lists only when
''' they are non-empty and equal in length; otherwise the edit starts empty, for example with 3
''' components and 2 values. Add_Component replaces an existing entry by removing it and appending
''' it, so a re-added component moves to the end. Because this is a Structure, copies share the same
''' list objects.
''' </summary>
Public Structure Feed_Edits
    Dim Name As String
    Dim Source As String
    Dim SourceID As String
    Dim Mill_ID As String
    Dim FeedSource As String
    Dim Components As List(Of String)
    Dim Values As List(Of Object)

    Public ReadOnly Property ID As String
        Get
            Return GetFeedID(Name, Source, SourceID, Mill_ID)
        End Get
    End Property

    Public Sub New(FeedID As String, FeedSource As String)
        Name = GetFeedName(FeedID)
        Source = GetSource(FeedID)
        SourceID = GetSourceID(FeedID)
        Mill_ID = GetMill_ID(FeedID)
        Me.FeedSource = FeedSource
        Components = New List(Of String)
        Values = New List(Of Object)
    End Sub

    Public Sub New(Name As String, Source As String, SourceID As String, Mill_ID As String, FeedSource As String, Components As List(Of String), Values As List(Of Object))
        Me.Name = Name
        Me.Source = Source
        Me.SourceID = SourceID
        Me.Mill_ID = Mill_ID
        Me.FeedSource = FeedSource
        Me.Components = New List(Of String)
        Me.Values = New List(Of Object)
        If Components.Count = 0 OrElse Components.Count <> Values.Count Then Exit Sub
        For I = 0 To Components.Count - 1
            Me.Components.Add(Components(I))
            Me.Values.Add(Values(I))
        Next
    End Sub

    Public Sub Add_Component(Component As String, Value As Object)
        If Components.Contains(Component) Then
            Dim Idx As Integer = -1
            Idx = Components.IndexOf(Component)
            If Idx >= 0 Then
                Components.RemoveAt(Idx)
                Values.RemoveAt(Idx)
            End If
        End If
        Components.Add(Component)
        Values.Add(Value)
    End Sub

    Public Sub Remove_Component(Component As String)
        If Components.Count > 0 Then
            Dim Idx As Integer = Components.IndexOf(Component)
            If Idx >= 0 Then
                Components.RemoveAt(Idx)
                Values.RemoveAt(Idx)
            End If
        End If
    End Sub
End Structure
