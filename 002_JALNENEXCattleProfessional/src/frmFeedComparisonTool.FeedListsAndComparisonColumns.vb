' Loads lists of feeds for the feed comparison form and keeps the fpFeeds grid's comparison
' columns in step with its feed columns. One function reads the farm's own feeds over the shared
' Sim_CN connection. Two others open a separate library database file and read its Feeds table.
' Each builds Fd objects filtered by a feed type and an optional name fragment. In the grid,
' column 0 holds the description and the feed columns pair up after it, each pair followed by a
' locked column tagged "COMPARISON" that shows the percentage change between the pair. Those
' columns are rebuilt whenever the show setting is toggled or a column drag completes, and the
' remaining handlers save the window position, catch maximizing and refit the grids.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.AppearanceFunctions

Partial Public Class frmFeedComparisonTool
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column index of the most recent cell click in fpFeeds. fpFeeds_ColumnDragMove reads it to
    ''' decide whether a drag may go ahead, so it depends on a click landing before the drag starts.
    ''' </summary>
    Private Col As Integer

    ''' <summary>
    ''' Returns the farm's feeds from Sim_CN, filtered by selectedFeedType and an optional name
    ''' fragment. "ALL" joins FarmFeeds to FeedData1 for the feed type and then appends a second
    ''' pass of composite feeds. "Composite" reads FarmFeeds alone, and any other value is matched
    ''' against FeedData1.FeedType. Within each pass, rows come back in FdIndex order.
    ''' </summary>
    Public Function FarmDB_Get_Feeds_List(ByVal selectedFeedType As String,
                                          Optional ByVal SearchFor As String = "") As List(Of Fd)

        Dim SqlQuery As String
        Dim SourceComm As OleDbCommand
        Dim SourceComd As OleDbDataReader

        Dim FarmFd_Obj As Fd
        Dim FarmFeeds As New List(Of Fd)

        Dim FName As String
        Dim fSource As String
        Dim fSrcID As String
        Dim Mill As String
        Dim fType As String
        Dim JustComp As Boolean
        Dim isComp As Boolean
        Dim Unlkbl As Boolean
        Dim WrkPrice As Single
        Dim IWP As Boolean   'Independent working price

        Dim LstUD As Date       'Last updated date
        Dim LstEdtdBy As String    'Person that last updated
        Dim PWD As String


        ' JustComp marks the one query shape that has no FeedType column, so the read loop must
        ' supply the type itself instead of reading it.
        If selectedFeedType = "Composite" Then
            'Just Composite feeds
            JustComp = True
        Else
            JustComp = False
        End If

        ' Sim_CN is opened on demand when closed (State 0) and is left open afterwards.
        If Sim_CN.State = 0 Then
            Sim_CN.Open()
        End If


        ' A search string made only of spaces counts as no search. The same test is used again
        ' when parameters are added, so each query and its parameters agree.
        If Trim(SearchFor) = "" Then
            If selectedFeedType = "ALL" Then
                ' The inner join on FeedName, Source, SourceID and Mill_ID ties each farm feed to
                ' its FeedData1 row to get FeedType. A farm feed with no matching FeedData1 row is
                ' not returned by this query.
                SqlQuery = "SELECT A.FeedName, A.Source, A.SourceID, A.Mill_ID, A.IsComposite, " &
                            "A.Unlockable, A.WorkingPrice, A.IndependentWorkingPrice, A.LastUpdateDate, A.LastEditedBy, A.PWD, B.FeedType " &
                            "FROM FarmFeeds A, FeedData1 B " &
                            "WHERE A.FeedName = B.FeedName AND A.Source = B.Source AND A.SourceID = B.SourceID AND " &
                            "A.Mill_ID = B.Mill_ID " &
                            "ORDER BY A.FdIndex"
            ElseIf selectedFeedType = "Composite" Then
                ' Composite rows are read from FarmFeeds only, so this select has no FeedType
                ' column.
                SqlQuery = "SELECT FeedName, Source, SourceID, Mill_ID, IsComposite, " &
                                    "Unlockable, WorkingPrice, IndependentWorkingPrice, LastUpdateDate, LastEditedBy, PWD " &
                                    "FROM FarmFeeds " &
                                    "WHERE IsComposite = TRUE " &
                                    "ORDER BY FdIndex"
            Else
                SqlQuery = "SELECT A.FeedName, A.Source, A.SourceID, A.Mill_ID, A.IsComposite, " &
                            "A.Unlockable, A.WorkingPrice, A.IndependentWorkingPrice, A.LastUpdateDate, A.LastEditedBy, A.PWD, B.FeedType " &
                            "FROM FarmFeeds A, FeedData1 B " &
                            "WHERE A.FeedName = B.FeedName AND A.Source = B.Source AND A.SourceID = B.SourceID AND " &
                            "A.Mill_ID = B.Mill_ID AND B.FeedType = ? " &
                            "ORDER BY A.FdIndex"
            End If



        Else
            If selectedFeedType = "ALL" Then

                SqlQuery = "SELECT A.FeedName, A.Source, A.SourceID, A.Mill_ID, A.IsComposite, " &
                        "A.Unlockable, A.WorkingPrice, A.IndependentWorkingPrice, A.LastUpdateDate, A.LastEditedBy, A.PWD, B.FeedType " &
                        "FROM FarmFeeds A, FeedData1 B " &
                        "WHERE A.FeedName = B.FeedName AND A.Source = B.Source AND A.SourceID = B.SourceID AND " &
                        "A.Mill_ID = B.Mill_ID AND (A.FeedName LIKE ?) " &
                        "ORDER BY A.FdIndex"

            ElseIf selectedFeedType = "Composite" Then
                'Just Composite feeds


                SqlQuery = "SELECT FeedName, Source, SourceID, Mill_ID, IsComposite, " &
                                "Unlockable, WorkingPrice, IndependentWorkingPrice, LastUpdateDate, LastEditedBy, PWD " &
                                "FROM FarmFeeds " &
                                "WHERE IsComposite = TRUE AND " &
                                "(FeedName LIKE ?) " &
                                "ORDER BY FdIndex"

            Else
                'Search for feed but not a composite

                SqlQuery = "SELECT A.FeedName, A.Source, A.SourceID, A.Mill_ID, A.IsComposite, " &
                        "A.Unlockable, A.WorkingPrice, A.IndependentWorkingPrice, A.LastUpdateDate, A.LastEditedBy, A.PWD, B.FeedType " &
                        "FROM FarmFeeds A, FeedData1 B " &
                        "WHERE A.FeedName = B.FeedName AND A.Source = B.Source AND A.SourceID = B.SourceID AND " &
                        "A.Mill_ID = B.Mill_ID AND B.FeedType = ? " & "AND " &
                        "(A.FeedName LIKE ?) " &
                        "ORDER BY A.FdIndex"

            End If


        End If

        SourceComm = New OleDbCommand(SqlQuery, Sim_CN)
        ' OleDb parameters are positional and bind to the ? marks in the order they are added. The
        ' feed type must therefore be added before the search pattern, matching the queries that
        ' contain both.
        If selectedFeedType <> "ALL" And selectedFeedType <> "Composite" Then
            SourceComm.Parameters.AddWithValue("@FeedType", If(selectedFeedType, ""))
        End If
        If Trim(SearchFor) <> "" Then
            ' Wrapping the text in % lets LIKE match it anywhere in the name: SearchFor "corn"
            ' becomes "%corn%". Any % or _ typed inside SearchFor also acts as a wildcard.
            SourceComm.Parameters.AddWithValue("@SearchFor", "%" & SearchFor & "%")
        End If

        Try
            ' A failure running the query is rethrown as an ApplicationException whose message is
            ' the RM.GetString text followed by the provider's own message.
            SourceComd = SourceComm.ExecuteReader
        Catch ex As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & ex.Message)

        End Try

        While SourceComd.Read

            'Get ration feed(s)
            FName = CStr(SourceComd("FeedName"))
            fSource = CStr(SourceComd("Source"))
            fSrcID = CStr(SourceComd("SourceID"))
            Mill = CStr(SourceComd("Mill_ID"))

            ' Only the composite query lacks FeedType, so its rows get the fixed type "Composite".
            If Not JustComp Then
                fType = CStr(SourceComd("FeedType"))
            Else
                fType = "Composite"
            End If


            isComp = CBool(SourceComd("IsComposite"))
            Unlkbl = CBool(SourceComd("Unlockable"))
            ' A null WorkingPrice is read as 0.
            If Not IsDBNull(SourceComd("WorkingPrice")) Then
                WrkPrice = CSng(SourceComd("WorkingPrice"))
            Else
                WrkPrice = 0
            End If
            IWP = CBool(SourceComd("IndependentWorkingPrice"))
            ' A null LastUpdateDate falls back to today. The short date string is converted back
            ' to Date under Option Strict Off, giving midnight of the current day.
            If Not IsDBNull(SourceComd("LastUpdateDate")) Then
                LstUD = CDate((SourceComd("LastUpdateDate")))
            Else
                LstUD = Now.ToShortDateString
            End If

            ' Null LastEditedBy and PWD become empty strings, so DBNull is never assigned to these
            ' Fd properties here.
            If Not IsDBNull(SourceComd("LastEditedBy")) Then
                LstEdtdBy = CStr(SourceComd("LastEditedBy"))
            Else
                LstEdtdBy = ""
            End If

            If Not IsDBNull(SourceComd("PWD")) Then
                PWD = CStr(SourceComd("PWD"))
            Else
                PWD = ""
            End If


            FarmFd_Obj = New Fd(FName, fSource, fSrcID, Mill)
            With FarmFd_Obj
                .FeedType = fType
                .IsComposite = isComp
                .Unlockable = Unlkbl
                .WorkingPrice = WrkPrice
                .IWP = IWP

                .LastUpdateDate = LstUD
                .LastEditedBy = LstEdtdBy
                .PWD = PWD
            End With

            FarmFeeds.Add(FarmFd_Obj)

        End While
        ' The reader is closed before the composite pass below opens a new one on the same Sim_CN
        ' connection.
        SourceComd.Close()
        SourceComm.Dispose()
        SourceComd = Nothing
        SourceComm = Nothing


        ' For "ALL", a second pass appends every FarmFeeds row with IsComposite TRUE that also
        ' matches the search, placed after all rows from the joined query. A composite that also
        ' joins to FeedData1 is returned by both passes.
        If selectedFeedType = "ALL" Then
            'Still need to add composite feeds to list
            If Trim(SearchFor) = "" Then
                SqlQuery = "SELECT FeedName, Source, SourceID, Mill_ID, IsComposite, " &
                        "Unlockable, WorkingPrice, IndependentWorkingPrice, LastUpdateDate, LastEditedBy, PWD " &
                        "FROM FarmFeeds " &
                        "WHERE IsComposite = TRUE " &
                        "ORDER BY FdIndex"

            Else
                SqlQuery = "SELECT FeedName, Source, SourceID, Mill_ID, IsComposite, " &
                        "Unlockable, WorkingPrice, IndependentWorkingPrice, LastUpdateDate, LastEditedBy, PWD " &
                        "FROM FarmFeeds " &
                        "WHERE IsComposite = TRUE AND " &
                        "(FeedName LIKE ?) " &
                        "ORDER BY FdIndex"

            End If

            ' Only the search pattern is bound here, because the composite queries have no feed
            ' type placeholder.
            SourceComm = New OleDbCommand(SqlQuery, Sim_CN)
            If Trim(SearchFor) <> "" Then
                SourceComm.Parameters.AddWithValue("@SearchFor", "%" & SearchFor & "%")
            End If

            Try
                SourceComd = SourceComm.ExecuteReader
            Catch ex As Exception
                Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & ex.Message)

            End Try

            'Get ration feed(s)
            While SourceComd.Read
                FName = CStr(SourceComd("FeedName"))
                fSource = CStr(SourceComd("Source"))
                fSrcID = CStr(SourceComd("SourceID"))
                Mill = CStr(SourceComd("Mill_ID"))
                fType = "Composite"     'This is specifically looking for composite feeds
                isComp = CBool(SourceComd("IsComposite"))
                Unlkbl = CBool(SourceComd("Unlockable"))
                If Not IsDBNull(SourceComd("WorkingPrice")) Then
                    WrkPrice = CSng(SourceComd("WorkingPrice"))
                Else
                    WrkPrice = 0
                End If
                IWP = CBool(SourceComd("IndependentWorkingPrice"))
                If Not IsDBNull(SourceComd("LastUpdateDate")) Then
                    LstUD = CDate((SourceComd("LastUpdateDate")))
                Else
                    LstUD = Now.ToShortDateString
                End If

                If Not IsDBNull(SourceComd("LastEditedBy")) Then
                    LstEdtdBy = CStr(SourceComd("LastEditedBy"))
                Else
                    LstEdtdBy = ""
                End If

                If Not IsDBNull(SourceComd("PWD")) Then
                    PWD = CStr(SourceComd("PWD"))
                Else
                    PWD = ""
                End If


                FarmFd_Obj = New Fd(FName, fSource, fSrcID, Mill)
                With FarmFd_Obj
                    .FeedType = fType
                    .IsComposite = isComp
                    .Unlockable = Unlkbl
                    .WorkingPrice = WrkPrice
                    .IWP = IWP

                    .LastUpdateDate = LstUD
                    .LastEditedBy = LstEdtdBy
                    .PWD = PWD
                End With

                FarmFeeds.Add(FarmFd_Obj)

            End While

            SourceComd.Close()
            SourceComm.Dispose()

            SourceComd = Nothing
            SourceComm = Nothing


        End If

        ' The list is empty, not Nothing, when no row matches.
        Return FarmFeeds


    End Function


    ''' <summary>
    ''' Reads feeds from a separate library database file at FeedLibPathName over its own
    ''' connection, filtered by FeedType ("ALL" means no filter) and an optional name fragment.
    ''' Unlike the farm query, the type comes straight from the Feeds table and IsComposite is
    ''' derived from it. The connection is closed in a Finally block whether or not reading
    ''' succeeds.
    ''' </summary>
    Public Function Feed_Library_Get_Feeds_List(ByVal FeedLibPathName As String, ByVal Pwd As String, ByVal FeedType As String,
                                                Optional ByVal SearchFor As String = "") As List(Of Fd)
        Dim SQLprovider As String
        Dim SourceCn As OleDbConnection
        Dim FdList As New List(Of Fd)

        'Access opens with read/write access unless file marked read-only - Possible problem with admin/user access and common feeds

        If Pwd <> "" Then
            ' When Pwd is non-empty, the Jet database password is added to the connection string
            ' after DB_Provider; otherwise the file is opened with only its path.
            SQLprovider = DB_Provider &
                "Data Source=" & FeedLibPathName & ";" &
                "Jet OLEDB:Database Password=" & Pwd
        Else
            SQLprovider = DB_Provider &
                            "Data Source=" & FeedLibPathName
        End If


        SourceCn = New OleDbConnection(SQLprovider)

        Dim sqlCmd As String

        ' Four query shapes cover the combinations of type filter and name search. Parameters are
        ' added below in the same order their ? marks appear.
        If Trim(SearchFor) = "" Then
            If FeedType = "ALL" Then
                sqlCmd = "SELECT FeedName, Source, SourceID, Mill_ID, FeedType, " &
                                "Unlockable, WorkingPrice, IndependentWorkingPrice, LastUpdateDate, EditedBy, PWD " &
                                "FROM Feeds"

            Else
                sqlCmd = "SELECT FeedName, Source, SourceID, Mill_ID, FeedType, " &
                                "Unlockable, WorkingPrice, IndependentWorkingPrice, LastUpdateDate, EditedBy, PWD " &
                                "FROM Feeds WHERE FeedType = ?"
            End If
        Else
            If FeedType = "ALL" Then
                sqlCmd = "SELECT FeedName, Source, SourceID, Mill_ID, FeedType, " &
                                "Unlockable, WorkingPrice, IndependentWorkingPrice, LastUpdateDate, EditedBy, PWD " &
                                "FROM Feeds WHERE (FeedName LIKE ?) "
            Else
                sqlCmd = "SELECT FeedName, Source, SourceID, Mill_ID, FeedType, " &
                                "Unlockable, WorkingPrice, IndependentWorkingPrice, LastUpdateDate, EditedBy, PWD " &
                                "FROM Feeds WHERE FeedType = ? AND (FeedName LIKE ?)"
            End If
        End If

        Dim SourceComm As New OleDbCommand(sqlCmd, SourceCn)
        If FeedType <> "ALL" Then
            SourceComm.Parameters.AddWithValue("@FeedType", If(FeedType, ""))
        End If
        If Trim(SearchFor) <> "" Then
            SourceComm.Parameters.AddWithValue("@SearchFor", "%" & SearchFor & "%")
        End If
        ' The connection is opened before the Try, so a failure to open propagates as the
        ' provider's own exception and the Finally below does not run.
        SourceCn.Open()

        Dim SourceComd As OleDbDataReader = Nothing

        ' The outer Finally closes the reader, command and connection. It also runs when the inner
        ' Catch rethrows a failed query as an ApplicationException.
        Try
        Try
            SourceComd = SourceComm.ExecuteReader()
        Catch ex As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & ex.Message)

        End Try

        While SourceComd.Read
            Dim FName = CStr(SourceComd("FeedName"))
            Dim fSource = CStr(SourceComd("Source"))
            Dim fSrcID = CStr(SourceComd("SourceID"))
            Dim Mill = CStr(SourceComd("Mill_ID"))
            ' FeedType is reused to hold each row's own type. The parameter was bound earlier, so
            ' overwriting it does not change the running query.
            FeedType = CStr(SourceComd("FeedType"))

            Dim isComp As Boolean
            ' A library feed counts as composite only when its FeedType equals "Composite".
            If FeedType = "Composite" Then
                isComp = True

            Else
                isComp = False
            End If

            Dim Unlkbl As Boolean = CBool(SourceComd("Unlockable"))
            Dim WrkPrice As Single
            If Not IsDBNull(SourceComd("WorkingPrice")) Then
                WrkPrice = CSng(SourceComd("WorkingPrice"))
            Else
                WrkPrice = 0
            End If
            Dim IWP As Boolean = CBool(SourceComd("IndependentWorkingPrice"))   'Independent working price
            Dim LstUD As Date       'Last updated date
            If Not IsDBNull(SourceComd("LastUpdateDate")) Then
                LstUD = CDate((SourceComd("LastUpdateDate")))
            Else
                LstUD = Now.ToShortDateString
            End If

            Dim LstEdtdBy As String    'Person that last updated

            If Not IsDBNull(SourceComd("EditedBy")) Then
                LstEdtdBy = CStr(SourceComd("EditedBy"))
            Else
                LstEdtdBy = ""
            End If

            ' Pwd has already served for the connection string, so it is reused to carry each
            ' row's PWD value into the Fd. It is passed ByVal, so the caller's string is
            ' untouched.
            If Not IsDBNull(SourceComd("PWD")) Then
                Pwd = CStr(SourceComd("PWD"))
            Else
                Pwd = ""


            End If


            Dim FdObj As New Fd(FName, fSource, fSrcID, Mill)
            With FdObj
                .FeedType = FeedType
                .IsComposite = isComp
                .Unlockable = Unlkbl
                .WorkingPrice = WrkPrice
                .IWP = IWP

                .LastUpdateDate = LstUD
                .LastEditedBy = LstEdtdBy
                .PWD = Pwd
            End With

            FdList.Add(FdObj)
        End While
        Finally
            ' SourceComd is still Nothing if ExecuteReader threw, hence the check before closing
            ' it.
            If SourceComd IsNot Nothing Then SourceComd.Close()
            SourceComm.Dispose()
            SourceCn.Close()
        End Try

        SourceComd = Nothing
        SourceComm = Nothing

        Return FdList

    End Function

    ''' <summary>
    ''' Uses the same connection, filtering and cleanup as Feed_Library_Get_Feeds_List. The Feeds
    ''' query here selects only names, keys, type, update date and editor, and the other Fd
    ''' properties get fixed values.
    ''' </summary>
    Public Function JALNENEX_Feed_Library_Get_Feeds_List(ByVal FeedLibPathName As String, ByVal Pwd As String, ByVal FeedType As String,
                                                Optional ByVal SearchFor As String = "") As List(Of Fd)
        Dim SQLprovider As String
        Dim SourceCn As OleDbConnection
        Dim FdList As New List(Of Fd)

        'Access opens with read/write access unless file marked read-only - Possible problem with admin/user access and common feeds

        If Pwd <> "" Then
            SQLprovider = DB_Provider &
                "Data Source=" & FeedLibPathName & ";" &
                "Jet OLEDB:Database Password=" & Pwd
        Else
            SQLprovider = DB_Provider &
                            "Data Source=" & FeedLibPathName
        End If


        SourceCn = New OleDbConnection(SQLprovider)

        Dim sqlCmd As String

        If Trim(SearchFor) = "" Then
            If FeedType = "ALL" Then
                sqlCmd = "SELECT FeedName, Source, SourceID, Mill_ID, FeedType, " &
                                "LastUpdateDate, EditedBy FROM Feeds"

            Else
                sqlCmd = "SELECT FeedName, Source, SourceID, Mill_ID, FeedType, " &
                                "LastUpdateDate, EditedBy FROM Feeds" &
                            " WHERE FeedType = ?"
            End If
        Else
            If FeedType = "ALL" Then
                sqlCmd = "SELECT FeedName, Source, SourceID, Mill_ID, FeedType, " &
                                "LastUpdateDate, EditedBy FROM Feeds WHERE (FeedName LIKE ?) "
            Else
                sqlCmd = "SELECT FeedName, Source, SourceID, Mill_ID, FeedType, " &
                                "LastUpdateDate, EditedBy FROM Feeds WHERE FeedType = ? AND (FeedName LIKE ?)"
            End If
        End If

        Dim SourceComm As New OleDbCommand(sqlCmd, SourceCn)
        If FeedType <> "ALL" Then
            SourceComm.Parameters.AddWithValue("@FeedType", If(FeedType, ""))
        End If
        If Trim(SearchFor) <> "" Then
            SourceComm.Parameters.AddWithValue("@SearchFor", "%" & SearchFor & "%")
        End If
        SourceCn.Open()

        Dim SourceComd As OleDbDataReader = Nothing

        Try
        Try
            SourceComd = SourceComm.ExecuteReader()
        Catch ex As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & ex.Message)

        End Try

        While SourceComd.Read
            Dim FName = CStr(SourceComd("FeedName"))
            Dim fSource = CStr(SourceComd("Source"))
            Dim fSrcID = CStr(SourceComd("SourceID"))
            Dim Mill = CStr(SourceComd("Mill_ID"))
            FeedType = CStr(SourceComd("FeedType"))

            ' Every row from this library gets the same defaults: not composite (even when
            ' FeedType reads "Composite"), unlockable, zero working price, independent working
            ' price set and, below, an empty PWD.
            Dim isComp As Boolean = False
            Dim Unlkbl As Boolean = True
            Dim WrkPrice As Single = 0
            Dim IWP As Boolean = True   'Independent working price
            Dim LstUD As Date       'Last updated date
            If Not IsDBNull(SourceComd("LastUpdateDate")) Then
                LstUD = CDate((SourceComd("LastUpdateDate")))
            Else
                LstUD = Now.ToShortDateString
            End If

            Dim LstEdtdBy As String    'Person that last updated

            If Not IsDBNull(SourceComd("EditedBy")) Then
                LstEdtdBy = CStr(SourceComd("EditedBy"))
            Else
                LstEdtdBy = ""
            End If

            ' Pwd is blanked so the library password used for the connection is never copied into
            ' an Fd.
            Pwd = ""


            Dim FdObj As New Fd(FName, fSource, fSrcID, Mill)
            With FdObj
                .FeedType = FeedType
                .IsComposite = isComp
                .Unlockable = Unlkbl
                .WorkingPrice = WrkPrice
                .IWP = IWP

                .LastUpdateDate = LstUD
                .LastEditedBy = LstEdtdBy
                .PWD = Pwd
            End With

            FdList.Add(FdObj)
        End While
        Finally
            If SourceComd IsNot Nothing Then SourceComd.Close()
            SourceComm.Dispose()
            SourceCn.Close()
        End Try

        SourceComd = Nothing
        SourceComm = Nothing

        Return FdList

    End Function

    ''' <summary>
    ''' Ignored while SettingUp is true. Otherwise the choice is saved to My.Settings first, because
    ''' SetUp_Comparison_Columns reads the setting, not the check box.
    ''' </summary>
    Private Sub chkShowComparisonColumns_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowComparisonColumns.CheckedChanged
        If Not SettingUp Then
            My.Settings.Feed_Comparison_Tool_Show_Comparison_Columns = chkShowComparisonColumns.Checked
            My.Settings.Save()

            SetUp_Comparison_Columns()

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the comparison columns from scratch: each column from index 2 upward tagged
    ''' "COMPARISON" is removed, then, if the setting is on, a new one is inserted after each pair
    ''' of feed columns. The layout becomes 0 | 1 2 | 3 comparison | 4 5 | 6 comparison, and so on.
    ''' </summary>
    Private Sub SetUp_Comparison_Columns()
        Dim fpFdSht As SheetView
        fpFdSht = fpFeeds.Sheets(0)
        Dim sheetCol As Integer

        ' With fewer than three columns there is no full pair after column 0 to compare.
        If fpFdSht.Columns.Count < 3 Then Exit Sub

        'Remove any previous comparison columns
        For sheetCol = fpFdSht.Columns.Count - 1 To 2 Step -1
            ' The loop runs from the last column downward so that removing a column does not shift
            ' the indices still to be visited.
            If fpFdSht.Columns(sheetCol).Tag = "COMPARISON" Then
                fpFdSht.RemoveColumns(sheetCol, 1)
            End If
        Next sheetCol

        'Set up new comparison columns
        If My.Settings.Feed_Comparison_Tool_Show_Comparison_Columns Then
            ' Checked again because the removals may have left fewer than three columns.
            If fpFdSht.Columns.Count < 3 Then
                fpFdSht = Nothing
                Exit Sub
            End If
            sheetCol = 2
            ' Columns.Count is re-read on each pass as columns are added. With five columns
            ' (description plus four feeds), pass one inserts at 3 comparing 1 and 2 (count 6).
            ' Pass two, at sheetCol 5, inserts at 6 comparing 4 and 5 (count 7), and then 8
            ' exceeds 6 and the loop stops. A trailing unpaired feed column gets no comparison.
            Do While sheetCol <= fpFdSht.Columns.Count - 1
                fpFdSht.AddColumns(sheetCol + 1, 1)
                SetUp_Comparison_Column(sheetCol + 1)

                sheetCol += 3
            Loop

        End If

        fpFdSht = Nothing
        ' SizeColumns runs last so the widths account for the columns just added or removed.
        SizeColumns()
    End Sub

    ''' <summary>
    ''' Fills column compCol with the percentage change from column compCol-2 (old) to compCol-1
    ''' (new) on each row, then locks and tags it. compCol must be a nonzero multiple of 3 to match
    ''' the layout built by SetUp_Comparison_Columns; any other value is ignored.
    ''' </summary>
    Private Sub SetUp_Comparison_Column(ByVal compCol As Integer)
        Dim PrevRelRatio As Integer
        Dim EndingRelRatio As Integer
        Dim fpFdSht As SheetView
        Dim MaxRows As Integer
        Dim row As Integer
        Dim OldValue As Single
        Dim NewValue As Single
        Dim PctChg As Single

        If compCol = 0 Then Exit Sub
        If compCol Mod 3 <> 0 Then Exit Sub

        PrevRelRatio = compCol - 2
        EndingRelRatio = compCol - 1

        fpFdSht = fpFeeds.Sheets(0)
        MaxRows = fpFdSht.Rows.Count - 1

        For row = 0 To MaxRows
            ' Rows whose first cell is a button are left blank, and rows 0 to 5 show "--" instead
            ' of a percentage.
            If TypeOf fpFeeds.Sheets(0).Cells(row, 0).CellType Is ButtonCellType Then
                fpFdSht.Cells(row, compCol).Text = ""
                fpFdSht.Cells(row, compCol).ForeColor = Color.Black
            ElseIf row < 6 Then
                fpFdSht.Cells(row, compCol).Text = "--"
                fpFdSht.Cells(row, compCol).ForeColor = Color.Black
            ElseIf IsNumeric(fpFdSht.Cells(row, PrevRelRatio).Value) And IsNumeric(fpFdSht.Cells(row, EndingRelRatio).Value) Then
                OldValue = CSng(fpFdSht.Cells(row, PrevRelRatio).Value)
                NewValue = CSng(fpFdSht.Cells(row, EndingRelRatio).Value)
                ' Computed before the zero checks, since Single division by zero yields Infinity
                ' or NaN without throwing. Example: old 2.0 and new 2.3 give (2.3 - 2.0) / 2.0 *
                ' 100 = 15.
                PctChg = (NewValue - OldValue) / OldValue * 100

                ' Old 0 with a nonzero new value is shown as the RM.GetString "N/A" text. When
                ' both are 0, PctChg is NaN, which falls through to the OldValue = NewValue branch
                ' and shows "0%".
                If OldValue = 0 And NewValue <> 0 Then
                    fpFdSht.Cells(row, compCol).Text = RM.GetString("N/A")
                    fpFdSht.Cells(row, compCol).ForeColor = Color.Red
                ElseIf Single.IsInfinity(PctChg) Then
                    ' Reached when a tiny nonzero OldValue makes the quotient overflow. The
                    ' infinite value is formatted without a % sign.
                    fpFdSht.Cells(row, compCol).Text = Format(PctChg, "0")
                ElseIf OldValue = NewValue Then
                    fpFdSht.Cells(row, compCol).Text = Format(0, "0") & "%"
                ElseIf Math.Abs(PctChg) >= 5 Then
                    ' Precision shrinks as the change grows: 15 shows "15%", 2.34 shows "2.3%" and
                    ' 0.456 shows "0.46%".
                    fpFdSht.Cells(row, compCol).Text = Format(PctChg, "0") & "%"
                ElseIf Math.Abs(PctChg) >= 1 Then
                    fpFdSht.Cells(row, compCol).Text = Format(PctChg, "0.0") & "%"
                Else
                    fpFdSht.Cells(row, compCol).Text = Format(PctChg, "0.00") & "%"
                End If

                ' Changes above 10% in either direction turn red. This also colours the "N/A" and
                ' infinite cases red, since their PctChg is infinite, while the NaN case stays
                ' black.
                If Math.Abs(PctChg) > 10 Then
                    fpFdSht.Cells(row, compCol).ForeColor = Color.Red
                Else
                    fpFdSht.Cells(row, compCol).ForeColor = Color.Black
                End If

            Else
                fpFdSht.Cells(row, compCol).Text = "--"
                fpFdSht.Cells(row, compCol).ForeColor = Color.Black

            End If
        Next row

        fpFdSht.Columns(compCol).Locked = True
        ' The tag is what the removal loop and fpFeeds_ColumnDragMove test to recognise comparison
        ' columns.
        fpFdSht.Columns(compCol).Tag = "COMPARISON"

        fpFdSht = Nothing
    End Sub

    Private Sub fpFeeds_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpFeeds.CellClick

        ' Remembered so fpFeeds_ColumnDragMove can check which column the user last clicked.
        Col = e.Column
    End Sub

    Private Sub fpFeeds_ColumnDragMove(sender As Object, e As FarPoint.Win.Spread.DragMoveEventArgs) Handles fpFeeds.ColumnDragMove
        ' A drag is cancelled when the last clicked column is the description column or a
        ' comparison column, so only feed columns can be moved.
        If Col = 0 Then    'Don't allow feeds to drag feed description column
            e.Cancel = True
            Exit Sub
        ElseIf fpFeeds.Sheets(0).Columns(Col).Tag = "COMPARISON" Then
            e.Cancel = True

        End If

    End Sub

    Private Sub fpFeeds_ColumnDragMoveCompleted(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.DragMoveCompletedEventArgs) Handles fpFeeds.ColumnDragMoveCompleted
        ' Moving a feed column breaks the pairing the comparison columns were built from, so they
        ' are removed and rebuilt for the new order.
        SetUp_Comparison_Columns()
        fpFeeds.ActiveSheet.ClearSelection()

    End Sub

    Private Sub frmFeedComparisonTool_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' curScreen is set to this screen each time the form is activated.
        curScreen = "Feed Comparison Tool"
    End Sub

    Private Sub frmFeedComparisonTool_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' While PausesScreenAdj is set, resizing skips the row and column adjustments.
        If PausesScreenAdj Then Exit Sub

        SetUp_Available_Feeds_Excess_Rows()

        SizeColumns()

    End Sub

    Private Sub frmFeedComparisonTool_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ExtendColumn(fpAvailableFeeds, 999, 0, False)

    End Sub

    Private Sub frmFeedComparisonTool_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Saved on closing so the settings keep the last window position and size.
        My.Settings.Feed_CT_Location = Location
        My.Settings.Feed_CT_Size = Size
        My.Settings.Save()

    End Sub

    Private Sub frmFeedComparisonTool_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Clears Feed_CT once the form has closed. Any exception from that is swallowed so
            ' closing still completes.
            Feed_CT = Nothing

        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmFeedComparisonTool_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Maximizing is replaced by a normal window placed at the origin and sized to MaxSize().
        ' Layout is suspended while these changes are made and resumed once. The grid columns and
        ' the available-feeds rows are then refitted to the new size.
        If WindowState = FormWindowState.Maximized Then
            SuspendLayout()
            WindowState = FormWindowState.Normal
            Location = New Point(0, 0)
            Size = MaxSize()
            ResumeLayout(True)
            SizeColumns()

            ExtendColumn(fpFeeds, 999, 0, False)

            SetUp_Available_Feeds_Excess_Rows()
        End If


    End Sub
End Class
