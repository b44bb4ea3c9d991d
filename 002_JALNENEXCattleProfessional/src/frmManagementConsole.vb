''' <summary>
''' The Home screen (management console). It lists the farm files in the current farms folder and
''' opens, creates or browses for a farm. It is modal: the main window waits until it closes, and
''' the farm chosen is loaded after it has closed.
''' </summary>
Public Class frmManagementConsole

    Private FarmToOpen As String = Nothing

    Private Sub frmManagementConsole_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetUp()
    End Sub

    ''' <summary>
    ''' Fills the texts and the farm list again; called on load and when the units change.
    ''' </summary>
    Public Sub SetUp()
        Me.Text = RM.GetString("Home") & " (" & RM.GetString("Management Console") & ")"
        picLogo.Image = If(ProgramLogo, JALNENEXLogo)
        lblFarms.Text = RM.GetString("Farms") & ":  " & Current_Farms_Folder_Path
        If curFarmName <> "" Then
            lblCurrentFarm.Text = RM.GetString("Current Farm") & ":  " & curFarmName
        Else
            lblCurrentFarm.Text = ""
        End If
        btnOpenFarm.Text = RM.GetString("Open Farm")
        btnBrowseFarm.Text = RM.GetString("Browse") & "..."
        btnCreateFarm.Text = RM.GetString("Create Farm")
        btnSettings.Text = RM.GetString("Settings")
        btnClose.Text = RM.GetString("Close")

        lstFarms.Items.Clear()
        If Current_Farms_Folder_Path <> "" AndAlso IO.Directory.Exists(Current_Farms_Folder_Path) Then
            For Each FarmFile As String In IO.Directory.GetFiles(Current_Farms_Folder_Path, "*.jalnenex_cattle_pro")
                lstFarms.Items.Add(IO.Path.GetFileNameWithoutExtension(FarmFile))
            Next
        End If
        btnOpenFarm.Enabled = lstFarms.Items.Count > 0
        If lstFarms.Items.Count > 0 Then lstFarms.SelectedIndex = 0
    End Sub

    Private Sub btnOpenFarm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenFarm.Click, lstFarms.DoubleClick
        If lstFarms.SelectedIndex < 0 Then Exit Sub
        FarmToOpen = Current_Farms_Folder_Path & "\" & CStr(lstFarms.SelectedItem) & ".jalnenex_cattle_pro"
        Me.Close()
    End Sub

    Private Sub btnBrowseFarm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseFarm.Click
        ' An empty name makes Load_Farm show its own file dialog.
        FarmToOpen = ""
        Me.Close()
    End Sub

    Private Sub btnCreateFarm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreateFarm.Click
        Me.Hide()
        Create_Farm()
        Me.Close()
    End Sub

    Private Sub btnSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSettings.Click
        Me.Hide()
        Show_Program_Settings_Screen()
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmManagementConsole_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.Management_Console_Size = Me.Size
            My.Settings.Save()
        End If
        ManagementConsole = Nothing
        If Not IsNothing(FarmToOpen) Then Load_Farm(FarmToOpen, False, False)
    End Sub

End Class
