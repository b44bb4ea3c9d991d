''' <summary>
''' Lists the files that can be downloaded from JALNENEX (feedbanks, the users guide, language
''' files) and downloads the one chosen with frmDownload_Dialog. A download type other than None
''' is selected when the dialog opens.
''' </summary>
Public Class frmJALNENEX_Downloads

    ''' <summary>
    ''' Holds the download types in the same order as the items in lstDownloads, so a list index
    ''' maps straight to its type. Load clears and refills both together to keep that match.
    ''' </summary>
    Private Downloads As New List(Of JALNENEX_Downloads_Enum)
    Private Selected_Download As JALNENEX_Downloads_Enum
    ''' <summary>
    ''' Set only while a download dialog is open. WithEvents lets Download_Download_Complete receive
    ''' its event, and btnDownload_Click will not start a second download while this is set.
    ''' </summary>
    Private WithEvents Download As frmDownload_Dialog

    Public Sub New(ByVal Download_Type As JALNENEX_Downloads_Enum)
        InitializeComponent()
        Selected_Download = Download_Type
    End Sub

    Private Sub frmJALNENEX_Downloads_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = RM.GetString("JALNENEX Downloads")
        btnDownload.Text = RM.GetString("Download")
        btnClose.Text = RM.GetString("Close")
        lstDownloads.Items.Clear()
        Downloads.Clear()
        For Each DL_Type As JALNENEX_Downloads_Enum In [Enum].GetValues(GetType(JALNENEX_Downloads_Enum))
            ' Other and None are never listed. Types whose specs have no Title are skipped before
            ' either list is added to, which keeps the indexes matched.
            If DL_Type = JALNENEX_Downloads_Enum.Other OrElse DL_Type = JALNENEX_Downloads_Enum.None Then Continue For
            Dim Specs As New clsJALNENEX_Download_S3(DL_Type)
            If IsNothing(Specs.Title) Then Continue For
            Downloads.Add(DL_Type)
            lstDownloads.Items.Add(Specs.Title)
        Next
        ' Falls back to the first item when the requested type is not listed. For example, with
        ' Downloads = [A, B] and None requested, IndexOf returns -1, so the index becomes 0. With
        ' an empty list it stays -1 and nothing is selected.
        Dim Idx As Integer = Downloads.IndexOf(Selected_Download)
        If Idx < 0 AndAlso Downloads.Count > 0 Then Idx = 0
        lstDownloads.SelectedIndex = Idx
    End Sub

    Private Sub lstDownloads_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDownloads.SelectedIndexChanged
        If lstDownloads.SelectedIndex < 0 Then Exit Sub
        Dim Specs As New clsJALNENEX_Download_S3(Downloads(lstDownloads.SelectedIndex))
        lblDescription.Text = Specs.Description & vbCrLf & vbCrLf & Specs.LocalFilePathName
    End Sub

    Private Sub btnDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDownload.Click, lstDownloads.DoubleClick
        ' The list double click also arrives here, so both ways of starting a download pass this
        ' guard.
        If lstDownloads.SelectedIndex < 0 OrElse Not IsNothing(Download) Then Exit Sub
        btnDownload.Enabled = False
        ' btnDownload stays disabled until Download_Complete clears Download.
        Download = New frmDownload_Dialog(New clsJALNENEX_Download_S3(Downloads(lstDownloads.SelectedIndex)))
    End Sub

    Private Sub Download_Download_Complete(ByVal sender As Object, ByVal e As EventArgs) Handles Download.Download_Complete
        ' Result and Title are read through Download, so they must be copied before it is set to
        ' Nothing. Clearing it is what allows the next download.
        Dim Result As String = Download.Download_Result
        Dim Title As String = Download.Download_Specs.Title
        Download = Nothing
        btnDownload.Enabled = True
        ' Only the exact string "OK" counts as success; any other result is reported as a failure.
        If Result = "OK" Then
            MsgBox(Title & ":  " & RM.GetString("Download complete."), MsgBoxStyle.Information, RM.GetString("JALNENEX Downloads"))
        Else
            MsgBox(Title & ":  " & RM.GetString("The download could not be completed.") & "  " & RM.GetString("Please check your internet connection and try again."), MsgBoxStyle.Information, RM.GetString("JALNENEX Downloads"))
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
