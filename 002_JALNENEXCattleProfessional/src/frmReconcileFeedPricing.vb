''' <summary>
''' Applies a company price list to the farm feeds, as the reconcile type setting says: "INFORM"
''' updates the prices and then lists them; "CONFIRM_SIMPLE" asks once before updating them all;
''' "CONFIRM_DETAIL" lists each price change to be checked or unchecked before Apply. The form
''' shows itself when it is made.
''' </summary>
Public Class frmReconcileFeedPricing
    Inherits frmFeedChecklist

    Private FPs As clsFeedPrices

    Public Sub New(ByVal FPs As clsFeedPrices, ByVal Reconcile_Type As String)
        Me.FPs = FPs
        Start_List("Reconcile Farm Feed Prices", "", "Apply", "Cancel", "Feed", "Current Price", "New Price")
        Dim PerTon As String = " (" & My.Settings.CurrencyUnits & If(My.Settings.Metric, "/MT", "/Ton") & ")"
        dgvFeeds.Columns(2).HeaderText &= PerTon
        dgvFeeds.Columns(3).HeaderText &= PerTon
        For Each FP As clsFeedPrice In FPs.FeedPrices
            dgvFeeds.Rows.Add(True, GetSimplestFeedID(GetFeedID(FP.Name, FP.Source, FP.Source_ID, FP.Mill_ID)), _
                               Format(DisplayPerTon(FP.Cur_Price), "0.00"), Format(DisplayPerTon(FP.New_Price), "0.00"))
        Next

        Select Case Reconcile_Type
            Case "INFORM"
                Reconcile_Farm_Feed_Prices(FPs)
                lblInfo.Text = RM.GetString("The prices of these farm feeds have been updated from the company price list.")
                dgvFeeds.Columns(0).Visible = False
                btnOK.Visible = False
                btnClose.Text = RM.GetString("OK")
                Me.ShowDialog()
            Case "CONFIRM_SIMPLE"
                If MsgBox(FPs.FeedPrices.Count & " " & RM.GetString("farm feed prices differ from the company price list.") & vbCrLf & _
                          RM.GetString("Would you like to update them now?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
                    Reconcile_Farm_Feed_Prices(FPs)
                End If
            Case Else
                lblInfo.Text = RM.GetString("These farm feed prices differ from the company price list. Check the ones to update.")
                Me.ShowDialog()
        End Select
    End Sub

    ''' <summary>
    ''' Only the checked prices are written, each through Action__Edit_Farm_Feed.
    ''' </summary>
    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        For Each Row As DataGridViewRow In Checked_Rows()
            With FPs.FeedPrices(Row.Index)
                If Farm.Contains_Feed(GetFeedID(.Name, .Source, .Source_ID, .Mill_ID)) Then
                    Action__Edit_Farm_Feed(.Name, .Source, .Source_ID, .Mill_ID, "WorkingPrice", .Cur_Price, .New_Price, Action_Caller.Price_Reconcile, True, True)
                End If
            End With
        Next
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
