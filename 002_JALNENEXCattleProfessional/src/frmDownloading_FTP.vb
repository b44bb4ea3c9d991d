''' <summary>
''' Downloads one file from the FTP server as soon as it is created, showing the progress (the
''' download reports each hundredth of the file) and a Cancel button; it closes itself when done
''' and tells the user when the download fails.
''' </summary>
Public Class frmDownloading_FTP

    Private WithEvents Download As clsFTP_Download

    Public Sub New(ByVal Download As clsFTP_Download)
        InitializeComponent()
        Me.Download = Download
        Me.Text = RM.GetString("Downloading")
        lblTitle.Text = Download.Title
        lblDescription.Text = Download.Description
        btnCancel.Text = RM.GetString("Cancel")
        prgDownload.Maximum = 100
        prgDownload.Value = 0
        Me.Show()
        Application.DoEvents()
        Try
            Download.Download_File_From_FTP()
            ' A feedbank that has come in is made active, as a new one is, so it is in the feedbank list.
            If Download.Download_Location = Feedbanks_Folder_Path Then Activate_Feedbank(IO.Path.GetFileNameWithoutExtension(Download.Download_Name))
            If Download.Show_Download_Finished Then
                MsgBox(Download.Title & "  " & RM.GetString("has been downloaded."), MsgBoxStyle.Information, RM.GetString("Download Finished"))
            End If
        Catch ex As Exception
            MsgBox(Download.Title & ":  " & ex.Message, MsgBoxStyle.Exclamation, RM.GetString("Download Failed"))
        End Try
        Me.Close()
    End Sub

    Private Sub Download_Interval_Reached(sender As Object, e As EventArgs) Handles Download.Interval_Reached
        If prgDownload.Value < prgDownload.Maximum Then prgDownload.Value += 1
        ' The download runs on this thread, so the window is repainted (and Cancel heard) here.
        Application.DoEvents()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        btnCancel.Enabled = False
        Download.Cancel_Download()
    End Sub

End Class
