' Runs the feed comparison grid fpFeeds. Column 0 holds row labels and each compared feed gets its
' own column, tagged with its feed ID. Rows form collapsible groups, each described by a button
' row and a Start..End row range. ShowHideRows applies the saved My.Settings flags to those
' groups, and fpFeed_ButtonClicked writes a user's toggle back to the same settings. The row
' fields must hold the grid's real row numbers before either method runs, and most layout changes
' end with SizeColumns.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle.Professional.mod_Main
Imports FarPoint.CalcEngine
Partial Public Class frmFeedComparisonTool
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row index of each group's toggle cell. fpFeed_ButtonClicked matches e.Row against these
    ''' values, so two groups must never share a value, because only the first matching Case would
    ''' run.
    ''' </summary>
    Dim GI_Button As Integer
    Dim CE_Button As Integer
    Dim MV_Button As Integer
    Dim ADD_Button As Integer
    Dim OPTDEF_Button As Integer
    Dim DEFAMT_Button As Integer
    Dim AA_Button As Integer
    Dim FA_Button As Integer
    Dim RATES_Button As Integer
    Dim MVBA_Button As Integer
    Dim ID_Button As Integer
    Dim FMI_Button As Integer
    Dim dNDF_Button As Integer

    ''' <summary>
    ''' First row of each group. ShowHideRows takes the group's toggle cell to be the row just above
    ''' this one, in column 0.
    ''' </summary>
    Dim GI_Start As Integer
    Dim CE_Start As Integer
    Dim MV_Start As Integer
    Dim ADD_Start As Integer
    Dim OPTDEF_Start As Integer
    Dim DEFAMT_Start As Integer
    Dim AA_Start As Integer
    Dim FA_Start As Integer
    Dim RATES_Start As Integer
    Dim MVBA_Start As Integer
    Dim ID_Start As Integer
    Dim FMI_Start As Integer
    Dim dNDF_Start As Integer

    ''' <summary>
    ''' Last row of each group, inclusive. Every show or hide loop runs Start To End, so End must
    ''' not be less than Start, or the group's rows are never touched.
    ''' </summary>
    Dim GI_End As Integer
    Dim CE_End As Integer
    Dim MV_End As Integer
    Dim ADD_End As Integer
    Dim OPTDEF_End As Integer
    Dim DEFAMT_End As Integer
    Dim AA_End As Integer
    Dim FA_End As Integer
    Dim RATES_End As Integer
    Dim MVBA_End As Integer
    Dim ID_End As Integer
    Dim FMI_End As Integer
    Dim dNDF_End As Integer

    ''' <summary>
    ''' The value is passed as text, so blank or text entries can be skipped without a type
    ''' conversion failing.
    ''' </summary>
    Sub SetUp_FeedValuesCell(ByVal row As Integer, ByVal col As Integer, ByVal CellType As NumberCellType, ByVal Value As String)

        With fpFeeds.Sheets(0)

            ' Only numeric values get the given cell type. Non-numeric cells keep whatever type
            ' they already have.
            If IsNumeric(Value) Then

                .Cells(row, col).CellType = CellType

            End If

        End With

    End Sub

    ''' <summary>
    ''' Adds a grid column for a composite unless a column tagged with its ID already exists. This
    ''' makes a repeated call for the same feed do nothing.
    ''' </summary>
    Sub SetUpFeedValuesColumn(ByVal Comp As clsComposite)

        Dim ID As String = Comp.ID

        Dim PreviousFeedCount As Integer = fpFeeds.Sheets(0).Columns.Count

        With fpFeeds.Sheets(0)

            ' Column 0 is the label column, so the search for an existing feed column starts at 1.
            If .Columns.Count > 1 Then
                For ii = 1 To .Columns.Count - 1

                    If .Columns(ii).Tag = ID Then

                        Exit Sub

                    End If

                Next
            End If

            ' When more than one feed is selected, one column is appended at the old count. For
            ' example, with a label column plus two feeds (3 columns), the new feed lands in
            ' column 3 and the count becomes 4.
            If Selected_FeedIDs.Count > 1 Then

                .Columns.Count = PreviousFeedCount + 1

                SetUpFeedValuesColumn(Comp, PreviousFeedCount)

                SizeColumns()

            Else

                .Columns.Count = 2

                SetUpFeedValuesColumn(Comp, 1)

                SizeColumns()

            End If

        End With

    End Sub

    ''' <summary>
    ''' Removes the first column whose tag equals FeedID. The loop exits right after the removal, so
    ''' the loop bound, which was fixed at its start, is never used against the shorter column list.
    ''' </summary>
    Sub Remove_Feed_Values_Column(ByVal FeedID As String)

        With fpFeeds.Sheets(0)

            If .Columns.Count > 1 Then
                For ii = 1 To .Columns.Count - 1

                    If .Columns(ii).Tag = FeedID Then

                        .RemoveColumns(ii, 1)

                        ' When only the label column is left, the sheet goes back to the 4-column
                        ' empty layout, the same one btnClearList_Click builds.
                        If .Columns.Count = 1 Then

                            .Columns.Count = 4

                        End If

                        SizeColumns()

                        Exit Sub

                    End If

                Next
            End If

        End With

    End Sub

    ''' <summary>
    ''' Re-applies the saved visibility flags to the groups below. For each group it sets the toggle
    ''' cell at Start - 1 to match the flag, then shows or hides Start..End. The option-default and
    ''' default-amount groups are not handled here.
    ''' </summary>
    Sub ShowHideRows()

        If My.Settings.Show_GeneralInfo Then

            fpFeeds.Sheets(0).Cells(GI_Start - 1, 0).Value = True

            For ii = GI_Start To GI_End

                fpFeeds.Sheets(0).Rows(ii).Visible = True

            Next

        Else

            fpFeeds.Sheets(0).Cells(GI_Start - 1, 0).Value = False

            For ii = GI_Start To GI_End

                fpFeeds.Sheets(0).Rows(ii).Visible = False

            Next

        End If

        If My.Settings.Show_CommonEdits Then

            fpFeeds.Sheets(0).Cells(CE_Start - 1, 0).Value = True

            For ii = CE_Start To CE_End

                fpFeeds.Sheets(0).Rows(ii).Visible = True

            Next

        Else

            fpFeeds.Sheets(0).Cells(CE_Start - 1, 0).Value = False

            For ii = CE_Start To CE_End

                fpFeeds.Sheets(0).Rows(ii).Visible = False

            Next

        End If

        If My.Settings.Show_MinVit Then

            fpFeeds.Sheets(0).Cells(MV_Start - 1, 0).Value = True

            For ii = MV_Start To MV_End

                fpFeeds.Sheets(0).Rows(ii).Visible = True

            Next

        Else

            fpFeeds.Sheets(0).Cells(MV_Start - 1, 0).Value = False

            For ii = MV_Start To MV_End

                fpFeeds.Sheets(0).Rows(ii).Visible = False

            Next

        End If

        If My.Settings.Show_Additives Then

            fpFeeds.Sheets(0).Cells(ADD_Start - 1, 0).Value = True

            For ii = ADD_Start To ADD_End

                fpFeeds.Sheets(0).Rows(ii).Visible = True

            Next

        Else

            fpFeeds.Sheets(0).Cells(ADD_Start - 1, 0).Value = False

            For ii = ADD_Start To ADD_End

                fpFeeds.Sheets(0).Rows(ii).Visible = False

            Next

        End If

        If My.Settings.Show_AminoAcids Then

            fpFeeds.Sheets(0).Cells(AA_Start - 1, 0).Value = True

            For ii = AA_Start To AA_End

                fpFeeds.Sheets(0).Rows(ii).Visible = True

            Next

        Else

            fpFeeds.Sheets(0).Cells(AA_Start - 1, 0).Value = False

            For ii = AA_Start To AA_End

                fpFeeds.Sheets(0).Rows(ii).Visible = False

            Next

        End If

        If My.Settings.Show_FattyAcids Then

            fpFeeds.Sheets(0).Cells(FA_Start - 1, 0).Value = True

            For ii = FA_Start To FA_End

                fpFeeds.Sheets(0).Rows(ii).Visible = True

            Next

        Else

            fpFeeds.Sheets(0).Cells(FA_Start - 1, 0).Value = False

            For ii = FA_Start To FA_End

                fpFeeds.Sheets(0).Rows(ii).Visible = False

            Next

        End If

        If My.Settings.Show_Rates Then

            fpFeeds.Sheets(0).Cells(RATES_Start - 1, 0).Value = True

            For ii = RATES_Start To RATES_End

                fpFeeds.Sheets(0).Rows(ii).Visible = True

            Next

        Else

            fpFeeds.Sheets(0).Cells(RATES_Start - 1, 0).Value = False

            For ii = RATES_Start To RATES_End

                fpFeeds.Sheets(0).Rows(ii).Visible = False

            Next

        End If

        If My.Settings.Show_MinVit_BioAvailabilities Then

            fpFeeds.Sheets(0).Cells(MVBA_Start - 1, 0).Value = True

            For ii = MVBA_Start To MVBA_End

                fpFeeds.Sheets(0).Rows(ii).Visible = True

            Next

        Else

            fpFeeds.Sheets(0).Cells(MVBA_Start - 1, 0).Value = False

            For ii = MVBA_Start To MVBA_End

                fpFeeds.Sheets(0).Rows(ii).Visible = False

            Next

        End If

        If My.Settings.Show_IntestinalDigestibilities Then

            fpFeeds.Sheets(0).Cells(ID_Start - 1, 0).Value = True

            For ii = ID_Start To ID_End

                fpFeeds.Sheets(0).Rows(ii).Visible = True

            Next

        Else

            fpFeeds.Sheets(0).Cells(ID_Start - 1, 0).Value = False

            For ii = ID_Start To ID_End

                fpFeeds.Sheets(0).Rows(ii).Visible = False

            Next

        End If

        If My.Settings.Show_Fat_Model_Inputs Then

            fpFeeds.Sheets(0).Cells(FMI_Start - 1, 0).Value = True

            For ii = FMI_Start To FMI_End

                fpFeeds.Sheets(0).Rows(ii).Visible = True

            Next

        Else

            fpFeeds.Sheets(0).Cells(FMI_Start - 1, 0).Value = False

            For ii = FMI_Start To FMI_End

                fpFeeds.Sheets(0).Rows(ii).Visible = False

            Next

        End If

        If My.Settings.Show_dNDF_Inputs Then

            fpFeeds.Sheets(0).Cells(dNDF_Start - 1, 0).Value = True

            For ii = dNDF_Start To dNDF_End

                fpFeeds.Sheets(0).Rows(ii).Visible = True

            Next

        Else

            fpFeeds.Sheets(0).Cells(dNDF_Start - 1, 0).Value = False

            For ii = dNDF_Start To dNDF_End

                fpFeeds.Sheets(0).Rows(ii).Visible = False

            Next

        End If

    End Sub

    ''' <summary>
    ''' The cell's Boolean value is read as the checkbox state after the click, and that state is
    ''' used both as the new setting and as the row visibility.
    ''' </summary>
    Sub fpFeed_ButtonClicked(sender As Object, e As EditorNotifyEventArgs) Handles fpFeeds.ButtonClicked

        Dim Value As Boolean = fpFeeds.Sheets(0).Cells(e.Row, e.Column).Value

        Dim Col As Integer = e.Column

        Dim Row As Integer = e.Row

        Select Case e.Row

            Case GI_Button

                My.Settings.Show_GeneralInfo = Value

                For ii = GI_Start To GI_End

                    fpFeeds.Sheets(0).Rows(ii).Visible = Value

                Next

            Case CE_Button

                My.Settings.Show_CommonEdits = Value

                For ii = CE_Start To CE_End

                    fpFeeds.Sheets(0).Rows(ii).Visible = Value

                Next

            Case MV_Button

                My.Settings.Show_MinVit = Value

                For ii = MV_Start To MV_End

                    fpFeeds.Sheets(0).Rows(ii).Visible = Value

                Next

            Case ADD_Button

                My.Settings.Show_Additives = Value

                For ii = ADD_Start To ADD_End

                    fpFeeds.Sheets(0).Rows(ii).Visible = Value

                Next

            ' Rows in this group whose label contains "Safe" are always hidden, even when the
            ' group is switched on. Any other row follows the checkbox.
            Case OPTDEF_Button

                My.Settings.Show_OptDefaults = Value

                For ii = OPTDEF_Start To OPTDEF_End

                    If fpFeeds.Sheets(0).Cells(ii, 0).Text.Contains("Safe") Then

                        fpFeeds.Sheets(0).Rows(ii).Visible = False

                    Else

                        fpFeeds.Sheets(0).Rows(ii).Visible = Value

                    End If

                Next

            Case DEFAMT_Button

                My.Settings.Show_DefaultJalnenex = Value

                For ii = DEFAMT_Start To DEFAMT_End

                    fpFeeds.Sheets(0).Rows(ii).Visible = Value

                Next

            Case AA_Button

                My.Settings.Show_AminoAcids = Value

                For ii = AA_Start To AA_End

                    fpFeeds.Sheets(0).Rows(ii).Visible = Value

                Next

            Case FA_Button

                My.Settings.Show_FattyAcids = Value

                For ii = FA_Start To FA_End

                    fpFeeds.Sheets(0).Rows(ii).Visible = Value

                Next

            Case RATES_Button

                My.Settings.Show_Rates = Value

                For ii = RATES_Start To RATES_End

                    fpFeeds.Sheets(0).Rows(ii).Visible = Value

                Next

            Case MVBA_Button

                My.Settings.Show_MinVit_BioAvailabilities = Value

                For ii = MVBA_Start To MVBA_End

                    fpFeeds.Sheets(0).Rows(ii).Visible = Value

                Next

            Case ID_Button

                My.Settings.Show_IntestinalDigestibilities = Value

                For ii = ID_Start To ID_End

                    fpFeeds.Sheets(0).Rows(ii).Visible = Value

                Next

            Case FMI_Button

                My.Settings.Show_Fat_Model_Inputs = Value

                For ii = FMI_Start To FMI_End

                    fpFeeds.Sheets(0).Rows(ii).Visible = Value

                Next

            Case dNDF_Button

                My.Settings.Show_dNDF_Inputs = Value

                For ii = dNDF_Start To dNDF_End

                    fpFeeds.Sheets(0).Rows(ii).Visible = Value

                Next

        End Select

        ' Settings are saved and the columns resized after every click, including clicks on rows
        ' that match no group.
        My.Settings.Save()

        SizeColumns()

    End Sub

    ''' <summary>
    ''' Works out two values from the current feed Fd and writes them into column 2 of rows found by
    ''' their localized labels. If a label row is missing, that value is simply not written.
    ''' </summary>
    Sub ComputeMassCheck()

        Dim Mass As String

        Dim MassCheckRow As Integer = -1

        Dim SolFibDM As String

        Dim SolFibDMRow As Integer = -1

        With Fd

            ' Mass is the sum of the protein, fat, organic acid, sugar, starch, soluble fiber, NDF
            ' and ash fractions, rounded to two decimals as text. Rounding first keeps small float
            ' noise from being flagged. For example, 99.996 formats to "100.00", which compares
            ' equal to 100.
            Mass = Format(.CP + .EE + .Acetic + .Propionic + .Butyric + .Lactic + .OtherOas + .Sugar + .Starch + .SolFiber + .NDF + .Ash, "0.00")

            ' Soluble fiber is taken as NFC minus the organic acids, sugar and starch. For
            ' example, NFC 40 with acids 5, sugar 6 and starch 20 gives 9.00.
            SolFibDM = Format(.NFC - (.Acetic + .Propionic + .Butyric + .Lactic + .OtherOas + .Sugar + .Starch), "0.00")

        End With

        With fpFeeds.Sheets(0)

            ' Labels are compared with RM.GetString results so the match works in the active
            ' language. The scan stops as soon as both rows are found.
            For ii = 0 To .Rows.Count - 1

                If .Cells(ii, 0).Text = RM.GetString("Mass Check") Then

                    MassCheckRow = ii

                End If

                If .Cells(ii, 0).Text = RM.GetString("Soluble Fiber") & " " & RM.GetString("(%DM)") Then

                    SolFibDMRow = ii

                End If

                If MassCheckRow >= 0 And SolFibDMRow >= 0 Then

                    Exit For

                End If

            Next

            If MassCheckRow >= 0 Then

                .Cells(MassCheckRow, 2).CellType = Decimal2Cell

                .Cells(MassCheckRow, 2).Value = CSng(Mass)

                ' Any total other than exactly 100 after rounding is shown in red. For example,
                ' 99.99 turns red, while 100.00 stays black.
                If CSng(Mass) <> 100 Then

                    .Cells(MassCheckRow, 2).ForeColor = Color.Red

                Else

                    .Cells(MassCheckRow, 2).ForeColor = Color.Black

                End If

            End If

            If SolFibDMRow >= 0 Then

                .Cells(SolFibDMRow, 2).CellType = Decimal2Cell

                .Cells(SolFibDMRow, 2).Value = CSng(SolFibDM)

            End If

        End With

    End Sub

    ''' <summary>
    ''' Centres every column on the active sheet. Each column's width is set to the larger of two
    ''' values: an estimate from the header text and 1.2 times the grid's preferred data width.
    ''' </summary>
    Sub SizeColumns()

        With fpFeeds.ActiveSheet

            For Col = 0 To .Columns.Count - 1

                .Columns(Col).HorizontalAlignment = CellHorizontalAlignment.Center

                Dim ColHeaderSize As Integer

                ' Long headers get a smaller factor per character. For example, an 11-character
                ' header at font size 8.25 gives 1.3 × 90.75 = 117.975, stored as 118. A
                ' 20-character header at the same size gives 1.1 × 165 = 181.5.
                If .ColumnHeader.Cells(0, Col).Text.Length > 13 Then
                    ColHeaderSize = 1.1 * (.ColumnHeader.Cells(0, Col).Text.Length * fpFeeds.Font.Size)
                Else
                    ColHeaderSize = 1.3 * (.ColumnHeader.Cells(0, Col).Text.Length * fpFeeds.Font.Size)
                End If

                Dim ColSize As Integer = 1.2 * .GetPreferredColumnWidth(Col, True, False, False)

                If ColHeaderSize > ColSize Then

                    .Columns(Col).Width = ColHeaderSize

                Else

                    .Columns(Col).Width = ColSize

                End If

            Next

        End With

        ' Only column 0 is passed to ExtendAllColumns. The call is repeated after the scroll bar
        ' policies are set, so it runs again with those policies in effect.
        Dim ColNumbers As New List(Of Integer)

        ColNumbers.Add(0)

        ExtendAllColumns(fpFeeds, 0, ColNumbers, False, False)

        fpFeeds.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded

        fpFeeds.HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded

        ExtendAllColumns(fpFeeds, 0, ColNumbers, False, False)

    End Sub

    ''' <summary>
    ''' Collapses the feed list panel: the two panel columns get zero width and column 3 gets 30.
    ''' The grid is then resized to use the freed space.
    ''' </summary>
    Private Sub btnHideFeeds_Click(sender As System.Object, e As System.EventArgs) Handles btnHideFeeds.Click

        tlpPanel.ColumnStyles(1).Width = 0
        tlpPanel.ColumnStyles(2).Width = 0
        tlpPanel.ColumnStyles(3).Width = 30

        SizeColumns()

        ExtendColumn(fpFeeds, 999, 0, False)

    End Sub

    ''' <summary>
    ''' Restores the panel widths that btnHideFeeds_Click collapsed, using FeedsWid for the list
    ''' column. It then rebuilds the available-feeds grid's extra rows after the resize.
    ''' </summary>
    Private Sub btnShowFeeds_Click(sender As System.Object, e As System.EventArgs) Handles btnShowFeeds.Click

        tlpPanel.ColumnStyles(1).Width = 30
        tlpPanel.ColumnStyles(2).Width = FeedsWid
        tlpPanel.ColumnStyles(3).Width = 0

        SizeColumns()

        ExtendColumn(fpFeeds, 999, 0, False)

        SetUp_Available_Feeds_Excess_Rows()

    End Sub

    ''' <summary>
    ''' Empties the selection and rebuilds the empty grid. Setting the count to 1 drops every feed
    ''' column with its contents, and setting it to 4 then adds fresh blank columns.
    ''' </summary>
    Private Sub btnClearList_Click(sender As System.Object, e As System.EventArgs) Handles btnClearList.Click

        Selected_FeedIDs = New List(Of String)

        fpFeeds.Sheets(0).Columns.Count = 1

        fpFeeds.Sheets(0).Columns.Count = 4

        ExtendAllColumns(fpFeeds, 0, Nothing, True, True)

        ExtendColumn(fpFeeds, 999, 0, False)

        SetUp_Available_Feeds_Grid()

    End Sub

    ''' <summary>
    ''' Builds the report from the grid's first sheet as it stands, including its current column
    ''' set.
    ''' </summary>
    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click

        Create_Feed_Comparison_Tool_Report(Me, fpFeeds.Sheets(0))

    End Sub

    Private Sub btnExit_Click(sender As System.Object, e As System.EventArgs) Handles btnExit.Click

        Me.Close()

    End Sub

End Class
