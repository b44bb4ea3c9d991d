' Builds the display of the feed editing grid on sheet 0 of fpFeed. It fills a read-only column
' with the percentage difference between column 2 and column 1, sizes the columns from their
' headers and contents, and shows or hides whole sections of rows according to user settings. The
' section row fields declared here are state shared with ShowHideRows. Each Start and End pair
' gives an inclusive row range, and the row just above Start holds that section's toggle cell in
' column 0. ShowHideRows applies the excluded-sections setting before it sets row visibility, so
' an excluded section always ends up hidden.
#Region " Option Statements "

Option Explicit On

#End Region

#Region " Imports Statements "

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

#End Region

Partial Public Class frmEditFeed
    Inherits System.Windows.Forms.Form

#Region " Event Handlers "

#Region " Form Events "

#End Region

#Region " Control Events "

#End Region

#End Region

#Region "  Form Implementation Code  "

#Region " Local Variable Declarations "

    ''' <summary>
    ''' Inclusive row range inside the GI section whose rows ShowHideRows keeps hidden even when
    ''' that section is shown.
    ''' </summary>
    Dim Alt_ID_Row_Start As Integer
    Dim Alt_ID_Row_End As Integer
    ''' <summary>
    ''' First data row of each section. ShowHideRows treats row Start - 1 as the section's toggle
    ''' cell in column 0: it locks or unlocks that cell and stores the shown state in its value.
    ''' </summary>
    Dim LB_Start As Integer, GI_Start As Integer, CE_Start As Integer, MV_Start As Integer, ADD_Start As Integer, OPTDEF_Start As Integer, DEFAMT_Start As Integer, AA_Start As Integer, FA_Start As Integer, RATES_Start As Integer, MVBA_Start As Integer, ID_Start As Integer, FMI_Start As Integer, TAB_Start As Integer, MYCO_Start As Integer, OTHER_Start As Integer
    ''' <summary>
    ''' Last data row of each section, inclusive. Rows Start through End are made visible or hidden
    ''' together.
    ''' </summary>
    Dim LB_End As Integer, GI_End As Integer, CE_End As Integer, MV_End As Integer, ADD_End As Integer, OPTDEF_End As Integer, DEFAMT_End As Integer, AA_End As Integer, FA_End As Integer, RATES_End As Integer, MVBA_End As Integer, ID_End As Integer, FMI_End As Integer, TAB_End As Integer, MYCO_End As Integer, OTHER_End As Integer

#End Region

