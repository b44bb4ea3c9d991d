' Overwrites the ten stored amino acid values (Met, Lys, Arg, Thr, Leu, Ile, Val, His, Phe, Trp)
' of a farm's feeds, or of a feedbank file's feeds, with the values of matching entries from a
' reference feedbank file, and reports what it did. The reference values are read into the shared
' JALNENEX_FB_Feeds_AA dictionary, keyed by SourceID, and both update routines reuse it. A feed
' whose own SourceID is not a key gets a predicted SourceID from Get_JALNENEX_Feed_SourceID, which
' applies a linear formula chosen by feed type to the feed's chemistry; a prediction that is not a
' key leaves the feed unmatched and unedited. Composites are walked recursively so their
' constituent feeds are matched and updated the same way. Each run then writes a log of matched
' and unmatched feeds and password-protected counts, and offers to open it.
Imports System.Collections.ObjectModel
Imports System.Data.OleDb
Imports System.IO
Imports System.Text
Imports JALNENEX.Cattle_Class_Library
Imports System.Globalization
''' <summary>
''' Module members live for the whole process, so JALNENEX_FB_Feeds_AA keeps its contents between
''' conversion runs unless it is reloaded.
''' </summary>
Module mod_v_6_5_Amino_Acid_Conversions

    ''' <summary>
    ''' Reference amino acid values keyed by SourceID text. It is Nothing until the first load, and
    ''' the update routines load it only when it is Nothing or empty. Keys are compared as exact
    ''' strings, so a predicted SourceID must carry the same zero padding as the stored key: "07002"
    ''' and "7002" are different keys.
    ''' </summary>
    Public JALNENEX_FB_Feeds_AA As Dictionary(Of String, clsFeed_AA_Values)

