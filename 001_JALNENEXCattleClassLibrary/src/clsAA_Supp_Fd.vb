''' <summary>
''' A feed that supplies amino acids to a cattle group, kept by its four ID parts. The ID is
''' Name-Source-SourceID-Mill_ID, the same form as clsFeed.ID.
''' </summary>
<Serializable()> _
Public Class clsAA_Supp_Fd

    Public Property Name As String
    Public Property Source As String
    Public Property SourceID As String
    Public Property Mill_ID As String

    Public Sub New(ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String)
        Me.Name = Name
        Me.Source = Source
        Me.SourceID = SourceID
        Me.Mill_ID = Mill_ID
    End Sub

    ''' <summary>
    ''' Splits on every hyphen and keeps the first four parts, so "Hay-Lab-7-M1" gives Name "Hay"
    ''' and Mill_ID "M1"; fewer than four parts throws, and extra parts are ignored.
    ''' </summary>
    Public Sub New(ByVal FeedID As String)
        Dim arrFeedID() As String = FeedID.Split(CChar("-"))
        Me.Name = arrFeedID(0)
        Me.Source = arrFeedID(1)
        Me.SourceID = arrFeedID(2)
        Me.Mill_ID = arrFeedID(3)
    End Sub

    Public Sub New(ByVal Fd As clsAA_Supp_Fd)
        Me.New(Fd.Name, Fd.Source, Fd.SourceID, Fd.Mill_ID)
    End Sub

    ''' <summary>
    ''' Joins the parts in constructor order, so the string constructor gets the same parts back
    ''' only when no part contains a hyphen.
    ''' </summary>
    Public ReadOnly Property ID() As String
        Get
            Return Name & "-" & Source & "-" & SourceID & "-" & Mill_ID
        End Get
    End Property

    ''' <summary>
    ''' Compares the joined string, so parts ("A-B","C","D","E") and ("A","B-C","D","E") both match
    ''' "A-B-C-D-E", unlike the four-part overload.
    ''' </summary>
    Public Function IsMatch(ByVal FeedID As String) As Boolean
        Return ID = FeedID
    End Function

    Public Function IsMatch(ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String) As Boolean
        Return Me.Name = Name AndAlso Me.Source = Source AndAlso Me.SourceID = SourceID AndAlso Me.Mill_ID = Mill_ID
    End Function

    ''' <summary>
    ''' All four current parts must match, otherwise nothing changes.
    ''' </summary>
    Public Sub Rename_Feed(ByVal curName As String, ByVal curSource As String, ByVal curSourceID As String, ByVal curMill_ID As String,
                           ByVal newName As String, ByVal newSource As String, ByVal newSourceID As String, ByVal newMill_ID As String)
        If IsMatch(curName, curSource, curSourceID, curMill_ID) Then
            Name = newName
            Source = newSource
            SourceID = newSourceID
            Mill_ID = newMill_ID
        End If
    End Sub

End Class
