#Region "Imports"

Imports System.Data.OleDb
Imports JALNENEX.Cattle_Class_Library
Imports Newtonsoft.Json

#End Region

Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form

#Region "Methods"

#Region "UI Setup Methods"
#Region "Feeds UI Setup Methods"


    ''' <summary>
    ''' Does Same as SetUp_Password_Protected_Composite_Feeds_Row for an expanded row
    ''' </summary>
    ''' <param name="Row"></param>
    ''' <param name="Comp"></param>
    Public Sub SetUp_PwdProtected_Composite_Feeds_Expanded_Row(ByVal Row As Integer, ByVal Comp As JALNENEX.Cattle_Class_Library.clsComposite, ByVal FirstCol As Integer)

        'Set up a default cell type
        Dim ct As New FarPoint.Win.Spread.CellType.TextCellType

        'Based on the sheet we are on lockin appropriate columns
        Select Case fpFeeds_Expanded.ActiveSheet.SheetName
            ' Only the sheet that is active when this runs is changed. This row on every other
            ' sheet keeps whatever it showed before. The sheet name is compared with localized
            ' resource strings, so the tab names must come from the same strings. A tab whose name
            ' matches none of them leaves the row untouched.
            Case RM.GetString("Quick View")
                'lock all the feedstuffs
                With fpFeeds_Expanded.Sheets(0)
                    ' Quick View takes 33 columns. There are dashes at FirstCol and +1, CP at +2,
                    ' NDF at +20, Ash at +28 and EE at +29, and the last dash is at +32. The kept
                    ' values are set through Value with no ct, so they keep the column's own cell
                    ' type.
                    Dim c As Integer = FirstCol
                    ' Cells are addressed purely by position: c starts at FirstCol and moves one
                    ' column per line. The number and order of lines must match the sheet's data
                    ' columns. Inserting a column means adding a line at that spot, or every later
                    ' cell lands one column off.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' The two leading dashes fill FirstCol and FirstCol+1, so the CP value written
                    ' next lands at FirstCol+2. With FirstCol = 4 the dashes are columns 4 and 5
                    ' and CP is column 6. A different FirstCol shifts all three by the same
                    ' amount.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    'CP
                    'Keep Feed names and Comp CPs visable
                    .Cells(Row, c).Value = Comp.CP : c += 1
                    ' A run of seventeen dashes starts here and covers FirstCol+3 to FirstCol+19.
                    ' With FirstCol = 4 that is columns 7 to 23, which leaves column 24 for NDF.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the fifth dash of the run, at FirstCol+7. Adding or removing one
                    ' statement anywhere in this run moves NDF, Ash, EE and every dash after them
                    ' by one column.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the ninth of the seventeen dashes, at FirstCol+11. With FirstCol = 4
                    ' it writes column 15.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the thirteenth dash, at FirstCol+15. Four more statements follow
                    ' before c reaches the NDF column.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the last dash before NDF, at FirstCol+19. Once it runs, c equals
                    ' FirstCol+20, and that is the column the NDF value is written to.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    'NDF
                    .Cells(Row, c).Value = Comp.NDF : c += 1
                    ' NDF sits at FirstCol+20, so these seven dashes cover +21 to +27 and put Ash
                    ' at +28.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the second of the seven dashes after NDF, at FirstCol+22. With
                    ' FirstCol = 4 the seven fill columns 25 to 31, so Ash goes to column 32 and
                    ' EE to column 33.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the last of the seven, at FirstCol+27. Ash and EE then take the next
                    ' two columns back to back, with no dash between them.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    'Ash
                    .Cells(Row, c).Value = Comp.Ash : c += 1

                    'EE
                    .Cells(Row, c).Value = Comp.EE : c += 1


                    ' These three dashes follow EE and close the row at FirstCol+32.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' With FirstCol = 4 the three trailing dashes are columns 34, 35 and 36. The
                    ' block ends with c = 37, which nothing reads afterwards.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the final Quick View cell, FirstCol+32. Composite values sit at only
                    ' four of the 33 offsets (2, 20, 28 and 29), and the other 29 cells are
                    ' dashes.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                End With

            ' The branch is chosen by the active tab's name, but the writes go to a fixed sheet
            ' index: Sheets(1) here. For the dashes to appear on the tab being viewed, the tab
            ' named by the PRT resource must sit at index 1. The same name-to-index pairing holds
            ' for every case in this Select.
            Case RM.GetString("PRT")
                'lock all the feedstuffs
                With fpFeeds_Expanded.Sheets(1)
                    ' PRT takes 7 columns. CP is at FirstCol, followed by six dashes up to
                    ' FirstCol+6.
                    Dim c As Integer = FirstCol
                    'CP
                    .Cells(Row, c).Value = Comp.CP : c += 1
                    ' With FirstCol = 4, CP is column 4 and these six dashes fill columns 5 to 10,
                    ' leaving c at 11 when the block ends.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the sixth and last PRT dash, FirstCol+6. CP is the only composite
                    ' value on this tab, and it sits first rather than at +2 as on Quick View, so
                    ' offsets from one tab cannot be reused on another.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                End With
            ' Select Case tests the cases from the top and calls RM.GetString for each one until a
            ' name matches. The first match wins, so if two keys gave the same text, only the
            ' earlier branch could ever run.
            Case RM.GetString("CHO")
                'lock all the feedstuffs
                With fpFeeds_Expanded.Sheets(2)
                    ' CHO takes 15 columns. There is a dash at FirstCol, NDF at +1 and dashes at
                    ' +2 to +4. Ash is at +5, then nine dashes run from +6 to +14.
                    Dim c As Integer = FirstCol
                    ' This is the leading dash at FirstCol. With FirstCol = 4 it puts NDF in
                    ' column 5, the three following dashes in columns 6 to 8, and Ash in column 9.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    'NDF
                    .Cells(Row, c).Value = Comp.NDF : c += 1
                    ' This is the first of the three dashes between NDF and Ash, at FirstCol+2.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' Ash lands at FirstCol+5 only because exactly three dashes follow NDF.
                    .Cells(Row, c).Value = Comp.Ash : c += 1
                    ' These nine dashes fill FirstCol+6 to FirstCol+14. With FirstCol = 4 that is
                    ' columns 10 to 18.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the fifth of the nine trailing dashes, FirstCol+10.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the last CHO cell, FirstCol+14. Only NDF and Ash keep their values
                    ' on this tab; CP and EE are not written here.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                End With
            ' EE is the only composite field this branch reads, so it depends on Comp.EE but on
            ' none of CP, NDF or Ash.
            Case RM.GetString("Fat")
                ' Sheets(3) has to be the tab whose name matches the Fat resource string,
                ' following the same index rule as the PRT case.
                With fpFeeds_Expanded.Sheets(3)
                    ' Fat takes 18 columns. EE is at FirstCol, then seventeen dashes run from +1
                    ' to +17.
                    Dim c As Integer = FirstCol
                    'EE
                    .Cells(Row, c).Value = Comp.EE : c += 1
                    ' With FirstCol = 4, EE is column 4 and the seventeen dashes run from column 5
                    ' to column 21.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the ninth of the seventeen Fat dashes, at FirstCol+9.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the last Fat cell, at FirstCol+17. EE plus these seventeen dashes
                    ' make the eighteen columns this tab covers, and c ends at FirstCol+18.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1

                End With

            ' From this tab on, Comp is never read, so a Nothing composite only throws on Quick
            ' View, PRT, CHO and Fat. On these tabs every cell in range is hidden and none is
            ' kept.
            Case RM.GetString("AA")
                ' Every dash-only tab from here down has the same structure: one statement per
                ' column starting at FirstCol, with the run's length equal to the tab's column
                ' count.
                With fpFeeds_Expanded.Sheets(4)
                    ' AA masks 10 columns, FirstCol to FirstCol+9.
                    Dim c As Integer = FirstCol
                    ' Setting the cell type before the text makes the dash go into a plain text
                    ' cell, not through whatever type the column gives its other rows. Nothing in
                    ' this method restores the earlier type or text, so these cells keep both
                    ' after it returns.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the fifth AA cell, FirstCol+4. With FirstCol = 4 the AA run covers
                    ' columns 4 to 13.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the last AA cell, FirstCol+9. c ends at FirstCol+10 and is
                    ' discarded, because each case declares its own c starting again from
                    ' FirstCol.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                End With

            ' Macro Min. and Micro Min. are separate cases with the same seven-column shape. They
            ' differ only in the resource name they match and the sheet index they write to.
            Case RM.GetString("Macro Min.")
                With fpFeeds_Expanded.Sheets(5)
                    ' Macro minerals mask 7 columns, FirstCol to FirstCol+6.
                    Dim c As Integer = FirstCol
                    ' With FirstCol = 4 the Macro Min. dashes fill columns 4 to 10.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the last Macro Min. cell, at FirstCol+6. No composite value appears
                    ' anywhere in this tab's row.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                End With

            ' Micro Min. is matched only after the seven cases above it have each called
            ' RM.GetString and failed to match.
            Case RM.GetString("Micro Min.")
                With fpFeeds_Expanded.Sheets(6)
                    ' Micro minerals mask 7 columns, FirstCol to FirstCol+6.
                    Dim c As Integer = FirstCol
                    ' With FirstCol = 2 this run covers columns 2 to 8. Changing FirstCol shifts
                    ' the whole run without changing its length.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the last Micro Min. cell, FirstCol+6.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                End With

            ' At three cells, VIT has the shortest run of the eighteen cases.
            Case RM.GetString("VIT")
                With fpFeeds_Expanded.Sheets(7)
                    ' VIT masks 3 columns, FirstCol to FirstCol+2.
                    Dim c As Integer = FirstCol
                    ' With FirstCol = 4 the three VIT cells are columns 4, 5 and 6.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the last VIT cell, FirstCol+2, and c ends at FirstCol+3.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                End With
            ' Rates is one of only three cases that set Locked; the other two are the two IDs tabs
            ' that follow it. Every other case writes dashes only.
            Case RM.GetString("Rates")
                ' The order within each statement is type, then Locked, then Value. The localized
                ' N/A text is fetched again for every cell, which means twelve lookups on this
                ' tab.
                With fpFeeds_Expanded.Sheets(8)
                    ' Rates covers 12 columns, FirstCol to FirstCol+11.
                    Dim c As Integer = FirstCol
                    ' Unlike the dash tabs, these cells are also locked and show the localized
                    ' "N/A" through Value. The dash tabs leave each cell's locked state as it was.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    ' This is the second Rates cell, FirstCol+1. With FirstCol = 4 the twelve
                    ' cells run from column 4 to column 15.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    ' This is the seventh Rates cell, FirstCol+6.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    ' This is the last Rates cell, FirstCol+11. Locked stays True after the method
                    ' returns, because nothing in this method unlocks it.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1

                End With
            ' This tab and the next write the same locked N/A cell as Rates does, and differ only
            ' in run length.
            Case RM.GetString("IDs - CHO & PRT")
                With fpFeeds_Expanded.Sheets(9)
                    ' This tab covers 13 locked "N/A" columns, FirstCol to FirstCol+12.
                    Dim c As Integer = FirstCol
                    ' This is the first cell, at FirstCol. With FirstCol = 4 the thirteen cells
                    ' are columns 4 to 16.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    ' This is the seventh of the thirteen, FirstCol+6.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    ' This is the last cell on this tab, FirstCol+12, and c ends at FirstCol+13.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1

                End With

            ' IDs - FAs has the longest locked run, at fifteen cells.
            Case RM.GetString("IDs - FAs")
                With fpFeeds_Expanded.Sheets(10)
                    ' This tab covers 15 locked "N/A" columns, FirstCol to FirstCol+14.
                    Dim c As Integer = FirstCol
                    ' This is the first cell, at FirstCol. With FirstCol = 4 the run covers
                    ' columns 4 to 18.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    ' This is the eighth of the fifteen, FirstCol+7.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                    ' This is the last IDs - FAs cell, FirstCol+14.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Locked = True : .Cells(Row, c).Value = RM.GetString("N/A") : c += 1
                End With

            ' From here on, the cells get the dash text again, and their locked state is left as
            ' it was.
            Case RM.GetString("Additives")
                With fpFeeds_Expanded.Sheets(11)
                    ' Additives goes back to plain dashes with no locking, across 14 columns from
                    ' FirstCol to FirstCol+13.
                    Dim c As Integer = FirstCol
                    ' This is the first Additives cell, at FirstCol. With FirstCol = 4 the
                    ' fourteen dashes are columns 4 to 17.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the eighth Additives dash, FirstCol+7.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the last Additives cell, FirstCol+13.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                End With

            ' BioAvails covers seventeen columns and reads nothing from Comp.
            Case RM.GetString("BioAvails")
                With fpFeeds_Expanded.Sheets(12)
                    ' BioAvails masks 17 columns, FirstCol to FirstCol+16.
                    Dim c As Integer = FirstCol
                    ' This is the first cell, at FirstCol. With FirstCol = 4 the seventeen dashes
                    ' fill columns 4 to 20.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the ninth BioAvails dash, FirstCol+8.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the last BioAvails cell, FirstCol+16.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                End With
            ' Tabular Values has the same seven-column width as PRT and both mineral tabs, but
            ' every one of its cells is a dash.
            Case RM.GetString("Tabular Values")
                With fpFeeds_Expanded.Sheets(13)
                    ' Tabular Values masks 7 columns, FirstCol to FirstCol+6.
                    Dim c As Integer = FirstCol
                    ' This is the first cell, at FirstCol. With FirstCol = 4 the run fills columns
                    ' 4 to 10.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the last Tabular Values cell, FirstCol+6.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                End With
            ' Mycotoxins covers eighteen columns, the same width as Fat. Fat keeps EE in its first
            ' cell, while here all eighteen cells are dashes.
            Case RM.GetString("Mycotoxins")
                With fpFeeds_Expanded.Sheets(14)
                    ' Mycotoxins masks 18 columns, FirstCol to FirstCol+17.
                    Dim c As Integer = FirstCol
                    ' This is the first cell, at FirstCol. With FirstCol = 4 the run covers
                    ' columns 4 to 21.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the tenth Mycotoxins dash, FirstCol+9.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the last Mycotoxins cell, FirstCol+17.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                End With
            ' Other covers five columns and is matched only after fifteen earlier names have been
            ' compared.
            Case RM.GetString("Other")
                With fpFeeds_Expanded.Sheets(15)
                    ' Other masks 5 columns, FirstCol to FirstCol+4.
                    Dim c As Integer = FirstCol
                    ' This is the first cell, at FirstCol. With FirstCol = 4 the five dashes are
                    ' columns 4 to 8.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the last Other cell, FirstCol+4.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                End With
            ' Opt Defaults covers twelve columns, matching Rates in width but writing dashes with
            ' no locking.
            Case RM.GetString("Opt Defaults")
                With fpFeeds_Expanded.Sheets(16)
                    ' Opt Defaults masks 12 columns, FirstCol to FirstCol+11.
                    Dim c As Integer = FirstCol
                    ' This is the first cell, at FirstCol. With FirstCol = 4 the run fills columns
                    ' 4 to 15.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the last Opt Defaults cell, FirstCol+11.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                End With
            ' Default Amounts is tested last, so reaching it costs eighteen RM.GetString calls,
            ' one for each case.
            Case RM.GetString("Default Amounts")
                With fpFeeds_Expanded.Sheets(17)
                    ' Default Amounts masks 6 columns, FirstCol to FirstCol+5. Columns before
                    ' FirstCol and past the last counted one are left untouched on every tab.
                    Dim c As Integer = FirstCol
                    ' This is the first cell, at FirstCol. With FirstCol = 4 the six dashes are
                    ' columns 4 to 9.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                    ' This is the last cell of the last case, FirstCol+5, and c ends at
                    ' FirstCol+6.
                    .Cells(Row, c).CellType = ct : .Cells(Row, c).Text = "-" : c += 1
                End With
        End Select
    End Sub

#End Region
#End Region

#End Region

End Class
