''' <summary>
''' Shows one download from the JALNENEX server while it runs. Creating the dialog shows it and
''' starts the download in the background; when the download ends, Download_Result holds the
''' answer of Download_File_From_S3 ("OK", "ERROR" or "LOCAL PATH ERROR") and Download_Complete is
''' raised. The dialog closes itself afterwards unless a handler has closed it already.
''' </summary>
Public Class frmDownload_Dialog

    Public Event Download_Complete As EventHandler

    Public ReadOnly Property Download_Specs As clsJALNENEX_Download_S3
    Public Property Download_Result As String = ""

    Private WithEvents Specs As clsJALNENEX_Download_S3
    Private WithEvents Worker As New System.ComponentModel.BackgroundWorker

    Public Sub New(ByVal Download_Specs As clsJALNENEX_Download_S3)
        InitializeComponent()
        _Download_Specs = Download_Specs
        Specs = Download_Specs
        Me.Text = Download_Specs.Title
        lblDescription.Text = Download_Specs.Description
        lblStatus.Text = Download_Specs.DownloadMsg
        btnCancel.Text = RM.GetString("Cancel")
        Me.Show()
    End Sub

    Private Sub frmDownload_Dialog_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Worker.RunWorkerAsync()
    End Sub

    Private Sub Worker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Worker.DoWork
        e.Result = Specs.Download_File_From_S3()
    End Sub

    Private Sub Worker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Worker.RunWorkerCompleted
        If e.Error Is Nothing Then Download_Result = CStr(e.Result) Else Download_Result = "ERROR"
        ' A feedbank that has come in is made active, as a new one is, so it is in the feedbank list.
        If Download_Result = "OK" AndAlso Specs.Download_Location = Feedbanks_Folder_Path Then
            Activate_Feedbank(IO.Path.GetFileNameWithoutExtension(Specs.FileName))
        End If
        RaiseEvent Download_Complete(Me, EventArgs.Empty)
        If Not Me.IsDisposed Then Me.Close()
    End Sub

    ''' <summary>
    ''' The download object reports from the worker thread, so the display is updated on the
    ''' dialog's own thread.
    ''' </summary>
    Private Sub Specs_Progress(ByVal sender As Object, ByVal e As EventArgs) Handles Specs.Download_Started, Specs.Interval_Reached
        If Me.IsDisposed OrElse Not Me.IsHandleCreated Then Exit Sub
        Me.BeginInvoke(New MethodInvoker(AddressOf Show_Progress))
    End Sub

    Private Sub Show_Progress()
        If Specs.BytesTotal > 0 Then
            pbDownload.Value = CInt(Math.Min(100, Specs.BytesTransfered * 100 \ Specs.BytesTotal))
        End If
        lblStatus.Text = Format(Specs.BytesTransfered / 1024, "#,##0") & " / " & Format(Specs.BytesTotal / 1024, "#,##0") & " KB   (" &
                         Specs.SecondsRemaining & " " & RM.GetString("seconds remaining") & ")"
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Specs.Cancel_Download()
        Catch ex As Exception
        End Try
    End Sub

End Class