#Region "Load_JALNENEX_FB_Feeds"

    ''' <summary>
    ''' Loads the amino acid values of every feed in "AA Conversion.jalnenex_feedbank" into
    ''' JALNENEX_FB_Feeds_AA, keyed by SourceID. A Null in any selected column makes CStr or CSng
    ''' throw InvalidCastException.
    ''' </summary>
    Public Sub Load_JALNENEX_FB_Feeds_Amino_Acids()


#Region "Connection"

        ' The reference file sits in Misc_Folder_Path under a fixed name.
        ' Get_Feed_From_JALNENEX_Feedbank opens the same file.
        Dim strFeedbankPathName As String = Misc_Folder_Path & "\AA Conversion.jalnenex_feedbank"

        Dim DB_Connection_String As String

        ' The file is opened with the shared Feedbanks_PWD passed as its Jet database password.
        DB_Connection_String = DB_Provider & "Data Source=" & strFeedbankPathName & ";Jet OLEDB:Database Password=" & Feedbanks_PWD

        Dim CN As New OleDbConnection(DB_Connection_String)
        CN.Open()

#End Region

#Region "Get Feeds"

        ' Only the identity columns, Forage and the ten amino acid columns are read, because
        ' clsFeed_AA_Values needs no other chemistry.
        Dim strSQL As String = "SELECT FeedName, Source, SourceID, Mill_ID, Forage, Met, Lys, Arg, Thr, Leu, Ile, Val, His, Phe, Trp FROM Feeds_Chemical"

        Dim cmdGetFeeds As New OleDbCommand(strSQL, CN)
        Dim rdrFeeds As OleDbDataReader

        Try
            rdrFeeds = cmdGetFeeds.ExecuteReader()
        Catch ex As Exception
            ' A failing query reaches callers as ApplicationException carrying the provider's
            ' message, so read errors arrive as one exception type.
            Throw New ApplicationException(RM.GetString("Retrieve Feed Error") & ":  " & ex.Message)
        End Try

        Dim Feed_Name As String
        Dim Feed_Source As String
        Dim Feed_SourceID As String
        Dim Feed_Mill_ID As String
        Dim Feed_Forage As Single
        Dim Feed_Met As Single
        Dim Feed_Lys As Single
        Dim Feed_Arg As Single
        Dim Feed_Thr As Single
        Dim Feed_Leu As Single
        Dim Feed_Ile As Single
        Dim Feed_Val As Single
        Dim Feed_His As Single
        Dim Feed_Phe As Single
        Dim Feed_Trp As Single

        ' A new dictionary replaces any earlier one, so a reload discards previous entries instead
        ' of merging with them. It is assigned before the loop, so a row that fails partway leaves
        ' a partly filled dictionary in place. Because that dictionary is not empty, the update
        ' routines will not reload it.
        JALNENEX_FB_Feeds_AA = New Dictionary(Of String, clsFeed_AA_Values)

        ' One clsFeed_AA_Values is built for each Feeds_Chemical row, in whatever order the
        ' provider returns them.
        Do While rdrFeeds.Read()

            Feed_Name = CStr(rdrFeeds("FeedName"))
            Feed_Source = CStr(rdrFeeds("Source"))
            Feed_SourceID = CStr(rdrFeeds("SourceID"))
            Feed_Mill_ID = CStr(rdrFeeds("Mill_ID"))
            Feed_Forage = CSng(rdrFeeds("Forage"))
            Feed_Met = CSng(rdrFeeds("Met"))
            Feed_Lys = CSng(rdrFeeds("Lys"))
            Feed_Arg = CSng(rdrFeeds("Arg"))
            Feed_Thr = CSng(rdrFeeds("Thr"))
            Feed_Leu = CSng(rdrFeeds("Leu"))
            Feed_Ile = CSng(rdrFeeds("Ile"))
            Feed_Val = CSng(rdrFeeds("Val"))
            Feed_His = CSng(rdrFeeds("His"))
            Feed_Phe = CSng(rdrFeeds("Phe"))
            Feed_Trp = CSng(rdrFeeds("Trp"))

            ' GetFeedID receives the four identity values of the row. The entry's ID property is
            ' what both logs show as the matched reference feed.
            Dim T As New clsFeed_AA_Values(Feed_Name, Feed_Source, Feed_SourceID, CBool(Feed_Mill_ID), CBool("ALL"), GetFeedID(Feed_Name, Feed_Source, Feed_SourceID, Feed_Mill_ID), "", 0, -1,
                                           Feed_Forage, Feed_Met, Feed_Lys, Feed_Arg,
                                           Feed_Thr, Feed_Leu, Feed_Ile, Feed_Val, Feed_His, Feed_Phe, Feed_Trp)
            ' Dictionary.Add throws ArgumentException when a SourceID repeats, which ends the load
            ' at that row.
            JALNENEX_FB_Feeds_AA.Add(Feed_SourceID, T)

        Loop

#End Region

    End Sub

#End Region

#Region "Update FarmDB"

    ''' <summary>
    ''' Converts the feeds of the farm database reached through Sim_CN. Plain feeds are matched and
    ''' updated in FeedData3. Composites are loaded whole and handed to
    ''' Update_FarmDB_Composite_Amino_Acid_Values_to_v_6_5, which updates CompositeFeedData3.
    ''' Matches, misses and hidden password-protected conversions are gathered in the lists and
    ''' counters below and written to a log named after the farm, after which the user is asked
    ''' whether to open it.
    ''' </summary>
    Public Sub Update_FarmDB_Amino_Acid_Values_to_v_6_5()

        ' Matched_FarmFeeds and Matched_JALNENEX_Feeds are parallel: entry F of one pairs with
        ' entry F of the other, so they are always added to together.
        Dim Matched_FarmFeeds As New List(Of String)
        Dim Matched_JALNENEX_Feeds As New List(Of String)
        ' Counts matched plain feeds whose values were overwritten but which are left out of the
        ' match list because their password is not present.
        Dim N_PW_Converted_Matched As Integer = 0
        ' IDs of plain farm feeds for which no reference entry was found. These feeds keep their
        ' old values.
        Dim Unmatched_Feeds As New List(Of String)
        ' Comp_Farm_FeedIDs and Comp_JALNENEX_FeedIDs are parallel in the same way. The recursive
        ' subs add to both at once.
        Dim Comp_Farm_FeedIDs As New List(Of String)
        Dim Comp_JALNENEX_FeedIDs As New List(Of String)
        ' Counts password-protected composites. The recursive sub also increments it, through its
        ' ByRef parameter, for nested composites.
        Dim N_PW_Converted_CF As Integer = 0
        ' IDs of constituent feeds, at any nesting depth, that had no reference match.
        Dim CompUnmatched_FeedIDs As New List(Of String)

        ' Each entry supplies IsComposite, SourceID, ID, PWD and the identity fields. The full
        ' feed or composite object is fetched per entry only where the code below needs it.
        Dim FarmDB_Feeds = FarmDB_Get_Feeds()

        Dim strFarmName As String

#Region "Farm Name"

        'SQL statement
        Dim strSQL_Farm As String = "SELECT FarmName FROM Farm"

        'Create the command object and assign to the connection object
        Dim cmdFarm As New OleDbCommand(strSQL_Farm, Sim_CN)

        'DataReader object
        Dim rdrFarm As OleDbDataReader

        'Use a Try...Catch block when executing the query
        Try
            ' Only the farm name is read, and it is used only to build the log file name.
            rdrFarm = cmdFarm.ExecuteReader()
        Catch ex As Exception
            ' A failed query and an empty Farm table both set Farm to Nothing before throwing, so
            ' the conversion never starts in either case.
            Farm = Nothing
            Throw New ApplicationException(RM.GetString("Load Farm failed.  Please try again."))
        End Try

        'Get the Farm Name
        If rdrFarm.HasRows = True Then rdrFarm.Read() Else Farm = Nothing : Throw New ApplicationException(RM.GetString("Load Farm failed.  Please try again."))

        ' Only the first Farm row is read. A Null FarmName makes CStr throw InvalidCastException.
        strFarmName = CStr(rdrFarm("FarmName"))

        ' Closing the reader releases Sim_CN before the update commands below run on the same
        ' connection.
        rdrFarm.Close()
        cmdFarm.Dispose()
        rdrFarm = Nothing
        cmdFarm = Nothing

#End Region

        ' The reference set is kept in JALNENEX_FB_Feeds_AA between calls. It is reloaded only
        ' when it is Nothing or empty.
        If IsNothing(JALNENEX_FB_Feeds_AA) = True Then

            Load_JALNENEX_FB_Feeds_Amino_Acids()

        Else

            If JALNENEX_FB_Feeds_AA.Count = 0 Then

                Load_JALNENEX_FB_Feeds_Amino_Acids()

            End If

        End If

        ' With no farm feeds the loop is skipped, and the log holds only its header line.
        If FarmDB_Feeds.Count > 0 Then

            ' Each entry takes one of two paths. Plain feeds are matched here directly, and
            ' composites are matched constituent by constituent in the recursive sub.
            For F As Integer = 0 To FarmDB_Feeds.Count - 1

                If FarmDB_Feeds.Item(F).IsComposite = False Then

                    Dim FarmFeed = FarmDB_Feeds.Item(F)

                    ' A farm feed whose own SourceID is already a reference key is used as it is,
                    ' with no prediction and no full feed load.
                    Dim FarmFeed_SourceID As String = FarmDB_Feeds(F).SourceID

                    ' Otherwise the full feed is loaded so that Get_JALNENEX_Feed_SourceID can
                    ' read its chemistry fields. The prediction replaces only this local copy; the
                    ' SQL below never writes SourceID, so the feed's stored SourceID is unchanged.
                    If JALNENEX_FB_Feeds_AA.ContainsKey(FarmFeed_SourceID) = False Then

                        'Attempt to get matching feed
                        FarmFeed_SourceID = Get_JALNENEX_Feed_SourceID(FarmDB_Get_Singleton_Feed(FarmDB_Feeds(F), Nothing))

                        ' "-999" is the no-prediction value from Get_JALNENEX_Feed_SourceID.
                        If FarmFeed_SourceID <> "-999" Then

                            'Check is FM has that SourceID in its feedbank, in case conversion list is out of date
                            If JALNENEX_FB_Feeds_AA.ContainsKey(FarmFeed_SourceID) = False Then

                                ' A predicted SourceID that is missing from the reference set
                                ' becomes "-999", so the single test below skips the update, and
                                ' the feed's ID is listed as unmatched.
                                FarmFeed_SourceID = "-999"

                                Unmatched_Feeds.Add(FarmDB_Feeds(F).ID)

                            End If

                        Else

                            ' The same outcome applies when no formula fits the feed type or the
                            ' prediction is not positive.
                            FarmFeed_SourceID = "-999"

                            Unmatched_Feeds.Add(FarmDB_Feeds(F).ID)

                        End If

                    End If

                    ' Only "-999" skips the update. Every other value reaching this point passed a
                    ' ContainsKey test above, so the dictionary indexer below cannot miss.
                    If FarmFeed_SourceID <> "-999" Then

                        ' The row is found by the farm feed's own Name, Source, SourceID and
                        ' Mill_ID, while the values come from the matched reference entry, which
                        ' may sit under a different, predicted SourceID. Example: a farm feed with
                        ' SourceID "ABC" predicted as "07002" keeps "ABC" and receives the amino
                        ' acids of entry "07002".
                        FarmDB_Update_Feed_Amino_Acid_Values(FarmFeed.Name, FarmFeed.Source, FarmFeed.SourceID, FarmFeed.Mill_ID, JALNENEX_FB_Feeds_AA(FarmFeed_SourceID))

                        ' A feed counts as password protected only when its PWD is not empty and
                        ' Feed_Password_Present returns False for it. Its values are still
                        ' overwritten; it is only counted instead of being named in the log.
                        Dim PwdProtected As Boolean = False

                        If FarmDB_Feeds(F).PWD <> "" Then

                            If Feed_Password_Present(FarmDB_Feeds(F).PWD) = False Then

                                PwdProtected = True

                                N_PW_Converted_Matched += 1

                            End If

                        End If

                        If PwdProtected = False Then

                            Matched_FarmFeeds.Add(FarmFeed.ID)
                            ' The log shows the reference entry's ID, not its SourceID.
                            Matched_JALNENEX_Feeds.Add(JALNENEX_FB_Feeds_AA(FarmFeed_SourceID).ID)

                        End If

                    End If

                Else

                    ' Composites are loaded in full so that their Feeds collection and Password
                    ' are available. CType throws InvalidCastException if FarmDB_Get_Feed returns
                    ' anything other than a clsComposite.
                    Dim Comp = CType(FarmDB_Get_Feed(FarmDB_Feeds(F)), clsComposite)

                    Dim PwdProtected As Boolean = False

                    ' The top-level composite's password is checked and counted here. Because
                    ' PwdProtected then arrives at the sub as True, the sub skips its own check
                    ' and does not count the composite a second time.
                    If Comp.Password <> "" Then

                        If Feed_Password_Present(Comp.Password) = False Then

                            PwdProtected = True

                            N_PW_Converted_CF += 1

                        End If

                    End If

                    ' N_PW_Converted_CF and the three lists are shared with the recursion, so
                    ' constituents of nested composites land in the same log sections.
                    Update_FarmDB_Composite_Amino_Acid_Values_to_v_6_5(Comp, PwdProtected, N_PW_Converted_CF, Comp_Farm_FeedIDs, Comp_JALNENEX_FeedIDs, CompUnmatched_FeedIDs)

                End If

            Next

        End If

#Region "Write Log file"

        ' The log goes to a Logs folder under the configured dotCattle folder, which is created
        ' when missing.
        Dim logFile As String = My.Settings.JALNENEX_dotCattle_FolderPath & "\Logs"

        ' The file name comes from the farm name. Converting the same farm again overwrites the
        ' earlier log, because FileMode.Create truncates an existing file.
        Dim logFile_FileName As String = strFarmName & " Amino Acid Conversion Log File.txt"

        Dim logFile_PathName As String = logFile & "\" & logFile_FileName

        If Directory.Exists(logFile) = False Then Directory.CreateDirectory(logFile)

        ' The Using blocks close the writer and the file even if a write throws.
        Using stream As FileStream = New FileStream(logFile_PathName, FileMode.Create)

            Using writer As StreamWriter = New StreamWriter(stream, Encoding.UTF8)

                ' The header line is written on every run, even when nothing matched.
                writer.WriteLine(RM.GetString("To conform to the latest biological model, the amino acid values for the feeds on this farm have been converted from a %ISR to a %CP basis.") & "  " & RM.GetString("Please contact JALNENEX for further details."))

                writer.WriteLine()

                ' The unmatched list and the password count are written only inside this block. A
                ' farm with no listed matches therefore logs neither, even when feeds went
                ' unmatched or protected feeds were converted.
                If Matched_FarmFeeds.Count > 0 Then

                    writer.WriteLine(RM.GetString("The feeds on this farm were matched against the following JALNENEX Feedbank feeds:"))
                    writer.WriteLine()
                    writer.WriteLine()

                    ' Each pair line is the farm feed ID, a tab, a dash, a tab, then the reference
                    ' feed ID.
                    writer.WriteLine(RM.GetString("Farm Feed") & vbTab & " - " & vbTab & RM.GetString("JALNENEX Feedbank Feeds"))
                    writer.WriteLine()

                    For F As Integer = 0 To Matched_FarmFeeds.Count - 1

                        writer.WriteLine(Matched_FarmFeeds.Item(F) & vbTab & " - " & vbTab & Matched_JALNENEX_Feeds(F))

                    Next

                    If Unmatched_Feeds.Count > 0 Then

                        writer.WriteLine()
                        writer.WriteLine()

                        writer.WriteLine(RM.GetString("The following feeds on this farm could not be matched against JALNENEX Feedbank feeds, so were left unedited:"))
                        writer.WriteLine()

                        For F As Integer = 0 To Unmatched_Feeds.Count - 1

                            writer.WriteLine(Unmatched_Feeds(F))

                        Next

                    End If

                    If N_PW_Converted_Matched > 0 Then

                        writer.WriteLine()
                        writer.WriteLine()

                        writer.WriteLine("*  " & RM.GetString("Number of password protected feeds converted:") & "  " & CStr(N_PW_Converted_Matched))

                    End If

                End If

                ' The composite section is written whether or not the plain-feed section was.
                If Comp_Farm_FeedIDs.Count > 0 Then

                    ' These four blank lines appear only when both sections are present, so they
                    ' act as a separator between them.
                    If Matched_FarmFeeds.Count > 0 Then

                        writer.WriteLine()
                        writer.WriteLine()
                        writer.WriteLine()
                        writer.WriteLine()

                    End If

                    writer.WriteLine(RM.GetString("The composite constituent feeds on this farm were matched against the following JALNENEX Feedbank feeds:"))
                    writer.WriteLine()
                    writer.WriteLine()

                    writer.WriteLine(RM.GetString("Composite Feed") & vbTab & " - " & vbTab & RM.GetString("JALNENEX Feedbank Feeds"))
                    writer.WriteLine()

                    For F As Integer = 0 To Comp_Farm_FeedIDs.Count - 1

                        writer.WriteLine(Comp_Farm_FeedIDs.Item(F) & vbTab & " - " & vbTab & Comp_JALNENEX_FeedIDs(F))

                    Next

                    ' Constituent misses and the composite password count sit inside the composite
                    ' section, so they appear only when at least one constituent was matched and
                    ' listed.
                    If CompUnmatched_FeedIDs.Count > 0 Then

                        writer.WriteLine()
                        writer.WriteLine()

                        writer.WriteLine(RM.GetString("The following constituent feeds on this farm could not be matched against JALNENEX Feedbank feeds, so were left edited:"))
                        writer.WriteLine()

                        For F As Integer = 0 To CompUnmatched_FeedIDs.Count - 1

                            writer.WriteLine(CompUnmatched_FeedIDs(F))

                        Next

                    End If

                    If N_PW_Converted_CF > 0 Then

                        writer.WriteLine()
                        writer.WriteLine()

                        writer.WriteLine("*  " & RM.GetString("Number of password protected composites converted:") & "  " & CStr(N_PW_Converted_CF))

                    End If

                End If

                ' Leaving by GoTo still exits both Using blocks, so the writer and file are
                ' disposed and the log is complete on disk before the message box offers to open
                ' it.
                GoTo Finish

            End Using

        End Using

Finish:

#End Region

        ' The message is shown after every run. Only a Yes answer opens the log.
        If MsgBox(RM.GetString("To conform to the latest biological model, the amino acid values for the feeds on this farm have been converted from a %ISR to a %CP basis.") & ControlChars.NewLine & ControlChars.NewLine &
                  RM.GetString("The list of feeds converted can be viewed in the following log file:") & ControlChars.NewLine & ControlChars.NewLine &
                  ControlChars.Tab & logFile_FileName & ControlChars.NewLine & ControlChars.NewLine & ControlChars.NewLine & RM.GetString("Would you like to view this file now?"),
                  MsgBoxStyle.Information + MsgBoxStyle.YesNo, RM.GetString("Amino Acid Values Updated")) = MsgBoxResult.Yes Then

            Try

                ' Any exception from opening the log is swallowed. The conversion and the log are
                ' already written by this point.
                System.Diagnostics.Process.Start(logFile_PathName)

            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Walks one composite and, recursively, each nested composite. Each clsFeed constituent is
    ''' matched like a plain farm feed, and its amino acid values are written to CompositeFeedData3.
    ''' PwdProtected and the counter are ByRef, so a protection found here flows back to the caller
    ''' and on to later siblings. The lists are shared objects, so entries added at any depth end up
    ''' in the caller's log.
    ''' </summary>
    Public Sub Update_FarmDB_Composite_Amino_Acid_Values_to_v_6_5(Comp As clsComposite, ByRef PwdProtected As Boolean, ByRef Num_PwdProtectedComposites As Integer,
                                                          ByRef Comp_Farm_FeedIDs As List(Of String), ByRef Comp_JALNENEX_FeedIDs As List(Of String), ByRef CompUnmatched_FeedIDs As List(Of String))

        ' A composite already marked protected by an ancestor or by the caller is not checked or
        ' counted again, so only the outermost protected composite in a chain adds to the count.
        ' Example: protected A containing protected B counts 1, not 2.
        If PwdProtected = False Then

            If Comp.Password <> "" Then

                If Feed_Password_Present(Comp.Password) = False Then

                    PwdProtected = True

                    Num_PwdProtectedComposites += 1

                End If

            End If

        End If

        ' An empty composite changes nothing and adds nothing to the lists.
        If Comp.Feeds.Count > 0 Then

            For Fd As Integer = 0 To Comp.Feeds.Count - 1

                ' Anything that is not a clsFeed goes to the Else branch and is cast to
                ' clsComposite. CType throws InvalidCastException for any other type.
                If TypeOf (Comp.Feeds(Fd)) Is clsFeed Then

                    Dim F = CType(Comp.Feeds(Fd), clsFeed)

                    'Ensure feed exists in feedbank
                    Dim F_SourceID As String = F.SourceID

                    ' Constituents are already full clsFeed objects, so the prediction reads F
                    ' directly instead of reloading the feed.
                    If JALNENEX_FB_Feeds_AA.ContainsKey(F_SourceID) = False Then

                        'Attempt to get matching feed
                        F_SourceID = Get_JALNENEX_Feed_SourceID(F)

                        If F_SourceID <> "-999" Then

                            'Check if FM has that SourceID in its feedbank, in case conversion list is out of date
                            If JALNENEX_FB_Feeds_AA.ContainsKey(F_SourceID) = False Then

                                F_SourceID = "-999"

                                ' A miss is listed once per occurrence, so a feed used in two
                                ' composites can appear twice.
                                CompUnmatched_FeedIDs.Add(F.ID)

                            End If

                        Else

                            F_SourceID = "-999"

                            CompUnmatched_FeedIDs.Add(F.ID)

                        End If

                    End If

                    If F_SourceID <> "-999" Then

                        ' The WHERE clause names no composite, only the constituent's four
                        ' identity values. Every CompositeFeedData3 row with those values is
                        ' therefore updated, whichever composite it sits in.
                        FarmDB_Update_CF_Amino_Acid_Values(F.Name, F.Source, F.SourceID, F.Mill_ID, JALNENEX_FB_Feeds_AA(F_SourceID))

                        ' Because PwdProtected is ByRef, a protected nested composite processed
                        ' earlier in this loop leaves it True. Later plain constituents of this
                        ' composite are then updated but not listed. Example: if A holds protected
                        ' B first and then feed x, x is converted but left out of the log.
                        If PwdProtected = False Then

                            Comp_Farm_FeedIDs.Add(F.ID)
                            Comp_JALNENEX_FeedIDs.Add(JALNENEX_FB_Feeds_AA(F_SourceID).ID)

                        End If

                    End If

                Else

                    ' Nested composites are handled by this same sub. The call returns only after
                    ' that composite's whole subtree has been updated.
                    Update_FarmDB_Composite_Amino_Acid_Values_to_v_6_5(CType(Comp.Feeds(Fd), clsComposite), PwdProtected, Num_PwdProtectedComposites,
                                                               Comp_Farm_FeedIDs, Comp_JALNENEX_FeedIDs, CompUnmatched_FeedIDs)

                End If

            Next

        End If

    End Sub

#End Region

