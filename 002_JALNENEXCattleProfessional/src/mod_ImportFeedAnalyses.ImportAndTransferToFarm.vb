Option Strict Off
Option Explicit On

Imports JALNENEX.Cattle_Class_Library

Partial Module mod_ImportFeedAnalyses

    ''' <summary>
    ''' Lets the user pick a feed-analysis file when no path is given, chooses one of two importers
    ''' by scanning the file's text, and shows the parsed analyses in a single child window of
    ''' MainForm that is rebuilt on each import.
    ''' </summary>
    Public Sub Import_Feed_Analyses(Optional ByVal XML_File As String = "")

        Dim ALA As FeedAnalyses

        Dim FileContents As String
        Dim JALNENEX_Format As Boolean

        ' The saved folder is reset whenever it is blank or no longer exists, so the dialog below
        ' always opens in a folder that exists.
        If My.Settings.Feed_Analyses_Last_Path = "" Or Not IO.Directory.Exists(My.Settings.Feed_Analyses_Last_Path) Then
            My.Settings.Feed_Analyses_Last_Path = Feed_Analyses_Folder_Path
            My.Settings.Save()
        End If

        If XML_File = "" Then

            With MainForm.OpenFileDialog
                .Title = RM.GetString("Import Feed Analyses")
                .InitialDirectory = My.Settings.Feed_Analyses_Last_Path
                .Filter = RM.GetString("Standard Lab Analysis File") & " (*.xml)|*.xml|" & _
                    RM.GetString("All Files") & " (*.*)|*.*"
                .FileName = ""
                .FilterIndex = 0

                ' Cancelling leaves the saved folder and file type untouched.
                If .ShowDialog() = DialogResult.Cancel Then Exit Sub

                XML_File = .FileName

                My.Settings.Feed_Analyses_Last_Path = IO.Path.GetDirectoryName(.FileName)
                My.Settings.Feed_Analysis_Default_File_Type = .FilterIndex
                My.Settings.Save()

            End With

        End If

        ' Read errors and errors from either importer land in the same Catch, so the user sees one
        ' message whatever failed.
        Try
            FileContents = IO.File.ReadAllText(XML_File)
            ' The format is chosen by a plain substring search over the whole text, not by its
            ' structure. IndexOf gives -1 when the marker is absent, which selects the standard
            ' importer, and any position from 0 up selects the JALNENEX importer.
            Dim temp = FileContents.IndexOf("JALNENEX_Cattle_Feeds")

            JALNENEX_Format = False

            If temp >= 0 Then JALNENEX_Format = True

            If JALNENEX_Format Then
                ALA = ImportFeedData_JALNENEX_Format(XML_File)

            Else
                ALA = ImportFeedData_Standard_Format(XML_File)

            End If

        Catch ex As Exception
            MsgBox(RM.GetString("Error loading file.") & vbNewLine & vbNewLine & _
            RM.GetString("Either the file is not a valid JALNENEX.Cattle Feed Analyses file or it is corrupted.") & vbNewLine & _
            RM.GetString("Please contact your lab or JALNENEX for further assistance."), MsgBoxStyle.Information, _
            RM.GetString("Error Loading Analyses File"))

            Exit Sub

        End Try


        ' A file that parses but yields no analyses is reported with the same message as a parse
        ' failure.
        If ALA.Analyses.Count = 0 Then
            MsgBox(RM.GetString("Error loading file.") & vbNewLine & vbNewLine & _
            RM.GetString("Either the file is not a valid JALNENEX.Cattle Feed Analyses file or it is corrupted.") & vbNewLine & _
            RM.GetString("Please contact your lab or JALNENEX for further assistance."), MsgBoxStyle.Information, _
            RM.GetString("Error Loading Analyses File"))

            Exit Sub
        End If

        ' The window of an earlier import shows that file's analyses, so it is closed (its
        ' FormClosed clears IFA) and opened again on the new ones.
        If Not IsNothing(IFA) Then IFA.Close()

        ' The Else branch covers a window still referenced after Close. It is restored from
        ' minimized rather than rebuilt.
        If IsNothing(IFA) Then

            IFA = New frmImportFeedAnalyses(ALA)
            IFA.MdiParent = MainForm
            IFA.Show()

        Else

            If IFA.WindowState = FormWindowState.Minimized Then
                IFA.WindowState = FormWindowState.Normal
            End If

        End If

        ' Runs for both a new window and a kept one.
        IFA.BringToFront()

    End Sub

    ''' <summary>
    ''' Writes the selected imported values into the user's own copy of the feed, then replaces that
    ''' feed in the farm. The optional defaults, an empty string and 1/1/1900, mean that lab field
    ''' is left as it is.
    ''' </summary>
    Public Sub TransferFeedAnalysisToFarm(ByVal FeedID As String, ByVal FdVals As List(Of FdImportVal), ByVal JALNENEX_Format As Boolean, _
                                          Optional ByVal LabName As String = "", Optional ByVal SampleID As String = "", _
                                          Optional ByVal SampleDate As Date = #1/1/1900#)

        Dim FeedName As String
        Dim Source As String
        Dim SourceID As String
        Dim MillID As String
        Dim VarName As String = ""
        Dim Value As Object = Nothing
        Dim Invalid As Boolean
        Dim InvalidComponents As New List(Of String)

        Dim TempFeedID As String = FeedID

        FeedName = GetFeedName(FeedID)
        Source = GetSource(FeedID)

        ' A feed whose source is another user is first renamed into the user's source, keeping
        ' name, source ID and mill ID. TempFeedID is then rebuilt from that key, so the edits land
        ' on a feed the user owns. The rename is not undone if the transfer is cancelled later.
        If Source = My.Settings.UserID Then
            SourceID = GetSourceID(FeedID)
            MillID = GetMill_ID(FeedID)

            TempFeedID = GetFeedID(FeedName, My.Settings.UserID, SourceID, MillID)

        Else
            Action__Rename_Feed("Farm", FeedName, Source, GetSourceID(FeedID), _
                                GetMill_ID(FeedID), FeedName, My.Settings.UserID, _
                                GetSourceID(FeedID), GetMill_ID(FeedID), _
                                Action_Caller.Code, True, True)

            TempFeedID = GetFeedID(FeedName, My.Settings.UserID, GetSourceID(FeedID), GetMill_ID(FeedID))

        End If

        Dim TempSF As clsFeed

        ' Edits go to this record and reach the farm only through the replacement at the end.
        TempSF = FarmDB_Get_Feed(Farm.Feed(TempFeedID))

        If LabName <> "" Then TempSF.Lab = LabName
        If SampleID <> "" Then TempSF.LabSampleID = SampleID
        ' Only dates after the default count, so 1/1/1900 itself never overwrites a stored date.
        If SampleDate > #1/1/1900# Then TempSF.LabSubmissionDate = SampleDate

        Invalid = False

        ' With FdVals Nothing, nothing below runs, so the lab fields set above are never saved. An
        ' empty list still gets the recompute and the replacement.
        If Not FdVals Is Nothing Then
            If FdVals.Count > 0 Then
                For FdVN As Integer = 0 To FdVals.Count - 1
                    Invalid = False
                    ' Only values flagged for import are written. The component tag is turned into
                    ' a property name using the format the caller states.
                    If FdVals(FdVN).ImportValue Then
                        If JALNENEX_Format Then
                            VarName = GetFeedVarNameFromTag_JALNENEX_Format(FdVals(FdVN).Component)
                        Else
                            VarName = GetFeedVarNameFromTag_Standard_Format(FdVals(FdVN).Component)
                        End If
                        Value = FdVals(FdVN).Value
                        If Not Invalid Then
                            Try
                                ' A rejected value throws here. Its name is collected and the loop
                                ' goes on, so one bad value does not stop the rest.
                                TempSF.Edit_Feed_Value(VarName, Value, "", #1/1/1900#)

                            Catch ex As Exception
                                InvalidComponents.Add(VarName)

                            End Try
                        End If
                    End If
                Next
            End If

            If InvalidComponents.Count > 0 Then
                Dim msg As String
                ' The wording depends on the count. One name gets the singular message, 2 to 7 get
                ' a list, and 8 or more get the "numerous" wording, though every name is still
                ' listed.
                If InvalidComponents.Count = 1 Then
                    msg = RM.GetString("The following component has an invalid value and cannot be transferred:") & vbNewLine & vbNewLine & _
                            vbTab & InvalidComponents(0) & vbNewLine & vbNewLine & _
                            RM.GetString("Would you like to continue the analysis transfer without it?") & vbNewLine & vbNewLine & vbNewLine & _
                            RM.GetString("Please contact your lab for further details.")
                    ' Cancel exits before the replacement, so the farm feed keeps its old values
                    ' even though TempSF was already edited.
                    If MsgBox(msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, RM.GetString("Invalid Value Found")) = MsgBoxResult.Cancel Then Exit Sub

                ElseIf InvalidComponents.Count < 8 Then
                    msg = RM.GetString("The following components have invalid values and cannot be transferred:") & vbNewLine & vbNewLine
                    For InvVN As Integer = 0 To InvalidComponents.Count - 1
                        msg = msg & vbTab & InvalidComponents(InvVN) & vbNewLine
                    Next
                    msg = msg & vbNewLine & RM.GetString("Would you like to continue the analysis transfer without them?") & vbNewLine & vbNewLine & vbNewLine & _
                          RM.GetString("Please contact your lab for further details.")
                    If MsgBox(msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, RM.GetString("Invalid Value Found")) = MsgBoxResult.Cancel Then Exit Sub

                Else
                    msg = RM.GetString("This analysis contains numerous components with invalid values that cannot be transferred:") & vbNewLine & vbNewLine
                    For InvVN As Integer = 0 To InvalidComponents.Count - 1
                        msg = msg & vbTab & InvalidComponents(InvVN) & vbNewLine
                    Next
                    msg = msg & vbNewLine & RM.GetString("Would you like to continue the analysis transfer without them?") & vbNewLine & vbNewLine & vbNewLine & _
                          RM.GetString("Please contact your lab for further details.")
                    If MsgBox(msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, RM.GetString("Invalid Value Found")) = MsgBoxResult.Cancel Then Exit Sub

                End If
            End If

            ' Runs after all values are written, so it works on the imported values.
            Compute_CHO_B3_kd(TempSF)

            TempSF.LastUpdateDate = Now.ToShortDateString

            ' The final step, which puts the edited record back into the farm.
            Action__Replace_Farm_Singleton_Feed(TempSF)

        End If

    End Sub

End Module
