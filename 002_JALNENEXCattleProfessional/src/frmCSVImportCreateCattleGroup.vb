''' <summary>
''' Asks for the name and animal type of a new group for an imported row. create tells whether the
''' user chose Create; groupName and type are what was entered.
''' </summary>
Public Class frmCSVImportCreateCattleGroup

    Public create As Boolean = False
    Public groupName As String = ""
    Public type As String = ""

    Private ReadOnly AnimalTypes() As String = {"Lactating Dairy Cow", "Lactating Beef Cow", "Dry Cow", "Replacement Heifer", "Growing/Finishing", "Dual Purpose"}

    Public Sub New()
        InitializeComponent()
        Me.Text = RM.GetString("Create New Group")
        lblName.Text = RM.GetString("Group Name")
        lblType.Text = RM.GetString("Animal Type")
        btnCreate.Text = RM.GetString("Create")
        btnCancel.Text = RM.GetString("Cancel")
        For Each T As String In AnimalTypes
            cboType.Items.Add(RM.GetString(T))
        Next
        cboType.SelectedIndex = 0
    End Sub

    Private Sub frmCSVImportCreateCattleGroup_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The default instance is reused, so each showing starts afresh.
        create = False
        txtName.Text = ""
        txtName.Focus()
    End Sub

    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        create = True
        groupName = Trim(txtName.Text)
        type = AnimalTypes(cboType.SelectedIndex)
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        create = False
    End Sub

End Class
