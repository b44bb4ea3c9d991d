''' <summary>
''' Applies a company price list to the farm feeds, as the reconcile type setting says: "INFORM"
''' updates the prices and then lists them; "CONFIRM_SIMPLE" asks once before updating them all;
''' "CONFIRM_DETAIL" lists each price change to be checked or unchecked before Apply. The form
''' shows itself when it is made.
''' </summary>
Public Class frmReconcileFeedPricing

    Private FPs As clsFeedPrices

    Public Sub New(ByVal FPs As clsFeedPrices, ByVal Reconcile_Type As String)
        InitializeComponent()
        Me.FPs = FPs
        Me.Text = RM.GetString("Reconcile Farm Feed Prices")
        btnApply.Text = RM.GetString("Apply")
        btnCancel.Text = RM.GetString("Cancel")
        dgvPrices.Columns.Add(New DataGridViewCheckBoxColumn With {.HeaderText = "", .Width = 30})
        dgvPrices.Columns.Add("Feed", RM.GetString("Feed"))
        Dim PerTon As String = " (" & My.Settings.CurrencyUnits & If(My.Settings.Metric, "/MT", "/Ton") & ")"
        dgvPrices.Columns.Add("Cur", RM.GetString("Current Price") & PerTon)
        dgvPrices.Columns.Add("New", RM.GetString("New Price") & PerTon)
        dgvPrices.Columns(1).Width = 250
        For c As Integer = 1 To 3
            dgvPrices.Columns(c).ReadOnly = True
        Next
        For Each FP As clsFeedPrice In FPs.FeedPrices
            dgvPrices.Rows.Add(True, GetSimplestFeedID(GetFeedID(FP.Name, FP.Source, FP.Source_ID, FP.Mill_ID)), _
                               Format(DisplayPerTon(FP.Cur_Price), "0.00"), Format(DisplayPerTon(FP.New_Price), "0.00"))
        Next

        Select Case Reconcile_Type
            Case "INFORM"
                Reconcile_Farm_Feed_Prices(FPs)
                lblInfo.Text = RM.GetString("The prices of these farm feeds have been updated from the company price list.")
                dgvPrices.Columns(0).Visible = False
                btnApply.Visible = False
                btnCancel.Text = RM.GetString("OK")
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
    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        dgvPrices.EndEdit()
        For r As Integer = 0 To FPs.FeedPrices.Count - 1
            If CBool(dgvPrices.Rows(r).Cells(0).Value) Then
                With FPs.FeedPrices(r)
                    Dim ID As String = GetFeedID(.Name, .Source, .Source_ID, .Mill_ID)
                    If Farm.Contains_Feed(ID) Then
                        Action__Edit_Farm_Feed(.Name, .Source, .Source_ID, .Mill_ID, "WorkingPrice", .Cur_Price, .New_Price, Action_Caller.Price_Reconcile, True, True)
                    End If
                End With
            End If
        Next
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
