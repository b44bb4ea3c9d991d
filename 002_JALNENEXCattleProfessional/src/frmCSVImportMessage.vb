''' <summary>
''' Asked for each import value outside its allowed range (lblValue names it): Skip leaves the value
''' out and goes on (skip is True), Stop ends the import. The caller clears skip after reading it.
''' </summary>
Public Class frmCSVImportMessage

    Public skip As Boolean = False

    Public Sub New()
        InitializeComponent()
        Me.Text = RM.GetString("Import Value Out of Range")
        btnSkip.Text = RM.GetString("Skip")
        btnStop.Text = RM.GetString("Stop")
    End Sub

    Private Sub btnSkip_Click(sender As Object, e As EventArgs) Handles btnSkip.Click
        skip = True
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnStop_Click(sender As Object, e As EventArgs) Handles btnStop.Click
        skip = False
    End Sub

End Class
