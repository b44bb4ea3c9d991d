' Implements the recipe form's handlers for layout, ration output capture and toolbar, plus small
' structures for nutrient ranges, feed cost bounds and composites. Resize and splitter events
' re-run Format_Screen or refit the recipe and output grids, and skip the work while SettingUp is
' true. Output capture works as a chain: Check_Active_Status writes the animal's ACTIVE or PENDING
' state into lblOutputsStatus, and the capture button reads that label before Get_Warnings asks
' the user to confirm. The milk step dialog is kept in a form field so that its change event can
' refresh the recipe screens and the status.
Imports System.Management
Imports System.Windows.Forms
Imports JALNENEX.Cattle_Class_Library
Imports ExpTreeLib
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Overload that takes the feed's descriptive fields: it resolves them to a feed ID with
    ''' GetFeedID and hands off to the ID-based ViewFeedInfo.
    ''' </summary>
    Public Sub ViewFeedInfo(ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String, ByVal FeedLocation As String)
        'This sub looks up the requested feed and displays it in the Feed Information screen

        Dim FeedID As String = GetFeedID(Name, Source, SourceID, Mill_ID)
        ViewFeedInfo(FeedID, FeedLocation)


    End Sub

    Private Sub frmRecipes_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Manage size changed during normal operation...
        If SettingUp Then Exit Sub            'We are setting up the form - not actually resizing it
        ' Layout is suspended while Format_Screen moves the controls, so the form lays out once
        ' when ResumeLayout(True) runs.
        Me.SuspendLayout()
        Format_Screen()
        Me.ResumeLayout(True)
    End Sub

    Private Sub splRation_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles splRation.SplitterMoved
        If SettingUp Then Exit Sub

        ' Column index 7 goes in the list passed to ExtendAllColumns, and column 0 is then handled
        ' separately by ExtendColumn.
        Dim cls As New List(Of Integer)
        cls.Add(7)
        AppearanceFunctions.ExtendAllColumns(fpRecipe, 0, cls, True, True)
        AppearanceFunctions.ExtendColumn(fpRecipe, 0, 0, False)

        ' A zero first column in tlpOutputs means the outputs panel is collapsed, so only the
        ' feedbank feeds are re-laid out.
        If tlpOutputs.ColumnStyles(0).Width = 0 Then
            'New output screen is set at 0 width when minimized.
            Format_Feedbank_Feeds()
        Else
            ' The sheet name is compared with the localized "Ration Outputs" name in the same
            ' grid-safe form. Any other sheet gets ExtendColumn, and the ration outputs sheet gets
            ' ExtendAllColumns keyed on column 0.
            If fpOutputs.ActiveSheet.SheetName <> GetFPSafeString(RM.GetString("Ration Outputs")) Then
                AppearanceFunctions.ExtendColumn(fpOutputs, fpOutputs.ActiveSheet.SheetName, 999)
            Else
                cls.Clear()
                cls.Add(0)
                AppearanceFunctions.ExtendAllColumns(fpOutputs, 0, cls, False, True)
            End If
        End If
    End Sub

    Private Sub splRation_SizeChanged(sender As Object, e As EventArgs) Handles splRation.SizeChanged
    End Sub

    Private Sub frmRecipes_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'This sub causes the window to take up the entire useable screen and resizes the controls on this form to fit.

        If Me.WindowState <> FormWindowState.Maximized Then Exit Sub

        Me.SuspendLayout()
        ' A maximized form is switched back to Normal and sized to AppearanceFunctions.MaxSize at
        ' the origin, so it fills that area without staying Maximized. The Resize this raises
        ' returns at once because the state is no longer Maximized.
        Me.WindowState = FormWindowState.Normal

        Me.Location = New Point(0, 0)
        Dim mySize As Size = AppearanceFunctions.MaxSize
        Me.Size = mySize


        Format_Screen()
        Me.ResumeLayout(True)

    End Sub

    Private Sub btnOutputs_Capture_Click(sender As Object, e As EventArgs) Handles btnOutputs_Capture.Click
        If IsNothing(workingC) Then Exit Sub
        ' Capture goes ahead only when the status label, written by Check_Active_Status, shows
        ' PENDING. An ACTIVE or "No Connection" status blocks it.
        If Not lblOutputsStatus.Text.Contains(RM.GetString("PENDING")) Then Exit Sub

        Dim AbleToCapture As Boolean = False

        Dim SummaryList As List(Of String) = Get_Warnings()
        Dim MSG As String
        If SummaryList.Count = 0 Then
            AbleToCapture = True
        Else
            ' One warning takes the singular heading, and several are listed one per tab-indented
            ' line.
            If SummaryList.Count = 1 Then
                MSG = RM.GetString("This ration raises the following warning:") & vbNewLine & vbNewLine &
                   vbTab & SummaryList(0) & vbNewLine & vbNewLine
            Else
                MSG = RM.GetString("This ration raises the following warnings:") & vbNewLine & vbNewLine
                For Each s As String In SummaryList
                    MSG &= vbTab & s & vbNewLine
                Next
                MSG &= vbNewLine
            End If
            MSG &= RM.GetString("Do you wish to continue?")
            ' DefaultButton2 makes Cancel the default, so pressing Enter does not capture a ration
            ' that raised warnings.
            If MsgBox(MSG, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.OkCancel + MsgBoxStyle.Question, RM.GetString("Warnings Raised")) = MsgBoxResult.Ok Then
                AbleToCapture = True
            Else
                AbleToCapture = False
            End If
        End If
        If AbleToCapture Then
            Capture_Outputs(workingC, Outputs_CN)

            'Update the display
            Check_Active_Status()
        End If

    End Sub

    Public Function Get_Warnings() As List(Of String)
        'Returns a list of warnings (values outside of the ranges set for that ration output type)

        Dim Summary As New List(Of String)
        ' An empty list is returned when there is no animal, no dry matter fed, or no outputs. The
        ' caller treats an empty list as no warnings.
        If workingC Is Nothing Then Return Summary

        If workingC.TotalDMFed <= 0 Then Return Summary
        If workingC.RecipeOutputs.Count <= 0 Then Return Summary

        For i As Integer = 0 To workingC.RecipeOutputs.Count - 1
            Dim RO As RationOutput = workingC.RecipeOutputs(i)
            Dim VarName As String = RO.Output
            Dim LabelName As String = Get_Ration_Output_Label(workingC, VarName)
            Dim VarMin As Single = RO.MinVal
            Dim VarMax As Single = RO.MaxVal
            Dim VarValue As Single = Get_Ration_Output_Value(VarName, workingC)

            ' Only outputs flagged with Warning are checked. For the others the value and limits
            ' are computed but not used.
            If RO.Warning Then
                With workingC
                    ' For "ME Prod" and "MP Prod", MinVal and MaxVal are percentages of the
                    ' target, which is milk production for lactating animal types and ADG for the
                    ' rest. Example: MinVal 90, MaxVal 110, with displayed milk production 30,
                    ' gives limits 27 and 33.
                    If VarName = "ME Prod" Then
                        If .AnimalType.Contains("Lactating") Then
                            VarValue = DisplayWeight(.ME_AllowableMilk)
                            VarMin = (RO.MinVal / 100) * DisplayWeight(.MilkProduction)
                            VarMax = (RO.MaxVal / 100) * DisplayWeight(.MilkProduction)
                        Else
                            VarValue = DisplayWeight(.ME_AllowableGain)
                            VarMin = (RO.MinVal / 100) * DisplayWeight(.ADG)
                            VarMax = (RO.MaxVal / 100) * DisplayWeight(.ADG)
                        End If
                    End If
                    If VarName = "MP Prod" Then
                        If .AnimalType.Contains("Lactating") Then
                            VarValue = DisplayWeight(.MP_AllowableMilk)
                            VarMin = (RO.MinVal / 100) * DisplayWeight(.MilkProduction)
                            VarMax = (RO.MaxVal / 100) * DisplayWeight(.MilkProduction)
                        Else
                            VarValue = DisplayWeight(.MP_AllowableGain)
                            VarMin = (RO.MinVal / 100) * DisplayWeight(.ADG)
                            VarMax = (RO.MaxVal / 100) * DisplayWeight(.ADG)
                        End If
                    End If
                End With

                ' Values equal to a limit raise no warning. Continuing the example, an allowable
                ' milk of 25 gives "label:  25.00 < 27.000", with the value shown to two decimals
                ' and the limit to three.
                If VarValue < VarMin Then
                    Summary.Add(LabelName & ":  " & Format(VarValue, "0.00") & " < " & Format(VarMin, "0.000"))
                ElseIf VarValue > VarMax Then
                    Summary.Add(LabelName & ":  " & Format(VarValue, "0.00") & " > " & Format(VarMax, "0.000"))
                End If
            End If
        Next i

        Return Summary

    End Function


    Public Sub Check_Active_Status()
        'This function displays whether or not a cattle is active and allows the user to capture this screen's values.

        If My.Settings.Show_Outputs_Capture = False Then Exit Sub           'Skip this entire function if it is not enabled.

        ' With no animal loaded, the capture row is collapsed to zero height and the button is
        ' disabled. Otherwise the row is shown at 50.
        If IsNothing(workingC) Then
            btnOutputs_Capture.Enabled = False
            tlpRecipe.RowStyles(2).Height = 0           'Hide this row
            Exit Sub
        End If

        btnOutputs_Capture.Enabled = True
        tlpRecipe.RowStyles(2).Height = 50

        ' LastActiveDate starts at 1/1/1900, so only a later date returned by Is_Cattle_Active is
        ' shown. Otherwise "NONE" is displayed.
        Dim LastActiveDate As DateTime = #1/1/1900#
        Dim Active As Boolean = Is_Cattle_Active(workingC, LastActiveDate)

        Dim NoConnection As Boolean
        ' The 7/7/1907 value is a sentinel date, checked ahead of the active flag.
        If LastActiveDate = #7/7/1907# Then
            NoConnection = True 'We couldn't connect to the cloud.
        Else
            NoConnection = False
        End If

        Dim MSG As String

        If Not NoConnection Then
            If Active Then
                MSG = workingC.Name & ":  " & RM.GetString("ACTIVE") & vbNewLine & vbNewLine
            Else
                MSG = workingC.Name & ":  " & RM.GetString("PENDING") & vbNewLine & vbNewLine
            End If
            If LastActiveDate > #1/1/1900# Then
                MSG &= RM.GetString("Last Active Date:") & "  " & LastActiveDate.ToShortDateString
            Else
                MSG &= RM.GetString("Last Active Date:") & "  " & RM.GetString("None").ToUpper
            End If
        Else
            MSG = workingC.Name & ":  " & RM.GetString("No Connection")
        End If


        lblOutputsStatus.Text = MSG

    End Sub

    Private Sub con_tsmSetMilkStepVariables_Click(sender As Object, e As EventArgs) Handles con_tsmSetMilkStepVariables.Click
        'Launched from the context menu on both the Feedsheet and Ration screens...

        'Launch the dialog
        Dim ThisLocation As String = workingC.Location
        Dim ThisAnimalName As String = workingC.Name
        Dim ThisCurRecipeName As String = workingC.RecipeName
        Dim feedlist As New List(Of String)
        Dim CurMilkProduction As Single = workingC.MilkProduction

        ' The recipe's feed IDs are collected in order, by index, for the dialog.
        If workingC.Ration.Recipe.Feeds.Count > 0 Then
            For i As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1          'Get a list of Feeds for this recipe
                feedlist.Add(workingC.Ration.Recipe.FeedID(i))
            Next
        End If

        ' Assigning the form-level field connects the dialog's Milk_Production_Changed event to
        ' the handler below. SetUp runs before the modal ShowDialog.
        dlgMilkStepVariables = New frmMilkStepVariables(ThisLocation, ThisAnimalName, ThisCurRecipeName, feedlist, CurMilkProduction)
        dlgMilkStepVariables.SetUp()
        dlgMilkStepVariables.ShowDialog()

    End Sub

    Private Sub dlgMilkStepVariables_Milk_Production_Changed(sender As Object, e As EventArgs) Handles dlgMilkStepVariables.Milk_Production_Changed
        ' The current screen is reprocessed first, so the other recipe screens and the status see
        ' the new milk production.
        Process_Screen_Actions()

        'Update the other ration screen
        Call mod_ProgramOperations.Update_Recipe_Screens(Me.Recipe_Screen_ID, "", "")

        'Update the display
        Check_Active_Status()

    End Sub

    Private Sub tbtnUp_Click(sender As Object, e As EventArgs) Handles tbtnUp.Click
        ' The toolbar choice is saved in settings, and only one of the up and down buttons stays
        ' visible at a time.
        My.Settings.Recipes_Show_Toolbar = False
        My.Settings.Save()
        Me.barRecipes.Visible = False
        Me.tbtnDown.Visible = True
        Me.tbtnUp.Visible = False
    End Sub

    Private Sub tbtnDown_Click(sender As Object, e As EventArgs) Handles tbtnDown.Click
        My.Settings.Recipes_Show_Toolbar = True
        My.Settings.Save()
        Me.barRecipes.Visible = True
        ' When the bar is shown again, its image size is reset and the layout recalculated, and
        ' then each item is stretched.
        Me.barRecipes.ImageSize = DevComponents.DotNetBar.eBarImageSize.Medium
        Me.barRecipes.RecalcLayout()
        For index = 0 To Me.barRecipes.Items.Count - 1
            barRecipes.Items(index).Stretch = True
        Next
        Me.tbtnUp.Visible = True
        Me.tbtnDown.Visible = False
    End Sub
    Private Sub LL_DefinePrintOptions(ByVal sender As Object, ByVal e As System.EventArgs) Handles LL.DefinePrintOptions
        ' Print and export is limited to PDF, preview, RTF, XLS and DOCX.
        LL.Core.LlSetOptionString(combit.ListLabel25.LlOptionString.ExportsAllowed, "PDF;PRV;RTF;XLS;DOCX")
    End Sub

    Private Sub BtnRobotFeeding_Click(sender As Object, e As EventArgs) Handles tbtnRobotFeeding.Click
        Dim dlg As New frmRobot_Feeding
        ' The dialog receives the selected animal and recipe indexes, so it opens on the same
        ' selections. It is disposed once the modal call returns.
        dlg.CattleOpenIndex = cboFedTo.SelectedIndex
        dlg.RecipeOpenIndex = cboRecipe.SelectedIndex
        dlg.ShowDialog()
        dlg.Dispose()
    End Sub
