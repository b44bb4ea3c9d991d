' Holds the state behind a feed-matching form and the routines that feed it. Farm feeds come from
' a farm through CreateFarmFeeds. Feedbank feeds come from a Jet OLE DB file:
' FeedbankDB_GetConnection opens it and FeedbankDB_Get_AllFeeds reads it. Each side keeps a full
' list and a filtered list; FilterFarmFeeds and FilterFeedbankFeeds rebuild the filtered one
' through FilterList from a combo selection and search text. Each feed is a clsFdMatchFeed, and a
' clsFdMatch pairs copies of one farm feed and one feedbank feed. FeedMatchDBAddMatches writes a
' list of such pairs to the FeedMatches table.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmFeedMatching
    Inherits System.Windows.Forms.Form

    ' General populating & sorting variables

    Private FormShown As Boolean = False            ' Tells if Form_Shown event has been executed
    Private FormIsClosing As Boolean = False
    Private HandlingKeyDown As Boolean = False
    Private PopulatingComboBox As Boolean = False
    Private FormDefaultHeight As Integer = 499
    Private FormDefaultWidth As Integer = 999

    ' Feed Variables
    Private AllFarmFeeds As New List(Of clsFdMatchFeed)
    ''' <summary>
    ''' The filtered lists are replaced by a new list from FilterList on each filter call, not
    ''' refilled in place, so a reference taken to an older list stops following the filter.
    ''' </summary>
    Private FilteredFarmFeeds As New List(Of clsFdMatchFeed)
    Private AllFeedbankFeeds As New List(Of clsFdMatchFeed)
    Private FilteredFeedbankFeeds As New List(Of clsFdMatchFeed)

    Private AllFeedMatches As New List(Of clsFdMatch)
    Private AllFarmFeedMatches As New List(Of clsFdMatch)
    Private FilteredFarmFeedMatches As New List(Of clsFdMatch)
    Private AllMatchedFeedbankFeeds As New Dictionary(Of String, List(Of String))
    Private FilteredMatchedFeedbankFeeds As New Dictionary(Of String, List(Of String))
    Private AllMatchedFarmFeeds As New Dictionary(Of String, String)
    Private FilteredMatchedFarmFeeds As New Dictionary(Of String, String)
    Private DuplicateMatchesCount As Integer = 0
    Private IncludeAllDuplicateMatches As Boolean = True


    Private MatchedRowBackColor As Color = Color.FromArgb(192, 254, 192)
    ''' <summary>
    ''' New Single(10) gives 11 elements, indexes 0 to 10, for each spread's column header widths.
    ''' </summary>
    Private ColHeaderColWidthFarmFeeds() As Single = New Single(10) {}
    Private ColHeaderColWidthMatchingFeeds() As Single = New Single(10) {}
    Private ColHeaderColWidthFeedbankFeeds() As Single = New Single(10) {}


    ' FarmFeeds Spread variables
    Dim SelectColFarmFeeds As Integer = 0
    ''' <summary>
    ''' Column 0 of the farm feeds spread sits before the data columns, which run from 1 to 7. The
    ''' feed name is in column 2.
    ''' </summary>
    Dim ColsStartFarmFeeds As Integer = 1
    Dim FeedNameColFarmFeeds As Integer = 2
    Dim FFDeleteColMatchingFeeds As Integer = 6
    Dim ColsEndFarmFeeds As Integer = 7

    Dim SelectFeedColWidth As Integer = 22
    Dim DeleteMatchColWidth As Integer = 22

    ''' <summary>
    ''' The starting column 2 and tag "FeedName" agree with FeedNameColFarmFeeds.
    ''' </summary>
    Dim CurrentColFarmFeeds As Integer = 2
    Dim PreviousColFarmFeeds As Integer = 2
    Dim CurrentColTagFarmFeeds As String = "FeedName"
    Dim PreviousColTagFarmFeeds As String = "FeedName"
    Dim CurrentFdNameFarmFeeds As String = ""
    Dim PreviousFdNameFarmFeeds As String = ""

    ' MatchingFeeds Spread variables
    Dim DeleteColMatchingFeeds As Integer = 0
    ''' <summary>
    ''' In the matching feeds spread, column 0 comes before data columns 1 to 4, and the feed name
    ''' is in column 1.
    ''' </summary>
    Dim ColsStartMatchingFeeds As Integer = 1
    Dim FeedNameColMatchingFeeds As Integer = 1
    Dim ColsEndMatchingFeeds As Integer = 4

    Dim CurrentColMatchingFeeds As Integer = 1
    Dim PreviousColMatchingFeeds As Integer = 1
    Dim CurrentColTagMatchingFeeds As String = "FeedName"
    Dim PreviousColTagMatchingFeeds As String = "FeedName"
    Dim CurrentFdNameMatchingFeeds As String = ""
    Dim PreviousFdNameMatchingFeeds As String = ""


    ' FeedBankFeeds Spread variables
    Dim MatchColFeedbankFeeds As Integer = 0
    ''' <summary>
    ''' In the feedbank spread, column 0 comes before data columns 1 to 4, and the feed name is in
    ''' column 1.
    ''' </summary>
    Dim ColsStartFeedbankFeeds As Integer = 1
    Dim FeedNameColFeedbankFeeds As Integer = 1
    Dim ColsEndFeedbankFeeds As Integer = 4

    Dim MatchFeedColWidth As Integer = 22

    Dim CurrentColFeedbankFeeds As Integer = 1
    Dim PreviousColFeedbankFeeds As Integer = 1
    Dim CurrentColTagFeedbankFeeds As String = "FeedName"
    Dim PreviousColTagFeedbankFeeds As String = "FeedName"
    Dim CurrentFdNameFeedbankFeeds As String = ""
    Dim PreviousFdNameFeedbankFeeds As String = ""

    ' FarmFeeds & FeedbankFeeds spread variables
    Dim FeedRowsStartFarmFeeds As Integer = 0
    Dim FeedRowsStartFeedbankFeeds As Integer = 0
    Dim FeedRowsStartMatchingFeeds As Integer = 0


    ' FarmFeeds Sorting Variables
    Private AutoSortCalledByCodeFarmFeeds As Boolean = False    ' true if branches & feeds are sorted by code
    Private SpreadIsAutoSortingFarmFeeds As Boolean = False     ' true if program code is auto-sorting. False if program is not auto-sorting, and manual() sorting (if at all) has been done by the user.
    Private AutoSortColNumFarmFeeds As Integer = 2     ' initialize to a non-feed value (unless client starts at col number 2) 
    Private AutoSortAscendingFarmFeeds As Boolean = True        ' True if finish with increasing row order (i.e. A-Z or 0-9); False if descending (Z-A or 9-0)
    Private AutoSortColTagFarmFeeds As String = "FeedName"

    ' FeedBankFeeds Sorting Variables
    Private AutoSortCalledByCodeFeedBankFeeds As Boolean = False    ' true if branches & feeds are sorted by code
    Private SpreadIsAutoSortingFeedBankFeeds As Boolean = False     ' true if program code is auto-sorting. False if program is not auto-sorting, and manual() sorting (if at all) has been done by the user.
    Private AutoSortColNumFeedBankFeeds As Integer = 2     ' initialize to a non-feed value (unless client starts at col number 2) 
    Private AutoSortAscendingFeedBankFeeds As Boolean = True        ' True if finish with increasing row order (i.e. A-Z or 0-9); False if descending (Z-A or 9-0)
    Private AutoSortColTagFeedBankFeeds As String = "FeedName"


    ' FarmFeeds, MatchingFeeds, & FeedBankFeeds Populating Formats
    Dim GeneralTextCT As New TextCellType
    Dim WrapTextCT As New TextCellType
    Dim ReadOnlyTextCT As New TextCellType
    Dim GeneralCheckBoxCT As New CheckBoxCellType
    Dim btnMatchFeedCT As New ButtonCellType
    Dim btnDeleteMatchCT As New ButtonCellType


    ' FeedMatches Table DB variables
    Dim FeedMatchesDBExtension As String = "jalnenex_feedmatches"
    Dim FeedMatchesDB_Provider As String = "Provider=Microsoft.Jet.OLEDB.4.0; "
    ''' <summary>
    ''' DB_Provider is the provider prefix that FeedbankDB_GetConnection puts in front of the data
    ''' source and password.
    ''' </summary>
    Dim DB_Provider As String = "Provider=Microsoft.Jet.OLEDB.4.0; "     ' May need to change as needed


    Public Sub New()
        InitializeComponent()
        ' Setup runs only after InitializeComponent has created the designer controls.
        Setup(True)
    End Sub


    ''' <summary>
    ''' Inserts one FeedMatches row per match through the caller's connection and command. The row
    ''' holds seven farm-feed fields, seven feedbank-feed fields and the current time; Notes is
    ''' fixed to an empty string. A Nothing or empty list returns without touching the database. The
    ''' rows are inserted one by one, so a failure partway leaves the earlier rows in the table.
    ''' </summary>
    Public Sub FeedMatchDBAddMatches(ByVal MatchDBPathAndName As String, ByVal Conn As OleDb.OleDbConnection, ByVal Cmd As OleDb.OleDbCommand, ByVal FdMatches As List(Of clsFdMatch))
        ' This sub adds a match to the FeedMatches Table and the DateLastEdited is set to now
        Dim SQL As String = ""
        If IsNothing(FdMatches) OrElse FdMatches.Count = 0 Then
            Exit Sub
        End If
        For Each FdMatch As clsFdMatch In FdMatches
            ' Fifteen placeholders: seven farm-feed values, seven feedbank-feed values, then
            ' DateLastEdited.
            SQL = "INSERT INTO FeedMatches " &
                    "(FF_MixOrFeed, FF_Name, FF_Source, FF_Source_ID, FF_MillID, FF_IsComposite, FF_ID, " &
                    "FBF_MixOrFeed, FBF_Name, FBF_Source, FBF_Source_ID, FBF_MillID, FBF_IsComposite, FBF_ID, " &
                    "DateLastEdited, Notes) " &
                    "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, '')"

            ' The same command object is reused for every match, so its parameters must be cleared
            ' each pass. Without the Clear, the second match would carry 30 parameters.
            Dim Cm As OleDb.OleDbCommand = Cmd
            Try
                Cm.Connection = Conn
                Cm.CommandText = SQL
                Cm.Parameters.Clear()
                ' OLE DB binds ? placeholders by position and ignores the names, so the
                ' AddWithValue calls must keep the column order of the INSERT. If(x, "") stores a
                ' Nothing field as an empty string.
                Cm.Parameters.AddWithValue("@FF_MixOrFeed", If(FdMatch.FarmFeed.MixOrFeed, ""))
                Cm.Parameters.AddWithValue("@FF_Name", If(FdMatch.FarmFeed.Name, ""))
                Cm.Parameters.AddWithValue("@FF_Source", If(FdMatch.FarmFeed.Source, ""))
                Cm.Parameters.AddWithValue("@FF_Source_ID", If(FdMatch.FarmFeed.Source_ID, ""))
                Cm.Parameters.AddWithValue("@FF_MillID", If(FdMatch.FarmFeed.MillID, ""))
                Cm.Parameters.AddWithValue("@FF_IsComposite", FdMatch.FarmFeed.IsComposite)
                Cm.Parameters.AddWithValue("@FF_ID", If(FdMatch.FarmFeed.ID, ""))
                Cm.Parameters.AddWithValue("@FBF_MixOrFeed", If(FdMatch.FeedbankFeed.MixOrFeed, ""))
                Cm.Parameters.AddWithValue("@FBF_Name", If(FdMatch.FeedbankFeed.Name, ""))
                Cm.Parameters.AddWithValue("@FBF_Source", If(FdMatch.FeedbankFeed.Source, ""))
                Cm.Parameters.AddWithValue("@FBF_Source_ID", If(FdMatch.FeedbankFeed.Source_ID, ""))
                Cm.Parameters.AddWithValue("@FBF_MillID", If(FdMatch.FeedbankFeed.MillID, ""))
                Cm.Parameters.AddWithValue("@FBF_IsComposite", FdMatch.FeedbankFeed.IsComposite)
                Cm.Parameters.AddWithValue("@FBF_ID", If(FdMatch.FeedbankFeed.ID, ""))
                ' DateLastEdited is added with an explicit Date type rather than inferred from the
                ' value.
                Cm.Parameters.Add("@DateLastEdited", OleDb.OleDbType.Date).Value = Now
                Cm.ExecuteNonQuery()
            Catch ex As Exception
                ' The wrapped exception ends the loop, so later matches in the list are not
                ' inserted.
                Throw New ApplicationException("Error adding FeedMatches records: " & ex.Message)
            End Try
            ' Only the local reference is cleared; the caller's command and connection stay as
            ' they were.
            Cm = Nothing

        Next
    End Sub

    ''' <summary>
    ''' Reads feeds in two passes on the given connection, which is opened if closed and left open.
    ''' The Feeds table rows all become "Farm Feed". CompositeFeeds rows then either upgrade an
    ''' existing entry or are appended as "Constituent". On an error in either pass it shows a
    ''' message, overwrites ErrorLog.txt and returns whatever was collected so far.
    ''' </summary>
    Private Function FeedbankDB_Get_AllFeeds(ByVal CN As OleDb.OleDbConnection) As List(Of clsFdMatchFeed)
        'This function loads the feeds from the keydictionary into the FeedBank spreadsheet
        'and returns a Feeds object containing all the feeds.

        Dim SQL As String = ""
        Dim ThisFeedID As String = ""
        ' FeedIDs stays parallel to Feeds, since both get one entry per added feed. The index
        ' IndexOf finds in FeedIDs is therefore the index of the same feed in Feeds.
        Dim FeedIDs As New List(Of String)
        Dim FeedIndex As Integer = -1
        Dim ThisFd As New clsFdMatchFeed
        Dim Feeds As New List(Of clsFdMatchFeed)
        Dim CompositeFdMatches As New List(Of clsFdMatchFeed)
        Dim command As OleDb.OleDbCommand = Nothing
        Dim reader As OleDb.OleDbDataReader = Nothing

        Try
            If CN.State = ConnectionState.Closed Then
                CN.Open()
            End If

            ' Load the Feeds
            SQL = "SELECT * FROM Feeds"
            command = New OleDb.OleDbCommand(SQL, CN)

            reader = command.ExecuteReader()

            While reader.Read()
                ThisFd = New clsFdMatchFeed
                With ThisFd
                    ' Each column value is converted to String. A DBNull fails that conversion and
                    ' is handled by the Catch below.
                    .Name = reader("FeedName")

                    .Source = reader("Source")
                    .Source_ID = reader("SourceID")
                    .MillID = reader("Mill_ID")
                    ' The composite pass compares against this unlocalised literal, not the RM
                    ' text used when building farm feeds from Fd.
                    .MixOrFeed = "Farm Feed"

                    ThisFeedID = GetFeedID(.Name, .Source, .Source_ID, .MillID)
                    .ID = ThisFeedID
                    FeedIDs.Add(ThisFeedID)
                End With

                Feeds.Add(ThisFd)

            End While

            ' The reader is closed before the composite query reuses the same connection.
            reader.Close()
            command.Dispose()
            reader = Nothing
            command = Nothing

        Catch ex As Exception
            MsgBox(RM.GetString("Error") & ":  " & ex.Message & Chr(13) & Chr(10) & Chr(13) & Chr(10) &
                RM.GetString("An error occurred while loading the Feeds Table of the Feedbank file."), MsgBoxStyle.Critical, RM.GetString("Error Loading Feedbank File"))
            If Not IsNothing(reader) Then reader.Close()
            If Not IsNothing(command) Then command.Dispose()
            Dim LogString As String = ex.ToString
            Dim LogPath As String = My.Application.Info.DirectoryPath
            ' ErrorLog.txt in the application folder is overwritten with the latest exception, not
            ' appended to.
            Dim LogLoc As String = LogPath & "\" & "ErrorLog.txt"
            Try
                IO.File.WriteAllText(LogLoc, LogString)
                ' A failure in the first pass skips the composite pass entirely, so only farm
                ' feeds read before the error are returned.
                Return Feeds
            Catch ex2 As Exception
                Return Feeds
            End Try
        End Try

        'Load the composite feeds
        Try
            SQL = "SELECT * FROM CompositeFeeds"
            command = New OleDb.OleDbCommand(SQL, CN)

            reader = command.ExecuteReader()

            While reader.Read()
                ThisFd = New clsFdMatchFeed
                With ThisFd
                    .Name = reader("FeedName")

                    .Source = reader("FeedSource")
                    .Source_ID = reader("FeedSourceID")
                    .MillID = reader("FeedMill_ID")
                    ' IsComposite is kept only on constituents that get appended.
                    .IsComposite = reader("IsComposite")
                    ThisFeedID = GetFeedID(.Name, .Source, .Source_ID, .MillID)
                    .ID = ThisFeedID
                    FeedIndex = -1
                    ' If a composite row has the same ID as an entry already read, that entry is
                    ' relabelled "Both" if it is a farm feed, and the composite row is not added.
                    ' Its IsComposite value is not carried over.
                    FeedIndex = FeedIDs.IndexOf(ThisFeedID)
                    ' For example, Feeds yields ID A at index 3 and CompositeFeeds yields A and
                    ' then B. A turns Feeds(3) into "Both", and B is appended as "Constituent". A
                    ' second composite row with ID B finds "Constituent" and is dropped with no
                    ' change.
                    If FeedIndex >= 0 Then
                        'The feed is also a farm feed
                        If Feeds(FeedIndex).MixOrFeed = "Farm Feed" Then Feeds(FeedIndex).MixOrFeed = "Both"
                    Else
                        FeedIDs.Add(ThisFeedID)
                        .MixOrFeed = "Constituent"
                        Feeds.Add(ThisFd)
                    End If
                End With
            End While

            reader.Close()
            command.Dispose()
            reader = Nothing
            command = Nothing
            ' On success, the list holds every distinct ID from both tables.
            Return Feeds

        Catch ex As Exception
            ' A failure here still returns the farm feeds and any constituents appended before the
            ' error.
            MsgBox(RM.GetString("Error") & ":  " & ex.Message & Chr(13) & Chr(10) & Chr(13) & Chr(10) &
                RM.GetString("An error occurred while loading the CompositeFeeds Table of the Feedbank file."), MsgBoxStyle.Critical, RM.GetString("Error Loading Feedbank File"))
            If Not IsNothing(reader) Then reader.Close()
            If Not IsNothing(command) Then command.Dispose()
            Dim LogString As String = ex.ToString
            Dim LogPath As String = My.Application.Info.DirectoryPath
            Dim LogLoc As String = LogPath & "\" & "ErrorLog.txt"
            Try
                IO.File.WriteAllText(LogLoc, LogString)
                Return Feeds
            Catch ex2 As Exception
                Return Feeds
            End Try
        End Try

    End Function


    ''' <summary>
    ''' Builds a Jet connection string from DB_Provider, the path and Feedbanks_PWD, and returns the
    ''' opened connection. It returns Nothing for a Nothing or empty path or when opening fails, so
    ''' callers must check the result. The caller owns the returned connection and must close it.
    ''' </summary>
    Private Function FeedbankDB_GetConnection(ByVal DBPathName As String) As OleDb.OleDbConnection
        ' Creates & opens a connection to the feedbank. Returns the connection.

        If IsNothing(DBPathName) OrElse DBPathName.Length < 1 Then
            Return Nothing
        End If

        ' not sure if need FD.PWD
        Dim CONN_Str As String = DB_Provider & "Data Source=" & DBPathName & ";Jet OLEDB:Database Password=" & Feedbanks_PWD
        Dim CN As OleDb.OleDbConnection
        Try
            CN = New OleDb.OleDbConnection(CONN_Str)
            If CN.State = ConnectionState.Closed Then
                CN.Open()
            End If
            Return CN
        Catch ex As Exception
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Builds one clsFdMatchFeed per Fd of the farm through the Fd constructor. A Nothing farm or
    ''' feed list gives an empty list.
    ''' </summary>
    Private Function CreateFarmFeeds(ByVal FdMatchFarm As clsFarm) As List(Of clsFdMatchFeed)
        ' This uses the farm's feeds to return a list of feed itmes for this farm
        Dim FdMatchFeed As clsFdMatchFeed
        Dim FarmFdMatchFeeds As New List(Of clsFdMatchFeed)
        If IsNothing(FdMatchFarm) OrElse IsNothing(FdMatchFarm.Feeds) Then
            Return FarmFdMatchFeeds
        End If

        For Each FdMatchStockFd As Fd In FdMatchFarm.Feeds
            FdMatchFeed = New clsFdMatchFeed(FdMatchStockFd)
            If Not IsNothing(FdMatchFeed) Then
                FarmFdMatchFeeds.Add(FdMatchFeed)
            End If
        Next

        Return FarmFdMatchFeeds

    End Function


    Private Sub FilterFarmFeeds()
        Dim SearchFieldKey As String = ""
        ' The combo index is used as a position in MasterFarmFieldsODict's keys, so the combo
        ' items must be in the same order as those keys. That key is then read as a property name
        ' of clsFdMatchFeed.
        Dim SelectedIndex As Integer = cboSearchInFarm.SelectedIndex
        If SelectedIndex >= 0 Then
            SearchFieldKey = MasterFarmFieldsODict.Keys.Cast(Of Object)().ElementAt(SelectedIndex).ToString
        End If

        FilteredFarmFeeds.Clear()
        ' With no combo selection the key is "", and FilterList returns a copy of every farm feed.
        ' Matching ignores case.
        FilteredFarmFeeds = FilterList(AllFarmFeeds, SearchFieldKey, txtSearchForFarm.Text, False)

    End Sub
    Private Sub FilterFeedbankFeeds()
        Dim SearchFieldKey As String = ""
        ' Same index-to-key mapping as the farm side, using MasterFeedbankFieldsODict.
        Dim SelectedIndex As Integer = cboSearchInFeedbank.SelectedIndex
        If SelectedIndex >= 0 Then
            SearchFieldKey = MasterFeedbankFieldsODict.Keys.Cast(Of Object)().ElementAt(SelectedIndex).ToString
        End If

        FilteredFeedbankFeeds.Clear()
        FilteredFeedbankFeeds = FilterList(AllFeedbankFeeds, SearchFieldKey, txtSearchForFeedbank.Text, False)
    End Sub

    ''' <summary>
    ''' Returns a new list of the feeds whose FieldName property contains SearchFor; the input list
    ''' itself is never returned. A blank search text or field name returns a copy of all feeds.
    ''' </summary>
    Public Function FilterList(ByVal FarmFds As List(Of clsFdMatchFeed), ByVal FieldName As String, ByVal SearchFor As String, ByVal CaseSensitive As Boolean) As List(Of clsFdMatchFeed)
        ' This searches the FarmFdMatchFeeds for the given fields containing the given SearchFor
        ' If SearchFor is not found, then an empty list is returned.
        Dim tmpFarmFeeds As New List(Of clsFdMatchFeed)(FarmFds)
        Dim FilteredFarmFeeds As New List(Of clsFdMatchFeed)

        If IsNothing(SearchFor) OrElse SearchFor = "" OrElse
              IsNothing(FieldName) OrElse FieldName = "" Then
            Return tmpFarmFeeds
        End If

        If IsNothing(FarmFds) OrElse FarmFds.Count <= 0 Then
            Return FilteredFarmFeeds
        End If

        ' For a case-insensitive search, both the search text and each property value are
        ' upper-cased.
        If Not CaseSensitive Then SearchFor = UCase(SearchFor)

        Try
            For Each FarmFd As clsFdMatchFeed In FarmFds
                ' CallByName reads the property named by FieldName at run time. For example,
                ' FieldName "Name" and SearchFor "hay" match a feed named "Oaten Hay", because
                ' "OATEN HAY" contains "HAY".
                Dim farmfdValue = CallByName(FarmFd, FieldName, CallType.Get)
                If Not CaseSensitive Then farmfdValue = UCase(farmfdValue)
                If farmfdValue.ToString.Contains(SearchFor) Then
                    ' Matched
                    FilteredFarmFeeds.Add(FarmFd)
                End If
            Next
        Catch ex As Exception
            ' Any exception, such as FieldName not naming a readable property, ends the scan and
            ' returns the matches found so far.
            Return FilteredFarmFeeds
        End Try

        Return FilteredFarmFeeds

    End Function

#Region "Enumerations"

    Public Enum ReconcileWhat
        CompanyFeedbank = 0
        PersonalFeedbank = 1
        Both = 2
    End Enum
    Private Enum ClickedCellType   ' Types of clicks on spread
        NormalCell = 0
        RowHeader = 1
        ColumnHeader = 2
        OtherCell = 3
    End Enum
    Private Enum UseWhichDictCollectionForItems
        Keys = 0
        Values = 1
    End Enum

#End Region

End Class    'Ends Class   frmFeedMatching

#Region "Structures"


    ''' <summary>
    ''' Identifying fields of one feed on either side of a match, plus a selection flag. ID is the
    ''' key the rest of the code compares.
    ''' </summary>
    Public Class clsFdMatchFeed
        Private _IsSelected As Boolean
        Private _MixOrFeed As String
        Private _Name As String
        Private _Source As String
        Private _Source_ID As String
        Private _MillID As String
        Private _IsComposite As Boolean
        Private _ID As String


        Public Property IsSelected As Boolean
            Get
                Return _IsSelected
            End Get
            Set(value As Boolean)
                _IsSelected = value
            End Set
        End Property
        Public Property MixOrFeed As String
            Get
                Return _MixOrFeed
            End Get
            Set(value As String)
                _MixOrFeed = value
            End Set
        End Property
        Public Property Name As String
            Get
                Return _Name
            End Get
            Set(value As String)
                _Name = value
            End Set
        End Property
        Public Property Source As String
            Get
                Return _Source
            End Get
            Set(value As String)
                _Source = value
            End Set
        End Property
        Public Property Source_ID As String
            Get
                Return _Source_ID
            End Get
            Set(value As String)
                _Source_ID = value
            End Set
        End Property
        Public Property MillID As String
            Get
                Return _MillID
            End Get
            Set(value As String)
                _MillID = value
            End Set
        End Property
        Public Property IsComposite As Boolean
            Get
                Return _IsComposite
            End Get
            Set(value As Boolean)
                _IsComposite = value
            End Set
        End Property
        Public Property ID As String
            Get
                Return _ID
            End Get
            Set(value As String)
                _ID = value
            End Set
        End Property


        ''' <summary>
        ''' Sets the four fields and the ID as given, with no check that NewID agrees with them.
        ''' </summary>
        Public Sub UpdateID(ByVal NewName As String, ByVal NewSource As String, ByVal NewSource_ID As String, ByVal NewMillID As String, ByVal NewID As String)
            Name = NewName
            Source = NewSource
            Source_ID = NewSource_ID
            MillID = NewMillID
            ID = NewID
        End Sub
        ''' <summary>
        ''' Derives name, source, source ID and mill ID from NewID, so the four fields stay
        ''' consistent with the ID.
        ''' </summary>
        Public Sub UpdateID(ByVal NewID As String)
            Name = GetFeedName(NewID)
            Source = GetSource(NewID)
            Source_ID = GetSourceID(NewID)
            MillID = GetMill_ID(NewID)
            ID = NewID
        End Sub


        ''' <summary>
        ''' The string fields stay Nothing here; FeedMatchDBAddMatches writes those as empty
        ''' strings.
        ''' </summary>
        Public Sub New()
            IsSelected = False
            IsComposite = False
        End Sub
        ''' <summary>
        ''' Copies each field into a separate object, so later edits to Fd do not reach the copy.
        ''' Nothing yields an unselected, non-composite blank.
        ''' </summary>
        Public Sub New(ByVal Fd As clsFdMatchFeed)
            If Not IsNothing(Fd) Then
                With Fd
                    IsSelected = .IsSelected
                    MixOrFeed = .MixOrFeed
                    Name = .Name
                    Source = .Source
                    Source_ID = .Source_ID
                    MillID = .MillID
                    IsComposite = .IsComposite
                    ID = .ID
                End With
            Else
                IsSelected = False
                IsComposite = False
            End If
        End Sub
        Public Sub New(ByVal FarmFd As Fd)
            If Not IsNothing(FarmFd) Then
                IsSelected = False

                If FarmFd.IsComposite Then
                    ' MixOrFeed here is the RM-translated text, whereas FeedbankDB_Get_AllFeeds
                    ' uses fixed English labels.
                    MixOrFeed = RM.GetString("Composite")
                Else
                    MixOrFeed = RM.GetString("Farm Feed")
                End If
                Name = FarmFd.Name
                Source = FarmFd.Source
                Source_ID = FarmFd.SourceID
                MillID = FarmFd.Mill_ID
                IsComposite = FarmFd.IsComposite
                ID = FarmFd.ID

            Else
                IsSelected = False
                IsComposite = False

            End If
        End Sub
    End Class
    ''' <summary>
    ''' Pairs a farm feed with a feedbank feed; both sides always hold an object, never Nothing.
    ''' </summary>
    Public Class clsFdMatch
        Private _FarmFeed As clsFdMatchFeed
        Private _FeedbankFeed As clsFdMatchFeed

        Public Property FarmFeed As clsFdMatchFeed
            Get
                Return _FarmFeed
            End Get
            Set(value As clsFdMatchFeed)
                _FarmFeed = value
            End Set
        End Property
        Public Property FeedbankFeed As clsFdMatchFeed
            Get
                Return _FeedbankFeed
            End Get
            Set(value As clsFdMatchFeed)
                _FeedbankFeed = value
            End Set
        End Property

        Public Sub New()
            FarmFeed = New clsFdMatchFeed
            FeedbankFeed = New clsFdMatchFeed
        End Sub

        Public Sub New(ByVal FarmFd As clsFdMatchFeed, ByVal FeedbankFd As clsFdMatchFeed)
            FarmFeed = New clsFdMatchFeed
            FeedbankFeed = New clsFdMatchFeed
            ' Each side is a copy of its argument, so the match does not change when the source
            ' feeds do. If only one argument is Nothing, that side becomes a blank feed through
            ' the copy constructor.
            If Not IsNothing(FarmFd) OrElse Not IsNothing(FeedbankFd) Then
                FarmFeed = New clsFdMatchFeed(FarmFd)
                FeedbankFeed = New clsFdMatchFeed(FeedbankFd)
            Else
                FarmFeed = New clsFdMatchFeed
                FeedbankFeed = New clsFdMatchFeed
            End If
        End Sub

    End Class

#End Region
