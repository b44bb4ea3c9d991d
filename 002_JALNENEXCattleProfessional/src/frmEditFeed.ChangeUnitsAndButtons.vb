' This form code relabels and refills the feed spreadsheet fpFeed when the unit settings change,
' and lets the user show or hide groups of its rows and a notes panel. ChangeUnits first scans the
' row tags to find each unit-dependent row. It then rewrites that row's label in column 0 with a
' kg/lb and Mcal/MJ suffix, and refreshes each feed column from Fd through DisplayWeight,
' DisplayPerWeight and DisplayEnergy. The *_Button fields hold sheet row indexes that
' fpFeed_ButtonClicked matches against the clicked row. It sets the visibility of the matching
' *_Start to *_End row range and stores the choice in My.Settings, as btnNotes_Click does for the
' notes panel.
Imports JALNENEX.Cattle.Feedsheets
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Partial Public Class frmEditFeed
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field holds the sheet row of one group's toggle button and defaults to 0.
    ''' fpFeed_ButtonClicked tests them in Select Case order, so when several hold the same index, a
    ''' click on that row goes to the first matching Case only. For example, if LB_Button and
    ''' GI_Button are both 0, a click on row 0 toggles only the lab-info rows.
    ''' </summary>
    Dim LB_Button As Integer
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
    Dim TAB_Button As Integer
    Dim MYCO_Button As Integer
    Dim OTHER_Button As Integer

