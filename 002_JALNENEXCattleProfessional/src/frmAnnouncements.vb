''' <summary>
''' Shows the latest JALNENEX announcements, as last fetched by Announcements_Check.
''' </summary>
Public Class frmAnnouncements

    Private Sub frmAnnouncements_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = RM.GetString("JALNENEX Announcements")
        btnClose.Text = RM.GetString("Close")
        Dim LocalFile As String = Announcements_File_PathName()
        ' A missing file, or one holding only whitespace, shows the "no announcements" message
        ' instead. The file is read once for this test and again for display, and the displayed
        ' text keeps its untrimmed content.
        If IO.File.Exists(LocalFile) AndAlso Trim(IO.File.ReadAllText(LocalFile)) <> "" Then
            txtAnnouncements.Text = IO.File.ReadAllText(LocalFile)
        Else
            txtAnnouncements.Text = RM.GetString("No announcements have been received.")
        End If
        ' This puts the caret at the start with nothing selected.
        txtAnnouncements.Select(0, 0)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
