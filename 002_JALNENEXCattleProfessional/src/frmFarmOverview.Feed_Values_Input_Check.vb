' Validates and applies one edited cell of the feed grid `fpData`. It dispatches on the row's Tag
' to update dependent rows, such as protein fractions, lignin, starch digestion and working price,
' and then writes the result into the feed object `Fd` or, for a mix held in `Comp`, into the
' price actions. The caller must have stored the cell's prior value in `holdVal` before the edit.
' The method reads the shared state `curCP`, `curNDF`, `curValues` and `FeedID`, and it sets
' `Feed_Renamed`, `Feed_Price_Changed`, `Feed_Edited` and `EditsMade` for later use. It returns
' "OK", "EXIT" or "CANCEL", or else a message string: a min/max validation message or an exception
' message.
Imports JALNENEX.Cattle.Professional.mod_Animal_Group_Based_Functions
Imports JALNENEX.Cattle.Professional.mod_Biological_Functions
Imports JALNENEX.Cattle.Professional.mod_Document_Input_Output
Imports JALNENEX.Cattle.Professional.mod_Financial_Functions
Imports JALNENEX.Cattle.Professional.mod_Language_Translation
Imports JALNENEX.Cattle.Professional.mod_Legacy_Functions
Imports JALNENEX.Cattle.Professional.mod_Macro_Lot_Functions
Imports JALNENEX.Cattle.Professional.mod_Misc_Functions
Imports JALNENEX.Cattle.Professional.mod_Nutrient_Requirement_Functions
Imports JALNENEX.Cattle.Professional.mod_Tractor_Functions
Imports JALNENEX.Cattle.Professional.mod_v_6_5_Rate_Calculations
Imports JALNENEX.Cattle_Class_Library
Imports DevComponents.DotNetBar
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports GrapeCity.Spreadsheet.Data

