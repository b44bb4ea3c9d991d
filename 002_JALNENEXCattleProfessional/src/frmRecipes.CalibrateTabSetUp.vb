' Builds and refreshes the recipe form's calibration tab, which shows starch and fiber scores and
' a grid of the recipe's feeds with their starch and fiber percentages, weights and calibration
' IDs. SetUp_Calibrate fills the header labels and scores and then calls SetUp_Calibrate_Grid.
' That method lays out the columns and writes one row per recipe feed through
' Fill_Calibrate_Grid_Row, which recurses into composite mixes so that their member feeds sit as
' indented rows under the mix. The hidden columns 9, 10 and 11 hold each row's feed ID, parent ID
' ("FARM" at top level) and ancestry. Update_Calibrate_Values uses them to find the rows to
' rewrite after one feed changes. The grid also shares the percentCell, MaxNumDec and
' TotalFormatType fields across these methods.
Option Explicit On

Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win
Imports C1.C1Report
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Cattle.Professional.Mid_Settings
Imports FarPoint.Win.Spread
Imports System.Text
Imports System.Windows.Forms
Imports Newtonsoft.Json
Imports System.Linq
Imports System.Drawing.Printing
Imports GrapeCity.Spreadsheet.Win
Imports FarPoint.Win.Spread.Model
Imports JALNENEX.Cattle.Professional.GlobalConstants

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form


