''' <summary>
''' Options for the multi-group feed requirements or excretion report. Groups are listed as
''' "Location.Group", the form CreateMultiGroupReport reads; ProgressBar is advanced by the report
''' code while it builds.
''' </summary>
Public Class frmMultiGroupReport
    Inherits frmReportOptions

    ' The report code compares these untranslated keys; the combo boxes show their translations
    ' in the same order.
    Private ReadOnly TimeIncrs() As String = {"per Day", "per Cycle", "per Month", "per Year"}
    ''' <summary>
    ''' btnCreate_Click passes FeedBases(cboFeedBasis.SelectedIndex) to the report, so the combo's
    ''' index must line up with this array.
    ''' </summary>
    Private ReadOnly FeedBases() As String = {"DM Basis", "As-Fed Basis", "Both"}

    Public Sub New()
        InitializeComponent()
        SetUp()
    End Sub

    Private Sub SetUp()
        Me.Text = RM.GetString("Multi-Group Report")
        radFeedReqs.Text = RM.GetString("Feed Requirements Report")
        radExcretion.Text = RM.GetString("Excretion Report")
        lblGroups.Text = RM.GetString("Groups")
        lblLocations.Text = RM.GetString("Barns/Lots")
        chkByGroup.Text = RM.GetString("By Group")
        chkByLocation.Text = RM.GetString("By Barn/Lot")
        chkByFarm.Text = RM.GetString("By Farm")
        lblTimeIncr.Text = RM.GetString("Time Period")
        lblFeedBasis.Text = RM.GetString("Feed Basis")
        chkPerKG.Text = RM.GetString("Amounts in") & " " & kgORlbs() & " " & RM.GetString("instead of tons")
        chkShowCosts.Text = RM.GetString("Show Costs")
        chkOneAnimal.Text = RM.GetString("One Animal per Group")

        cboTimeIncr.Items.Clear()
        For Each T As String In TimeIncrs
            cboTimeIncr.Items.Add(RM.GetString(T))
        Next
        ' Starting at index 0 means btnCreate_Click never reads TimeIncrs with an index of -1;
        ' cboFeedBasis is set up the same way below.
        cboTimeIncr.SelectedIndex = 0
        cboFeedBasis.Items.Clear()
        For Each B As String In FeedBases
            cboFeedBasis.Items.Add(RM.GetString(B))
        Next
        cboFeedBasis.SelectedIndex = 0

        Fill_Groups(clbGroups)
        ' Every barn/lot starts checked, so by default the report covers all of them.
        For Each L As Loc In Farm.Locations
            clbLocations.Items.Add(L.Name, True)
        Next
    End Sub

    ''' <summary>
    ''' Runs on each change of radFeedReqs, so these three controls are enabled only while the feed
    ''' requirements report is chosen.
    ''' </summary>
    Private Sub radFeedReqs_CheckedChanged(sender As Object, e As EventArgs) Handles radFeedReqs.CheckedChanged
        ' Feed basis and costs only apply to the feed requirements report.
        cboFeedBasis.Enabled = radFeedReqs.Checked
        chkShowCosts.Enabled = radFeedReqs.Checked
        chkOneAnimal.Enabled = radFeedReqs.Checked
    End Sub

    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        ' With no group checked nothing is built and the window stays open.
        Dim Groups As List(Of String) = Checked_Groups(clbGroups)
        If Groups.Count = 0 Then Exit Sub
        ' The checked barn/lot names go to the report as shown; an empty list is passed on
        ' unchanged.
        Dim Locations As List(Of String) = clbLocations.CheckedItems.Cast(Of String).ToList()
        ' The untranslated report name is passed, like the time and basis keys.
        Dim ReportType As String = If(radFeedReqs.Checked, "Feed Requirements Report", "Excretion Report")
        Me.Cursor = Cursors.WaitCursor
        ' Example: with the third time period chosen, "per Month" is passed, whatever translated
        ' text the combo shows.
        CreateMultiGroupReport(ReportType, chkByGroup.Checked, chkByLocation.Checked, chkByFarm.Checked, Groups, Locations, _
                               TimeIncrs(cboTimeIncr.SelectedIndex), FeedBases(cboFeedBasis.SelectedIndex), chkPerKG.Checked, _
                               chkShowCosts.Checked, chkOneAnimal.Checked)
        Me.Cursor = Cursors.Default
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