#Region " Form Member Implementations "

    ''' <summary>
    ''' Fills column 3 of every row with the percent change from column 1 to column 2, computed as
    ''' (col2 - col1) / col1 * 100. The text is formatted by the size of the change and turns red
    ''' beyond 10 percent either way. Descriptive, boolean, non-numeric and button rows get
    ''' placeholder text instead. Only the current contents of columns 1 and 2 are read, so those
    ''' columns must already hold their values.
    ''' </summary>
    Sub SetUpComparisonColumn()
        Dim sv As SheetView = fpFeed.Sheets(0)
        Dim f1, f2, pcdiff As Single
        Dim i As Integer

        With sv
            ' INSERT VALUES FOR % DIFFERENCE 
            For i = 0 To CInt(.Rows.Count - 1)
                ' Rows whose first cell is a button have no comparable values, so their difference
                ' cell is left blank and its color is not touched.
                If TypeOf sv.Cells(i, 0).CellType Is ButtonCellType Then
                    .Cells(i, 3).Text = " "
                Else

                    ' Descriptive rows are matched by the row Tag rather than by content, so a
                    ' numeric-looking ID or date still shows "--" instead of a percentage.
                    Select Case .Rows(i).Tag
                        Case "Feed Name", "Source", "Source ID", "Mill_ID", "Edited By", "Feed Type", "Last Update Date", "Price Last Update Date", "Lab", "LabSampleID", "LabSubmissionDate"
                            .Cells(i, 3).Text = "--"
                            .Cells(i, 3).ForeColor = Color.Black
                        Case Else
                            ' Boolean rows are recognised by the display text of column 1, so they
                            ' never reach the numeric test below.
                            Select Case .Cells(i, 1).Text
                                Case "True", "False"
                                    .Cells(i, 3).Text = " "
                                    .Cells(i, 3).ForeColor = Color.Black
                                Case Else
                                    ' Both sides must be numeric; otherwise the row falls through
                                    ' to "--" below.
                                    If IsNumeric(.Cells(i, 1).Value) And IsNumeric(.Cells(i, 2).Value) Then

                                        f1 = CSng(.Cells(i, 1).Value)
                                        f2 = CSng(.Cells(i, 2).Value)
                                        ' Single division by zero does not throw. A base of 0
                                        ' gives positive or negative infinity, or NaN when f2 is
                                        ' also 0, and the branches below sort out those results.
                                        pcdiff = (f2 - f1) / f1 * 100
                                        ' Identical display text is checked first, so "5" against
                                        ' "5" shows "0%" without relying on the floating-point
                                        ' result.
                                        If Trim(.Cells(i, 1).Text) = Trim(.Cells(i, 2).Text) Then
                                            .Cells(i, 3).Text = "0%"
                                        ElseIf f1 = 0 And f2 <> 0 Then
                                            ' Reached when the base is zero but the new value is
                                            ' not, for example 0 to 3. The text comes from the
                                            ' resource manager and is colored red. The color check
                                            ' below keeps it red, because the infinite difference
                                            ' exceeds 10.
                                            .Cells(i, 3).Text = RM.GetString("N/A")
                                            '' THIS CASE HAS NO DIFFERENCE BUT IT IS GREATER THAN 100% so am flagging with condition above
                                            .Cells(i, 3).ForeColor = Color.Red
                                        ElseIf Single.IsInfinity(pcdiff) Then
                                            ' An infinite result with a nonzero base can still
                                            ' arise when the quotient overflows the Single range.
                                            ' It is written with format "0" and no percent sign.
                                            .Cells(i, 3).Text = Format(pcdiff, "0")

                                        ElseIf f1 = f2 Then
                                            ' Catches values that are equal numerically but
                                            ' written differently, for example "0" and "0.00". The
                                            ' texts differ and f1 = f2 = 0 gives NaN, which fails
                                            ' every magnitude test, so this branch prints "0%" and
                                            ' the color check leaves it black.
                                            .Cells(i, 3).Text = Format(0, "0") & "%"
                                        ElseIf Math.Abs(pcdiff) >= 5 Then
                                            ' Precision drops as the change grows: 100 to 112
                                            ' gives 12 and shows "12%".
                                            .Cells(i, 3).Text = Format(pcdiff, "0") & "%"
                                        ElseIf Math.Abs(pcdiff) >= 1 Then
                                            ' Between 1 and 5 percent one decimal is kept: 200 to
                                            ' 203 gives 1.5 and shows "1.5%".
                                            .Cells(i, 3).Text = Format(pcdiff, "0.0") & "%"
                                        Else
                                            ' Below 1 percent two decimals are kept: 100 to 100.4
                                            ' shows "0.40%".
                                            .Cells(i, 3).Text = Format(pcdiff, "0.00") & "%"
                                        End If

                                        ' The red threshold is strict, so exactly 10 percent stays
                                        ' black and 10.01 percent turns red. A NaN result compares
                                        ' false and also stays black.
                                        If Math.Abs(pcdiff) > 10 Then
                                            .Cells(i, 3).ForeColor = Color.Red
                                        Else
                                            .Cells(i, 3).ForeColor = Color.Black
                                        End If
                                    Else
                                        .Cells(i, 3).Text = "--"
                                        .Cells(i, 3).ForeColor = Color.Black
                                    End If
                            End Select

                    End Select
                End If
            Next

            ' Column 3 holds derived output, so it is locked after filling to keep users from
            ' typing into it.
            .Columns(3).Locked = True
        End With

    End Sub

    ''' <summary>
    ''' Sets each column on the active sheet to the larger of a header-based estimate and its padded
    ''' preferred content width. Afterwards it widens the form if column 3 still cannot fit its
    ''' label or contents.
    ''' </summary>
    Sub SizeColumns()
        Dim i, header_width, text_width As Integer

        With fpFeed.ActiveSheet

            For i = 0 To .Columns.Count - 1
                .Columns(i).HorizontalAlignment = CellHorizontalAlignment.Center
                ' SET WIDTH BASED ON CONTENTS OR HEADER, WHICHEVER IS GREATER
                If .ColumnHeader.Cells(0, i).Text.Length > 13 Then
                    ' The header width is estimated as character count times font size, and longer
                    ' labels get the smaller factor. Example: a 10-character header at font size 8
                    ' gives CInt(1.3 * 80) = 104, while a 20-character one gives CInt(1.1 * 160) =
                    ' 176.
                    header_width = CInt(1.1 * (.ColumnHeader.Cells(0, i).Text.Length * fpFeed.Font.Size))
                Else
                    header_width = CInt(1.3 * (.ColumnHeader.Cells(0, i).Text.Length * fpFeed.Font.Size))
                End If

                ' The preferred content width gets 20 percent padding before it is compared with
                ' the header estimate.
                text_width = CInt(1.2 * .GetPreferredColumnWidth(i, True, False, False))

                If header_width > text_width Then
                    .Columns(i).Width = CInt(header_width)
                Else
                    .Columns(i).Width = CInt(text_width)
                End If

            Next

        End With

        ' Called after the loop so it works from the widths just set. The resulting width of
        ' column 3 is then checked against what that column needs.
        ExtendColumn(fpFeed, 3, 0, False)

        Dim textsize As Integer = CInt(fpFeed.ActiveSheet.Columns(3).Width)
        ' The needed width is the larger of the column's preferred width and its label length
        ' times font size. This is the same estimate used for headers, but without a factor.
        Dim headersize As Integer = CInt(Math.Max(fpFeed.ActiveSheet.Columns(3).GetPreferredWidth, CInt(fpFeed.ActiveSheet.Columns(3).Label.Length * fpFeed.Font.Size)))

        If headersize > textsize Then
            Dim addonWidth As Integer = headersize - textsize
            ' The form grows by one and a half times the shortfall: needing 120 with 100 available
            ' adds 30 to the form width. ExtendColumn is then called again once the form is wider.
            Me.Width += CInt(1.5 * addonWidth)
            ExtendColumn(fpFeed, 3, 0, False)

        End If

        ' Scroll bar policies are set last, once all widths are fixed. The horizontal bar is
        ' always shown.
        fpFeed.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
        fpFeed.HorizontalScrollBarPolicy = ScrollBarPolicy.Always

    End Sub

    ''' <summary>
    ''' Applies the excluded-sections setting to each section's toggle cell. Then, for every
    ''' section, it shows or hides the rows according to the matching Show_ setting and copies that
    ''' setting into the toggle cell value.
    ''' </summary>
    Sub ShowHideRows()
        Dim i As Integer
        Dim tfArray As Array
        ' The returned array is read by fixed position, one entry per section: 0 GI, 1 LB, 2 CE, 3
        ' MV, 4 ADD, 5 AA, 6 FA, 7 RATES, 8 MVBA, 9 ID, 10 TAB, 11 MYCO, 12 OTHER, 13 FMI, 14
        ' OPTDEF, 15 DEFAMT. It must hold at least 16 entries. These positions do not follow the
        ' order in which the fields are declared, so each index must stay tied to the same section
        ' in the stored value.
        tfArray = Convert_Value_To_Bit_Positions(My.Settings.Feeds_Edit_Dialog_Excluded_Sections)
        ' A true entry excludes the section: its Show_ setting is forced False and its toggle cell
        ' is locked, so the user cannot reopen it. A false entry only unlocks the toggle and
        ' leaves the saved Show_ choice as it was.
        If Not tfArray(0) Then
            fpFeed.Sheets(0).Cells(GI_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_GeneralInfo = False
            fpFeed.Sheets(0).Cells(GI_Start - 1, 0).Locked = True
        End If

        If Not tfArray(1) Then
            fpFeed.Sheets(0).Cells(LB_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_LabInfo = False
            fpFeed.Sheets(0).Cells(LB_Start - 1, 0).Locked = True
        End If

        If Not tfArray(2) Then
            fpFeed.Sheets(0).Cells(CE_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_CommonEdits = False
            fpFeed.Sheets(0).Cells(CE_Start - 1, 0).Locked = True
        End If

        If Not tfArray(3) Then
            fpFeed.Sheets(0).Cells(MV_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_MinVit = False
            fpFeed.Sheets(0).Cells(MV_Start - 1, 0).Locked = True
        End If

        If Not tfArray(4) Then
            fpFeed.Sheets(0).Cells(ADD_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_Additives = False
            fpFeed.Sheets(0).Cells(ADD_Start - 1, 0).Locked = True
        End If

        If Not tfArray(5) Then
            fpFeed.Sheets(0).Cells(AA_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_AminoAcids = False
            fpFeed.Sheets(0).Cells(AA_Start - 1, 0).Locked = True
        End If

        If Not tfArray(6) Then
            fpFeed.Sheets(0).Cells(FA_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_FattyAcids = False
            fpFeed.Sheets(0).Cells(FA_Start - 1, 0).Locked = True
        End If

        If Not tfArray(7) Then
            fpFeed.Sheets(0).Cells(RATES_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_Rates = False
            fpFeed.Sheets(0).Cells(RATES_Start - 1, 0).Locked = True
        End If

        If Not tfArray(8) Then
            fpFeed.Sheets(0).Cells(MVBA_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_MinVit_BioAvailabilities = False
            fpFeed.Sheets(0).Cells(MVBA_Start - 1, 0).Locked = True
        End If

        If Not tfArray(9) Then
            fpFeed.Sheets(0).Cells(ID_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_IntestinalDigestibilities = False
            fpFeed.Sheets(0).Cells(ID_Start - 1, 0).Locked = True
        End If

        If Not tfArray(10) Then
            fpFeed.Sheets(0).Cells(TAB_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_TabularValues = False
            fpFeed.Sheets(0).Cells(TAB_Start - 1, 0).Locked = True
        End If

        If Not tfArray(11) Then
            fpFeed.Sheets(0).Cells(MYCO_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_Mycotoxins = False
            fpFeed.Sheets(0).Cells(MYCO_Start - 1, 0).Locked = True
        End If

        If Not tfArray(12) Then
            fpFeed.Sheets(0).Cells(OTHER_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_Other = False
            fpFeed.Sheets(0).Cells(OTHER_Start - 1, 0).Locked = True
        End If

        If Not tfArray(13) Then
            ' The FMI section is excluded by index 13 even though its fields are declared right
            ' after ID, because the stored value maps by position.
            fpFeed.Sheets(0).Cells(FMI_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_Fat_Model_Inputs = False
            fpFeed.Sheets(0).Cells(FMI_Start - 1, 0).Locked = True
        End If

        If Not tfArray(14) Then
            fpFeed.Sheets(0).Cells(OPTDEF_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_OptDefaults = False
            fpFeed.Sheets(0).Cells(OPTDEF_Start - 1, 0).Locked = True
        End If
        If Not tfArray(15) Then
            fpFeed.Sheets(0).Cells(DEFAMT_Start - 1, 0).Locked = False
        Else
            My.Settings.Show_DefaultJalnenex = False
            fpFeed.Sheets(0).Cells(DEFAMT_Start - 1, 0).Locked = True
        End If

        ' SHOW/HIDE SECTIONS 

        If My.Settings.Show_LabInfo = True Then
            ' Every section follows this pattern: the toggle cell value mirrors the Show_ setting,
            ' and rows Start through End inclusive take the same visibility. Example: LB_Start =
            ' 10 and LB_End = 14 put the toggle at row 9 and change rows 10 to 14.
            fpFeed.Sheets(0).Cells(LB_Start - 1, 0).Value = True
            For i = LB_Start To LB_End
                fpFeed.Sheets(0).Rows(i).Visible = True
            Next
        Else
            fpFeed.Sheets(0).Cells(LB_Start - 1, 0).Value = False
            For i = LB_Start To LB_End
                fpFeed.Sheets(0).Rows(i).Visible = False
            Next
        End If

        If My.Settings.Show_GeneralInfo = True Then
            fpFeed.Sheets(0).Cells(GI_Start - 1, 0).Value = True
            For i = GI_Start To GI_End
                ' The alternate-ID rows lie inside the GI range and stay hidden here even when the
                ' section itself is shown.
                If i >= Alt_ID_Row_Start And i <= Alt_ID_Row_End Then
                    fpFeed.Sheets(0).Rows(i).Visible = False
                Else
                    fpFeed.Sheets(0).Rows(i).Visible = True
                End If
            Next
        Else
            fpFeed.Sheets(0).Cells(GI_Start - 1, 0).Value = False
            For i = GI_Start To GI_End
                fpFeed.Sheets(0).Rows(i).Visible = False
            Next
        End If

        If My.Settings.Show_CommonEdits = True Then
            fpFeed.Sheets(0).Cells(CE_Start - 1, 0).Value = True
            For i = CE_Start To CE_End
                fpFeed.Sheets(0).Rows(i).Visible = True
            Next
        Else
            fpFeed.Sheets(0).Cells(CE_Start - 1, 0).Value = False
            For i = CE_Start To CE_End
                fpFeed.Sheets(0).Rows(i).Visible = False
            Next
        End If

        If My.Settings.Show_MinVit = True Then
            fpFeed.Sheets(0).Cells(MV_Start - 1, 0).Value = True
            For i = MV_Start To MV_End
                fpFeed.Sheets(0).Rows(i).Visible = True
            Next
        Else
            fpFeed.Sheets(0).Cells(MV_Start - 1, 0).Value = False
            For i = MV_Start To MV_End
                fpFeed.Sheets(0).Rows(i).Visible = False
            Next
        End If

        If My.Settings.Show_Additives = True Then
            fpFeed.Sheets(0).Cells(ADD_Start - 1, 0).Value = True
            For i = ADD_Start To ADD_End
                fpFeed.Sheets(0).Rows(i).Visible = True
            Next
        Else
            fpFeed.Sheets(0).Cells(ADD_Start - 1, 0).Value = False
            For i = ADD_Start To ADD_End
                fpFeed.Sheets(0).Rows(i).Visible = False
            Next
        End If

        If My.Settings.Show_AminoAcids = True Then
            fpFeed.Sheets(0).Cells(AA_Start - 1, 0).Value = True
            For i = AA_Start To AA_End
                fpFeed.Sheets(0).Rows(i).Visible = True
            Next
        Else
            fpFeed.Sheets(0).Cells(AA_Start - 1, 0).Value = False
            For i = AA_Start To AA_End
                fpFeed.Sheets(0).Rows(i).Visible = False
            Next
        End If


        If My.Settings.Show_FattyAcids = True Then
            fpFeed.Sheets(0).Cells(FA_Start - 1, 0).Value = True
            For i = FA_Start To FA_End
                fpFeed.Sheets(0).Rows(i).Visible = True
            Next
        Else
            fpFeed.Sheets(0).Cells(FA_Start - 1, 0).Value = False
            For i = FA_Start To FA_End
                fpFeed.Sheets(0).Rows(i).Visible = False
            Next
        End If


        If My.Settings.Show_Rates = True Then
            fpFeed.Sheets(0).Cells(RATES_Start - 1, 0).Value = True
            For i = RATES_Start To RATES_End
                fpFeed.Sheets(0).Rows(i).Visible = True
            Next
        Else
            fpFeed.Sheets(0).Cells(RATES_Start - 1, 0).Value = False
            For i = RATES_Start To RATES_End
                fpFeed.Sheets(0).Rows(i).Visible = False
            Next
        End If

        If My.Settings.Show_MinVit_BioAvailabilities = True Then
            fpFeed.Sheets(0).Cells(MVBA_Start - 1, 0).Value = True
            For i = MVBA_Start To MVBA_End
                fpFeed.Sheets(0).Rows(i).Visible = True
            Next
        Else
            fpFeed.Sheets(0).Cells(MVBA_Start - 1, 0).Value = False
            For i = MVBA_Start To MVBA_End
                fpFeed.Sheets(0).Rows(i).Visible = False
            Next
        End If


        If My.Settings.Show_IntestinalDigestibilities = True Then
            fpFeed.Sheets(0).Cells(ID_Start - 1, 0).Value = True
            For i = ID_Start To ID_End
                fpFeed.Sheets(0).Rows(i).Visible = True
            Next
        Else
            fpFeed.Sheets(0).Cells(ID_Start - 1, 0).Value = False
            For i = ID_Start To ID_End
                fpFeed.Sheets(0).Rows(i).Visible = False
            Next
        End If


        If My.Settings.Show_TabularValues = True Then
            fpFeed.Sheets(0).Cells(TAB_Start - 1, 0).Value = True
            For i = TAB_Start To TAB_End
                fpFeed.Sheets(0).Rows(i).Visible = True
            Next
        Else
            fpFeed.Sheets(0).Cells(TAB_Start - 1, 0).Value = False
            For i = TAB_Start To TAB_End
                fpFeed.Sheets(0).Rows(i).Visible = False
            Next
        End If


        If My.Settings.Show_Mycotoxins = True Then
            fpFeed.Sheets(0).Cells(MYCO_Start - 1, 0).Value = True
            For i = MYCO_Start To MYCO_End
                fpFeed.Sheets(0).Rows(i).Visible = True
            Next
        Else
            fpFeed.Sheets(0).Cells(MYCO_Start - 1, 0).Value = False
            For i = MYCO_Start To MYCO_End
                fpFeed.Sheets(0).Rows(i).Visible = False
            Next
        End If


        If My.Settings.Show_Other = True Then
            fpFeed.Sheets(0).Cells(OTHER_Start - 1, 0).Value = True
            For i = OTHER_Start To OTHER_End
                fpFeed.Sheets(0).Rows(i).Visible = True
            Next
        Else
            fpFeed.Sheets(0).Cells(OTHER_Start - 1, 0).Value = False
            For i = OTHER_Start To OTHER_End
                fpFeed.Sheets(0).Rows(i).Visible = False
            Next
        End If

        ' Relies on the exclusion pass above having already forced Show_Fat_Model_Inputs to False
        ' when index 13 was set. Otherwise these rows could be shown for an excluded section.
        If My.Settings.Show_Fat_Model_Inputs = True Then
            fpFeed.Sheets(0).Cells(FMI_Start - 1, 0).Value = True
            For i = FMI_Start To FMI_End
                fpFeed.Sheets(0).Rows(i).Visible = True
            Next
        Else
            fpFeed.Sheets(0).Cells(FMI_Start - 1, 0).Value = False
            For i = FMI_Start To FMI_End
                fpFeed.Sheets(0).Rows(i).Visible = False
            Next
        End If

        If My.Settings.Show_OptDefaults = True Then
            fpFeed.Sheets(0).Cells(OPTDEF_Start - 1, 0).Value = True
            For i = OPTDEF_Start To OPTDEF_End
                fpFeed.Sheets(0).Rows(i).Visible = True
            Next
        Else
            fpFeed.Sheets(0).Cells(OPTDEF_Start - 1, 0).Value = False
            For i = OPTDEF_Start To OPTDEF_End
                fpFeed.Sheets(0).Rows(i).Visible = False
            Next
        End If

        ' The last section follows the same pattern. Its toggle cell stays locked when index 15
        ' excluded it, so its rows remain hidden.
        If My.Settings.Show_DefaultJalnenex = True Then
            fpFeed.Sheets(0).Cells(DEFAMT_Start - 1, 0).Value = True
            For i = DEFAMT_Start To DEFAMT_End
                fpFeed.Sheets(0).Rows(i).Visible = True
            Next
        Else
            fpFeed.Sheets(0).Cells(DEFAMT_Start - 1, 0).Value = False
            For i = DEFAMT_Start To DEFAMT_End
                fpFeed.Sheets(0).Rows(i).Visible = False
            Next
        End If

    End Sub


#End Region

#End Region

End Class