#Region "Feedbank"

    ''' <summary>
    ''' Converts the feedbank file at FB_PathName the same way as the farm routine, writing to that
    ''' file's Feeds_Chemical and CompositeFeeds_Chemical tables. When reading a plain feed from the
    ''' file fails, the error is shown in a message box and the feed ends up unmatched instead of
    ''' stopping the run. This log writes each of its sections independently.
    ''' </summary>
    Public Sub Update_Feedbank_Amino_Acid_Values_to_v_6_5(FB_PathName As String)

        Dim Matched_Feeds As New List(Of String)
        Dim Matched_JALNENEX_Feeds As New List(Of String)
        Dim N_PW_Converted_Matched As Integer = 0
        Dim Unmatched_Feeds As New List(Of String)
        Dim Comp_Farm_FeedIDs As New List(Of String)
        Dim Comp_JALNENEX_FeedIDs As New List(Of String)
        Dim N_PW_Converted_CF As Integer = 0
        Dim CompUnmatched_FeedIDs As New List(Of String)

        ' The list holds both plain feeds and composites, told apart by IsComposite below.
        Dim FB_Feeds = Get_Feeds_List_From_Feedbank(FB_PathName)

        If IsNothing(JALNENEX_FB_Feeds_AA) = True Then

            Load_JALNENEX_FB_Feeds_Amino_Acids()

        Else

            If JALNENEX_FB_Feeds_AA.Count = 0 Then

                Load_JALNENEX_FB_Feeds_Amino_Acids()

            End If

        End If

        If FB_Feeds.Count > 0 Then

            For F As Integer = 0 To FB_Feeds.Count - 1

                If FB_Feeds.Item(F).IsComposite = False Then

                    Dim FB_Feed = FB_Feeds.Item(F)

                    Dim SourceID As String = FB_Feeds(F).SourceID

                    ' A SourceID that is already in the reference set skips both the lookup and
                    ' the prediction.
                    If JALNENEX_FB_Feeds_AA.ContainsKey(SourceID) = False Then

                        'Attempt to get matching feed
                        Try

                            ' The feed is read again in full from this feedbank, opened with
                            ' Feedbanks_PWD, so that its chemistry is available to the formula.
                            SourceID = Get_JALNENEX_Feed_SourceID(Get_Feed_From_Feedbank(FB_PathName, Feedbanks_PWD, FB_Feed.Name, FB_Feed.Source, FB_Feed.SourceID, FB_Feed.Mill_ID))

                        Catch ex As Exception

                            ' After the message, SourceID still holds the feed's own value, which
                            ' already failed the key test. The checks below therefore turn it into
                            ' "-999" and list the feed as unmatched.
                            MsgBox(ex.Message)

                        End Try

                        If SourceID <> "-999" Then

                            'Check is FM has that SourceID in its feedbank, in case conversion list is out of date
                            If JALNENEX_FB_Feeds_AA.ContainsKey(SourceID) = False Then

                                SourceID = "-999"

                                Unmatched_Feeds.Add(FB_Feeds(F).ID)

                            End If

                        Else

                            SourceID = "-999"

                            Unmatched_Feeds.Add(FB_Feeds(F).ID)

                        End If

                    End If

                    If SourceID <> "-999" Then

                        ' The row in this feedbank's Feeds_Chemical is found by the feed's own
                        ' identity values. Each call opens and closes its own connection to the
                        ' file.
                        Feedbank_Update_Feed_Amino_Acid_Values(FB_PathName, FB_Feed.Name, FB_Feed.Source, FB_Feed.SourceID, FB_Feed.Mill_ID, JALNENEX_FB_Feeds_AA.Item(SourceID))

                        Dim PwdProtected As Boolean = False

                        ' The same password rule as the farm routine applies: a non-empty PWD that
                        ' Feed_Password_Present rejects keeps the feed out of the match list, but
                        ' the feed is still converted and counted.
                        If FB_Feeds(F).PWD <> "" Then

                            If Feed_Password_Present(FB_Feeds(F).PWD) = False Then

                                PwdProtected = True

                                N_PW_Converted_Matched += 1

                            End If

                        End If

                        If PwdProtected = False Then

                            Matched_Feeds.Add(FB_Feed.ID)
                            Matched_JALNENEX_Feeds.Add(JALNENEX_FB_Feeds_AA.Item(SourceID).ID)

                        End If

                    End If

                Else

                    Dim Comp As clsComposite
                    Dim PwdProtected As Boolean = False
                    Dim FB_CF As Fd

                    FB_CF = FB_Feeds.Item(F)

                    ' The composite is read in full from the file. CType throws
                    ' InvalidCastException if the result is not a clsComposite.
                    Comp = CType(Get_Feed_From_Feedbank(FB_PathName, Feedbanks_PWD, FB_CF.Name, FB_CF.Source, FB_CF.SourceID, FB_CF.Mill_ID), clsComposite)
                    FB_CF = Nothing

                    ' The composite is counted here once; the sub skips its own check because
                    ' PwdProtected arrives as True.
                    If Comp.Password <> "" Then

                        If Feed_Password_Present(Comp.Password) = False Then

                            PwdProtected = True

                            N_PW_Converted_CF += 1

                        End If

                    End If

                    Update_Feedbank_Composite_Amino_Acid_Values_to_v_6_5(FB_PathName, Comp, PwdProtected, N_PW_Converted_CF, Comp_Farm_FeedIDs, Comp_JALNENEX_FeedIDs, CompUnmatched_FeedIDs)

                End If

            Next

        End If

#Region "Write Log file"

        Dim logFile As String = My.Settings.JALNENEX_dotCattle_FolderPath & "\Logs"

        ' The log is named after the feedbank, so converting the same feedbank again overwrites
        ' its previous log.
        Dim logFile_FileName As String = Get_Feedbank_Name(FB_PathName) & " Feedbank Amino Acid Conversion Log File.txt"

        Dim logFile_PathName As String = logFile & "\" & logFile_FileName

        If Directory.Exists(logFile) = False Then Directory.CreateDirectory(logFile)

        Using stream As FileStream = New FileStream(logFile_PathName, FileMode.Create)

            Using writer As StreamWriter = New StreamWriter(stream, Encoding.UTF8)

                writer.WriteLine(RM.GetString("To conform to the latest biological model, the amino acid values for the feeds in this feedbank have been converted from a %ISR to a %CP basis.") & "  " & RM.GetString("Please contact JALNENEX for further details."))

                writer.WriteLine()

                ' Here the unmatched list, the password count and the composite sections each
                ' depend only on their own data, unlike the nested layout of the farm log.
                If Matched_Feeds.Count > 0 Then

                    writer.WriteLine(RM.GetString("The feeds on this feedbank were matched against the following JALNENEX Feedbank feeds:"))
                    writer.WriteLine()
                    writer.WriteLine()

                    ' PadLeft(20) right-aligns a heading within 20 characters, then PadRight fills
                    ' it out to 55. Example: a 9-character heading such as Farm Feed gets 11
                    ' leading spaces to reach 20, then 35 trailing spaces, 55 characters in all.
                    writer.WriteLine(RM.GetString("Farm Feed").PadLeft(20).PadRight(55) & " - " & vbTab & RM.GetString("JALNENEX Feedbank Feeds").PadLeft(20).PadRight(114))
                    writer.WriteLine()

                    For F As Integer = 0 To Matched_Feeds.Count - 1

                        ' IDs are padded to 55 characters so the dash column lines up. PadRight
                        ' never truncates, so a longer ID pushes its line to the right.
                        writer.WriteLine(Matched_Feeds.Item(F).PadRight(55) & " - " & vbTab & Matched_JALNENEX_Feeds.Item(F).PadRight(55))

                    Next

                End If

                If Unmatched_Feeds.Count > 0 Then

                    writer.WriteLine()
                    writer.WriteLine()

                    writer.WriteLine(RM.GetString("The following feeds on this farm could not be matched against JALNENEX Feedbank feeds, so were left unedited:"))
                    writer.WriteLine()

                    For F As Integer = 0 To Unmatched_Feeds.Count - 1

                        writer.WriteLine(Unmatched_Feeds.Item(F))

                    Next

                End If

                If N_PW_Converted_Matched > 0 Then

                    writer.WriteLine()
                    writer.WriteLine()

                    writer.WriteLine("*  " & RM.GetString("Number of password protected feeds converted:") & "  " & CStr(N_PW_Converted_Matched))

                End If

                If Comp_Farm_FeedIDs.Count > 0 Then

                    writer.WriteLine()
                    writer.WriteLine()

                    writer.WriteLine(RM.GetString("The composite constituent feeds in this feedbank were matched against the following JALNENEX Feedbank feeds:"))
                    writer.WriteLine()
                    writer.WriteLine()

                    ' The composite table keeps plain tab separators without padding.
                    writer.WriteLine(RM.GetString("Composite Feed") & vbTab & " - " & vbTab & RM.GetString("JALNENEX Feedbank Feeds"))
                    writer.WriteLine()

                    For F As Integer = 0 To Comp_Farm_FeedIDs.Count - 1

                        writer.WriteLine(Comp_Farm_FeedIDs.Item(F) & vbTab & " - " & vbTab & Comp_JALNENEX_FeedIDs.Item(F))

                    Next

                End If

                If CompUnmatched_FeedIDs.Count > 0 Then

                    writer.WriteLine()
                    writer.WriteLine()

                    writer.WriteLine(RM.GetString("The following constituent feeds on this farm could not be matched against JALNENEX Feedbank feeds, so were left edited:"))
                    writer.WriteLine()

                    For F As Integer = 0 To CompUnmatched_FeedIDs.Count - 1

                        writer.WriteLine(CompUnmatched_FeedIDs.Item(F))

                    Next

                End If

                If N_PW_Converted_CF > 0 Then

                    writer.WriteLine()
                    writer.WriteLine()

                    writer.WriteLine("*  " & RM.GetString("Number of password protected composites converted:") & "  " & CStr(N_PW_Converted_CF))

                End If

                ' As in the farm routine, leaving by GoTo still exits both Using blocks, so the
                ' writer is disposed and the file closed.
                GoTo Finish

            End Using

        End Using

Finish:

#End Region

        If MsgBox(RM.GetString("To conform to the latest biological model, the amino acid values for the feeds in this feedbank have been converted from a %ISR to a %CP basis.") & ControlChars.NewLine & ControlChars.NewLine &
                  RM.GetString("The list of feeds converted can be viewed in the following log file:") & ControlChars.NewLine & ControlChars.NewLine &
                  ControlChars.Tab & logFile_FileName & ControlChars.NewLine & ControlChars.NewLine & ControlChars.NewLine & RM.GetString("Would you like to view this file now?"),
                  MsgBoxStyle.Information + MsgBoxStyle.YesNo, RM.GetString("Amino Acid Values Updated")) = MsgBoxResult.Yes Then

            Try

                ' Errors while opening the log are ignored.
                System.Diagnostics.Process.Start(logFile_PathName)

            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Feedbank counterpart of Update_FarmDB_Composite_Amino_Acid_Values_to_v_6_5. It uses the same
    ''' matching, password and list rules, but writes constituent values to CompositeFeeds_Chemical
    ''' in the file at FB_PathName, which is passed down the recursion.
    ''' </summary>
    Public Sub Update_Feedbank_Composite_Amino_Acid_Values_to_v_6_5(FB_PathName As String, Comp As clsComposite, ByRef PwdProtected As Boolean, ByRef Num_PwdProtectedComposites As Integer,
                                                          ByRef Comp_Farm_FeedIDs As List(Of String), ByRef Comp_JALNENEX_FeedIDs As List(Of String), ByRef CompUnmatched_FeedIDs As List(Of String))

        ' As in the farm sub, only a composite not already marked protected is checked and
        ' counted.
        If PwdProtected = False Then

            If Comp.Password <> "" Then

                If Feed_Password_Present(Comp.Password) = False Then

                    PwdProtected = True

                    Num_PwdProtectedComposites += 1

                End If

            End If

        End If

        If Comp.Feeds.Count > 0 Then

            For Fd As Integer = 0 To Comp.Feeds.Count - 1

                If TypeOf (Comp.Feeds(Fd)) Is clsFeed Then

                    Dim F = CType(Comp.Feeds(Fd), clsFeed)

                    'Ensure feed exists in feedbank
                    Dim F_SourceID As String = F.SourceID

                    ' Constituents are full clsFeed objects, so nothing is read from the file
                    ' before predicting.
                    If JALNENEX_FB_Feeds_AA.ContainsKey(F_SourceID) = False Then

                        'Attempt to get matching feed
                        F_SourceID = Get_JALNENEX_Feed_SourceID(F)

                        If F_SourceID <> "-999" Then

                            'Check is FM has that SourceID in its feedbank, in case conversion list is out of date
                            If JALNENEX_FB_Feeds_AA.ContainsKey(F_SourceID) = False Then

                                F_SourceID = "-999"

                                CompUnmatched_FeedIDs.Add(F.ID)

                            End If

                        Else

                            F_SourceID = "-999"

                            CompUnmatched_FeedIDs.Add(F.ID)

                        End If

                    End If

                    If F_SourceID <> "-999" Then

                        ' The WHERE clause names no composite, so every CompositeFeeds_Chemical
                        ' row with this constituent's four identity values is updated.
                        Feedbank_Update_CF_Amino_Acid_Values(FB_PathName, F.Name, F.Source, F.SourceID, F.Mill_ID, JALNENEX_FB_Feeds_AA.Item(F_SourceID))

                        ' A protected ancestor, or a protected sibling composite processed
                        ' earlier, leaves PwdProtected True, so this constituent is converted but
                        ' not listed.
                        If PwdProtected = False Then

                            Comp_Farm_FeedIDs.Add(F.ID)
                            Comp_JALNENEX_FeedIDs.Add(JALNENEX_FB_Feeds_AA.Item(F_SourceID).ID)

                        End If

                    End If

                Else

                    ' FB_PathName is passed down with the shared lists, so nested constituents are
                    ' written to the same file and logged together.
                    Update_Feedbank_Composite_Amino_Acid_Values_to_v_6_5(FB_PathName, CType(Comp.Feeds(Fd), clsComposite), PwdProtected, Num_PwdProtectedComposites,
                                                               Comp_Farm_FeedIDs, Comp_JALNENEX_FeedIDs, CompUnmatched_FeedIDs)

                End If

            Next

        End If

    End Sub

#End Region

#Region "Get Feed from Feedbank and Set SourceID"

    ''' <summary>
    ''' Builds a full clsFeed for one reference SourceID from Feeds, Feeds_Chemical,
    ''' Feeds_Chemical_II and Feeds_DefaultJalnenex. It returns Nothing for a composite. A missing
    ''' row in any of the three value tables leaves that table's keys out of the hashtable.
    ''' </summary>
    Public Function Get_Feed_From_JALNENEX_Feedbank(SourceID As String) As clsFeed

        Dim F As clsFeed

        ' Keys are the names clsFeed reads. Values are stored as the reader returns them, so a
        ' Null column is stored as DBNull.Value for clsFeed to handle.
        Dim Feed_Values As New Hashtable()

        Dim DataSource As String = ""
        Dim PWD As String = ""
        Dim Notes As String = ""

