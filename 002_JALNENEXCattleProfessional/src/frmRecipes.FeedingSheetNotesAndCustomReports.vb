' Lays out and fills the feeding-sheet grid on the recipe form and handles the feeding-sheet
' buttons for printing, font, feed reordering and notes, plus recipe notes and the custom report
' list. Feed reordering takes two steps: the reorder handler fills a dialog with feeds whose
' as-fed amount is positive, and the dialog's Feeds_Edited event writes changed topdress and
' exclude values back to the recipe and database, saves the new order and rebuilds the tab.
' Handlers share form state such as workingC, FeedingSheet_Ordered_FeedIDs, RationShots and the
' SettingUp_ flags. Reports are .lst project files in Custom_Reports_Folder_Path, listed by file
' name and opened for preview or design.
Imports System.Collections.ObjectModel
Imports System.IO.Path
Imports JALNENEX.Cattle_Class_Library
Imports combit.ListLabel25
Imports dotCattle_to_Feedsheets
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

#Region "Feeding Sheet"
    ''' <summary>
    ''' Builds the header, widths, heights and locking of sheet 0 from the group's feeding-sheet
    ''' settings. The header has two rows: row 0 holds the grouping caption, "AF" and a caption
    ''' spanning from column 2, and row 1 holds "Fed Together" and units. Columns are raised to at
    ''' least 5, and a count of 5 then grows to 7, so the span covers every column but the last:
    ''' with 7 columns it spans 4 (columns 2 to 5), with 9 it spans 6.
    ''' </summary>
    Public Sub Format_Feeding_Sheet_Grid()
        ' With no group there are no feeding sheet settings, so the sheet is left as built, empty.
        If IsNothing(workingC) = True Then Exit Sub

        Dim Group_Together_Number As Integer = workingC.FeedingSheet_perIntake
        Dim FeedSheet_Increment As Single = workingC.FeedingSheet_Increment
        Dim NumIncrements As Integer = workingC.FeedingSheet_NumIncrements
        Dim WhatToShow As String = RM.GetString("Fed Together")

        Dim Group_By_Supplied_Percentage As Boolean

        Dim Group_Together_String As String
        Dim Group_Together_String_Size As Integer

        Dim Col_Width As Integer
        Dim Row_Height As Integer
        Dim Item_Label As String
        If My.Settings.Metric = True Then
            Item_Label = RM.GetString("kg")
        Else
            Item_Label = RM.GetString("lbs")
        End If

        ' FeedingSheet_By of 0 selects grouping by a percentage of the daily amount; any other
        ' value selects grouping by a total amount to make, as the header captions below show.
        If workingC.FeedingSheet_By = 0 Then
            Group_By_Supplied_Percentage = True
        Else
            Group_By_Supplied_Percentage = False
        End If

        With fpFeedingSheet.Sheets(0)
            .RowHeader.Columns(0).Width = 15

            .ColumnHeader.Rows.Count = 2
            If .Columns.Count < 5 Then .Columns.Count = 5
            .ColumnHeader.Cells(1, 0).Text = RM.GetString("Fed Together")
            .ColumnHeader.Cells(0, 1).Text = RM.GetString("AF")
            If My.Settings.Metric = True Then
                .ColumnHeader.Cells(1, 1).Text = RM.GetString("kg/day")
            Else
                .ColumnHeader.Cells(1, 1).Text = RM.GetString("lbs/day")
            End If
            If Group_By_Supplied_Percentage Then
                .ColumnHeader.Cells(0, 0).Text = Format(Group_Together_Number, "0") & RM.GetString("%") & " " & RM.GetString("of Daily Amount")
                WhatToShow = Format(Group_Together_Number, "0") & RM.GetString("%") & " " & RM.GetString("of Daily Amount")
                ' Species is compared to the literal "Cattle"; any other value gets the general
                ' animal caption.
                If workingC.Species = "Cattle" Then
                    .ColumnHeader.Cells(0, 2).Text = RM.GetString("Number of Cows in Group")
                Else
                    .ColumnHeader.Cells(0, 2).Text = RM.GetString("Number of Animals in Group")
                End If
            Else
                .ColumnHeader.Cells(0, 0).Text = ""
                .ColumnHeader.Cells(0, 2).Text = RM.GetString("Total Amount to Make") & " (" & Item_Label & ")"
            End If

            If .Columns.Count > 5 Then
                .ColumnHeader.Cells(0, 2).ColumnSpan = .Columns.Count - 3
            Else
                .Columns.Count += 2
                .ColumnHeader.Cells(0, 2).ColumnSpan = 4
            End If

            If My.Settings.Metric = True Then
                Group_Together_String = RM.GetString("kg/day")
            Else
                Group_Together_String = RM.GetString("lbs/day")
            End If
            ' A unit label shorter than 11 characters is swapped for an 11-character sample
            ' number, so column 1 is always wide enough for a value of that length. Width is
            ' estimated as 1.1 × characters × font size: 11 characters at 9 pt gives 108.9, which
            ' becomes 109 when stored in the Integer.
            If Group_Together_String.Length < 11 Then
                Group_Together_String = "12345.67890"
            End If
            Group_Together_String_Size = 1.1 * Group_Together_String.Length * fpFeedingSheet.Font.Size

            .Columns(0).Width = 1.1 * WhatToShow.Length * fpFeedingSheet.Font.Size
            .Columns(1).Width = Math.Max(1.1 * .Columns(1).GetPreferredWidth, Group_Together_String_Size)

            ' From column 2 onward, each width is the larger of 1.25 × the content's preferred
            ' width and the same character estimate applied to that column's row-1 header text.
            For N As Integer = 2 To .Columns.Count - 1
                Col_Width = 1.1 * .ColumnHeader.Cells(1, N).Text.Length * fpFeedingSheet.Font.Size
                .Columns(N).Width = Math.Max(1.25 * .Columns(N).GetPreferredWidth, Col_Width)
            Next

            ' Row height comes from row 0's preferred height with 20% extra; the header rows get
            ' three times and one and a half times that, so the longer captions in header row 0
            ' have more room.
            Row_Height = 1.2 * .Rows(0).GetPreferredHeight
            .ColumnHeader.Rows(0).Height = 3 * Row_Height
            .ColumnHeader.Rows(1).Height = 1.5 * Row_Height

            AppearanceFunctions.ExtendAllColumns(Me.fpFeedingSheet, 0, Nothing, True, True)
            AppearanceFunctions.ExtendColumn(Me.fpFeedingSheet, 999, 0, False)

            ' Blank rows are added before the heights loop below, so padding rows get the same
            ' height as the existing rows.
            Call SetUp_FeedingSheet_Excess_Rows()

            For N As Integer = 0 To .Rows.Count - 1
                .Rows(N).Height = Row_Height + 2
            Next

            ' Locks every column so the feeding sheet cannot be edited directly in the grid.
            For I As Integer = 0 To .Columns.Count - 1
                .Columns(I).Locked = True
            Next
        End With
    End Sub
    ''' <summary>
    ''' Pads the active sheet with blank rows until it holds the count NumRowsToFit returns. With 4
    ''' rows and 10 fitting, rows 4 to 9 are appended and set up; with 12 rows and 10 fitting,
    ''' nothing is removed. The vertical scroll bar is forced on whenever rows were added or the
    ''' sheet started empty, and is left as needed otherwise.
    ''' </summary>
    Public Sub SetUp_FeedingSheet_Excess_Rows()
        Dim Num_Rows As Integer = AppearanceFunctions.NumRowsToFit(fpFeedingSheet)
        If fpFeedingSheet.ActiveSheet.Rows.Count > 0 Then
            Dim Curr_Num_Rows As Integer = fpFeedingSheet.ActiveSheet.Rows.Count
            Dim Prev_Blank_Row As Integer = fpFeedingSheet.ActiveSheet.Rows.Count - 1

            If Curr_Num_Rows < Num_Rows Then
                fpFeedingSheet.ActiveSheet.Rows.Count += Num_Rows - Curr_Num_Rows
                For N As Integer = Prev_Blank_Row + 1 To Prev_Blank_Row + 1 + (Num_Rows - Curr_Num_Rows) - 1
                    SetUp_Blank_FeedingSheet_Row(N)
                Next
                fpFeedingSheet.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
            Else
                fpFeedingSheet.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            End If
        Else
            fpFeedingSheet.ActiveSheet.Rows.Count = Num_Rows
            For N As Integer = 0 To Num_Rows - 1
                SetUp_Blank_FeedingSheet_Row(N)
            Next
            fpFeedingSheet.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        End If
    End Sub
    ''' <summary>
    ''' Marks a row as blank by giving it an empty-string tag and locking each of its cells; other
    ''' code can then tell a padding row from a filled one by the tag.
    ''' </summary>
    Public Sub SetUp_Blank_FeedingSheet_Row(ByVal Row As Integer)
        Dim BlankRow_CellType As TextCellType = New TextCellType
        With fpFeedingSheet.ActiveSheet
            .Rows(Row).Tag = "" 'ADDED LINE TO SEE IF I CAN MAKE THE TAG EMPTY STRING INSTEAD OF NOTHING
            If (.Rows.Count - 1) < Row Then
                .Rows.Count = (Row - 1)
            End If
            For I As Integer = 0 To .Columns.Count - 1
                .Cells(Row, I).Locked = True
            Next
        End With
    End Sub
    ''' <summary>
    ''' Returns the number format for a rounding type: types 0 to 4 show whole numbers, and types 5
    ''' to 10 show one to six decimals (type minus 4). Any other value, negative ones included, also
    ''' gets six decimals.
    ''' </summary>
    Public Function FeedingSheet_Get_FormatString(ByVal RoundingType As Integer) As String
        Select Case RoundingType
            Case 0, 1, 2, 3, 4
                Return "0"
            Case 5
                Return "0.0"
            Case 6
                Return "0.00"
            Case 7
                Return "0.000"
            Case 8
                Return "0.0000"
            Case 9
                Return "0.00000"
            Case Else
                Return "0.000000"
        End Select
    End Function
    ''' <summary>
    ''' Types 0 to 3 round to a multiple of a step as Math.Round(Value / step) × step: 237 with type
    ''' 1 gives 4.74, then 5, then "250". Math.Round rounds halves to even, so 125 with type 1 gives
    ''' 2.5, then 2, then "100". Types 4 to 10 only format with 0 to 6 decimals, and any other type
    ''' returns the value converted to text as it is.
    ''' </summary>
    Public Function FeedingSheet_Get_Rounded_Value(ByVal Value As Single, ByVal RoundingType As Integer) As String
        'RoundingType: 0 = nearest 100, 1 = nearest 50, 2 = nearest 10, 3 = nearest 5, 4 = nearest 1, 5 = 1 decimal place, 6 = 2 decimal places, 7 = 3 decimal places
        Dim Round_Val As Integer
        Select Case RoundingType
            Case 0
                Round_Val = 100
            Case 1
                Round_Val = 50
            Case 2
                Round_Val = 10
            Case 3
                Round_Val = 5
            Case Else
                Round_Val = -1
        End Select

        ' Round_Val of -1 marks the types that need formatting instead of step rounding.
        If Round_Val > 0 Then
            Return Format(Math.Round(Value / Round_Val) * Round_Val, "0")
        Else
            Select Case RoundingType
                Case 4
                    Return Format(Value, "0")
                Case 5
                    Return Format(Value, "0.0")
                Case 6
                    Return Format(Value, "0.00")
                Case 7
                    Return Format(Value, "0.000")
                Case 8
                    Return Format(Value, "0.0000")
                Case 9
                    Return Format(Value, "0.00000")
                Case 10
                    Return Format(Value, "0.000000")
                Case Else
                    Return Value
            End Select
        End If
    End Function

    ''' <summary>
    ''' Prints the feeding sheet from sheet 0 of the grid, in the orientation stored in settings.
    ''' When the group asks for Spanish and the current language lacks "es", regional data is
    ''' switched to Spanish and the grid is rebuilt so the report gets Spanish text. Afterwards the
    ''' default regional data is restored and the grid is rebuilt again, so the screen returns to
    ''' the user's language.
    ''' </summary>
    Private Sub btnPrintFeedingSheet_Click(sender As Object, e As EventArgs) Handles btnPrintFeedingSheet.Click
        If workingC.Print_Feeding_Sheet_In_Spanish = True Then
            If LanguageSetting.Contains("es") = False Then
                SetRegionalData("Spanish")
                SetUp_FeedingSheet_Grid()
                Create_Feeding_Sheet_Report(workingC, fpFeedingSheet.Sheets(0), My.Settings.FeedingSheet_Landscape_Mode)
                ' Lets pending window messages run after the report call and before the language
                ' is switched back.
                Application.DoEvents()
                SetRegionalData()
                SetUp_FeedingSheet_Grid()
            Else
                Create_Feeding_Sheet_Report(workingC, fpFeedingSheet.Sheets(0), My.Settings.FeedingSheet_Landscape_Mode)
            End If

        Else
            Create_Feeding_Sheet_Report(workingC, fpFeedingSheet.Sheets(0), My.Settings.FeedingSheet_Landscape_Mode)
        End If

    End Sub
    ''' <summary>
    ''' The font dialog opens on the group's stored font. On OK the name and size are stored on the
    ''' group and written to the database one field at a time, then the grid is rebuilt with them;
    ''' Cancel changes nothing.
    ''' </summary>
    Private Sub btnFeedingSheet_SetFont_Click(sender As Object, e As EventArgs) Handles btnFeedingSheet_SetFont.Click
        FontDialog.Font = New Font(workingC.FeedingSheet_Font_Name, workingC.FeedingSheet_Font_Size)
        Dim result As DialogResult = FontDialog.ShowDialog()
        If (result = DialogResult.OK) Then
            workingC.FeedingSheet_Font_Name = FontDialog.Font.Name
            workingC.FeedingSheet_Font_Size = FontDialog.Font.Size
            FarmDB_Edit_Cattle_SingleInput(workingC.Name, workingC.Location, "FeedingSheet_Font_Name", FontDialog.Font.Name)
            FarmDB_Edit_Cattle_SingleInput(workingC.Name, workingC.Location, "FeedingSheet_Font_Size", FontDialog.Font.Size)

            Call SetUp_FeedingSheet_Grid()
        End If
    End Sub

    ''' <summary>
    ''' Prepares the reorder dialog from FeedingSheet_Ordered_FeedIDs, keeping only feeds whose
    ''' as-fed amount at workingC.TotalDMFed is above zero. The five lists gain one entry per kept
    ''' feed, so index N refers to the same feed in each. A new dialog is created on every click,
    ''' and its Feeds_Edited event drives the handler below.
    ''' </summary>
    Private Sub con_tsmReorderFeedingSheetFeeds_Click(sender As Object, e As EventArgs) Handles con_tsmReorderFeedingSheetFeeds.Click, btnReorderFeedingSheetFeeds.Click
        dlgReorder_FS_Feeds = New frmReorderFeedingSheetFeeds
        Dim FeedID As String
        Dim Topdress_Percent As Single
        Dim Exclude As Boolean

        Dim New_FeedIDs As List(Of String) = New List(Of String)
        Dim New_AFamts As List(Of Single) = New List(Of Single)

        Dim New_Recipe_Feeds As List(Of String) = New List(Of String)

        Dim New_perTopdress As List(Of Single) = New List(Of Single)
        Dim New_Excluded As List(Of Boolean) = New List(Of Boolean)

        For N As Integer = 0 To FeedingSheet_Ordered_FeedIDs.Count - 1
            FeedID = FeedingSheet_Ordered_FeedIDs(N)
            If workingC.Ration.Recipe.Get_AFamt(FeedID, workingC.TotalDMFed) > 0 Then
                New_FeedIDs.Add(FeedID)
                New_AFamts.Add(workingC.Ration.Recipe.Get_AFamt(FeedID, workingC.TotalDMFed))
                ' If a topdress or exclude lookup throws, the feed gets 0 and False, so one
                ' missing setting does not stop the dialog from opening.
                Try
                    Topdress_Percent = workingC.Ration.Recipe.Get_per_Topdress(FeedID)
                Catch e1 As Exception
                    Topdress_Percent = 0
                End Try
                Try
                    Exclude = workingC.Ration.Recipe.Get_FeedingSheet_Exclude(FeedID)
                Catch e1 As Exception
                    Exclude = False
                End Try
                New_perTopdress.Add(Topdress_Percent)
                New_Excluded.Add(Exclude)

            End If
        Next

        ' RecipeFeedIDs follows the recipe's own feed order, not the feeding-sheet order, filtered
        ' by the same positive-amount rule.
        For N As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1
            FeedID = workingC.Ration.Recipe.FeedID(N)
            If workingC.Ration.Recipe.Get_AFamt(N, workingC.TotalDMFed) > 0 Then New_Recipe_Feeds.Add(FeedID)
        Next

        dlgReorder_FS_Feeds.FeedIDs = New_FeedIDs
        dlgReorder_FS_Feeds.AFamts = New_AFamts

        dlgReorder_FS_Feeds.RecipeFeedIDs = New_Recipe_Feeds
        dlgReorder_FS_Feeds.perTopdress = New_perTopdress
        dlgReorder_FS_Feeds.Excluded = New_Excluded
        dlgReorder_FS_Feeds.SetUp()
        dlgReorder_FS_Feeds.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' Rebuilds the four feeding-sheet lists in the order the dialog returns. Index N of the
    ''' dialog's original and new topdress and exclude lists is read together with
    ''' Ordered_FeedIDs(N), so the dialog must keep them aligned. Only a feed whose topdress or
    ''' exclude value changed is written to the recipe and to the database, using the field names
    ''' Get_Feed_ID_Factors gives for that feed.
    ''' </summary>
    Private Sub dlgReorder_FS_Feeds_Feeds_Edited(sender As Object, e As EventArgs) Handles dlgReorder_FS_Feeds.Feeds_Edited
        FeedingSheet_FeedIDs = New List(Of String)
        FeedingSheet_Topdress_Percentages = New List(Of Single)
        FeedingSheet_Excluded = New List(Of Boolean)
        FeedingSheet_Ordered_FeedIDs = New List(Of String)

        Dim FeedID As String
        Dim feedIDFieldName As String = Nothing, perAFFieldName As String = Nothing, perTotalRationFieldName As String = Nothing, dMpercentFieldName As String = Nothing
        Dim topDressPercent As Single
        Dim excluded As Boolean
        Dim dlg_frm_Init As frmReorderFeedingSheetFeeds = dlgReorder_FS_Feeds
        Dim Group_Together_Number As Integer
        Dim Updated As Boolean

        ' When the dialog returns no feeds, all four lists stay empty and that empty order is
        ' still saved below.
        If dlg_frm_Init.Ordered_FeedIDs.Count > 0 Then
            For N As Integer = 0 To dlg_frm_Init.Ordered_FeedIDs.Count - 1
                FeedID = dlg_frm_Init.Ordered_FeedIDs(N)
                Updated = False
                FeedingSheet_Ordered_FeedIDs.Add(FeedID)
                FeedingSheet_FeedIDs.Add(FeedID)
                FeedingSheet_Topdress_Percentages.Add(dlg_frm_Init.New_perTopdress(N))
                FeedingSheet_Excluded.Add(dlg_frm_Init.New_Excluded(N))

                If dlg_frm_Init.perTopdress(N) <> dlg_frm_Init.New_perTopdress(N) Then
                    workingC.Ration.Recipe.Set_per_Topdress(FeedID, dlg_frm_Init.New_perTopdress(N))
                    Updated = True
                End If
                If dlg_frm_Init.Excluded(N) <> dlg_frm_Init.New_Excluded(N) Then
                    workingC.Ration.Recipe.Set_FeedingSheet_Exclude(FeedID, dlg_frm_Init.New_Excluded(N))
                    Updated = True
                End If
                If Updated = True Then
                    Dim RecipeName_str As String = workingC.Ration.Recipe.Name
                    Get_Feed_ID_Factors(FeedID, feedIDFieldName, perAFFieldName, perTotalRationFieldName, dMpercentFieldName)
                    FarmDB_Set_RecipeFeed_FeedingSheet_Params(RecipeName_str, feedIDFieldName, perAFFieldName, perTotalRationFieldName, dMpercentFieldName, dlg_frm_Init.New_perTopdress(N), dlg_frm_Init.New_Excluded(N))
                End If
            Next

        End If

        ' The number-or-amount entry is read before the tab is rebuilt and put back afterwards, so
        ' the rebuild does not lose it. Convert.ToInt32 rounds halves to even, so 12.5 comes back
        ' as 12.
        Group_Together_Number = Convert.ToInt32(nudNumOrAmt.Value)
        FarmDB_Recipe_FeedingSheet_Set_Feeds_Order(workingC.Ration.Recipe.Name, FeedingSheet_Ordered_FeedIDs)

        Call SetUp_Feeding_Sheet_Tab()

        nudNumOrAmt.Value = Group_Together_Number
    End Sub

    ''' <summary>
    ''' Loads the group's feeding-sheet notes into the text box, or clears the box and disables the
    ''' panel when there is no group. Assigning the text can raise TextChanged, which turns Save on,
    ''' so Save is turned off after the assignment.
    ''' </summary>
    Private Sub SetUp_FeedingSheetNotes()
        Dim FeedingSheetNotes_str As String
        If IsNothing(workingC) = False Then
            FeedingSheetNotes_str = workingC.FeedingSheetNotes
            tlpFeedingSheetNotes.Enabled = True
        Else
            FeedingSheetNotes_str = ""
            tlpFeedingSheetNotes.Enabled = False
        End If

        txtFeedingSheetNotes.Text = FeedingSheetNotes_str
        btnNotes_Save.Enabled = False 'This is probably already False, but we'll  leave it here for clarity.
    End Sub
    Private Sub txtFeedingSheetNotes_TextChanged(sender As Object, e As EventArgs) Handles txtFeedingSheetNotes.TextChanged
        btnNotes_Save.Enabled = True
    End Sub
    ''' <summary>
    ''' The include-notes choice is stored on the group and written to the database as soon as the
    ''' box changes; there is no separate save step.
    ''' </summary>
    Private Sub chkAddFeedSheetNotesToReport_CheckedChanged(sender As Object, e As EventArgs) Handles chkAddFeedSheetNotesToReport.CheckedChanged

        workingC.FeedSheetNotes_IncludeInReport = chkAddFeedSheetNotesToReport.Checked
        FarmDB_Edit_Cattle_SingleInput(workingC.Name, workingC.Location, "FeedSheetNotes_IncludeInReport", chkAddFeedSheetNotesToReport.Checked)
    End Sub
    ''' <summary>
    ''' Changes made while SettingUp_FeedingSheet is set are ignored. Index 0 means portrait and any
    ''' other index means landscape, and only the setting that the print button reads is updated.
    ''' </summary>
    Private Sub cboFeedsheetsPrintMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFeedsheetsPrintMode.SelectedIndexChanged
        If SettingUp_FeedingSheet = True Then Exit Sub
        If cboFeedsheetsPrintMode.SelectedIndex = 0 Then
            My.Settings.FeedingSheet_Landscape_Mode = False
        Else
            My.Settings.FeedingSheet_Landscape_Mode = True
        End If


    End Sub
    ''' <summary>
    ''' Notes over 65,535 characters are refused. The first 65,535 characters are selected so the
    ''' user can see where the limit falls, and nothing is stored.
    ''' </summary>
    Private Sub btnNotes_Save_Click(sender As Object, e As EventArgs) Handles btnNotes_Save.Click
        Dim FeedingSheetNotes_str As String = txtFeedingSheetNotes.Text
        Dim Loc As String = workingC.Location
        Dim Name As String = workingC.Name
        If FeedingSheetNotes_str.Length > 65535 Then
            txtFeedingSheetNotes.Select(0, 65535)
            Application.DoEvents()
            MsgBox(RM.GetString("Feeding Sheet Notes cannot exceed 65,535 characters.") & "  " & RM.GetString("Please edit your note And try again."), MsgBoxStyle.Information, RM.GetString("Note Too Long"))
            txtFeedingSheetNotes.Focus()
            Exit Sub
        End If

        workingC.FeedingSheetNotes = FeedingSheetNotes_str
        Action__Edit_Cattle(Loc, Name, "FeedingSheetNotes", workingC.FeedingSheetNotes, FeedingSheetNotes_str, Action_Caller.Cattle_Screen, True)
        btnNotes_Save.Enabled = False
    End Sub
    ''' <summary>
    ''' Cancel reloads the stored notes, which drops unsaved edits, and turns Save off.
    ''' </summary>
    Private Sub btnNotes_Cancel_Click(sender As Object, e As EventArgs) Handles btnNotes_Cancel.Click
        SetUp_FeedingSheetNotes()
        btnNotes_Save.Enabled = False
    End Sub
#End Region

#Region "Notes"
    ''' <summary>
    ''' Shows the recipe notes, or clears and disables the box when there is no group or no recipe;
    ''' OrElse keeps the recipe check from running on a missing group. SettingUp_Notes is raised
    ''' while the text is loaded, so handlers that check it can ignore the load.
    ''' </summary>
    Public Sub SetUp_Notes_Tab()
        btnSaveNotes.Text = RM.GetString("Save Notes")
        If IsNothing(workingC) = True OrElse IsNothing(workingC.Ration.Recipe) = True Then
            txtNotes.Text = ""
            txtNotes.Enabled = False
            Exit Sub
        End If
        SettingUp_Notes = True

        txtNotes.Text = workingC.Ration.Recipe.Notes
        txtNotes.Enabled = True

        SettingUp_Notes = False
        Exit Sub
    End Sub
    ''' <summary>
    ''' Any single or double quote stops the save. Otherwise the notes are recorded for RecipeName
    ''' and copied into every ration snapshot in RationShots, so each snapshot's recipe carries the
    ''' same notes.
    ''' </summary>
    Private Sub btnSaveNotes_Click(sender As Object, e As EventArgs) Handles btnSaveNotes.Click
        Dim Notes_str As String = txtNotes.Text
        Dim OK As Boolean = True

        If Notes_str.Contains("'") = True Then OK = False
        If Notes_str.Contains("""") = True Then OK = False
        If OK = False Then
            MsgBox(RM.GetString("Single and double quotation marks cannot be added to Recipe Notes.") & "  " & RM.GetString("Please remove them and try again."), MsgBoxStyle.Information, RM.GetString("Invalid Characters Detected"))
            Exit Sub
        End If

        Action__Edit_Recipe_Notes(RecipeName, Notes_str, Action_Caller.Recipe_Screen, True)
        If RationShots.Count = 0 Then Exit Sub
        For N As Integer = 0 To RationShots.Count - 1
            RationShots.Item(N).Ration.Recipe.Notes = Notes_str
        Next

    End Sub
#End Region

#Region "Reports"
    ''' <summary>
    ''' Disposes the previous report object and creates a new ListLabel set for list projects. It
    ''' then lists the top-level .lst files in the custom reports folder; if none exist, the
    ''' download routine is called with False and the folder is scanned once more. Each list entry
    ''' is the file name with ".lst" removed, and the designer button shows only when Reports_Zoom_2
    ''' is above zero.
    ''' </summary>
    Public Sub SetUp_Custom_Reports()
        Dim ReportListFiles As String()
        Dim found As ReadOnlyCollection(Of String)
        Dim ReportName As String
        Dim ReportNames_list As List(Of String) = New List(Of String)
        Dim ShortName As String
        Dim ShortNames_list As List(Of String) = New List(Of String)
        If LL IsNot Nothing Then LL.Dispose()
        LL = New combit.ListLabel25.ListLabel
        LL.Language = LlLanguage.English
        LLPreviewControl.Language = LlLanguage.English
        LL.AutoProjectType = LlProject.List
        LL.LicensingInfo = "YOUR_LICENSING_INFO"
        LL.DrilldownAvailable = True

        Custom_Reports_Folder_Path.Replace("\\", "\")
        found = My.Computer.FileSystem.GetFiles(Custom_Reports_Folder_Path, FileIO.SearchOption.SearchTopLevelOnly, "*.lst")
        If found.Count = 0 Then
            Download_JALNENEX_Custom_Reports_S3(False)
            found = My.Computer.FileSystem.GetFiles(Custom_Reports_Folder_Path, FileIO.SearchOption.SearchTopLevelOnly, "*.lst")
        End If

        For Each FullName As String In found
            ReportNames_list.Add(FullName)
            ShortName = IO.Path.GetFileName(FullName)
            ShortName = ShortName.Replace(".lst", "")
            ShortNames_list.Add(ShortName)
        Next
        lstReports.Items.Clear()
        If ShortNames_list.Count > 0 Then
            For N As Integer = 0 To ShortNames_list.Count - 1
                ShortName = ShortNames_list.Item(N)
                lstReports.Items.Add(ShortName)
            Next

            ' After Clear the selection is -1, so selecting the first entry raises
            ' SelectedIndexChanged and opens that report in preview.
            lstReports.SelectedIndex = 0
        End If
        If My.Settings.Reports_Zoom_2 > 0 Then btnDesigner.Visible = True Else btnDesigner.Visible = False
    End Sub

    ''' <summary>
    ''' A selection of -1 appears while the list is being cleared and is skipped. The project path
    ''' is rebuilt from the folder, the shown name and ".lst"; False opens preview, while the
    ''' designer button passes True.
    ''' </summary>
    Private Sub lstReports_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstReports.SelectedIndexChanged
        If lstReports.SelectedIndex = -1 Then Exit Sub
        Dim projectFile As String = Custom_Reports_Folder_Path & "\" & lstReports.SelectedItem.ToString & ".lst"
        SetUp_Custom_Report(projectFile, False)
    End Sub
    ''' <summary>
    ''' Calls the download routine with True, then scans and falls back in the same way as
    ''' SetUp_Custom_Reports. It does not replace the report object or change the designer button's
    ''' visibility.
    ''' </summary>
    Private Sub btnDownloadCustomReports_Click(sender As Object, e As EventArgs) Handles btnDownloadCustomReports.Click
        Dim ReportListFiles As String()
        Dim found As ReadOnlyCollection(Of String)
        Dim ReportName As String
        Dim ReportNames_list As List(Of String) = New List(Of String)
        Dim ShortName As String
        Dim ShortNames_list As List(Of String) = New List(Of String)

        Download_JALNENEX_Custom_Reports_S3(True)
        Custom_Reports_Folder_Path.Replace("\\", "\")
        found = My.Computer.FileSystem.GetFiles(Custom_Reports_Folder_Path, FileIO.SearchOption.SearchTopLevelOnly, "*.lst")
        If found.Count = 0 Then
            Download_JALNENEX_Custom_Reports_S3(False)
            found = My.Computer.FileSystem.GetFiles(Custom_Reports_Folder_Path, FileIO.SearchOption.SearchTopLevelOnly, "*.lst")
        End If

        For Each FullName As String In found
            ReportNames_list.Add(FullName)
            ShortName = IO.Path.GetFileName(FullName)
            ShortName = ShortName.Replace(".lst", "")
            ShortNames_list.Add(ShortName)

        Next
        lstReports.Items.Clear()
        If ShortNames_list.Count > 0 Then
            For N As Integer = 0 To ShortNames_list.Count - 1
                ShortName = ShortNames_list.Item(N)
                lstReports.Items.Add(ShortName)
            Next

            lstReports.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected project file only after OK in the confirmation box. The list is then
    ''' rebuilt, which selects and opens the first remaining report.
    ''' </summary>
    Private Sub btnDeleteReport_Click(sender As Object, e As EventArgs) Handles btnDeleteReport.Click
        Dim MsgRet As MsgBoxResult
        Dim ProjectFile As String

        If lstReports.SelectedIndex = -1 Then Exit Sub
        ProjectFile = Custom_Reports_Folder_Path & "\" & lstReports.SelectedItem.ToString & ".lst"
        MsgRet = MsgBox(RM.GetString("Are you sure you want to delete the following report:") & "  " & lstReports.SelectedItem.ToString & "?", MsgBoxStyle.OkCancel, RM.GetString("Confirm Report Deletion"))
        If MsgRet <> MsgBoxResult.Ok Then
            Exit Sub
        Else
            My.Computer.FileSystem.DeleteFile(ProjectFile)
            Call SetUp_Custom_Reports()
        End If

    End Sub

    ''' <summary>
    ''' Opens the selected project in the designer, or passes an empty path when nothing is
    ''' selected. The list is rebuilt afterwards, so it shows the .lst files present at that point.
    ''' </summary>
    Private Sub btnDesigner_Click(sender As Object, e As EventArgs) Handles btnDesigner.Click
        Dim ProjectFile As String

        If lstReports.SelectedIndex >= 0 Then
            ProjectFile = Custom_Reports_Folder_Path & "\" & lstReports.SelectedItem.ToString & ".lst"
        Else
            ProjectFile = ""
        End If

        SetUp_Custom_Report(ProjectFile, True)
        Call SetUp_Custom_Reports()
    End Sub
#End Region

End Class
