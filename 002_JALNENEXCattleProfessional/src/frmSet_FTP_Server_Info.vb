''' <summary>
''' Edits the FTP server information used for reconciling: for "Feed Pricing" the server, folder,
''' user, password and price file name; for "Feedbanks" the server, folder, user, password and
''' the company feedbank names (one a line, kept in the settings joined with "|||"). Save writes
''' them to the settings; Cancel leaves them as they were.
''' </summary>
Public Class frmSet_FTP_Server_Info

    ''' <summary>
    ''' Only "Feedbanks" selects the feedbank fields; every other value, in both Load and Save, is
    ''' treated as feed pricing.
    ''' </summary>
    Private Mode As String

    Public Sub New(ByVal Mode As String)
        InitializeComponent()
        ' The parameter has the same name as the field, so Me. is needed to reach the field.
        Me.Mode = Mode
    End Sub

    Private Sub frmSet_FTP_Server_Info_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblServerAddress.Text = RM.GetString("Server Address") & ":"
        lblDirectory.Text = RM.GetString("Directory") & ":"
        lblUserName.Text = RM.GetString("User Name") & ":"
        lblPassword.Text = RM.GetString("Password") & ":"
        btnSave.Text = RM.GetString("Save")
        btnCancel.Text = RM.GetString("Cancel")
        With My.Settings
            If Mode = "Feedbanks" Then
                Me.Text = RM.GetString("Feedbank Reconciling") & " - " & RM.GetString("FTP Server Information")
                lblFiles.Text = RM.GetString("Feedbanks") & ":"
                txtServerAddress.Text = .Feedbanks_Server_Address
                txtDirectory.Text = .Feedbanks_Directory
                txtUserName.Text = .Feedbanks_User_Name
                txtPassword.Text = .Feedbanks_Password
                ' Splitting "A||||||B" on "|||" gives "A", "", "B"; RemoveEmptyEntries drops the
                ' empty part, so the box shows two lines.
                txtFiles.Text = String.Join(vbCrLf, .Feedbanks_FTP_List.Split(New String() {"|||"}, StringSplitOptions.RemoveEmptyEntries))
            Else
                Me.Text = RM.GetString("Feed Price Reconciling") & " - " & RM.GetString("FTP Server Information")
                lblFiles.Text = RM.GetString("File Name") & ":"
                ' Feed pricing takes one file name, so the box is kept to a single line.
                txtFiles.Multiline = False
                txtServerAddress.Text = .FPs_Server_Address
                txtDirectory.Text = .FPs_Directory
                txtUserName.Text = .FPs_User_Name
                txtPassword.Text = .FPs_Password
                txtFiles.Text = .FPs_File_Name
            End If
        End With
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        With My.Settings
            If Mode = "Feedbanks" Then
                .Feedbanks_Server_Address = Trim(txtServerAddress.Text)
                .Feedbanks_Directory = Trim(txtDirectory.Text)
                .Feedbanks_User_Name = Trim(txtUserName.Text)
                ' The password is not trimmed, so leading or trailing spaces stay part of it.
                .Feedbanks_Password = txtPassword.Text
                Dim Names As New List(Of String)
                ' Blank lines are skipped and each name is trimmed, so lines "  A ", "" and "B"
                ' are stored as "A|||B".
                For Each Line As String In txtFiles.Lines
                    If Trim(Line) <> "" Then Names.Add(Trim(Line))
                Next
                .Feedbanks_FTP_List = String.Join("|||", Names)
            Else
                .FPs_Server_Address = Trim(txtServerAddress.Text)
                .FPs_Directory = Trim(txtDirectory.Text)
                .FPs_User_Name = Trim(txtUserName.Text)
                .FPs_Password = txtPassword.Text
                .FPs_File_Name = Trim(txtFiles.Text)
            End If
            ' One Save serves both modes; without it the new values would be kept in memory only.
            .Save()
        End With
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Load only read the settings, so closing here leaves them as they were.
        Me.Close()
    End Sub

End Class