#Region "PART 1: Change Units and Register Routine - Copy into frmEditFeed"
    ''' <summary>
    ''' Updates unit labels and values without rebuilding the sheet. Rows are found by their Tag
    ''' rather than by fixed positions, so the rows can be reordered as long as their tags stay the
    ''' same. The labels follow My.Settings.Metric and My.Settings.EnergyUnits, and the feed values
    ''' are redrawn through the Display* helpers.
    ''' </summary>
    Public Sub ChangeUnits()
        Dim i As Integer

        ' Each row index stays 0 when no row carries its tag, and the later label and value writes
        ' then go to row 0.
        Dim NEl_3X_Row As Integer = 0
        Dim VitA_Row As Integer = 0
        Dim VitD_Row As Integer = 0
        Dim VitE_Row As Integer = 0
        Dim Inputted_NEg_Row As Integer = 0
        Dim Inputted_NEm_Row As Integer = 0
        Dim LDC_Opt_Min_Row As Integer = 0
        Dim LBC_Opt_Min_Row As Integer = 0
        Dim DC_Opt_Min_Row As Integer = 0
        Dim RH_Opt_Min_Row As Integer = 0
        Dim GF_Opt_Min_Row As Integer = 0
        Dim DP_Opt_Min_Row As Integer = 0
        Dim LDC_Opt_Max_Row As Integer = 0
        Dim LBC_Opt_Max_Row As Integer = 0
        Dim DC_Opt_Max_Row As Integer = 0
        Dim RH_Opt_Max_Row As Integer = 0
        Dim GF_Opt_Max_Row As Integer = 0
        Dim DP_Opt_Max_Row As Integer = 0
        Dim LDC_Default_Amt_Row As Integer = 0
        Dim LBC_Default_Amt_Row As Integer = 0
        Dim DC_Default_Amt_Row As Integer = 0
        Dim RH_Default_Amt_Row As Integer = 0
        Dim GF_Default_Amt_Row As Integer = 0
        Dim DP_Default_Amt_Row As Integer = 0

        With fpFeed.Sheets(0)

            ' Every row is scanned with no early exit, so if two rows share a tag the later row's
            ' index wins.
            For i = 0 To .Rows.Count - 1 Step 1

                Select Case .Rows(i).Tag

                    Case "NEl_3X"
                        NEl_3X_Row = i
                    Case "VitA"
                        VitA_Row = i
                    Case "VitD"
                        VitD_Row = i
                    Case "VitE"
                        VitE_Row = i
                    Case "Inputted_NEg"
                        Inputted_NEg_Row = i
                    Case "Inputted_NEm"
                        Inputted_NEm_Row = i
                    Case "LDC_Opt_Min"
                        LDC_Opt_Min_Row = i
                    Case "LBC_Opt_Min"
                        LBC_Opt_Min_Row = i
                    Case "DC_Opt_Min"
                        DC_Opt_Min_Row = i
                    Case "RH_Opt_Min"
                        RH_Opt_Min_Row = i
                    Case "GF_Opt_Min"
                        GF_Opt_Min_Row = i
                    Case "DP_Opt_Min"
                        DP_Opt_Min_Row = i
                    Case "LDC_Opt_Max"
                        LDC_Opt_Max_Row = i
                    Case "LBC_Opt_Max"
                        LBC_Opt_Max_Row = i
                    Case "DC_Opt_Max"
                        DC_Opt_Max_Row = i
                    Case "RH_Opt_Max"
                        RH_Opt_Max_Row = i
                    Case "GF_Opt_Max"
                        GF_Opt_Max_Row = i
                    Case "DP_Opt_Max"
                        DP_Opt_Max_Row = i
                    Case "LDC_Default_Amt"
                        LDC_Default_Amt_Row = i
                    Case "LBC_Default_Amt"
                        LBC_Default_Amt_Row = i
                    Case "DC_Default_Amt"
                        DC_Default_Amt_Row = i
                    Case "RH_Default_Amt"
                        RH_Default_Amt_Row = i
                    Case "GF_Default_Amt"
                        GF_Default_Amt_Row = i
                    Case "DP_Default_Amt"
                        DP_Default_Amt_Row = i

                End Select

            Next
        End With

        With fpFeed.Sheets(0)

            ' Two settings choose the suffix: Metric picks kg or lb, and EnergyUnits picks Mcal
            ' when it equals "Mcal" and MJ for any other value. For example, Metric=False with
            ' EnergyUnits="MJ" gives an NEl_3X label of the resource "NEl_3X" followed by "
            ' (MJ/lb)", using the localized "MJ/lb" string.
            If My.Settings.Metric = True Then
                If My.Settings.EnergyUnits = "Mcal" Then
                    .Cells(NEl_3X_Row, 0).Value = RM.GetString("NEl_3X") & " (" & RM.GetString("Mcal/kg") & ")"
                Else
                    .Cells(NEl_3X_Row, 0).Value = RM.GetString("NEl_3X") & " (" & RM.GetString("MJ/kg") & ")"
                End If


                ' Vitamin A and D are labelled per KIU and vitamin E per IU. Each label joins two
                ' resource lookups as name + " (" + unit + ")", so both keys must exist in RM.
                .Cells(VitA_Row, 0).Value = RM.GetString("Vit-A") & " (" & RM.GetString("KIU/kg") & ")"
                .Cells(VitD_Row, 0).Value = RM.GetString("Vit-D") & " (" & RM.GetString("KIU/kg") & ")"
                .Cells(VitE_Row, 0).Value = RM.GetString("Vit-E") & " (" & RM.GetString("IU/kg") & ")"
                ' The energy-unit test is repeated for each energy row, so all three energy labels
                ' (NEl_3X, NEg, NEm) always show the same energy unit.
                If My.Settings.EnergyUnits = "Mcal" Then
                    .Cells(Inputted_NEg_Row, 0).Value = RM.GetString("Inputted NEg") & " (" & RM.GetString("Mcal/kg") & ")"
                Else
                    .Cells(Inputted_NEg_Row, 0).Value = RM.GetString("Inputted NEg") & " (" & RM.GetString("MJ/kg") & ")"
                End If

                If My.Settings.EnergyUnits = "Mcal" Then
                    .Cells(Inputted_NEm_Row, 0).Value = RM.GetString("Inputted NEm") & " (" & RM.GetString("Mcal/kg") & ")"
                Else
                    .Cells(Inputted_NEm_Row, 0).Value = RM.GetString("Inputted NEm") & " (" & RM.GetString("MJ/kg") & ")"
                End If

                'WEIGHTS-------
                .Cells(LDC_Opt_Min_Row, 0).Text = RM.GetString("LDC Opt. Min") & " (" & RM.GetString("kg") & ")"
                ' The weight rows set .Text while the rows above set .Value. Either way, column 0
                ' ends up showing the composed label.
                .Cells(LDC_Opt_Max_Row, 0).Text = RM.GetString("LDC Opt. Max") & " (" & RM.GetString("kg") & ")"

                .Cells(LBC_Opt_Min_Row, 0).Text = RM.GetString("LBC Opt. Min") & " (" & RM.GetString("kg") & ")"
                .Cells(LBC_Opt_Max_Row, 0).Text = RM.GetString("LBC Opt. Max") & " (" & RM.GetString("kg") & ")"

                .Cells(DC_Opt_Min_Row, 0).Text = RM.GetString("DC Opt. Min") & " (" & RM.GetString("kg") & ")"
                .Cells(DC_Opt_Max_Row, 0).Text = RM.GetString("DC Opt. Max") & " (" & RM.GetString("kg") & ")"

                .Cells(RH_Opt_Min_Row, 0).Text = RM.GetString("RH Opt. Min") & " (" & RM.GetString("kg") & ")"
                .Cells(RH_Opt_Max_Row, 0).Text = RM.GetString("RH Opt. Max") & " (" & RM.GetString("kg") & ")"

                .Cells(GF_Opt_Min_Row, 0).Text = RM.GetString("GF Opt. Min") & " (" & RM.GetString("kg") & ")"
                .Cells(GF_Opt_Max_Row, 0).Text = RM.GetString("GF Opt. Max") & " (" & RM.GetString("kg") & ")"

                .Cells(DP_Opt_Min_Row, 0).Text = RM.GetString("DP Opt. Min") & " (" & RM.GetString("kg") & ")"
                .Cells(DP_Opt_Max_Row, 0).Text = RM.GetString("DP Opt. Max") & " (" & RM.GetString("kg") & ")"

                ' The default-amount labels use the same unit suffix as the optimizer min and max
                ' rows, so all eighteen weight rows change together.
                .Cells(LDC_Default_Amt_Row, 0).Text = RM.GetString("LDC Default Amount") & " (" & RM.GetString("kg") & ")"
                .Cells(LBC_Default_Amt_Row, 0).Text = RM.GetString("LBC Default Amount") & " (" & RM.GetString("kg") & ")"
                .Cells(DC_Default_Amt_Row, 0).Text = RM.GetString("DC Default Amount") & " (" & RM.GetString("kg") & ")"
                .Cells(RH_Default_Amt_Row, 0).Text = RM.GetString("RH Default Amount") & " (" & RM.GetString("kg") & ")"
                .Cells(GF_Default_Amt_Row, 0).Text = RM.GetString("GF Default Amount") & " (" & RM.GetString("kg") & ")"
                .Cells(DP_Default_Amt_Row, 0).Text = RM.GetString("DP Default Amount") & " (" & RM.GetString("kg") & ")"

            Else   'SAME AS ABOVE EXCEPT USE LB

                ' This branch mirrors the metric branch key for key, switching only the unit
                ' resources to the per-lb forms and "lbs". A row added to one branch must also be
                ' added here, or its label will not change with the setting.
                If My.Settings.EnergyUnits = "Mcal" Then
                    .Cells(NEl_3X_Row, 0).Value = RM.GetString("NEl_3X") & " (" & RM.GetString("Mcal/lb") & ")"
                Else
                    .Cells(NEl_3X_Row, 0).Value = RM.GetString("NEl_3X") & " (" & RM.GetString("MJ/lb") & ")"
                End If


                .Cells(VitA_Row, 0).Value = RM.GetString("Vit-A") & " (" & RM.GetString("KIU/lb") & ")"
                .Cells(VitD_Row, 0).Value = RM.GetString("Vit-D") & " (" & RM.GetString("KIU/lb") & ")"
                .Cells(VitE_Row, 0).Value = RM.GetString("Vit-E") & " (" & RM.GetString("IU/lb") & ")"
                If My.Settings.EnergyUnits = "Mcal" Then
                    .Cells(Inputted_NEg_Row, 0).Value = RM.GetString("Inputted NEg") & " (" & RM.GetString("Mcal/lb") & ")"
                Else
                    .Cells(Inputted_NEg_Row, 0).Value = RM.GetString("Inputted NEg") & " (" & RM.GetString("MJ/lb") & ")"
                End If

                If My.Settings.EnergyUnits = "Mcal" Then
                    .Cells(Inputted_NEm_Row, 0).Value = RM.GetString("Inputted NEm") & " (" & RM.GetString("Mcal/lb") & ")"
                Else
                    .Cells(Inputted_NEm_Row, 0).Value = RM.GetString("Inputted NEm") & " (" & RM.GetString("MJ/lb") & ")"
                End If

                'WEIGHTS-------
                .Cells(LDC_Opt_Min_Row, 0).Text = RM.GetString("LDC Opt. Min") & " (" & RM.GetString("lbs") & ")"
                .Cells(LDC_Opt_Max_Row, 0).Text = RM.GetString("LDC Opt. Max") & " (" & RM.GetString("lbs") & ")"

                .Cells(LBC_Opt_Min_Row, 0).Text = RM.GetString("LBC Opt. Min") & " (" & RM.GetString("lbs") & ")"
                .Cells(LBC_Opt_Max_Row, 0).Text = RM.GetString("LBC Opt. Max") & " (" & RM.GetString("lbs") & ")"

                .Cells(DC_Opt_Min_Row, 0).Text = RM.GetString("DC Opt. Min") & " (" & RM.GetString("lbs") & ")"
                .Cells(DC_Opt_Max_Row, 0).Text = RM.GetString("DC Opt. Max") & " (" & RM.GetString("lbs") & ")"

                .Cells(RH_Opt_Min_Row, 0).Text = RM.GetString("RH Opt. Min") & " (" & RM.GetString("lbs") & ")"
                .Cells(RH_Opt_Max_Row, 0).Text = RM.GetString("RH Opt. Max") & " (" & RM.GetString("lbs") & ")"

                .Cells(GF_Opt_Min_Row, 0).Text = RM.GetString("GF Opt. Min") & " (" & RM.GetString("lbs") & ")"
                .Cells(GF_Opt_Max_Row, 0).Text = RM.GetString("GF Opt. Max") & " (" & RM.GetString("lbs") & ")"

                .Cells(DP_Opt_Min_Row, 0).Text = RM.GetString("DP Opt. Min") & " (" & RM.GetString("lbs") & ")"
                .Cells(DP_Opt_Max_Row, 0).Text = RM.GetString("DP Opt. Max") & " (" & RM.GetString("lbs") & ")"

                .Cells(LDC_Default_Amt_Row, 0).Text = RM.GetString("LDC Default Amount") & " (" & RM.GetString("lbs") & ")"
                .Cells(LBC_Default_Amt_Row, 0).Text = RM.GetString("LBC Default Amount") & " (" & RM.GetString("lbs") & ")"
                .Cells(DC_Default_Amt_Row, 0).Text = RM.GetString("DC Default Amount") & " (" & RM.GetString("lbs") & ")"
                .Cells(RH_Default_Amt_Row, 0).Text = RM.GetString("RH Default Amount") & " (" & RM.GetString("lbs") & ")"
                .Cells(GF_Default_Amt_Row, 0).Text = RM.GetString("GF Default Amount") & " (" & RM.GetString("lbs") & ")"
                .Cells(DP_Default_Amt_Row, 0).Text = RM.GetString("DP Default Amount") & " (" & RM.GetString("lbs") & ")"

            End If

            ' Column 0 holds the row labels, so feed data starts at column 1. Rows 0, 2, 3 and 4
            ' supply the name, end use, associated feed standard name and source that identify
            ' each column's feed.
            For c As Integer = 1 To .Columns.Count - 1 Step 1

                Dim Name As String = .Cells(0, c).Value
                Dim EndUse As String = .Cells(2, c).Value
                Dim AssocFeedStdName As String = .Cells(3, c).Value
                Dim Source As String = .Cells(4, c).Value

                ' FeedID is used only to test for an empty result. The values written below are
                ' read from Fd, not looked up by FeedID.
                Dim FeedID As String = GetFeedID(Name, EndUse, AssocFeedStdName, Source)
                ' The first column whose lookup returns an empty ID ends the loop (see the Exit
                ' For below), so no column after it is refreshed. For example, with feeds in
                ' columns 1 to 3 and column 4 unmatched, columns 5 onward keep their old units.
                If FeedID <> "" Then
                    ' For energy rows the per-weight conversion runs first and the energy-unit
                    ' conversion is applied to its result. Vitamins get only the per-weight step,
                    ' and the optimizer and default-amount rows are plain weights.
                    .Cells(NEl_3X_Row, c).Value = DisplayEnergy(DisplayPerWeight(Fd.NEl_3X))
                    .Cells(VitA_Row, c).Value = DisplayPerWeight(Fd.VitA)
                    .Cells(VitD_Row, c).Value = DisplayPerWeight(Fd.VitD)
                    .Cells(VitE_Row, c).Value = DisplayPerWeight(Fd.VitE)
                    .Cells(Inputted_NEg_Row, c).Value = DisplayEnergy(DisplayPerWeight(Fd.Inputted_NEg))
                    .Cells(Inputted_NEm_Row, c).Value = DisplayEnergy(DisplayPerWeight(Fd.Inputted_NEm))
                    .Cells(LDC_Opt_Min_Row, c).Value = DisplayWeight(Fd.LDC_Opt_Min)
                    .Cells(LBC_Opt_Min_Row, c).Value = DisplayWeight(Fd.LBC_Opt_Min)
                    .Cells(DC_Opt_Min_Row, c).Value = DisplayWeight(Fd.DC_Opt_Min)
                    .Cells(RH_Opt_Min_Row, c).Value = DisplayWeight(Fd.RH_Opt_Min)
                    .Cells(GF_Opt_Min_Row, c).Value = DisplayWeight(Fd.GF_Opt_Min)
                    .Cells(DP_Opt_Min_Row, c).Value = DisplayWeight(Fd.DP_Opt_Min)

                    ' The max rows are refreshed with the same DisplayWeight conversion as the min
                    ' rows, so each min and max pair stays in the same unit.
                    .Cells(LDC_Opt_Max_Row, c).Value = DisplayWeight(Fd.LDC_Opt_Max)
                    .Cells(LBC_Opt_Max_Row, c).Value = DisplayWeight(Fd.LBC_Opt_Max)
                    .Cells(DC_Opt_Max_Row, c).Value = DisplayWeight(Fd.DC_Opt_Max)
                    .Cells(RH_Opt_Max_Row, c).Value = DisplayWeight(Fd.RH_Opt_Max)
                    .Cells(GF_Opt_Max_Row, c).Value = DisplayWeight(Fd.GF_Opt_Max)
                    .Cells(DP_Opt_Max_Row, c).Value = DisplayWeight(Fd.DP_Opt_Max)

                    ' The default amounts come from the Fd *_DefaultAmt members and are written to
                    ' the *_Default_Amt rows found during the tag scan.
                    .Cells(LDC_Default_Amt_Row, c).Value = DisplayWeight(Fd.LDC_DefaultAmt)
                    .Cells(LBC_Default_Amt_Row, c).Value = DisplayWeight(Fd.LBC_DefaultAmt)
                    .Cells(DC_Default_Amt_Row, c).Value = DisplayWeight(Fd.DC_DefaultAmt)
                    .Cells(RH_Default_Amt_Row, c).Value = DisplayWeight(Fd.RH_DefaultAmt)
                    .Cells(GF_Default_Amt_Row, c).Value = DisplayWeight(Fd.GF_DefaultAmt)
                    .Cells(DP_Default_Amt_Row, c).Value = DisplayWeight(Fd.DP_DefaultAmt)

                Else
                    ' This stops the scan at the first empty column and also skips any filled
                    ' columns that come after it.
                    Exit For
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Toggles the notes panel between two fixed layouts. Row 5 of tlpPanel is set to 175 to show
    ''' the notes or 0 to hide them. The button caption and the saved setting follow the new state,
    ''' so the dialog reopens the same way.
    ''' </summary>
    Private Sub btnNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNotes.Click


        ' ShowFeedNotes is the in-memory state that the toggle flips;
        ' My.Settings.Edit_Feeds_Dialog_Show_Notes is the stored copy written alongside it.
        If ShowFeedNotes = False Then
            ShowFeedNotes = True
            tlpPanel.RowStyles(5).Height = 175
            btnNotes.Text = RM.GetString("HIDE NOTES")
            My.Settings.Edit_Feeds_Dialog_Show_Notes = True
        Else
            ShowFeedNotes = False
            tlpPanel.RowStyles(5).Height = 0
            btnNotes.Text = RM.GetString("SHOW NOTES")
            My.Settings.Edit_Feeds_Dialog_Show_Notes = False
        End If
        ' The setting is saved on every click, in either direction, so the choice is kept even if
        ' the dialog is closed abnormally later.
        My.Settings.Save()

        ' ExtendColumn runs after the panel height has changed, in both branches, with the same
        ' fixed arguments.
        ExtendColumn(fpFeed, 3, 0, False)
    End Sub


#End Region

#Region "PART 2: Register Button Click Routine - Copy above frmEditFeed_Load Sub Routine"
    ''' <summary>
    ''' Handles clicks on button cells inside fpFeed. The clicked row's index selects a group, and
    ''' the cell's Boolean value becomes both the group's visibility and its saved setting. The
    ''' column is not checked, so only the row decides which group is affected.
    ''' </summary>
    Private Sub fpFeed_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles fpFeed.ButtonClicked

        ' The cell value is converted implicitly to Boolean, so the button cell must hold a value
        ' that can be converted to Boolean. That value is what the group's rows and setting are
        ' set to.
        Dim NewVal As Boolean = fpFeed.Sheets(0).Cells(e.Row, e.Column).Value
        Dim Row = e.Row
        Dim Col = e.Column
        ' noEditing is raised before any rows or settings change and lowered again after the save
        ' at the end of this handler.
        noEditing = True

        ' Only the first Case whose button row equals e.Row runs. A click on a row that matches no
        ' Case changes nothing but still reaches the save at the end.
        Select Case e.Row
            Case LB_Button
                My.Settings.Show_LabInfo = DirectCast(NewVal, Boolean)
                ' The range is inclusive of both ends, so LB_Start through LB_End are all shown or
                ' hidden together. If Start is greater than End, the loop body never runs and only
                ' the setting changes.
                For i As Integer = LB_Start To LB_End
                    fpFeed.Sheets(0).Rows(i).Visible = DirectCast(NewVal, Boolean)
                Next

            Case GI_Button
                My.Settings.Show_GeneralInfo = DirectCast(NewVal, Boolean)
                For i As Integer = GI_Start To GI_End
                    fpFeed.Sheets(0).Rows(i).Visible = DirectCast(NewVal, Boolean)
                Next

            Case CE_Button
                My.Settings.Show_CommonEdits = DirectCast(NewVal, Boolean)
                For i As Integer = CE_Start To CE_End
                    fpFeed.Sheets(0).Rows(i).Visible = DirectCast(NewVal, Boolean)
                Next

            ' The minerals/vitamins group and its bioavailability group (MVBA_Button) use separate
            ' settings and row ranges, so each is toggled on its own.
            Case MV_Button
                My.Settings.Show_MinVit = DirectCast(NewVal, Boolean)
                For i As Integer = MV_Start To MV_End
                    fpFeed.Sheets(0).Rows(i).Visible = DirectCast(NewVal, Boolean)
                Next

            Case ADD_Button
                My.Settings.Show_Additives = DirectCast(NewVal, Boolean)
                For i As Integer = ADD_Start To ADD_End
                    fpFeed.Sheets(0).Rows(i).Visible = DirectCast(NewVal, Boolean)
                Next

            Case AA_Button
                My.Settings.Show_AminoAcids = DirectCast(NewVal, Boolean)
                For i As Integer = AA_Start To AA_End
                    fpFeed.Sheets(0).Rows(i).Visible = DirectCast(NewVal, Boolean)
                Next

            Case FA_Button
                My.Settings.Show_FattyAcids = DirectCast(NewVal, Boolean)
                For i As Integer = FA_Start To FA_End
                    fpFeed.Sheets(0).Rows(i).Visible = DirectCast(NewVal, Boolean)
                Next

            Case RATES_Button
                My.Settings.Show_Rates = DirectCast(NewVal, Boolean)
                For i As Integer = RATES_Start To RATES_End
                    fpFeed.Sheets(0).Rows(i).Visible = DirectCast(NewVal, Boolean)
                Next

            Case MVBA_Button
                My.Settings.Show_MinVit_BioAvailabilities = DirectCast(NewVal, Boolean)
                For i As Integer = MVBA_Start To MVBA_End
                    fpFeed.Sheets(0).Rows(i).Visible = DirectCast(NewVal, Boolean)
                Next

            Case ID_Button
                My.Settings.Show_IntestinalDigestibilities = DirectCast(NewVal, Boolean)
                For i As Integer = ID_Start To ID_End
                    fpFeed.Sheets(0).Rows(i).Visible = DirectCast(NewVal, Boolean)
                Next

            ' Each Case follows one pattern: store NewVal in its Show_* setting, then apply it to
            ' the group's row range. A new group needs a button field, a start/end pair and a Case
            ' here.
            Case TAB_Button
                My.Settings.Show_TabularValues = DirectCast(NewVal, Boolean)
                For i As Integer = TAB_Start To TAB_End
                    fpFeed.Sheets(0).Rows(i).Visible = DirectCast(NewVal, Boolean)
                Next

            Case MYCO_Button
                My.Settings.Show_Mycotoxins = DirectCast(NewVal, Boolean)
                For i As Integer = MYCO_Start To MYCO_End
                    fpFeed.Sheets(0).Rows(i).Visible = DirectCast(NewVal, Boolean)
                Next

            Case OTHER_Button
                My.Settings.Show_Other = DirectCast(NewVal, Boolean)
                For i As Integer = OTHER_Start To OTHER_End
                    fpFeed.Sheets(0).Rows(i).Visible = DirectCast(NewVal, Boolean)
                Next
            ' FMI, OPTDEF and DEFAMT follow the same pattern. OPTDEF_Button and DEFAMT_Button map
            ' to Show_OptDefaults and Show_DefaultJalnenex.
            Case FMI_Button
                My.Settings.Show_Fat_Model_Inputs = DirectCast(NewVal, Boolean)
                For i As Integer = FMI_Start To FMI_End
                    fpFeed.Sheets(0).Rows(i).Visible = DirectCast(NewVal, Boolean)
                Next
            Case OPTDEF_Button
                My.Settings.Show_OptDefaults = DirectCast(NewVal, Boolean)
                For i As Integer = OPTDEF_Start To OPTDEF_End
                    fpFeed.Sheets(0).Rows(i).Visible = DirectCast(NewVal, Boolean)
                Next
            Case DEFAMT_Button
                My.Settings.Show_DefaultJalnenex = DirectCast(NewVal, Boolean)
                For i As Integer = DEFAMT_Start To DEFAMT_End
                    fpFeed.Sheets(0).Rows(i).Visible = DirectCast(NewVal, Boolean)
                Next
        End Select
        ' The save runs once per click after the Select Case, whichever Case (if any) ran.
        My.Settings.Save()
        noEditing = False

    End Sub



#End Region

End Class
