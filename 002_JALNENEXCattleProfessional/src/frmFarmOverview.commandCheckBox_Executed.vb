Partial Public Class frmFarmOverview
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Values of the selected feed kept for comparison while its protein and fibre values are
    ''' edited.
    ''' </summary>
    Private curCP, curSP, curNDF As Single

    ''' <summary>
    ''' Width of the value panel, by which the form grows and shrinks when the panel is shown or
    ''' hidden.
    ''' </summary>
    Private splPanel2Width As Integer

    ''' <summary>
    ''' The "don't show this message again" box of the mix price confirmations turns them off (or
    ''' back on).
    ''' </summary>
    Private Sub commandCheckBox_Executed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles commandCheckBox.Executed
        My.Settings.Confirm_Composite_IWP_Change = Not commandCheckBox.Checked
        My.Settings.Save()
    End Sub

End Class
