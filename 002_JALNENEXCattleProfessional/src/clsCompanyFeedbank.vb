''' <summary>
''' Keeps a named feedbank, its last-modified time and an owned list of feed entries, and also
''' defines the feed entry type it stores. Copies go deep: the bank's copy constructor copies each
''' entry through the entry's copy constructor, and both adding methods store a fresh copy rather
''' than the caller's object. Entries are identified by Name, Source, SourceID and Mill_ID through
''' Match, so adding an entry with the same four values replaces the earlier one in place instead of
''' adding a duplicate. Latest_Feed_Last_Update_Date gives the newest of either date across all
''' entries, and the feedbank collection compares it when deciding which copy of a bank to keep.
''' </summary>
<System.Serializable>
Public Class clsCompanyFeedbank

    Public Name As String
    Public Date_Time_Last_Modified As DateTime

    Public Feeds As List(Of clsFeedbankFeed)


    Public Sub New(Name As String, Date_Time_Last_Modified As DateTime)

        Me.Name = Name
        Me.Date_Time_Last_Modified = Date_Time_Last_Modified
        Me.Feeds = New List(Of clsFeedbankFeed)

    End Sub

    Public Sub New(Existing_CompanyFeedbank As clsCompanyFeedbank)

        With Existing_CompanyFeedbank
            Me.Name = .Name
            Me.Date_Time_Last_Modified = .Date_Time_Last_Modified

            Me.Feeds = New List(Of clsFeedbankFeed)
            If .Feeds.Count > 0 Then
                For j As Integer = 0 To .Feeds.Count - 1
                    Me.Feeds.Add(New clsFeedbankFeed(.Feeds.Item(j)))
                Next
            End If
        End With

    End Sub

    ''' <summary>
    ''' Scans both date fields of every entry and keeps the larger. With entries present, the result
    ''' is never earlier than the fixed starting value. An empty bank returns DateTime.MinValue
    ''' instead, which compares as older than any bank that has entries.
    ''' </summary>
    Public Function Latest_Feed_Last_Update_Date() As DateTime

        If Me.Feeds.Count > 0 Then
            Dim Latest_Update As DateTime = New DateTime(1900, 1, 1)
            For j As Integer = 0 To Me.Feeds.Count - 1
                With Me.Feeds.Item(j)
                    If .Last_Update_Date > Latest_Update Then
                        Latest_Update = .Last_Update_Date
                    End If
                    If .Price_Last_Update_Date > Latest_Update Then
                        Latest_Update = .Price_Last_Update_Date
                    End If
                End With
            Next
            Return Latest_Update
        Else
            Return DateTime.MinValue
        End If

    End Function

    Public Sub Add_Company_Feed(CF As clsFeedbankFeed)

        ' Only the first matching entry is replaced. Feedbank, the two dates and Farm_Context play
        ' no part in the match.
        Dim To_Remove As Integer = -1

        If Me.Feeds.Count > 0 Then
            For j As Integer = 0 To Me.Feeds.Count - 1
                If Me.Feeds.Item(j).Match(CF) Then
                    To_Remove = j
                    Exit For
                End If
            Next
        End If

        If To_Remove >= 0 Then
            ' Inserting the copy just after the match and then removing the match leaves the copy
            ' at the match's old index, so entry order is kept. For example, a match at index 2
            ' gives an insert at 3 and a removal at 2, leaving the copy at 2.
            Me.Feeds.Insert(To_Remove + 1, New clsFeedbankFeed(CF))
            Me.Feeds.RemoveAt(To_Remove)
        Else
            Me.Feeds.Add(New clsFeedbankFeed(CF))
        End If

    End Sub

    Public Sub Add_Company_Feed(FeedName As String, Source As String, SourceID As String, Mill_ID As String, Last_Update_Date As DateTime, Price_Last_Update_Date As DateTime, FB_Name As String)

        ' Follows the same replace-or-append rule as the other overload. The entry built here is
        ' copied again when stored, and its Farm_Context starts at 0.
        Dim CF = New clsFeedbankFeed(FeedName, Source, SourceID, Mill_ID, Last_Update_Date, Price_Last_Update_Date, FB_Name)
        Dim To_Remove As Integer = -1

        If Me.Feeds.Count > 0 Then
            For j As Integer = 0 To Me.Feeds.Count - 1
                If Me.Feeds.Item(j).Match(CF) Then
                    To_Remove = j
                    Exit For
                End If
            Next
        End If

        If To_Remove >= 0 Then
            Me.Feeds.Insert(To_Remove + 1, New clsFeedbankFeed(CF))
            Me.Feeds.RemoveAt(To_Remove)
        Else
            Me.Feeds.Add(New clsFeedbankFeed(CF))
        End If

    End Sub

End Class

<System.Serializable>
Public Class clsFeedbankFeed

    Public Name As String
    Public Source As String
    Public SourceID As String
    Public Mill_ID As String

    Public Last_Update_Date As DateTime
    Public Price_Last_Update_Date As DateTime

    Public Feedbank As String

    ''' <summary>
    ''' The seven-value constructor leaves this at 0. Of the constructors, only the copy constructor
    ''' carries another value across.
    ''' </summary>
    Public Farm_Context As Integer = 0

    Public Sub New(Name As String, Source As String, SourceID As String, Mill_ID As String, Last_Update_Date As DateTime, Price_Last_Update_Date As DateTime, Feedbank As String)
        Me.Name = Name
        Me.Source = Source
        Me.SourceID = SourceID
        Me.Mill_ID = Mill_ID

        Me.Last_Update_Date = Last_Update_Date
        Me.Price_Last_Update_Date = Price_Last_Update_Date

        Me.Feedbank = Feedbank

    End Sub

    Public Sub New(Existing_CompanyFeed As clsFeedbankFeed)

        With Existing_CompanyFeed

            Me.Name = .Name
            Me.Source = .Source
            Me.SourceID = .SourceID
            Me.Mill_ID = .Mill_ID

            Me.Last_Update_Date = .Last_Update_Date
            Me.Price_Last_Update_Date = .Price_Last_Update_Date

            Me.Feedbank = .Feedbank

            Me.Farm_Context = .Farm_Context

        End With

    End Sub

    Public Function Match(Name As String, Source As String, SourceID As String, Mill_ID As String) As Boolean

        With Me
            If .Name = Name AndAlso
                .Source = Source AndAlso
                .SourceID = SourceID AndAlso
                .Mill_ID = Mill_ID Then
                Return True
            Else
                Return False
            End If
        End With

    End Function

    ''' <summary>
    ''' Returns true when all four identity strings are equal. Under VB string comparison, a Nothing
    ''' field equals an empty one.
    ''' </summary>
    Public Function Match(CF As clsFeedbankFeed) As Boolean

        With CF
            If Me.Name = .Name AndAlso
                Me.Source = .Source AndAlso
                Me.SourceID = .SourceID AndAlso
                Me.Mill_ID = .Mill_ID Then
                Return True
            Else
                Return False
            End If
        End With

    End Function

End Class
