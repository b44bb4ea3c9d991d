' Writes one feed or composite feed into the farm database for a given capture date. It first
' deletes any rows already stored under the same name, source, source ID, mill ID and date, then
' inserts fresh rows. Capture_Farm_Feed runs both phases on the one OleDbCommand it is handed,
' swapping CommandText for each statement. For a composite it also clears the member rows, unless
' the composite is itself listed as a member on that date. After its own FarmFeeds and
' Default_Opt_and_Amounts inserts, it hands the same command and date to Capture_Singleton_Feed or
' Capture_Composite_Feed, and Farm_Feed_Text doubles single quotes in the text values spliced into
' the SQL.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports JALNENEX.Cattle_Class_Library
Imports ADODB
Imports System.Data.OleDb
Imports System.Globalization
Imports DevComponents.DotNetBar
Imports combit.ListLabel25
Imports System.Math
Imports System.Drawing.Printing

Partial Module mod_Output_DB_Functions

    ''' <summary>
    ''' Cmd must already be usable for execution, because every statement here runs through it and
    ''' it is left holding the last statement's text. Fd is typed Object and tested with TypeOf: a
    ''' clsFeed or clsComposite is handled, and anything else, including Nothing, falls through both
    ''' If chains so the sub returns without running any SQL. A failing statement throws, and no
    ''' statement after it runs.
    ''' </summary>
    Public Sub Capture_Farm_Feed(ByVal Cmd As System.Data.OleDb.OleDbCommand, _
        ByVal Fd As Object, _
        ByVal CaptureDate As Date)

        '******************************************************************************************
        'Captures the feed with the specified date.
        '******************************************************************************************

        Dim CmdText As String
        ' CmdText through CmdText8 each hold one SQL text, and several are reused for different
        ' tables, so a variable's name says nothing about its table. For example, CmdText8 is the
        ' Default_Opt_and_Amounts delete, then a CompositeFeedData2 delete inside the member loop,
        ' then the Default_Opt_and_Amounts insert.
        Dim CmdText2 As String
        Dim CmdText3 As String
        Dim CmdText4 As String
        Dim CmdText5 As String
        Dim CmdText6 As String
        Dim CmdText7 As String
        Dim CmdText8 As String
        ' LastUpdDate and PriceUpdDate hold the object's last update and price update dates as
        ' text. That text comes from To_US_Date_Format plus a period-to-slash replacement, ready
        ' to sit between # marks in an INSERT.
        Dim LastUpdDate As String
        Dim PriceUpdDate As String
        ' DupFeedFound is set only in the composite delete branch, from the CompositeFeeds lookup,
        ' and decides whether that composite's member rows are deleted; the plain feed path never
        ' reads it.
        Dim DupFeedFound As Boolean
        ' ComFeedReader is opened only for that lookup. It has to be closed before Cmd runs
        ' another statement, because an OleDb connection allows only one open data reader at a
        ' time.
        Dim ComFeedReader As System.Data.OleDb.OleDbDataReader

        ' Delete phase. Each delete matches the five-part key: FeedName, Source, SourceID and
        ' Mill_ID from the object, plus CaptureDate from the argument. Recapturing a feed on the
        ' same date therefore replaces its rows instead of adding a second set, and rows stored
        ' under other dates are untouched.
        If TypeOf Fd Is clsFeed Then

            Dim Fd_F As clsFeed

            Fd_F = CType(Fd, clsFeed)
            'First, delete any old feed data with this name and date.
            CmdText = "DELETE FROM FarmFeeds WHERE " & _
                            "FeedName = '" & Farm_Feed_Text(Fd_F.Name) & "' AND " & _
                            "Source = '" & Farm_Feed_Text(Fd_F.Source) & "' AND " & _
                            "SourceID = '" & Farm_Feed_Text(Fd_F.SourceID) & "' AND " & _
                            "Mill_ID = '" & Farm_Feed_Text(Fd_F.Mill_ID) & "' AND " & _
                            "CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"
            ' Cmd keeps its connection and settings; only CommandText is replaced before each
            ' execution.
            Cmd.CommandText = CmdText
            Try
                ' A failure is rethrown as an ApplicationException whose message is "Error: "
                ' followed by the provider's message. The same wrapping surrounds every
                ' ExecuteNonQuery in this sub, so a caller catching ApplicationException sees any
                ' failed write.
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                Throw New System.ApplicationException("Error: " & ex.Message)
            End Try

            ' The FeedData1 to FeedData4 deletes use the same key and wrapping. Any new per-feed
            ' table written under this key needs a matching delete here, or a recapture on the
            ' same date leaves its old rows beside the new ones.
            CmdText2 = "DELETE FROM FeedData1 WHERE " & _
                             "FeedName = '" & Farm_Feed_Text(Fd_F.Name) & "' AND " & _
                             "Source = '" & Farm_Feed_Text(Fd_F.Source) & "' AND " & _
                             "SourceID = '" & Farm_Feed_Text(Fd_F.SourceID) & "' AND " & _
                             "Mill_ID = '" & Farm_Feed_Text(Fd_F.Mill_ID) & "' AND " & _
                             "CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"

            Cmd.CommandText = CmdText2
            Try
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                Throw New System.ApplicationException("Error: " & ex.Message)
            End Try

            CmdText3 = "DELETE FROM FeedData2 WHERE " & _
                              "FeedName = '" & Farm_Feed_Text(Fd_F.Name) & "' AND " & _
                              "Source = '" & Farm_Feed_Text(Fd_F.Source) & "' AND " & _
                              "SourceID = '" & Farm_Feed_Text(Fd_F.SourceID) & "' AND " & _
                              "Mill_ID = '" & Farm_Feed_Text(Fd_F.Mill_ID) & "' AND " & _
                              "CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"

            Cmd.CommandText = CmdText3
            Try
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                Throw New System.ApplicationException("Error: " & ex.Message)
            End Try

            CmdText4 = "DELETE FROM FeedData3 WHERE " & _
                             "FeedName = '" & Farm_Feed_Text(Fd_F.Name) & "' AND " & _
                             "Source = '" & Farm_Feed_Text(Fd_F.Source) & "' AND " & _
                             "SourceID = '" & Farm_Feed_Text(Fd_F.SourceID) & "' AND " & _
                             "Mill_ID = '" & Farm_Feed_Text(Fd_F.Mill_ID) & "' AND " & _
                             "CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"

            Cmd.CommandText = CmdText4
            Try
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                Throw New System.ApplicationException("Error: " & ex.Message)
            End Try

            CmdText5 = "DELETE FROM FeedData4 WHERE " & _
                            "FeedName = '" & Farm_Feed_Text(Fd_F.Name) & "' AND " & _
                            "Source = '" & Farm_Feed_Text(Fd_F.Source) & "' AND " & _
                            "SourceID = '" & Farm_Feed_Text(Fd_F.SourceID) & "' AND " & _
                           "Mill_ID = '" & Farm_Feed_Text(Fd_F.Mill_ID) & "' AND " & _
                            "CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"

            Cmd.CommandText = CmdText5
            Try
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                Throw New System.ApplicationException("Error: " & ex.Message)
            End Try

            ' Default_Opt_and_Amounts is cleared in both branches, matching the insert each type
            ' makes into it in the insert phase below.
            CmdText8 = "DELETE FROM Default_Opt_and_Amounts WHERE " & _
                           "FeedName = '" & Farm_Feed_Text(Fd_F.Name) & "' AND " & _
                           "Source = '" & Farm_Feed_Text(Fd_F.Source) & "' AND " & _
                           "SourceID = '" & Farm_Feed_Text(Fd_F.SourceID) & "' AND " & _
                          "Mill_ID = '" & Farm_Feed_Text(Fd_F.Mill_ID) & "' AND " & _
                           "CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"

            Cmd.CommandText = CmdText8
            Try
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                Throw New System.ApplicationException("Error: " & ex.Message)
            End Try

            ' Setting the local to Nothing only drops this reference; the insert phase casts Fd
            ' again to get the same object.
            Fd_F = Nothing


        ElseIf TypeOf Fd Is clsComposite Then

            Dim Fd_C As clsComposite
            ' go indexes Fd_C.Feeds from 0 to Count - 1, so the collection has to be zero-based
            ' and indexable by Integer.
            Dim go As Integer

            Fd_C = CType(Fd, clsComposite)

            'First, delete any old feed data with this name and date.
            CmdText = "DELETE FROM FarmFeeds WHERE " & _
                            "FeedName = '" & Farm_Feed_Text(Fd_C.Name) & "' AND " & _
                            "Source = '" & Farm_Feed_Text(Fd_C.Source) & "' AND " & _
                            "SourceID = '" & Farm_Feed_Text(Fd_C.SourceID) & "' AND " & _
                            "Mill_ID = '" & Farm_Feed_Text(Fd_C.Mill_ID) & "' AND " & _
                            "CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"

            Cmd.CommandText = CmdText
            Try
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                Throw New System.ApplicationException("Error: " & ex.Message)
            End Try

            CmdText8 = "DELETE FROM Default_Opt_and_Amounts WHERE " & _
                            "FeedName = '" & Farm_Feed_Text(Fd_C.Name) & "' AND " & _
                            "Source = '" & Farm_Feed_Text(Fd_C.Source) & "' AND " & _
                            "SourceID = '" & Farm_Feed_Text(Fd_C.SourceID) & "' AND " & _
                           "Mill_ID = '" & Farm_Feed_Text(Fd_C.Mill_ID) & "' AND " & _
                            "CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"

            Cmd.CommandText = CmdText8
            Try
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                Throw New System.ApplicationException("Error: " & ex.Message)
            End Try
            'Now, Check to see if the tec layer composite feed already has data associated with it
            'If so, then the Feeds will not be deleted.
            DupFeedFound = False

            ' The lookup puts this composite's name, source and source ID into the member columns
            ' FeedName, FeedSource and FeedSourceID. It compares this composite's mill ID with the
            ' parent-side Mill_ID column. A match is a CompositeFeeds row on this date where this
            ' composite appears as a member.
            CmdText6 = "SELECT * FROM CompositeFeeds WHERE " & _
                                   "FeedName = '" & Farm_Feed_Text(Fd_C.Name) & "' AND " & _
                                   "FeedSource = '" & Farm_Feed_Text(Fd_C.Source) & "' AND " & _
                                   "FeedSourceID = '" & Farm_Feed_Text(Fd_C.SourceID) & "' AND " & _
                                  "Mill_ID = '" & Farm_Feed_Text(Fd_C.Mill_ID) & "' AND " & _
                                   "CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"
            Cmd.CommandText = CmdText6

            Try
                ' ExecuteReader returns a reader even when nothing matches, and HasRows then says
                ' whether any row did. A failure here is rethrown with the provider's message
                ' alone, without the "Error: " prefix used for the other statements.
                ComFeedReader = Cmd.ExecuteReader
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try

            ' Example: if composite B is recorded on this date as a member of another composite,
            ' HasRows is True, DupFeedFound becomes True and B's member rows are kept. If no such
            ' row exists, DupFeedFound stays False and the loop below deletes them before
            ' Capture_Composite_Feed runs.
            If ComFeedReader.HasRows Then
                DupFeedFound = True
            Else
                DupFeedFound = False
            End If
            ' The reader is closed as soon as HasRows has been copied into DupFeedFound, so the
            ' member deletes below can run on Cmd.
            ComFeedReader.Close()
            ComFeedReader = Nothing
            If Not DupFeedFound Then
                'Also need to delete all the feeds from the composite of this name and date.        
                If Fd_C.Feeds.Count > 0 Then
                    For go = 0 To Fd_C.Feeds.Count - 1

                        ' Member rows are keyed by the parent's CompositeName, Source, SourceID
                        ' and Mill_ID, the member's FeedName, FeedSource, FeedSourceID and
                        ' FeedMill_ID, and the capture date. A plain member feed loses its
                        ' CompositeFeeds row and its rows in CompositeFeedData1 to
                        ' CompositeFeedData4.
                        If TypeOf Fd_C.Feeds(go) Is clsFeed Then

                            CmdText6 = "DELETE FROM CompositeFeeds WHERE " & _
                                            "CompositeName = '" & Farm_Feed_Text(Fd_C.Name) & "' AND " & _
                                            "Source = '" & Farm_Feed_Text(Fd_C.Source) & "' AND " & _
                                            "SourceID = '" & Farm_Feed_Text(Fd_C.SourceID) & "' AND " & _
                                           "Mill_ID = '" & Farm_Feed_Text(Fd_C.Mill_ID) & "' AND " & _
                                            "FeedName = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsFeed).Name) & "' AND " & _
                                            "FeedSource = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsFeed).Source) & "' AND " & _
                                            "FeedSourceID = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsFeed).SourceID) & "' AND " & _
                                           "FeedMill_ID = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsFeed).Mill_ID) & "' AND " & _
                                            "CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"
                            ' Each member deletion runs as its own statement on Cmd, so a failure
                            ' partway through the loop leaves the earlier members already removed.
                            Cmd.CommandText = CmdText6
                            Try
                                Cmd.ExecuteNonQuery()
                            Catch ex As Exception
                                Throw New System.ApplicationException("Error: " & ex.Message)
                            End Try

                            ' The four CompositeFeedData deletes repeat the CompositeFeeds key
                            ' column for column. A change to the member key has to be made in all
                            ' five statements of this branch and in the nested composite delete
                            ' below.
                            CmdText7 = "DELETE FROM CompositeFeedData1 WHERE " & _
                                            "CompositeName = '" & Farm_Feed_Text(Fd_C.Name) & "' AND " & _
                                            "Source = '" & Farm_Feed_Text(Fd_C.Source) & "' AND " & _
                                            "SourceID = '" & Farm_Feed_Text(Fd_C.SourceID) & "' AND " & _
                                            "Mill_ID = '" & Farm_Feed_Text(Fd_C.Mill_ID) & "' AND " & _
                                            "FeedName = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsFeed).Name) & "' AND " & _
                                            "FeedSource = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsFeed).Source) & "' AND " & _
                                            "FeedSourceID = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsFeed).SourceID) & "' AND " & _
                                           "FeedMill_ID = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsFeed).Mill_ID) & "' AND " & _
                                            "CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"
                            Cmd.CommandText = CmdText7
                            Try
                                Cmd.ExecuteNonQuery()
                            Catch ex As Exception
                                Throw New System.ApplicationException("Error: " & ex.Message)
                            End Try

                            CmdText8 = "DELETE FROM CompositeFeedData2 WHERE " & _
                                           "CompositeName = '" & Farm_Feed_Text(Fd_C.Name) & "' AND " & _
                                           "Source = '" & Farm_Feed_Text(Fd_C.Source) & "' AND " & _
                                           "SourceID = '" & Farm_Feed_Text(Fd_C.SourceID) & "' AND " & _
                                           "Mill_ID = '" & Farm_Feed_Text(Fd_C.Mill_ID) & "' AND " & _
                                           "FeedName = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsFeed).Name) & "' AND " & _
                                           "FeedSource = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsFeed).Source) & "' AND " & _
                                           "FeedSourceID = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsFeed).SourceID) & "' AND " & _
                                            "FeedMill_ID = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsFeed).Mill_ID) & "' AND " & _
                                           "CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"
                            Cmd.CommandText = CmdText8
                            Try
                                Cmd.ExecuteNonQuery()
                            Catch ex As Exception
                                Throw New System.ApplicationException("Error: " & ex.Message)
                            End Try

                            Dim CmdText9 As String
                            ' CmdText9 and CmdText10 are declared inside the loop body and are
                            ' used only for CompositeFeedData3 and CompositeFeedData4.
                            CmdText9 = "DELETE FROM CompositeFeedData3 WHERE " & _
                                            "CompositeName = '" & Farm_Feed_Text(Fd_C.Name) & "' AND " & _
                                            "Source = '" & Farm_Feed_Text(Fd_C.Source) & "' AND " & _
                                            "SourceID = '" & Farm_Feed_Text(Fd_C.SourceID) & "' AND " & _
                                            "Mill_ID = '" & Farm_Feed_Text(Fd_C.Mill_ID) & "' AND " & _
                                            "FeedName = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsFeed).Name) & "' AND " & _
                                            "FeedSource = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsFeed).Source) & "' AND " & _
                                            "FeedSourceID = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsFeed).SourceID) & "' AND " & _
                                           "FeedMill_ID = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsFeed).Mill_ID) & "' AND " & _
                                            "CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"
                            Cmd.CommandText = CmdText9
                            Try
                                Cmd.ExecuteNonQuery()
                            Catch ex As Exception
                                Throw New System.ApplicationException("Error: " & ex.Message)
                            End Try

                            Dim CmdText10 As String
                            CmdText10 = "DELETE FROM CompositeFeedData4 WHERE " & _
                                           "CompositeName = '" & Farm_Feed_Text(Fd_C.Name) & "' AND " & _
                                           "Source = '" & Farm_Feed_Text(Fd_C.Source) & "' AND " & _
                                           "SourceID = '" & Farm_Feed_Text(Fd_C.SourceID) & "' AND " & _
                                           "Mill_ID = '" & Farm_Feed_Text(Fd_C.Mill_ID) & "' AND " & _
                                           "FeedName = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsFeed).Name) & "' AND " & _
                                           "FeedSource = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsFeed).Source) & "' AND " & _
                                           "FeedSourceID = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsFeed).SourceID) & "' AND " & _
                                            "FeedMill_ID = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsFeed).Mill_ID) & "' AND " & _
                                           "CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"
                            Cmd.CommandText = CmdText10

                            Try
                                Cmd.ExecuteNonQuery()
                            Catch ex As Exception
                                Throw New System.ApplicationException("Error: " & ex.Message)
                            End Try

                        ElseIf TypeOf Fd_C.Feeds(go) Is clsComposite Then

                            ' A member that is itself a composite loses only its CompositeFeeds
                            ' link row. Its own FarmFeeds row and its own members are left alone,
                            ' because this sub does not recurse into Fd_C.Feeds(go). Members of
                            ' any other type are skipped with no statement run.
                            CmdText6 = "DELETE FROM CompositeFeeds WHERE " & _
                                           "CompositeName = '" & Farm_Feed_Text(Fd_C.Name) & "' AND " & _
                                           "Source = '" & Farm_Feed_Text(Fd_C.Source) & "' AND " & _
                                           "SourceID = '" & Farm_Feed_Text(Fd_C.SourceID) & "' AND " & _
                                           "Mill_ID = '" & Farm_Feed_Text(Fd_C.Mill_ID) & "' AND " & _
                                           "FeedName = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsComposite).Name) & "' AND " & _
                                           "FeedSource = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsComposite).Source) & "' AND " & _
                                           "FeedSourceID = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsComposite).SourceID) & "' AND " & _
                                            "FeedMill_ID = '" & Farm_Feed_Text(CType(Fd_C.Feeds(go), clsComposite).Mill_ID) & "' AND " & _
                                           "CaptureDate = #" & To_US_Date_Format(CaptureDate) & "#"
                            Cmd.CommandText = CmdText6
                            Try
                                Cmd.ExecuteNonQuery()
                            Catch ex As Exception
                                Throw New System.ApplicationException("Error: " & ex.Message)
                            End Try

                        End If
                    Next
                End If
            End If

            ' Only the local reference is cleared; the insert phase casts Fd again.
            Fd_C = Nothing


        End If


        ' Insert phase. It runs whatever DupFeedFound held and re-tests the type of Fd instead of
        ' sharing the delete branches. The two If chains therefore have to stay in step: a type
        ' handled in one needs handling in the other.
        If TypeOf Fd Is clsFeed Then

            Dim Fd_F As clsFeed

            Fd_F = CType(Fd, clsFeed)

            'Convert dates with periods to dates with slashes
            LastUpdDate = To_US_Date_Format(Fd_F.LastUpdateDate)
            ' The replacement turns any period in the formatted text into a slash, so a value
            ' shaped mm.dd.yyyy becomes mm/dd/yyyy. CaptureDate is used exactly as
            ' To_US_Date_Format returns it, with no such replacement.
            LastUpdDate = LastUpdDate.Replace(".", "/")

            PriceUpdDate = To_US_Date_Format(Fd_F.Price_LastUpdateDate)
            PriceUpdDate = PriceUpdDate.Replace(".", "/")

            'Now time to add it in
            If Not Fd_F.Password = "" Then
                ' Concatenating a Boolean to a string gives the text True or False, so a plain
                ' feed always gets IsComposite False and IndependentWorkingPrice True. Numbers use
                ' InvariantCulture so the decimal mark is a period: under a comma-decimal culture
                ' a WorkingPrice of 12.5 would print as 12,5, become two values and shift every
                ' later column.
                CmdText = "INSERT INTO FarmFeeds " & _
                           "(FeedName, " & _
                           "Source, " & _
                           "SourceID, " & _
                           "Mill_ID, " & _
                           "CaptureDate, " & _
                           "IsComposite, " & _
                           "Unlockable, " & _
                           "WorkingPrice, " & _
                           "IndependentWorkingPrice, " & _
                           "LastUpdateDate, " & _
                           "LastEditedBy, " & _
                           "Price_LastUpdateDate, " & _
                           "PWD, " & _
                           "InventoryAmount, " & _
                           "InventoryDays, " & _
                           "ShrinkPercentage, " & _
                           "MinPercentageUsed, " & _
                           "Notes) " & _
                           "VALUES (" & _
                           "'" & Farm_Feed_Text(Fd_F.Name) & "', " & _
                           "'" & Farm_Feed_Text(Fd_F.Source) & "', " & _
                           "'" & Farm_Feed_Text(Fd_F.SourceID) & "', " & _
                           "'" & Farm_Feed_Text(Fd_F.Mill_ID) & "', " & _
                           "#" & To_US_Date_Format(CaptureDate) & "#, " & _
                           "" & (False) & ", " & _
                           "" & CStr(Fd_F.Unlockable) & ", " & _
                           Fd_F.WorkingPrice.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           "" & (True) & ", " & _
                           "#" & LastUpdDate & "#, " & _
                           "'" & Farm_Feed_Text(Fd_F.LastEditedBy) & "', " & _
                           "#" & PriceUpdDate & "#, " & _
                           "'" & Farm_Feed_Text(Fd_F.Password) & "', " & _
                           Fd_F.InventoryAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           Fd_F.InventoryDays.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           Fd_F.ShrinkPercentage.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           Fd_F.MinPercentageUsed.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           "'" & Farm_Feed_Text(Fd_F.Notes) & "')"
            Else
                ' This list has the same columns as the PWD statement above without PWD, 17 in all
                ' and in the same order. An edit to one column or value list has to be copied here
                ' and into both composite inserts.
                CmdText = "INSERT INTO FarmFeeds " & _
                           "(FeedName, " & _
                           "Source, " & _
                           "SourceID, " & _
                           "Mill_ID, " & _
                           "CaptureDate, " & _
                           "IsComposite, " & _
                           "Unlockable, " & _
                           "WorkingPrice, " & _
                           "IndependentWorkingPrice, " & _
                           "LastUpdateDate, " & _
                           "LastEditedBy, " & _
                           "Price_LastUpdateDate, " & _
                           "InventoryAmount, " & _
                            "InventoryDays, " & _
                            "ShrinkPercentage, " & _
                            "MinPercentageUsed, " & _
                           "Notes) " & _
                           "VALUES (" & _
                           "'" & Farm_Feed_Text(Fd_F.Name) & "', " & _
                           "'" & Farm_Feed_Text(Fd_F.Source) & "', " & _
                           "'" & Farm_Feed_Text(Fd_F.SourceID) & "', " & _
                           "'" & Farm_Feed_Text(Fd_F.Mill_ID) & "', " & _
                           "#" & To_US_Date_Format(CaptureDate) & "#, " & _
                           "" & (False) & ", " & _
                           "" & CStr(Fd_F.Unlockable) & ", " & _
                           Fd_F.WorkingPrice.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           "" & (True) & ", " & _
                           "#" & LastUpdDate & "#, " & _
                           "'" & Farm_Feed_Text(Fd_F.LastEditedBy) & "', " & _
                           "#" & PriceUpdDate & "#, " & _
                           "" & Fd_F.InventoryAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           "" & Fd_F.InventoryDays.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           "" & Fd_F.ShrinkPercentage.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           Fd_F.MinPercentageUsed.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           "'" & Farm_Feed_Text(Fd_F.Notes) & "')"
            End If
            ' FarmFeeds is written before Default_Opt_and_Amounts and before
            ' Capture_Singleton_Feed. If this insert fails, the exception stops the sub and
            ' neither later write happens.
            Cmd.CommandText = CmdText
            Try
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                Throw New System.ApplicationException("Error: " & ex.Message)
            End Try

            ' There are 25 columns: the five key parts, MinCompAmt and MaxCompAmt, six
            ' *_DefaultAmt values and six Opt_Min and Opt_Max pairs, each group in the order LDC,
            ' LBC, DC, RH, GF, DP. Every number is formatted with InvariantCulture for the reason
            ' given at the FarmFeeds insert.
            CmdText8 = "INSERT INTO Default_Opt_and_Amounts " & _
                        "(FeedName, " & _
                        "Source, " & _
                        "SourceID, " & _
                        "Mill_ID, " & _
                        "CaptureDate, " & _
                        "MinCompAmt, " & _
                        "MaxCompAmt, " & _
                        "LDC_DefaultAmt, " & _
                        "LBC_DefaultAmt, " & _
                        "DC_DefaultAmt, " & _
                        "RH_DefaultAmt, " & _
                        "GF_DefaultAmt, " & _
                        "DP_DefaultAmt, " & _
                        "LDC_Opt_Min, " & _
                        "LDC_Opt_Max, " & _
                        "LBC_Opt_Min, " & _
                        "LBC_Opt_Max, " & _
                        "DC_Opt_Min, " & _
                        "DC_Opt_Max, " & _
                        "RH_Opt_Min, " & _
                        "RH_Opt_Max, " & _
                        "GF_Opt_Min, " & _
                        "GF_Opt_Max, " & _
                        "DP_Opt_Min, " & _
                        "DP_Opt_Max) " & _
                        "VALUES (" & _
                        "'" & Farm_Feed_Text(Fd_F.Name) & "', " & _
                        "'" & Farm_Feed_Text(Fd_F.Source) & "', " & _
                        "'" & Farm_Feed_Text(Fd_F.SourceID) & "', " & _
                        "'" & Farm_Feed_Text(Fd_F.Mill_ID) & "', " & _
                        "#" & To_US_Date_Format(CaptureDate) & "#, " & _
                        "" & Fd_F.MinCompAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_F.MaxCompAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_F.LDC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_F.LBC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_F.DC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_F.RH_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_F.GF_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_F.DP_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_F.LDC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_F.LDC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_F.LBC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_F.LBC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_F.DC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_F.DC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_F.RH_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_F.RH_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                         "" & Fd_F.GF_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_F.GF_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                         "" & Fd_F.DP_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_F.DP_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"

            Cmd.CommandText = CmdText8
            Try
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                Throw New System.ApplicationException("Error: " & ex.Message)
            End Try


            ' Capture_Singleton_Feed receives the same command and capture date, so its statements
            ' run through the same Cmd under the same date. It is reached only after both inserts
            ' above succeed.
            Capture_Singleton_Feed(Cmd, CType(Fd, clsFeed), CaptureDate)

            Fd_F = Nothing

        ElseIf TypeOf Fd Is clsComposite Then

            ' The composite insert mirrors the plain feed insert except that IsComposite is True.
            ' Its FarmFeeds and Default_Opt_and_Amounts rows under this key and date were deleted
            ' above, so a recapture on the same date replaces them rather than duplicating them.
            Dim Fd_C As clsComposite

            Fd_C = CType(Fd, clsComposite)

            'Convert dates with periods to dates with slashes
            LastUpdDate = To_US_Date_Format(Fd_C.LastUpdateDate)
            ' This is the same period-to-slash replacement as for a plain feed, applied to the
            ' composite's own update dates.
            LastUpdDate = LastUpdDate.Replace(".", "/")

            PriceUpdDate = To_US_Date_Format(Fd_C.Price_LastUpdateDate)
            PriceUpdDate = PriceUpdDate.Replace(".", "/")

            'Now time to add it in
            If Not Fd_C.Password = "" Then
                ' This is the composite counterpart of the PWD insert above, with the same 18
                ' columns and order. IsComposite is True here, and Booleans go through CStr,
                ' which also gives the text True or False.
                CmdText = "INSERT INTO FarmFeeds " & _
                           "(FeedName, " & _
                           "Source, " & _
                           "SourceID, " & _
                           "Mill_ID, " & _
                           "CaptureDate, " & _
                           "IsComposite, " & _
                           "Unlockable, " & _
                           "WorkingPrice, " & _
                           "IndependentWorkingPrice, " & _
                           "LastUpdateDate, " & _
                           "LastEditedBy, " & _
                           "Price_LastUpdateDate, " & _
                           "PWD, " & _
                           "InventoryAmount, " & _
                            "InventoryDays, " & _
                            "ShrinkPercentage, " & _
                            "MinPercentageUsed, " & _
                           "Notes) " & _
                           "VALUES (" & _
                           "'" & Farm_Feed_Text(Fd_C.Name) & "', " & _
                           "'" & Farm_Feed_Text(Fd_C.Source) & "', " & _
                           "'" & Farm_Feed_Text(Fd_C.SourceID) & "', " & _
                           "'" & Farm_Feed_Text(Fd_C.Mill_ID) & "', " & _
                           "#" & To_US_Date_Format(CaptureDate) & "#, " & _
                           "" & CStr(True) & ", " & _
                           "" & CStr(Fd_C.Unlockable) & ", " & _
                           "" & Fd_C.WorkingPrice.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           "" & CStr(True) & ", " & _
                           "#" & LastUpdDate & "#, " & _
                           "'" & Farm_Feed_Text(Fd_C.LastEditedBy) & "', " & _
                           "#" & PriceUpdDate & "#, " & _
                           "'" & Farm_Feed_Text(Fd_C.Password) & "', " & _
                           "" & Fd_C.InventoryAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           "" & Fd_C.InventoryDays.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           "" & Fd_C.ShrinkPercentage.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           "" & Fd_C.MinPercentageUsed.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           "'" & Farm_Feed_Text(Fd_C.Notes) & "')"
            Else
                ' This is the composite statement without PWD, with 17 columns, and it is taken
                ' for an empty or Nothing password.
                CmdText = "INSERT INTO FarmFeeds " & _
                           "(FeedName, " & _
                           "Source, " & _
                           "SourceID, " & _
                           "Mill_ID, " & _
                           "CaptureDate, " & _
                           "IsComposite, " & _
                           "Unlockable, " & _
                           "WorkingPrice, " & _
                           "IndependentWorkingPrice, " & _
                           "LastUpdateDate, " & _
                           "LastEditedBy, " & _
                           "Price_LastUpdateDate, " & _
                           "InventoryAmount, " & _
                           "InventoryDays, " & _
                           "ShrinkPercentage, " & _
                           "MinPercentageUsed, " & _
                           "Notes) " & _
                           "VALUES (" & _
                           "'" & Farm_Feed_Text(Fd_C.Name) & "', " & _
                           "'" & Farm_Feed_Text(Fd_C.Source) & "', " & _
                           "'" & Farm_Feed_Text(Fd_C.SourceID) & "', " & _
                           "'" & Farm_Feed_Text(Fd_C.Mill_ID) & "', " & _
                           "#" & To_US_Date_Format(CaptureDate) & "#, " & _
                           "" & CStr(True) & ", " & _
                           "" & CStr(Fd_C.Unlockable) & ", " & _
                           "" & Fd_C.WorkingPrice.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           "" & CStr(True) & ", " & _
                           "#" & LastUpdDate & "#, " & _
                           "'" & Farm_Feed_Text(Fd_C.LastEditedBy) & "', " & _
                           "#" & PriceUpdDate & "#, " & _
                           "" & Fd_C.InventoryAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           "" & Fd_C.InventoryDays.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           "" & Fd_C.ShrinkPercentage.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           "" & Fd_C.MinPercentageUsed.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           "'" & Farm_Feed_Text(Fd_C.Notes) & "')"
            End If


            ' As with plain feeds, a failure here stops the sub before the Default_Opt_and_Amounts
            ' insert and before Capture_Composite_Feed.
            Cmd.CommandText = CmdText
            Try
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                Throw New System.ApplicationException("Error: " & ex.Message)
            End Try

            ' The layout is the same 25 columns as the plain feed's Default_Opt_and_Amounts
            ' insert, filled from the composite's own properties, and the column and value lists
            ' must stay matched by position.
            CmdText8 = "INSERT INTO Default_Opt_and_Amounts " & _
                        "(FeedName, " & _
                        "Source, " & _
                        "SourceID, " & _
                        "Mill_ID, " & _
                        "CaptureDate, " & _
                        "MinCompAmt, " & _
                        "MaxCompAmt, " & _
                        "LDC_DefaultAmt, " & _
                        "LBC_DefaultAmt, " & _
                        "DC_DefaultAmt, " & _
                        "RH_DefaultAmt, " & _
                        "GF_DefaultAmt, " & _
                        "DP_DefaultAmt, " & _
                        "LDC_Opt_Min, " & _
                        "LDC_Opt_Max, " & _
                        "LBC_Opt_Min, " & _
                        "LBC_Opt_Max, " & _
                        "DC_Opt_Min, " & _
                        "DC_Opt_Max, " & _
                        "RH_Opt_Min, " & _
                        "RH_Opt_Max, " & _
                        "GF_Opt_Min, " & _
                        "GF_Opt_Max, " & _
                        "DP_Opt_Min, " & _
                        "DP_Opt_Max) " & _
                        "VALUES (" & _
                        "'" & Farm_Feed_Text(Fd_C.Name) & "', " & _
                        "'" & Farm_Feed_Text(Fd_C.Source) & "', " & _
                        "'" & Farm_Feed_Text(Fd_C.SourceID) & "', " & _
                        "'" & Farm_Feed_Text(Fd_C.Mill_ID) & "', " & _
                        "#" & To_US_Date_Format(CaptureDate) & "#, " & _
                        "" & Fd_C.MinCompAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_C.MaxCompAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_C.LDC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_C.LBC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_C.DC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_C.RH_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_C.GF_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_C.DP_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_C.LDC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_C.LDC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_C.LBC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_C.LBC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_C.DC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_C.DC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_C.RH_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_C.RH_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           "" & Fd_C.GF_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_C.GF_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                           "" & Fd_C.DP_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        "" & Fd_C.DP_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"

            Cmd.CommandText = CmdText8

            Try
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                Throw New System.ApplicationException("Error: " & ex.Message)
            End Try

            ' Capture_Composite_Feed gets the same command and date after the composite's own rows
            ' are written. This sub does not re-add any member rows it deleted in the delete
            ' phase.
            Capture_Composite_Feed(Cmd, CType(Fd, clsComposite), CaptureDate)

            ' Only the local reference is cleared; the composite object itself is still referenced
            ' through Fd.
            Fd_C = Nothing

        End If


    End Sub

    'Doubles single quotes so that a text value can stand inside a quoted SQL literal.
    Private Function Farm_Feed_Text(ByVal Value As String) As String
        ' A Nothing value returns "", so callers can still wrap it in quotes and write an empty
        ' text literal instead of failing on Replace.
        If Value Is Nothing Then
            Return ""
        End If
        ' Each single quote becomes two, so Farmer's Mix becomes Farmer''s Mix, which the SQL
        ' reads back as the original text. Other characters pass through unchanged.
        Return Value.Replace("'", "''")
    End Function


End Module