Partial Public Class frmFarmOverview
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' FFCell supplies only the row and column indices; every value is then read back from the
    ''' active sheet, so the cell must belong to fpData's active sheet.
    ''' </summary>
    Public Function Feed_Values_Input_Check(FFCell As FarPoint.Win.Spread.Cell) As String
        'Confirm that the value entered fell in the bounds stated.
        Dim r, s, x, y As String
        Dim LastValueDialed As Single

        Dim ReturnString As String

        Dim Ffr As Integer = FFCell.Row.Index
        Dim FFc As Integer = FFCell.Column.Index

        ' Get_Feed_ID_Factors fills r, s, x and y from FeedID; s is later compared with UserID to
        ' allow renaming, and all four are passed unchanged to Action__Edit_Feed for mix prices.
        Call Get_Feed_ID_Factors(FeedID, r, s, x, y)

        ' The row Tag names the field the row holds; the Select below dispatches on it, and
        ' several cases reassign TagValue so the final write stores a different field than the one
        ' typed in.
        Dim TagValue As String = fpData.ActiveSheet.Rows(Ffr).Tag
        Dim CellValue = fpData.ActiveSheet.Cells(Ffr, FFc).Value
        ' CellValue2 keeps the pre-edit value so the change test after the Select can tell whether
        ' the feed really changed; the Lignin_DM case rescales it into the same units as
        ' CellValue.
        Dim CellValue2 = holdVal

        ' The guard chain runs in order: no held value or an unchanged number returns OK, column 0
        ' or a blank cell returns EXIT, and a negative number in the Feeds view returns CANCEL,
        ' all before anything is written.
        If holdVal Is Nothing Then
            'Nothing changed
            ReturnString = "OK"
        ElseIf FFc = 0 Then
            'We should not be editing this
            ReturnString = "EXIT"
        ElseIf (CellValue Is Nothing) Or Trim(CellValue) = "" Then
            'We have nothing to check
            ReturnString = "EXIT"
        ElseIf IsNumeric(CellValue) And IsNumeric(holdVal) AndAlso CSng(CellValue) = CSng(holdVal) Then
            'Nothing changed
            ReturnString = "OK"
        ElseIf curValues = "Feeds" AndAlso IsNumeric(CellValue) AndAlso CSng(CellValue) < 0 Then
            ' Negative entries are refused only when curValues is "Feeds"; other views let
            ' negatives through, which the mix Working Price branch relies on to switch back to
            ' computed pricing.
            ReturnString = "CANCEL"
        Else
            ' Non-numeric text is converted with CultureNeutralVal, and the held value is
            ' converted the same way so both sides of the later change comparison use one parsing.
            If Not IsNumeric(CellValue) Then
                CellValue = CultureNeutralVal(CellValue)
                CellValue2 = CultureNeutralVal(CellValue2)
            End If

            Select Case TagValue
                Case "Feed Name"
                    ' Renaming is allowed only when the feed's s factor equals UserID; any other
                    ' feed gets a message and CANCEL.
                    If s = UserID Then
                        If Not IsValidFeedName(CellValue, False) Then
                            MsgBox(RM.GetString("InvalidCharactersUsed") & vbCrLf & vbCrLf & RM.GetString("Please select another."), MsgBoxStyle.Information, RM.GetString("Invalid Feed Name"))
                            ReturnString = "CANCEL"
                            Return ReturnString
                        Else
                            ' The new name is only recorded in Feed_Renamed and newName, because
                            ' the final write skips the "Feed Name" tag and the rename is applied
                            ' elsewhere from these fields.
                            Feed_Renamed = True
                            newName = Trim(CellValue)
                            Application.DoEvents()
                        End If
                    Else
                        MsgBox(RM.GetString("This feed is locked and cannot be renamed."), MsgBoxStyle.Information, RM.GetString("Cannot Rename Feed"))
                        ReturnString = "CANCEL"
                        Return ReturnString
                    End If
                Case "Working Price"
                    ' The entered price is normalised through RetrievePerTon before being recorded
                    ' in newPrice, and the same converted value is what later goes to Fd.
                    CellValue = RetrievePerTon(CellValue)
                    Feed_Price_Changed = True
                    newPrice = CellValue
                    ' Only the first row tagged "Price Last Update Date" is stamped with today's
                    ' date, in column 1, the value column.
                    For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                        If fpData.ActiveSheet.Rows(rx).Tag = "Price Last Update Date" Then
                            fpData.ActiveSheet.Cells(rx, 1).Value = Now.Date
                            Exit For
                        End If
                    Next

                ' A blank Lab entry leaves the sample and submission rows untouched; any other
                ' entry unlocks them for input.
                Case "Lab"
                    If CStr(CellValue) = "" Then Exit Select
                    For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                        If fpData.ActiveSheet.Rows(rx).Tag = "LabSampleID" Then
                            fpData.ActiveSheet.Cells(rx, 1).Locked = False
                            ' The translated N/A placeholder is cleared so the user types into an
                            ' empty sample ID cell instead of editing the placeholder text.
                            If fpData.ActiveSheet.Cells(rx, 1).Text = RM.GetString("N/A") Then
                                fpData.ActiveSheet.Cells(rx, 1).Text = ""
                            End If
                        ElseIf fpData.ActiveSheet.Rows(rx).Tag = "LabSubmissionDate" Then
                            ' The submission date cell becomes a short-date cell capped at the
                            ' current time, so a future date cannot be picked.
                            Dim ssDateCell As New DateTimeCellType
                            ssDateCell.DateTimeFormat = DateTimeFormat.ShortDate

                            ssDateCell.MaximumDate = Now
                            ' Only a cell still showing N/A is converted, defaulted to today and
                            ' saved to Fd; an existing submission date is left as it is.
                            If fpData.ActiveSheet.Cells(rx, 1).Text = RM.GetString("N/A") Then
                                fpData.ActiveSheet.Cells(rx, 1).CellType = ssDateCell
                                fpData.ActiveSheet.Cells(rx, 1).Locked = False

                                fpData.ActiveSheet.Cells(rx, 1).Value = CDate(Now.ToShortDateString)
                                Me.Fd.Edit_Feed_Value("LabSubmissionDate", Now.ToShortDateString, "", #1/1/1900#)
                            End If
                        End If
                    Next
                Case "CP"
                    'Determine ADIP and NDIP percent of CP values
                    'determine RUP values
                    curCP = CellValue
                    ' The three companion values start at -1 as a not-found marker; the scan stops
                    ' once all three have been read as zero or more.
                    Dim PropCP As Single = CellValue
                    Dim PctADIP_CP As Single = -1
                    Dim PctNDIP_CP As Single = -1
                    Dim RUP As Single = -1

                    Dim dupCtr As Integer

                    For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                        If fpData.ActiveSheet.Rows(rx).Tag = "ADIP (%CP)" Then
                            PctADIP_CP = CSng(fpData.ActiveSheet.Cells(rx, FFc).Value)
                        End If
                        If fpData.ActiveSheet.Rows(rx).Tag = "NDIP (%CP)" Then
                            PctNDIP_CP = CSng(fpData.ActiveSheet.Cells(rx, FFc).Value)
                        End If

                        If fpData.ActiveSheet.Rows(rx).Tag = "RUP" Then
                            RUP = CSng(fpData.ActiveSheet.Cells(rx, FFc).Value)
                        End If
                        If fpData.ActiveSheet.Rows(rx).Tag = "RUP" Then
                            RUP = CSng(fpData.ActiveSheet.Cells(rx, FFc).Value)
                        End If
                        If PctADIP_CP >= 0 And PctNDIP_CP >= 0 And RUP >= 0 Then
                            Exit For
                        End If
                    Next

                    dupCtr = 0
                    For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                        If fpData.ActiveSheet.Rows(rx).Tag = "ADIP (%DM)" Then
                            ' Derived rows are rescaled from the new CP. For example, CP 20, ADIP
                            ' (%CP) 10 and RUP 8 give ADIP (%DM) 2, RDP 12, RUP_CP 40 and RDP_CP
                            ' 60.
                            fpData.ActiveSheet.Cells(rx, FFc).Value = PctADIP_CP * (PropCP / 100)
                            dupCtr = dupCtr + 1
                        End If
                        If fpData.ActiveSheet.Rows(rx).Tag = "NDIP (%DM)" Then
                            fpData.ActiveSheet.Cells(rx, FFc).Value = PctNDIP_CP * (PropCP / 100)
                            dupCtr = dupCtr + 1
                        End If
                        If fpData.ActiveSheet.Rows(rx).Tag = "RDP" Then
                            fpData.ActiveSheet.Cells(rx, FFc).Value = PropCP - RUP
                            dupCtr = dupCtr + 1
                        End If
                        If fpData.ActiveSheet.Rows(rx).Tag = "RUP_CP" Then
                            fpData.ActiveSheet.Cells(rx, FFc).Value = RUP / (PropCP / 100)
                            dupCtr = dupCtr + 1
                        End If
                        If fpData.ActiveSheet.Rows(rx).Tag = "RDP_CP" Then
                            fpData.ActiveSheet.Cells(rx, FFc).Value = 100 - RUP / (PropCP / 100)
                            dupCtr = dupCtr + 1
                        End If
                        ' The scan stops as soon as all five derived rows have been written.
                        If dupCtr = 5 Then Exit For
                    Next

                Case "SP"
                    'get npn_CP value; determine CP values; determine NPN values and cumulative Feed NPN values;
                    'set the current feed NPN to "value"*PropValue(NPN/CP)/100
                    curSP = CellValue
                    Dim curPctSP As Single = CellValue
                    Dim PctNPN_CP As Single = -1

                    ' The value in the row tagged "NPN" is read and then scaled by the new SP; for
                    ' example, NPN 50 and SP 30 put 15 in NPN_CP.
                    For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                        If fpData.ActiveSheet.Rows(rx).Tag = "NPN" Then
                            PctNPN_CP = CSng(fpData.ActiveSheet.Cells(rx, FFc).Value)
                            Exit For
                        End If
                    Next

                    For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                        If fpData.ActiveSheet.Rows(rx).Tag = "NPN_CP" Then
                            fpData.ActiveSheet.Cells(rx, FFc).Value = PctNPN_CP * curPctSP / 100
                        End If
                    Next

                Case "NPN"
                    'compute the value that corresponds to the "OLD value"*new NPN percentage
                    Dim curPctNPN As Single = CellValue
                    Dim PctNPN_CP As Single = -1

                    For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                        If fpData.ActiveSheet.Rows(rx).Tag = "SP" Then
                            PctNPN_CP = CSng(fpData.ActiveSheet.Cells(rx, FFc).Value)
                            Exit For
                        End If
                    Next
                    'Change only the parenthetical value
                    For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                        If fpData.ActiveSheet.Rows(rx).Tag = "NPN_CP" Then
                            fpData.ActiveSheet.Cells(rx, FFc).Value = curPctNPN * PctNPN_CP / 100
                        End If
                    Next

                Case "NPN_CP"
                    'compute the value that corresponds to the "OLD value"*new NPN percentage
                    Dim curPctNPN_CP As Single = CellValue
                    Dim NPN_old As Single = -1
                    Dim SP_old As Single

                    For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                        If fpData.ActiveSheet.Rows(rx).Tag = "SP" Then
                            NPN_old = CSng(fpData.ActiveSheet.Cells(rx, FFc).Value)
                            Exit For
                        End If
                    Next

                    'Change only the parenthetical value
                    SP_old = curPctNPN_CP / (NPN_old / 100)
                    For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                        If fpData.ActiveSheet.Rows(rx).Tag = "NPN" Then
                            fpData.ActiveSheet.Cells(rx, FFc).Value = SP_old
                            Exit For
                        End If
                    Next
                    Me.Fd.Edit_Feed_Value("NPN", SP_old, "", #1/1/1900#)
                Case "NDF"
                    'get NDFD value; determine LIGNIN(DM) value; adjust lignin value
                    curNDF = CellValue
                    ' Lignin is held as a percent of NDF, so the dry-matter row is Lignin times
                    ' NDF/100; for example, Lignin 5 with NDF 40 gives Lignin_DM 2.
                    Dim curPctNDF As Single = CellValue
                    Dim PctLignin As Single = -1

                    For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                        If fpData.ActiveSheet.Rows(rx).Tag = "Lignin" Then
                            PctLignin = CSng(fpData.ActiveSheet.Cells(rx, FFc).Value)
                            Exit For
                        End If
                    Next

                    For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                        If fpData.ActiveSheet.Rows(rx).Tag = "Lignin_DM" Then
                            fpData.ActiveSheet.Cells(rx, FFc).Value = PctLignin * (curPctNDF / 100)
                            Exit For
                        End If

                    Next

                ' This case and its %DM partner depend on the %DM row sitting directly below the
                ' %CP row, because the companion is addressed by offset rather than by tag; for
                ' example, 10 with curCP 20 writes 2 below.
                Case "ADIP (%CP)"
                    'get PROTEIN VALUE; determine ADIP VALUE; adjust ADIP VALUE
                    Dim acRow As Integer = Ffr + 1
                    Dim tempADIP_In_CP As Single = (CSng(CellValue) * (curCP / 100))

                    fpData.ActiveSheet.Cells(acRow, FFc).Value = tempADIP_In_CP

                ' A %DM entry is converted back to %CP and written to the row above, and TagValue
                ' is switched so Fd stores the %CP figure; for example, 2 with curCP 20 stores 10.
                Case "ADIP (%DM)"
                    'get PROTEIN VALUE; determine ADIP VALUE; adjust ADIP VALUE
                    Dim acRow As Integer = Ffr - 1
                    TagValue = "ADIP (%CP)"
                    CellValue = (CSng(CellValue) / (curCP / 100))
                    LastValueDialed = curCP
                    fpData.ActiveSheet.Cells(acRow, FFc).Value = CellValue

                ' This uses the same row-below layout as ADIP; for example, NDIP 5 with curCP 20
                ' writes 1 to the row below.
                Case "NDIP (%CP)"
                    'get PROTEIN VALUE; determine NDIP VALUE; adjust NDIP VALUE
                    Dim acRow As Integer = Ffr + 1
                    Dim tempNDIP_In_CP As Single = (CSng(CellValue) * (curCP / 100))

                    fpData.ActiveSheet.Cells(acRow, FFc).Value = tempNDIP_In_CP

                ' As with ADIP, Fd stores the %CP form; for example, 1 with curCP 20 writes and
                ' stores 5.
                Case "NDIP (%DM)"
                    'get PROTEIN VALUE; determine NDIP VALUE; adjust NDIP VALUE
                    Dim acRow As Integer = Ffr - 1
                    TagValue = "NDIP (%CP)"
                    CellValue = (CSng(CellValue) / (curCP / 100))
                    LastValueDialed = curCP
                    fpData.ActiveSheet.Cells(acRow, FFc).Value = CellValue

                Case "Lignin"
                    ' The row below Lignin is taken to be Lignin_DM and receives Lignin times
                    ' curNDF/100.
                    Dim acRow As Integer = Ffr + 1
                    Dim tempLignin_In_NDF As Single = (CSng(CellValue) * (curNDF / 100))

                    fpData.ActiveSheet.Cells(acRow, FFc).Value = tempLignin_In_NDF

                    ' When Fd.uNDF_For_CHO_C is set, the CHO_B3_kd recompute is skipped and only
                    ' the lignin value is stored.
                    If Me.Fd.uNDF_For_CHO_C Then
                        Exit Select
                    Else
                        'Compute CHO_B3_kd if possible
                        'Require dNDF_x, dNDF_In_Vitro_Hours, and CHO_B3_kd
                        Dim curdNDF_x As Single = -1
                        Dim curdNDF As Single = -1
                        Dim curdNDF_IVH As Single = -1

                        ' The -1 start values act as not-found markers; the scan ends early only
                        ' when all three inputs have been read as zero or more.
                        For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                            If fpData.ActiveSheet.Rows(rx).Tag = "dNDF_x" Then
                                curdNDF_x = CSng(fpData.ActiveSheet.Cells(rx, FFc).Value)
                            End If
                            If fpData.ActiveSheet.Rows(rx).Tag = "NDF" Then
                                curdNDF = CSng(fpData.ActiveSheet.Cells(rx, FFc).Value)
                            End If
                            If fpData.ActiveSheet.Rows(rx).Tag = "dNDF_In_Vitro_Hours" Then
                                curdNDF_IVH = CSng(fpData.ActiveSheet.Cells(rx, FFc).Value)
                            End If

                            If curdNDF_x >= 0 And curdNDF >= 0 And curdNDF_IVH >= 0 Then
                                Exit For
                            End If
                        Next

                        ' kd is computed only when dNDF_x is at least 0.01 and the in vitro hours
                        ' are at least 1; otherwise CHO_B3_kd keeps its existing value.
                        If (curdNDF_x >= 0.01 And curdNDF >= 0 And curdNDF_IVH >= 1) Then
                            Dim kd_B3 As Single = Compute_CHO_B3_kd_With_Single_dNDF_Value(CellValue, curdNDF_x, curdNDF_IVH)

                            For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                                If fpData.ActiveSheet.Rows(rx).Tag = "CHO_B3_kd" Then
                                    fpData.ActiveSheet.Cells(rx, FFc).Value = kd_B3
                                    Exit For
                                End If
                            Next

                            ' The computed kd is written both to the grid row and to Fd, so the
                            ' two stay in step before the lignin value itself is saved.
                            Call Me.Fd.Edit_Feed_Value("CHO_B3_kd", kd_B3, "", #1/1/1900#)
                        End If
                    End If

                Case "Lignin_DM"
                    ' The row above Lignin_DM is taken to be Lignin; the entry is converted back
                    ' to %NDF, for example 2 with curNDF 40 gives 5, and stored under "Lignin".
                    Dim acRow As Integer = Ffr - 1
                    TagValue = "Lignin"
                    CellValue = (CSng(CellValue) / (curNDF / 100))
                    ' The held value is rescaled with the same divisor so the later change test
                    ' compares two %NDF figures rather than mixing units.
                    CellValue2 = (CSng(CellValue2) / (curNDF / 100))
                    LastValueDialed = curNDF
                    fpData.ActiveSheet.Cells(acRow, FFc).Value = CellValue

                    ' This is the same kd recompute as in the Lignin case, run on the converted
                    ' %NDF value, and skipped when Fd.uNDF_For_CHO_C is set.
                    If Me.Fd.uNDF_For_CHO_C Then
                        Exit Select
                    Else
                        Dim curdNDF_x As Single = -1
                        Dim curdNDF As Single = -1
                        Dim curdNDF_IVH As Single = -1

                        For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                            If fpData.ActiveSheet.Rows(rx).Tag = "dNDF_x" Then
                                curdNDF_x = CSng(fpData.ActiveSheet.Cells(rx, FFc).Value)
                            End If
                            If fpData.ActiveSheet.Rows(rx).Tag = "NDF" Then
                                curdNDF = CSng(fpData.ActiveSheet.Cells(rx, FFc).Value)
                            End If
                            If fpData.ActiveSheet.Rows(rx).Tag = "dNDF_In_Vitro_Hours" Then
                                curdNDF_IVH = CSng(fpData.ActiveSheet.Cells(rx, FFc).Value)
                            End If

                            If curdNDF_x >= 0 And curdNDF >= 0 And curdNDF_IVH >= 0 Then
                                Exit For
                            End If
                        Next

                        If (curdNDF_x >= 0.01 And curdNDF >= 0 And curdNDF_IVH >= 1) Then
                            Dim kd_B3 As Single = Compute_CHO_B3_kd_With_Single_dNDF_Value(CellValue, curdNDF_x, curdNDF_IVH)

                            For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                                If fpData.ActiveSheet.Rows(rx).Tag = "CHO_B3_kd" Then
                                    fpData.ActiveSheet.Cells(rx, FFc).Value = kd_B3
                                    Exit For
                                End If
                            Next

                            Call Me.Fd.Edit_Feed_Value("CHO_B3_kd", kd_B3, "", #1/1/1900#)
                        End If
                    End If

                Case "VitA", "VitD", "VitE"
                    ' Vitamin entries pass through RetrievePerWeight, so Fd receives that helper's
                    ' result rather than the number shown in the cell.
                    CellValue = RetrievePerWeight(CellValue)

                Case "NEl_3X"
                    ' NEl_3X is passed first through RetrievePerWeight and then through
                    ' RetrieveEnergy before it is stored.
                    CellValue = RetrieveEnergy(RetrievePerWeight(CellValue))

                ' The protein rows are addressed by offset and assumed to follow in the order RUP,
                ' RUP_CP, RDP, RDP_CP.
                Case "RUP"
                    'get protein value; get RUP value; determine RUP_CP and RDP valuse and adjust
                    Dim LocalRUP As Single = (CSng(CellValue) / (curCP / 100))
                    Dim LocalRDP As Single = (curCP - CSng(CellValue))
                    Dim LocalRDP_CP As Single = (100 - LocalRUP)

                    fpData.ActiveSheet.Cells(Ffr + 1, FFc).Value = LocalRUP
                    fpData.ActiveSheet.Cells(Ffr + 2, FFc).Value = LocalRDP
                    fpData.ActiveSheet.Cells(Ffr + 3, FFc).Value = LocalRDP_CP

                ' RUP_CP 40 with curCP 20 gives RUP 8 above, RDP 12 below and RDP_CP 60 two rows
                ' down; Fd then stores 8 as "Inputted RUP".
                Case "RUP_CP"
                    'get protein value; get RUP_CP value; determine RUP and RDP valuse and adjust
                    Dim LocalRUP As Single = (CSng(CellValue) * (curCP / 100))
                    Dim LocalRDP As Single = (curCP - LocalRUP)
                    Dim LocalRDP_CP As Single = (100 - CSng(CellValue))

                    fpData.ActiveSheet.Cells(Ffr - 1, FFc).Value = LocalRUP
                    fpData.ActiveSheet.Cells(Ffr + 1, FFc).Value = LocalRDP
                    fpData.ActiveSheet.Cells(Ffr + 2, FFc).Value = LocalRDP_CP
                    TagValue = "Inputted RUP"
                    CellValue = LocalRUP

                ' An RDP entry of 12 with curCP 20 gives 8, which is written two rows up to RUP;
                ' 40 is written to RUP_CP and 60 to RDP_CP, and 8 is stored as "Inputted RUP".
                Case "RDP"
                    'get protein value; get RDP value; determine RUP_CP and RDP valuse and adjust
                    Dim LocalRDP As Single = (curCP - CSng(CellValue))
                    Dim LocalRUP As Single = (LocalRDP / (curCP / 100))
                    Dim LocalRDP_CP As Single = (100 - LocalRUP)

                    fpData.ActiveSheet.Cells(Ffr - 2, FFc).Value = LocalRDP
                    fpData.ActiveSheet.Cells(Ffr - 1, FFc).Value = LocalRUP
                    fpData.ActiveSheet.Cells(Ffr + 1, FFc).Value = LocalRDP_CP
                    TagValue = "Inputted RUP"
                    CellValue = LocalRDP

                ' RDP_CP 60 with curCP 20 gives 40 for RUP_CP, RUP 8 three rows up and RDP 12 one
                ' row up; 8 is stored as "Inputted RUP".
                Case "RDP_CP"
                    'get protein value; get RDP_CP value; determine RUP_CP and RDP valuse and adjust
                    Dim LocalRDP_CP As Single = (100 - CSng(CellValue))
                    Dim LocalRUP As Single = (LocalRDP_CP * (curCP / 100))
                    Dim LocalRDP As Single = (curCP - LocalRUP)

                    fpData.ActiveSheet.Cells(Ffr - 3, FFc).Value = LocalRUP
                    fpData.ActiveSheet.Cells(Ffr - 2, FFc).Value = LocalRDP_CP
                    fpData.ActiveSheet.Cells(Ffr - 1, FFc).Value = LocalRDP
                    TagValue = "Inputted RUP"
                    CellValue = LocalRUP

                Case "Inputted_NEg"
                    ' Entered NEg is converted per weight and then to the energy unit before it is
                    ' stored.
                    CellValue = RetrieveEnergy(RetrievePerWeight(CellValue))

                Case "Inputted_NEm"
                    ' NEm goes through the same two conversions as NEg.
                    CellValue = RetrieveEnergy(RetrievePerWeight(CellValue))

                Case "LDC_DefaultAmt", "LBC_DefaultAmt", "DC_DefaultAmt", "RH_DefaultAmt", "GF_DefaultAmt", "DP_DefaultAmt"
                    ' Default amounts are converted with RetrieveWeight before they reach Fd.
                    CellValue = RetrieveWeight(CellValue)

                Case "LDC_Opt_Min", "LBC_Opt_Min", "DC_Opt_Min", "RH_Opt_Min", "GF_Opt_Min", "DP_Opt_Min"
                    ' Each Opt_Min row is assumed to sit directly above its Opt_Max row; a minimum
                    ' above that maximum returns a message string instead of CANCEL, and nothing
                    ' is stored.
                    Dim MaxCell As Single = fpData.ActiveSheet.Cells(Ffr + 1, FFc).Value
                    If CellValue <= MaxCell Then
                        CellValue = RetrieveWeight(CellValue)
                    Else
                        ReturnString = RM.GetString("Minimum value must be less than or equal to the Maximum value.")
                        Return ReturnString
                    End If

                Case "LDC_Opt_Max", "LBC_Opt_Max", "DC_Opt_Max", "RH_Opt_Max", "GF_Opt_Max", "DP_Opt_Max"
                    ' This mirrors the minimum check, comparing against the row directly above;
                    ' for example, a max of 3 under a min of 5 is rejected with the message.
                    Dim MinCell As Single = fpData.ActiveSheet.Cells(Ffr - 1, FFc).Value
                    If CellValue >= MinCell Then
                        CellValue = RetrieveWeight(CellValue)
                    Else
                        ReturnString = RM.GetString("Maximum value must be greater than or equal to the Minimum value.")
                        Return ReturnString
                    End If

                ' This uses first-order disappearance, where digested % after t hours is
                ' 100*(1-exp(-kd/100*t)), so Starch is not needed. Example: kd 20 gives dStarch2
                ' 32.97 and dStarch7 75.34.
                Case "CHO-B1 kd (%/hr)"
                    ' The entered kd drives both starch rows, and the kd itself is stored under
                    ' its own tag at the end.
                    Dim curKdMean As Single = CellValue

                    Dim intReplaceCount As Integer = 0
                    Dim dStarch2, dStarch7 As Single

                    dStarch2 = 100 - (Math.Exp(-curKdMean / 100 * 2) * 100)
                    dStarch7 = 100 - (Math.Exp(-curKdMean / 100 * 7) * 100)

                    For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                        If fpData.ActiveSheet.Rows(rx).Tag = "dStarch2" Then
                            fpData.ActiveSheet.Cells(rx, FFc).Value = dStarch2
                            intReplaceCount = intReplaceCount + 1
                        End If
                        If fpData.ActiveSheet.Rows(rx).Tag = "dStarch7" Then
                            fpData.ActiveSheet.Cells(rx, FFc).Value = dStarch7
                            intReplaceCount = intReplaceCount + 1
                        End If
                        ' The scan stops after both starch rows are updated.
                        If intReplaceCount = 2 Then Exit For
                    Next

                Case "dStarch2"
                    Dim intReplaceCount As Integer = 0
                    Dim kdCHOB1, GFD As Single

                    ' The first-order model is inverted at 2 hours: dStarch2 32.97 gives kd 20,
                    ' which then gives dStarch7 75.34. An entry of 100 makes the log argument
                    ' zero, so kd becomes infinite and dStarch7 becomes 100.
                    kdCHOB1 = -Math.Log((100 - CellValue) / 100) / 2 * 100
                    GFD = 100 - (Math.Exp(-kdCHOB1 / 100 * 7) * 100)

                    For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                        If fpData.ActiveSheet.Rows(rx).Tag = "CHO-B1 kd (%/hr)" Then
                            fpData.ActiveSheet.Cells(rx, FFc).Value = kdCHOB1
                            intReplaceCount = intReplaceCount + 1
                        End If
                        If fpData.ActiveSheet.Rows(rx).Tag = "dStarch7" Then
                            fpData.ActiveSheet.Cells(rx, FFc).Value = GFD
                            intReplaceCount = intReplaceCount + 1
                        End If
                        If intReplaceCount = 2 Then Exit For
                    Next

                    'Need to assign (and store) kdCHOB1 value
                    TagValue = "CHO-B1 kd (%/hr)"
                    CellValue = kdCHOB1
                Case "dStarch7"
                    Dim intReplaceCount As Integer = 0
                    Dim kdCHOB1, GFK As Single

                    ' Inverting at 7 hours, dStarch7 75.34 gives kd 20, and that kd puts 32.97 in
                    ' dStarch2.
                    kdCHOB1 = -Math.Log((100 - CellValue) / 100) / 7 * 100
                    GFK = 100 - (Math.Exp(-kdCHOB1 / 100 * 2) * 100)

                    For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                        If fpData.ActiveSheet.Rows(rx).Tag = "CHO-B1 kd (%/hr)" Then
                            fpData.ActiveSheet.Cells(rx, FFc).Value = kdCHOB1
                            intReplaceCount = intReplaceCount + 1
                        End If
                        If fpData.ActiveSheet.Rows(rx).Tag = "dStarch2" Then
                            fpData.ActiveSheet.Cells(rx, FFc).Value = GFK
                            intReplaceCount = intReplaceCount + 1
                        End If
                        If intReplaceCount = 2 Then Exit For
                    Next

                    'Need to assign (and store) kdCHOB1 value
                    TagValue = "CHO-B1 kd (%/hr)"
                    CellValue = kdCHOB1
                ' A direct CHO_B3_kd entry zeroes dNDF_x in both the grid and Fd, so the
                ' lignin-based kd recompute, which needs dNDF_x of at least 0.01, will not
                ' overwrite it.
                Case "CHO_B3_kd"
                    'dNDF_x must be assigned to zero
                    For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                        If fpData.ActiveSheet.Rows(rx).Tag = "dNDF_x" Then
                            fpData.ActiveSheet.Cells(rx, FFc).Value = 0
                            Exit For
                        End If
                    Next


                    Call Me.Fd.Edit_Feed_Value("dNDF_x", 0, "", #1/1/1900#)

                Case "IUN Ross"
                    ' Editing IUN Ross forces Prot_B3_ID to 100 in both the grid and Fd.
                    For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                        If fpData.ActiveSheet.Rows(rx).Tag = "Prot_B3_ID" Then
                            fpData.ActiveSheet.Cells(rx, FFc).Value = 100
                            Exit For
                        End If
                    Next

                    Call Me.Fd.Edit_Feed_Value("Prot_B3_ID", 100, "", #1/1/1900#)

            End Select

            'Mark the Feed(s) as changed and capture the Update Date 
            If TagValue <> "Working Price" And CellValue <> CellValue2 Then
                If Not Feed_Edited Then
                    Feed_Edited = True
                    For rx = 0 To fpData.ActiveSheet.Rows.Count - 1
                        If fpData.ActiveSheet.Rows(rx).Tag = "Last Update Date" Then
                            fpData.ActiveSheet.Cells(rx, 1).Value = Now.Date
                            Exit For
                        End If
                    Next
                End If
            End If

            'Write the current value
            If TagValue <> "Feed Name" Then
                ' A loaded feed takes precedence; when Fd is Nothing and Comp is set, only Working
                ' Price edits are acted on, and other tags on a mix are not stored here.
                If Not IsNothing(Me.Fd) Then
                    Try
                        Me.Fd.Edit_Feed_Value(TagValue, CellValue, "", #1/1/1900#)
                        ' ComputeMassCheck runs after each stored value, and EditsMade is set only
                        ' if both calls succeed; a thrown exception returns its message as the
                        ' result.
                        ComputeMassCheck()
                        EditsMade = True
                    Catch ex As Exception
                        ReturnString = ex.Message
                        Return ReturnString
                    End Try
                ElseIf IsNothing(Comp) = False Then
                    If TagValue = "Working Price" Then
                        ' Editing the price of a mix whose price is computed first asks, when the
                        ' confirm setting is on, whether to make it independent; answering No
                        ' returns CANCEL with nothing recorded.
                        If Comp.IndependentWorkingPrice = False Then
                            If My.Settings.Confirm_Composite_IWP_Change Then
                                If TaskDialog.Show(CreateTaskDialogInfo(RM.GetString("Mix Independent Working Price"), eTaskDialogIcon.Information, RM.GetString("Make Mix Price Editable?"), RM.GetString("IWP_1") & RM.GetString("IWP_2") & vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?") & vbCrLf & vbCrLf & vbCrLf, eTaskDialogButton.Yes Or eTaskDialogButton.No, eTaskDialogBackgroundColor.Default, commandCheckBox, "")) = eTaskDialogResult.No Then
                                    ReturnString = "CANCEL"
                                    Return ReturnString
                                End If
                                ' The black fore color marks the cell as holding a user-set price.
                                fpData.ActiveSheet.Cells(Ffr, FFc).ForeColor = Color.Black
                            End If

                            ' The independent flag is recorded first, passing False then True in
                            ' the same positions where the next call passes the held price and the
                            ' new price.
                            Call Action__Edit_Feed("Farm", r, s, x, y, "Independent Working Price", False, True, Action_Caller.Tree, 100, True, True)
                            Call Action__Edit_Feed("Farm", r, s, x, y, "Working Price", CSng(holdVal), CSng(CellValue), Action_Caller.Tree, 100, True, True)
                        Else
                            ' On a mix that already has an independent price, a negative entry
                            ' means going back to the computed price rather than storing a
                            ' negative amount.
                            If CellValue < 0 Then
                                If My.Settings.Confirm_Composite_IWP_Change Then
                                    If TaskDialog.Show(CreateTaskDialogInfo(RM.GetString("Mix Independent Working Price"), eTaskDialogIcon.Information, RM.GetString("Compute Mix Price Automatically?"), RM.GetString("IWP_3") & RM.GetString("IWP_4") & vbCrLf & RM.GetString("IWP_5") & vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?") & vbCrLf & vbCrLf & vbCrLf, eTaskDialogButton.Yes Or eTaskDialogButton.No, eTaskDialogBackgroundColor.Default, commandCheckBox, "")) = eTaskDialogResult.No Then
                                        ReturnString = "CANCEL"
                                        Return ReturnString
                                    End If


                                    ' The flag reset and the gray display of Comp.WorkingPrice
                                    ' happen only inside the confirm branch; with the setting off,
                                    ' only the action call below runs.
                                    Comp.IndependentWorkingPrice = False
                                    With fpData.ActiveSheet.Cells(Ffr, FFc)
                                        .Value = Comp.WorkingPrice
                                        .ForeColor = Color.Gray
                                    End With
                                End If

                                Call Action__Edit_Feed("Farm", r, s, x, y, "Independent Working Price", True, False, Action_Caller.Tree, 100, True, True)
                            Else
                                ' A non-negative entry on an independent mix is passed on with the
                                ' held price and the new price.
                                Call Action__Edit_Feed("Farm", r, s, x, y, "Working Price", CSng(holdVal), CellValue, Action_Caller.Tree, 100, True, True)
                            End If
                        End If
                    End If
                End If

                ' DoEvents lets the grid repaint after the write before control returns to the
                ' caller.
                Application.DoEvents()
            End If


            ' Every branch that reaches this point, including tags with no dedicated case, reports
            ' OK.
            ReturnString = "OK"
        End If

        Return ReturnString
    End Function

End Class
