Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Sets a mix's default ration amount for each class of animal (lactating dairy cows,
''' lactating beef cows, dry cows, replacement heifers, growing/finishing cattle and dual
''' purpose). OK stores each changed amount through Action__Edit_Feed and in the mix.
''' </summary>
Public Class frmComposites_DefaultAmounts

    Private Comp As clsComposite
    ''' <summary>
    ''' Each name matches by position the control in Amounts and the value in Values, and names both
    ''' the edited variable and the property set on the mix, so all three lists must keep the same
    ''' order.
    ''' </summary>
    Private Variables As String() = {"LDC_DefaultAmt", "LBC_DefaultAmt", "DC_DefaultAmt", "RH_DefaultAmt", "GF_DefaultAmt", "DP_DefaultAmt"}
    Private Amounts As NumericUpDown()
    Private orgAmounts As New List(Of Decimal)

    Public Sub New(ByVal Comp As clsComposite)
        InitializeComponent()
        Me.Comp = Comp
        Amounts = {nudLDC, nudLBC, nudDC, nudRH, nudGF, nudDP}

        Text = RM.GetString("Default Amounts") & " - " & GetSimplestFeedID(Comp.ID)
        Dim Units As String = " (" & kgORlbs() & "):"
        lblLDC.Text = RM.GetString("Lactating Dairy Cow") & Units
        lblLBC.Text = RM.GetString("Lactating Beef Cow") & Units
        lblDC.Text = RM.GetString("Dry Cow") & Units
        lblRH.Text = RM.GetString("Replacement Heifer") & Units
        lblGF.Text = RM.GetString("Growing/Finishing") & Units
        lblDP.Text = RM.GetString("Dual Purpose") & Units
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")

        Dim Values As Single() = {Comp.LDC_DefaultAmt, Comp.LBC_DefaultAmt, Comp.DC_DefaultAmt, Comp.RH_DefaultAmt, Comp.GF_DefaultAmt, Comp.DP_DefaultAmt}
        For i As Integer = 0 To Amounts.Length - 1
            ' The stored amount is shown in display units, rounded to two places, then clamped
            ' into the control's range, which NumericUpDown requires; for example, 12.345 becomes
            ' 12.34, since Math.Round sends midpoints to the even digit.
            Dim v As Decimal = Math.Round(CDec(DisplayWeight(Values(i))), 2)
            Amounts(i).Value = Math.Min(Math.Max(v, Amounts(i).Minimum), Amounts(i).Maximum)
            ' Recorded after clamping, so an untouched clamped value counts as unchanged and is
            ' not saved.
            orgAmounts.Add(Amounts(i).Value)
        Next
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        For i As Integer = 0 To Amounts.Length - 1
            ' Only changed amounts are saved, each sending its old and new values.
            If Amounts(i).Value <> orgAmounts(i) Then
                ' Action__Edit_Feed takes the amounts in display units.
                Action__Edit_Feed("Farm", Comp.Name, Comp.Source, Comp.SourceID, Comp.Mill_ID, Variables(i), CSng(orgAmounts(i)), CSng(Amounts(i).Value),
                                  Action_Caller.Composites_Screen, 100, True, True)
                ' Sets the mix property named by the variable, converting the display amount back
                ' with RetrieveWeight.
                CallByName(Comp, Variables(i), CallType.Let, RetrieveWeight(CSng(Amounts(i).Value)))
            End If
        Next
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Closes without storing any change.
        Close()
    End Sub

End Class