#Region "Connection"

        Dim strFeedbankPathName As String = Misc_Folder_Path & "\AA Conversion.jalnenex_feedbank"

        Dim DB_Connection_String As String

        ' The file is opened with the shared Feedbanks_PWD, as in
        ' Load_JALNENEX_FB_Feeds_Amino_Acids.
        DB_Connection_String = DB_Provider & "Data Source=" & strFeedbankPathName & ";Jet OLEDB:Database Password=" & Feedbanks_PWD

        Dim CN As New OleDbConnection(DB_Connection_String)
        CN.Open()

#End Region

        Dim strSQL As String = "SELECT * FROM Feeds WHERE " & "SourceID = ?"

        'Create the command object to set up the query
        Dim cmdFB_Feed_Value As OleDbCommand

        'Accessing Feed data from Table Feeds
        cmdFB_Feed_Value = New OleDbCommand(strSQL, CN)
        ' If(SourceID, "") sends an empty string instead of Nothing, so a missing SourceID is
        ' still a valid parameter and, unless a row has an empty SourceID, matches no row.
        cmdFB_Feed_Value.Parameters.AddWithValue("@SourceID", If(SourceID, ""))

        Dim rdrFB_Feed_Values As OleDbDataReader

        Try
            rdrFB_Feed_Values = cmdFB_Feed_Value.ExecuteReader()
        Catch ex As Exception
            Throw New ApplicationException(RM.GetString("Retrieve Feed Error") & ":  " & ex.Message)
        End Try

        ' Only the first Feeds row with this SourceID is read. When there is none, the Feeds keys
        ' are absent from the hashtable.
        If rdrFB_Feed_Values.HasRows = True Then

            rdrFB_Feed_Values.Read()

            '*****Information related to feed in feeds table

            Feed_Values.Add("FeedName", rdrFB_Feed_Values.Item("FeedName"))
            Feed_Values.Add("Source", rdrFB_Feed_Values.Item("Source"))
            Feed_Values.Add("SourceID", rdrFB_Feed_Values.Item("SourceID"))
            Feed_Values.Add("Mill_ID", rdrFB_Feed_Values.Item("Mill_ID"))
            Feed_Values.Add("FeedType", rdrFB_Feed_Values.Item("FeedType"))
            Feed_Values.Add("LastUpdateDate", rdrFB_Feed_Values.Item("LastUpdateDate"))
            ' Reading a column that the Feeds table lacks throws IndexOutOfRangeException, so each
            ' of these Try blocks supplies a fallback: EditedBy becomes an empty string,
            ' WorkingPrice copies BasePrice, and IndependentWorkingPrice and Unlockable become
            ' True.
            Try
                Feed_Values.Add("EditedBy", rdrFB_Feed_Values.Item("EditedBy"))
            Catch ex As Exception
                Feed_Values.Add("EditedBy", "")
            End Try
            Feed_Values.Add("BasePrice", rdrFB_Feed_Values.Item("BasePrice"))
            Try
                Feed_Values.Add("WorkingPrice", rdrFB_Feed_Values.Item("WorkingPrice"))
            Catch ex As Exception
                Feed_Values.Add("WorkingPrice", rdrFB_Feed_Values.Item("BasePrice"))
            End Try
            Try
                Feed_Values.Add("IndependentWorkingPrice", rdrFB_Feed_Values.Item("IndependentWorkingPrice"))
            Catch ex As Exception
                Feed_Values.Add("IndependentWorkingPrice", True)
            End Try
            Feed_Values.Add("Price_LastUpdateDate", rdrFB_Feed_Values.Item("Price_LastUpdateDate"))
            Feed_Values.Add("AvailableInMill", rdrFB_Feed_Values.Item("AvailableInMill"))
            Feed_Values.Add("Density", rdrFB_Feed_Values.Item("Density"))

            ' FeedDataSource, PWD and Notes are turned from DBNull into empty strings before they
            ' are added under the keys FeedDataSource, Password and Notes.
            If IsDBNull(rdrFB_Feed_Values.Item("FeedDataSource")) = False Then
                DataSource = CStr((rdrFB_Feed_Values.Item("FeedDataSource")))
            Else
                DataSource = ""
            End If

            Try
                Feed_Values.Add("Unlockable", rdrFB_Feed_Values.Item("Unlockable"))
            Catch ex As Exception
                Feed_Values.Add("Unlockable", True)
            End Try

            If IsDBNull(rdrFB_Feed_Values.Item("PWD")) = False Then
                PWD = CStr((rdrFB_Feed_Values.Item("PWD")))
            Else
                PWD = ""
            End If

            If IsDBNull(rdrFB_Feed_Values.Item("Notes")) = False Then
                Notes = CStr((rdrFB_Feed_Values.Item("Notes")))
            Else
                Notes = ""
            End If

            Feed_Values.Add("FeedDataSource", DataSource)
            Feed_Values.Add("Password", PWD)
            Feed_Values.Add("Notes", Notes)
            ' Purchased goes through CBool, so a Null in that column throws InvalidCastException.
            Feed_Values.Add("Purchased", CBool(rdrFB_Feed_Values.Item("Purchased")))

        End If

