''' <summary>
''' The About box opened from the Help menu: logo, program name, version and copyright.
''' </summary>
Public Class frmAboutBox

    ''' <summary>
    ''' The window title uses the assembly's Title, falling back to the assembly file name without
    ''' its extension when Title is empty.
    ''' </summary>
    Private Sub frmAboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ApplicationTitle As String
        If My.Application.Info.Title <> "" Then
            ApplicationTitle = My.Application.Info.Title
        Else
            ApplicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = RM.GetString("About") & " " & ApplicationTitle
        Me.picLogo.Image = JALNENEXLogo
        ' The product name is fixed text, while the other labels below come from the assembly
        ' information.
        Me.lblProductName.Text = "JALNENEX.Cattle.Professional"
        Me.lblVersion.Text = RM.GetString("Version") & " " & My.Application.Info.Version.ToString & "  (" & VersionType & ")"
        Me.lblCopyright.Text = My.Application.Info.Copyright
        Me.lblCompanyName.Text = My.Application.Info.CompanyName
        Me.txtDescription.Text = My.Application.Info.Description
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
