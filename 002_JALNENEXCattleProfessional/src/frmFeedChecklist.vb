''' <summary>
''' The grid that the reconcile and unused feed dialogs share: a note, one row per feed with a
''' check box in the first column, Select All (shown by the dialogs that offer it), and the
''' dialog's action button (btnOK) beside Close.
''' </summary>
Public Class frmFeedChecklist

    ''' <summary>
    ''' Sets the window's texts (looked up in RM) and the grid's columns: the check box, then a
    ''' read-only column for each header, the first (the feed) a wide one.
    ''' </summary>
    Protected Sub Start_List(ByVal Title As String, ByVal Info As String, ByVal OK As String, ByVal Close As String, ByVal ParamArray Headers() As String)
        Me.Text = RM.GetString(Title)
        lblInfo.Text = RM.GetString(Info)
        btnOK.Text = RM.GetString(OK)
        btnClose.Text = RM.GetString(Close)
        btnAll.Text = RM.GetString("Select All")
        dgvFeeds.Columns.Add(New DataGridViewCheckBoxColumn With {.HeaderText = "", .Width = 30})
        For Each H As String In Headers
            dgvFeeds.Columns(dgvFeeds.Columns.Add(H, RM.GetString(H))).ReadOnly = True
        Next
        dgvFeeds.Columns(1).Width = 250
    End Sub

    ''' <summary>
    ''' The checked rows, after any edit in progress is taken.
    ''' </summary>
    Protected Function Checked_Rows() As List(Of DataGridViewRow)
        dgvFeeds.EndEdit()
        Return dgvFeeds.Rows.Cast(Of DataGridViewRow).Where(Function(R) CBool(R.Cells(0).Value)).ToList()
    End Function

    Private Sub btnAll_Click(sender As Object, e As EventArgs) Handles btnAll.Click
        For Each Row As DataGridViewRow In dgvFeeds.Rows
            Row.Cells(0).Value = True
        Next
    End Sub

End Class
