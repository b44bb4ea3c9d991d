Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Picks the nutrients whose feed contributions are reported for a group's ration. The names are
''' the ones clsCattle.Get_Nutrient_Contributions knows; Create builds the report through
''' Create_Nutrient_Contributions_Report, which advances ProgressBar while it builds.
''' </summary>
Public Class frmNutrientContributionsReport
    Inherits frmReportOptions

    ''' <summary>
    ''' The group whose ration is reported; btnCreate_Click hands it to the report code.
    ''' </summary>
    Private C As clsCattle

    ''' <summary>
    ''' clbNutrients lists these in the same order, and btnCreate_Click maps a checked index back to
    ''' this array, so the two must stay aligned.
    ''' </summary>
    Private ReadOnly NutrientNames() As String = {"Cost", "ME", "MP", "CP (%)", "RDP", "SP", "NDF", "ADF", "peNDF", "NFC", "Starch", "Sugar", _
        "Sol. Fiber", "EE", "Ash", "Ca (g)", "P (g)", "Mg (g)", "K (g)", "S (g)", "Na (g)", "Cl (g)", "Fe (mg)", "Zn (mg)", "Cu (mg)", _
        "Mn (mg)", "Se (mg)", "Co (mg)", "I (mg)", "Vit-A (KIU)", "Vit-D (KIU)", "Vit-E (IU)", "MET (g)", "LYS (g)", "EAA (g)"}

    Public Sub New(ByVal C As clsCattle)
        InitializeComponent()
        Me.C = C
        Me.Text = RM.GetString("Nutrient Contributions Report") & "  (" & C.Name & ")"
        lblNutrients.Text = RM.GetString("Nutrients")
        chkCharts.Text = RM.GetString("Add Charts")
        chkLandscape.Text = RM.GetString("Landscape")
        ' Item i's text is the translation of NutrientNames(i).
        For Each N As String In NutrientNames
            clbNutrients.Items.Add(RM.GetString(N))
        Next
    End Sub

    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        Dim Labels As New List(Of String)
        Dim Names As New List(Of String)
        ' Example: checking items 1 and 3 gives Labels holding the translations of "ME" and "CP
        ' (%)", and Names holding "ME" and "CP (%)".
        For Each i As Integer In clbNutrients.CheckedIndices
            Labels.Add(CStr(clbNutrients.Items(i)))
            Names.Add(NutrientNames(i))
        Next
        If Names.Count = 0 Then
            MsgBox(RM.GetString("Please select at least one nutrient."), MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Create_Nutrient_Contributions_Report(C, Labels, Names, chkCharts.Checked, chkLandscape.Checked)
        Me.Cursor = Cursors.Default
        ' The bar is hidden once the report has been built, before the window closes.
        ProgressBar.Visible = False
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
