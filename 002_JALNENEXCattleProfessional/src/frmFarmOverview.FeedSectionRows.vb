' Keeps the feed grid fpData in step with the user's section settings and pads it with blank rows.
' Each of sixteen feed sections fills a band of rows from its _Start to its _End index, with a
' header row just above whose column-0 cell holds the section's shown/hidden Boolean. ShowHideRows
' first forces every excluded section to hidden and locks its header cell, then shows or hides
' each band from its Show_ setting, working on Sheets(0). SetUp_Feed_Excess_Rows works on the
' active sheet instead, growing it with locked rows to at least the count NumRowsToFit returns and
' choosing the vertical scroll bar policy. Neither method assigns the row-bound fields, so they
' must be set before ShowHideRows runs.
Partial Public Class frmFarmOverview
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' First row of each band; the header cell is read at _Start - 1, so every _Start value must be
    ''' at least 1 or the header lookup points at row -1.
    ''' </summary>
    Private LB_Start As Integer
    Private GI_Start As Integer
    Private CE_Start As Integer
    Private MV_Start As Integer
    Private ADD_Start As Integer
    Private OPTDEF_Start As Integer
    Private DEFAMT_Start As Integer
    Private AA_Start As Integer
    Private FA_Start As Integer
    Private RATES_Start As Integer
    Private MVBA_Start As Integer
    Private ID_Start As Integer
    Private FMI_Start As Integer

    Private TAB_Start As Integer

    Private MYCO_Start As Integer
    Private OTHER_Start As Integer

    ''' <summary>
    ''' Inclusive last row of each band: the loops run _Start To _End, so equal values toggle one
    ''' row and an _End below its _Start toggles none.
    ''' </summary>
    Private LB_End As Integer
    Private GI_End As Integer
    Private CE_End As Integer
    Private MV_End As Integer
    Private ADD_End As Integer
    Private OPTDEF_End As Integer
    Private DEFAMT_End As Integer
    Private AA_End As Integer
    Private FA_End As Integer
    Private RATES_End As Integer
    Private MVBA_End As Integer
    Private ID_End As Integer
    Private FMI_End As Integer

    Private TAB_End As Integer

    Private MYCO_End As Integer
    Private OTHER_End As Integer


    ''' <summary>
    ''' Runs in two passes whose order matters: the exclusion pass can only turn Show_ settings off,
    ''' and the display pass then reads those settings, so an excluded section always ends hidden
    ''' with a locked header.
    ''' </summary>
    Public Sub ShowHideRows()

        Dim ExcludedSections As Array
        ' Each entry is tested as a Boolean, and indexes 0 to 15 are all read, so the array needs
        ' at least sixteen entries; the index order differs from the field order, for example 10
        ' is the tabular band, 14 optional defaults and 15 default animal numbers.
        ExcludedSections = Convert_Value_To_Bit_Positions(My.Settings.Feeds_Edit_Dialog_Excluded_Sections)

        'Lab Info
        If Not ExcludedSections(0) Then
            ' An included section keeps whatever Show_ value it already has; unlocking its header
            ' cell lets the user change that value in the grid.
            fpData.Sheets(0).Cells(LB_Start - 1, 0).Locked = False
        Else
            ' The setting itself is set to False rather than only hiding rows, so it stays False
            ' in My.Settings after the section is later included again, until something else sets
            ' it back to True.
            My.Settings.Show_LabInfo = False
            fpData.Sheets(0).Cells(LB_Start - 1, 0).Locked = True
        End If
        'General Information
        If Not ExcludedSections(1) Then
            fpData.Sheets(0).Cells(GI_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_GeneralInfo = False
            fpData.Sheets(0).Cells(GI_Start - 1, 0).Locked = True
        End If
        'Common Edits
        If Not ExcludedSections(2) Then
            fpData.Sheets(0).Cells(CE_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_CommonEdits = False
            fpData.Sheets(0).Cells(CE_Start - 1, 0).Locked = True
        End If
        'Minerals & Vitamins
        If Not ExcludedSections(3) Then
            fpData.Sheets(0).Cells(MV_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_MinVit = False
            fpData.Sheets(0).Cells(MV_Start - 1, 0).Locked = True
        End If
        'Additives
        If Not ExcludedSections(4) Then
            fpData.Sheets(0).Cells(ADD_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_Additives = False
            fpData.Sheets(0).Cells(ADD_Start - 1, 0).Locked = True
        End If
        'Amino Acids
        If Not ExcludedSections(5) Then
            fpData.Sheets(0).Cells(AA_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_AminoAcids = False
            fpData.Sheets(0).Cells(AA_Start - 1, 0).Locked = True
        End If
        'Fatty Acids
        If Not ExcludedSections(6) Then
            fpData.Sheets(0).Cells(FA_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_FattyAcids = False
            fpData.Sheets(0).Cells(FA_Start - 1, 0).Locked = True
        End If
        'Rates
        If Not ExcludedSections(7) Then
            fpData.Sheets(0).Cells(RATES_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_Rates = False
            fpData.Sheets(0).Cells(RATES_Start - 1, 0).Locked = True
        End If
        'Mineral/Vitamin Bio-Availabilities
        If Not ExcludedSections(8) Then
            fpData.Sheets(0).Cells(MVBA_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_MinVit_BioAvailabilities = False
            fpData.Sheets(0).Cells(MVBA_Start - 1, 0).Locked = True
        End If
        'Intestinal Digestibilities
        If Not ExcludedSections(9) Then
            fpData.Sheets(0).Cells(ID_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_IntestinalDigestibilities = False
            fpData.Sheets(0).Cells(ID_Start - 1, 0).Locked = True
        End If
        'TABULAR Values
        If Not ExcludedSections(10) Then
            fpData.Sheets(0).Cells(TAB_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_TabularValues = False
            fpData.Sheets(0).Cells(TAB_Start - 1, 0).Locked = True
        End If
        'Mycotoxins
        If Not ExcludedSections(11) Then
            fpData.Sheets(0).Cells(MYCO_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_Mycotoxins = False
            fpData.Sheets(0).Cells(MYCO_Start - 1, 0).Locked = True
        End If
        'Other
        If Not ExcludedSections(12) Then
            fpData.Sheets(0).Cells(OTHER_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_Other = False
            fpData.Sheets(0).Cells(OTHER_Start - 1, 0).Locked = True
        End If
        'Fat Model Inputs
        If Not ExcludedSections(13) Then
            fpData.Sheets(0).Cells(FMI_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_Fat_Model_Inputs = False
            fpData.Sheets(0).Cells(FMI_Start - 1, 0).Locked = True
        End If
        'Optional Defaults
        If Not ExcludedSections(14) Then
            fpData.Sheets(0).Cells(OPTDEF_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_OptDefaults = False
            fpData.Sheets(0).Cells(OPTDEF_Start - 1, 0).Locked = True
        End If
        'Default Animal Numbers
        If Not ExcludedSections(15) Then
            fpData.Sheets(0).Cells(DEFAMT_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_DefaultJalnenex = False
            fpData.Sheets(0).Cells(DEFAMT_Start - 1, 0).Locked = True
        End If

        ' Display pass: for each section the header cell is given the setting's value, then every
        ' row of the band is shown or hidden to match.
        If My.Settings.Show_LabInfo Then
            fpData.Sheets(0).Cells(LB_Start - 1, 0).Value = True
            ' With LB_Start 3 and LB_End 8, row 2 receives the Boolean and rows 3 to 8 are
            ' toggled; the header row is outside the loop, so it stays visible and the user can
            ' switch the band back on.
            For row As Integer = LB_Start To LB_End
                fpData.Sheets(0).Rows(row).Visible = True
            Next
        Else
            fpData.Sheets(0).Cells(LB_Start - 1, 0).Value = False
            For row As Integer = LB_Start To LB_End
                fpData.Sheets(0).Rows(row).Visible = False
            Next
        End If

        If My.Settings.Show_GeneralInfo Then
            fpData.Sheets(0).Cells(GI_Start - 1, 0).Value = True
            For row As Integer = GI_Start To GI_End
                fpData.Sheets(0).Rows(row).Visible = True
            Next
        Else
            fpData.Sheets(0).Cells(GI_Start - 1, 0).Value = False
            For row As Integer = GI_Start To GI_End
                fpData.Sheets(0).Rows(row).Visible = False
            Next
        End If

        If My.Settings.Show_CommonEdits Then
            fpData.Sheets(0).Cells(CE_Start - 1, 0).Value = True
            For row As Integer = CE_Start To CE_End
                fpData.Sheets(0).Rows(row).Visible = True
            Next
        Else
            fpData.Sheets(0).Cells(CE_Start - 1, 0).Value = False
            For row As Integer = CE_Start To CE_End
                fpData.Sheets(0).Rows(row).Visible = False
            Next
        End If


        ' Same pattern as the bands above; the blank-line gaps in this pass have no effect on
        ' behaviour.
        If My.Settings.Show_MinVit Then
            fpData.Sheets(0).Cells(MV_Start - 1, 0).Value = True
            For row As Integer = MV_Start To MV_End
                fpData.Sheets(0).Rows(row).Visible = True
            Next
        Else
            fpData.Sheets(0).Cells(MV_Start - 1, 0).Value = False
            For row As Integer = MV_Start To MV_End
                fpData.Sheets(0).Rows(row).Visible = False
            Next
        End If

        If My.Settings.Show_Additives Then
            fpData.Sheets(0).Cells(ADD_Start - 1, 0).Value = True
            For row As Integer = ADD_Start To ADD_End
                fpData.Sheets(0).Rows(row).Visible = True
            Next
        Else
            fpData.Sheets(0).Cells(ADD_Start - 1, 0).Value = False
            For row As Integer = ADD_Start To ADD_End
                fpData.Sheets(0).Rows(row).Visible = False
            Next
        End If


        If My.Settings.Show_AminoAcids Then
            fpData.Sheets(0).Cells(AA_Start - 1, 0).Value = True
            For row As Integer = AA_Start To AA_End
                fpData.Sheets(0).Rows(row).Visible = True
            Next
        Else
            fpData.Sheets(0).Cells(AA_Start - 1, 0).Value = False
            For row As Integer = AA_Start To AA_End
                fpData.Sheets(0).Rows(row).Visible = False
            Next
        End If


        If My.Settings.Show_FattyAcids Then
            fpData.Sheets(0).Cells(FA_Start - 1, 0).Value = True
            For row As Integer = FA_Start To FA_End
                fpData.Sheets(0).Rows(row).Visible = True
            Next
        Else
            fpData.Sheets(0).Cells(FA_Start - 1, 0).Value = False
            For row As Integer = FA_Start To FA_End
                fpData.Sheets(0).Rows(row).Visible = False
            Next
        End If

        If My.Settings.Show_Rates Then
            fpData.Sheets(0).Cells(RATES_Start - 1, 0).Value = True
            For row As Integer = RATES_Start To RATES_End
                fpData.Sheets(0).Rows(row).Visible = True
            Next
        Else
            fpData.Sheets(0).Cells(RATES_Start - 1, 0).Value = False
            For row As Integer = RATES_Start To RATES_End
                fpData.Sheets(0).Rows(row).Visible = False
            Next
        End If

        If My.Settings.Show_MinVit_BioAvailabilities Then
            fpData.Sheets(0).Cells(MVBA_Start - 1, 0).Value = True
            For row As Integer = MVBA_Start To MVBA_End
                fpData.Sheets(0).Rows(row).Visible = True
            Next
        Else
            fpData.Sheets(0).Cells(MVBA_Start - 1, 0).Value = False
            For row As Integer = MVBA_Start To MVBA_End
                fpData.Sheets(0).Rows(row).Visible = False
            Next
        End If

        ' The intestinal digestibilities band is index 9 in the exclusion pass and follows the
        ' same two-step pattern here.
        If My.Settings.Show_IntestinalDigestibilities Then
            fpData.Sheets(0).Cells(ID_Start - 1, 0).Value = True
            For row As Integer = ID_Start To ID_End
                fpData.Sheets(0).Rows(row).Visible = True
            Next
        Else
            fpData.Sheets(0).Cells(ID_Start - 1, 0).Value = False
            For row As Integer = ID_Start To ID_End
                fpData.Sheets(0).Rows(row).Visible = False
            Next
        End If

        If My.Settings.Show_TabularValues Then
            fpData.Sheets(0).Cells(TAB_Start - 1, 0).Value = True
            For row As Integer = TAB_Start To TAB_End
                fpData.Sheets(0).Rows(row).Visible = True
            Next
        Else
            fpData.Sheets(0).Cells(TAB_Start - 1, 0).Value = False
            For row As Integer = TAB_Start To TAB_End
                fpData.Sheets(0).Rows(row).Visible = False
            Next
        End If

        If My.Settings.Show_Mycotoxins Then
            fpData.Sheets(0).Cells(MYCO_Start - 1, 0).Value = True
            For row As Integer = MYCO_Start To MYCO_End
                fpData.Sheets(0).Rows(row).Visible = True
            Next
        Else
            fpData.Sheets(0).Cells(MYCO_Start - 1, 0).Value = False
            For row As Integer = MYCO_Start To MYCO_End
                fpData.Sheets(0).Rows(row).Visible = False
            Next
        End If

        If My.Settings.Show_Other Then
            fpData.Sheets(0).Cells(OTHER_Start - 1, 0).Value = True
            For row As Integer = OTHER_Start To OTHER_End
                fpData.Sheets(0).Rows(row).Visible = True
            Next
        Else
            fpData.Sheets(0).Cells(OTHER_Start - 1, 0).Value = False
            For row As Integer = OTHER_Start To OTHER_End
                fpData.Sheets(0).Rows(row).Visible = False
            Next
        End If

        If My.Settings.Show_Fat_Model_Inputs Then
            fpData.Sheets(0).Cells(FMI_Start - 1, 0).Value = True
            For row As Integer = FMI_Start To FMI_End
                fpData.Sheets(0).Rows(row).Visible = True
            Next
        Else
            fpData.Sheets(0).Cells(FMI_Start - 1, 0).Value = False
            For row As Integer = FMI_Start To FMI_End
                fpData.Sheets(0).Rows(row).Visible = False
            Next
        End If

        ' Optional defaults and default animal numbers come last in both passes, matching their
        ' indexes 14 and 15, although their row fields are declared near the top.
        If My.Settings.Show_OptDefaults Then
            fpData.Sheets(0).Cells(OPTDEF_Start - 1, 0).Value = True
            For row As Integer = OPTDEF_Start To OPTDEF_End
                fpData.Sheets(0).Rows(row).Visible = True
            Next
        Else
            fpData.Sheets(0).Cells(OPTDEF_Start - 1, 0).Value = False
            For row As Integer = OPTDEF_Start To OPTDEF_End
                fpData.Sheets(0).Rows(row).Visible = False
            Next
        End If

        If My.Settings.Show_DefaultJalnenex Then
            fpData.Sheets(0).Cells(DEFAMT_Start - 1, 0).Value = True
            For row As Integer = DEFAMT_Start To DEFAMT_End
                fpData.Sheets(0).Rows(row).Visible = True
            Next
        Else
            fpData.Sheets(0).Cells(DEFAMT_Start - 1, 0).Value = False
            For row As Integer = DEFAMT_Start To DEFAMT_End
                fpData.Sheets(0).Rows(row).Visible = False
            Next
        End If

    End Sub

    ''' <summary>
    ''' Gets the sheet to at least NumRowsToFit rows: real data rows are counted up to the first
    ''' untagged row, anything past that is dropped when padding is needed, and the new rows are
    ''' locked.
    ''' </summary>
    Public Sub SetUp_Feed_Excess_Rows()

        'Determine the number of rows necessary to fit the client's screen
        Dim MininimumRowsNeeded As Integer
        ' Target row count for the current screen; it is the floor for the final Rows.Count in
        ' every branch except when the data rows already reach it.
        MininimumRowsNeeded = NumRowsToFit(fpData)

        'Loop through the rows to determine how many data rows are currently contained within the spread
        If fpData.ActiveSheet.Rows.Count > 0 Then
            ' Counts leading tagged rows plus the first untagged row, if there is one.
            Dim RowCounter As Integer = 0
            ' Example: ten tagged rows at 0 to 9 and an untagged row 10 give RowCounter 11; a
            ' sheet whose 12 rows are all tagged gives RowCounter 12.
            For I As Integer = 0 To fpData.ActiveSheet.Rows.Count - 1
                If fpData.ActiveSheet.Rows(I).Tag <> "" Then
                    RowCounter = RowCounter + 1
                Else
                    ' The first untagged row is counted before leaving the loop so that it
                    ' survives the truncation below and can then be locked with the padding.
                    RowCounter = RowCounter + 1
                    Exit For
                End If
            Next


            ' Only when fewer rows are kept than are needed does the sheet change; a tie or
            ' surplus goes to the branch that touches no rows.
            If RowCounter < MininimumRowsNeeded Then

                'Reset the spread to have the NumberOfRows entered by the user
                fpData.ActiveSheet.Rows.Count = RowCounter
                'Then Increase the spreads Row Count to be equal to the greater of NumRowsToFit or NumberofRows
                fpData.ActiveSheet.Rows.Count = MininimumRowsNeeded

                ' Starts one row back, at the first untagged row kept by the count, so that row is
                ' locked along with the new padding. With RowCounter 11 and 30 rows needed, rows
                ' 10 to 29 are locked. If every kept row is tagged, only the new padding is locked.
                For I As Integer = If(fpData.ActiveSheet.Rows(RowCounter - 1).Tag <> "", RowCounter, RowCounter - 1) To MininimumRowsNeeded - 1

                    ' Locks whole rows here, whereas the empty-sheet branch below locks only the
                    ' column-0 cell.
                    fpData.ActiveSheet.Rows(I).Locked = True

                Next

                ' Once padding has been added the scroll bar is shown permanently instead of
                ' appearing only on overflow.
                fpData.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always

            Else

                ' The rows are left untouched, so rows after the first untagged one are kept
                ' rather than trimmed, and the scroll bar appears only when the content overflows.
                fpData.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded

            End If

        Else

            'Reset the spread to have the NumberOfRows entered by the user
            fpData.ActiveSheet.Rows.Count = 0
            'Then Increase the spreads Row Count to be equal to the greater of NumRowsToFit or NumberofRows
            fpData.ActiveSheet.Rows.Count = MininimumRowsNeeded

            ' On an empty sheet every row is padding; each gets a single-space text and a locked
            ' cell in column 0 only, and if NumRowsToFit returns 0 the loop does not run and the
            ' sheet stays empty.
            For I As Integer = 0 To MininimumRowsNeeded - 1
                fpData.ActiveSheet.Cells(I, 0).Text = " "
                fpData.ActiveSheet.Cells(I, 0).Locked = True
            Next

            ' Set to Always just as in the padded branch above, even when no rows were created.
            fpData.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always

        End If


    End Sub


End Class
