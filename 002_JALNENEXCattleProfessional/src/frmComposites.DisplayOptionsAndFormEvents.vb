' Handles the composites form's display options and window events. The three radio buttons save
' the chosen weighted-average block to settings and rebuild that panel. The Output and Import
' buttons switch the table layout's columns between an outputs view and a feedbank view. After
' each layout change the feed grids are re-extended and their excess rows rebuilt, and
' Format_Screen repeats that sequence on resize. The shared noPaint and PausesScreenAdj flags
' bracket the width changes, and window placement is saved to settings on close.
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread

Partial Public Class frmComposites
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The weighted-average blocks shown (Composites_WAs_Option): 0 the macro nutrients, 1 the
    ''' minerals and vitamins, 2 both.
    ''' </summary>
    Private Enum Options
        MacroNutrients = 0
        MinVit = 1
        Both = 2
    End Enum


    Private Sub radMacroNutrients_CheckedChanged(sender As Object, e As EventArgs) Handles radMacroNutrients.CheckedChanged
        ' CheckedChanged fires on the button being cleared as well as the one being set, so this
        ' guard makes the work run once per switch.
        If radMacroNutrients.Checked Then
            My.Settings.Composites_WAs_Option = Options.MacroNutrients
            My.Settings.Save()
            SetUp_Weighted_Averages()
            tlpComposites.ColumnStyles(3).Width = OutputsWid
            ' Lets pending layout from the width change run before the grid columns are extended
            ' below.
            Application.DoEvents()
            ExtendAllColumns(fpCompFeeds)
            SetUp_CompFeeds_Excess_Rows()
            ExtendColumn(fpCompFeeds, 999, 0, False)
        End If
    End Sub

    Private Sub radMinVit_CheckedChanged(sender As Object, e As EventArgs) Handles radMinVit.CheckedChanged
        If radMinVit.Checked Then
            My.Settings.Composites_WAs_Option = Options.MinVit
            My.Settings.Save()
            SetUp_Weighted_Averages()
            tlpComposites.ColumnStyles(3).Width = OutputsWid
            Application.DoEvents()
            ExtendAllColumns(fpCompFeeds)
            SetUp_CompFeeds_Excess_Rows()
            ExtendColumn(fpCompFeeds, 999, 0, False)
        End If
    End Sub

    Private Sub radBoth_CheckedChanged(sender As Object, e As EventArgs) Handles radBoth.CheckedChanged
        If radBoth.Checked Then
            My.Settings.Composites_WAs_Option = Options.Both
            My.Settings.Save()
            SetUp_Weighted_Averages()
            tlpComposites.ColumnStyles(3).Width = OutputsWid
            Application.DoEvents()
            ExtendAllColumns(fpCompFeeds)
            SetUp_CompFeeds_Excess_Rows()
            ExtendColumn(fpCompFeeds, 999, 0, False)
        End If
    End Sub

    Private Sub frmComposites_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' The Output and Import handlers set this flag while they change column widths, so a size
        ' event raised then skips reformatting.
        If PausesScreenAdj = False Then
            Format_Screen()
        End If
    End Sub

    Public Sub Format_Screen()
        Format_Feedbank_Feeds()
        ExtendAllColumns(fpCompFeeds)
        SetUp_CompFeeds_Excess_Rows()
        ExtendColumn(fpCompFeeds, 999, 0, False)
        ExtendAllColumns(fpWeightedAverages, 0, New List(Of Integer) From {2})
        SetUp_Weighted_Averages_Excess_Rows()
        Layout_Bottom_Buttons()

        If lblCompLocked.Visible Then
            Dim IDTop, IDLeft As Integer
            ' The division yields a Double that VB rounds to even when assigned. For example, a
            ' grid 400 high and a label 51 high give 349 / 2 = 174.5, which becomes 174.
            IDTop = (fpCompFeeds.Height - lblCompLocked.Height) / 2
            IDLeft = (fpCompFeeds.Width - lblCompLocked.Width) / 2
            lblCompLocked.Top = IDTop
            lblCompLocked.Left = IDLeft
        End If
    End Sub

    Public Sub Update_Current_Composite()
        ' With no composite selected, nothing is reloaded.
        If selComp = "" Then Exit Sub

        ' Rebuilds Comp from the farm database record for the selected composite, then redisplays
        ' it.
        Comp = New clsComposite(FarmDB_Get_Composite(Farm(selComp)))
        SetUp_Composite()
    End Sub

    Private Sub btnOutput_Click(sender As Object, e As EventArgs) Handles btnOutput.Click
        noPaint = True
        PausesScreenAdj = True
        ' The output layout hides column 2 and opens column 3 to OutputsWid. The 30-wide strip
        ' moves from column 4 to column 1, the reverse of the Import layout.
        tlpComposites.ColumnStyles(1).Width = 30
        tlpComposites.ColumnStyles(2).Width = 0
        tlpComposites.ColumnStyles(3).Width = OutputsWid
        ' The flag is cleared before column 4 changes, so a size event from that change can still
        ' reformat the screen.
        PausesScreenAdj = False
        tlpComposites.ColumnStyles(4).Width = 0
        btnImport.Visible = True
        btnImport.Enabled = True
        noPaint = False
        Application.DoEvents()
        ExtendAllColumns(fpCompFeeds)
        SetUp_CompFeeds_Excess_Rows()
        ExtendColumn(fpCompFeeds, 999, 0, False)
        Layout_Bottom_Buttons()
        ExtendAllColumns(fpWeightedAverages, 0, New List(Of Integer) From {2})
        SetUp_Weighted_Averages_Excess_Rows()
        ExtendColumn(fpWeightedAverages, 999, 0, False)
        btnImport.Visible = True
        ' Remembers that the outputs view, not the feeds view, was last shown.
        My.Settings.Composites_Show_Feeds = False
        My.Settings.Save()
    End Sub

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        noPaint = True
        PausesScreenAdj = True
        tlpComposites.ColumnStyles(1).Width = 0
        ' Opens the feedbank column at a fixed 550 and hides the outputs column.
        tlpComposites.ColumnStyles(2).Width = 550
        tlpComposites.ColumnStyles(3).Width = 0
        PausesScreenAdj = False
        tlpComposites.ColumnStyles(4).Width = 30
        btnOutput.Visible = True
        btnOutput.Enabled = True
        noPaint = False
        Application.DoEvents()
        ExtendAllColumns(fpCompFeeds)
        SetUp_CompFeeds_Excess_Rows()
        ExtendColumn(fpCompFeeds, 999, 0, False)
        Layout_Bottom_Buttons()
        Format_Feedbank_Feeds()
        My.Settings.Composites_Show_Feeds = True
        My.Settings.Save()
    End Sub

    Public Sub Composite_Added_From_Recipes(ByVal Feed_ID As String)
        ' The combo shows the simplified ID while CompID_List keeps the full ID. Both are appended
        ' together, so their indices stay aligned.
        cboCompFeeds.Items.Add(GetSimplestFeedID(Feed_ID))
        CompID_List.Add(Feed_ID)
        ' Reordering needs at least two composites.
        If CompID_List.Count > 1 Then btnReorderComposites.Enabled = True Else btnReorderComposites.Enabled = False
        SetUp_Feedbank_Feeds()
    End Sub

    Private Sub frmComposites_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.Composites_Screen_Location = Me.Location
        My.Settings.Composites_Screen_Size = Me.Size
        My.Settings.Composites_Screen_Window_State = Me.WindowState
        My.Settings.Save()
    End Sub

    Private Sub frmComposites_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' A maximize is turned into a normal window at the origin sized by MaxSize(). Setting
        ' WindowState here raises Resize again, but the state is then Normal, so the guard stops
        ' the recursion.
        If Me.WindowState = FormWindowState.Maximized Then
            Me.SuspendLayout()
            Me.WindowState = FormWindowState.Normal
            Me.Location = New System.Drawing.Point(0, 0)
            Me.Size = MaxSize()
            Me.ResumeLayout(True)
            Format_Screen()
        End If
    End Sub
End Class
