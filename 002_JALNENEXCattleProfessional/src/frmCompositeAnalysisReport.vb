Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Options for the mix (composite) analysis report: which sections to show, the as-fed batch the
''' amounts are scaled to, decimals and the feed sort. Create builds the report through
''' Composite_Analysis_Report, which shows it in its own preview window.
''' </summary>
Public Class frmCompositeAnalysisReport
    Inherits frmReportOptions

    Private Comp As clsComposite

    Public Sub New(ByVal Comp As clsComposite)
        InitializeComponent()
        Me.Comp = Comp
    End Sub

    Public Sub SetUp()
        Me.Text = RM.GetString("Mix Analysis Report") & "  (" & Comp.Name & ")"
        chkFeeds.Text = RM.GetString("Show Mix Feeds")
        chkAnalysis.Text = RM.GetString("Show Mix Analysis")
        chkNotes.Text = RM.GetString("Show Notes")
        chkSourceIDs.Text = RM.GetString("Show Source IDs")
        chkCosts.Text = RM.GetString("Show Costs")
        lblAFAmt.Text = RM.GetString("Batch Size As-Fed") & " (" & kgORlbs() & ")"
        lblDecimals.Text = RM.GetString("Decimal Places")
        lblSortBy.Text = RM.GetString("Sort By")
        lblOrderBy.Text = RM.GetString("Order")
        Fill_Sort(cboSortBy, cboOrderBy)
    End Sub

    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        Me.Cursor = Cursors.WaitCursor
        Composite_Analysis_Report(Comp, CInt(nudDecimals.Value), chkSourceIDs.Checked, chkCosts.Checked, CSng(nudAFAmt.Value), _
                                  cboSortBy.Text, cboOrderBy.Text, chkFeeds.Checked, chkAnalysis.Checked, chkNotes.Checked)
        Me.Cursor = Cursors.Default
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
