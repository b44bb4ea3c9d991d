Imports System.Data.OleDb
Imports combit.ListLabel25

''' <summary>
''' Reports on the outputs captured in the farm's outputs database. The groups (raw data report)
''' or feeds (diet report) and the capture dates chosen here filter the data set built by
''' Create_Historical_Report_DataSet, which List &amp; Label prints into LLPreviewControl with the
''' selected report project (*.lst in the captured data reports folder).
''' </summary>
Public Class frmCapturedDataReports

    ''' <summary>
    ''' Groups and Feeds are kept in the same order as the items of clbGroups and clbFeeds, so a
    ''' checked index in either list picks the matching record here; add to both together or the
    ''' selection maps to the wrong record.
    ''' </summary>
    Private Groups As New List(Of Cattle)
    Private Feeds As New List(Of Feed)

    Public Sub New()
        InitializeComponent()
        SetUp()
    End Sub

    Private Sub SetUp()
        Me.Text = RM.GetString("Captured Data Reports")
        lblReport.Text = RM.GetString("Report")
        lblFrom.Text = RM.GetString("From")
        lblTo.Text = RM.GetString("To")
        radRawData.Text = RM.GetString("Raw Data")
        radDiet.Text = RM.GetString("Diet")
        lblGroups.Text = RM.GetString("Groups")
        lblFeeds.Text = RM.GetString("Feeds")
        btnPreview.Text = RM.GetString("Preview")
        btnDesign.Text = RM.GetString("Design")
        btnClose.Text = RM.GetString("Close")

        lstReports.Items.Clear()
        ' Each *.lst project in the folder becomes one list entry, shown without path or
        ' extension; Run_Report rebuilds the full path from that name.
        If IO.Directory.Exists(Captured_Data_Folder_Path) Then
            For Each FullName As String In IO.Directory.GetFiles(Captured_Data_Folder_Path, "*.lst")
                lstReports.Items.Add(IO.Path.GetFileNameWithoutExtension(FullName))
            Next
        End If
        If lstReports.Items.Count > 0 Then lstReports.SelectedIndex = 0

        ' The groups and feeds offered are the ones with captured rows.
        Dim CMD As New OleDbCommand("SELECT DISTINCT LocationName, CattleName FROM Cattle_Inputs", Outputs_CN)
        Dim RDR As OleDbDataReader = CMD.ExecuteReader
        While RDR.Read()
            Groups.Add(New Cattle(CStr(RDR("LocationName")), CStr(RDR("CattleName"))))
            clbGroups.Items.Add(CStr(RDR("LocationName")) & " - " & CStr(RDR("CattleName")), True)
        End While
        RDR.Close()
        CMD = New OleDbCommand("SELECT DISTINCT FeedName, Source, SourceID, Mill_ID FROM FarmFeeds", Outputs_CN)
        RDR = CMD.ExecuteReader
        While RDR.Read()
            Dim F As New Feed
            F.FeedName = CStr(RDR("FeedName"))
            F.Source = CStr(RDR("Source"))
            F.SourceID = CStr(RDR("SourceID"))
            F.Mill_ID = CStr(RDR("Mill_ID"))
            Feeds.Add(F)
            ' The list shows a short feed label, while Feeds keeps the four fields at the same
            ' index for the data set query.
            clbFeeds.Items.Add(GetSimplestFeedID(GetFeedID(F.FeedName, F.Source, F.SourceID, F.Mill_ID)), True)
        End While
        RDR.Close()

        CMD = New OleDbCommand("SELECT MIN(CaptureDate), MAX(CaptureDate) FROM Cattle_Inputs", Outputs_CN)
        RDR = CMD.ExecuteReader
        ' With no captured rows, MIN returns NULL, so the date pickers keep their default values;
        ' AndAlso stops RDR(0) being read when Read returns False.
        If RDR.Read() AndAlso Not IsDBNull(RDR(0)) Then
            dtpFrom.Value = CDate(RDR(0)).Date
            dtpTo.Value = CDate(RDR(1)).Date
        End If
        RDR.Close()
        ' Called directly so that only the list matching the initially checked radio button is
        ' enabled from the start.
        radRawData_CheckedChanged(Nothing, Nothing)
    End Sub

    Private Sub radRawData_CheckedChanged(sender As Object, e As EventArgs) Handles radRawData.CheckedChanged
        ' Raw data is filtered by groups and the diet report by feeds, so only the matching list
        ' can be edited.
        clbGroups.Enabled = radRawData.Checked
        clbFeeds.Enabled = Not radRawData.Checked
    End Sub

    ''' <summary>
    ''' Binds the filtered captured data to a new List &amp; Label instance for the selected project
    ''' (a new project name is asked for when none is selected and the designer is wanted).
    ''' </summary>
    Private Sub Run_Report(ByVal ShowDesigner As Boolean)
        ' Only the list that belongs to the chosen report must have a checked item.
        If radRawData.Checked AndAlso clbGroups.CheckedIndices.Count = 0 Then
            MsgBox(RM.GetString("Please select at least one group."), MsgBoxStyle.Information, Me.Text)
            Exit Sub
        ElseIf Not radRawData.Checked AndAlso clbFeeds.CheckedIndices.Count = 0 Then
            MsgBox(RM.GetString("Please select at least one feed."), MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If
        Dim ProjectFile As String = ""
        ' A selected report always wins. A new name is asked for only when nothing is selected and
        ' the designer was requested; a preview with nothing selected ends without a message.
        If lstReports.SelectedIndex >= 0 Then
            ProjectFile = Captured_Data_Folder_Path & "\" & CStr(lstReports.SelectedItem) & ".lst"
        ElseIf ShowDesigner Then
            Dim NewName As String = Trim(InputBox(RM.GetString("Report Name"), Me.Text))
            ' Any result other than "OK" cancels before a path is built.
            If Check_FileName_Validity(NewName) <> "OK" Then Exit Sub
            ProjectFile = Captured_Data_Folder_Path & "\" & NewName & ".lst"
        Else
            Exit Sub
        End If

        ' Both selections are always built and passed, whichever report type is chosen.
        Dim SelGroups As New List(Of Cattle)
        For Each i As Integer In clbGroups.CheckedIndices
            SelGroups.Add(Groups(i))
        Next
        Dim SelFeeds As New List(Of Feed)
        For Each i As Integer In clbFeeds.CheckedIndices
            SelFeeds.Add(Feeds(i))
        Next

        Me.Cursor = Cursors.WaitCursor
        ' The end time is the last second of the To day, so rows captured during that day are
        ' included: To day D gives D + 1 day - 1 second, which is 23:59:59 on D. The report type
        ' is passed as 0 for raw data and 1 for diet.
        Dim DS As DataSet = Create_Historical_Report_DataSet(Outputs_CN, dtpFrom.Value.Date, dtpTo.Value.Date.AddDays(1).AddSeconds(-1), _
                                                             If(radRawData.Checked, 0, 1), SelGroups, SelFeeds)
        ' A new List & Label instance is made on every run. It prints the project file directly
        ' into the preview control, with no file or print-options dialog.
        Dim LL As New ListLabel
        LL.Language = LlLanguage.English
        LLPreviewControl.Language = LlLanguage.English
        LL.AutoProjectFile = ProjectFile
        LL.AutoProjectType = LlProject.List
        LL.SetDataBinding(DS)
        LL.Variables.Add("LOGO", ProgramLogo)
        LL.Variables.Add("SEC_LOGO", SecondaryProgramLogo)
        LL.PreviewControl = LLPreviewControl
        LL.AutoDestination = CType(513, LlPrintMode)
        LL.AutoShowPrintOptions = False
        LL.AutoShowSelectFile = False
        Me.Cursor = Cursors.Default
        ' The designer runs first, so the print below uses the project as it was just saved.
        If ShowDesigner Then
            LL.Design()
            ' A report saved for the first time is added to the list.
            If IO.File.Exists(ProjectFile) AndAlso Not lstReports.Items.Contains(IO.Path.GetFileNameWithoutExtension(ProjectFile)) Then
                lstReports.Items.Add(IO.Path.GetFileNameWithoutExtension(ProjectFile))
            End If
        End If
        ' Any print failure, including the user aborting, ends the run with no message.
        Try
            LL.Print()
        Catch ex As LL_User_Aborted_Exception
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
        Run_Report(False)
    End Sub

    Private Sub btnDesign_Click(sender As Object, e As EventArgs) Handles btnDesign.Click
        Run_Report(True)
    End Sub

    ''' <summary>
    ''' A double-click runs the same preview as the Preview button.
    ''' </summary>
    Private Sub lstReports_DoubleClick(sender As Object, e As EventArgs) Handles lstReports.DoubleClick
        Run_Report(False)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmCapturedDataReports_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The next opening restores this size and place.
        My.Settings.Historical_Reports_Screen_Size = Me.Size
        My.Settings.Historical_Reports_Screen_Location = Me.Location
        My.Settings.Save()
        ' Clears the shared reference so that it no longer points to this closed form.
        Captured_Data_Reports_Screen = Nothing
    End Sub

End Class