#Region "JALNENEX Feedbank Feeds and Feeds Chemical Values"

        ' With no Feeds row, FeedType is absent, the hashtable returns Nothing and CStr turns it
        ' into an empty string. The function therefore still builds a feed from whichever value
        ' tables have a row; only a FeedType of exactly Composite returns Nothing.
        If CStr((CStr(Feed_Values.Item("FeedType")))) <> "Composite" Then

            'Load JALNENEX feedbank feed chemical values
            strSQL = "SELECT * FROM Feeds_Chemical WHERE SourceID = ?"

            ' A new command is built for each table, with the same SourceID parameter.
            cmdFB_Feed_Value = New OleDbCommand(strSQL, CN)
            cmdFB_Feed_Value.Parameters.AddWithValue("@SourceID", If(SourceID, ""))

            Try
                rdrFB_Feed_Values = cmdFB_Feed_Value.ExecuteReader()
            Catch ex As Exception
                Throw New ApplicationException(RM.GetString("Retrieve Feed Error") & ":  " & ex.Message)
            End Try

            If rdrFB_Feed_Values.HasRows = True Then

                rdrFB_Feed_Values.Read()

                ' Keys repeat the Feeds_Chemical column names, except the Organic_ columns further
                ' down.
                Feed_Values.Add("DM", rdrFB_Feed_Values.Item("DM"))
                Feed_Values.Add("Conc", rdrFB_Feed_Values.Item("Conc"))
                Feed_Values.Add("Forage", rdrFB_Feed_Values.Item("Forage"))
                Feed_Values.Add("CP", rdrFB_Feed_Values.Item("CP"))
                Feed_Values.Add("SP", rdrFB_Feed_Values.Item("SP"))
                Feed_Values.Add("NPN", rdrFB_Feed_Values.Item("NPN"))
                Feed_Values.Add("ADIP", rdrFB_Feed_Values.Item("ADIP"))
                Feed_Values.Add("NDIP", rdrFB_Feed_Values.Item("NDIP"))
                Feed_Values.Add("NFC", rdrFB_Feed_Values.Item("NFC"))
                Feed_Values.Add("Acetic", rdrFB_Feed_Values.Item("Acetic"))
                Feed_Values.Add("Propionic", rdrFB_Feed_Values.Item("Propionic"))
                Feed_Values.Add("Butyric", rdrFB_Feed_Values.Item("Butyric"))
                Feed_Values.Add("Lactic", rdrFB_Feed_Values.Item("Lactic"))
                Feed_Values.Add("OtherOAs", rdrFB_Feed_Values.Item("OtherOAs"))
                Feed_Values.Add("Sugar", rdrFB_Feed_Values.Item("Sugar"))
                Feed_Values.Add("Starch", rdrFB_Feed_Values.Item("Starch"))
                Feed_Values.Add("SolFiber", rdrFB_Feed_Values.Item("SolFiber"))
                Feed_Values.Add("ADF", rdrFB_Feed_Values.Item("ADF"))
                Feed_Values.Add("NDF", rdrFB_Feed_Values.Item("NDF"))
                Feed_Values.Add("peNDF", rdrFB_Feed_Values.Item("peNDF"))
                Feed_Values.Add("Lignin", rdrFB_Feed_Values.Item("Lignin"))
                Feed_Values.Add("Ash", rdrFB_Feed_Values.Item("Ash"))
                Feed_Values.Add("L1_RUP_1X", rdrFB_Feed_Values.Item("L1_RUP_1X"))
                Feed_Values.Add("Met", rdrFB_Feed_Values.Item("Met"))
                Feed_Values.Add("Lys", rdrFB_Feed_Values.Item("Lys"))
                Feed_Values.Add("Arg", rdrFB_Feed_Values.Item("Arg"))
                Feed_Values.Add("Thr", rdrFB_Feed_Values.Item("Thr"))
                Feed_Values.Add("Leu", rdrFB_Feed_Values.Item("Leu"))
                Feed_Values.Add("Ile", rdrFB_Feed_Values.Item("Ile"))
                Feed_Values.Add("Val", rdrFB_Feed_Values.Item("Val"))
                Feed_Values.Add("His", rdrFB_Feed_Values.Item("His"))
                Feed_Values.Add("Phe", rdrFB_Feed_Values.Item("Phe"))
                Feed_Values.Add("Trp", rdrFB_Feed_Values.Item("Trp"))
                Feed_Values.Add("Leucine", rdrFB_Feed_Values.Item("Leucine"))
                Feed_Values.Add("Isoleucine", rdrFB_Feed_Values.Item("Isoleucine"))
                Feed_Values.Add("Valine", rdrFB_Feed_Values.Item("Valine"))
                Feed_Values.Add("EE", rdrFB_Feed_Values.Item("EE"))
                Feed_Values.Add("TFA_EE", rdrFB_Feed_Values.Item("TFA_EE"))
                Feed_Values.Add("TFA_DM", rdrFB_Feed_Values.Item("TFA_DM"))
                Feed_Values.Add("Glycerol", rdrFB_Feed_Values.Item("Glycerol"))
                Feed_Values.Add("Pigment", rdrFB_Feed_Values.Item("Pigment"))
                Feed_Values.Add("C12_0", rdrFB_Feed_Values.Item("C12_0"))
                Feed_Values.Add("C14_0", rdrFB_Feed_Values.Item("C14_0"))
                Feed_Values.Add("C16_0", rdrFB_Feed_Values.Item("C16_0"))
                Feed_Values.Add("C16_1", rdrFB_Feed_Values.Item("C16_1"))
                Feed_Values.Add("C18_0", rdrFB_Feed_Values.Item("C18_0"))
                Feed_Values.Add("C18_1_Trans", rdrFB_Feed_Values.Item("C18_1_Trans"))
                Feed_Values.Add("C18_1_Cis", rdrFB_Feed_Values.Item("C18_1_Cis"))
                Feed_Values.Add("C18_2", rdrFB_Feed_Values.Item("C18_2"))
                Feed_Values.Add("C18_3", rdrFB_Feed_Values.Item("C18_3"))
                Feed_Values.Add("OtherLipid", rdrFB_Feed_Values.Item("OtherLipid"))
                Feed_Values.Add("Ca", rdrFB_Feed_Values.Item("Ca"))
                Feed_Values.Add("P", rdrFB_Feed_Values.Item("P"))
                Feed_Values.Add("Mg", rdrFB_Feed_Values.Item("Mg"))
                Feed_Values.Add("K", rdrFB_Feed_Values.Item("K"))
                Feed_Values.Add("S", rdrFB_Feed_Values.Item("S"))
                Feed_Values.Add("Na", rdrFB_Feed_Values.Item("Na"))
                Feed_Values.Add("Cl", rdrFB_Feed_Values.Item("Cl"))
                Feed_Values.Add("Fe", rdrFB_Feed_Values.Item("Fe"))
                Feed_Values.Add("Zn", rdrFB_Feed_Values.Item("Zn"))
                Feed_Values.Add("Cu", rdrFB_Feed_Values.Item("Cu"))
                Feed_Values.Add("Mn", rdrFB_Feed_Values.Item("Mn"))
                Feed_Values.Add("Se", rdrFB_Feed_Values.Item("Se"))
                Feed_Values.Add("Co", rdrFB_Feed_Values.Item("Co"))
                Feed_Values.Add("I", rdrFB_Feed_Values.Item("I"))
                Feed_Values.Add("VitA", rdrFB_Feed_Values.Item("VitA"))
                Feed_Values.Add("VitD", rdrFB_Feed_Values.Item("VitD"))
                Feed_Values.Add("VitE", rdrFB_Feed_Values.Item("VitE"))
                Feed_Values.Add("Monensin", rdrFB_Feed_Values.Item("Monensin"))
                Feed_Values.Add("Lasalocid", rdrFB_Feed_Values.Item("Lasalocid"))
                Feed_Values.Add("Decoquinate", rdrFB_Feed_Values.Item("Decoquinate"))
                Feed_Values.Add("Yeast", rdrFB_Feed_Values.Item("Yeast"))
                Feed_Values.Add("Beta_Agonist", rdrFB_Feed_Values.Item("Beta_Agonist"))
                Feed_Values.Add("Virginiamycin", rdrFB_Feed_Values.Item("Virginiamycin"))
                Feed_Values.Add("Aureomycin", rdrFB_Feed_Values.Item("Aureomycin"))
                Feed_Values.Add("Chlortetracycline", rdrFB_Feed_Values.Item("Chlortetracycline"))
                Feed_Values.Add("Oxytetracycline", rdrFB_Feed_Values.Item("Oxytetracycline"))
                Feed_Values.Add("Salinomycin", rdrFB_Feed_Values.Item("Salinomycin"))
                Feed_Values.Add("Zinc_Bacitracin", rdrFB_Feed_Values.Item("Zinc_Bacitracin"))
                Feed_Values.Add("Niacin", rdrFB_Feed_Values.Item("Niacin"))
                Feed_Values.Add("Biotin", rdrFB_Feed_Values.Item("Biotin"))
                Feed_Values.Add("Choline", rdrFB_Feed_Values.Item("Choline"))
                Feed_Values.Add("Chromium", rdrFB_Feed_Values.Item("Chromium"))
                ' Organic_Chromium and the five columns after it are stored under shortened Org_
                ' keys, so clsFeed finds them under those keys.
                Feed_Values.Add("Org_Chromium", rdrFB_Feed_Values.Item("Organic_Chromium"))
                Feed_Values.Add("Org_Zinc", rdrFB_Feed_Values.Item("Organic_Zinc"))
                Feed_Values.Add("Org_Copper", rdrFB_Feed_Values.Item("Organic_Copper"))
                Feed_Values.Add("Org_Manganese", rdrFB_Feed_Values.Item("Organic_Manganese"))
                Feed_Values.Add("Org_Selenium", rdrFB_Feed_Values.Item("Organic_Selenium"))
                Feed_Values.Add("Org_Cobalt", rdrFB_Feed_Values.Item("Organic_Cobalt"))
                Feed_Values.Add("Enzymes", rdrFB_Feed_Values.Item("Enzymes"))
                Feed_Values.Add("Toxin_Binders", rdrFB_Feed_Values.Item("Toxin_Binders"))
                Feed_Values.Add("Flavor", rdrFB_Feed_Values.Item("Flavor"))
                Feed_Values.Add("CHO_A1_kd", rdrFB_Feed_Values.Item("CHO_A1_kd"))
                Feed_Values.Add("CHO_A2_kd", rdrFB_Feed_Values.Item("CHO_A2_kd"))
                Feed_Values.Add("CHO_A3_kd", rdrFB_Feed_Values.Item("CHO_A3_kd"))
                Feed_Values.Add("CHO_A4_kd", rdrFB_Feed_Values.Item("CHO_A4_kd"))
                Feed_Values.Add("CHO_B1_kd", rdrFB_Feed_Values.Item("CHO_B1_kd"))
                Feed_Values.Add("CHO_B2_kd", rdrFB_Feed_Values.Item("CHO_B2_kd"))
                Feed_Values.Add("CHO_B3_kd", rdrFB_Feed_Values.Item("CHO_B3_kd"))
                Feed_Values.Add("CHO_C_kd", rdrFB_Feed_Values.Item("CHO_C_kd"))
                Feed_Values.Add("Prot_A_kd", rdrFB_Feed_Values.Item("Prot_A_kd"))
                Feed_Values.Add("Prot_B1_kd", rdrFB_Feed_Values.Item("Prot_B1_kd"))
                Feed_Values.Add("Prot_B2_kd", rdrFB_Feed_Values.Item("Prot_B2_kd"))
                Feed_Values.Add("Prot_B3_kd", rdrFB_Feed_Values.Item("Prot_B3_kd"))
                Feed_Values.Add("Prot_C_kd", rdrFB_Feed_Values.Item("Prot_C_kd"))
                Feed_Values.Add("LipolysisRate", rdrFB_Feed_Values.Item("LipolysisRate"))
                Feed_Values.Add("AdjFactor", rdrFB_Feed_Values.Item("AdjFactor"))
                Feed_Values.Add("CHO_A1_ID", rdrFB_Feed_Values.Item("CHO_A1_ID"))
                Feed_Values.Add("CHO_A2_ID", rdrFB_Feed_Values.Item("CHO_A2_ID"))
                Feed_Values.Add("CHO_A3_ID", rdrFB_Feed_Values.Item("CHO_A3_ID"))
                Feed_Values.Add("CHO_A4_ID", rdrFB_Feed_Values.Item("CHO_A4_ID"))
                Feed_Values.Add("CHO_B1_ID", rdrFB_Feed_Values.Item("CHO_B1_ID"))
                Feed_Values.Add("CHO_B2_ID", rdrFB_Feed_Values.Item("CHO_B2_ID"))
                Feed_Values.Add("CHO_B3_ID", rdrFB_Feed_Values.Item("CHO_B3_ID"))
                Feed_Values.Add("CHO_C_ID", rdrFB_Feed_Values.Item("CHO_C_ID"))
                Feed_Values.Add("Prot_A_ID", rdrFB_Feed_Values.Item("Prot_A_ID"))
                Feed_Values.Add("Prot_B1_ID", rdrFB_Feed_Values.Item("Prot_B1_ID"))
                Feed_Values.Add("Prot_B2_ID", rdrFB_Feed_Values.Item("Prot_B2_ID"))
                Feed_Values.Add("Prot_B3_ID", rdrFB_Feed_Values.Item("Prot_B3_ID"))
                Feed_Values.Add("Prot_C_ID", rdrFB_Feed_Values.Item("Prot_C_ID"))
                Feed_Values.Add("Fat_ID", rdrFB_Feed_Values.Item("Fat_ID"))
                Feed_Values.Add("C12_0_ID", rdrFB_Feed_Values.Item("C12_0_ID"))
                Feed_Values.Add("C14_0_ID", rdrFB_Feed_Values.Item("C14_0_ID"))
                Feed_Values.Add("C16_0_ID", rdrFB_Feed_Values.Item("C16_0_ID"))
                Feed_Values.Add("C16_1_ID", rdrFB_Feed_Values.Item("C16_1_ID"))
                Feed_Values.Add("C18_0_ID", rdrFB_Feed_Values.Item("C18_0_ID"))
                Feed_Values.Add("C18_1_Trans_ID", rdrFB_Feed_Values.Item("C18_1_Trans_ID"))
                Feed_Values.Add("C18_1_Cis_ID", rdrFB_Feed_Values.Item("C18_1_Cis_ID"))
                Feed_Values.Add("C18_2_ID", rdrFB_Feed_Values.Item("C18_2_ID"))
                Feed_Values.Add("C18_3_ID", rdrFB_Feed_Values.Item("C18_3_ID"))
                Feed_Values.Add("OtherLipid_ID", rdrFB_Feed_Values.Item("OtherLipid_ID"))
                Feed_Values.Add("Ca_BioAvail", rdrFB_Feed_Values.Item("Ca_BioAvail"))
                Feed_Values.Add("P_BioAvail", rdrFB_Feed_Values.Item("P_BioAvail"))
                Feed_Values.Add("Mg_BioAvail", rdrFB_Feed_Values.Item("Mg_BioAvail"))
                Feed_Values.Add("K_BioAvail", rdrFB_Feed_Values.Item("K_BioAvail"))
                Feed_Values.Add("S_BioAvail", rdrFB_Feed_Values.Item("S_BioAvail"))
                Feed_Values.Add("Na_BioAvail", rdrFB_Feed_Values.Item("Na_BioAvail"))
                Feed_Values.Add("Cl_BioAvail", rdrFB_Feed_Values.Item("Cl_BioAvail"))
                Feed_Values.Add("Fe_BioAvail", rdrFB_Feed_Values.Item("Fe_BioAvail"))
                Feed_Values.Add("Zn_BioAvail", rdrFB_Feed_Values.Item("Zn_BioAvail"))
                Feed_Values.Add("Cu_BioAvail", rdrFB_Feed_Values.Item("Cu_BioAvail"))
                Feed_Values.Add("Mn_BioAvail", rdrFB_Feed_Values.Item("Mn_BioAvail"))
                Feed_Values.Add("Se_BioAvail", rdrFB_Feed_Values.Item("Se_BioAvail"))
                Feed_Values.Add("Co_BioAvail", rdrFB_Feed_Values.Item("Co_BioAvail"))
                Feed_Values.Add("I_BioAvail", rdrFB_Feed_Values.Item("I_BioAvail"))
                Feed_Values.Add("VitA_BioAvail", rdrFB_Feed_Values.Item("VitA_BioAvail"))
                Feed_Values.Add("VitD_BioAvail", rdrFB_Feed_Values.Item("VitD_BioAvail"))
                Feed_Values.Add("VitE_BioAvail", rdrFB_Feed_Values.Item("VitE_BioAvail"))
                Feed_Values.Add("Inputted_DCAD1", rdrFB_Feed_Values.Item("Inputted_DCAD1"))
                Feed_Values.Add("Inputted_DCAD2", rdrFB_Feed_Values.Item("Inputted_DCAD2"))
                Feed_Values.Add("NEl_3X", rdrFB_Feed_Values.Item("NEl_3X"))

            End If

            'Load JALNENEX feedbank feed chemical values II
            strSQL = "SELECT * FROM Feeds_Chemical_II WHERE SourceID = ?"

            cmdFB_Feed_Value = New OleDbCommand(strSQL, CN)
            cmdFB_Feed_Value.Parameters.AddWithValue("@SourceID", If(SourceID, ""))

            Try
                rdrFB_Feed_Values = cmdFB_Feed_Value.ExecuteReader()
            Catch ex As Exception
                Throw New ApplicationException(RM.GetString("Retrieve Feed Error") & ":  " & ex.Message)
            End Try

            If rdrFB_Feed_Values.HasRows = True Then

                rdrFB_Feed_Values.Read()

                ' Feeds_Chemical_II adds a further group of keys. When it has no row for this
                ' SourceID, those keys are simply absent.
                Feed_Values.Add("RUP", rdrFB_Feed_Values.Item("RUP"))
                Feed_Values.Add("Urea", rdrFB_Feed_Values.Item("Urea"))
                Feed_Values.Add("Vegetable_Fat", rdrFB_Feed_Values.Item("Vegetable_Fat"))
                Feed_Values.Add("Animal_Protein", rdrFB_Feed_Values.Item("Animal_Protein"))
                Feed_Values.Add("Inputted_NEg", rdrFB_Feed_Values.Item("Inputted_NEg"))
                Feed_Values.Add("Inputted_NEm", rdrFB_Feed_Values.Item("Inputted_NEm"))
                Feed_Values.Add("Inputted_TDN", rdrFB_Feed_Values.Item("Inputted_TDN"))
                Feed_Values.Add("Salt", rdrFB_Feed_Values.Item("Salt"))
                Feed_Values.Add("Organic_Fe", rdrFB_Feed_Values.Item("Organic_Fe"))
                Feed_Values.Add("Carotene", rdrFB_Feed_Values.Item("Carotene"))
                Feed_Values.Add("Beta_Carotene", rdrFB_Feed_Values.Item("Beta_Carotene"))
                Feed_Values.Add("Thiamine", rdrFB_Feed_Values.Item("Thiamine"))
                Feed_Values.Add("Amprolium", rdrFB_Feed_Values.Item("Amprolium"))
                Feed_Values.Add("Bambermycin", rdrFB_Feed_Values.Item("Bambermycin"))
                Feed_Values.Add("Fenbendazole", rdrFB_Feed_Values.Item("Fenbendazole"))
                Feed_Values.Add("MGA", rdrFB_Feed_Values.Item("MGA"))
                Feed_Values.Add("Neomycin_Base", rdrFB_Feed_Values.Item("Neomycin_Base"))
                Feed_Values.Add("Rabon", rdrFB_Feed_Values.Item("Rabon"))
                Feed_Values.Add("Rumatel", rdrFB_Feed_Values.Item("Rumatel"))
                Feed_Values.Add("Tylosin", rdrFB_Feed_Values.Item("Tylosin"))
                Feed_Values.Add("Tilmicosin", rdrFB_Feed_Values.Item("Tilmicosin"))
                Feed_Values.Add("EDDI", rdrFB_Feed_Values.Item("EDDI"))
                Feed_Values.Add("Altosid", rdrFB_Feed_Values.Item("Altosid"))
                Feed_Values.Add("Clarifly", rdrFB_Feed_Values.Item("Clarifly"))
                Feed_Values.Add("Zilpaterol", rdrFB_Feed_Values.Item("Zilpaterol"))
                Feed_Values.Add("Natural_Vit_E", rdrFB_Feed_Values.Item("Natural_Vit_E"))
                Feed_Values.Add("TSI", rdrFB_Feed_Values.Item("TSI"))
                Feed_Values.Add("Gosypol", rdrFB_Feed_Values.Item("Gosypol"))
                Feed_Values.Add("DHA", rdrFB_Feed_Values.Item("DHA"))
                Feed_Values.Add("EPA", rdrFB_Feed_Values.Item("EPA"))
                Feed_Values.Add("Molybdenum", rdrFB_Feed_Values.Item("Molybdenum"))
                Feed_Values.Add("Aflatoxin_B1", rdrFB_Feed_Values.Item("Aflatoxin_B1"))
                Feed_Values.Add("Aflatoxin_B2", rdrFB_Feed_Values.Item("Aflatoxin_B2"))
                Feed_Values.Add("Aflatoxin_G1", rdrFB_Feed_Values.Item("Aflatoxin_G1"))
                Feed_Values.Add("Aflatoxin_G2", rdrFB_Feed_Values.Item("Aflatoxin_G2"))
                Feed_Values.Add("Vomitoxin", rdrFB_Feed_Values.Item("Vomitoxin"))
                Feed_Values.Add("DON_3_Acetyl", rdrFB_Feed_Values.Item("DON_3_Acetyl"))
                Feed_Values.Add("DON_15_Acetyl", rdrFB_Feed_Values.Item("DON_15_Acetyl"))
                Feed_Values.Add("Zearalenone", rdrFB_Feed_Values.Item("Zearalenone"))
                Feed_Values.Add("Ochratoxin", rdrFB_Feed_Values.Item("Ochratoxin"))
                Feed_Values.Add("T2", rdrFB_Feed_Values.Item("T2"))
                Feed_Values.Add("Fumonisin_B1", rdrFB_Feed_Values.Item("Fumonisin_B1"))
                Feed_Values.Add("Fumonisin_B2", rdrFB_Feed_Values.Item("Fumonisin_B2"))
                Feed_Values.Add("Fumonisin_B3", rdrFB_Feed_Values.Item("Fumonisin_B3"))
                Feed_Values.Add("Mold", rdrFB_Feed_Values.Item("Mold"))
                Feed_Values.Add("Ergot", rdrFB_Feed_Values.Item("Ergot"))
                Feed_Values.Add("Slaframine", rdrFB_Feed_Values.Item("Slaframine"))
                Feed_Values.Add("Patulin", rdrFB_Feed_Values.Item("Patulin"))
                Feed_Values.Add("Citrinin", rdrFB_Feed_Values.Item("Citrinin"))
                Feed_Values.Add("P_Avail", rdrFB_Feed_Values.Item("P_Avail"))
                Feed_Values.Add("uNDF", rdrFB_Feed_Values.Item("uNDF"))
                Feed_Values.Add("dNDF_x", rdrFB_Feed_Values.Item("dNDF_x"))
                Feed_Values.Add("dStarch2", rdrFB_Feed_Values.Item("dStarch2"))
                Feed_Values.Add("dStarch7", rdrFB_Feed_Values.Item("dStarch7"))
                Feed_Values.Add("dNDF_In_Vitro_Hours", rdrFB_Feed_Values.Item("dNDF_In_Vitro_Hours"))
                Feed_Values.Add("uNDF_For_CHO_C", rdrFB_Feed_Values.Item("uNDF_For_CHO_C"))
                Feed_Values.Add("dNDF_16HR", rdrFB_Feed_Values.Item("dNDF_16HR"))
                Feed_Values.Add("dNDF_30HR", rdrFB_Feed_Values.Item("dNDF_30HR"))
                Feed_Values.Add("dNDF_120HR", rdrFB_Feed_Values.Item("dNDF_120HR"))
                Feed_Values.Add("dNDF_240HR", rdrFB_Feed_Values.Item("dNDF_240HR"))
                Feed_Values.Add("Use_UN_Ross", rdrFB_Feed_Values.Item("Use_UN_Ross"))
                Feed_Values.Add("RUN_Ross", rdrFB_Feed_Values.Item("RUN_Ross"))
                Feed_Values.Add("IUN_Ross", rdrFB_Feed_Values.Item("IUN_Ross"))

            End If

            'Load JALNENEX feedbank default values
            strSQL = "SELECT * FROM Feeds_DefaultJalnenex WHERE SourceID = ?"

            cmdFB_Feed_Value = New OleDbCommand(strSQL, CN)
            cmdFB_Feed_Value.Parameters.AddWithValue("@SourceID", If(SourceID, ""))

            Try
                rdrFB_Feed_Values = cmdFB_Feed_Value.ExecuteReader()
            Catch ex As Exception
                Throw New ApplicationException(RM.GetString("Retrieve Feed Error") & ":  " & ex.Message)
            End Try

            If rdrFB_Feed_Values.HasRows = True Then

                rdrFB_Feed_Values.Read()

                ' Feeds_DefaultJalnenex supplies the default amount keys and the Opt_Min and
                ' Opt_Max keys. A missing row leaves them all out.
                Feed_Values.Add("MinCompAmt", rdrFB_Feed_Values.Item("MinCompAmt"))
                Feed_Values.Add("MaxCompAmt", rdrFB_Feed_Values.Item("MaxCompAmt"))
                Feed_Values.Add("LDC_DefaultAmt", rdrFB_Feed_Values.Item("LDC_DefaultAmt"))
                Feed_Values.Add("LBC_DefaultAmt", rdrFB_Feed_Values.Item("LBC_DefaultAmt"))
                Feed_Values.Add("DC_DefaultAmt", rdrFB_Feed_Values.Item("DC_DefaultAmt"))
                Feed_Values.Add("RH_DefaultAmt", rdrFB_Feed_Values.Item("RH_DefaultAmt"))
                Feed_Values.Add("GF_DefaultAmt", rdrFB_Feed_Values.Item("GF_DefaultAmt"))
                Feed_Values.Add("DP_DefaultAmt", rdrFB_Feed_Values.Item("DP_DefaultAmt"))
                Feed_Values.Add("LDC_Opt_Min", rdrFB_Feed_Values.Item("LDC_Opt_Min"))
                Feed_Values.Add("LDC_Opt_Max", rdrFB_Feed_Values.Item("LDC_Opt_Max"))
                Feed_Values.Add("LBC_Opt_Min", rdrFB_Feed_Values.Item("LBC_Opt_Min"))
                Feed_Values.Add("LBC_Opt_Max", rdrFB_Feed_Values.Item("LBC_Opt_Max"))
                Feed_Values.Add("DC_Opt_Min", rdrFB_Feed_Values.Item("DC_Opt_Min"))
                Feed_Values.Add("DC_Opt_Max", rdrFB_Feed_Values.Item("DC_Opt_Max"))
                Feed_Values.Add("RH_Opt_Min", rdrFB_Feed_Values.Item("RH_Opt_Min"))
                Feed_Values.Add("RH_Opt_Max", rdrFB_Feed_Values.Item("RH_Opt_Max"))
                Feed_Values.Add("GF_Opt_Min", rdrFB_Feed_Values.Item("GF_Opt_Min"))
                Feed_Values.Add("GF_Opt_Max", rdrFB_Feed_Values.Item("GF_Opt_Max"))
                Feed_Values.Add("DP_Opt_Min", rdrFB_Feed_Values.Item("DP_Opt_Min"))
                Feed_Values.Add("DP_Opt_Max", rdrFB_Feed_Values.Item("DP_Opt_Max"))

            End If

            ' The connection is closed here, once all three value tables have been read.
            CN.Close()

            ' clsFeed is built from the hashtable as it was filled, including any key groups that
            ' are absent.
            F = New clsFeed(Feed_Values)

        Else

            F = Nothing

        End If

        Return F

