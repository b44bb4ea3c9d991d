''' <summary>
''' Exports the rations of the chosen animal groups to a CSV file, one line per ration feed
''' (Write_Group_Rations_CSV). frmExport_LMI_Data and frmCreate_CTF_ExportFile give the title, the
''' folder the file dialog opens in and the file type.
''' </summary>
Public Class frmExport_Group_Rations

    ''' <summary>
    ''' A base form for exporting the rations of animal groups to a CSV file. Subclasses call the
    ''' protected constructor to supply the title key, start folder and file filter. Load uses these
    ''' values to build the checklist with every group ticked. Export gathers the ticked group names
    ''' and asks for a file name. It then hands both to Write_Group_Rations_CSV and reports any
    ''' exception in a message box.
    ''' </summary>
    Private ReadOnly Title As String
    Private ReadOnly Folder As String
    Private ReadOnly Filter As String

    ''' <summary>
    ''' Protected, so only subclasses create this form. The values are stored here and used later in
    ''' Load and Export.
    ''' </summary>
    Protected Sub New(ByVal Title As String, ByVal Folder As String, ByVal Filter As String)
        InitializeComponent()
        Me.Title = Title
        Me.Folder = Folder
        Me.Filter = Filter
    End Sub

    Private Sub frmExport_Group_Rations_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Title is a resource key, so it is translated here rather than by the caller.
        Me.Text = RM.GetString(Title)
        lblGroups.Text = RM.GetString("Animal Groups") & ":"
        btnExport.Text = RM.GetString("Export")
        btnClose.Text = RM.GetString("Close")
        clbGroups.Items.Clear()
        For Each Group_Name As String In Get_Farm_Group_Names()
            ' Every group starts out ticked, so exporting without changes covers the whole farm.
            clbGroups.Items.Add(Group_Name, True)
        Next
        ' With no groups on the farm there is nothing to export, so the button stays disabled.
        btnExport.Enabled = clbGroups.Items.Count > 0
    End Sub

    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim Groups As New List(Of String)
        For Each Item As Object In clbGroups.CheckedItems
            Groups.Add(CStr(Item))
        Next
        ' Returns silently with no message when nothing is ticked.
        If Groups.Count = 0 Then Exit Sub
        With SaveFileDialog
            .Title = Me.Text
            ' An empty folder is skipped, so the dialog keeps its own default start location.
            If Folder <> "" Then .InitialDirectory = Folder
            .FileName = curFarmName
            .DefaultExt = ".csv"
            .Filter = Filter
            If .ShowDialog <> DialogResult.OK Then Exit Sub
            Try
                Write_Group_Rations_CSV(Groups, .FileName)
                MsgBox(RM.GetString("The file has been created:") & vbCrLf & vbCrLf & .FileName, MsgBoxStyle.Information, Me.Text)
            Catch ex As Exception
                MsgBox(ErrMsg(ex, Me.Text), MsgBoxStyle.Critical, RM.GetString("Error"))
            End Try
        End With
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
