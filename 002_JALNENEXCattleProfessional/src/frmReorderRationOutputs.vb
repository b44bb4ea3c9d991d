Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Lets the user put a group's ration outputs in a new order. OK writes the new order into the
''' group's RecipeOutputs and raises ROs_Reordered; the caller redraws and saves them.
''' </summary>
Public Class frmReorderRationOutputs

    Public Event ROs_Reordered(ByVal sender As Object, ByVal e As EventArgs)

    Private C As clsCattle
    Private ROs As List(Of RationOutput)

    Public Sub New(ByVal C As clsCattle)
        InitializeComponent()
        Me.C = C
    End Sub

    Public Sub SetUp()
        Text = RM.GetString("Reorder Ration Outputs")
        lblInstructions.Text = RM.GetString("Select an output and move it up or down.")
        btnUp.Text = RM.GetString("Move Up")
        btnDown.Text = RM.GetString("Move Down")
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")

        ' The outputs are moved in a list of their own, in step with the labels shown.
        ROs = New List(Of RationOutput)(C.RecipeOutputs)
        lstItems.Items.Clear()
        For Each RO As RationOutput In ROs
            lstItems.Items.Add(Get_Ration_Output_Label(C, RO.Output))
        Next
        If lstItems.Items.Count > 0 Then lstItems.SelectedIndex = 0
    End Sub

    Private Sub Move_Selected(ByVal Offset As Integer)
        Dim i As Integer = lstItems.SelectedIndex
        If i < 0 OrElse i + Offset < 0 OrElse i + Offset >= lstItems.Items.Count Then Exit Sub
        Dim Itm As Object = lstItems.Items(i)
        Dim RO As RationOutput = ROs(i)
        lstItems.Items.RemoveAt(i)
        ROs.RemoveAt(i)
        lstItems.Items.Insert(i + Offset, Itm)
        ROs.Insert(i + Offset, RO)
        lstItems.SelectedIndex = i + Offset
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        Move_Selected(-1)
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        Move_Selected(1)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        C.RecipeOutputs = ROs
        RaiseEvent ROs_Reordered(Me, EventArgs.Empty)
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class
