' Fills one row of the fpFeeds_Expanded grid with the nutrient and setting values of a single
' clsFeed, for whichever sheet is active. First it maps the feed's FeedType text to a group and
' picks a decimal cell type from that group's format string in My.Settings; only the
' optimizer-default and default-amount sheets use that cell type. It then compares the active
' sheet's name with RM.GetString strings to pick a fixed sheet index and writes values left to
' right from FirstCol. Other sheets are left unchanged. Locked = True then locks the rest of the
' row on that sheet.
Option Explicit On

Imports JALNENEX.cattle.script
Imports FarPoint.Win.Spread
Imports JALNENEX.frmFarmFeeds
Imports JALNENEX.Cattle_Class_Library
Imports ListLabel
Imports JALNENEX.Cattle.Professional.frmFarmFeedsNew


Partial Public Class frmFarmFeeds
    Inherits Form


    ''' <summary>
    ''' Writes Fd's values into row Row of the active sheet only, starting at column FirstCol. Each
    ''' sheet's column order is fixed in the code below, so it must match the column layout of that
    ''' sheet; a column added to a sheet needs a matching assignment in the same position here. The
    ''' Locked flag can only add locks. When it is False, no loop runs, and cells keep the lock
    ''' state they already had, apart from the cells each block sets itself.
    ''' </summary>
    Sub SetUp_Open_Feeds_Expanded_Row(ByVal Row As Integer, ByVal Fd As JALNENEX.Cattle_Class_Library.clsFeed, _
                                      ByVal FirstCol As Integer, ByVal Locked As Boolean)

        ' FdType holds the group name, FmtStr holds the number format string read from settings,
        ' and curStyle holds the cell type picked from that format; c is the running column index.
        Dim FdType As String, FmtStr As String, curStyle As FarPoint.Win.Spread.CellType.NumberCellType
        Dim i As Integer, c As Integer

        ' Contains is called on this value, so FeedType must not be Nothing. String.Contains is
        ' ordinal and case-sensitive, so "forage" in lower case falls through to the "Conc" group.
        FdType = Fd.FeedType
        ' The tests run in order and the first match wins. A FeedType that contains both "Forage"
        ' and "Additive" is grouped as "Forage".
        If FdType.Contains("Forage") Then
            FdType = "Forage"
        ElseIf FdType.Contains("Min/Vit") Then
            FdType = "MinVit"
        ElseIf FdType.Contains("Additive") Then
            FdType = "MinVit"
        Else
            FdType = "Conc"
        End If
        ' Picks the decimal format string for the feed's group from application settings. For
        ' example, a feed whose FeedType contains "Min/Vit" reads My.Settings.MinVitDecimalStr.
        Select Case FdType
            Case "Forage"
                FmtStr = My.Settings.ForagesDecimalStr
            Case "Conc"
                FmtStr = My.Settings.ConcDecimalStr
            Case "MinVit"
                FmtStr = My.Settings.MinVitDecimalStr
            Case "Composite"
                FmtStr = My.Settings.CompositesDecimalStr
            Case Else
                FmtStr = My.Settings.MinVitDecimalStr
        End Select
        ' Turns the format string into one of the shared decimal cell types by counting the places
        ' after the point. For example, "0.00" selects Decimal2Cell and "0" selects Decimal0Cell.
        Select Case FmtStr
            Case "0"
                curStyle = Decimal0Cell
            Case "0.0"
                curStyle = Decimal1Cell
            Case "0.00"
                curStyle = Decimal2Cell
            Case "0.000"
                curStyle = Decimal3Cell
            Case "0.0000"
                curStyle = Decimal4Cell
            Case "0.00000"
                curStyle = Decimal5Cell
            ' Any string not listed above, such as "0.000000" or an unexpected setting, gets six
            ' decimal places.
            Case Else
                curStyle = Decimal6Cell
        End Select

        ' The active sheet's name is compared with translated strings, so this works in any UI
        ' language whose resource strings match the sheet names. Each case then writes to a fixed
        ' Sheets index rather than to ActiveSheet, so sheet order and sheet names must stay
        ' paired. If the name matches no case, nothing is written.
        Select Case fpFeeds_Expanded.ActiveSheet.SheetName
            'Quick view section
            Case RM.GetString("Quick View")
                ' Quick View writes 33 columns, from FirstCol through FirstCol + 32. It repeats
                ' values that also appear on the protein, carbohydrate and fat sheets.
                With fpFeeds_Expanded.Sheets(0)

                    ' Every block starts c at FirstCol and moves it right by one after each value.
                    ' The last increment in each block is never read.
                    c = FirstCol
                    .Cells(Row, c).Value = Fd.Conc                  '1          Conc
                    c += 1
                    .Cells(Row, c).Value = Fd.Forage                '2        Forage
                    c += 1
                    .Cells(Row, c).Value = Fd.CP                      '4           %CP
                    c += 1
                    .Cells(Row, c).Value = Fd.SP                      '4            SP
                    c += 1
                    .Cells(Row, c).Value = Fd.NPN                    '5           %NPN
                    c += 1
                    .Cells(Row, c).Value = Fd.ADIP                   '6           %ADIP
                    c += 1
                    ' Shows ADIP as a share of the whole feed rather than of CP. For example, ADIP
                    ' 10 with CP 20 gives 10 * 0.2 = 2. The ! suffix makes 100 a Single literal.
                    .Cells(Row, c).Value = Fd.ADIP * (Fd.CP / 100.0!)   '%CP=% ADIP
                    c += 1
                    .Cells(Row, c).Value = Fd.NDIP                   '7           %NDIP
                    c += 1
                    ' The same scaling as ADIP: NDIP 30 with CP 20 gives 30 * 0.2 = 6.
                    .Cells(Row, c).Value = Fd.NDIP * (Fd.CP / 100.0!)   '%CP=% NDIP
                    c += 1
                    .Cells(Row, c).Value = Fd.IUN_Ross              '8              IUN
                    c += 1
                    .Cells(Row, c).Value = Fd.Acetic                    '9         Acetic
                    c += 1
                    .Cells(Row, c).Value = Fd.Propionic               '10    Propionic
                    c += 1
                    .Cells(Row, c).Value = Fd.Butyric                     '11       Butyric
                    c += 1
                    .Cells(Row, c).Value = Fd.Lactic                       '12       Lactic
                    c += 1
                    .Cells(Row, c).Value = Fd.OtherOas                 '13   (Other Oas)
                    c += 1
                    .Cells(Row, c).Value = Fd.Sugar                          '14       Sugar
                    c += 1
                    .Cells(Row, c).Value = Fd.Starch                      '15       Starch
                    c += 1
                    .Cells(Row, c).Value = Fd.SolFiber                    '16      SolFiber
                    ' This cell is locked whatever the Locked argument is, so SolFiber cannot be
                    ' edited on this sheet.
                    .Cells(Row, c).Locked = True
                    c += 1
                    .Cells(Row, c).Value = Fd.ADF                            '17         ADF
                    c += 1
                    .Cells(Row, c).Value = Fd.NDF                            '18         NDF
                    c += 1
                    .Cells(Row, c).Value = Fd.CHO_B1_kd              '21    NDF:B1Kd%
                    c += 1
                    .Cells(Row, c).Value = Fd.CHO_B3_kd              '21     B3 kd %
                    c += 1
                    .Cells(Row, c).Value = Fd.uNDF       '22     %NDF000 (uNDF)
                    ' uNDF is locked here as well, independent of the Locked argument.
                    .Cells(Row, c).Locked = True
                    c += 1
                    .Cells(Row, c).Value = Fd.dStarch2         '23 %Strch:2hr k%SBE
                    c += 1
                    .Cells(Row, c).Value = Fd.dStarch7        '23   %Strch:7hr%Dig
                    c += 1
                    .Cells(Row, c).Value = Fd.peNDF       '24           peNDF *5%
                    c += 1
                    .Cells(Row, c).Value = Fd.Lignin        '25           Lignin %
                    c += 1
                    ' Scales Lignin by NDF the same way. For example, Lignin 5 with NDF 40 gives 5
                    ' * 0.4 = 2.
                    .Cells(Row, c).Value = Fd.Lignin * (Fd.NDF / 100.0!)   '%NDF=% NDF000
                    c += 1
                    .Cells(Row, c).Value = Fd.Ash                     '21             Ash
                    c += 1
                    .Cells(Row, c).Value = Fd.EE                  '21     Total Fat %FAT3X
                    c += 1
                    .Cells(Row, c).Value = Fd.TFA_EE          '27      TrueFat %FAuse3X
                    c += 1
                    ' DisplayPerWeight is applied first and its result is passed to DisplayEnergy.
                    ' The nesting order matters if either step is changed.
                    .Cells(Row, c).Value =
                        DisplayEnergy(DisplayPerWeight(Fd.NEl_3X))  '28       NEl Mcal-lb* (No units convertor in this section. It's only Mcal/lb)
                    c += 1
                    .Cells(Row, c).Value = Fd.TSI                          '29            TSI
                    c += 1

                    ' The loop starts one column before FirstCol and runs to the last column of
                    ' the sheet. It therefore also locks any cells to the right of the written
                    ' values and the cell just left of the first one. The same loop closes every
                    ' sheet block below.
                    If Locked = True Then
                        For i = FirstCol - 1 To .Columns.Count - 1
                            .Cells(Row, i).Locked = True
                        Next i
                    End If
                End With

                'Protein Tab
            Case RM.GetString("PRT")
                ' The protein sheet writes seven columns, and the two derived values use the same
                ' CP scaling as Quick View.
                With fpFeeds_Expanded.Sheets(1)

                    c = FirstCol
                    .Cells(Row, c).Value = Fd.CP                              '4           %CP
                    c += 1
                    .Cells(Row, c).Value = Fd.SP                              '4            SP
                    c += 1
                    .Cells(Row, c).Value = Fd.NPN                            '5           %NPN
                    c += 1
                    .Cells(Row, c).Value = Fd.ADIP                           '6           %ADIP
                    c += 1
                    ' For example, ADIP 10 with CP 20 gives 2, as on Quick View.
                    .Cells(Row, c).Value = Fd.ADIP * (Fd.CP / 100.0!)   '%CP=% ADIP
                    c += 1
                    .Cells(Row, c).Value = Fd.NDIP                           '7           %NDIP
                    c += 1
                    .Cells(Row, c).Value = Fd.NDIP * (Fd.CP / 100.0!)   '%CP=% NDIP
                    c += 1

                    If Locked = True Then
                        For i = FirstCol - 1 To .Columns.Count - 1
                            .Cells(Row, i).Locked = True
                        Next i
                    End If
                End With

                'Carb Fib Tab
            Case RM.GetString("CHO")
                ' The carbohydrate sheet writes 15 columns, starting with ADF.
                With fpFeeds_Expanded.Sheets(2)

                    c = FirstCol
                    .Cells(Row, c).Value = Fd.ADF                       '21             ADF
                    c += 1
                    .Cells(Row, c).Value = Fd.NDF                       '18             NDF
                    c += 1
                    .Cells(Row, c).Value = Fd.peNDF                       '24           peNDF *5%
                    c += 1
                    .Cells(Row, c).Value = Fd.Lignin                        '25          Lignin %
                    c += 1
                    .Cells(Row, c).Value = Fd.Lignin_DM                  '25     Lignin %DM *23%
                    ' This is the only place in the method that sets Locked to False, so Lignin_DM
                    ' stays editable even if an earlier call locked it. The loop below still locks
                    ' it again when Locked is True.
                    .Cells(Row, c).Locked = False
                    c += 1
                    .Cells(Row, c).Value = Fd.Ash                           '21             Ash
                    c += 1
                    .Cells(Row, c).Value = Fd.NFC              '         NFC (No longer used)
                    ' NFC is always locked here, so it shows a value but cannot be edited on this
                    ' sheet.
                    .Cells(Row, c).Locked = True
                    c += 1
                    .Cells(Row, c).Value = Fd.Acetic                    '9         Acetic
                    c += 1
                    .Cells(Row, c).Value = Fd.Propionic                    '10    Propionic
                    c += 1
                    .Cells(Row, c).Value = Fd.Butyric                    '11          Butyric
                    c += 1
                    .Cells(Row, c).Value = Fd.Lactic                     '12          Lactic
                    c += 1
                    .Cells(Row, c).Value = Fd.OtherOas              '13  (Other OAs)
                    c += 1
                    .Cells(Row, c).Value = Fd.Sugar                      '14          Sugar
                    c += 1
                    .Cells(Row, c).Value = Fd.Starch                       '15           Strch
                    c += 1
                    .Cells(Row, c).Value = Fd.SolFiber                   '15         SolFib
                    c += 1

                    If Locked = True Then
                        For i = FirstCol - 1 To .Columns.Count - 1
                            .Cells(Row, i).Locked = True
                        Next i
                    End If
                End With

                'Fat Tab
            Case RM.GetString("Fat")
                ' The fat sheet writes 17 columns: EE, TFA_EE and Glycerol, then the fatty acid
                ' values in a fixed order ending with OtherLipid.
                With fpFeeds_Expanded.Sheets(3)

                    c = FirstCol
                    .Cells(Row, c).Value = Fd.EE                         '21        EtherDirEx
                    c += 1
                    .Cells(Row, c).Value = Fd.TFA_EE                    '27           TFA(NEb)
                    c += 1
                    .Cells(Row, c).Value = Fd.Glycerol                               '38        Glycerol
                    c += 1
                    .Cells(Row, c).Value = Fd.C12_0                           '13                C12:0
                    c += 1
                    .Cells(Row, c).Value = Fd.C14_0                           '14                C14:0
                    c += 1
                    .Cells(Row, c).Value = Fd.C16_0                            '15               C16:0
                    c += 1
                    .Cells(Row, c).Value = Fd.C16_1                             '16              C16:1
                    c += 1
                    .Cells(Row, c).Value = Fd.C18_0                             '17              C18:0
                    c += 1
                    .Cells(Row, c).Value = Fd.C18_1_Trans                  '18          C18:1 Trans
                    c += 1
                    .Cells(Row, c).Value = Fd.C18_1_Cis                          '19           C18:1 Cis
                    c += 1
                    .Cells(Row, c).Value = Fd.C18_2                             '20              C18:2
                    c += 1
                    .Cells(Row, c).Value = Fd.C18_3                             '21              C18:3
                    c += 1
                    .Cells(Row, c).Value = Fd.C18_4                              '22              C18:4
                    c += 1
                    .Cells(Row, c).Value = Fd.DHA                                     '23                DHA
                    c += 1
                    .Cells(Row, c).Value = Fd.EPA                                     '24                EPA
                    c += 1
                    .Cells(Row, c).Value = Fd.DPA                                     '25                DPA
                    c += 1
                    .Cells(Row, c).Value = Fd.OtherLipid                           '26        OtherLipid
                    ' OtherLipid is always locked, so this last fat column cannot be edited
                    ' directly.
                    .Cells(Row, c).Locked = True
                    c += 1

                    If Locked = True Then
                        For i = FirstCol - 1 To .Columns.Count - 1
                            .Cells(Row, i).Locked = True
                        Next i
                    End If
                End With

                'AA Tab
            Case RM.GetString("AA")
                ' The amino acid sheet writes 10 columns, from Met to Trp. The values go in as
                ' they are, with no unit change.
                With fpFeeds_Expanded.Sheets(4)

                    c = FirstCol
                    .Cells(Row, c).Value = Fd.Met                      '30    %Amino Acid:Met
                    c += 1
                    .Cells(Row, c).Value = Fd.Lys                     '31     %Amino Acid:Lys
                    c += 1
                    .Cells(Row, c).Value = Fd.Arg                    '32     %Amino Acid:Arg
                    c += 1
                    .Cells(Row, c).Value = Fd.Thr                   '33     %Amino Acid:Thr
                    c += 1
                    .Cells(Row, c).Value = Fd.Leu                   '34     %Amino Acid:Leu
                    c += 1
                    .Cells(Row, c).Value = Fd.Ile                          '35             Ile
                    c += 1
                    .Cells(Row, c).Value = Fd.Val                         '36            Val
                    c += 1
                    .Cells(Row, c).Value = Fd.His                         '37            His
                    c += 1
                    .Cells(Row, c).Value = Fd.Phe                         '38            Phe
                    c += 1
                    .Cells(Row, c).Value = Fd.Trp                         '39            Trp
                    c += 1

                    If Locked = True Then
                        For i = FirstCol - 1 To .Columns.Count - 1
                            .Cells(Row, i).Locked = True
                        Next i
                    End If
                End With

                'Macro Tab
            Case RM.GetString("Macro Min.")
                ' Seven macro-mineral values are written as stored, with no unit change.
                With fpFeeds_Expanded.Sheets(5)

                    c = FirstCol
                    .Cells(Row, c).Value = Fd.Ca        '40           %MacMin:Ca
                    c += 1
                    .Cells(Row, c).Value = Fd.P                 '41          %MacMin:P
                    c += 1
                    .Cells(Row, c).Value = Fd.Mg        '42              %MacMin:Mg
                    c += 1
                    .Cells(Row, c).Value = Fd.K            '43             %MacMin:K
                    c += 1
                    .Cells(Row, c).Value = Fd.S            '44             %MacMin:S
                    c += 1
                    .Cells(Row, c).Value = Fd.Na           '45          %MacMin:Na
                    c += 1
                    .Cells(Row, c).Value = Fd.Cl           '46          %MacMin:Cl
                    c += 1

                    If Locked = True Then
                        For i = FirstCol - 1 To .Columns.Count - 1
                            .Cells(Row, i).Locked = True
                        Next i
                    End If
                End With

                'Micro Tab
            Case RM.GetString("Micro Min.")
                ' Seven micro-mineral values are written as stored, with no unit change.
                With fpFeeds_Expanded.Sheets(6)

                    c = FirstCol
                    .Cells(Row, c).Value = Fd.Fe         '41            %MicMin:Fe
                    c += 1
                    .Cells(Row, c).Value = Fd.Zn        '42             %MicMin:Zn
                    c += 1
                    .Cells(Row, c).Value = Fd.Cu              '43                Cu
                    c += 1
                    .Cells(Row, c).Value = Fd.Mn           '44          %MicMin:Mn
                    c += 1
                    .Cells(Row, c).Value = Fd.Se            '45           %MicMin:Se
                    c += 1
                    .Cells(Row, c).Value = Fd.Co           '46          %MicMin:Co
                    c += 1
                    .Cells(Row, c).Value = Fd.I             '47             %MicMin:I
                    c += 1

                    If Locked = True Then
                        For i = FirstCol - 1 To .Columns.Count - 1
                            .Cells(Row, i).Locked = True
                        Next i
                    End If
                End With

                'Vits Tab
            Case RM.GetString("VIT")
                ' Only the three vitamin values pass through DisplayPerWeight. Their
                ' bioavailability values on the BioAvails sheet are written as stored.
                With fpFeeds_Expanded.Sheets(7)

                    c = FirstCol
                    ' The per-weight conversion is applied before the value is written, so the
                    ' cell holds the displayed figure, not the stored one.
                    .Cells(Row, c).Value _
                        = DisplayPerWeight(Fd.VitA)      '48          VitA iu        42.247124 VitA ius/gr
                    c += 1
                    .Cells(Row, c).Value = DisplayPerWeight(Fd.VitD)  '49  vitD iu g/dMB  42.247124 vitD ius/gr
                    c += 1
                    .Cells(Row, c).Value = DisplayPerWeight(Fd.VitE)  '50  vitE
                    c += 1

                    If Locked = True Then
                        For i = FirstCol - 1 To .Columns.Count - 1
                            .Cells(Row, i).Locked = True
                        Next i
                    End If
                End With

                'Rates Tab
            Case RM.GetString("Rates")
                ' The rates sheet writes 13 columns: eight CHO rates, then five protein rates.
                ' Each cell is given Decimal2Cell, so these columns always show two decimals,
                ' whatever the feed's group format.
                With fpFeeds_Expanded.Sheets(8)

                    c = FirstCol
                    ' The cell type is set after the value on each of these cells. The order does
                    ' not change what is stored, only how the cell shows it.
                    .Cells(Row, c).Value = Fd.CHO_A1_kd
                    .Cells(Row, c).CellType = Decimal2Cell
                    c += 1
                    .Cells(Row, c).Value = Fd.CHO_A2_kd
                    .Cells(Row, c).CellType = Decimal2Cell
                    c += 1
                    .Cells(Row, c).Value = Fd.CHO_A3_kd
                    .Cells(Row, c).CellType = Decimal2Cell
                    c += 1
                    .Cells(Row, c).Value = Fd.CHO_A4_kd
                    .Cells(Row, c).CellType = Decimal2Cell
                    c += 1
                    .Cells(Row, c).Value = Fd.CHO_B1_kd
                    .Cells(Row, c).CellType = Decimal2Cell
                    c += 1
                    .Cells(Row, c).Value = Fd.CHO_B2_kd
                    .Cells(Row, c).CellType = Decimal2Cell
                    c += 1
                    .Cells(Row, c).Value = Fd.CHO_B3_kd
                    .Cells(Row, c).CellType = Decimal2Cell
                    c += 1
                    .Cells(Row, c).Value = Fd.CHO_C_kd
                    .Cells(Row, c).CellType = Decimal2Cell
                    c += 1

                    ' The protein rates follow straight after the last CHO rate, in the column c
                    ' reached after CHO_C_kd.
                    .Cells(Row, c).Value = Fd.Prot_A_kd
                    .Cells(Row, c).CellType = Decimal2Cell
                    c += 1
                    .Cells(Row, c).Value = Fd.Prot_B1_kd
                    .Cells(Row, c).CellType = Decimal2Cell
                    c += 1
                    .Cells(Row, c).Value = Fd.Prot_B2_kd
                    .Cells(Row, c).CellType = Decimal2Cell
                    c += 1
                    .Cells(Row, c).Value = Fd.Prot_B3_kd
                    .Cells(Row, c).CellType = Decimal2Cell
                    c += 1
                    .Cells(Row, c).Value = Fd.Prot_C_kd
                    .Cells(Row, c).CellType = Decimal2Cell
                    c += 1


                    ' Because the lock loop runs after the cell types are set, locking does not
                    ' remove the two-decimal format.
                    If Locked = True Then
                        For i = FirstCol - 1 To .Columns.Count - 1
                            .Cells(Row, i).Locked = True
                        Next i
                    End If
                End With

                'IDs CHO/PRT Tab
            Case RM.GetString("IDs - CHO & PRT")
                ' The IDs sheet writes 13 columns in the same order as the Rates sheet, eight CHO
                ' values then five protein values. The values are written as stored, with no cell
                ' type set.
                With fpFeeds_Expanded.Sheets(9)

                    c = FirstCol
                    .Cells(Row, c).Value = Fd.CHO_A1_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.CHO_A2_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.CHO_A3_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.CHO_A4_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.CHO_B1_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.CHO_B2_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.CHO_B3_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.CHO_C_ID
                    c += 1

                    .Cells(Row, c).Value = Fd.Prot_A_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.Prot_B1_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.Prot_B2_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.Prot_B3_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.Prot_C_ID
                    c += 1

                    If Locked = True Then
                        For i = FirstCol - 1 To .Columns.Count - 1
                            .Cells(Row, i).Locked = True
                        Next i
                    End If
                End With

                'IDs FAs Tab
            Case RM.GetString("IDs - FAs")
                ' The fatty acid IDs sheet writes Fat_ID first, then 14 per-acid values in the
                ' same order as the acids on the Fat sheet.
                With fpFeeds_Expanded.Sheets(10)

                    c = FirstCol
                    ' Fat_ID is always locked, so only the per-acid columns to its right can be
                    ' edited when Locked is False.
                    .Cells(Row, c).Value = Fd.Fat_ID
                    .Cells(Row, c).Locked = True
                    c += 1
                    .Cells(Row, c).Value = Fd.C12_0_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.C14_0_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.C16_0_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.C16_1_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.C18_0_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.C18_1_Trans_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.C18_1_Cis_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.C18_2_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.C18_3_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.C18_4_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.DHA_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.EPA_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.DPA_ID
                    c += 1
                    .Cells(Row, c).Value = Fd.OtherLipid_ID
                    c += 1

                    If Locked = True Then
                        For i = FirstCol - 1 To .Columns.Count - 1
                            .Cells(Row, i).Locked = True
                        Next i
                    End If
                End With

                'Additives Tab
            Case RM.GetString("Additives")
                ' The additives sheet writes 14 columns, from Monensin to Flavor. The values are
                ' written as stored, with no unit or format change.
                With fpFeeds_Expanded.Sheets(11)

                    c = FirstCol
                    .Cells(Row, c).Value = Fd.Monensin        '162               Monensin
                    c += 1
                    .Cells(Row, c).Value = Fd.Lasalocid      '163              Lasalocid
                    c += 1
                    .Cells(Row, c).Value = Fd.Decoquinate       '164              Decoquinate
                    c += 1
                    .Cells(Row, c).Value = Fd.Yeast                   '165             Yeast
                    c += 1
                    .Cells(Row, c).Value = Fd.Beta_Agonist       '166       B-Adrenaagonist
                    c += 1
                    .Cells(Row, c).Value = Fd.Virginiamycin       '167      Virginiamycin
                    c += 1
                    .Cells(Row, c).Value = Fd.Aureomycin            '168        Chlortet/Aur
                    c += 1
                    .Cells(Row, c).Value = Fd.Chlortetracycline      '169       Chlortetrac
                    c += 1
                    .Cells(Row, c).Value = Fd.Oxytetracycline       '170      Oxytetracycl
                    c += 1
                    .Cells(Row, c).Value = Fd.Salinomycin              '171       Salinomycin
                    c += 1
                    .Cells(Row, c).Value = Fd.Zinc_Bacitracin          '172    Zinc Bacitrac
                    c += 1
                    .Cells(Row, c).Value = Fd.Enzymes                          '172         Enzymes
                    c += 1
                    .Cells(Row, c).Value = Fd.Toxin_Binders              '172     Toxin Binders
                    c += 1
                    .Cells(Row, c).Value = Fd.Flavor                            '175             Flavor
                    c += 1

                    If Locked = True Then
                        For i = FirstCol - 1 To .Columns.Count - 1
                            .Cells(Row, i).Locked = True
                        Next i
                    End If
                End With

                'Bioavails Tab
            Case RM.GetString("BioAvails")
                ' The BioAvails sheet writes 17 columns: seven macro minerals, seven micro
                ' minerals, then the three vitamins. This is the same order as the mineral and
                ' vitamin sheets.
                With fpFeeds_Expanded.Sheets(12)

                    c = FirstCol
                    .Cells(Row, c).Value = Fd.Ca_BioAvail       '177           Ca_BioAvail
                    c += 1
                    .Cells(Row, c).Value = Fd.P_BioAvail        '178            P_BioAvail
                    c += 1
                    .Cells(Row, c).Value = Fd.Mg_BioAvail      '179           Mg_BioAvail
                    c += 1
                    .Cells(Row, c).Value = Fd.K_BioAvail          '180            K_BioAvail
                    c += 1
                    .Cells(Row, c).Value = Fd.S_BioAvail         '181            S_BioAvail
                    c += 1
                    .Cells(Row, c).Value = Fd.Na_BioAvail      '182            Na_BioAvail
                    c += 1
                    .Cells(Row, c).Value = Fd.Cl_BioAvail      '184            Cl_BioAvail
                    c += 1
                    .Cells(Row, c).Value = Fd.Fe_BioAvail      '185            Fe_BioAvail
                    c += 1
                    .Cells(Row, c).Value = Fd.Zn_BioAvail     '186            Zn_BioAvail
                    c += 1
                    .Cells(Row, c).Value = Fd.Cu_BioAvail      '187             Cu_BioAvail
                    c += 1
                    .Cells(Row, c).Value = Fd.Mn_BioAvail       '                          Mn
                    c += 1
                    .Cells(Row, c).Value = Fd.Se_BioAvail       '189            se_bioavail
                    c += 1
                    .Cells(Row, c).Value = Fd.Co_BioAvail      '190           Co_BioAvail
                    c += 1
                    .Cells(Row, c).Value = Fd.I_BioAvail       '191           I_BioAvail
                    c += 1
                    .Cells(Row, c).Value = Fd.VitA_BioAvail  '192         VitA_BioAvail
                    c += 1
                    .Cells(Row, c).Value = Fd.VitD_BioAvail  '193          VitD_BioAvail
                    c += 1
                    .Cells(Row, c).Value = Fd.VitE_BioAvail    '194           VitE_BioAvail
                    c += 1

                    If Locked = True Then
                        For i = FirstCol - 1 To .Columns.Count - 1
                            .Cells(Row, i).Locked = True
                        Next i
                    End If
                End With

                'Tabular Values Tab
            Case RM.GetString("Tabular Values")
                ' The tabular values sheet writes seven columns. Four of them are derived from
                ' Inputted_RUP and CP.
                With fpFeeds_Expanded.Sheets(13)

                    c = FirstCol
                    ' Inputted_RUP is written as it is stored. The next three columns are derived
                    ' from it and from CP.
                    .Cells(Row, c).Value = Fd.Inputted_RUP             '195          Inputted_RUP
                    c += 1
                    ' Shows RUP as a percent of CP. For example, Inputted_RUP 8 with CP 20 gives 8
                    ' / 0.2 = 40. A CP of zero shows 0.
                    .Cells(Row, c).Value = If(Fd.CP <> 0, Fd.Inputted_RUP / (Fd.CP / 100.0!), 0)
                    c += 1
                    ' The remainder of CP after RUP. For example, CP 20 and Inputted_RUP 8 give
                    ' 12.
                    .Cells(Row, c).Value = Fd.CP - Fd.Inputted_RUP   '196   Inputted_RDP
                    c += 1
                    ' This is the complement of the previous column: with RUP at 40 percent of CP,
                    ' this cell shows 100 - 40 = 60.
                    .Cells(Row, c).Value = 100.0! - If(Fd.CP <> 0, Fd.Inputted_RUP / (Fd.CP / 100.0!), 0)
                    c += 1
                    ' Both Inputted energy values go through DisplayPerWeight and then
                    ' DisplayEnergy, in the same order as the NEl column on Quick View.
                    .Cells(Row, c).Value = DisplayEnergy(DisplayPerWeight(Fd.Inputted_NEg))   '197 Inputted_NEg(No units convertor in this section. It's only Mcal/lb)
                    c += 1
                    .Cells(Row, c).Value = DisplayEnergy(DisplayPerWeight(Fd.Inputted_NEm))  '198 Inputted_NEm(No units convertor in this section. It's only Mcal/lb)
                    c += 1
                    .Cells(Row, c).Value = Fd.Inputted_TDN              '200         Inputted_TDN
                    c += 1

                    If Locked = True Then
                        For i = FirstCol - 1 To .Columns.Count - 1
                            .Cells(Row, i).Locked = True
                        Next i
                    End If
                End With

                'Mycotoxin Tab
            Case RM.GetString("Mycotoxins")
                ' The mycotoxin sheet writes 18 columns, from Aflatoxin_B1 to Citrinin, each as
                ' stored.
                With fpFeeds_Expanded.Sheets(14)

                    c = FirstCol
                    .Cells(Row, c).Value = Fd.Aflatoxin_B1                      '201 Aflatoxin B1 (Ppb)
                    c += 1
                    .Cells(Row, c).Value = Fd.Aflatoxin_B2                     '202     Aflatoxin B2
                    c += 1
                    .Cells(Row, c).Value = Fd.Aflatoxin_G1                        '203     Aflatoxin G1
                    c += 1
                    .Cells(Row, c).Value = Fd.Aflatoxin_G2                     '204     Aflatoxin G2
                    c += 1
                    .Cells(Row, c).Value = Fd.Vomitoxin                              '205       Vomitoxin
                    c += 1
                    .Cells(Row, c).Value = Fd.DON_3_Acetyl                     '206      DON_3_Acetyl
                    c += 1
                    .Cells(Row, c).Value = Fd.DON_15_Acetyl               '207       DON_15_Acetyl
                    c += 1
                    .Cells(Row, c).Value = Fd.Zearalenone                            '208  Zearalenone
                    c += 1
                    .Cells(Row, c).Value = Fd.Ochratoxin                              '209      Ochratoxin
                    c += 1
                    .Cells(Row, c).Value = Fd.T2                                          '210             T2
                    c += 1
                    .Cells(Row, c).Value = Fd.Fumonisin_B1                   '211     Fumonisin B1
                    c += 1
                    .Cells(Row, c).Value = Fd.Fumonisin_B2                   '212     Fumonisin B2
                    c += 1
                    .Cells(Row, c).Value = Fd.Fumonisin_B3               '213 Fumonisin_B3 (extra)
                    c += 1
                    .Cells(Row, c).Value = Fd.Mold                                       '214             Mold
                    c += 1
                    .Cells(Row, c).Value = Fd.Ergot                                       '215             Ergot
                    c += 1
                    .Cells(Row, c).Value = Fd.Slaframine                              '216       Slaframine
                    c += 1
                    .Cells(Row, c).Value = Fd.Patulin                                     '217            Patulin
                    c += 1
                    .Cells(Row, c).Value = Fd.Citrinin                                    '218            Citrinin
                    c += 1

                    If Locked = True Then
                        For i = FirstCol - 1 To .Columns.Count - 1
                            .Cells(Row, i).Locked = True
                        Next i
                    End If
                End With

                'Other Tab
            Case RM.GetString("Other")
                ' The last value comes from Fd.Gosypol, spelled as the property is named on
                ' clsFeed.
                With fpFeeds_Expanded.Sheets(15)

                    c = FirstCol
                    .Cells(Row, c).Value = Fd.Urea
                    c += 1
                    .Cells(Row, c).Value = Fd.Vegetable_Fat
                    c += 1
                    .Cells(Row, c).Value = Fd.Animal_Protein
                    c += 1
                    .Cells(Row, c).Value = Fd.Salt
                    c += 1
                    .Cells(Row, c).Value = Fd.Gosypol
                    c += 1

                    If Locked = True Then
                        For i = FirstCol - 1 To .Columns.Count - 1
                            .Cells(Row, i).Locked = True
                        Next i
                    End If
                End With

                'Optimizer Defaults Tab
            Case RM.GetString("Opt. Defaults")
                ' Twelve optimizer limits, as Min then Max for each of six groups. Each passes
                ' through DisplayWeight and takes curStyle, so the number of decimals follows the
                ' feed's group. For example, a "Forage" feed with ForagesDecimalStr "0.0" shows
                ' all twelve cells with Decimal1Cell.
                With fpFeeds_Expanded.Sheets(16)

                    c = FirstCol
                    ' The value is set before the cell type. This is the same pattern as the Rates
                    ' sheet, but the format here comes from settings instead of being fixed.
                    .Cells(Row, c).Value = DisplayWeight(Fd.LDC_Opt_Min)   '192                 LDC Min
                    .Cells(Row, c).CellType = curStyle
                    c += 1
                    .Cells(Row, c).Value = DisplayWeight(Fd.LDC_Opt_Max)   '193                 LDC Max
                    .Cells(Row, c).CellType = curStyle

                    c += 1
                    .Cells(Row, c).Value = DisplayWeight(Fd.LBC_Opt_Min)       '194                 LBC Min
                    .Cells(Row, c).CellType = curStyle
                    c += 1
                    .Cells(Row, c).Value = DisplayWeight(Fd.LBC_Opt_Max)     '195               LBC Max
                    .Cells(Row, c).CellType = curStyle

                    c += 1
                    .Cells(Row, c).Value = DisplayWeight(Fd.DC_Opt_Min)        '196                 DC Min
                    .Cells(Row, c).CellType = curStyle
                    c += 1
                    .Cells(Row, c).Value = DisplayWeight(Fd.DC_Opt_Max)       '197               DC Max
                    .Cells(Row, c).CellType = curStyle

                    c += 1
                    .Cells(Row, c).Value = DisplayWeight(Fd.RH_Opt_Min)       '197                 RH Min
                    .Cells(Row, c).CellType = curStyle
                    c += 1
                    .Cells(Row, c).Value = DisplayWeight(Fd.RH_Opt_Max)       '197                 RH Max
                    .Cells(Row, c).CellType = curStyle

                    c += 1
                    .Cells(Row, c).Value = DisplayWeight(Fd.GF_Opt_Min)       '197                 GF Min
                    .Cells(Row, c).CellType = curStyle
                    c += 1
                    .Cells(Row, c).Value = DisplayWeight(Fd.GF_Opt_Max)       '197                 GF Max
                    .Cells(Row, c).CellType = curStyle

                    c += 1
                    .Cells(Row, c).Value = DisplayWeight(Fd.DP_Opt_Min)       '197                 DP Min
                    .Cells(Row, c).CellType = curStyle
                    c += 1
                    .Cells(Row, c).Value = DisplayWeight(Fd.DP_Opt_Max)       '197                 DP Max
                    .Cells(Row, c).CellType = curStyle
                    c += 1

                    If Locked = True Then
                        For i = FirstCol - 1 To .Columns.Count - 1
                            .Cells(Row, i).Locked = True
                        Next i
                    End If
                End With

                'Default Amount Tab
            Case RM.GetString("Default Amounts")
                ' Six default amounts, in the same group order as the optimizer limits. Each
                ' passes through DisplayWeight and takes the feed's group cell type.
                With fpFeeds_Expanded.Sheets(17)

                    c = FirstCol
                    .Cells(Row, c).Value = DisplayWeight(Fd.LDC_DefaultAmt)    '198              LDC_DefaultAmt
                    .Cells(Row, c).CellType = curStyle
                    c += 1
                    .Cells(Row, c).Value = DisplayWeight(Fd.LBC_DefaultAmt)     '199                 LBC_DefaultAmt
                    .Cells(Row, c).CellType = curStyle
                    c += 1
                    .Cells(Row, c).Value = DisplayWeight(Fd.DC_DefaultAmt)     '199                 DC_DefaultAmt
                    .Cells(Row, c).CellType = curStyle
                    c += 1
                    .Cells(Row, c).Value = DisplayWeight(Fd.RH_DefaultAmt)    '199                 RH_DefaultAmt
                    .Cells(Row, c).CellType = curStyle
                    c += 1
                    .Cells(Row, c).Value = DisplayWeight(Fd.GF_DefaultAmt)    '199                 GF_DefaultAmt
                    .Cells(Row, c).CellType = curStyle
                    c += 1
                    .Cells(Row, c).Value = DisplayWeight(Fd.DP_DefaultAmt)    '199                 DP_DefaultAmt
                    .Cells(Row, c).CellType = curStyle
                    c += 1
                    ' Locking runs last, after the values and cell types are set, as on every
                    ' other sheet.
                    If Locked = True Then
                        For i = FirstCol - 1 To .Columns.Count - 1
                            .Cells(Row, i).Locked = True
                        Next i
                    End If
                End With
        End Select
    End Sub

End Class
