Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Works out a feed's CHO-B3 kd (%/hr) from in vitro NDF digestibilities: either from lignin
''' and one digestibility at a given number of hours, or (with uNDF used for CHO-C) from three
''' digestibilities, at 30, 120 and 240 hours for forages and 12, 72 and 120 hours for other
''' feeds. OK leaves the inputs and the result in the public fields and raises
''' CHO_B3_kd_Inputs_Set; CHO_B3_kd is -1 when it cannot be worked out.
''' </summary>
Public Class frmCHO_B3_kd_Calculator_2

    Public Event CHO_B3_kd_Inputs_Set(ByVal sender As Object, ByVal e As EventArgs)

    Public Fd As clsFeed
    Public uNDF_For_CHO_C As Boolean
    Public CHO_B3_kd As Single = -1
    Public CHO_C_perDM As Single
    Public dNDF_x As Single
    Public dNDF_In_Vitro_Hours As Single
    Public dNDF_12HR As Single
    Public dNDF_30HR As Single
    Public dNDF_72HR As Single
    Public dNDF_120HR As Single
    Public dNDF_240HR As Single

    Private IsForage As Boolean

    Public Sub New(ByVal Fd As clsFeed)
        InitializeComponent()
        Me.Fd = Fd
        IsForage = Fd.Forage > 0

        Text = RM.GetString("CHO-B3 kd Calculator") & " - " & GetSimplestFeedID(Fd.ID)
        radSingle.Text = RM.GetString("From lignin and one in vitro NDF digestibility")
        radTimed.Text = RM.GetString("From three in vitro NDF digestibilities (uNDF used for CHO-C)")
        lblLignin.Text = RM.GetString("Lignin (%DM)") & ":  " & Fd.Lignin.ToString("0.00")
        lblDNDF_x.Text = RM.GetString("NDF digestibility (%NDF)") & ":"
        lblHours.Text = RM.GetString("In vitro hours") & ":"
        ' The three times depend on whether the feed is a forage.
        Dim Hours As Integer() = If(IsForage, New Integer() {30, 120, 240}, New Integer() {12, 72, 120})
        lblT1.Text = RM.GetString("NDF digestibility at") & " " & Hours(0) & " " & RM.GetString("hours (%NDF)") & ":"
        lblT2.Text = RM.GetString("NDF digestibility at") & " " & Hours(1) & " " & RM.GetString("hours (%NDF)") & ":"
        lblT3.Text = RM.GetString("NDF digestibility at") & " " & Hours(2) & " " & RM.GetString("hours (%NDF)") & ":"
        btnCalculate.Text = RM.GetString("Calculate")
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")

        Set_Nud(nudDNDF_x, Fd.dNDF_x)
        Set_Nud(nudHours, Fd.dNDF_In_Vitro_Hours)
        If IsForage Then
            Set_Nud(nudT1, Fd.dNDF_30HR) : Set_Nud(nudT2, Fd.dNDF_120HR) : Set_Nud(nudT3, Fd.dNDF_240HR)
        Else
            Set_Nud(nudT1, Fd.dNDF_12HR) : Set_Nud(nudT2, Fd.dNDF_72HR) : Set_Nud(nudT3, Fd.dNDF_120HR)
        End If
        radTimed.Checked = Fd.uNDF_For_CHO_C
        radSingle.Checked = Not Fd.uNDF_For_CHO_C
        Update_Enabled_Controls()
        lblResult.Text = RM.GetString("CHO-B3 kd (%/hr)") & ":  " & Fd.CHO_B3_kd.ToString("0.00")
    End Sub

    Private Shared Sub Set_Nud(ByVal nud As NumericUpDown, ByVal Value As Single)
        nud.Value = Math.Min(Math.Max(CDec(Value), nud.Minimum), nud.Maximum)
    End Sub

    Private Sub Update_Enabled_Controls()
        nudDNDF_x.Enabled = radSingle.Checked
        nudHours.Enabled = radSingle.Checked
        nudT1.Enabled = radTimed.Checked
        nudT2.Enabled = radTimed.Checked
        nudT3.Enabled = radTimed.Checked
    End Sub

    Private Sub rad_CheckedChanged(sender As Object, e As EventArgs) Handles radSingle.CheckedChanged, radTimed.CheckedChanged
        Update_Enabled_Controls()
    End Sub

    ''' <summary>
    ''' Reads the inputs into the public fields and works out CHO_B3_kd and CHO_C_perDM. Returns
    ''' False, with a message, when the inputs cannot give a kd.
    ''' </summary>
    Private Function Calculate() As Boolean
        uNDF_For_CHO_C = radTimed.Checked
        dNDF_x = CSng(nudDNDF_x.Value)
        dNDF_In_Vitro_Hours = CSng(nudHours.Value)
        If IsForage Then
            dNDF_30HR = CSng(nudT1.Value) : dNDF_120HR = CSng(nudT2.Value) : dNDF_240HR = CSng(nudT3.Value)
        Else
            dNDF_12HR = CSng(nudT1.Value) : dNDF_72HR = CSng(nudT2.Value) : dNDF_120HR = CSng(nudT3.Value)
        End If
        CHO_B3_kd = -1

        If Not uNDF_For_CHO_C Then
            If Fd.Lignin <= 0 OrElse dNDF_x <= 0 OrElse dNDF_In_Vitro_Hours <= My.Settings.dNDF_x_Lag Then
                MsgBox(RM.GetString("The feed's lignin, the NDF digestibility and the in vitro hours (past the lag) must all be above zero."), MsgBoxStyle.Information, Text)
                Return False
            End If
            CHO_B3_kd = Compute_CHO_B3_kd_With_Single_dNDF_Value(Fd.Lignin, dNDF_x, dNDF_In_Vitro_Hours)
            CHO_C_perDM = Fd.CHO_C
        Else
            Dim d1 As Single = CSng(nudT1.Value), d2 As Single = CSng(nudT2.Value), d3 As Single = CSng(nudT3.Value)
            ' Digestibility may not fall with longer incubation.
            If d1 <= 0 OrElse d2 < d1 OrElse d3 < d2 Then
                MsgBox(RM.GetString("The NDF digestibilities must be above zero and may not fall with longer incubation."), MsgBoxStyle.Information, Text)
                Return False
            End If
            If IsForage Then
                CHO_B3_kd = Compute_CHO_B3_kd(30, d1, 120, d2, 240, d3)
            Else
                CHO_B3_kd = Compute_CHO_B3_kd(12, d1, 72, d2, 120, d3)
            End If
            ' The undigested NDF at the last time is the unavailable fibre, as a percent of DM.
            CHO_C_perDM = Fd.NDF - d3 / 100 * Fd.NDF
        End If
        If Single.IsNaN(CHO_B3_kd) OrElse Single.IsInfinity(CHO_B3_kd) Then
            CHO_B3_kd = -1
            MsgBox(RM.GetString("No CHO-B3 kd could be worked out from these values."), MsgBoxStyle.Information, Text)
            Return False
        End If
        lblResult.Text = RM.GetString("CHO-B3 kd (%/hr)") & ":  " & CHO_B3_kd.ToString("0.00")
        Return True
    End Function

    Private Sub btnCalculate_Click(sender As Object, e As EventArgs) Handles btnCalculate.Click
        Calculate()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If Not Calculate() Then Exit Sub
        RaiseEvent CHO_B3_kd_Inputs_Set(Me, EventArgs.Empty)
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class
