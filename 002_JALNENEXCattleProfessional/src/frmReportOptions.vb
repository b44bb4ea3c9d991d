''' <summary>
''' The options dialog that the report screens share: each adds its own options above the Create
''' and Cancel buttons and builds its report when Create is clicked.
''' </summary>
Public Class frmReportOptions

    Public Sub New()
        InitializeComponent()
        btnCreate.Text = RM.GetString("Create")
        btnCancel.Text = RM.GetString("Cancel")
    End Sub

    ''' <summary>
    ''' Lists every group of the farm as "Location.Group", checked.
    ''' </summary>
    Protected Sub Fill_Groups(ByVal clbGroups As CheckedListBox)
        For Each L As Loc In Farm.Locations
            For Each G As Cattle_Group In L.Cattle_Groups
                clbGroups.Items.Add(L.Name & "." & G.Name, True)
            Next
        Next
    End Sub

    ''' <summary>
    ''' The checked groups; with none checked the user is told and the list is empty.
    ''' </summary>
    Protected Function Checked_Groups(ByVal clbGroups As CheckedListBox) As List(Of String)
        Dim Groups As List(Of String) = clbGroups.CheckedItems.Cast(Of String).ToList()
        If Groups.Count = 0 Then MsgBox(RM.GetString("Please select at least one group."), MsgBoxStyle.Information, Me.Text)
        Return Groups
    End Function

    ''' <summary>
    ''' The feed sort choices of the mix reports, which compare the localized texts; the order
    ''' applies once a sort is chosen.
    ''' </summary>
    Protected Sub Fill_Sort(ByVal cboSortBy As ComboBox, ByVal cboOrderBy As ComboBox)
        cboSortBy.Items.Clear()
        cboSortBy.Items.AddRange(New Object() {RM.GetString("None"), RM.GetString("Feed Name"), RM.GetString("Dry Matter Amount"), RM.GetString("As-Fed Amount")})
        cboSortBy.SelectedIndex = 0
        cboOrderBy.Items.Clear()
        cboOrderBy.Items.AddRange(New Object() {RM.GetString("Descending"), RM.GetString("Ascending")})
        cboOrderBy.SelectedIndex = 0
        cboOrderBy.Enabled = False
        AddHandler cboSortBy.SelectedIndexChanged, Sub() cboOrderBy.Enabled = cboSortBy.SelectedIndex > 0
    End Sub

End Class
