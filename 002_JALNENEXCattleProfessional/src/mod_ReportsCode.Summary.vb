' Builds a summary table for one cattle record in a C1 print preview report. The table has four
' rows and eight columns: right-aligned labels sit next to left-aligned values covering farm,
' animal name and location, body weight and condition score, gain, lactation or allowable-gain
' figures, and inputted versus predicted dry matter intake. Both Summary overloads fill the table
' the same way from the cattle object, the module-level Farm and My.Settings, and return the
' RenderTable for the caller to add to a document. The first overload also sets the table's
' vertical position from curY (or Ypos) and moves curY past it, so successive calls stack down the
' page. The second leaves positioning to the caller.
Imports JALNENEX.cattle
Imports System.Data.OleDb
Imports C1.C1Preview
Imports System.Drawing.Printing
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Security.Permissions
Imports C1.C1Preview.Style

Partial Module mod_ReportsCode

    ''' <summary>
    ''' Places the table at curY inches and returns curY moved down by the table height plus a
    ''' half-inch gap. A Ypos of zero or more overrides curY first, while the default of -1 keeps
    ''' the caller's curY. Example: curY 1.0 with no Ypos puts the table at 1.0 in and leaves curY
    ''' at 1.0 + 2 + 0.5 = 3.5.
    ''' </summary>
    Public Function Summary(ByRef Doc As C1PrintDocument, ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByRef curX As Single, ByRef curY As Single, Optional ByVal Ypos As Single = -1) As C1.C1Preview.RenderTable
        Dim T As New C1.C1Preview.RenderTable

        ' Keeps the program's chosen font family but fixes the size at 8 point so the text fits
        ' the fixed column widths set below.
        T.Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

        ' The test is >= 0, so an explicit Ypos of 0 still moves the table to the top.
        If Ypos >= 0 Then
            curY = Ypos
        End If

        Dim txt As String, txt1 As String, txt2 As String, txt3 As String, txt4 As String, txt5 As String, txt6 As String
        Dim txt7 As String, txt8 As String
        Dim value As String, value1 As String, value2 As String, value3 As String, value4 As String, value5 As String
        Dim value6 As String, value7 As String, value8 As String
        Dim txtCol2 As String = "", txtCol4 As String = ""
        Dim valueCol2 As String = "", valueCol4 As String = ""
        ' Dairy breeds report weight from FBW and every other breed type from SBW. The unit suffix
        ' is added later, in one shared metric test. The "0" format rounds to a whole number, so
        ' 612.6 shows as 613.
        If C.BreedType = "Dairy" Then
            txt1 = RM.GetString("FBW") & ":"
            value = "   " & Format(DisplayWeight(C.FBW), "0")
        Else
            txt1 = RM.GetString("SBW") & ":"
            value = "   " & Format(DisplayWeight(C.SBW), "0")

        End If

        ' The condition score follows the same dairy test: BCS5 for dairy and BCS9 otherwise, both
        ' shown to two decimals.
        If C.BreedType = "Dairy" Then
            txt2 = RM.GetString("BCS (1-5)") & ":"
            value1 = "   " & Format(C.BCS5, "0.00")
        Else
            txt2 = RM.GetString("BCS (1-9)") & ":"
            value1 = "   " & Format(C.BCS9, "0.00")
        End If

        txt3 = RM.GetString("ADG") & ":"
        value2 = "   " & Format(DisplayWeight(C.ADG), "0.000")

        ' Binary comparison makes this test case-sensitive, so only animal types containing
        ' "Lactating" with that exact capitalisation get milk values. For every other type, the
        ' eight lactation strings are set to empty, so the cells they fill later show blank text.
        If InStr(C.AnimalType, "Lactating", CompareMethod.Binary) > 0 Then
            txt4 = RM.GetString("DIM") & ":"
            value3 = "   " & C.DaysSinceCalving
            txt5 = RM.GetString("Milk") & ":"
            value4 = "   " & Format(DisplayWeight(C.MilkProduction), "0.0")
            If My.Settings.Metric Then
                value4 = value4 & " " & RM.GetString("kg/day")
            Else
                value4 = value4 & " " & RM.GetString("lbs/day")
            End If
            txt6 = RM.GetString("Milk Fat") & ":"
            value5 = "   " & Format(C.MilkFat, "0.00") & "%"
            txt = RM.GetString("Milk Prt") & ":"
            ' Protein is shown as entered, labelled true, and divided by 0.93 for the crude
            ' figure; for example, 3.00 gives 3.00 true and 3.23 crude.
            value6 = "   " & Format(C.MilkProtein, "0.00") & "% (" & RM.GetString("True") & ") / " & Format(C.MilkProtein / 0.93, "0.00") & "% (" & RM.GetString("Crude") & ")"
        Else
            txt4 = ""
            value3 = ""
            txt5 = ""
            value4 = ""
            txt6 = ""
            value5 = ""
            txt = ""
            value6 = ""
        End If

        ' Only these two types fill the allowable-gain strings. Every other type keeps the empty
        ' strings they were declared with, so the Case Else layout below shows blank cells for
        ' them.
        Select Case C.AnimalType
            Case "Growing/Finishing", "Replacement Heifer"
                txtCol2 = RM.GetString("ME Allow. Gain") & ":"
                valueCol2 = "   " & Format(DisplayWeight(C.ME_AllowableGain), "0.000")
                txtCol4 = RM.GetString("MP Allow. Gain") & ":"
                valueCol4 = "   " & Format(DisplayWeight(C.MP_AllowableGain), "0.000")
                If My.Settings.Metric = True Then
                    valueCol2 = valueCol2 & " " & RM.GetString("kg/day")
                    valueCol4 = valueCol4 & " " & RM.GetString("kg/day")
                Else
                    valueCol2 = valueCol2 & " " & RM.GetString("lbs/day")
                    valueCol4 = valueCol4 & " " & RM.GetString("lbs/day")
                End If
        End Select

        ' Units for body weight and ADG are added here, after the breed branches, so both branches
        ' share one metric test.
        If My.Settings.Metric = True Then
            value = value & " " & RM.GetString("kg")
            value2 = value2 & " " & RM.GetString("kg/day")
        Else
            value = value & " " & RM.GetString("lbs")
            value2 = value2 & " " & RM.GetString("lbs/day")
        End If

        ' The intake values take their unit suffix from kgORlbs() instead of the lookups used for
        ' the other units.
        txt7 = RM.GetString("Inputted DMI") & ":"
        value7 = "   " & Format(DisplayWeight(C.TotalDMFed), "0.00") & kgORlbs()
        txt8 = RM.GetString("Predicted DMI") & ":"
        value8 = "   " & Format(DisplayWeight(C.PredDMI), "0.00") & kgORlbs()
        ' Columns come in label/value pairs: 0–1 hold identity, 2–3 hold weight and condition, 4–5
        ' depend on animal type, and 6–7 hold intake. Rows run 0 to 3.
        With T
            .Cells(0, 0).Text = RM.GetString("Farm") & ":"
            .Cells(0, 1).Text = "  " & Farm.Name
            .Cells(0, 2).Text = txt1
            .Cells(0, 3).Text = value
            .Cells(1, 0).Text = RM.GetString("Cattle") & ":"
            .Cells(1, 1).Text = "  " & C.Name
            .Cells(1, 2).Text = txt2
            .Cells(1, 3).Text = value1

            .Cells(2, 0).Text = RM.GetString("Barn/Lot") & ":"
            .Cells(2, 1).Text = " " & C.Location

            ' The layout is chosen by exact string matches, separately from the "Lactating"
            ' substring test above. "Dual Purpose" and "Dry Cow" lack that word but still take
            ' this branch. They therefore get ADG in row 2, columns 2–3, and empty lactation
            ' cells.
            Select Case C.AnimalType
                Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dual Purpose", "Dry Cow"
                    .Cells(2, 2).Text = txt3
                    .Cells(2, 3).Text = value2

                    .Cells(0, 4).Text = txt4
                    .Cells(0, 5).Text = value3
                    .Cells(1, 4).Text = txt5
                    .Cells(1, 5).Text = value4
                    .Cells(2, 4).Text = txt6
                    .Cells(2, 5).Text = value5
                    .Cells(3, 4).Text = txt
                    .Cells(3, 5).Text = value6
                    ' The true/crude protein text is long, so its cell spans into column 6, which
                    ' has no row-3 text of its own.
                    .Cells(3, 5).SpanCols = 2
                ' In this layout, ADG moves to the top of columns 4–5, with the ME and MP
                ' allowable gains beneath it. Row 2, columns 2–3, and row 3 are cleared, and the
                ' span is set back to one column.
                Case Else
                    .Cells(2, 2).Text = ""
                    .Cells(2, 3).Text = ""
                    .Cells(0, 4).Text = txt3
                    .Cells(0, 5).Text = value2
                    .Cells(1, 4).Text = txtCol2
                    .Cells(1, 5).Text = valueCol2
                    .Cells(2, 4).Text = txtCol4
                    .Cells(2, 5).Text = valueCol4
                    .Cells(3, 4).Text = ""
                    .Cells(3, 5).Text = ""
                    .Cells(3, 5).SpanCols = 1
            End Select

            ' The intake cells are written after the Select, so they fill columns 6–7 for every
            ' animal type.
            .Cells(0, 6).Text = txt7
            .Cells(0, 7).Text = value7
            .Cells(1, 6).Text = txt8
            .Cells(1, 7).Text = value8

            ' Labels are right-aligned (Far) and values left-aligned (Near), so each label sits
            ' against its value; the leading spaces in the value strings add the gap.
            .Cols(0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Far
            .Cols(1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Near

            .Cols(2).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Far
            .Cols(3).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Near

            .Cols(4).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Far
            .Cols(5).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Near

            .Cols(6).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Far
            .Cols(7).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Near

            ' The height equals the four 0.5-inch rows (4 × 0.5 = 2). The width equals the sum of
            ' the column widths below: 1.25 + 5 + 1.75 + 2.75 + 2.5 + 2.5 + 2.5 + 1.75 = 20
            ' inches. Changing a row or column size without updating these totals breaks that
            ' match.
            .Height = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Inch)
            .Width = New C1.C1Preview.Unit(20, C1.C1Preview.UnitTypeEnum.Inch)
            For i As Integer = 0 To 3
                .Rows(i).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
            Next
            For col As Integer = 0 To 7
                Select Case col
                    Case 0 : .Cols(col).Width = New C1.C1Preview.Unit(1.25, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 1 : .Cols(col).Width = New C1.C1Preview.Unit(5, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 2 : .Cols(col).Width = New C1.C1Preview.Unit(1.75, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 3 : .Cols(col).Width = New C1.C1Preview.Unit(2.75, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 4 : .Cols(col).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 5 : .Cols(col).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 6 : .Cols(col).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 7 : .Cols(col).Width = New C1.C1Preview.Unit(1.75, C1.C1Preview.UnitTypeEnum.Inch)
                End Select
            Next
            ' Y is set before curY advances, so the table starts at the old position. The advance
            ' uses .Height.Value, which is in inches because Height was set in inches, matching
            ' curY's unit.
            .Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Inch)
            curY += .Height.Value + 0.5
        End With
        Return T
    End Function

    ''' <summary>
    ''' Produces the same content and layout as the positioned overload but takes no coordinates. It
    ''' neither sets the table's Y nor updates a running position, so placing the returned table is
    ''' left to the caller.
    ''' </summary>
    Public Function Summary(ByRef Doc As C1PrintDocument, ByVal C As JALNENEX.Cattle_Class_Library.clsCattle) As C1.C1Preview.RenderTable
        Dim T As New C1.C1Preview.RenderTable

        T.Style.Font = New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

        Dim txt As String, txt1 As String, txt2 As String, txt3 As String, txt4 As String, txt5 As String, txt6 As String
        Dim txt7 As String, txt8 As String
        Dim value As String, value1 As String, value2 As String, value3 As String, value4 As String, value5 As String
        Dim value6 As String, value7 As String, value8 As String
        Dim txtCol2 As String = "", txtCol4 As String = ""
        Dim valueCol2 As String = "", valueCol4 As String = ""
        If C.BreedType = "Dairy" Then
            txt1 = RM.GetString("FBW") & ":"
            value = "   " & Format(DisplayWeight(C.FBW), "0")
        Else
            txt1 = RM.GetString("SBW") & ":"
            value = "   " & Format(DisplayWeight(C.SBW), "0")

        End If

        If C.BreedType = "Dairy" Then
            txt2 = RM.GetString("BCS (1-5)") & ":"
            value1 = "   " & Format(C.BCS5, "0.00")
        Else
            txt2 = RM.GetString("BCS (1-9)") & ":"
            value1 = "   " & Format(C.BCS9, "0.00")
        End If

        txt3 = RM.GetString("ADG") & ":"
        value2 = "   " & Format(DisplayWeight(C.ADG), "0.000")

        ' The same case-sensitive "Lactating" test decides whether milk values are computed; Dry
        ' Cow and Dual Purpose get empty strings here.
        If InStr(C.AnimalType, "Lactating", CompareMethod.Binary) > 0 Then
            txt4 = RM.GetString("DIM") & ":"
            value3 = "   " & C.DaysSinceCalving
            txt5 = RM.GetString("Milk") & ":"
            value4 = "   " & Format(DisplayWeight(C.MilkProduction), "0.0")
            If My.Settings.Metric Then
                value4 = value4 & " " & RM.GetString("kg/day")
            Else
                value4 = value4 & " " & RM.GetString("lbs/day")
            End If
            txt6 = RM.GetString("Milk Fat") & ":"
            value5 = "   " & Format(C.MilkFat, "0.00") & "%"
            txt = RM.GetString("Milk Prt") & ":"
            ' Crude protein is the entered value divided by 0.93; for example, 3.40 gives 3.66.
            value6 = "   " & Format(C.MilkProtein, "0.00") & "% (" & RM.GetString("True") & ") / " & Format(C.MilkProtein / 0.93, "0.00") & "% (" & RM.GetString("Crude") & ")"
        Else
            txt4 = ""
            value3 = ""
            txt5 = ""
            value4 = ""
            txt6 = ""
            value5 = ""
            txt = ""
            value6 = ""
        End If

        ' Allowable gains are filled only for growing/finishing animals and replacement heifers;
        ' other types in the Case Else layout show empty cells.
        Select Case C.AnimalType
            Case "Growing/Finishing", "Replacement Heifer"
                txtCol2 = RM.GetString("ME Allow. Gain") & ":"
                valueCol2 = "   " & Format(DisplayWeight(C.ME_AllowableGain), "0.000")
                txtCol4 = RM.GetString("MP Allow. Gain") & ":"
                valueCol4 = "   " & Format(DisplayWeight(C.MP_AllowableGain), "0.000")
                If My.Settings.Metric = True Then
                    valueCol2 = valueCol2 & " " & RM.GetString("kg/day")
                    valueCol4 = valueCol4 & " " & RM.GetString("kg/day")
                Else
                    valueCol2 = valueCol2 & " " & RM.GetString("lbs/day")
                    valueCol4 = valueCol4 & " " & RM.GetString("lbs/day")
                End If
        End Select

        If My.Settings.Metric = True Then
            value = value & " " & RM.GetString("kg")
            value2 = value2 & " " & RM.GetString("kg/day")
        Else
            value = value & " " & RM.GetString("lbs")
            value2 = value2 & " " & RM.GetString("lbs/day")
        End If

        txt7 = RM.GetString("Inputted DMI") & ":"
        value7 = "   " & Format(DisplayWeight(C.TotalDMFed), "0.00") & kgORlbs()
        txt8 = RM.GetString("Predicted DMI") & ":"
        value8 = "   " & Format(DisplayWeight(C.PredDMI), "0.00") & kgORlbs()
        With T
            .Cells(0, 0).Text = RM.GetString("Farm") & ":"
            .Cells(0, 1).Text = "  " & Farm.Name
            .Cells(0, 2).Text = txt1
            .Cells(0, 3).Text = value
            .Cells(1, 0).Text = RM.GetString("Cattle") & ":"
            .Cells(1, 1).Text = "  " & C.Name
            .Cells(1, 2).Text = txt2
            .Cells(1, 3).Text = value1

            .Cells(2, 0).Text = RM.GetString("Barn/Lot") & ":"
            .Cells(2, 1).Text = " " & C.Location

            ' This cell mapping matches the positioned overload cell for cell. Any change to one
            ' layout needs the same change here, or the two outputs will differ.
            Select Case C.AnimalType
                Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dual Purpose", "Dry Cow"
                    .Cells(2, 2).Text = txt3
                    .Cells(2, 3).Text = value2

                    .Cells(0, 4).Text = txt4
                    .Cells(0, 5).Text = value3
                    .Cells(1, 4).Text = txt5
                    .Cells(1, 5).Text = value4
                    .Cells(2, 4).Text = txt6
                    .Cells(2, 5).Text = value5
                    .Cells(3, 4).Text = txt
                    .Cells(3, 5).Text = value6
                    .Cells(3, 5).SpanCols = 2
                Case Else
                    .Cells(2, 2).Text = ""
                    .Cells(2, 3).Text = ""
                    .Cells(0, 4).Text = txt3
                    .Cells(0, 5).Text = value2
                    .Cells(1, 4).Text = txtCol2
                    .Cells(1, 5).Text = valueCol2
                    .Cells(2, 4).Text = txtCol4
                    .Cells(2, 5).Text = valueCol4
                    .Cells(3, 4).Text = ""
                    .Cells(3, 5).Text = ""
                    .Cells(3, 5).SpanCols = 1
            End Select

            .Cells(0, 6).Text = txt7
            .Cells(0, 7).Text = value7
            .Cells(1, 6).Text = txt8
            .Cells(1, 7).Text = value8

            .Cols(0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Far
            .Cols(1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Near

            .Cols(2).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Far
            .Cols(3).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Near

            .Cols(4).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Far
            .Cols(5).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Near

            .Cols(6).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Far
            .Cols(7).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Near

            ' The fixed 2 × 20 inch size matches the row and column sizes set just after. Unlike
            ' the other overload, no Y is assigned.
            .Height = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Inch)
            .Width = New C1.C1Preview.Unit(20, C1.C1Preview.UnitTypeEnum.Inch)
            For i As Integer = 0 To 3
                .Rows(i).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
            Next
            For col As Integer = 0 To 7
                Select Case col
                    Case 0 : .Cols(col).Width = New C1.C1Preview.Unit(1.25, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 1 : .Cols(col).Width = New C1.C1Preview.Unit(5, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 2 : .Cols(col).Width = New C1.C1Preview.Unit(1.75, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 3 : .Cols(col).Width = New C1.C1Preview.Unit(2.75, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 4 : .Cols(col).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 5 : .Cols(col).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 6 : .Cols(col).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 7 : .Cols(col).Width = New C1.C1Preview.Unit(1.75, C1.C1Preview.UnitTypeEnum.Inch)
                End Select
            Next
        End With
        ' The table is returned without being added to Doc, so the caller decides where it goes.
        Return T
    End Function

End Module
