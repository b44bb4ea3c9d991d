''' <summary>
''' Runs a saved custom report over several groups. CRs_Present tells the caller whether any custom
''' report is available to this company; the groups are passed as "Location.Group" to
''' Create_Multi_Group_Custom_Report, which advances ProgressBar while it builds.
''' </summary>
Public Class frmMultiGroupCustomReport
    Inherits frmReportOptions

    Private CR_Names As New List(Of String)

    Public ReadOnly Property CRs_Present As Boolean
        Get
            Return CR_Names.Count > 0
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        Me.Text = RM.GetString("Multi-Group Custom Report")
        lblReport.Text = RM.GetString("Custom Report")
        lblGroups.Text = RM.GetString("Groups")
        chkLandscape.Text = RM.GetString("Landscape")

        ' A company-specific report is offered only to that company.
        If IO.Directory.Exists(Custom_Reports_Folder_Path) Then
            For Each Name As String In Get_Custom_Reports()
                Dim CR As clsCustomReport = Get_Custom_Report(Name)
                If CR IsNot Nothing AndAlso (Not CR.Company_Specific OrElse CR.Company = CompanyID) Then
                    CR_Names.Add(Name)
                    cboReport.Items.Add(Name)
                End If
            Next
        End If
        If CRs_Present Then
            cboReport.SelectedIndex = 0
        Else
            MsgBox(RM.GetString("There are no custom reports available."), MsgBoxStyle.Information, Me.Text)
        End If

        Fill_Groups(clbGroups)
    End Sub

    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        If cboReport.SelectedIndex < 0 Then Exit Sub
        Dim Groups As List(Of String) = Checked_Groups(clbGroups)
        If Groups.Count = 0 Then Exit Sub
        Dim CR As clsCustomReport = Get_Custom_Report(CR_Names(cboReport.SelectedIndex))
        If CR Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Create_Multi_Group_Custom_Report(Groups, CR, chkLandscape.Checked)
        Me.Cursor = Cursors.Default
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