End Class

''' <summary>
''' Holds a named nutrient's hard range (Min and Max) and its preferred range (SafeMin and SafeMax),
''' and scores a value against them.
''' </summary>
Public Structure palNC
    Dim Name As String
    Dim Min As Double
    Dim Max As Double
    Dim SafeMin As Double
    Dim SafeMax As Double

    ''' <summary>
    ''' Returns 1 inside the safe range. Outside it, the score is 1 minus the deviation relative to
    ''' the nearer safe bound, clamped to the range 0 to 0.99. Example: SafeMin 10, SafeMax 20 and
    ''' value 8 give a deviation of 0.2 and a score of 0.8, and value 20.1 gives 0.995, which is
    ''' capped to 0.99.
    ''' </summary>
    Public Function GetReward(curValue As Single) As Double
        Dim Deviation As Single = -1
        Dim Outof1 As Single
        If curValue >= SafeMin And curValue <= SafeMax Then
            Outof1 = 1
        Else
            If curValue < SafeMin Then
                Deviation = (SafeMin - curValue) / (SafeMin)
            ElseIf curValue > SafeMax Then
                Deviation = (curValue - SafeMax) / (SafeMax)
            End If

            Outof1 = 1 - Deviation
            If Outof1 < 0 Then Outof1 = 0
            If Outof1 > 0.99 Then Outof1 = 0.99
        End If

        Return Outof1

    End Function
    ''' <summary>
    ''' Returns the absolute distance outside Min and Max, or 0 inside them. Example: Min 5, Max 10
    ''' and value 12 give 2.
    ''' </summary>
    Public Function GetDeviation(curValue As Single) As Double
        Dim Deviation As Single = -1
        If curValue >= Min And curValue <= Max Then
            Deviation = 0
        Else
            If curValue < Min Then
                Deviation = (Min - curValue)
            ElseIf curValue > Max Then
                Deviation = (curValue - Max)
            End If
        End If

        Return Deviation
    End Function
