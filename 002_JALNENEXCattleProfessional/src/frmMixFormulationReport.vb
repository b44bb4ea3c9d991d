Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Options for the formulation report of a mix fed in a group's ration. The caller sets
''' CompTotalAsFed, the mix's as-fed amount in the ration; Create builds the report through
''' Formulation_Mix_Report, which shows it in its own preview window.
''' </summary>
Public Class frmMixFormulationReport
    Inherits frmReportOptions

    Private C As clsCattle
    Private Comp As clsComposite
    Public CompTotalAsFed As Single

    Public Sub New(ByVal C As clsCattle, ByVal Comp As clsComposite)
        InitializeComponent()
        Me.C = C
        Me.Comp = Comp
    End Sub

    Public Sub SetUp()
        Me.Text = RM.GetString("Mix Formulation Report") & "  (" & Comp.Name & ")"
        chkIngredients.Text = RM.GetString("Show Ingredient Detail")
        chkNutrients.Text = RM.GetString("Show Nutrient Analysis")
        chkNotes.Text = RM.GetString("Show Notes")
        lblAsFed.Text = RM.GetString("As-Fed Amount") & ":  " & Format(CompTotalAsFed, "0.00") & " " & kgORlbs()
        lblDecimals.Text = RM.GetString("Decimal Places")
        lblSortBy.Text = RM.GetString("Sort By")
        lblOrderBy.Text = RM.GetString("Order")
        Fill_Sort(cboSortBy, cboOrderBy)
    End Sub

    Private Sub chkIngredients_CheckedChanged(sender As Object, e As EventArgs) Handles chkIngredients.CheckedChanged
        cboSortBy.Enabled = chkIngredients.Checked
    End Sub

    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        Me.Cursor = Cursors.WaitCursor
        Formulation_Mix_Report(C, Comp, CompTotalAsFed, chkIngredients.Checked, cboSortBy.Text, cboOrderBy.Text, chkNutrients.Checked, CInt(nudDecimals.Value), chkNotes.Checked)
        Me.Cursor = Cursors.Default
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
