' Loads one feed into a four-column grid (label, current value, new version, difference) and sizes
' the form to fit it. SetUp is the entry point: it records whether the feed comes from the farm or
' from a feedbank named by a setting, resets the edit-tracking fields, sets the captions and the
' notes row, then builds the combo box cell types and fills the grid. SetUpFeedSpread does the
' loading, reading the feed from the farm database or from a feedbank file before the columns are
' filled. SettingUp and noEditing are held true while the grid is being filled and are cleared at
' the end.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports MathNet.Numerics
Imports ADODB
Imports GrapeCity.Spreadsheet

Partial Public Class frmEditFeed
    Inherits System.Windows.Forms.Form

    Private Feeds_holdVal As Object
    ''' <summary>
    ''' True only while SetUpFeedSpread is running.
    ''' </summary>
    Private SettingUp As Boolean

    ''' <summary>
    ''' Set true in SetUp before the grid is reset, and false only after the form has been sized.
    ''' </summary>
    Private noEditing As Boolean

    Public FeedID As String
    ''' <summary>
    ''' FeedSource keeps the raw source passed to SetUp; FeedLocation is either "Farm" or a feedbank
    ''' name.
    ''' </summary>
    Private FeedSource As String
    Private FeedLocation As String
    Private FL_PWD As String

    Private Fd As Cattle_Class_Library.clsFeed
    Private FE As Feed_Edits
    Private Feed_Renamed As Boolean
    Private Feed_Edited As Boolean
    Private Feed_Price_Changed As Boolean
    ''' <summary>
    ''' SetUp sets newPrice to -1, and orgPrice holds the working price of the feed as it was
    ''' loaded.
    ''' </summary>
    Private newName As String, newPrice As Single, orgPrice As Single
    Private cboBooleanstr() As String
    ''' <summary>
    ''' These cell types are filled in by DefineComboBoxSettings, which SetUp calls before the grid
    ''' is built.
    ''' </summary>
    Private cboBoolean As New CellType.ComboBoxCellType
    Private cboFeedTypestr() As String
    Private cboFeedType As New CellType.ComboBoxCellType
    Private noWrap As New GeneralCellType

    Private ShowFeedNotes As Boolean

    ' The feed's CP, SP and NDF (%DM), kept for converting the %CP and %NDF rows.
    Private curCP, curSP, curNDF As Single

    Friend WithEvents tlpPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents fpFeed As FarPoint.Win.Spread.FpSpread
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents btnNotes As System.Windows.Forms.Button
    Friend WithEvents btnCalculate_CHO_B3_kd As System.Windows.Forms.Button

    ''' <summary>
    ''' FeedLocation and Me.FeedID must both be set before SetUpFeedSpread is called, because it
    ''' uses them to choose where the feed is loaded from and which one.
    ''' </summary>
    Sub SetUp(ByVal FdSource As String, ByVal FeedID As String)

        Dim FeedHeight As Integer = 0
        Dim FormWidth As Integer = 0
        FeedSource = FdSource

        ' Any source other than "Farm" gives a feedbank name; for a setting value S, FeedLocation
        ' becomes "S.jalnenex_feedbank".
        Select Case FdSource
            Case "Farm"
                FeedLocation = "Farm"
            Case Else
                Dim FeedsDB = My.MySettings.Default.FeedTransfers_Source & ".jalnenex_feedbank"
                FeedLocation = FeedsDB
        End Select

        FE = New Feed_Edits(FeedID, FeedSource)
        Me.Feed_Renamed = False
        Me.Feed_Edited = False
        Me.Feed_Price_Changed = False

        newName = ""
        Me.newPrice = -1

        With fpFeed
            .InterfaceRenderer = mod_Main.ei
        End With


        Me.Text = RM.GetString("Edit") & " " & FeedID
        Me.FeedID = FeedID

        Me.btnCalculate_CHO_B3_kd.Text = RM.GetString("Calculate CHO-B3 kd Value")

        ' Row 5 of the layout panel holds the notes; a height of 0 hides it and 175 shows it, and
        ' the button caption names the opposite action.
        If My.Settings.Edit_Feeds_Dialog_Show_Notes = False Then
            ShowFeedNotes = False
            Me.tlpPanel.RowStyles(5).Height = 0
            Me.btnNotes.Text = RM.GetString("SHOW NOTES")
        Else
            ShowFeedNotes = True
            Me.tlpPanel.RowStyles(5).Height = 175
            Me.btnNotes.Text = RM.GetString("HIDE NOTES")
        End If


        Me.btnOK.Text = RM.GetString("Update Values")
        Me.btnPrint.Text = RM.GetString("Print")
        Me.btnCancel.Text = RM.GetString("Cancel")

        Feeds_holdVal = Nothing
        noEditing = True

        fpFeed.Reset()

        fpFeed.Sheets(0).RowHeader.Visible = False
        fpFeed.Sheets(0).ColumnHeader.Visible = False

        With fpFeed
            .Font = My.Settings.ProgramFont
            .Sheets(0).AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .Sheets(0).AlternatingRows(1).BackColor = My.Settings.EvenRowColor
            .ButtonDrawMode = FarPoint.Win.Spread.ButtonDrawModes.CurrentCell
            .EditModeReplace = True
            .EditModePermanent = True
            .BackColor = Color.White
            .Sheets(0).GrayAreaBackColor = Color.White

        End With

        DefineComboBoxSettings()
        SetUpFeedSpread()
        ' Rows 1 to 3 are forced visible before ShowHideRows runs.
        fpFeed.Sheets(0).Rows(1).Visible = True
        fpFeed.Sheets(0).Rows(2).Visible = True
        fpFeed.Sheets(0).Rows(3).Visible = True

        ShowHideRows()

        SizeColumns()
        Dim VSBwidth As Integer = 0

        ' Takes the width of the first vertical scroll bar found among the spread's child
        ' controls, so the columns fit beside it; VSBwidth stays 0 when there is no such bar.
        For Each obj_ As Object In fpFeed.Controls
            If TypeOf obj_ Is FarPoint.Win.Spread.FpVerticalScrollBar Then
                Dim vbar As New FarPoint.Win.Spread.FpVerticalScrollBar
                vbar = obj_
                If vbar.Width > 0 Then
                    VSBwidth = vbar.Width
                End If
                Exit For
            End If
        Next

        With Me.fpFeed
            ' For example, columns of 120, 100, 100 and 80, a 17-pixel bar and a border style of
            ' numeric value 1 give 120+100+100+80+17+6 = 423, so the form is 433 wide.
            FormWidth = .Sheets(0).Columns(0).Width + .Sheets(0).Columns(1).Width + .Sheets(0).Columns(2).Width + .Sheets(0).Columns(3).Width + VSBwidth + (6 * Me.fpFeed.BorderStyle)
            .Width = FormWidth
        End With

        ' The form height is 85% of the main form's client height and is stored as an Integer, so
        ' a height of 800 gives 680.
        FeedHeight = 0.85 * MainForm.ClientSize.Height
        Me.Size = New Size(FormWidth + 10, FeedHeight)
        ' The minimum width equals the starting width, so the form cannot be made narrower than
        ' the grid.
        Me.MinimumSize = New Size(FormWidth + 10, CInt(0.85 * MainForm.ClientSize.Height))

        AppearanceFunctions.ExtendColumn(fpFeed, 3, 0, False)

        noEditing = False

    End Sub

    ''' <summary>
    ''' The item order here is fixed; MaxDrop shows 2 and 6 rows before the list scrolls.
    ''' </summary>
    Sub DefineComboBoxSettings()

        ' Create combobox for True/False values
        ReDim cboBooleanstr(1)
        cboBooleanstr(0) = RM.GetString("True")
        cboBooleanstr(1) = RM.GetString("False")
        cboBoolean.Items = cboBooleanstr
        cboBoolean.MaxDrop = 2

        ' Create combobox for feed type options
        ReDim cboFeedTypestr(16)
        cboFeedTypestr(0) = RM.GetString("Additive")
        cboFeedTypestr(1) = RM.GetString("Amino Acid")
        cboFeedTypestr(2) = RM.GetString("Animal Protein")
        cboFeedTypestr(3) = RM.GetString("Commercial Fat")
        cboFeedTypestr(4) = RM.GetString("Commercial Min/Vit")
        cboFeedTypestr(5) = RM.GetString("Commercial Protein")
        cboFeedTypestr(6) = RM.GetString("Energy")
        cboFeedTypestr(7) = RM.GetString("Fat")
        cboFeedTypestr(8) = RM.GetString("Grain Type Forage")
        cboFeedTypestr(9) = RM.GetString("Hay Crop Forage")
        cboFeedTypestr(10) = RM.GetString("Min/Vit")
        cboFeedTypestr(11) = RM.GetString("Plant Protein")
        cboFeedTypestr(12) = RM.GetString("Calf Liquid Feed")
        cboFeedTypestr(13) = RM.GetString("Tropical Energy")
        cboFeedTypestr(14) = RM.GetString("Tropical Grain Forage")
        cboFeedTypestr(15) = RM.GetString("Tropical Hay Crop Forage")
        cboFeedTypestr(16) = RM.GetString("Tropical Protein")
        cboFeedType.Items = cboFeedTypestr
        cboFeedType.MaxDrop = 6

        noWrap.WordWrap = False

    End Sub

    ''' <summary>
    ''' Makes the sheet 300 by 350 so the row headers can be written anywhere, then trims it to 4
    ''' columns and to the row count that SetUpFeedRowHeaders returns.
    ''' </summary>
    Sub SetUpFeedSpread()

        Dim ctr As Integer = 0, tempRowCt As Integer = 0
        SettingUp = True

        With fpFeed
            .ButtonDrawMode = FarPoint.Win.Spread.ButtonDrawModes.Always
            With .Sheets(0)
                .RowHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
                .ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
                .SheetCornerStyle.BackColor = System.Drawing.Color.WhiteSmoke

                .Columns.Count = 300
                .Rows.Count = 350
                .ColumnHeader.Visible = True
                .RowHeader.Visible = False
                .Columns(0).Label = " "
                .Columns(1).Label = RM.GetString("Current Feed Value")
                .Columns(2).Label = RM.GetString("New Version")
                .Columns(3).Label = RM.GetString("Difference")

                tempRowCt = SetUpFeedRowHeaders(fpFeed.Sheets(0))

                ctr = tempRowCt

                .Columns.Count = 4
                .Rows.Count = ctr

                ' Column 0 is sized to its labels, so the labels must be written before this line.
                .Columns(0).Width = .Columns(0).GetPreferredWidth()
                .Columns(0).BackColor = Color.White

                ' Farm feeds come from the farm database; any other feed is looked up by name,
                ' source, source ID and mill ID in the file Feedbanks_Folder_Path\FeedLocation.
                If FeedLocation = "Farm" Then
                    Fd = FarmDB_Get_Singleton_Feed(Farm(FeedID), Nothing)
                Else
                    Dim FdName = GetFeedName(FeedID)
                    Dim FdSource = GetSource(FeedID)
                    Dim FdSrcID = GetSourceID(FeedID)
                    Dim FdMillID = GetMill_ID(FeedID)
                    Dim sPath = Feedbanks_Folder_Path & "\" & FeedLocation
                    Fd = Get_Feed_From_Feedbank(sPath, FL_PWD, FdName, FdSource, FdSrcID, FdMillID)
                End If

                ' Close does not leave this method, so the remaining steps still run on the loaded
                ' feed.
                If Fd.Unlockable = False Then
                    Me.Close()
                End If

                Me.orgPrice = Fd.WorkingPrice

                SetUpFeedCols(Fd)

                SetUpComparisonColumn() 'Populate comparision sheet

                SizeColumns()


                ' The first three rows stay in place while the rest of the grid scrolls.
                .FrozenRowCount = 3

                ' Only column 1 is tinted; even indices such as 0 take OddRowColor, and each
                ' colour is the sum of the packed ARGB integers.
                For i As Integer = 0 To .Rows.Count - 1 Step 1
                    If (i Mod 2) <> 0 Then
                        .Cells(i, 1).BackColor = Color.FromArgb(My.Settings.EvenRowColor.ToArgb + Color.FromArgb(100, 250, 250, 250).ToArgb)
                    Else
                        .Cells(i, 1).BackColor = Color.FromArgb(My.Settings.OddRowColor.ToArgb + Color.FromArgb(100, 250, 250, 250).ToArgb)
                    End If
                Next
            End With
            txtNotes.Text = Fd.Notes

        End With

        ' Setup is complete, so SettingUp is cleared last.
        SettingUp = False


    End Sub


End Class
