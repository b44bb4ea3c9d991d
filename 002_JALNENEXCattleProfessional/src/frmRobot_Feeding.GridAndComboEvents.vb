Imports JALNENEX.Cattle_Class_Library.clsCattle
Imports JALNENEX.Cattle_Class_Library.clsRecipe
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread.CellType
Imports System.Drawing.Imaging.ImageFormat
Imports JALNENEX.Cattle_Class_Library.clsGeneralFunctions
Imports FarPoint.Excel

Partial Public Class frmRobot_Feeding
    Inherits System.Windows.Forms.Form

    Private selRow As Int32
    Private selCol As Int32
    Private selFeedID As String
    '***************************************************
    ' NEED HOLDer for recipe values to check entry
    '***************************************************

    Private Sub fpRecipe_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpRecipe.CellClick
        Dim Composite As Boolean = False  'Whether the cell selected is a composite(i.e., "mix") or risky

        'CHANGE 17/09/09
        'When a cell is clicked on, we want it to get the date for that cell
        'so that when the selection changes we will not attempt to get the date 
        'from the new cell incorrectly.
        Dim DateRow As Integer = -1
        ' The date row is the row just above the one reading Total. If no row reads Total, DateRow
        ' stays -1, so clicking column 0 never opens the add-feed dialog.
        For i = 0 To fpRecipe.ActiveSheet.Rows.Count - 1
            If fpRecipe.ActiveSheet.Cells(i, 0).Text = RM.GetString("Total") Then
                DateRow = i - 1
                Exit For
            End If
        Next

        selRow = e.Row
        selCol = e.Column

        If selRow = DateRow And selCol = 0 Then
            Dim MyRectX As Integer = Me.Left + fpRecipe.Left + fpRecipe.ActiveSheet.Columns(0).Width + 30
            Dim MyRectY As Integer
            Dim ColHead As Rectangle
            ColHead = fpRecipe.GetCellRectangle(0, 0, selRow, selCol)
            MyRectY = MainForm.Toolbar.Top + MainForm.Toolbar.Height + Me.Top + fpRecipe.Top + fpRecipe.Sheets(0).ColumnHeader.Rows(0).Height + ColHead.Y + ColHead.Height
            dlgAddRationFeed.Set_Position(MyRectX, MyRectY)
            Dim shownDialog As frmSearchAddRationFeed = dlgAddRationFeed
            dlgAddRationFeed.ShowDialog()
            If shownDialog IsNot dlgAddRationFeed Then shownDialog.Dispose()
        End If

        ' Column 4 holds the feed ID. The Total row reads Total there and is cleared so it is not
        ' looked up in Farm.
        selFeedID = fpRecipe.Sheets(0).Cells(selRow, 4).Text

        If selFeedID = RM.GetString("Total") Then
            selFeedID = ""
        End If

        If selFeedID <> "" Then
            GetFeedName(selFeedID)
        End If

        'clsComposite and clsFeed both derive from clsGeneralFunctions, so Farm
        'recognises both classes, so normal Feeds appear in the Farm database

        'Display_Formula is and instance of clsGeneralFunctions
        'normal Feeds always have Display_Formula set to true, since there is no recipe
        'Composite Feeds can have Display_Formula set true or false, depending what the user chooses
        If selFeedID <> "" Then
            Composite = Farm(selFeedID).IsComposite
        End If

        If selRow <> 0 Then
            If Trim(selFeedID) <> "" Then
                If Trim(fpRecipe.Sheets(0).Cells(selRow + 1, 0).Text) <> "" Then
                End If
            End If
        End If

        If Not (workingC Is Nothing) Then
            If Trim(selFeedID) <> "" And Not (workingC.Ration.Recipe Is Nothing) Then
                ' A feed that is a clsComposite in the cattle recipe counts as a mix even if the
                ' Farm entry says otherwise. Without working cattle it is never a mix.
                If TypeOf (workingC.Ration.Recipe.Feeds(selFeedID)) Is clsComposite Then
                    Composite = True
                End If
            End If
        Else
            Composite = False
        End If


        If e.ColumnHeader = False Then
            If selCol = 0 Then
                If Composite = True Then
                    ' Mixes whose formula is hidden cannot be opened.
                    If Farm(selFeedID).Display_Formula = False Then
                        MsgBox(RM.GetString("The formula for this mix is not visible."), MsgBoxStyle.Information, RM.GetString("Cannot View Definition of Mix"))
                        Exit Sub
                    End If

                    Dim Pwd_ok As Boolean
                    Pwd_ok = Feed_Password_Present(Farm(selFeedID).PWD)

                    ' If the password check fails, nothing is shown.
                    If Pwd_ok = True Then
                        Dim MyC As New clsComposite(workingC.Ration.Recipe.Feeds(selFeedID))
                        Dim MixAmount As Single
                        Dim MyRectX As Integer
                        Dim MyRectY As Integer
                        Dim ColHead As Rectangle
                        MixAmount = RetrieveWeight(fpRecipe.Sheets(0).Cells(selRow, 2).Value)
                        MyRectX = Me.Left + fpRecipe.Left + (fpRecipe.ActiveSheet.Columns(0).Width + 30)
                        ' If the dialog would start within 300 px of the main window's right edge,
                        ' it moves back to this form's left edge.
                        If MyRectX > (MainForm.Width - 300) Then
                            MyRectX = Me.Left
                        End If
                        ColHead = fpRecipe.GetCellRectangle(0, 0, selRow, selCol)
                        ' The height is estimated as if every row were as tall as the column
                        ' header. For example, row 3 with a 20 px header gives 80 px below the
                        ' grid top.
                        MyRectY = MainForm.Toolbar.Top + MainForm.Toolbar.Height + Me.Top + fpRecipe.Top + ((selRow + 1) * fpRecipe.Sheets(0).ColumnHeader.Rows(0).Height)
                        If MyRectY > (MainForm.Toolbar.Top + MainForm.Toolbar.Height + Me.Top + fpRecipe.Top + fpRecipe.Height) Then
                            MyRectY = MainForm.Toolbar.Top + MainForm.Toolbar.Height + Me.Top + fpRecipe.Top + (fpRecipe.Height / 2)
                        End If
                        ' A definition is only shown for a mix with an amount above zero in column
                        ' 2.
                        If MixAmount > 0 Then
                            Dim compName As String
                            Dim compSource As String
                            Dim compSourceID As String
                            Dim compMill_ID As String
                            compName = MyC.Name
                            compSource = MyC.Source
                            compSourceID = MyC.SourceID
                            compMill_ID = MyC.Mill_ID

                            Dim ar_DetID As ArrayList
                            Dim ar_Contains As Generic.List(Of Single)
                            Dim ElementsIncorrect As Boolean
                            ar_DetID = New ArrayList
                            ar_Contains = New Generic.List(Of Single)
                            ElementsIncorrect = False

                            ' CompDef is kept at form level so a later click elsewhere can close
                            ' it.
                            CompDef = New frmRationCompositeData(Nothing, MyC, MixAmount, True, MyRectX, MyRectY, ElementsIncorrect)

                            CompDef.ShowDialog()
                        Else
                            MsgBox(RM.GetString("Mix defintions can only be viewed within a ration for mixes that are actually fed.") & vbCrLf & vbCrLf & RM.GetString("Please enter an amount and try again."), MsgBoxStyle.Information, RM.GetString("Cannot View Definition of Un-Fed Mix"))
                        End If
                    End If
                Else
                    ' Clicking column 0 of a row that is not a mix closes any open mix definition.
                    If Not IsNothing(CompDef) Then
                        CompDef.Close()
                        CompDef = Nothing
                    End If
                End If
            Else
                ' Clicks on the Display Formula column leave an open definition in place.
                If selCol <> 7 Then
                    If Not IsNothing(CompDef) Then
                        CompDef.Close()
                        CompDef = Nothing
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub CboPellet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPellet.SelectedIndexChanged
        ' Only the Inputted PMR mode depends on the pellet. The PMR left is total DM fed minus the
        ' robot's DM for the chosen pellet, for example 22 kg fed less 4 kg from the robot leaves
        ' 18 kg. The cell is locked because the value is derived.
        If fpRobotSimSettings.ActiveSheet.Cells(5, 1).Value = RM.GetString("Inputted PMR") Then
            If Not IsNothing(workingC) Then
                Dim robotR As clsRecipe = FarmDB_Get_Recipe(workingC.RecipeName)
                Dim pmrAmount As Single = workingC.TotalDMFed
                Dim robotAmount As Single = robotR.Get_DMamt(cboPellet.SelectedIndex, pmrAmount)
                Dim pmrLeft As Single = pmrAmount - robotAmount

                fpRobotSimSettings.ActiveSheet.Cells(5, 3).Value = DisplayWeight(pmrLeft)
                fpRobotSimSettings.ActiveSheet.Cells(5, 3).Locked = True
            End If
        End If

        ' While the form is being filled, outputs are not rebuilt for each setting.
        If SettingUp = False Then
            SetUp_Output(True)
        End If
    End Sub

    ''' <summary>
    ''' This is wired to ComboCloseUp, so it runs when the dropdown closes rather than on each
    ''' change of selection. Row 6 is the concentrate refusal method and row 5 the base PMR method;
    ''' column 3 of each holds its value.
    ''' </summary>
    Private Sub FpRobotSimSettings_ComboSelChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles fpRobotSimSettings.ComboCloseUp
        'e = Setting Range selected for edit combo
        If e.Row = 6 Then
            'Concentrate Refusal Calc
            If fpRobotSimSettings.ActiveSheet.Cells(e.Row, e.Column).Value = "Bach & Cabrera" Then
                'feed control when in use
                fpRobotSimSettings.ActiveSheet.Cells(6, 3).Locked = True
            Else
                fpRobotSimSettings.ActiveSheet.Cells(6, 3).Locked = False
            End If
        ElseIf e.Row = 5 Then
            'PMR setting
            Dim pMRSettingDef As FarPoint.Win.Spread.CellType.PercentCellType
            Dim pMRSettingDM As FarPoint.Win.Spread.CellType.NumberCellType
            Dim numerDecimal As NumberCellType
            ' The percent cell is limited to 0 to 1, so 0.8 shows as 80%. A saved value of zero is
            ' treated as unset, so a 0% setting comes back as 80%.
            If fpRobotSimSettings.ActiveSheet.Cells(e.Row, e.Column).Value = RM.GetString("Pred. DMI @ X% of Milk Prod.") Or fpRobotSimSettings.ActiveSheet.Cells(e.Row, e.Column).Value = RM.GetString("Pred. PMR @ X% of Milk Prod.") Then
                'Allow Setting
                pMRSettingDef = New FarPoint.Win.Spread.CellType.PercentCellType
                pMRSettingDef.MinimumValue = 0
                pMRSettingDef.MaximumValue = 1
                pMRSettingDef.DecimalPlaces = 0
                fpRobotSimSettings.ActiveSheet.Cells(5, 3).CellType = pMRSettingDef
                If My.Settings.frmRobotBasePMRMilkPercentValue <> 0 Then
                    fpRobotSimSettings.ActiveSheet.Cells(5, 3).Value = My.Settings.frmRobotBasePMRMilkPercentValue
                Else
                    fpRobotSimSettings.ActiveSheet.Cells(5, 3).Value = 0.8
                End If
            ElseIf fpRobotSimSettings.ActiveSheet.Cells(e.Row, e.Column).Value = RM.GetString("Manual Entry (kgs dm)") Or fpRobotSimSettings.ActiveSheet.Cells(e.Row, e.Column).Value = RM.GetString("Manual Entry (lbs dm)") Then
                pMRSettingDM = New FarPoint.Win.Spread.CellType.NumberCellType
                '1.X.07
                pMRSettingDM.DecimalPlaces = 2
                fpRobotSimSettings.ActiveSheet.Cells(5, 3).CellType = pMRSettingDM
                ' The kgs and lbs modes read the same saved number with no unit conversion. Zero
                ' again means unset and gives 20.
                If My.Settings.frmRobotBasePMRManualValue <> 0 Then
                    fpRobotSimSettings.ActiveSheet.Cells(5, 3).Value = My.Settings.frmRobotBasePMRManualValue
                Else
                    fpRobotSimSettings.ActiveSheet.Cells(5, 3).Value = 20
                End If
            ElseIf fpRobotSimSettings.ActiveSheet.Cells(e.Row, e.Column).Value = RM.GetString("Inputted PMR") Then
                'Set To Inputted PMR Allocation
                numerDecimal = New NumberCellType
                numerDecimal.DecimalPlaces = 2
                fpRobotSimSettings.ActiveSheet.Cells(5, 3).CellType = numerDecimal
                If Not IsNothing(workingC) Then
                    Dim robotR As clsRecipe = FarmDB_Get_Recipe(workingC.RecipeName)
                    Dim pmrAmount As Single = workingC.TotalDMFed
                    Dim robotAmount As Single = robotR.Get_DMamt(cboPellet.SelectedIndex, pmrAmount)
                    Dim pmrLeft As Single = pmrAmount - robotAmount

                    fpRobotSimSettings.ActiveSheet.Cells(5, 3).Value = DisplayWeight(pmrLeft)
                    fpRobotSimSettings.ActiveSheet.Cells(5, 3).Locked = True
                End If
            End If
        End If
    End Sub

    Private Sub fpRecipe_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpRecipe.EditModeOn
        'Check the cell information
        selRow = fpRecipe.Sheets(0).ActiveCell.Row.Index
        selCol = fpRecipe.Sheets(0).ActiveCell.Column.Index
        'Get and save text in cell so we can restore is later if needed
        If fpRecipe.ActiveSheet.ActiveCell.Column.Index <> 0 Then
            ' Column 0 holds names, so only amount cells keep a value to roll back to.
            RecipeHoldVal = fpRecipe.ActiveSheet.ActiveCell.Value
        End If
    End Sub

    Private Sub fpRecipe_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpRecipe.EditModeOff
        'New 2xx Mar-11
        'When reformatting the fpRecipe sheet we enter values to make this
        'event fire, so we need to ignore it, else it could slow down MediCatt
        'considerably.
        If SettingUp = True Then
            Exit Sub
        End If

        Dim RecipePassback As String = "OK"
        ' Nothing held means edit mode was never entered on an amount cell, so no check or
        ' recalculation is done.
        If Not IsNothing(RecipeHoldVal) Then
            'Only execute if amount entered and/or different to hold value...
            '...ie. no need to execute if the cell is entered and the same value typed or if edit mode entered then exited without change
            If Not IsNothing(fpRecipe.ActiveSheet.ActiveCell) Then
                'We cannot get relevant cell value unless this is valid
                If Not IsNumeric(fpRecipe.ActiveSheet.ActiveCell.Value) Then
                    'If reach here then clear cell back to previous value
                    'Because all exit checks for cell based on values which need to be numeric
                    'Or have created craziness before it gets to here.
                    fpRecipe.ActiveSheet.ActiveCell.Value = RecipeHoldVal
                    Exit Sub
                End If
                If CSng(fpRecipe.ActiveSheet.ActiveCell.Value) < 0 Then
                    'If reach here then clear cell back to previous value
                    'Because all exit checks for cell based on values which need to be numeric
                    'Or have created craziness before it gets to here.
                    fpRecipe.ActiveSheet.ActiveCell.Value = RecipeHoldVal
                    Exit Sub
                End If
                ' Retyping the same amount does nothing, which avoids rebuilding the grids and
                ' graphs. Column 7 is the Display Formula tick, which is not an amount.
                If CSng(fpRecipe.ActiveSheet.ActiveCell.Value) <> CSng(RecipeHoldVal) Then
                    If fpRecipe.ActiveSheet.ActiveCell.Column.Index <> 7 Then
                        'Only execute if not ticking or un-ticking "Display Formula"
                        '**************************************************************************
                        'Two scenarios
                        'Entering new line item or changing a line item
                        'Entering a new line item this will not contain any decimals so we can use it...
                        '...as indicator that this is a new entry.
                        '**************************************************************************
                        fpRecipe.SuspendLayout()
                        ' Recipe_Input_Check answers "OK", "EXIT", "RESET" or an error text. For
                        ' any answer but OK or EXIT the cell goes back to its held value, and the
                        ' text is shown unless the answer is RESET.
                        RecipePassback = Recipe_Input_Check(fpRecipe.ActiveSheet.ActiveCell)

                        If Not (RecipePassback = "OK" Or RecipePassback = "EXIT") Then
                            ' Only a cell that is still numeric is reset here.
                            If IsNumeric(fpRecipe.ActiveSheet.ActiveCell.Value) Then
                                'Reset the cell if the data input fails to precipatate a need to
                                '..force deletion of cell
                                fpRecipe.ActiveSheet.ActiveCell.Value = RecipeHoldVal
                                RecipeHoldVal = Nothing
                                fpRecipe.StopCellEditing()
                                fpRecipe.ResumeLayout()
                            End If
                            'The only escape from error when resetting, adding or changing are the new nonnumeric data checks
                            If RecipePassback <> "RESET" Then
                                MsgBox(RM.GetString("The change you attempted raises the following error:") & vbCrLf & vbCrLf & RecipePassback, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))
                            End If
                        End If
                        ' This runs after every changed amount, whether the check passed or not.
                        ' The recipe grid is rebuilt first, then the cattle recipe, then the input
                        ' graph, so the graph reads the refreshed recipe.
                        fpRecipe.StopCellEditing()
                        SetupFpRecipe()
                        SetUp_Recipe_For_Selected_Cattle(True)
                        SetupInputGraph()
                        fpRecipe.ResumeLayout()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub CboGraphOutput_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGraphOutput.SelectedIndexChanged
        SetupOutputGraph()
    End Sub

    Private Sub fpRobotSimSettings_SubEditorOpening(sender As Object, e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles fpRobotSimSettings.SubEditorOpening
        ' Spread sub-editors never open on the settings grid.
        e.Cancel = True
    End Sub

    Private Sub frmRobot_Feeding_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Row 2 holds the step count and row 1 the step size, both in column 1.
        My.Settings.frmRobotStepNum = fpRobotSimSettings.ActiveSheet.Cells(2, 1).Value
        My.Settings.frmRobotStepSize = fpRobotSimSettings.ActiveSheet.Cells(1, 1).Value

        ' The method is saved as a code: 0 is manual, 1 is predicted DMI, 2 is predicted PMR and 3
        ' is Inputted PMR. Inputted PMR saves no value because it is recomputed from the recipe.
        ' Both percentage modes share one saved value.
        If fpRobotSimSettings.ActiveSheet.Cells(5, 1).Value = RM.GetString("Pred. DMI @ X% of Milk Prod.") Then
            My.Settings.frmRobotBasePMRCalcType = 1
            My.Settings.frmRobotBasePMRMilkPercentValue = fpRobotSimSettings.ActiveSheet.Cells(5, 3).Value
        ElseIf fpRobotSimSettings.ActiveSheet.Cells(5, 1).Value = RM.GetString("Manual Entry (kgs dm)") Or fpRobotSimSettings.ActiveSheet.Cells(5, 1).Value = RM.GetString("Manual Entry (lbs dm)") Then
            My.Settings.frmRobotBasePMRCalcType = 0
            My.Settings.frmRobotBasePMRManualValue = fpRobotSimSettings.ActiveSheet.Cells(5, 3).Value
        ElseIf fpRobotSimSettings.ActiveSheet.Cells(5, 1).Value = RM.GetString("Pred. PMR @ X% of Milk Prod.") Then
            My.Settings.frmRobotBasePMRCalcType = 2
            My.Settings.frmRobotBasePMRMilkPercentValue = fpRobotSimSettings.ActiveSheet.Cells(5, 3).Value
        ElseIf fpRobotSimSettings.ActiveSheet.Cells(5, 1).Value = RM.GetString("Inputted PMR") Then
            My.Settings.frmRobotBasePMRCalcType = 3
        End If

        ' Bach & Cabrera saves only its code. Other methods save code 1 and the value in column 3.
        If fpRobotSimSettings.ActiveSheet.Cells(6, 1).Value = RM.GetString("Bach & Cabrera") Then
            My.Settings.frmRobotConcentrateRefusalCalcType = 0
        Else
            My.Settings.frmRobotConcentrateRefusalCalcType = 1
            My.Settings.frmRobotConcentrateRefusalValue = fpRobotSimSettings.ActiveSheet.Cells(6, 3).Value
        End If

        My.Settings.frmRobotLocation = Me.Location
        My.Settings.frmRobotSize = Me.Size
        My.Settings.frmRobotOutputRowHeaderWidth = fpOutputs.ActiveSheet.RowHeader.Columns(0).Width
        My.Settings.frmRobotPMRSubstitutionRatio = fpRobotSimSettings.ActiveSheet.Cells(7, 3).Value
        ' The pellet is saved by its text, not its index.
        My.Settings.frmRobotPelletName = cboPellet.Text

        ' Writes the collected values to user settings at once.
        My.Settings.Save()
    End Sub

End Class
