Imports FarPoint.Win.Spread.CellType

Partial Public Class frmImportFeedAnalyses
    Inherits System.Windows.Forms.Form

#Region "Set Up"

    ''' <summary>
    ''' Fills the lab feeds combo from FdAnalyses (in the order of FdAnalyses.Analyses), the farm
    ''' feeds list, and the feedbank feeds of the import panel, which starts hidden.
    ''' </summary>
    Public Sub SetUp()
        ' The window title carries the lab name in brackets after the localized title, for example
        ' "Import Feed Analyses  (LabName)".
        Me.Text = RM.GetString("Import Feed Analyses") & "  (" & LabName & ")"
        lblLabFeed.Text = RM.GetString("Lab Feed")
        lblFarmFeed.Text = RM.GetString("Farm Feed")
        lblSearchFor.Text = RM.GetString("Search For")
        lblName.Text = RM.GetString("New Name")
        grpTransferType.Text = RM.GetString("Transfer Type")
        radTransfer.Text = RM.GetString("Transfer")
        radRenameTransfer.Text = RM.GetString("Rename and Transfer")
        radCopyTransfer.Text = RM.GetString("Copy and Transfer")
        btnTransferAnalysis.Text = RM.GetString("Transfer Analysis")
        btnPrintAnalysis.Text = RM.GetString("Print Analysis")
        btnLoadAnalysisFile.Text = RM.GetString("Load Analysis File")
        btnExit.Text = RM.GetString("Exit")
        btnImportFeeds.Text = RM.GetString("IMPORT")
        ' The toggle starts in the "unselect" state; btnMinVitToggle_Click flips this flag and
        ' swaps the button text, so the flag and the label must start out matching.
        MinVit_Unselected = False
        btnMinVitToggle.Text = RM.GetString("Unselect Min/Vit")

        ' The import panel starts hidden: column 0 takes the full width and column 2 is collapsed
        ' to zero width.
        ShowImportFeeds = False
        tlpOutputs.ColumnStyles(0).Width = 100
        tlpOutputs.ColumnStyles(2).Width = 0

        ' Farm feeds are listed before any lab analysis is shown, because Show_Lab_Analysis reads
        ' the selected farm feed through FeedIDs.
        SetUp_Farm_Feeds()

        cboLabFeed.Items.Clear()
        ' Each analysis adds exactly one combo item, in list order. The combo index therefore
        ' equals the index into FdAnalyses.Analyses, which Show_Lab_Analysis, Set_Import_Value and
        ' the handlers all rely on. A non-blank sample number is appended, e.g. "Hay 1  (A12)".
        For Each FA As FeedAnalysis In FdAnalyses.Analyses
            If Trim(FA.Sample_No) <> "" Then
                cboLabFeed.Items.Add(FA.Identifier & "  (" & FA.Sample_No & ")")
            Else
                cboLabFeed.Items.Add(FA.Identifier)
            End If
        Next
        ' Plain transfer is the default and needs no new name, so the name box starts disabled.
        radTransfer.Checked = True
        txtNewName.Enabled = False

        ' Item 0 searches every active feedbank; the others one feedbank each.
        SettingUp_FeedbankFeeds = True
        cboSearchIn.Items.Clear()
        cboSearchIn.Items.Add(RM.GetString("Active Feedbanks"))
        For Each FB As String In Get_Feedbanks_List()
            cboSearchIn.Items.Add(FB)
        Next
        cboSearchIn.SelectedIndex = 0
        SetUp_Feedbank_Feeds()

        If cboLabFeed.Items.Count > 0 Then
            ' Setting SelectedIndex to 0 raises SelectedIndexChanged, which shows the analysis. If
            ' the index is already 0 no event fires, so the analysis is shown directly instead.
            If cboLabFeed.SelectedIndex = 0 Then
                Show_Lab_Analysis()
            Else
                cboLabFeed.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lists the farm's non-mix feeds whose name holds the search text. FeedIDs keeps the same
    ''' order as lstFarmFeeds.
    ''' </summary>
    Private Sub SetUp_Farm_Feeds()
        ' The search is a case-insensitive substring match on the simplest feed ID. An empty
        ' search lists every non-mix feed.
        Dim SearchFor As String = Trim(txtSearchFor_FarmFeeds.Text).ToUpper
        lstFarmFeeds.Items.Clear()
        ' FeedIDs is rebuilt on every call, so item i of lstFarmFeeds always maps to FeedIDs(i).
        FeedIDs = New List(Of String)
        If Farm.FeedIDs IsNot Nothing Then
            For i As Integer = 0 To Farm.FeedIDs.Count - 1
                ' Composite feeds (mixes) are skipped and never offered as a transfer target.
                If Not Farm(Farm.FeedIDs(i)).IsComposite Then
                    If SearchFor = "" OrElse GetSimplestFeedID(Farm.FeedIDs(i)).ToUpper.Contains(SearchFor) Then
                        lstFarmFeeds.Items.Add(GetSimplestFeedID(Farm.FeedIDs(i)))
                        FeedIDs.Add(Farm.FeedIDs(i))
                    End If
                End If
            Next
        End If
    End Sub

    Private Function Selected_Farm_FeedID() As String
        ' Returns "" when nothing is selected (index -1) or the index is outside FeedIDs. Callers
        ' treat "" as "no farm feed".
        If lstFarmFeeds.SelectedIndex >= 0 AndAlso lstFarmFeeds.SelectedIndex < FeedIDs.Count Then
            Return FeedIDs(lstFarmFeeds.SelectedIndex)
        End If
        Return ""
    End Function

    Private Function Is_MinVit_Tag(ByVal Tag As String) As Boolean
        Select Case Tag
            ' Both "Cl" and "CL" are listed so that either spelling of the chloride tag counts.
            ' Vitamin tags in each of their unit variants are included as well.
            Case "Ca", "P", "Mg", "K", "S", "Na", "Cl", "CL", "Fe", "Zn", "Cu", "Mn", "Se", "Co", "I", "Mo", "Cr", _
                 "VitA", "VitD", "VitE", "VitA_KIU_kg", "VitAIUkg", "VitAIUlb", "VitD_KIU_kg", "VitDIUkg", "VitDIUlb", _
                 "VitE_IU_kg", "VitEIUkg", "VitEIUlb"
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' One row per value of the selected lab analysis: the lab value, its units, the value of the
    ''' selected farm feed and the import check box. The last data row is tagged "Last Row" for
    ''' SetUp_FeedData_Excess_Rows.
    ''' </summary>
    Private Sub Show_Lab_Analysis()
        Dim AnIndex As Integer = cboLabFeed.SelectedIndex
        Dim FarmFeedID As String = Selected_Farm_FeedID()
        Dim chkImport As New CheckBoxCellType
        Dim txtCell As New TextCellType

        ' Reset wipes the sheet, so the font, columns and headers are set again on every call.
        fpFeedData.Reset()
        fpFeedData.Font = My.Settings.ProgramFont
        With fpFeedData.ActiveSheet
            .Rows.Count = 0
            .Columns.Count = 4
            .ColumnHeader.Columns(0).Label = RM.GetString("Lab Value")
            .ColumnHeader.Columns(1).Label = RM.GetString("Units")
            .ColumnHeader.Columns(2).Label = RM.GetString("Farm Feed")
            .ColumnHeader.Columns(3).Label = RM.GetString("Import")
            .GrayAreaBackColor = Color.White
        End With

        ' An index of -1 (empty or cleared combo) or any out-of-range index leaves a header-only
        ' grid and a blank sample line.
        If AnIndex < 0 OrElse AnIndex >= FdAnalyses.Analyses.Count Then
            lblLabSampleInfo.Text = ""
            SetUp_FeedData_Excess_Rows()
            Exit Sub
        End If

        Dim FA As FeedAnalysis = FdAnalyses.Analyses(AnIndex)
        ' SampleID and SampleDate are kept in fields because the print and transfer handlers read
        ' them later.
        SampleID = FA.Sample_No
        SampleDate = FA.Sample_Date
        lblLabSampleInfo.Text = RM.GetString("Sample ID") & ":  " & FA.Sample_No & "    " & RM.GetString("Sample Date") & ":  " & FA.Sample_Date & _
                                "    " & RM.GetString("Sample Type") & ":  " & FA.Sample_Type & "    " & RM.GetString("Farm") & ":  " & FA.Farm_Name

        ' An analysis with no value list shows no rows.
        If FA.Vals Is Nothing Then
            SetUp_FeedData_Excess_Rows()
            Exit Sub
        End If

        With fpFeedData.ActiveSheet
            .Rows.Count = FA.Vals.Count
            For r As Integer = 0 To FA.Vals.Count - 1
                Dim Label As String = FA.Vals(r).Component
                Dim Units As String = ""
                Dim FarmVal As Object = Nothing
                ' The file format picks the helper set. The JALNENEX helpers return the label and
                ' units separately, while the standard-format helper is handed Label and Units to
                ' fill.
                If FdAnalyses.Format = "JALNENEX" Then
                    Label = GetLabelFromTag_JALNENEX_Format(FA.Vals(r).Component)
                    Units = GetUnitsFromTag_JALNENEX_Format(FA.Vals(r).Component)
                    ' FarmVal stays Nothing when no farm feed is selected, so column 2 shows an
                    ' empty string.
                    If FarmFeedID <> "" Then FarmVal = GetFeedValFromTag_JALNENEX_Format(FarmFeedID, FA.Vals(r).Component)
                Else
                    Get_Label_Units_From_Tag__Standard_Format(FA.Vals(r).Component, Label, Units)
                    If FarmFeedID <> "" Then FarmVal = GetFeedValFromTag_Standard_Format(FarmFeedID, FA.Vals(r).Component)
                End If
                ' A blank label falls back to the raw component tag, so every row still has a
                ' heading.
                If Trim(Label) = "" Then Label = FA.Vals(r).Component
                .Rows(r).Label = Label
                ' The row tag keeps the component tag of the value shown on that row.
                .Rows(r).Tag = FA.Vals(r).Component
                .Cells(r, 0).CellType = txtCell
                .Cells(r, 0).Text = CStr(FA.Vals(r).Value)
                .Cells(r, 1).Text = Units
                .Cells(r, 2).Text = If(IsNothing(FarmVal), "", CStr(FarmVal))
                .Cells(r, 3).CellType = chkImport
                ' The check box starts from the stored ImportValue. Choices made earlier therefore
                ' survive switching analyses, farm feeds or searches.
                .Cells(r, 3).Value = FA.Vals(r).ImportValue
                ' Columns 0 to 2 are locked, so only the Import check box can be edited.
                For c As Integer = 0 To 2
                    .Cells(r, c).Locked = True
                Next
            Next
            ' This overwrites the component tag of the final row with the marker.
            If .Rows.Count > 0 Then .Rows(.Rows.Count - 1).Tag = "Last Row"
        End With

        btnTransferAnalysis.Enabled = (FarmFeedID <> "")
        SetUp_FeedData_Excess_Rows()
    End Sub

    ''' <summary>
    ''' FdImportVal is a structure, so the changed copy is written back into the list.
    ''' </summary>
    Private Sub Set_Import_Value(ByVal AnIndex As Integer, ByVal ValIndex As Integer, ByVal ImportValue As Boolean)
        Dim V As FdImportVal = FdAnalyses.Analyses(AnIndex).Vals(ValIndex)
        V.ImportValue = ImportValue
        FdAnalyses.Analyses(AnIndex).Vals(ValIndex) = V
    End Sub

