' Handles the cattle input screen's toolbar buttons and its right-click menu items, along with the
' form's lifecycle events. Menu handlers identify a cattle group by two values from the selected
' spreadsheet column: the location name in row 0 and the group name in the column label. The
' toolbar button handlers take the same pair from the clicked ButtonItem's Tag and Text. Both
' kinds then call shared routines to rename, cut, copy, delete or run calculators. Form events
' keep curScreen set to this screen, save window placement to settings, and redo the spreadsheet's
' filler rows, extended column and row colouring whenever the window size changes.
Imports FarPoint.Win.Spread

Imports JALNENEX.Cattle_Production
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle_Production_Library.General_Functions
Imports JALNENEX.Cattle.Professional.General_Functions
Imports DevComponents.DotNetBar

Partial Public Class frmCattleInputs
    Inherits System.Windows.Forms.Form

#Region "Toolbar buttons and context menus"

    ''' <summary>
    ''' Opens the reorder dialog for one barn/lot. An empty barnLotName is passed when the active
    ''' sheet is the combined "All Barns &amp; Lots" view or when only one sheet exists. Otherwise
    ''' the active sheet's own name limits the reorder to that barn/lot.
    ''' </summary>
    Private Sub tbtnReorderCattle_Click(sender As Object, e As EventArgs) Handles tbtnReorderCattle.Click

        Dim currentSheet As Integer = Me.fpCattleInputs.ActiveSheetIndex
        Dim locName As String = Me.fpCattleInputs.Sheets(currentSheet).SheetName
        Dim barnLotName As String

        'Can only move between cattle groups of the same location/barn/lot
        If locName = RM.GetString("All Barns & Lots") Then
            barnLotName = ""
        Else
            If Me.fpCattleInputs.Sheets.Count > 1 Then
                barnLotName = locName
            Else
                barnLotName = ""
            End If
        End If

        'No cattle to move
        If Trim(Me.fpCattleInputs.ActiveSheet.Columns(1).Label) = "" Then Exit Sub


        ' This is reached only when column 1 of the active sheet has a non-blank label, meaning at
        ' least one group column exists. The dialog is disposed explicitly because ShowDialog
        ' leaves the form undisposed when it closes.
        Dim newReorderCattle As New frmReorderCattle(barnLotName, "CATTLE")
        newReorderCattle.ShowDialog()
        newReorderCattle.Dispose()

    End Sub

    ''' <summary>
    ''' The checks skip blank selections. A Nothing cell value compares equal to "" under VB string
    ''' rules, so an empty row-0 cell also stops the rename.
    ''' </summary>
    Private Sub con_tsmRenameCattleGroup_Click(sender As Object, e As EventArgs) Handles con_tsmRenameCattleGroup.Click

        Dim locName As String = CType(Me.fpCattleInputs.ActiveSheet.Cells(0, Me.selCol).Value, String)
        Dim cgName As String = Me.fpCattleInputs.ActiveSheet.Columns(Me.selCol).Label

        If locName <> "" And cgName <> "" Then
            Cattle_Rename(locName, cgName)
        End If

    End Sub

    Private Sub con_tsmCutCattleGroup_Click(sender As Object, e As EventArgs) Handles con_tsmCutCattleGroup.Click

        Dim locName As String = CType(Me.fpCattleInputs.ActiveSheet.Cells(0, Me.selCol).Value, String)
        Dim cgName As String = Me.fpCattleInputs.ActiveSheet.Columns(Me.selCol).Label

        If locName <> "" And cgName <> "" Then
            Cattle_Cut(locName, cgName)
        End If

    End Sub

    ''' <summary>
    ''' This has no Handles clause, so it runs only for buttons whose Click event is attached to it
    ''' at runtime. Each such button must carry the location name in Tag and the group name in Text.
    ''' </summary>
    Private Sub tbtnCutCattle_Click(sender As Object, e As EventArgs)

        Dim locName As String = CType(CType(sender, ButtonItem).Tag, String)
        Dim cgName As String = CType(sender, ButtonItem).Text

        If locName <> "" And cgName <> "" Then
            Cattle_Cut(locName, cgName)
        End If

    End Sub


    Private Sub con_tsmCopyCattleGroup_Click(sender As Object, e As EventArgs) Handles con_tsmCopyCattleGroup.Click

        Dim locName As String = CType(Me.fpCattleInputs.ActiveSheet.Cells(0, Me.selCol).Value, String)
        Dim cgName As String = Me.fpCattleInputs.ActiveSheet.Columns(Me.selCol).Label

        If locName <> "" And cgName <> "" Then
            Cattle_Copy(locName, cgName)
        End If

    End Sub

    ''' <summary>
    ''' Copies the group named by the clicked button, the same way the cut handler does.
    ''' </summary>
    Private Sub tbtnCopyCattle_Click(sender As Object, e As EventArgs)

        Dim locName As String = CType(CType(sender, ButtonItem).Tag, String)
        Dim cgName As String = CType(sender, ButtonItem).Text

        If locName <> "" And cgName <> "" Then
            Cattle_Copy(locName, cgName)
        End If

    End Sub

    ''' <summary>
    ''' Window position and size are written to settings before Cattle_Delete is called. Window
    ''' state is not saved here, unlike in FormClosing.
    ''' </summary>
    Private Sub con_tsmDeleteCattleGroup_Click(sender As Object, e As EventArgs) Handles con_tsmDeleteCattleGroup.Click

        Dim locName As String = CType(Me.fpCattleInputs.ActiveSheet.Cells(0, Me.selCol).Value, String)
        Dim cgName As String = Me.fpCattleInputs.ActiveSheet.Columns(Me.selCol).Label

        If locName <> "" And cgName <> "" Then
            'Set screen location correctly for future deletions
            My.Settings.Cattle_Screen_Location = Me.Location
            My.Settings.Cattle_Screen_Size = Me.Size
            My.Settings.Save()

            Cattle_Delete(locName, cgName)
        End If

    End Sub

    ''' <summary>
    ''' Loads the group from the farm database and shows the ADG calculator modally. curScreen is
    ''' reset afterwards whether or not a dialog was shown.
    ''' </summary>
    Private Sub con_tsmADGCalculator_Click(sender As Object, e As EventArgs) Handles con_tsmADGCalculator.Click

        Dim locName As String = CType(Me.fpCattleInputs.ActiveSheet.Cells(0, Me.selCol).Value, String)
        Dim cgName As String = Me.fpCattleInputs.ActiveSheet.Columns(Me.selCol).Label
        Dim cattle As clsCattle

        If locName <> "" And cgName <> "" Then
            cattle = FarmDB_Get_Cattle(locName, cgName)
            Dim newADGCalc As New frmADG_Calculator(cattle, True)
            newADGCalc.ShowDialog()
        End If

        curScreen = "Cattle Inputs"

    End Sub

    Private Sub tbtnADGCalculator_Click(sender As Object, e As EventArgs)

        Dim locName As String = CType(CType(sender, ButtonItem).Tag, String)
        Dim cgName As String = CType(sender, ButtonItem).Text
        Dim cattle As clsCattle

        If locName <> "" And cgName <> "" Then
            cattle = FarmDB_Get_Cattle(locName, cgName)
            Dim newADGCalc As New frmADG_Calculator(cattle, True)
            newADGCalc.ShowDialog()
        End If

        curScreen = "Cattle Inputs"

    End Sub

    ''' <summary>
    ''' Runs the beef milk calculator on the selected group and shows its four estimates. If the
    ''' user accepts, it records an edit only for each value that differs from the group's current
    ''' value.
    ''' </summary>
    Private Sub con_tsmMilkCalculator_Click(sender As Object, e As EventArgs) Handles con_tsmMilkCalculator.Click

        Dim locName As String = CType(Me.fpCattleInputs.ActiveSheet.Cells(0, Me.selCol).Value, String)
        Dim cgName As String = Me.fpCattleInputs.ActiveSheet.Columns(Me.selCol).Label
        Dim cattle As clsCattle
        Dim estCBW, estMilkProduction, estMilkFat, estMilkProtein As Single
        Dim msg, estCBWStr, estMilkProductionStr, estMilkFatStr, estMilkProteinStr As String
        Dim response As MsgBoxResult

        If locName <> "" And cgName <> "" Then

            'Run beef milk calculator
            cattle = New clsCattle(FarmDB_Get_Cattle(locName, cgName), "N/A", True)
            ' The four est* variables are filled through the call's arguments and are read back
            ' below.
            cattle.Run_BeefMilk_Calculator(estCBW, estMilkProduction, estMilkFat, estMilkProtein)

            'Set up msg and ask user
            estCBWStr = Format(DisplayWeight(estCBW), "0") & " "
            ' Weights pass through DisplayWeight and get kg or lbs according to the Metric
            ' setting. Fat and protein are shown as two-decimal percentages, so an estimated fat
            ' of 4.1 appears as "4.10%".
            estMilkProductionStr = Format(DisplayWeight(estMilkProduction), "0.0") & " "
            estMilkFatStr = Format(estMilkFat, "0.00") & "%"
            estMilkProteinStr = Format(estMilkProtein, "0.00") & "%"

            If My.Settings.Metric = True Then
                estCBWStr = estCBWStr & RM.GetString("kg")
                estMilkProductionStr = estMilkProductionStr & RM.GetString("kg")
            Else
                estCBWStr = estCBWStr & RM.GetString("lbs")
                estMilkProductionStr = estMilkProductionStr & RM.GetString("lbs")
            End If

            msg = RM.GetString("The Beef Milk Calculator has computed the following estimates:") & vbCrLf & vbCrLf & _
                  vbTab & RM.GetString("Expected Calf Birth Weight:") & "  " & estCBWStr & vbCrLf & _
                  vbTab & RM.GetString("Milk Production (Breed Based):") & "  " & estMilkProductionStr & vbCrLf & _
                  vbTab & RM.GetString("Milk Fat:") & "  " & estMilkFatStr & vbCrLf & _
                  vbTab & RM.GetString("Milk True Protein:") & "  " & estMilkProteinStr & vbCrLf & vbCrLf & _
                  RM.GetString("Do you want to set current inputs to these values?")

            ' Only a Yes answer applies the estimates. No leaves the group unchanged.
            response = MsgBox(msg, vbYesNo, RM.GetString("Accept Beef Milk Calculator Estimates?"))

            If response = vbYes Then

                'Changes desired, so process them
                Dim cbw, milkProduction, milkFat, milkProtein As Single

                ' Comparisons use the raw estimates, not the display strings, so the unit setting
                ' does not affect which fields are edited. If, for example, only the milk fat
                ' differs, exactly one edit is recorded.
                cbw = cattle.CBW
                milkProduction = cattle.MilkProduction
                milkFat = cattle.MilkFat
                milkProtein = cattle.MilkProtein

                If estCBW <> cbw Then
                    Try
                        ' Each edit passes the field name, the old value and the new value. A
                        ' failure is rethrown as an ApplicationException that keeps only the
                        ' message, so the original exception type and stack trace are lost and any
                        ' remaining edits are not attempted.
                        Action__Edit_Cattle(locName, cgName, "Calf Birth Weight (kg)", cbw, estCBW, Action_Caller.Cattle_Screen, True)
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try
                End If

                If estMilkProduction <> milkProduction Then
                    Try
                        Action__Edit_Cattle(locName, cgName, "Milk Production (kg/day)", milkProduction, estMilkProduction, Action_Caller.Cattle_Screen, True)
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try
                End If

                If estMilkFat <> milkFat Then
                    Try
                        Action__Edit_Cattle(locName, cgName, "Milk Fat", milkFat, estMilkFat, Action_Caller.Cattle_Screen, True)
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try
                End If

                If estMilkProtein <> milkProtein Then
                    Try
                        Action__Edit_Cattle(locName, cgName, "Milk True Protein", milkProtein, estMilkProtein, Action_Caller.Cattle_Screen, True)
                    Catch ex As Exception
                        Throw New ApplicationException(ex.Message)
                    End Try
                End If

                ' Called once, after all accepted edits, rather than after each field.
                Re_Set_Up_Cattle(locName, cgName, "", "")
            End If
        End If

        curScreen = "Cattle Inputs"

    End Sub

    Private Sub tbtnWaterSources_Click(sender As Object, e As EventArgs) Handles tbtnWaterSources.Click

        Show_Water_Sources_Screen()

    End Sub
    Private Sub tbtnCattleNotes_Click(sender As Object, e As EventArgs) Handles tbtnCattleNotes.Click

        ' The notes screen is shown before SetUp_Cattle_Notes fills it.
        Show_Cattle_Notes_Screen(True)
        SetUp_Cattle_Notes()

    End Sub
#End Region

#Region "Form Events"

    ''' <summary>
    ''' curScreen records which screen is in front, so it is set again each time this form regains
    ''' focus.
    ''' </summary>
    Private Sub frmCattleInputs_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        curScreen = "Cattle Inputs"

    End Sub

    ''' <summary>
    ''' Starts group creation automatically only when locations exist, none has any cattle group,
    ''' and exactly one location exists. With one empty location, Cattle_Create runs for that
    ''' location. With two empty locations, or with no locations at all, nothing happens.
    ''' </summary>
    Private Sub frmCattleInputs_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Dim cgFound As Boolean = False

        'Is the "Add Cattle Group" option needed
        If Farm.Locations.Count > 0 Then
            For thisLoc As Integer = 0 To Farm.Locations.Count - 1
                If Farm.Locations(thisLoc).Cattle_Groups.Count > 0 Then
                    cgFound = True
                    Exit For
                End If
            Next

            'Run automatically - only location and no cattle groups
            If cgFound = False Then
                If Farm.Locations.Count = 1 Then
                    Dim locName As String = Farm.Location_Names(0)
                    Cattle_Create(locName)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Redoes the spreadsheet layout for the new size. Maximizing also reaches this path through
    ''' the size change made in the Resize handler.
    ''' </summary>
    Private Sub frmCattleInputs_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

        SetUp_Cattle_Inputs_Excess_Rows()
        AppearanceFunctions.ExtendColumn(Me.fpCattleInputs, 999, 0, False)
        Color_Rows(Me.fpCattleInputs.ActiveSheet)

    End Sub

    ''' <summary>
    ''' Clears the Cattle_Screen reference to this form once it has closed. Any exception from the
    ''' assignment is ignored.
    ''' </summary>
    Private Sub frmCattleInputs_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try
            Cattle_Screen = Nothing
        Catch ex As Exception
            'Do Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Saves window state here as well as location and size, so the next opening can restore all
    ''' three.
    ''' </summary>
    Private Sub frmCattleInputs_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'Save location and size for next time screen loads
        My.Settings.Cattle_Screen_Location = Me.Location
        My.Settings.Cattle_Screen_Size = Me.Size
        My.Settings.Cattle_Screen_Window_State = Me.WindowState
        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' A maximize is turned into a normal window at (0,0) sized by AppearanceFunctions.MaxSize, so
    ''' the form never stays in the Maximized state. Setting WindowState to Normal raises Resize
    ''' again, but that pass sees Normal and does nothing, so there is no loop.
    ''' </summary>
    Private Sub frmCattleInputs_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        If Me.WindowState = FormWindowState.Maximized Then

            ' Layout is suspended so that the state, location and size changes are applied
            ' together when ResumeLayout runs.
            Me.SuspendLayout()

            'Set new screen size (once...)
            Me.WindowState = FormWindowState.Normal
            Me.Location = New Point(0, 0)
            Me.Size = AppearanceFunctions.MaxSize()

            Me.ResumeLayout(True)

            ' The spreadsheet layout is redone after the size is final, matching the SizeChanged
            ' handler.
            SetUp_Cattle_Inputs_Excess_Rows()
            AppearanceFunctions.ExtendColumn(Me.fpCattleInputs, 999, 0, False)

            Color_Rows(Me.fpCattleInputs.ActiveSheet)

        End If

    End Sub

#End Region

End Class