#Region "Calibrate"

    ''' <summary>
    ''' Prepares the whole tab: all three date pickers start at the current time, the scores are
    ''' computed and shown, and the grid is rebuilt from scratch.
    ''' </summary>
    Public Sub SetUp_Calibrate()
        dtpCalibrate_ActualDate.Value = Now()
        dtpCalibrate_ProposedDate.Value = Now()
        dtpCalibrate_ProductionEffectiveDate.Value = Now()

        ' Actual DMI is the cattle's total dry matter fed multiplied by the KGtoLBS factor.
        nudCalibrate_ActualDMI.Value = KGtoLBS * workingC.TotalDMFed

        Dim StarchScore As Single
        Dim FiberScore As Single
        ' The two Single locals start at zero, are passed to the calculation routine, and are then
        ' shown with two decimals in the RDS and RUNDF score labels.
        Run_Calibrate_Calculations(workingC, StarchScore, FiberScore)

        ' Captions go through RM.GetString so they follow the resource language, while the farm
        ' ID, recipe name and cattle name are shown as stored.
        lblCalibrateTitle.Text = RM.GetString("Calibrate Starch and Fiber Values")
        lblCalibrateFarmIDTitle.Text = RM.GetString("Calibrate Farm ID") & ":"
        lblCalibrateFarmID.Text = Farm.Farm_ID
        lblCalibrateRecipeTitle.Text = RM.GetString("Recipe") & ":"
        lblCalibrateRecipe.Text = workingC.Ration.Recipe.Name
        lblCalibrateCattleTitle.Text = RM.GetString("Cattle") & ":"
        lblCalibrateCattle.Text = workingC.Name
        lblRDS_Score_Title.Text = RM.GetString("RDS Score") & ":"
        lblRDS_Score.Text = Format(StarchScore, "0.00")
        lblRUNDF_Score_Title.Text = RM.GetString("RUNDF Score") & ":"
        lblRUNDF_Score.Text = Format(FiberScore, "0.00")

        ' The grid is built after the score labels, so the scores show even before any rows exist.
        SetUp_Calibrate_Grid()

        lblCalibrate_Send_Title.Text = RM.GetString("Send Data to Calibrate Website")
        btnCalibrate_SaveAsActual.Text = RM.GetString("Save As Actual")
        btnCalibrate_SaveAsProposed.Text = RM.GetString("Save As Proposed")
    End Sub

    ''' <summary>
    ''' Refreshes the scores and the grid rows for one feed, given by its internal feed ID as stored
    ''' in hidden column 9.
    ''' </summary>
    Public Sub Update_Calibrate_Values(ByVal FeedID As String)
        Dim StarchScore As Single
        Dim FiberScore As Single

        ' Scores are recomputed first because the feed's edited values may have changed them.
        Run_Calibrate_Calculations(workingC, StarchScore, FiberScore)

        lblRDS_Score.Text = Format(StarchScore, "0.00")
        lblRUNDF_Score.Text = Format(FiberScore, "0.00")


        With fpCalibrate.ActiveSheet

            ' Every row is checked, so a feed that appears in more than one place triggers one
            ' refill for each row that matches.
            For i As Integer = 0 To .Rows.Count - 1
                If .Cells(i, 9).Text = FeedID Then
                    ' A top-level row, whose parent column holds "FARM", is rewritten in place
                    ' using the recipe's entry keyed by that feed ID.
                    If .Cells(i, 10).Text = "FARM" Then
                        Fill_Calibrate_Grid_Row(i, workingC.Ration.Recipe.Feeds(FeedID), workingC.Ration.DMFed(FeedID), workingC.Ration.AsFed(FeedID), MaxNumDec, 0, "FARM", Nothing, False, False)
                    Else
                        ' A nested row is not rewritten alone. The code climbs the parent IDs to
                        ' the top-level mix and refills that whole mix so its member rows are
                        ' rebuilt too.
                        Dim Finished As Boolean = False
                        Dim X As String = .Cells(i, 10).Text
                        Dim idx As Integer = -1
                        ' Each pass finds the first row whose feed ID equals X, then moves X to
                        ' that row's parent. Example: feed Corn in mix M1 in top-level mix M2
                        ' gives X = M1, then M2, whose parent is "FARM", so the loop stops on M2's
                        ' row.
                        While Finished = False
                            For j As Integer = 0 To .Rows.Count - 1
                                If .Cells(j, 9).Text = X Then
                                    idx = j
                                    Exit For
                                End If
                            Next
                            ' idx points at the row found in this pass, so the parent test reads
                            ' that row's column 10.
                            If .Cells(idx, 10).Text = "FARM" Then
                                Finished = True
                            Else
                                X = .Cells(idx, 10).Text
                            End If
                        End While
                        ' MixOpen is True here, so the mix label reads "Click to close..." and its
                        ' children are written with HideRow False. The rows below idx are
                        ' overwritten in the same order as before.
                        Fill_Calibrate_Grid_Row(idx, workingC.Ration.Recipe.Feeds(X), workingC.Ration.DMFed(X), workingC.Ration.AsFed(X), MaxNumDec, 0, "FARM", Nothing, False, True)
                    End If

                End If

            Next

        End With

    End Sub

    ''' <summary>
    ''' Rebuilds the calibration grid: it gives Calibrate IDs to feeds that lack one, resets columns
    ''' and rows, writes every recipe feed and its mix contents, then adds a spacer row and a Total
    ''' row.
    ''' </summary>
    Public Sub SetUp_Calibrate_Grid()


        Dim TotalDM As Single = 0
        Dim NumDec As Integer = 0
        Dim TotalCell As New GeneralCellType
        Dim idx As Integer = -1
        Dim FeedHead As String = RM.GetString("Feed")
        Dim TxtCell As New TextCellType



        ' TotalDM falls back to zero when there is no working cattle object. It is used only for
        ' the Total row's value.
        If Not workingC Is Nothing Then
            TotalDM = workingC.TotalDMFed
        Else
            TotalDM = 0
        End If

        ' percentCell is shared by every row's starch and fiber percent cells, so its 0–100 range
        ' and two decimals apply to all of them.
        With percentCell
            .MinimumValue = 0
            .MaximumValue = 100
            .DecimalPlaces = 2
        End With

        Dim FeedID As String
        Dim FeedName As String
        Dim Source As String
        Dim SourceID As String
        Dim Mill_ID As String

        ' Any ration feed with no Calibrate ID, or one set to "NONE", is given one derived from
        ' its name before the grid is drawn, so column 8 is filled.
        If workingC.Ration.Feeds.Count > 0 Then
            For i As Integer = 0 To workingC.Ration.Feeds.Count - 1
                If TypeOf workingC.Ration.Feeds(i) Is clsFeed Then
                    FeedID = CType(workingC.Ration.Feeds(i), clsFeed).Alt_ID_4
                    FeedName = CType(workingC.Ration.Feeds(i), clsFeed).Name
                    Source = CType(workingC.Ration.Feeds(i), clsFeed).Source
                    SourceID = CType(workingC.Ration.Feeds(i), clsFeed).SourceID
                    Mill_ID = CType(workingC.Ration.Feeds(i), clsFeed).Mill_ID
                Else
                    FeedID = CType(workingC.Ration.Feeds(i), clsComposite).Alt_ID_4
                    FeedName = CType(workingC.Ration.Feeds(i), clsComposite).Name
                    Source = CType(workingC.Ration.Feeds(i), clsComposite).Source
                    SourceID = CType(workingC.Ration.Feeds(i), clsComposite).SourceID
                    Mill_ID = CType(workingC.Ration.Feeds(i), clsComposite).Mill_ID
                End If

                ' The derived ID is cut to 15 characters to match the 15-character limit of the
                ' Calibrate ID cell. For example, "Steam Flaked Corn Premium" becomes "Steam
                ' Flaked Co".
                If FeedID = "" Or FeedID = "NONE" Then
                    If FeedName.Length > 15 Then
                        FeedID = FeedName.Substring(0, 15)
                    Else
                        FeedID = FeedName
                    End If
                    ' The new ID is written to the feed's Alt_ID_4 field through the shared edit
                    ' action, passing the feed's name, source, source ID and mill ID.
                    Action__Edit_Feed("Farm", FeedName, Source, SourceID, Mill_ID, "Alt_ID_4", Nothing, FeedID, Action_Caller.Recipe_Screen, 100, True, True)
                End If
            Next
        End If

#Region "Set up columns and rows"

        ' Layout is suspended while the columns and rows are rebuilt and resumed at the end of the
        ' method.
        fpCalibrate.SuspendLayout()
        With fpCalibrate
            .Font = My.Settings.ProgramFont
            .FocusRenderer = noFocus
            .InterfaceRenderer = ei
            .VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            With .ActiveSheet
                .GrayAreaBackColor = Color.White

                .ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
                .ColumnHeader.DefaultStyle.Renderer = ecr
                .RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
                .RowHeader.Visible = False
                .RowHeader.Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
                .RowHeader.Columns(0).VerticalAlignment = CellVerticalAlignment.Center

                ' Column layout: 0 feed, 1 daily DM weight, 2 and 3 starch percent and weight, 4
                ' GPN, 5 and 6 fiber percent and weight, 7 FPN, 8 Calibrate ID, 9 to 11 hidden
                ' IDs, 12 an unlabeled filler.
                .Columns.Count = 13

                .Columns(0).Label = RM.GetString("Feed")
                .ColumnHeader.Cells(0, 0).HorizontalAlignment = CellHorizontalAlignment.Center
                If My.Settings.Metric Then
                    .Columns(1).Label = RM.GetString("kg/day") & " (" & RM.GetString("DM") & ")"
                Else
                    .Columns(1).Label = RM.GetString("lbs/day") & " (" & RM.GetString("DM") & ")"
                End If
                .ColumnHeader.Cells(0, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(2).Label = RM.GetString("Calibrate Starch") & " (%)"
                .ColumnHeader.Cells(0, 2).HorizontalAlignment = CellHorizontalAlignment.Center
                If My.Settings.Metric Then
                    .Columns(3).Label = RM.GetString("Calibrate Starch") & " (" & RM.GetString("kg") & ")"
                Else
                    .Columns(3).Label = RM.GetString("Calibrate Starch") & " (" & RM.GetString("lbs") & ")"
                End If
                .ColumnHeader.Cells(0, 3).HorizontalAlignment = CellHorizontalAlignment.Center

                .Columns(4).Label = RM.GetString("GPN")
                .ColumnHeader.Cells(0, 4).HorizontalAlignment = CellHorizontalAlignment.Center

                .Columns(5).Label = RM.GetString("Calibrate Fiber") & " (%)"
                .ColumnHeader.Cells(0, 5).HorizontalAlignment = CellHorizontalAlignment.Center
                If My.Settings.Metric Then
                    .Columns(6).Label = RM.GetString("Calibrate Fiber") & " (" & RM.GetString("kg") & ")"
                Else
                    .Columns(6).Label = RM.GetString("Calibrate Fiber") & " (" & RM.GetString("lbs") & ")"
                End If
                .ColumnHeader.Cells(0, 6).HorizontalAlignment = CellHorizontalAlignment.Center

                .Columns(7).Label = RM.GetString("FPN")
                .ColumnHeader.Cells(0, 7).HorizontalAlignment = CellHorizontalAlignment.Center

                .Columns(8).Label = RM.GetString("Calibrate-ID")
                .ColumnHeader.Cells(0, 8).HorizontalAlignment = CellHorizontalAlignment.Center

                ' Columns 9 to 11 stay hidden but hold the feed ID, parent ID and ancestry that
                ' Update_Calibrate_Values searches to locate rows.
                .Columns(9).Label = RM.GetString("Feed-ID")
                .Columns(9).Visible = False

                .Columns(10).Label = RM.GetString("Parent Feed ID")
                .Columns(10).Visible = False

                .Columns(11).Label = RM.GetString("Ancestry")
                .Columns(11).Visible = False

                .Columns(12).Label = ""

                ' Clearing every row means each rebuild starts from an empty sheet, and
                ' Fill_Calibrate_Grid_Row adds rows as it needs them.
                .Rows.Count = 0

                .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Left
                .Columns(1).HorizontalAlignment = CellHorizontalAlignment.Right
                .Columns(2).HorizontalAlignment = CellHorizontalAlignment.Right
                .Columns(3).HorizontalAlignment = CellHorizontalAlignment.Right
                .Columns(4).HorizontalAlignment = CellHorizontalAlignment.Right
                .Columns(5).HorizontalAlignment = CellHorizontalAlignment.Right
                .Columns(6).HorizontalAlignment = CellHorizontalAlignment.Right
                .Columns(7).HorizontalAlignment = CellHorizontalAlignment.Right
                .Columns(8).HorizontalAlignment = CellHorizontalAlignment.Center

                .AlternatingRows(0).BackColor = My.Settings.OddRowColor
                .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

                .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
                .RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke
                .SheetCornerStyle.BackColor = Color.WhiteSmoke

            End With
        End With

#End Region

#Region "Fill in the data in the rows"

        ' MaxNumDec is reset before filling because each row can only raise it. It ends as the
        ' largest decimal count used by any row.
        MaxNumDec = 0

        ' kk is the row cursor, and each fill call returns the next free row after the feed and
        ' all of its nested mix rows.
        Dim kk As Integer = 0

        If Not IsNothing(workingC.Ration.Recipe) Then
            For F As Integer = 0 To workingC.Ration.Recipe.Feeds.Count - 1

                Dim RecipeFeedID As String = workingC.Ration.Recipe.FeedID(F)

                ' Top-level rows use "FARM" as the parent and Nothing as the ancestry, with
                ' MixOpen False, so every mix starts collapsed with its contents hidden.
                kk = Fill_Calibrate_Grid_Row(kk, workingC.Ration.Recipe.Feeds(F), workingC.Ration.DMFed(F), workingC.Ration.AsFed(F), MaxNumDec, 0, "FARM", Nothing, False, False)

            Next

            ' The Total cell uses the widest precision any feed row used. For example, rows with
            ' one and three decimals give a three-decimal Total.
            Select Case MaxNumDec
                Case 0
                    TotalFormatType = Decimal0Cell
                Case 1
                    TotalFormatType = Decimal1Cell
                Case 2
                    TotalFormatType = Decimal2Cell
                Case 3
                    TotalFormatType = Decimal3Cell
                Case 4
                    TotalFormatType = Decimal4Cell
                Case 5
                    TotalFormatType = Decimal5Cell
                Case Else
                    TotalFormatType = Decimal6Cell
            End Select

            With fpCalibrate.ActiveSheet
                ' Two rows are added: a locked blank spacer at kk and then the Total row below it.
                .Rows.Count += 2
                .Rows(kk).Locked = True
                kk += 1
                .Cells(kk, 0).Value = RM.GetString("Total")
                .Cells(kk, 1).CellType = TotalFormatType
                .Cells(kk, 1).Value = DisplayWeight(TotalDM)
                .Rows(kk).Locked = True
                ' The "Last Row" tag marks the Total row apart from feed rows, whose tags are
                ' empty, and mix rows, whose tags hold the composite.
                .Rows(kk).Tag = "Last Row"

                Dim lastRow As Integer = .Rows.Count - 1

            End With

        End If

#End Region

#Region "Set column widths"

        ' Columns 0 to 8 are sized from their preferred width. The feed column gets 1.15 times,
        ' GPN and FPN get 1.75 times, and the rest get 1.25 times.
        For i As Integer = 0 To 8

            Select Case i
                Case 0
                    '' Feed column
                    fpCalibrate.ActiveSheet.Columns(i).Width = 1.15 * fpCalibrate.ActiveSheet.Columns(i).GetPreferredWidth
                Case 4, 7
                    fpCalibrate.ActiveSheet.Columns(i).Width = 1.75 * fpCalibrate.ActiveSheet.Columns(i).GetPreferredWidth
                Case Else
                    fpCalibrate.ActiveSheet.Columns(i).Width = 1.25 * fpCalibrate.ActiveSheet.Columns(i).GetPreferredWidth
            End Select
        Next

        ' The blank column 12 is passed to ExtendColumn after the other widths are set.
        ExtendColumn(fpCalibrate, 12, 0, False)


#End Region


        ' The always-visible horizontal scrollbar is set after the excess-row setup, just before
        ' layout resumes.
        SetUp_Calibrate_Excess_Rows()

        fpCalibrate.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        fpCalibrate.ResumeLayout()

        fpCalibrate.Focus()


        ' DoEvents lets pending window messages, such as the repaint after layout resumes, run
        ' before the method returns.
        Application.DoEvents()


    End Sub


    ''' <summary>
    ''' Writes one feed or mix row at Rw and returns the next free row index. For a mix it recurses,
    ''' writing each member feed indented one level deeper, and returns the row after the last
    ''' nested row. MaxNumDec is raised to the most decimals used by any row it writes.
    ''' </summary>
    Public Function Fill_Calibrate_Grid_Row(Rw As Integer, Fd As Object, DMFed As Single, AsFed As Single, ByRef MaxNumDec As Integer, Level As Integer, ParentID As String, Ancestry As String, Optional HideRow As Boolean = False, Optional MixOpen As Boolean = False) As Integer

        Dim TxtCell As New TextCellType
        Dim FeedID As String
        Dim AltID4 As String
        Dim FeedType As String
        Dim fmtCell As NumberCellType
        Dim CalibrateLocked As Boolean = True
        Dim DecimalStr As String

        ' Plain feeds are grouped by feed type text: "Forage", then "Min/Vit" or "Additive" as
        ' MinVit, and everything else as Conc. The order matters when a type contains more than
        ' one of these words.
        If TypeOf (Fd) Is clsFeed Then
            FeedID = CType(Fd, clsFeed).ID
            AltID4 = CType(Fd, clsFeed).Alt_ID_4
            FeedType = CType(Fd, clsFeed).FeedType

            If FeedType.Contains("Forage") Then
                FeedType = "Forage"
            ElseIf FeedType.Contains("Min/Vit") Then
                FeedType = "MinVit"
            ElseIf FeedType.Contains("Additive") Then
                FeedType = "MinVit"
            Else
                FeedType = "Conc"
            End If

            ' A plain feed's starch, fiber, GPN and FPN cells are editable at top level, or when
            ' nested but also present in the farm's feeds. A feed found only inside a mix stays
            ' locked.
            If Level = 0 Then
                CalibrateLocked = False
            ElseIf Farm.Contains_Feed(FeedID) Then
                CalibrateLocked = False
            Else
                CalibrateLocked = True
            End If

        Else
            ' Composites always have their calibration values locked. Only their Calibrate ID cell
            ' is editable.
            FeedID = CType(Fd, clsComposite).ID
            AltID4 = CType(Fd, clsComposite).Alt_ID_4
            FeedType = "Composite"
            CalibrateLocked = True
        End If

        Dim StarchPercent As Single
        Dim FiberPercent As Single
        Dim GPN As Single
        Dim FPN As Single

        Dim ExpandString As String = ""

        ' Each nesting level adds three spaces before the feed name, so mix contents read as
        ' indented under their mix.
        If Level > 0 Then
            For kk As Integer = 0 To Level - 1
                ExpandString &= "   "
            Next
        End If

        With fpCalibrate.ActiveSheet

            ' The sheet grows only when Rw is past its end, so refilling existing rows never
            ' shrinks it.
            If .Rows.Count <= Rw Then .Rows.Count = Rw + 1

            Dim StarchAsFed As Single
            Dim FiberAsFed As Single


            If TypeOf (Fd) Is clsFeed Then

                .Cells(Rw, 0).Value = ExpandString & GetSimplestFeedID(FeedID)
                .Cells(Rw, 0).Locked = True
                ' The empty tag marks a plain feed row, while a mix row's tag holds its composite
                ' object.
                .Rows(Rw).Tag = "" ' Required for mix detection

                With CType(Fd, clsFeed)
                    StarchPercent = .Calibrate_Starch
                    FiberPercent = .Calibrate_Fiber
                    GPN = .GPN
                    FPN = .FPN
                End With

            Else
                If Not MixOpen Then
                    .Cells(Rw, 0).Value = ExpandString & GetSimplestFeedID(FeedID) & "  (" & RM.GetString("Click to expand...") & ")"
                Else
                    .Cells(Rw, 0).Value = ExpandString & GetSimplestFeedID(FeedID) & "  (" & RM.GetString("Click to close...") & ")"
                End If

                .Cells(Rw, 0).Locked = True
                .Rows(Rw).Tag = CType(Fd, clsComposite)

                With CType(Fd, clsComposite)
                    StarchPercent = .Calibrate_Starch
                    FiberPercent = .Calibrate_Fiber
                    GPN = .GPN
                    FPN = .FPN
                End With

            End If

            ' Starch and fiber weights are percentages of the row's dry matter. For example, 30%
            ' starch on 5 DM gives 1.5.
            StarchAsFed = StarchPercent / 100 * DMFed
            FiberAsFed = FiberPercent / 100 * DMFed

            ' Decimal places come from a per-category setting, and anything unrecognised uses the
            ' Min/Vit setting.
            Select Case FeedType
                Case "Forage"
                    DecimalStr = My.Settings.ForagesDecimalStr
                Case "Conc"
                    DecimalStr = My.Settings.ConcDecimalStr
                Case "MinVit"
                    DecimalStr = My.Settings.MinVitDecimalStr
                Case "Composite"
                    DecimalStr = My.Settings.CompositesDecimalStr
                Case Else
                    DecimalStr = My.Settings.MinVitDecimalStr
            End Select


            ' The decimal format string chooses the number cell type. Any string outside "0" to
            ' "0.00000" falls to six decimals.
            Select Case DecimalStr
                Case "0"
                    fmtCell = Decimal0Cell
                Case "0.0"
                    fmtCell = Decimal1Cell
                    If MaxNumDec < 1 Then
                        MaxNumDec = 1
                    End If
                Case "0.00"
                    fmtCell = Decimal2Cell
                    If MaxNumDec < 2 Then
                        MaxNumDec = 2
                    End If
                Case "0.000"
                    fmtCell = Decimal3Cell
                    If MaxNumDec < 3 Then
                        MaxNumDec = 3
                    End If
                Case "0.0000"
                    fmtCell = Decimal4Cell
                    If MaxNumDec < 4 Then
                        MaxNumDec = 4
                    End If
                Case "0.00000"
                    fmtCell = Decimal5Cell
                    If MaxNumDec < 5 Then
                        MaxNumDec = 5
                    End If
                Case Else
                    fmtCell = Decimal6Cell
                    If MaxNumDec < 6 Then
                        MaxNumDec = 6
                    End If
            End Select


            ' The DM, starch weight and fiber weight cells share the category's precision. Percent
            ' cells use percentCell, and GPN and FPN always show two decimals.
            .Cells(Rw, 1).CellType = fmtCell
            .Cells(Rw, 2).CellType = percentCell
            .Cells(Rw, 3).CellType = fmtCell
            .Cells(Rw, 4).CellType = Decimal2Cell
            .Cells(Rw, 5).CellType = percentCell
            .Cells(Rw, 6).CellType = fmtCell
            .Cells(Rw, 7).CellType = Decimal2Cell

            .Cells(Rw, 1).Value = DisplayWeight(DMFed)
            .Cells(Rw, 1).Locked = True
            .Cells(Rw, 2).Value = StarchPercent
            ' Editable cells are shown in bold and locked ones in the program font, so the user
            ' can see what they may change.
            .Cells(Rw, 2).Locked = CalibrateLocked
            If CalibrateLocked = True Then
                .Cells(Rw, 2).Font = My.Settings.ProgramFont
            Else
                .Cells(Rw, 2).Font = boldFont
            End If
            .Cells(Rw, 3).Value = DisplayWeight(StarchAsFed)
            .Cells(Rw, 3).Locked = True
            .Cells(Rw, 4).Value = GPN
            .Cells(Rw, 4).Locked = CalibrateLocked
            If CalibrateLocked = True Then
                .Cells(Rw, 4).Font = My.Settings.ProgramFont
            Else
                .Cells(Rw, 4).Font = boldFont
            End If
            .Cells(Rw, 5).Value = FiberPercent
            .Cells(Rw, 5).Locked = CalibrateLocked
            If CalibrateLocked = True Then
                .Cells(Rw, 5).Font = My.Settings.ProgramFont
            Else
                .Cells(Rw, 5).Font = boldFont
            End If
            .Cells(Rw, 6).Value = DisplayWeight(FiberAsFed)
            .Cells(Rw, 6).Locked = True
            .Cells(Rw, 7).Value = FPN
            .Cells(Rw, 7).Locked = CalibrateLocked
            If CalibrateLocked = True Then
                .Cells(Rw, 7).Font = My.Settings.ProgramFont
            Else
                .Cells(Rw, 7).Font = boldFont
            End If


            '' Set/Edit cell type for Calibrate ID
            Dim CalibrateIDCell As New TextCellType
            ' The Calibrate ID cell is always editable and holds at most 15 characters, matching
            ' the IDs derived in SetUp_Calibrate_Grid.
            CalibrateIDCell.MaxLength = 15
            .Cells(Rw, 8).CellType = CalibrateIDCell
            .Cells(Rw, 8).Value = AltID4
            .Cells(Rw, 8).Font = boldFont
            .Cells(Rw, 8).Locked = False

            ' Feed ID cells
            .Cells(Rw, 9).Value = FeedID
            ' Hidden columns 9 to 11 hold the internal ID, the parent mix ID ("FARM" at top level)
            ' and the ancestry path that locate this row later.
            .Cells(Rw, 9).Locked = True

            .Cells(Rw, 10).Text = ParentID
            .Cells(Rw, 10).Locked = True

            .Cells(Rw, 11).Text = Ancestry
            .Cells(Rw, 11).Locked = True

            ' Mix names are coloured: dark red when no password is present and the ID is not
            ' "Premix", or when the farm entry's source is a specific fixed source string. They
            ' are dark green for other sources and blue when the source is the current user ID.
            ' Plain feeds are black.
            If FeedType = "Composite" Then
                If Feed_Password_Present(CType(Fd, clsComposite).Password) = False And CType(Fd, clsComposite).ID <> "Premix" Then
                    .Cells(Rw, 0).ForeColor = Color.DarkRed
                Else
                    If Farm(FeedID).Source <> My.Settings.UserID And Farm(FeedID).Source = "AFGRI" Then
                        .Cells(Rw, 0).ForeColor = Color.DarkRed
                    Else
                        If Farm(FeedID).Source <> My.Settings.UserID Then
                            .Cells(Rw, 0).ForeColor = Color.DarkGreen
                        Else
                            .Cells(Rw, 0).ForeColor = Color.Blue
                        End If
                    End If
                End If
            Else
                .Cells(Rw, 0).ForeColor = Color.Black
            End If

            .RowHeader.Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Rows(Rw).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General

            ' HideRow only ever hides a row here and never makes one visible.
            If HideRow = True Then
                .Rows(Rw).Visible = False
            End If

            If FeedType = "Composite" Then

                ' Fill in the feeds in the mix
                Dim MixClosed As Boolean
                Dim MixOpen2 As Boolean

                ' Children of an open mix are shown and passed MixOpen True. Children of a closed
                ' mix are hidden and passed MixOpen False, so a nested mix follows its parent's
                ' state.
                If MixOpen = True Then
                    MixClosed = False
                    MixOpen2 = True
                Else
                    MixClosed = True
                    MixOpen2 = False
                End If

                ' The mix's own row is done, so its members start on the next row.
                Rw += 1


                If .Rows.Count < Rw Then .Rows.Count = Rw


                If CType(Fd, clsComposite).Feeds.Count > 0 Then

                    For RW2 As Integer = 0 To CType(Fd, clsComposite).Feeds.Count - 1
                        ' Ancestry lists the mix IDs from the top down, joined by " | ". A
                        ' top-level call passes Nothing, which VB treats as equal to "", so the
                        ' first level holds just the mix ID.
                        Dim NewAncestry As String = Ancestry & " | " & CType(Fd, clsComposite).ID
                        If Ancestry = "" Then
                            NewAncestry = CType(Fd, clsComposite).ID
                        Else
                            NewAncestry = Ancestry & " | " & CType(Fd, clsComposite).ID
                        End If
                        ' Each member's dry matter and as-fed amounts are its percentage share of
                        ' the mix's amounts. For example, 40% of a 10 DM mix gives 4. Rw takes the
                        ' recursion's return value so the next member follows any nested rows.
                        Rw = Fill_Calibrate_Grid_Row(Rw, CType(Fd, clsComposite).Feeds(RW2), CType(Fd, clsComposite).DMper(RW2) / 100 * DMFed, CType(Fd, clsComposite).AFper(RW2) / 100 * AsFed, MaxNumDec, Level + 1, CType(Fd, clsComposite).ID, NewAncestry, MixClosed, MixOpen2)
                    Next

                End If

            Else
                ' A plain feed takes exactly one row.
                Rw += 1

            End If


        End With

        ' The returned value is the first row after everything this call wrote, and the caller
        ' uses it as its next row.
        Fill_Calibrate_Grid_Row = Rw

    End Function


#End Region

End Class
