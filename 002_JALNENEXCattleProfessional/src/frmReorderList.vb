''' <summary>
''' The list that the reorder dialogs share: each entry stands for an item, and Move Up and Move
''' Down move the entry and its item together. OK hands the items in their new order to Apply,
''' which each dialog overrides, and closes the window; Cancel only closes it.
''' </summary>
Public Class frmReorderList

    ' The items behind the entries, in step with lstItems.
    Private Items As New List(Of Object)

    ''' <summary>
    ''' Empties the list and sets the window's texts; Instructions is looked up in RM.
    ''' </summary>
    Protected Sub Start_List(ByVal Title As String, ByVal Instructions As String)
        Text = Title
        lblInstructions.Text = RM.GetString(Instructions)
        btnUp.Text = RM.GetString("Move Up")
        btnDown.Text = RM.GetString("Move Down")
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")
        lstItems.Items.Clear()
        Items.Clear()
    End Sub

    ''' <summary>
    ''' Lists Label for Item; the first entry is selected.
    ''' </summary>
    Protected Sub Add_Item(ByVal Label As String, ByVal Item As Object)
        lstItems.Items.Add(Label)
        Items.Add(Item)
        If lstItems.Items.Count = 1 Then lstItems.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The items in their present order.
    ''' </summary>
    Protected Function Ordered(Of T)() As List(Of T)
        Return Items.Cast(Of T).ToList()
    End Function

    ''' <summary>
    ''' The new positions that go with Ordered: 0, 1, 2, ...
    ''' </summary>
    Protected Function Ranks() As List(Of Integer)
        Return Enumerable.Range(0, Items.Count).ToList()
    End Function

    ''' <summary>
    ''' Stores the new order; called by OK before the window closes.
    ''' </summary>
    Protected Overridable Sub Apply()
    End Sub

    Private Sub Move_Selected(ByVal Offset As Integer)
        Dim i As Integer = lstItems.SelectedIndex
        If i < 0 OrElse i + Offset < 0 OrElse i + Offset >= lstItems.Items.Count Then Exit Sub
        Dim Entry As Object = lstItems.Items(i)
        Dim Item As Object = Items(i)
        lstItems.Items.RemoveAt(i)
        Items.RemoveAt(i)
        lstItems.Items.Insert(i + Offset, Entry)
        Items.Insert(i + Offset, Item)
        lstItems.SelectedIndex = i + Offset
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        Move_Selected(-1)
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        Move_Selected(1)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Apply()
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class
