Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Works out a group's average daily gain from a start weight, an end weight and the days between
''' them (by default the group's period-in and period-out weights and days in period), and on
''' Apply stores it as the group's ADG through Action__Edit_Cattle, with the gain method set to
''' Use Inputted ADG as the cattle screen asks before ADG can be typed.
''' </summary>
Public Class frmADG_Calculator

    Private C As clsCattle

    Public Sub New(ByVal C As clsCattle, ByVal IsCattle As Boolean)
        InitializeComponent()
        Me.C = C
        Me.Text = RM.GetString("ADG Calculator") & " - " & C.Location & "." & C.Name
        lblStartWeight.Text = RM.GetString("Start Weight") & " (" & kgORlbs() & ")"
        lblEndWeight.Text = RM.GetString("End Weight") & " (" & kgORlbs() & ")"
        lblDays.Text = RM.GetString("Days")
        btnApply.Text = RM.GetString("Apply")
        btnCancel.Text = RM.GetString("Cancel")
        nudStartWeight.Value = CDec(Math.Min(Math.Max(DisplayWeight(C.PeriodInSBW), 0), 5000))
        nudEndWeight.Value = CDec(Math.Min(Math.Max(DisplayWeight(C.PeriodOutSBW), 0), 5000))
        nudDays.Value = CDec(Math.Min(Math.Max(C.DaysInPeriod, 1), 1000))
        Show_ADG()
    End Sub

    ''' <summary>
    ''' ADG in kg/day, from weights entered in display units.
    ''' </summary>
    Private Function ADG() As Single
        Return (RetrieveWeight(CSng(nudEndWeight.Value)) - RetrieveWeight(CSng(nudStartWeight.Value))) / CSng(nudDays.Value)
    End Function

    Private Sub Show_ADG()
        lblADG.Text = RM.GetString("ADG") & ":  " & Format(DisplayWeight(ADG()), "0.00") & " " & kgORlbs() & "/" & RM.GetString("day")
    End Sub

    Private Sub Values_Changed(sender As Object, e As EventArgs) Handles nudStartWeight.ValueChanged, nudEndWeight.ValueChanged, nudDays.ValueChanged
        If Not IsNothing(C) Then Show_ADG()
    End Sub

    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        If ADG() < 0 Then
            MsgBox(RM.GetString("The end weight must not be below the start weight."), MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If
        If C.HowToComputeGain <> "Use Inputted ADG" Then Action__Edit_Cattle(C.Location, C.Name, "How To Compute Gain?", C.HowToComputeGain, "Use Inputted ADG", Action_Caller.ADG_Calculator)
        Action__Edit_Cattle(C.Location, C.Name, "ADG", C.ADG, ADG(), Action_Caller.ADG_Calculator)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