#End Region

    End Function

    ''' <summary>
    ''' Predicts a reference SourceID from a feed's chemistry. FeedType picks one linear formula,
    ''' CLng rounds the weighted sum of that type's fields to a whole number, and that number,
    ''' zero-padded to five digits, is the prediction. An unknown type or a result of zero or less
    ''' gives "-999". Callers still check the prediction against JALNENEX_FB_Feeds_AA, so a
    ''' prediction that names no reference entry leaves the feed unmatched.
    ''' </summary>
    Public Function Get_JALNENEX_Feed_SourceID(ByVal Fd As clsFeed) As String

        Dim SourceID As String
        ' Long holds the rounded sum. A sum outside the Long range makes CLng throw
        ' OverflowException.
        Dim SingleValue As Long

#Region "Single Value"

        ' The FeedType text must equal a Case label. Each formula reads only its own fields, so a
        ' field not named in a type's formula has no effect on that type's result.
        Select Case Fd.FeedType

            Case "Additive"

                ' CLng rounds halves to the even whole number: a sum of 7002.5 gives 7002, and
                ' 7003.5 gives 7004.
                SingleValue = CLng(11990.3379253047 + (0.28279985514027 * Fd.DM) + (0.11060946057112 * Fd.CP) + (-0.2187571087193 * Fd.peNDF) + (0.06555278828861 * Fd.Ash) + (-0.0582821051354 * Fd.TFA_EE) _
                        + (-0.5009182606319 * Fd.C18_0) + (-0.1216468231235 * Fd.C18_2) + (117.27594525967 * Fd.VitD) + (0.36862931556731 * Fd.Prot_B1_kd))

            Case "Amino Acid"

                SingleValue = CLng(9994.89423340544 + (0.16089087816822 * Fd.CP) + (-0.1922609198653 * Fd.SP) + (-1.2460945974135 * Fd.NPN) + (0.16157835761678 * Fd.Starch) + (0.27831702983389 * Fd.Ash) _
                        + (-0.9076901051616 * Fd.EE) + (0.38003782641697 * Fd.TFA_EE) + (-0.8149040684015 * Fd.C18_2) + (272.042674468589 * Fd.C18_3) + (-1.3009612113602 * Fd.Ca) + (16317.2314312257 * Fd.P) + (0.85551850302914 * Fd.S) + (0.55726574806663 * Fd.Cl) + (-73.067697102388 * Fd.Zn) + (2.70725909464297 * Fd.CHO_B3_kd))

            Case "Animal Protein"

                SingleValue = CLng(7003.71611679776 + (0.08272140700271 * Fd.SP) + (-0.4453709122658 * Fd.ADIP) + (0.16201392602063 * Fd.Lignin) + (0.29272330138808 * Fd.C18_0) + (-0.9600332698172 * Fd.Prot_B1_kd))

            Case "Commercial Fat"

                SingleValue = CLng(8968.14035681822 + (-1.0298061636363 * Fd.CP) + (0.53490729069097 * Fd.C16_0) + (0.40357035704214 * Fd.C18_0) + (3.56887173869523 * Fd.C18_3) + (1.09608378272934 * Fd.Ca) + (12.1453094581502 * Fd.Na) _
                        + (1.75250418348015 * Fd.Prot_B1_kd))

            Case "Commercial Protein"

                SingleValue = CLng(8036.52047012536 + (-0.1234934545093 * Fd.CP) + (0.29362746413443 * Fd.NPN) + (1.39802218657988 * Fd.Ash) + (0.1993061971558 * Fd.TFA_EE) + (0.07948412500946 * Fd.VitA) + (-0.8060067821333 * Fd.CHO_A4_kd) + _
                         (-0.3216688043644 * Fd.CHO_B1_kd) + (1.69827868979603 * Fd.CHO_B3_kd) + (-0.2615157119513 * Fd.Prot_B1_kd))

            Case "Energy"

                SingleValue = CLng(1144.23431406094 + (0.5946317392217 * Fd.DM) + (3.87554902268095 * Fd.CP) + (-0.6980135759047 * Fd.SP) + (-1.4717195498344 * Fd.NPN) + (5.56201637002127 * Fd.ADIP) + (-2.8672839955067 * Fd.NDIP) _
                        + (12.1516505635482 * Fd.Lactic) + (-4.1924745247701 * Fd.Lignin) + (-2.8226466987814 * Fd.EE) + (0.57792874516377 * Fd.TFA_EE) + (-1.141935560516 * Fd.C18_2) + (0.49561735189893 * Fd.Mn) + _
                         (-9.6364220275099 * Fd.Co) + (-2.420057592514 * Fd.CHO_A4_kd) + (-1.2028901849591 * Fd.CHO_B1_kd) + (3.0144578599575 * Fd.Prot_B1_kd))

            Case "Fat"

                SingleValue = CLng(6007.34835258165 + (6.1419381366099 * Fd.C14_0) + (-4.8693486789289 * Fd.C16_1) + (-0.5875163825885 * Fd.C18_1_Trans))

            Case "Grain Type Forage"

                SingleValue = CLng(1923.34353067741 + (-1.0456003585714 * Fd.DM) + (20.0894681956514 * Fd.NPN) + (-9.466571416844 * Fd.ADIP) + (6.39443912600766 * Fd.NDIP) + (1.22858111359989 * Fd.Starch) + (-2.7137948371494 * Fd.peNDF) _
                        + (-69.523861993502 * Fd.EE) + (2.39258864275605 * Fd.TFA_EE) + (13.9529382703746 * Fd.C16_0) + (58.9613820013872 * Fd.C18_0) + (9.9467327138663 * Fd.C18_2) + (11.2649873826763 * Fd.C18_3) + (-83.633196578491 * Fd.Ca) _
                        + (-228.44865115182 * Fd.Na) + (150.314405288838 * Fd.Cl) + (9.70175792948715 * Fd.CHO_A4_kd) + (-2.8819770241339 * Fd.CHO_B1_kd) + (6.24120538481336 * Fd.CHO_B3_kd))

            Case "Hay Crop Forage"

                SingleValue = CLng(4274.56651446174 + (0.14176972154947 * Fd.DM) + (-1.8159667882028 * Fd.NPN) + (-2.215826976176 * Fd.ADIP) + (-4.5697089696629 * Fd.Starch) + (6.02376029842495 * Fd.Ash) + _
                       (-6.4132525584951 * Fd.EE) + (-2.1596131741047 * Fd.TFA_EE) + (-8985830000000 * Fd.C16_0) + (21.8986926817558 * Fd.C18_0) + _
                        (-0.5267179870872 * Fd.C18_2) + (-105.67910018529 * Fd.P) + (-111.36921424449 * Fd.S) + (41.0016634716786 * Fd.Cl) + (7.36060684005666 * Fd.CHO_B3_kd))

            Case "Min/Vit"

                SingleValue = CLng(5085.29263045622 + (-0.4994913772345 * Fd.CP) + (-0.3919202813017 * Fd.Ash) + (-0.5561600628012 * Fd.Ca) + (0.81326723011689 * Fd.Na) + (8.037203831E-05 * Fd.Zn) + (-3.59800755E-05 * Fd.Cu) + _
                       (-8.07257166E-05 * Fd.Co) + (0.00403970970659 * Fd.VitA) + (0.04666565458073 * Fd.VitD) + (0.00109532263249 * Fd.VitE))

            Case "Plant Protein"

                SingleValue = CLng(1961.13618277911 + (0.27437207831057 * Fd.CP) + (-1.0900007978329 * Fd.Sugar) + (-0.2367768604635 * Fd.NDF) + (0.4782297128068 * Fd.EE) + (-0.7859704262197 * Fd.C16_0) + (7.24622826222344 * Fd.C18_0) _
                        + (0.31943617565995 * Fd.C18_2) + (-25.818337522105 * Fd.Ca) + (15.3489428880637 * Fd.P) + (0.98599332268865 * Fd.CHO_B1_kd))

            Case "Tropical Grain Forage"

                SingleValue = CLng(14984.7107921115 + (0.12245556957098 * Fd.Sugar) + (1.78132957313607 * Fd.Ash) + (-1.5180685986832 * Fd.TFA_EE) + (-5.1672127590333 * Fd.C18_0) + (1.7921588482953 * Fd.C18_2) + (7.31012850103071 * Fd.CHO_B3_kd) + _
                       (0.19266092274757 * Fd.Prot_B1_kd))

            Case "Tropical Hay Crop Forage"

                SingleValue = CLng(16843.4886441121 + (-0.5405201471253 * Fd.DM) + (-1.8985394992735 * Fd.CP) + (-0.0080914531824 * Fd.SP) + (-64600880000000 * Fd.NPN) + (3.24873286535417 * Fd.ADIP) + (-0.9187057640866 * Fd.NDIP) + _
                       (27.7280836916494 * Fd.Lactic) + (-5.6216701067493 * Fd.Starch) + (-1.7505053876938 * Fd.NDF) + (-5.2177391997634 * Fd.Lignin) + (-20.090423135803 * Fd.EE) + (-14.559145447624 * Fd.C16_0) + (60.3604509019192 * Fd.C18_0) + _
                        (-6.5726760100305 * Fd.C18_3) + (0.36253365171166 * Fd.CHO_B1_kd) + (-4.3434284150782 * Fd.CHO_B3_kd))

            Case "Tropical Protein"

                SingleValue = CLng(13884.0794829733 + (1.38225482337472 * Fd.DM) + (0.10437332854222 * Fd.CP) + (-0.0892252053283 * Fd.SP) + (0.61491055010951 * Fd.ADIP) + (-0.6148995195861 * Fd.NDIP) + _
                       (96.1945727122102 * Fd.Lactic) + (-0.1441203903694 * Fd.Sugar) + (0.97548873405364 * Fd.Starch) + (-0.2402263466395 * Fd.C16_0) + (-0.0331691437431 * Fd.C18_3) + (1.74841980158405 * Fd.CHO_B3_kd))

            Case "Commercial Min/Vit"

                ' This formula has no constant term, so a feed whose named fields are all zero
                ' sums to 0 and ends as "-999".
                SingleValue = CLng((213.910990498645 * Fd.CP) + (630.583686847303 * Fd.P) + (418.333595717165 * Fd.Na) + (2.92280827402300E-02 * Fd.Zn) + (2.66156433472900E-02 * Fd.Cu) + (2.96036728790100E-02 * Fd.Mn) + (5.84568733720100E-02 * Fd.Co))

            ' "Calf Liquid Feed" and "Tropical Energy" have defaults in
            ' Get_Default_JALNENEX_Feed_SourceID but no formula here, so they land in this branch
            ' and never match.
            Case Else

                ' -999 is not positive, so the padding step below turns it into the text "-999"
                ' that callers test for.
                SingleValue = -999

        End Select

#End Region

#Region "Standardise SourceID to five digits"

        ' Any sum of zero or less, from any formula, becomes "-999". Example: a sum of -12.3
        ' rounds to -12 and is rejected here.
        If SingleValue > 0 Then

            ' From 1 to 9999 the text is one to four digits, and zeros are prefixed to reach five.
            ' Example: 7002 has length 4 and becomes "07002"; 45 becomes "00045".
            If SingleValue < 10000 Then

                Select Case CStr(SingleValue).Length
                    Case 4
                        SourceID = "0" & CStr(SingleValue)
                    Case 3
                        SourceID = "00" & CStr(SingleValue)
                    Case 2
                        SourceID = "000" & CStr(SingleValue)
                    Case 1
                        SourceID = "0000" & CStr(SingleValue)
                    Case Else
                        SourceID = CStr(SingleValue)
                End Select

            Else

                ' Values of 10000 or more are kept as they are: 14984 gives "14984", and 123456
                ' keeps all six digits.
                SourceID = CStr(SingleValue)

            End If

        Else

            SourceID = "-999"

        End If

#End Region

        Return SourceID

    End Function

    ''' <summary>
    ''' Maps a feed type to a fixed default reference SourceID. Unlike Get_JALNENEX_Feed_SourceID,
    ''' it covers Calf Liquid Feed and Tropical Energy and never returns "-999".
    ''' </summary>
    Public Function Get_Default_JALNENEX_Feed_SourceID(FeedType As String) As String

        Dim SourceID As String

#Region "Single Value"

        Select Case FeedType

            Case "Additive"
                SourceID = "12001"
            Case "Amino Acid"
                SourceID = "10001"
            Case "Animal Protein"
                SourceID = "07002"
            Case "Calf Liquid Feed"
                SourceID = "99001"
            Case "Commercial Fat"
                SourceID = "09001"
            Case "Commercial Min/Vit"
                SourceID = "11001"
            Case "Commercial Protein"
                SourceID = "08001"
            Case "Energy"
                SourceID = "01001"
            Case "Fat"
                SourceID = "06001"
            Case "Grain Type Forage"
                SourceID = "03001"
            Case "Hay Crop Forage"
                SourceID = "04001"
            Case "Min/Vit"
                SourceID = "05001"
            Case "Plant Protein"
                SourceID = "02001"
            Case "Tropical Energy"
                SourceID = "13001"
            Case "Tropical Grain Forage"
                SourceID = "15001"
            Case "Tropical Hay Crop Forage"
                SourceID = "16001"
            Case "Tropical Protein"
                SourceID = "14001"
            Case Else
                ' Any unlisted type, including an empty string, falls back to "05001", the same ID
                ' as Min/Vit.
                SourceID = "05001"

        End Select

#End Region

        Return SourceID

    End Function

#End Region

    ''' <summary>
    ''' Overwrites the ten amino acid columns of the FeedData3 row found by the four identity
    ''' values. It uses the shared Sim_CN connection, opening it if it is closed and leaving it open
    ''' afterwards.
    ''' </summary>
    Public Sub FarmDB_Update_Feed_Amino_Acid_Values(Name As String, Source As String, SourceID As String, Mill_ID As String,
                                                    JALNENEX_Fd As clsFeed_AA_Values)

        'Check database connection, open if closed
        If Sim_CN.State = ConnectionState.Closed Then

            Sim_CN.Open()

        End If

        ' The values are written into the SQL text with InvariantCulture, so the decimal mark is
        ' always a dot. Under a comma-decimal locale, 0.25 would otherwise print as 0,25 and break
        ' the SET list.
        Dim strSQL As String = "UPDATE FeedData3 SET Met = " & CSng(JALNENEX_Fd.Met).ToString(CultureInfo.InvariantCulture) & ", Lys = " & CSng(JALNENEX_Fd.Lys).ToString(CultureInfo.InvariantCulture) & ", Arg = " & CSng(JALNENEX_Fd.Arg).ToString(CultureInfo.InvariantCulture) & ", " &
            "Thr = " & CSng(JALNENEX_Fd.Thr).ToString(CultureInfo.InvariantCulture) & ", Leu = " & CSng(JALNENEX_Fd.Leu).ToString(CultureInfo.InvariantCulture) & ", Ile = " & CSng(JALNENEX_Fd.Ile).ToString(CultureInfo.InvariantCulture) & ", Val = " & CSng(JALNENEX_Fd.Val).ToString(CultureInfo.InvariantCulture) & ", " &
            "His = " & CSng(JALNENEX_Fd.His).ToString(CultureInfo.InvariantCulture) & ", Phe = " & CSng(JALNENEX_Fd.Phe).ToString(CultureInfo.InvariantCulture) & ", Trp = " & CSng(JALNENEX_Fd.Trp).ToString(CultureInfo.InvariantCulture) & "  " &
            "WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"

        Dim cmdUpdateFeed As New OleDbCommand(strSQL, Sim_CN)

        ' OleDb binds ? placeholders by position, not by name, so these four must be added in the
        ' order of the WHERE clause. A Nothing value becomes an empty string.
        cmdUpdateFeed.Parameters.AddWithValue("@FeedName", If(Name, ""))
        cmdUpdateFeed.Parameters.AddWithValue("@Source", If(Source, ""))
        cmdUpdateFeed.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
        cmdUpdateFeed.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))

        ' If no row matches, nothing is updated and no error is raised; the affected-row count is
        ' not checked.
        cmdUpdateFeed.ExecuteNonQuery()

        ' Only the command is disposed. Sim_CN stays open for the next update.
        cmdUpdateFeed.Dispose()

    End Sub

    ''' <summary>
    ''' Same as FarmDB_Update_Feed_Amino_Acid_Values, but on CompositeFeedData3, whose identity
    ''' columns are FeedName, FeedSource, FeedSourceID and FeedMill_ID.
    ''' </summary>
    Public Sub FarmDB_Update_CF_Amino_Acid_Values(Name As String, Source As String, SourceID As String, Mill_ID As String,
                                                    JALNENEX_Fd As clsFeed_AA_Values)

        'Check database connection, open if closed
        If Sim_CN.State = ConnectionState.Closed Then

            Sim_CN.Open()

        End If

        Dim strSQL As String = "UPDATE CompositeFeedData3 SET Met = " & CSng(JALNENEX_Fd.Met).ToString(CultureInfo.InvariantCulture) & ", Lys = " & CSng(JALNENEX_Fd.Lys).ToString(CultureInfo.InvariantCulture) & ", Arg = " & CSng(JALNENEX_Fd.Arg).ToString(CultureInfo.InvariantCulture) & ", " &
            "Thr = " & CSng(JALNENEX_Fd.Thr).ToString(CultureInfo.InvariantCulture) & ", Leu = " & CSng(JALNENEX_Fd.Leu).ToString(CultureInfo.InvariantCulture) & ", Ile = " & CSng(JALNENEX_Fd.Ile).ToString(CultureInfo.InvariantCulture) & ", Val = " & CSng(JALNENEX_Fd.Val).ToString(CultureInfo.InvariantCulture) & ", " &
            "His = " & CSng(JALNENEX_Fd.His).ToString(CultureInfo.InvariantCulture) & ", Phe = " & CSng(JALNENEX_Fd.Phe).ToString(CultureInfo.InvariantCulture) & ", Trp = " & CSng(JALNENEX_Fd.Trp).ToString(CultureInfo.InvariantCulture) & "  " &
            "WHERE FeedName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedMill_ID = ?"

        Dim cmdUpdateFeed As New OleDbCommand(strSQL, Sim_CN)

        cmdUpdateFeed.Parameters.AddWithValue("@FeedName", If(Name, ""))
        cmdUpdateFeed.Parameters.AddWithValue("@FeedSource", If(Source, ""))
        cmdUpdateFeed.Parameters.AddWithValue("@FeedSourceID", If(SourceID, ""))
        cmdUpdateFeed.Parameters.AddWithValue("@FeedMill_ID", If(Mill_ID, ""))

        cmdUpdateFeed.ExecuteNonQuery()

        cmdUpdateFeed.Dispose()

    End Sub

    ''' <summary>
    ''' Overwrites the ten amino acid columns of one Feeds_Chemical row in the feedbank file at
    ''' Feedbank_PathName. Every call opens and closes its own connection, so converting a feedbank
    ''' opens the file once per matched feed.
    ''' </summary>
    Public Sub Feedbank_Update_Feed_Amino_Acid_Values(Feedbank_PathName As String, Name As String, Source As String, SourceID As String, Mill_ID As String,
                                                    JALNENEX_Fd As clsFeed_AA_Values)

        Dim DB_Connection_String As String
        Dim CN As OleDbConnection
        Dim cmdUpdateFeed As New OleDbCommand
        Dim strSQL As String

        ' Every feedbank file is opened with the same Feedbanks_PWD.
        DB_Connection_String = DB_Provider & "Data Source=" & Feedbank_PathName & ";Jet OLEDB:Database Password=" & Feedbanks_PWD

        CN = New OleDbConnection(DB_Connection_String)

        ' Values use InvariantCulture so the decimal mark stays a dot inside the SQL text, as in
        ' the farm update.
        strSQL = "UPDATE Feeds_Chemical SET Met = " & CSng(JALNENEX_Fd.Met).ToString(CultureInfo.InvariantCulture) & ", Lys = " & CSng(JALNENEX_Fd.Lys).ToString(CultureInfo.InvariantCulture) & ", Arg = " & CSng(JALNENEX_Fd.Arg).ToString(CultureInfo.InvariantCulture) & ", " &
            "Thr = " & CSng(JALNENEX_Fd.Thr).ToString(CultureInfo.InvariantCulture) & ", Leu = " & CSng(JALNENEX_Fd.Leu).ToString(CultureInfo.InvariantCulture) & ", Ile = " & CSng(JALNENEX_Fd.Ile).ToString(CultureInfo.InvariantCulture) & ", Val = " & CSng(JALNENEX_Fd.Val).ToString(CultureInfo.InvariantCulture) & ", " &
            "His = " & CSng(JALNENEX_Fd.His).ToString(CultureInfo.InvariantCulture) & ", Phe = " & CSng(JALNENEX_Fd.Phe).ToString(CultureInfo.InvariantCulture) & ", Trp = " & CSng(JALNENEX_Fd.Trp).ToString(CultureInfo.InvariantCulture) & "  " &
            "WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"

        CN.Open()

        With cmdUpdateFeed
            .Connection = CN
            Try
                .CommandText = strSQL
            Catch ex As Exception
                ' Errors are raised again as ApplicationException carrying only the original
                ' message.
                Throw New ApplicationException(ex.Message)
            End Try
            ' Parameters are added in WHERE order, because OleDb binds them by position.
            .Parameters.AddWithValue("@FeedName", If(Name, ""))
            .Parameters.AddWithValue("@Source", If(Source, ""))
            .Parameters.AddWithValue("@SourceID", If(SourceID, ""))
            .Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        CN.Close()

    End Sub

    ''' <summary>
    ''' Constituent counterpart of Feedbank_Update_Feed_Amino_Acid_Values. It writes
    ''' CompositeFeeds_Chemical and matches on FeedName, FeedSource, FeedSourceID and FeedMill_ID.
    ''' </summary>
    Public Sub Feedbank_Update_CF_Amino_Acid_Values(Feedbank_PathName As String, Name As String, Source As String, SourceID As String, Mill_ID As String,
                                                    JALNENEX_Fd As clsFeed_AA_Values)

        Dim DB_Connection_String As String
        Dim CN As OleDbConnection
        Dim cmdUpdateFeed As New OleDbCommand
        Dim strSQL As String

        DB_Connection_String = DB_Provider & "Data Source=" & Feedbank_PathName & ";Jet OLEDB:Database Password=" & Feedbanks_PWD

        CN = New OleDbConnection(DB_Connection_String)

        strSQL = "UPDATE CompositeFeeds_Chemical SET Met = " & CSng(JALNENEX_Fd.Met).ToString(CultureInfo.InvariantCulture) & ", Lys = " & CSng(JALNENEX_Fd.Lys).ToString(CultureInfo.InvariantCulture) & ", Arg = " & CSng(JALNENEX_Fd.Arg).ToString(CultureInfo.InvariantCulture) & ", " &
            "Thr = " & CSng(JALNENEX_Fd.Thr).ToString(CultureInfo.InvariantCulture) & ", Leu = " & CSng(JALNENEX_Fd.Leu).ToString(CultureInfo.InvariantCulture) & ", Ile = " & CSng(JALNENEX_Fd.Ile).ToString(CultureInfo.InvariantCulture) & ", Val = " & CSng(JALNENEX_Fd.Val).ToString(CultureInfo.InvariantCulture) & ", " &
            "His = " & CSng(JALNENEX_Fd.His).ToString(CultureInfo.InvariantCulture) & ", Phe = " & CSng(JALNENEX_Fd.Phe).ToString(CultureInfo.InvariantCulture) & ", Trp = " & CSng(JALNENEX_Fd.Trp).ToString(CultureInfo.InvariantCulture) & "  " &
            "WHERE FeedName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedMill_ID = ?"

        CN.Open()

        With cmdUpdateFeed
            .Connection = CN
            Try
                .CommandText = strSQL
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try
            .Parameters.AddWithValue("@FeedName", If(Name, ""))
            .Parameters.AddWithValue("@FeedSource", If(Source, ""))
            .Parameters.AddWithValue("@FeedSourceID", If(SourceID, ""))
            .Parameters.AddWithValue("@FeedMill_ID", If(Mill_ID, ""))
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        CN.Close()

    End Sub

    ''' <summary>
    ''' Warns about feedbanks in the quarantine folder. Only top-level files ending in
    ''' .jalnenex_feedbank count. One file is named on its own, two to five are listed, and six or
    ''' more give a summary without names. With no folder or no files, nothing is shown.
    ''' </summary>
    Public Sub Check_For_Quarantined_Feedbanks()

