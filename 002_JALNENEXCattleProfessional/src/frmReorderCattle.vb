''' <summary>
''' Reorders the groups of one barn/lot (or, with "", of all of them) of one species ("CATTLE" or
''' "SHEEP/GOAT"). The groups keep the places the others leave them in the farm's order; OK stores
''' every group's new CattleIndex and sets the group screens up again.
''' </summary>
Public Class frmReorderCattle

    Private Groups As List(Of Cattle_Group)

    Public Sub New(ByVal LocationName As String, ByVal Species As String)
        InitializeComponent()
        Me.Text = RM.GetString("Reorder Groups")
        btnUp.Text = RM.GetString("Up")
        btnDown.Text = RM.GetString("Down")
        btnOK.Text = RM.GetString("OK")
        btnCancel.Text = RM.GetString("Cancel")
        Groups = FarmDB_Get_Ordered_Cattle_List(LocationName, If(Species = "CATTLE", "CATTLE", "SHEEP/GOATS"))
        Fill_List(0)
    End Sub

    ''' <summary>
    ''' Column 0 holds the barn/lot, column 1 the group, one row per group in the current order.
    ''' </summary>
    Private Sub Fill_List(ByVal Selected As Integer)
        With fpCattle.Sheets(0)
            .RowCount = Groups.Count
            .ColumnCount = 2
            .Columns(0).Label = RM.GetString("Barn/Lot")
            .Columns(1).Label = RM.GetString("Cattle Group")
            .Columns(0).Width = 120
            .Columns(1).Width = 140
            For r As Integer = 0 To Groups.Count - 1
                .Cells(r, 0).Text = Groups(r).Location
                .Cells(r, 1).Text = Groups(r).Name
                .Rows(r).Locked = True
            Next
            If Selected >= 0 AndAlso Selected < Groups.Count Then .SetActiveCell(Selected, 1)
        End With
    End Sub

    Private Sub Move(ByVal Offset As Integer)
        Dim i As Integer = fpCattle.Sheets(0).ActiveRowIndex
        If i < 0 OrElse i + Offset < 0 OrElse i + Offset >= Groups.Count Then Exit Sub
        Dim G As Cattle_Group = Groups(i)
        Groups.RemoveAt(i)
        Groups.Insert(i + Offset, G)
        Fill_List(i + Offset)
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        Move(-1)
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        Move(1)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' The reordered groups fill, in their new order, the places they held in the whole list.
        Dim All As List(Of Cattle_Group) = FarmDB_Get_Ordered_Cattle_List("", "NONE")
        Dim Next_Group As Integer = 0
        For i As Integer = 0 To All.Count - 1
            If Groups.Exists(Function(G) G.Location = All(i).Location AndAlso G.Name = All(i).Name) Then
                All(i) = Groups(Next_Group)
                Next_Group += 1
            End If
        Next
        For i As Integer = 0 To All.Count - 1
            FarmDB_Edit_Cattle_SingleInput(All(i).Name, All(i).Location, "CattleIndex", i)
        Next
        If Not Cattle_Screen Is Nothing Then Cattle_Screen.SetUp()
        If Not SheepGoats_Screen Is Nothing Then SheepGoats_Screen.SetUp()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
