' Handles naming of cattle groups and the events of the fpCattleInputs spreadsheet on this form.
' The two naming functions check candidate names against the location's Cattle_Names list. The
' edit handlers share holdVal: EditModeOn records the cell's value, and EditModeOff compares
' against it, runs Input_Check and puts it back when the entry is rejected. ActiveSheetChanging
' and ActiveSheetChanged set and clear noEditing around a sheet switch. MouseDown sets rtMouseBtn,
' which CellClick reads to set up the context menu and then clears.
Imports FarPoint.Win.Spread

Partial Public Class frmCattleInputs
    Inherits System.Windows.Forms.Form

#Region "Global Variables For Module"

    ''' <summary>
    ''' Column index of the most recent cell click. CellClick sets it and reads it, and it keeps its
    ''' value after the event ends.
    ''' </summary>
    Private selCol As Integer

#End Region

    ''' <summary>
    ''' Prompts again and again until the entry passes IsValidString and is not already in the
    ''' location's Cattle_Names, or until the entry is empty. On success it returns the trimmed
    ''' name; otherwise it returns "".
    ''' </summary>
    Public Function GetNewCattleName(ByVal Location As String, ByVal DefaultName As String, ByVal catType As String) As String
        Dim Done As Boolean, Trial As String, Curname As _
        String
        Trial = ""
        Done = False
        Do Until Done
            ' Prompt for the cattle name.
            Trial = InputBox(RM.GetString("Enter Cattle Name:"), catType, DefaultName)
            ' InputBox also returns "" when Cancel is pressed, so an empty result lets the caller
            ' treat the prompt as abandoned.
            If Trial = "" Then Return ""
            Dim reserved As Boolean = False
            ' The trimmed entry is compared, so " Heifers " clashes with an existing "Heifers".
            For Each Curname In Farm.Locations(Location).Cattle_Names
                If Trim(Trial) = Curname Then
                    reserved = True : Exit For
                End If
            Next Curname
            ' The character check comes first, so an entry that is both invalid and taken only
            ' shows the invalid-characters message.
            If Not IsValidString(Trial, False, Nothing, True) Then
                MsgBox(RM.GetString("InvalidCharactersUsed"), MsgBoxStyle.Information, RM.GetString("Illegal Cattle Name"))
            ElseIf reserved Then 'This name is already taken
                MsgBox(RM.GetString("frmCI_CattleNameAlreadyAssigned"), MsgBoxStyle.Information, RM.GetString("Cattle Name Already Exists"))
            Else
                Done = True
            End If
        Loop
        ' Returns the trimmed form, which is the same form that was checked against the existing
        ' names.
        Return Trim(Trial)
    End Function

    ''' <summary>
    ''' Returns the name unchanged if it is free; otherwise it builds "Copy of" variants with a
    ''' numeric suffix. Example: if "Steers" and "Copy of Steers" both exist, the result is "Copy of
    ''' Steers (2)". The prefix comes from RM, so it follows the resource text.
    ''' </summary>
    Public Function GetUniqueCattleName(ByVal LocationName As String, ByVal CattleName As String) As String
        If Not Farm.Locations(LocationName).Cattle_Names.Contains(CattleName) Then Return CattleName
        'the desired name is not in use, so just return the name as was entered

        If Not CattleName.Contains(RM.GetString("Copy of") & " ") Then
            'Name did not contian the text 'Copy of', so try adding 'Copy of' to the name to ensure unique and see if that works
            Dim TrialName As String = RM.GetString("Copy of") & " " & CattleName
            ' If the plain "Copy of" name is free, it acts as the first copy, and numbered names
            ' are only tried after it.
            If Not Farm.Locations(LocationName).Cattle_Names.Contains(TrialName) Then Return TrialName
            'the desired trial name is not in use, so just return the name as was entered


            Dim i As Integer = 1
            ' i starts at 1 and is incremented before first use, so numbering starts at (2). The
            ' loop ends only through Return, once a free name is found.
            Dim HasNotBeenFound As Boolean = False
            Do Until HasNotBeenFound
                i += 1 'increment the number by one
                TrialName = RM.GetString("Copy of") & " " & CattleName & " (" & i & ")"
                If Not Farm.Locations(LocationName).Cattle_Names.Contains(TrialName) Then Return TrialName
                'the desired trial name is not in use, so just return the name as was entered
            Loop

        Else
            'Name already contains the words 'Copy of'
            'Check for a significant amount of copies in the name then test

            Dim CopiesRemoved As String = CattleName.Substring(RM.GetString("Copy of").Length + 1)
            'check if ends in ")" and if so trim off to after a " (", if not that's it

            If CopiesRemoved.EndsWith(")") Then
                'check for " ("
                Dim LastSpace As Integer = CopiesRemoved.LastIndexOf(" (")
                ' Removes a trailing " (n)" so the base name can be renumbered. Example: "Copy of
                ' Steers (3)" becomes "Steers (3)" after the prefix is cut, then "Steers", and the
                ' loop tries "Copy of Steers (2)", "(3)" and so on.
                If LastSpace >= 0 Then CopiesRemoved = CopiesRemoved.Remove(LastSpace)
            End If
            ' Numbering restarts at 2 each call and takes the first free suffix, so a gap left by
            ' a deleted copy is reused.
            Dim i As Integer = 1
            Dim HasNotBeenFound As Boolean = False
            Dim TrialName As String
            Do Until HasNotBeenFound
                i += 1 'increment the number by one
                TrialName = RM.GetString("Copy of") & " " & CopiesRemoved & " (" & i & ")"
                If Not Farm.Locations(LocationName).Cattle_Names.Contains(TrialName) Then Return TrialName
                'the desired trial name is not in use, so just return the name as was entered
            Loop

        End If

        Return "" 'operation failed somehow

    End Function

    Private Sub tsmCloseForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCloseForm.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only acts on rows tagged "Recipe" and columns whose label is not blank. It opens the recipe
    ''' screen for the location and group of that column.
    ''' </summary>
    Private Sub fpCattleInputs_ButtonClicked(ByVal sender As Object, ByVal e As EditorNotifyEventArgs) Handles fpCattleInputs.ButtonClicked
        '777 RECIPE INPUTS 777
        If CStr(fpCattleInputs.ActiveSheet.Rows(e.Row).Tag) = "Recipe" Then
            If Not Trim(fpCattleInputs.ActiveSheet.Columns(e.Column).Label) = "" Then
                ' Row 0 holds each column's location name; CellClick reads the location the same
                ' way.
                Dim cLoc As String = fpCattleInputs.ActiveSheet.Cells(0, e.Column).Value

                Dim cattName As String = fpCattleInputs.ActiveSheet.ColumnHeader.Columns(e.Column).Label

                Show_Recipes_Screen("", cLoc, cattName)
            End If
        End If
    End Sub

    Private Sub fpCattleInputs_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpCattleInputs.EditModeOn
        ' This snapshot is used by EditModeOff both to detect a change and to restore the cell
        ' when the entry is rejected.
        holdVal = fpCattleInputs.ActiveSheet.ActiveCell.Value
    End Sub

    Private Sub fpCattleInputs_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpCattleInputs.EditModeOff
        ' Edits made while another screen is current drop the snapshot without any validation.
        If curScreen <> "Cattle Inputs" Then
            holdVal = Nothing
            Exit Sub
        End If
        If IsNothing(holdVal) Then Exit Sub
        ' During a sheet switch the cell is reverted to the snapshot, so the comparison below
        ' matches and the handler exits.
        If noEditing AndAlso Not holdVal Is Nothing Then fpCattleInputs.ActiveSheet.ActiveCell.Value = holdVal

        ' If comparing the two values throws, the empty Catch lets control fall through, and the
        ' value is treated as changed and validated.
        Try
            ' An unchanged value needs no check, so the snapshot is cleared and nothing else
            ' happens.
            If fpCattleInputs.ActiveSheet.ActiveCell.Value = holdVal Then
                holdVal = Nothing
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Dim retval As String = "OK"
        If Not fpCattleInputs.ActiveSheet.ActiveCell Is Nothing Then
            ' Input_Check returns "OK", "EXIT", "CANCEL" or a message text, which the code below
            ' shows to the user.
            retval = Input_Check(fpCattleInputs.ActiveSheet.ActiveCell)
        Else
            retval = "OK"
        End If

        If Not retval = "OK" Then
            ' "EXIT" and "CANCEL" restore the old value silently; any other text restores it and
            ' is shown in a message box. In both cases holdVal stays set.
            If retval = "EXIT" Or retval = "CANCEL" Then
                fpCattleInputs.ActiveSheet.ActiveCell.Value = holdVal
                Exit Sub
            End If
            fpCattleInputs.ActiveSheet.ActiveCell.Value = holdVal
            MsgBox(retval, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))
        Else
            holdVal = Nothing
        End If
    End Sub

    Private Sub fpCattleInputs_ActiveSheetChanging(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ActiveSheetChangingEventArgs) Handles fpCattleInputs.ActiveSheetChanging
        ' Blocks committing edits while the sheet switches; ActiveSheetChanged clears the flag
        ' again.
        noEditing = True
    End Sub

    Private Sub fpCattleInputs_ActiveSheetChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpCattleInputs.ActiveSheetChanged
        ' Clears the flag first so editing resumes on the new sheet, then prepares that sheet's
        ' layout, colours and menus.
        noEditing = False
        Customize_Sheet(fpCattleInputs.ActiveSheet)
        SetUp_Cattle_Inputs_Excess_Rows()
        AppearanceFunctions.ExtendColumn(fpCattleInputs, 999, 0, False)
        Color_Rows(fpCattleInputs.ActiveSheet)
        SetUp_Menus_and_Buttons()
    End Sub

    Private Sub fpCattleInputs_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpCattleInputs.CellClick
        ' The create-group submenu is cleared and rebuilt on every click, so entries do not pile
        ' up. On the all-barns sheet it gets one item per location whose Species is "Cattle", and
        ' each item is wired to mnuCreateCattleLocation_Click.
        Dim iSheetIndex As Integer = fpCattleInputs.ActiveSheetIndex
        Dim iSheet As String = fpCattleInputs.Sheets(iSheetIndex).SheetName

        selCol = e.Column

        con_tsmCreateNewCattleGroup.DropDownItems.Clear()
        ' On other sheets the submenu stays empty, yet it is still enabled below.
        If iSheet = RM.GetString("All Barns & Lots") Then
            For i As Integer = 0 To (Farm.Location_Names.Count - 1)
                ' Locations is indexed by position here and paired with Location_Names(i), so both
                ' collections must be in the same order.
                If Farm.Locations(i).Species = "Cattle" Then
                    Dim mnuLoc As New ToolStripMenuItem()
                    mnuLoc.Text = Farm.Location_Names(i)
                    con_tsmCreateNewCattleGroup.DropDownItems.Add(mnuLoc)
                    AddHandler mnuLoc.Click, AddressOf mnuCreateCattleLocation_Click
                End If
            Next i
        End If
        con_tsmCreateNewCattleGroup.Enabled = True

        ' The menu is only reconfigured on a right-click, as recorded by MouseDown; the flag is
        ' cleared at the end so a later left click does not reconfigure it.
        If rtMouseBtn Then
            If Not e.RowHeader = True And Not e.ColumnHeader = True Then
                ' In a data cell, a column label of a single space marks a column without a cattle
                ' group, and the group commands are disabled for it. Paste depends only on whether
                ' clipGroup holds something.
                If Not fpCattleInputs.ActiveSheet.Columns(selCol).Label = " " Then
                    con_tsmRenameCattleGroup.Enabled = True
                    con_tsmCutCattleGroup.Enabled = True
                    con_tsmCopyCattleGroup.Enabled = True
                    If IsNothing(clipGroup) Then
                        con_tsmPasteCattleGroup.Enabled = False
                    Else
                        con_tsmPasteCattleGroup.Enabled = True
                    End If
                    con_tsmDeleteCattleGroup.Enabled = True

                    Dim CattleLoc As String = CStr(fpCattleInputs.ActiveSheet.Cells(0, selCol).Value)
                    Dim CattleClass As String = fpCattleInputs.ActiveSheet.Columns(selCol).Label
                    con_tsmActivitySep.Visible = True
                    ' In this branch the ADG calculator is always visible; it is enabled for every
                    ' animal type except "Growing/Finishing".
                    If Farm.Locations(CattleLoc).Cattle(CattleClass).AnimalType <> "Growing/Finishing" Then
                        con_tsmADGCalculator.Visible = True
                        con_tsmADGCalculator.Enabled = True
                    Else
                        con_tsmADGCalculator.Visible = True
                        con_tsmADGCalculator.Enabled = False
                    End If
                    con_tsmMilkCalc_Sep.Visible = True
                    ' The milk calculator stays visible but is only enabled for "Lactating Beef
                    ' Cow".
                    If Farm.Locations(CattleLoc).Cattle(CattleClass).AnimalType = "Lactating Beef Cow" Then
                        con_tsmMilkCalculator.Visible = True
                        con_tsmMilkCalculator.Enabled = True
                    Else
                        con_tsmMilkCalculator.Visible = True
                        con_tsmMilkCalculator.Enabled = False
                    End If

                Else
                    con_tsmRenameCattleGroup.Enabled = False
                    con_tsmCutCattleGroup.Enabled = False
                    con_tsmCopyCattleGroup.Enabled = False
                    If IsNothing(clipGroup) Then
                        con_tsmPasteCattleGroup.Enabled = False
                    Else
                        con_tsmPasteCattleGroup.Enabled = True
                    End If
                    con_tsmDeleteCattleGroup.Enabled = False
                    con_tsmActivitySep.Visible = False
                    con_tsmADGCalculator.Visible = False
                    con_tsmMilkCalc_Sep.Visible = False
                    con_tsmMilkCalculator.Visible = False
                End If
            ElseIf CBool(e.RowHeader) = True And CBool(e.ColumnHeader) = False Then
                'Row Header
                con_tsmRenameCattleGroup.Enabled = False
                con_tsmCutCattleGroup.Enabled = False
                con_tsmCopyCattleGroup.Enabled = False
                If IsNothing(clipGroup) Then
                    con_tsmPasteCattleGroup.Enabled = False
                Else
                    con_tsmPasteCattleGroup.Enabled = True
                End If
                con_tsmDeleteCattleGroup.Enabled = False
                con_tsmActivitySep.Visible = False
                con_tsmADGCalculator.Visible = False
                con_tsmMilkCalc_Sep.Visible = False
                con_tsmMilkCalculator.Visible = False
            ElseIf CBool(e.RowHeader) = False And CBool(e.ColumnHeader) = True Then
                'Column Header
                Dim CattleLoc As String = CStr(fpCattleInputs.ActiveSheet.Cells(0, selCol).Value)
                Dim CattleClass As String = fpCattleInputs.ActiveSheet.Columns(selCol).Label

                If IsNothing(clipGroup) Then
                    con_tsmPasteCattleGroup.Enabled = False
                Else
                    con_tsmPasteCattleGroup.Enabled = True
                End If

                If CattleLoc = "" Or CattleClass = "" Then
                    con_tsmRenameCattleGroup.Enabled = False
                    con_tsmCutCattleGroup.Enabled = False
                    con_tsmCopyCattleGroup.Enabled = False
                    con_tsmDeleteCattleGroup.Enabled = False
                    con_tsmActivitySep.Visible = False
                    con_tsmADGCalculator.Visible = False
                Else
                    con_tsmRenameCattleGroup.Enabled = True
                    con_tsmCutCattleGroup.Enabled = True
                    con_tsmCopyCattleGroup.Enabled = True
                    con_tsmDeleteCattleGroup.Enabled = True
                    ' Unlike the data-cell branch, the ADG calculator is only enabled when the
                    ' gain is computed from inputted ADG and the animal is not Growing/Finishing.
                    If Farm.Locations(CattleLoc).Cattle(CattleClass).HowToComputeGain = "Use Inputted ADG" Then
                        con_tsmActivitySep.Visible = True
                        If Farm.Locations(CattleLoc).Cattle(CattleClass).AnimalType <> "Growing/Finishing" Then
                            con_tsmADGCalculator.Visible = True
                            con_tsmADGCalculator.Enabled = True
                        Else
                            con_tsmADGCalculator.Visible = True
                            con_tsmADGCalculator.Enabled = False
                        End If
                    Else
                        con_tsmActivitySep.Visible = True
                        con_tsmADGCalculator.Visible = True
                        con_tsmADGCalculator.Enabled = False
                    End If
                End If

                If CattleLoc = "" Or CattleClass = "" Then
                    con_tsmMilkCalc_Sep.Visible = False
                    con_tsmMilkCalculator.Visible = False
                Else
                    ' Here the milk calculator is hidden, not just disabled, for any type other
                    ' than Lactating Beef Cow.
                    If Farm.Locations(CattleLoc).Cattle(CattleClass).AnimalType = "Lactating Beef Cow" Then
                        con_tsmMilkCalc_Sep.Visible = True
                        con_tsmMilkCalculator.Visible = True
                    Else
                        con_tsmMilkCalc_Sep.Visible = False
                        con_tsmMilkCalculator.Visible = False
                    End If
                End If

            Else
                'Corner Button
                con_tsmRenameCattleGroup.Enabled = False
                ' The corner button turns off every group command, including paste, whatever
                ' clipGroup holds.
                con_tsmCutCattleGroup.Enabled = False
                con_tsmCopyCattleGroup.Enabled = False
                con_tsmPasteCattleGroup.Enabled = False
                con_tsmDeleteCattleGroup.Enabled = False
                con_tsmActivitySep.Visible = False
                con_tsmADGCalculator.Visible = False
                con_tsmMilkCalc_Sep.Visible = False
                con_tsmMilkCalculator.Visible = False

            End If
            ' Reset so that the next click only reconfigures the menu if MouseDown sees another
            ' right button press.
            rtMouseBtn = False
        End If
    End Sub

    Private Sub fpCattleInputs_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fpCattleInputs.MouseDown
        ' Records whether the press that starts the click was the right button, for CellClick to
        ' read.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            rtMouseBtn = True
        Else
            rtMouseBtn = False
        End If
    End Sub

End Class
