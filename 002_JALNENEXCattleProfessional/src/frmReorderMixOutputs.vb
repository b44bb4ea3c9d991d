Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Lets the user put a mix's outputs in a new order. OK writes the new order into the mix's
''' MixOutputs and raises MOs_Reordered; the caller redraws and saves them.
''' </summary>
Public Class frmReorderMixOutputs

    Public Event MOs_Reordered(ByVal sender As Object, ByVal e As EventArgs)

    Private Mix As clsComposite
    Private MOs As List(Of MixOutput)

    Public Sub New(ByVal Mix As clsComposite)
        InitializeComponent()
        Me.Mix = Mix
    End Sub

    Public Sub SetUp()
        Text = RM.GetString("Reorder Mix Outputs")
        lblInstructions.Text = RM.GetString("Select an output and move it up or down.")
        btnUp.Text = RM.GetString("Move Up")
        btnDown.Text = RM.GetString("Move Down")
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")

        MOs = New List(Of MixOutput)(Mix.MixOutputs)
        lstItems.Items.Clear()
        For Each MO As MixOutput In MOs
            lstItems.Items.Add(Get_Mix_Output_Label_DM(MO.Output))
        Next
        If lstItems.Items.Count > 0 Then lstItems.SelectedIndex = 0
    End Sub

    Private Sub Move_Selected(ByVal Offset As Integer)
        Dim i As Integer = lstItems.SelectedIndex
        If i < 0 OrElse i + Offset < 0 OrElse i + Offset >= lstItems.Items.Count Then Exit Sub
        Dim Itm As Object = lstItems.Items(i)
        Dim MO As MixOutput = MOs(i)
        lstItems.Items.RemoveAt(i)
        MOs.RemoveAt(i)
        lstItems.Items.Insert(i + Offset, Itm)
        MOs.Insert(i + Offset, MO)
        lstItems.SelectedIndex = i + Offset
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        Move_Selected(-1)
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        Move_Selected(1)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Mix.MixOutputs = MOs
        RaiseEvent MOs_Reordered(Me, EventArgs.Empty)
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class