End Structure
''' <summary>
''' Holds a feed's cost with its lower and upper bounds, plus a selection flag.
''' </summary>
Public Structure palFC
    Dim FeedID As String
    Dim Cost As Double
    Dim Min As Double
    Dim Max As Double
    Dim _Selected As Boolean
    Public Property Selected As Boolean
        Get
            Return _Selected
        End Get
        Set(value As Boolean)
            _Selected = value
            ' Deselecting a feed resets Min and Max to Nothing, which is 0 for a Double. A feed
            ' that is selected again starts with zero bounds.
            If Not value Then
                Min = Nothing
                Max = Nothing
            End If
        End Set
    End Property
End Structure

''' <summary>
''' Records a composite's ID, notes and feed IDs in a new list of its own. Later changes to the feed
''' list of the clsComposite do not alter this list.
''' </summary>
Public Structure UnmixedComposite
    Public CompID As String
    Public FeedIDs As List(Of String)
    Public Notes As String
    Public Sub New(Comp As clsComposite)
        CompID = Comp.ID
        FeedIDs = New List(Of String)
        If Comp.Feeds.Count > 0 Then
            For i As Integer = 0 To Comp.Feeds.Count - 1
                FeedIDs.Add(Comp.FeedID(i))
            Next
        End If
        Notes = Comp.Notes
    End Sub
End Structure

''' <summary>
''' Pairs a composite with an as-fed amount. Both constructors build a new clsComposite from the one
''' given instead of storing the passed reference.
''' </summary>
Public Structure Comp_w_AFamt
    Public Comp As clsComposite
    Public AFamt As Single
    Public Sub New(Comp As clsComposite, AFamt As Single)
        Me.Comp = New clsComposite(Comp)
        Me.AFamt = AFamt
    End Sub
    Public Sub New(C As Comp_w_AFamt)
        Me.Comp = New clsComposite(C.Comp)
        Me.AFamt = C.AFamt
    End Sub

End Structure