#Region "Check for Quarantined Feedbanks"

        If My.Computer.FileSystem.DirectoryExists(Quarantined_Feedbanks_Folder_Path) = True Then

            Quarantined_Feedbanks_Folder_Path.Replace("\\", "\")

            ' Only files directly in the folder whose names end in .jalnenex_feedbank are
            ' returned; subfolders are not searched.
            Dim FBs As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(Quarantined_Feedbanks_Folder_Path, FileIO.SearchOption.SearchTopLevelOnly, "*.jalnenex_feedbank")

            Dim Q_FBs As New List(Of String)
            Dim QFB_File_Names As New List(Of String)

            ' Full paths are reduced to file names for display.
            For Each FB As String In FBs

                Q_FBs.Add(FB)
                QFB_File_Names.Add(IO.Path.GetFileName(FB))

            Next

            If QFB_File_Names.Count = 0 Then

                'Message not required, no quarantined feedbanks

            Else

                Dim MsgBox_Message As String

                If QFB_File_Names.Count = 1 Then

                    MsgBox_Message = RM.GetString("The following feedbank is quarantined and needs to be converted to the new amino acid system before it can be used:") & ControlChars.NewLine & ControlChars.NewLine &
                                     ControlChars.Tab & QFB_File_Names.Item(0) & ControlChars.NewLine & ControlChars.NewLine & RM.GetString("It can be converted using the Amino Acid Conversion Tool on the 'My Feedbanks' screen.")

                ElseIf QFB_File_Names.Count < 6 Then

                    MsgBox_Message = RM.GetString("The following feedbanks are quarantined and need to be converted to the new amino acid system before they can be used:") & ControlChars.NewLine

                    For I As Integer = 0 To QFB_File_Names.Count - 1

                        ' Each name goes on its own line, indented by a tab.
                        MsgBox_Message &= ControlChars.NewLine & ControlChars.Tab & QFB_File_Names.Item(I)

                    Next

                    MsgBox_Message &= ControlChars.NewLine & ControlChars.NewLine & RM.GetString("They can be converted using the Amino Acid Conversion Tool on the 'My Feedbanks' screen.")

                Else

                    MsgBox_Message = RM.GetString("There are a number of quarantined feedbanks that need to be converted to the new amino acid system before they can be used.") & ControlChars.NewLine & ControlChars.NewLine &
                                     RM.GetString("They can be converted using the Amino Acid Conversion Tool on the 'My Feedbanks' screen.")

                End If

                ' A single information box is shown, whatever the number of files.
                MsgBox(MsgBox_Message, MsgBoxStyle.Information, RM.GetString("Quarantined Feedbanks Present"))

            End If

        End If

#End Region

    End Sub

End Module
