' Shows one feed's details as a read-only, two-column grid in the fpData spreadsheet, with row
' labels in column 0 and the feed's values in column 1. The label routine writes seventeen
' localized labels and tags each row with a fixed key. The value routine fills column 1 by
' position in the same order, so the two routines must keep their row sequence identical. Only the
' lab rows can be unlocked, and only when the feed records a lab. The formatting routine then
' sizes every column of the active sheet and sets the scroll bars.
Option Strict On

Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle_Class_Library.clsFeed
Imports JALNENEX.Cattle_Class_Library.clsPen
Imports JALNENEX.Cattle_Class_Library.clsPenDet
Imports JALNENEX.Cattle_Class_Library.clsWeighToDate
Imports JALNENEX.Cattle_Class_Library.SharedFunctions
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Partial Public Class frmFarmOverview
    Inherits Form

    ''' <summary>
    ''' Writes the labels into rows 0 through 16 of column 0 and returns the next free row index,
    ''' which is 17, so the caller knows where the label block ends.
    ''' </summary>
    Function SetUpFeedRowHeaders_PwdProtected(ByRef sht As SheetView) As Integer
        Dim r As Integer
        ' One GeneralCellType instance serves every label cell. Turning off word wrap keeps each
        ' label on one line, so GetPreferredWidth at the end measures the full label width.
        Dim cb As New FarPoint.Win.Spread.CellType.GeneralCellType
        cb.WordWrap = False
        r = 0
        With sht
            .Cells(r, 0).Text = RM.GetString("Feed Name")
            ' The row tag holds a fixed key that does not change with the translated label text.
            ' Several keys differ from their labels, such as "Mill_ID", "Working Price" for the
            ' price row and "NDF" for the aNDFom row.
            .Rows(r).Tag = "Feed Name"
            .Cells(r, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(r, 0).CellType = cb
            r = r + 1
            .Cells(r, 0).Text = RM.GetString("Source")
            .Rows(r).Tag = "Source"
            .Cells(r, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(r, 0).CellType = cb
            r = r + 1
            .Cells(r, 0).Text = RM.GetString("Source ID")
            .Rows(r).Tag = "Source ID"
            .Cells(r, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(r, 0).CellType = cb
            r = r + 1
            .Cells(r, 0).Text = RM.GetString("Mill ID")
            .Rows(r).Tag = "Mill_ID"
            .Cells(r, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(r, 0).CellType = cb
            r = r + 1
            ' The unit in the price label follows the metric setting. With currency units "$" the
            ' label reads "Price ($/MT)" when metric is on and "Price ($/Ton)" when it is off.
            If My.Settings.Metric = True Then
                .Cells(r, 0).Text = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & "/" & "MT" & ")"
            Else
                .Cells(r, 0).Text = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & "/" & "Ton" & ")"
            End If
            .Rows(r).Tag = "Working Price"
            .Cells(r, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(r, 0).CellType = cb
            r = r + 1
            .Cells(r, 0).Text = RM.GetString("Edited By")
            .Rows(r).Tag = "Edited By"
            .Cells(r, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(r, 0).CellType = cb
            r = r + 1
            .Cells(r, 0).Text = RM.GetString("Last Update Date")
            .Rows(r).Tag = "Last Update Date"
            .Cells(r, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(r, 0).CellType = cb
            r = r + 1
            .Cells(r, 0).Text = RM.GetString("Price Last Update Date")
            .Rows(r).Tag = "Price Last Update Date"
            .Cells(r, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(r, 0).CellType = cb
            r = r + 1
            .Cells(r, 0).Text = RM.GetString("Lab")
            .Rows(r).Tag = "Lab"
            .Cells(r, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(r, 0).CellType = cb
            r = r + 1
            .Cells(r, 0).Text = RM.GetString("Lab Sample ID")
            .Rows(r).Tag = "LabSampleID"
            .Cells(r, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(r, 0).CellType = cb
            r = r + 1
            .Cells(r, 0).Text = RM.GetString("Lab Submission Date")
            .Rows(r).Tag = "LabSubmissionDate"
            .Cells(r, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(r, 0).CellType = cb
            r = r + 1
            .Cells(r, 0).Text = RM.GetString("Feed Type")
            .Rows(r).Tag = "Feed Type"
            .Cells(r, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(r, 0).CellType = cb
            r = r + 1
            ' The nutrient name and the unit suffix are looked up as separate resource strings and
            ' joined with a space, so each part is translated on its own.
            .Cells(r, 0).Text = RM.GetString("DM") & " " & RM.GetString("(%)")
            .Rows(r).Tag = "DM"
            .Cells(r, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(r, 0).CellType = cb
            r = r + 1
            .Cells(r, 0).Text = RM.GetString("CP") & " " & RM.GetString("(%DM)")
            .Rows(r).Tag = "CP"
            .Cells(r, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(r, 0).CellType = cb
            r = r + 1
            .Cells(r, 0).Text = RM.GetString("aNDFom") & " " & RM.GetString("(%DM)")
            .Rows(r).Tag = "NDF"
            .Cells(r, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(r, 0).CellType = cb
            r = r + 1
            .Cells(r, 0).Text = RM.GetString("Ash") & " " & RM.GetString("(%DM)")
            .Rows(r).Tag = "Ash"
            .Cells(r, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(r, 0).CellType = cb
            r = r + 1
            .Cells(r, 0).Text = RM.GetString("Ether Extract") & " " & RM.GetString("(%DM)")
            .Rows(r).Tag = "EE"
            .Cells(r, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(r, 0).CellType = cb
            r = r + 1
            ' Column 0 is sized only after all labels are written. It is then locked and frozen,
            ' so the labels stay in view and cannot be edited while the value columns scroll
            ' sideways.
            .Columns(0).Width = .Columns(0).GetPreferredWidth()
            .Columns(0).Locked = True
            .FrozenColumnCount = 1
        End With
        Return r
    End Function

    ''' <summary>
    ''' Fills column 1 of fpData.Sheets(0) with one feed's values, starting at row 0, in exactly the
    ''' order the label routine uses. It does not read the row tags, so a row added to one routine
    ''' must be added at the same position in the other.
    ''' </summary>
    Sub SetUpFeedValuesColumn_PwdProtected(ByVal Fd As clsFeed)
        Dim r As Integer
        Dim c As Integer = 1
        Dim FdName As String
        Dim Source As String
        Dim SourceID As String
        Dim Mill_ID As String
        Dim WorkingPrice As Single
        Dim LastEditedBy As String
        Dim LastUpdateDate As Date
        Dim Price_LastUpdateDate As Date
        Dim Lab As String
        Dim LabSampleID As String
        Dim LabSubmissionDate As Date
        Dim FeedType As String
        Dim Purchased As Boolean
        Dim Density As String
        Dim DM As String
        Dim CP As String
        Dim EE As String
        Dim NDF As String
        Dim Ash As String
        Dim cmb As New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim items3() As String
        Dim cmb2 As New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim items() As String
        Dim ntb As New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim cb As New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim gct As New FarPoint.Win.Spread.CellType.GeneralCellType

        ' The feed-type list below is built from localized strings, so the stored feed type must
        ' be shown in the same culture to match an entry.
        items3 = New String() {RM.GetString("True"), RM.GetString("False")}
        cmb.Items = items3
        cmb.MaxDrop = 2
        items = New String() {RM.GetString("Additive"), RM.GetString("Amino Acid"), RM.GetString("Animal Protein"), RM.GetString("Commercial Fat"), RM.GetString("Commercial Min/Vit"), RM.GetString("Commercial Protein"), RM.GetString("Energy"), RM.GetString("Fat"), RM.GetString("Grain Type Forage"), RM.GetString("Hay Crop Forage"), RM.GetString("Min/Vit"), RM.GetString("Plant Protein"), RM.GetString("Calf Liquid Feed"), RM.GetString("Tropical Energy"), RM.GetString("Tropical Grain Forage"), RM.GetString("Tropical Hay Crop Forage"), RM.GetString("Tropical Protein")}
        cmb2.Items = items
        ' With MaxDrop at 6, the dropdown shows six of the seventeen feed types at a time and
        ' scrolls for the rest.
        cmb2.MaxDrop = 6
        cb.WordWrap = False

        FdName = Fd.Name
        Source = Fd.Source
        SourceID = Fd.SourceID
        Mill_ID = Fd.Mill_ID
        ' The cell shows the price as returned by DisplayPerTon, not the raw stored working price.
        WorkingPrice = DisplayPerTon(Fd.WorkingPrice)
        LastEditedBy = Fd.LastEditedBy
        LastUpdateDate = Fd.LastUpdateDate
        Price_LastUpdateDate = Fd.Price_LastUpdateDate
        ' The lab details are read only when a lab name exists. In that case CDate throws if the
        ' stored submission date cannot be converted. Otherwise the 1/1/1900 placeholder is never
        ' displayed, because the lab rows below show N/A instead.
        If Fd.Lab <> "" Then
            Lab = Fd.Lab
            LabSampleID = Fd.LabSampleID
            LabSubmissionDate = CDate(Fd.LabSubmissionDate)
        Else
            Lab = ""
            LabSampleID = ""
            LabSubmissionDate = #1/1/1900#
        End If
        FeedType = Fd.FeedType
        Purchased = Fd.Purchased
        Density = CStr(Fd.Density)
        ' The nutrient values are turned into strings here and back into Single with CSng below.
        ' Both steps use the current culture, so, for example, 88.5 becomes "88.5" and then 88.5
        ' again.
        DM = CStr(Fd.DM)
        CP = CStr(Fd.CP)
        EE = CStr(Fd.EE)
        NDF = CStr(Fd.NDF)
        Ash = CStr(Fd.Ash)

        Dim ft As New FarPoint.Win.Spread.CellType.TextCellType
        Dim cb3 As New FarPoint.Win.Spread.CellType.ButtonCellType
        Dim ct90 As New FarPoint.Win.Spread.CellType.DateTimeCellType
        ct90.DateTimeFormat = DateTimeFormat.ShortDate
        ' Capping the date type at Now keeps an unlocked Lab Submission Date from being set to a
        ' future date.
        ct90.MaximumDate = Now

        With fpData.Sheets(0)
            ' Restarting at row 0 lines each value up with the label at the same row index in
            ' column 0.
            r = 0
            'Name
            .Cells(r, c).CellType = ft
            .Cells(r, c).Value = FdName
            .Cells(r, c).Locked = True
            r = r + 1
            'Source
            .Cells(r, c).CellType = ft
            .Cells(r, c).Value = Source
            .Cells(r, c).Locked = True
            r = r + 1
            'Source ID
            .Cells(r, c).CellType = ft
            .Cells(r, c).Value = SourceID
            .Cells(r, c).Locked = True
            r = r + 1
            'Mill ID
            .Cells(r, c).CellType = ft
            .Cells(r, c).Value = Mill_ID
            .Cells(r, c).Locked = True
            r = r + 1
            'Working Price
            .Cells(r, c).CellType = Decimal2Cell
            .Cells(r, c).Value = WorkingPrice
            .Cells(r, c).Locked = True
            r = r + 1
            'Edited By
            .Cells(r, c).CellType = ft
            .Cells(r, c).Value = LastEditedBy
            .Cells(r, c).Locked = True
            r = r + 1
            'Last Update Date
            .Cells(r, c).CellType = ct90
            .Cells(r, c).Value = LastUpdateDate
            .Cells(r, c).Locked = True
            r = r + 1
            'Price Last Update Date
            .Cells(r, c).CellType = ct90
            .Cells(r, c).Value = Price_LastUpdateDate
            .Cells(r, c).Locked = True
            r = r + 1
            'Lab
            .Cells(r, c).CellType = ft
            .Cells(r, c).Value = Lab
            ' The Lab cell is always set unlocked, so a lab name can be entered even when none is
            ' stored yet.
            .Cells(r, c).Locked = False
            r = r + 1
            'Lab Sample ID
            .Cells(r, c).CellType = ft
            ' Without a lab, the sample ID row shows the localized "N/A" and is locked. With a
            ' lab, it shows the stored ID and can be edited.
            If Lab <> "" Then
                .Cells(r, c).Value = LabSampleID
                .Cells(r, c).Locked = False
            Else
                .Cells(r, c).Value = RM.GetString("N/A")
                .Cells(r, c).Locked = True
            End If
            r = r + 1
            'Lab Submission Date
            If Lab <> "" Then
                .Cells(r, c).CellType = ct90
                .Cells(r, c).Value = LabSubmissionDate
                .Cells(r, c).Locked = False
            Else
                .Cells(r, c).CellType = ft
                .Cells(r, c).Value = RM.GetString("N/A")
                .Cells(r, c).Locked = True
            End If
            r = r + 1
            'Feed Type
            .Cells(r, c).CellType = cmb2
            ' The stored feed type passes through CultureSpecificVal so that it matches one of the
            ' localized combo entries.
            .Cells(r, c).Value = CultureSpecificVal(FeedType)
            .Cells(r, c).Locked = True
            r = r + 1
            'DM
            .Cells(r, c).CellType = Decimal2Cell
            .Cells(r, c).Value = CSng(DM)
            .Cells(r, c).Locked = True
            r = r + 1
            'CP
            .Cells(r, c).CellType = Decimal2Cell
            .Cells(r, c).Value = CSng(CP)
            .Cells(r, c).Locked = True
            r = r + 1
            'aNDFom
            .Cells(r, c).CellType = Decimal2Cell
            .Cells(r, c).Value = CSng(NDF)
            .Cells(r, c).Locked = True
            r = r + 1
            'Ash
            .Cells(r, c).CellType = Decimal2Cell
            .Cells(r, c).Value = CSng(Ash)
            .Cells(r, c).Locked = True
            r = r + 1
            'EE
            .Cells(r, c).CellType = Decimal2Cell
            .Cells(r, c).Value = CSng(EE)
            .Cells(r, c).Locked = True
            r = r + 1
            ' The value column is sized after all its cells are filled. It is centred and locked
            ' at column level, while the per-cell Locked values above decide the individual cells.
            .Columns(c).Width = .Columns(c).GetPreferredWidth
            .Columns(c).HorizontalAlignment = CellHorizontalAlignment.Center
            .Columns(c).Locked = True
        End With
    End Sub


    ''' <summary>
    ''' Sets every column of the active sheet to the larger of two estimates, each padded by 5%. The
    ''' first is header text length times font size, and the second is the sheet's preferred width
    ''' for the column. For example, a 10-character header at font size 8.25 gives
    ''' CInt(1.05*82.5)=87, and a preferred width of 70 gives CInt(73.5)=74, so the column becomes
    ''' 87 wide.
    ''' </summary>
    Sub Format_Feed_Values()
        Dim italicWidth As Integer
        Dim nonItalicWidth As Integer
        With fpData.ActiveSheet
            For c As Integer = 0 To .Columns.Count - 1
                .Columns(c).HorizontalAlignment = CellHorizontalAlignment.Center
                ' Both branches apply the same formula, so the header estimate grows linearly with
                ' character count whatever the header length.
                If .ColumnHeader.Cells(0, c).Text.Length > 13 Then
                    italicWidth = CInt(1.05 * (.ColumnHeader.Cells(0, c).Text.Length * fpData.Font.Size))
                Else
                    italicWidth = CInt(1.05 * (.ColumnHeader.Cells(0, c).Text.Length * fpData.Font.Size))
                End If
                nonItalicWidth = CInt(1.05 * (.GetPreferredColumnWidth(c, True, False, False)))
                If italicWidth > nonItalicWidth Then
                    .Columns(c).Width = italicWidth
                Else
                    .Columns(c).Width = nonItalicWidth
                End If
            Next
        End With
        ' The horizontal bar is always shown, while the vertical bar appears only when the rows
        ' overflow.
        fpData.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
        fpData.HorizontalScrollBarPolicy = ScrollBarPolicy.Always
        ' ExtendColumn is called last, after every column width has been set above.
        AppearanceFunctions.ExtendColumn(fpData, 1, 0, False)
    End Sub
End Class
