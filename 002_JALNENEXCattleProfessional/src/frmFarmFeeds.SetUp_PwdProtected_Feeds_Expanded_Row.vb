' Fills one row of the expanded feeds spreadsheet with masked values. It reads the name of the
' sheet the user has active and compares it, case by case, with values from RM.GetString. The
' matching case writes into a fixed sheet index tied to that case. Starting at FirstCol, it moves
' right one column per cell and puts a dash into most columns. It copies only CP, NDF, Ash and EE
' from the feed, and only on the sheets that show them. Every case then locks the row from the
' column before FirstCol through the last column. The caller must pick the active sheet and supply
' a row and column that already exist, because the method adds no rows or columns.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Row and FirstCol are zero-based spreadsheet indexes that the caller chooses; FirstCol must
    ''' be at least 1, because the lock loop starts one column to its left. Fd is read only on the
    ''' Quick View, PRT, CHO and Fat sheets, so a Nothing Fd raises a NullReferenceException only
    ''' there. Calling the method twice for the same row writes the same cells again with the same
    ''' results.
    ''' </summary>
    Public Sub SetUp_PwdProtected_Feeds_Expanded_Row(ByVal Row As Integer, ByVal Fd As JALNENEX.Cattle_Class_Library.clsFeed, ByVal FirstCol As Integer)

        ' A single TextCellType instance is shared by every dash cell the method writes, so all
        ' dash cells in the row carry the same cell type object.
        Dim TextCellType As New FarPoint.Win.Spread.CellType.TextCellType
        ' ProtectedCells is set to True and never changed, so the lock loop at the end of each
        ' case always runs.
        Dim ProtectedCells As Boolean = True
        ' TestCol holds the first column to lock, which is FirstCol - 1; it is recomputed in each
        ' case before its loop.
        Dim TestCol As Integer
        ' Col is the moving write cursor: each case resets it to FirstCol and advances it by one
        ' after each cell. Its final value, one past the last written column, is not used
        ' afterwards.
        Dim Col As Integer

        ' The branch is chosen from the name of the active sheet, but each case then writes
        ' through Sheets(n) by index. The sheet order in fpFeeds_Expanded must therefore match the
        ' names, or the values land on a different sheet from the one being viewed.
        Dim ShName As String = fpFeeds_Expanded.ActiveSheet.SheetName

        ' Select Case tests the keys in order and runs only the first match. If no key matches
        ' ShName, nothing is written or locked. If two keys give the same value, the later case
        ' can never be reached.
        Select Case ShName

            ' Quick View writes 32 cells, FirstCol through FirstCol + 31. Four of them carry real
            ' feed values: Fd.CP at offset 2, Fd.NDF at offset 19, Fd.Ash at offset 27 and Fd.EE
            ' at offset 28.
            Case RM.GetString("Quick View")
                ' Index 0 is assumed to be the Quick View sheet; the With block targets it
                ' directly, not through ActiveSheet.
                With fpFeeds_Expanded.Sheets(0)

                    ' The cursor restarts at FirstCol for this sheet. Columns to the left of
                    ' FirstCol are never written, only locked (one of them) by the loop below.
                    Col = FirstCol
                    ' The pattern on each of these lines is: set the shared text cell type, write
                    ' "-", advance one column. A text cell shows the dash literally instead of
                    ' trying to parse it as a number.
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Min CP									    
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Prot %
                    ' No cell type is assigned before this value, so the number appears with
                    ' whatever cell type the sheet already gives this cell. With FirstCol = 3,
                    ' Fd.CP lands in column 5.
                    .Cells(Row, Col).Value = Fd.CP : Col = Col + 1 'CP = DM%
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Sol Prot (g)
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Sol Prot (as % DM)									    
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'UDP (g)

                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Prot Deg (g)
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'pH Prot Deg (g)
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Prot Deg (as % DM)
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Rum ME									    
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Rum ME %
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Lys									    
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Lys (as % UDP)

                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Rum Undeg
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Rum Deg 
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Rum Deg Degr									    
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Eff Rum Deg

                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Act CHO									    
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Min NDF
                    ' Fd.NDF goes into the 20th cell of the block; with FirstCol = 3, that is
                    ' column 22. As with CP, the existing cell type of the column is kept.
                    .Cells(Row, Col).Value = Fd.NDF : Col = Col + 1 'NDF
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'NDF Eff
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'NDF Eff Degrad

                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Sugars (as % DM)
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Starch
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'NFC (as % DM)
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Aggregate Carb Deg (g)
                    ' This dash cell has no trailing label; it still takes one column, so removing
                    ' it would shift Ash and Fat one column left.
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    ' Fd.Ash is written as a plain value at offset 27. It has no label comment,
                    ' but its position right before Fat fixes it to that column.
                    .Cells(Row, Col).Value = Fd.Ash : Col = Col + 1
                    .Cells(Row, Col).Value = Fd.EE : Col = Col + 1 'Fat
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C16 0
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Unsat Fatty Acids
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C18 2 + C18 3

                    ' This block appears in every case: it locks the whole row from TestCol up to
                    ' the last column of the sheet, not just the columns written above. Columns
                    ' past the written block therefore end up locked as well.
                    If ProtectedCells Then
                        ' Starting at FirstCol - 1 also locks the column just left of the written
                        ' block. With FirstCol = 3, columns 2 onward are locked; with FirstCol =
                        ' 0, the loop would ask for column -1.
                        TestCol = FirstCol - 1
                        ' The upper bound is .Columns.Count - 1, the last zero-based column. For a
                        ' sheet with 40 columns and FirstCol = 3, columns 2 to 39 are locked (38
                        ' cells).
                        For x As Integer = TestCol To .Columns.Count - 1
                            ' Only the Locked flag of each cell is set here; the cell's value and
                            ' type are left as written above.
                            .Cells(Row, x).Locked = True
                        Next
                    End If
                    '----------------------------------------------------------------------------------------------------
                    '----------------------------------------------------------------------------------------------------
                End With
            ' On PRT, only the first cell carries data (Fd.CP). It is followed by six dash cells,
            ' so the block spans FirstCol to FirstCol + 6.
            Case RM.GetString("PRT")
                ' Index 1 must be the PRT sheet for the writes to land where the user is looking.
                With fpFeeds_Expanded.Sheets(1)

                    Col = FirstCol
                    ' Fd.CP is written at FirstCol itself here, unlike Quick View, where it sits
                    ' two columns to the right.
                    .Cells(Row, Col).Value = Fd.CP : Col = Col + 1 'Prot %
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Sol Prot (g)
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'UDP (g)
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Rum ME %									    
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Methion (as % UDP)
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Rum Undeg
                    ' This last dash cell has no label but still fills the column after Rum Undeg.
                    ' With FirstCol = 3, the block ends at column 9 and Col finishes at 10.
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1

                    ' This is the same lock pass as Quick View: from one column left of FirstCol
                    ' through the sheet's last column.
                    If ProtectedCells Then
                        TestCol = FirstCol - 1
                        For x As Integer = TestCol To .Columns.Count - 1
                            .Cells(Row, x).Locked = True
                        Next
                    End If

                    '----------------------------------------------------------------------------------------------------
                    '----------------------------------------------------------------------------------------------------
                End With
            ' CHO writes 15 cells, two of them real values: Fd.NDF at offset 1 and Fd.Ash at
            ' offset 5. Everything else gets a dash.
            Case RM.GetString("CHO")

                ' Index 2 is written for the CHO name; the sheet at that position must be the CHO
                ' layout.
                With fpFeeds_Expanded.Sheets(2)

                    Col = FirstCol
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Min NDF
                    ' Fd.NDF is written without a cell type, keeping the cell's existing
                    ' formatting. With FirstCol = 3, it lands in column 4.
                    .Cells(Row, Col).Value = Fd.NDF : Col = Col + 1 'NDF
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'NDF Eff
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'NDF Eff Degrad	
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Sugars (as % DM)

                    ' Fd.Ash sits between Sugars and Starch on this sheet. With FirstCol = 3, it
                    ' lands in column 8.
                    .Cells(Row, Col).Value = Fd.Ash : Col = Col + 1 'Ash
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Starch
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Pectin
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'NFC
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'NFC (as % DM)

                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'SCB Degraded
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Aggregate NDF Deg									    
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Aggregate NFC Deg
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Aggregate Carb Deg (g)
                    ' This is the 15th and last written cell. With FirstCol = 3, it occupies
                    ' column 17, and the lock loop still continues to the end of the sheet.
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Aggregate Carb Deg (as % DM)

                    If ProtectedCells Then
                        TestCol = FirstCol - 1
                        For x As Integer = TestCol To .Columns.Count - 1
                            .Cells(Row, x).Locked = True
                        Next
                    End If

                    '----------------------------------------------------------------------------------------------------
                    '----------------------------------------------------------------------------------------------------
                End With
            ' Fat writes 17 cells. Only the first, Fd.EE, is a real value; the remaining 16 are
            ' dashes.
            Case RM.GetString("Fat")
                ' Index 3 is expected to hold the Fat layout.
                With fpFeeds_Expanded.Sheets(3)

                    Col = FirstCol
                    ' Fd.EE opens the block at FirstCol, the same feed field that fills the Fat
                    ' column on Quick View.
                    .Cells(Row, Col).Value = Fd.EE : Col = Col + 1 'Fat
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C12 0												    
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C14 0											    
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C15 0											    
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C16 0											
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C17 0									    
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C18 0											    
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C20 0										    
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C16 1									    
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C17 1											    
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C18 1 Cis												    
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C18 1 Trans											    
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C18 2
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C18 3 
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Efficiency
                    ' The two unlabeled dash cells here and on the next line fill the last two
                    ' columns of the block. With FirstCol = 3, they are columns 18 and 19.
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1

                    If ProtectedCells Then
                        TestCol = FirstCol - 1
                        For x As Integer = TestCol To .Columns.Count - 1
                            .Cells(Row, x).Locked = True
                        Next
                    End If

                    '----------------------------------------------------------------------------------------------------
                    '----------------------------------------------------------------------------------------------------
                End With
            ' AA writes ten dash cells and reads nothing from Fd, so this case works even when Fd
            ' is Nothing.
            Case RM.GetString("AA")
                ' Index 4 is written for the AA name.
                With fpFeeds_Expanded.Sheets(4)

                    Col = FirstCol
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'PA
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'PE
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'PrA
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'CPA
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'NlA
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'M 						
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'I 						
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'L 						
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'K 						
                    ' This is the 10th cell. With FirstCol = 3, the dashes fill columns 3 to 12
                    ' before the whole row is locked from column 2.
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'H 						

                    If ProtectedCells Then
                        TestCol = FirstCol - 1
                        For x As Integer = TestCol To .Columns.Count - 1
                            .Cells(Row, x).Locked = True
                        Next
                    End If

                    '----------------------------------------------------------------------------------------------------
                    '----------------------------------------------------------------------------------------------------
                End With
            ' Macro Min. writes seven dash cells and reads nothing from Fd.
            Case RM.GetString("Macro Min.")
                ' Index 5 is written for the Macro Min. name.
                With fpFeeds_Expanded.Sheets(5)

                    Col = FirstCol
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Ca
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'P
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Mg
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'K
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'S
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Cl	
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Na

                    If ProtectedCells Then
                        TestCol = FirstCol - 1
                        For x As Integer = TestCol To .Columns.Count - 1
                            .Cells(Row, x).Locked = True
                        Next
                    End If

                    '----------------------------------------------------------------------------------------------------
                    '----------------------------------------------------------------------------------------------------
                End With
            ' Micro Min. writes seven dash cells and reads nothing from Fd.
            Case RM.GetString("Micro Min.")
                ' Index 6 is written for the Micro Min. name.
                With fpFeeds_Expanded.Sheets(6)

                    Col = FirstCol
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Fe
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Mn
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Cu
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Mo
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Zn
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Co
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'I 

                    If ProtectedCells Then
                        TestCol = FirstCol - 1
                        For x As Integer = TestCol To .Columns.Count - 1
                            .Cells(Row, x).Locked = True
                        Next
                    End If

                    '----------------------------------------------------------------------------------------------------
                    '----------------------------------------------------------------------------------------------------
                End With
            ' VIT writes three dash cells, the shortest block in the method; the lock loop still
            ' covers the row to the last column.
            Case RM.GetString("VIT")
                ' Index 7 is written for the VIT name.
                With fpFeeds_Expanded.Sheets(7)

                    Col = FirstCol
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'A 
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'D 
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'E

                    If ProtectedCells Then
                        TestCol = FirstCol - 1
                        For x As Integer = TestCol To .Columns.Count - 1
                            .Cells(Row, x).Locked = True
                        Next
                    End If

                    '----------------------------------------------------------------------------------------------------
                    '----------------------------------------------------------------------------------------------------
                End With
            ' Rates writes 13 dash cells. Each write and its cursor step are split over two lines
            ' here, but the effect is the same one-column-per-cell stepping as elsewhere.
            Case RM.GetString("Rates")
                ' Index 8 is written for the Rates name.
                With fpFeeds_Expanded.Sheets(8)

                    Col = FirstCol
                    ' The label comments in this case sit on the increment lines below the writes.
                    ' A new cell must be added as a write plus an increment to keep every later
                    ' column in place.
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-"
                    Col = Col + 1 'Min DM Inc
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-"
                    Col = Col + 1 'DM Inc
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-"
                    Col = Col + 1 'Min Ini Deg Rate

                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-"
                    Col = Col + 1 'Ini Deg Rate
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-"
                    Col = Col + 1 'Ini Deg Fraction Rate

                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-"
                    Col = Col + 1 'Max Ini Deg Rate
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-"
                    Col = Col + 1 'PSDRateConst

                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-"
                    Col = Col + 1 'Min PSD Rate
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-"
                    Col = Col + 1 'PSD Rate
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-"
                    Col = Col + 1 'Max PSD Rate

                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-"
                    Col = Col + 1 'Min Lag Time
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-"
                    Col = Col + 1 'Lag Time
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-"
                    ' After the 13th increment, Col is FirstCol + 13; it is not read again.
                    Col = Col + 1 'Max Lag Time

                    ' The lock pass is the same as elsewhere, although this case has no trailing
                    ' separator lines.
                    If ProtectedCells Then
                        TestCol = FirstCol - 1
                        For x As Integer = TestCol To .Columns.Count - 1
                            .Cells(Row, x).Locked = True
                        Next
                    End If

                End With

            ' IDs - CHO & PRT writes 13 dash cells covering the ID, description and fraction
            ' columns.
            Case RM.GetString("IDs - CHO & PRT")
                ' Index 9 is written for this name.
                With fpFeeds_Expanded.Sheets(9)

                    Col = FirstCol
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'ID 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Description
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Kd
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Nitrogen Fraction
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Ash Fraction
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Ethanol Extract Fraction 
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'HW Extract Fraction
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Sucrose 					
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Fructan 					
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Fatty Acid 					
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Crude Fibre 					
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'ADF Fraction
                    ' This is the 13th cell. With FirstCol = 3, the block spans columns 3 to 15.
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'NDF Fraction					

                    If ProtectedCells Then
                        TestCol = FirstCol - 1
                        For x As Integer = TestCol To .Columns.Count - 1
                            .Cells(Row, x).Locked = True
                        Next
                    End If

                    '----------------------------------------------------------------------------------------------------
                    '----------------------------------------------------------------------------------------------------
                End With
            ' IDs - FAs writes 15 dash cells: an ID, a description and 13 fatty acid columns.
            Case RM.GetString("IDs - FAs")
                ' Index 10 is written for this name.
                With fpFeeds_Expanded.Sheets(10)

                    Col = FirstCol
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'ID 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Description
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C12 0
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C14 0
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C15 0
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C16 0
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C17 0
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C18 0
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C20 0
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C16 1 
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C17 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C18 1 Cis
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C18 1 Trans
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C18 2
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'C18 3 

                    If ProtectedCells Then
                        TestCol = FirstCol - 1
                        For x As Integer = TestCol To .Columns.Count - 1
                            .Cells(Row, x).Locked = True
                        Next
                    End If

                    '----------------------------------------------------------------------------------------------------
                    '----------------------------------------------------------------------------------------------------
                End With

            ' Additives writes 14 dash cells, ending at the fourth Enzymes column.
            Case RM.GetString("Additives")
                ' Index 11 is written for the Additives name.
                With fpFeeds_Expanded.Sheets(11)

                    Col = FirstCol
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Name or ID 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Type
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Additive Type
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'MinInclus_g_anim_
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'MaxInclus_g_anim_
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'UnitsID
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Cost
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Enzymes 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'EnzUnits 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Enzymes 2
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'EnzUnits 2
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Enzymes 3
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'EnzUnits 3
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Enzymes 4

                    If ProtectedCells Then
                        TestCol = FirstCol - 1
                        For x As Integer = TestCol To .Columns.Count - 1
                            .Cells(Row, x).Locked = True
                        Next
                    End If

                    '----------------------------------------------------------------------------------------------------
                    '----------------------------------------------------------------------------------------------------
                End With

            ' BioAvails writes 17 unlabeled dash cells; their count alone fixes which columns are
            ' masked.
            Case RM.GetString("BioAvails")
                ' Index 12 is written for the BioAvails name.
                With fpFeeds_Expanded.Sheets(12)

                    Col = FirstCol
                    ' With FirstCol = 3, the 17 dashes fill columns 3 to 19.
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    ' This is the 17th and last cell. Adding or removing a line here changes how
                    ' many columns get a dash, but not which columns are locked.
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1

                    If ProtectedCells Then
                        TestCol = FirstCol - 1
                        For x As Integer = TestCol To .Columns.Count - 1
                            .Cells(Row, x).Locked = True
                        Next
                    End If

                End With

            ' Tabular Values writes seven dash cells, only the first two of them labeled.
            Case RM.GetString("Tabular Values")
                ' Index 13 is written for the Tabular Values name.
                With fpFeeds_Expanded.Sheets(13)

                    Col = FirstCol
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Inclusion
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'Max Inclusion
                    ' The five unlabeled cells from here on continue the block. With FirstCol = 3,
                    ' they are columns 5 to 9.
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1


                    If ProtectedCells Then
                        TestCol = FirstCol - 1
                        For x As Integer = TestCol To .Columns.Count - 1
                            .Cells(Row, x).Locked = True
                        Next
                    End If

                    '----------------------------------------------------------------------------------------------------
                    '----------------------------------------------------------------------------------------------------
                End With
            ' Mycotoxins writes 18 dash cells, the second-longest block after Quick View.
            Case RM.GetString("Mycotoxins")
                ' Index 14 is written for the Mycotoxins name.
                With fpFeeds_Expanded.Sheets(14)

                    Col = FirstCol
                    ' Only this first cell is labeled. The other 17 follow one column at a time,
                    ' so with FirstCol = 3 the block spans columns 3 to 20.
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1 'DON Min
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    ' This is the 18th cell, after which the lock loop runs from FirstCol - 1.
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1

                    If ProtectedCells Then
                        TestCol = FirstCol - 1
                        For x As Integer = TestCol To .Columns.Count - 1
                            .Cells(Row, x).Locked = True
                        Next
                    End If

                    '----------------------------------------------------------------------------------------------------
                    '----------------------------------------------------------------------------------------------------
                End With
            ' Other writes five dash cells and then locks the row.
            Case RM.GetString("Other")
                ' Index 15 is written for the Other name.
                With fpFeeds_Expanded.Sheets(15)

                    Col = FirstCol 'Must have the Protection Column
                    ' The five dash cells fill FirstCol to FirstCol + 4; the column at FirstCol -
                    ' 1 is left as it was, apart from being locked below.
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1

                    If ProtectedCells Then
                        TestCol = FirstCol - 1
                        For x As Integer = TestCol To .Columns.Count - 1
                            .Cells(Row, x).Locked = True
                        Next
                    End If

                End With
                '----------------------------------------------------------------------------------------------------
                '----------------------------------------------------------------------------------------------------
            Case RM.GetString("Opt Defaults")
                ' Opt Defaults writes 12 dash cells, each labeled by the comment line above it.
                ' Index 16 must hold this layout.
                With fpFeeds_Expanded.Sheets(16)

                    ' With FirstCol = 3, the dashes fill columns 3 to 14, from ID through
                    ' Met_UDPCP.
                    Col = FirstCol
                    'ID
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    'DMCP
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    'SolPROT
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    'UDP
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    'STRCH
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    'NDFCP
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    'NDF
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    'Fat
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    'Ash
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    'Sugars_EE										
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    'Lys_UDPCP									
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    'Met_UDPCP									
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1

                    If ProtectedCells Then
                        TestCol = FirstCol - 1
                        For x As Integer = TestCol To .Columns.Count - 1
                            .Cells(Row, x).Locked = True
                        Next
                    End If

                End With
                '----------------------------------------------------------------------------------------------------
                '----------------------------------------------------------------------------------------------------
            Case RM.GetString("Default Amounts")
                ' Default Amounts writes six dash cells; index 17 is the highest sheet index used,
                ' so this case only works if that sheet exists.
                With fpFeeds_Expanded.Sheets(17)

                    ' With FirstCol = 3, the six dashes fill columns 3 to 8, from ID through
                    ' RatePC.
                    Col = FirstCol
                    '	ID
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    '	DMMin
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    '	DM
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    '	DMMax
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    '	RatePCMin
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1
                    '	RatePC
                    .Cells(Row, Col).CellType = TextCellType : .Cells(Row, Col).Text = "-" : Col = Col + 1

                    ' This is the last lock pass, identical to the others. Once it finishes, the
                    ' Select ends and the method returns without touching any other row.
                    If ProtectedCells Then
                        TestCol = FirstCol - 1
                        For x As Integer = TestCol To .Columns.Count - 1
                            .Cells(Row, x).Locked = True
                        Next
                    End If
                End With
                '----------------------------------------------------------------------------------------------------
                '----------------------------------------------------------------------------------------------------

        End Select
    End Sub

#End Region

End Class