#End Region

#Region "Handlers"

    ''' <summary>
    ''' A new lab analysis rebuilds the whole grid.
    ''' </summary>
    Private Sub cboLabFeed_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLabFeed.SelectedIndexChanged
        Show_Lab_Analysis()
    End Sub

    Private Sub lstFarmFeeds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFarmFeeds.SelectedIndexChanged
        ' The Farm Feed column is refilled with the newly selected feed's values.
        Show_Lab_Analysis()
        ' The new-name box follows the selected farm feed.
        radTransfer_Rename_Copy_CheckedChanged(sender, e)
    End Sub

    Private Sub txtSearchFor_FarmFeeds_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSearchFor_FarmFeeds.KeyDown
        ' The search runs only on Enter, as in the feedbank search box.
        If e.KeyCode = Keys.Enter Then
            ' Rebuilding the list drops the current selection, so the grid is refreshed with no
            ' farm values.
            SetUp_Farm_Feeds()
            Show_Lab_Analysis()
        End If
    End Sub

    Private Sub fpFeedData_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles fpFeedData.ButtonClicked
        Dim AnIndex As Integer = cboLabFeed.SelectedIndex
        ' Only the Import column is handled. The grid row equals the value index, since rows were
        ' added one per value in order.
        If e.Column <> 3 OrElse AnIndex < 0 Then Exit Sub
        ' Clicks on rows beyond the value list are ignored.
        If FdAnalyses.Analyses(AnIndex).Vals Is Nothing OrElse e.Row >= FdAnalyses.Analyses(AnIndex).Vals.Count Then Exit Sub
        ' The new check state is read back from the cell and stored in the analysis.
        Set_Import_Value(AnIndex, e.Row, CBool(fpFeedData.ActiveSheet.Cells(e.Row, 3).Value))
    End Sub

    ''' <summary>
    ''' Unselects (or selects again) the import of every mineral and vitamin value of the selected
    ''' lab analysis.
    ''' </summary>
    Private Sub btnMinVitToggle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinVitToggle.Click
        Dim AnIndex As Integer = cboLabFeed.SelectedIndex
        ' The flag and label flip even when no analysis is selected.
        MinVit_Unselected = Not MinVit_Unselected
        If MinVit_Unselected Then
            btnMinVitToggle.Text = RM.GetString("Select Min/Vit")
        Else
            btnMinVitToggle.Text = RM.GetString("Unselect Min/Vit")
        End If
        If AnIndex < 0 OrElse FdAnalyses.Analyses(AnIndex).Vals Is Nothing Then Exit Sub
        ' Only min/vit values change, in both the data and the grid. For example, the first click
        ' sets the flag to True, so a "Ca" row becomes unchecked.
        For v As Integer = 0 To FdAnalyses.Analyses(AnIndex).Vals.Count - 1
            If Is_MinVit_Tag(FdAnalyses.Analyses(AnIndex).Vals(v).Component) Then
                Set_Import_Value(AnIndex, v, Not MinVit_Unselected)
                fpFeedData.ActiveSheet.Cells(v, 3).Value = Not MinVit_Unselected
            End If
        Next
    End Sub

    Private Sub btnPrintAnalysis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintAnalysis.Click
        If cboLabFeed.SelectedIndex < 0 Then Exit Sub
        Dim FeedID As String = Selected_Farm_FeedID()
        ' With no farm feed selected, the report is titled with the lab analysis identifier
        ' instead.
        If FeedID = "" Then FeedID = FdAnalyses.Analyses(cboLabFeed.SelectedIndex).Identifier
        ' The report is given the grid sheet exactly as shown, including the farm values and check
        ' marks.
        Create_Feed_Analysis_Report(FeedID, LabName, AcctNum, SampleID, SampleDate, fpFeedData.ActiveSheet)
    End Sub

    ''' <summary>
    ''' Writes the checked values of the selected lab analysis into the selected farm feed, after
    ''' renaming it or copying it under the new name when that transfer type is chosen.
    ''' </summary>
    Private Sub btnTransferAnalysis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransferAnalysis.Click
        Dim AnIndex As Integer = cboLabFeed.SelectedIndex
        Dim FeedID As String = Selected_Farm_FeedID()
        If AnIndex < 0 OrElse FeedID = "" Then
            MsgBox(RM.GetString("Please select a lab feed and a farm feed."), MsgBoxStyle.Information, RM.GetString("Transfer Analysis"))
            Exit Sub
        End If

        Dim FeedName As String = GetFeedName(FeedID)
        Dim Source As String = GetSource(FeedID)
        Dim SourceID As String = GetSourceID(FeedID)
        Dim MillID As String = GetMill_ID(FeedID)
        ' Hyphens become underscores, so "Corn-Silage" is stored as "Corn_Silage".
        Dim NewName As String = Trim(txtNewName.Text).Replace("-", "_")

        ' Rename and copy both need a non-empty new name.
        If Not radTransfer.Checked Then
            If NewName = "" Then
                MsgBox(RM.GetString("Please enter a new name."), MsgBoxStyle.Information, RM.GetString("Transfer Analysis"))
                Exit Sub
            End If
            ' When the new name equals the current one, no rename or copy is done, and the
            ' analysis goes to the existing feed.
            If NewName <> FeedName Then
                ' The duplicate check builds the same ID the renamed or copied feed will get: the
                ' new name, the current user ID, and the feed's own SourceID and MillID.
                If Farm.Contains_Feed(GetFeedID(NewName, My.Settings.UserID, SourceID, MillID)) Then
                    MsgBox(RM.GetString("A farm feed with this name already exists.") & vbCrLf & NewName, MsgBoxStyle.Information, RM.GetString("Transfer Analysis"))
                    Exit Sub
                End If
                If radRenameTransfer.Checked Then
                    Action__Rename_Farm_Feed(FeedName, Source, SourceID, MillID, NewName, My.Settings.UserID, SourceID, MillID, Action_Caller.Import_Feed_Analyses)
                Else
                    Action__Copy_Farm_Feed(FeedName, Source, SourceID, MillID, NewName, My.Settings.UserID, SourceID, MillID, Action_Caller.Import_Feed_Analyses)
                End If
                ' FeedID now points at the renamed feed or the new copy. With a copy, the original
                ' feed is left without the new values.
                FeedID = GetFeedID(NewName, My.Settings.UserID, SourceID, MillID)
            End If
        End If

        ' A sample date that does not parse as a date is sent as 1/1/1900.
        Dim SampDate As Date = #1/1/1900#
        If IsDate(SampleDate) Then SampDate = CDate(SampleDate)
        ' The format flag tells the transfer which tag scheme the values use.
        TransferFeedAnalysisToFarm(FeedID, FdAnalyses.Analyses(AnIndex).Vals, FdAnalyses.Format = "JALNENEX", LabName, SampleID, SampDate)
        TransfersMade = True

        ' The list is rebuilt, since the transfer renames the feed to the user's source, and the
        ' transferred feed is selected again.
        Dim TransferredName As String = GetFeedName(FeedID)
        SetUp_Farm_Feeds()
        ' The match uses name, SourceID and MillID but not Source. If nothing matches, the list
        ' stays unselected.
        For i As Integer = 0 To FeedIDs.Count - 1
            If GetFeedName(FeedIDs(i)) = TransferredName AndAlso GetSourceID(FeedIDs(i)) = SourceID AndAlso GetMill_ID(FeedIDs(i)) = MillID Then
                lstFarmFeeds.SelectedIndex = i
                Exit For
            End If
        Next
        ' Switching back to plain transfer means a second click does not rename or copy again.
        radTransfer.Checked = True
        ' The grid is refreshed so the Farm Feed column shows the values just transferred.
        Show_Lab_Analysis()
    End Sub

#End Region

End Class
