' Builds the C1 preview objects for a cattle evaluation report from one animal's data, the current
' Farm and My.Settings. One routine lays out a four-row, eight-column summary grid of label/value
' pairs, with units chosen by My.Settings.Metric. Two overloads build a signature table: each
' fills placeholder tokens in the two signature settings and places the Signature image above the
' text, one at a fixed position with computed height and one auto-sized. The report routine adds a
' title, a spacer, a summary and an evaluation table to Doc.Body in that order. It then adds a
' signature block when the Signature_CNCPS_Eval setting is on.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.DateAndTime

Partial Module mod_ReportsCode

#Region "CNCPS Evaluation Report"

    ''' <summary>
    ''' Returns an unpositioned table; the caller must add it to a document. Each value string
    ''' starts with three spaces, and units are appended after formatting, so the cell text is final
    ''' before any cell is written. Which quantities appear, and in which columns, depends on
    ''' C.BreedType and C.AnimalType.
    ''' </summary>
    Public Function Summary_Table(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As JALNENEX.Cattle_Class_Library.clsCattle) As C1.C1Preview.RenderTable
        Dim tbl As New C1.C1Preview.RenderTable()
        tbl.Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)

        Dim DesiredWTLabel As String
        Dim BCSLabel As String, ADGLabel As String
        Dim DaysInMilkLabel As String
        Dim MilkLabel As String, MilkFatLabel As String, MilkProteinLabel As String
        Dim MEAllowableGainLabel As String = "", MEAllowableGain As String = ""
        Dim MPAllowableGainLabel As String = "", MPAllowableGain As String = ""

        Dim InputtedDMI As String, InputtedDMILabel As String
        Dim PredictedDMI As String, PredictedDMILabel As String

        Dim DesiredWT As String, BCS As String, ADG As String
        Dim DaysInMilk As String = "", Milk As String = "", MilkFat As String = "", MilkProtein As String = ""

        ' DesiredWT
        If C.BreedType = "Dairy" Then
            ' Only a BreedType exactly equal to "Dairy" shows FBW; every other value, including an
            ' empty one, falls to the SBW branch.
            DesiredWTLabel = RM.GetString("FBW") & ":"
            ' Format "0" rounds to a whole number, so a DisplayWeight result of 512.6 becomes "
            ' 513"; the unit text is added further down.
            DesiredWT = "   " & Format(DisplayWeight(C.FBW), "0")
        Else
            DesiredWTLabel = RM.GetString("SBW") & ":"
            DesiredWT = "   " & Format(DisplayWeight(C.SBW), "0")
        End If

        ' BCS
        If C.BreedType = "Dairy" Then
            ' The dairy branch reads the 1-5 score (BCS5), and other breed types read the 1-9
            ' score (BCS9), both with two decimals.
            BCSLabel = RM.GetString("BCS (1-5)") & ":"
            BCS = "   " & Format(C.BCS5, "0.00")
        Else
            BCSLabel = RM.GetString("BCS (1-9)") & ":"
            BCS = "   " & Format(C.BCS9, "0.00")
        End If

        ' ADG
        ADGLabel = RM.GetString("ADG") & ":"
        ' Three decimals are kept, so 1.2 formats as "   1.200"; the kg/day or lbs/day suffix is
        ' added after the allowable-gain block.
        ADG = "   " & Format(DisplayWeight(C.ADG), "0.000")

        ' Lactation
        If InStr(C.AnimalType, "Lactating", CompareMethod.Binary) > 0 Then
            ' InStr with CompareMethod.Binary is a case-sensitive substring test, so any
            ' AnimalType containing "Lactating", such as "Lactating Beef Cow", takes this branch.
            DaysInMilkLabel = RM.GetString("DIM") & ":"
            ' DaysSinceCalving is concatenated without Format, so it uses the default string
            ' conversion of its value.
            DaysInMilk = "   " & C.DaysSinceCalving
            MilkLabel = RM.GetString("Milk") & ":"
            Milk = "   " & Format(DisplayWeight(C.MilkProduction), "0.0")
            If My.Settings.Metric Then
                Milk = Milk & " " & RM.GetString("kg/day")
            Else
                Milk = Milk & " " & RM.GetString("lbs/day")
            End If
            MilkFatLabel = RM.GetString("Milk Fat") & ":"
            ' The percent sign is appended directly, so 3.5 is shown as "   3.50%".
            MilkFat = "   " & Format(C.MilkFat, "0.00") & "%"
            MilkProteinLabel = RM.GetString("Milk Prt") & ":"
            MilkProtein = "   " & Format(C.MilkProtein, "0.00") & "%"
        Else
            ' These label variables have no initializer, so this branch sets them to empty strings
            ' before they are written to cells.
            DaysInMilkLabel = ""
            DaysInMilk = ""
            MilkLabel = ""
            Milk = ""
            MilkFatLabel = ""
            MilkFat = ""
            MilkProteinLabel = ""
            MilkProtein = ""
        End If

        ' Only these two animal types get ME/MP allowable-gain text; for every other type these
        ' four strings keep the empty values from their declarations.
        Select Case C.AnimalType
            Case "Growing/Finishing", "Replacement Heifer"
                MEAllowableGainLabel = RM.GetString("ME Allow. Gain") & ":"
                MEAllowableGain = "   " & Format(DisplayWeight(C.ME_AllowableGain), "0.000")
                MPAllowableGainLabel = RM.GetString("MP Allow. Gain") & ":"
                MPAllowableGain = "   " & Format(DisplayWeight(C.MP_AllowableGain), "0.000")
                If My.Settings.Metric Then
                    MEAllowableGain = MEAllowableGain & " " & RM.GetString("kg/day")
                    MPAllowableGain = MPAllowableGain & " " & RM.GetString("kg/day")
                Else
                    MEAllowableGain = MEAllowableGain & " " & RM.GetString("lbs/day")
                    MPAllowableGain = MPAllowableGain & " " & RM.GetString("lbs/day")
                End If
        End Select

        ' Unit suffixes for desired weight and ADG are added here, once for both breed branches,
        ' rather than in each branch above.
        If My.Settings.Metric Then
            DesiredWT = DesiredWT & " " & RM.GetString("kg")
            ADG = ADG & " " & RM.GetString("kg/day")
        Else
            DesiredWT = DesiredWT & " " & RM.GetString("lbs")
            ADG = ADG & " " & RM.GetString("lbs/day")
        End If

        InputtedDMILabel = RM.GetString("Inputted DMI") & ":"
        ' The kgORlbs() result is appended with no separating space, unlike the other values that
        ' insert " " before their unit.
        InputtedDMI = "   " & Format(DisplayWeight(C.TotalDMFed), "0.00") & kgORlbs()
        PredictedDMILabel = RM.GetString("Predicted DMI") & ":"
        PredictedDMI = "   " & Format(DisplayWeight(C.PredDMI), "0.00") & kgORlbs()

        ' The grid holds label/value pairs in column pairs 0-1, 2-3, 4-5 and 6-7; farm and cattle
        ' names start with two spaces instead of three.
        With tbl
            .Cells(0, 0).Text = RM.GetString("Farm") & ":"
            .Cells(0, 1).Text = "  " & mod_Main.Farm.Name
            .Cells(0, 2).Text = DesiredWTLabel
            .Cells(0, 3).Text = DesiredWT

            .Cells(1, 0).Text = RM.GetString("Cattle") & ":"
            .Cells(1, 1).Text = "  " & C.Name
            .Cells(1, 2).Text = BCSLabel
            .Cells(1, 3).Text = BCS

            ' "Dry Cow" and "Dual Purpose" take this layout but do not contain "Lactating". Their
            ' lactation labels and values are therefore the empty strings set above, and only ADG
            ' appears in this section, at row 2.
            Select Case C.AnimalType
                Case "Lactating Dairy Cow", "Lactating Beef Cow", "Dual Purpose", "Dry Cow"
                    .Cells(2, 2).Text = ADGLabel
                    .Cells(2, 3).Text = ADG

                    .Cells(0, 4).Text = DaysInMilkLabel
                    .Cells(0, 5).Text = DaysInMilk
                    .Cells(1, 4).Text = MilkLabel
                    .Cells(1, 5).Text = Milk
                    .Cells(2, 4).Text = MilkFatLabel
                    .Cells(2, 5).Text = MilkFat
                    .Cells(3, 4).Text = MilkProteinLabel
                    .Cells(3, 5).Text = MilkProtein
                ' Every other animal type moves ADG to column pair 4-5 above the allowable gains
                ' and blanks row 2 of pair 2-3 and row 3 of pair 4-5.
                Case Else
                    .Cells(2, 2).Text = ""
                    .Cells(2, 3).Text = ""

                    .Cells(0, 4).Text = ADGLabel
                    .Cells(0, 5).Text = ADG
                    .Cells(1, 4).Text = MEAllowableGainLabel
                    .Cells(1, 5).Text = MEAllowableGain
                    .Cells(2, 4).Text = MPAllowableGainLabel
                    .Cells(2, 5).Text = MPAllowableGain
                    .Cells(3, 4).Text = ""
                    .Cells(3, 5).Text = ""
            End Select

            .Cells(0, 6).Text = InputtedDMILabel
            .Cells(0, 7).Text = InputtedDMI
            .Cells(1, 6).Text = PredictedDMILabel
            .Cells(1, 7).Text = PredictedDMI

            ' Label columns are right-aligned and value columns left-aligned, so each label sits
            ' against its value.
            .Cols(0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
            .Cols(1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            .Cols(2).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
            .Cols(3).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            .Cols(4).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
            .Cols(5).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
            .Cols(6).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
            .Cols(7).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left

            ' The 2-inch table height equals the four rows of 0.5 inch set below.
            .Height = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Inch)
            .Width = New C1.C1Preview.Unit(20, C1.C1Preview.UnitTypeEnum.Inch)


            For I As Integer = 0 To 3
                .Rows(I).Height = New C1.C1Preview.Unit(.5, C1.C1Preview.UnitTypeEnum.Inch)
            Next

            ' The column widths add up to the 20-inch table width: 2.25 + 3.75 + 2 + 2.25 + 3.25 +
            ' 2.25 + 2.5 + 1.75 = 20.
            For I As Integer = 0 To 7
                Select Case I
                    Case 0
                        .Cols(I).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 1
                        .Cols(I).Width = New C1.C1Preview.Unit(3.75, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 2
                        .Cols(I).Width = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 3
                        .Cols(I).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 4
                        .Cols(I).Width = New C1.C1Preview.Unit(3.25, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 5
                        .Cols(I).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 6
                        .Cols(I).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Inch)
                    Case 7
                        .Cols(I).Width = New C1.C1Preview.Unit(1.75, C1.C1Preview.UnitTypeEnum.Inch)
                End Select
            Next
        End With

        Return tbl
    End Function

#End Region

    ''' <summary>
    ''' Builds a one-column signature table at absolute position X, Y in inches; X and Y are only
    ''' read, never changed. Row 0 holds the image and rows 1 and 2 hold the two expanded signature
    ''' texts. Rows are added only for texts that are not blank after trimming, and the table height
    ''' counts only those rows.
    ''' </summary>
    Public Function Signature_Block(ByRef Doc As C1.C1Preview.C1PrintDocument, ByRef X As Single, ByRef Y As Single) As C1.C1Preview.RenderTable
        Dim tbl As New C1.C1Preview.RenderTable()
        Dim Signature_Block_1 As String
        Dim Signature_Block_2 As String
        Dim Y_Pos As Single = 0

        ' Both templates come from user settings and may contain any of the placeholder tokens
        ' below, each looked up through RM.GetString.
        Signature_Block_1 = My.Settings.Signature_Block_1
        Signature_Block_2 = My.Settings.Signature_Block_2

        ' String.Replace swaps every occurrence of a token and is case-sensitive, so a token
        ' written with different casing stays in the text unchanged.
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
        ' Each Format(Now, ...) call reads the clock separately, in "Short Date", "Long Date" or
        ' "g" (general date with short time) form.
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now, "g"))

        ' The second template goes through the same token list in the same order, so both lines
        ' expand the same set of placeholders.
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now, "g"))

        Dim SigImg As New C1.C1Preview.RenderImage
        SigImg.Image = Signature

        With tbl
            ' Stretching in both directions with left/center alignment scales the image to fill
            ' row 0 and anchors it to the left edge.
            .Cells(0, 0).Style.ImageAlign.StretchHorz = True
            .Cells(0, 0).Style.ImageAlign.StretchVert = True
            .Cells(0, 0).Style.ImageAlign.AlignHorz = C1.C1Preview.ImageAlignHorzEnum.Left
            .Cells(0, 0).Style.ImageAlign.AlignVert = C1.C1Preview.ImageAlignVertEnum.Center
            .Cells(0, 0).RenderObject = SigImg
            ' Y_Pos adds up the fixed row heights so the table height set below matches the rows
            ' actually filled.
            .Rows(0).Height = New C1.C1Preview.Unit(1.75, C1.C1Preview.UnitTypeEnum.Inch)
            Y_Pos += 1.75

            ' Trim is used both for the blank test and for the cell text, so a template of only
            ' spaces adds no row, and leading or trailing spaces are dropped.
            If Trim(Signature_Block_1) <> "" Then
                .Cells(1, 0).Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
                .Cells(1, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
                .Cells(1, 0).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                .Cells(1, 0).Text = Trim(Signature_Block_1)
                .Rows(1).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
                Y_Pos += 0.5
            End If

            If Trim(Signature_Block_2) <> "" Then
                .Cells(2, 0).Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
                .Cells(2, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
                .Cells(2, 0).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                .Cells(2, 0).Text = Trim(Signature_Block_2)
                .Rows(2).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)
                Y_Pos += 0.5
            End If

            .Cols(0).Width = New C1.C1Preview.Unit(8, C1.C1Preview.UnitTypeEnum.Inch)
            ' With both texts present the height is 1.75 + 0.5 + 0.5 = 2.75 inches; with only the
            ' image it stays 1.75.
            .Height = New C1.C1Preview.Unit(Y_Pos, C1.C1Preview.UnitTypeEnum.Inch)
            .Width = New C1.C1Preview.Unit(8, C1.C1Preview.UnitTypeEnum.Inch)
            ' These absolute X and Y coordinates are what distinguish this overload from the one
            ' below.
            .X = New C1.C1Preview.Unit(X, C1.C1Preview.UnitTypeEnum.Inch)
            .Y = New C1.C1Preview.Unit(Y, C1.C1Preview.UnitTypeEnum.Inch)

        End With

        Return tbl
    End Function

    ''' <summary>
    ''' Same token expansion and image-over-text layout as the positioned overload, but no X, Y or
    ''' table height is set. The table's position comes from where the caller adds it, and row
    ''' heights come from the content.
    ''' </summary>
    Public Function Signature_Block(ByRef Doc As C1.C1Preview.C1PrintDocument) As C1.C1Preview.RenderTable
        Dim tbl As New C1.C1Preview.RenderTable()
        Dim Signature_Block_1 As String
        Dim Signature_Block_2 As String

        Signature_Block_1 = My.Settings.Signature_Block_1
        Signature_Block_2 = My.Settings.Signature_Block_2

        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
        Signature_Block_1 = Signature_Block_1.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now, "g"))

        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
        Signature_Block_2 = Signature_Block_2.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now, "g"))

        Dim SigImg As New C1.C1Preview.RenderImage
        SigImg.Image = Signature

        With tbl
            ' AutoSize lets each row take its content's height, replacing the fixed row heights
            ' and Y_Pos total used in the other overload.
            .RowSizingMode = C1.C1Preview.TableSizingModeEnum.AutoSize
            .Cells(0, 0).Style.ImageAlign.StretchHorz = True
            .Cells(0, 0).Style.ImageAlign.StretchVert = True
            .Cells(0, 0).Style.ImageAlign.AlignHorz = C1.C1Preview.ImageAlignHorzEnum.Left
            .Cells(0, 0).Style.ImageAlign.AlignVert = C1.C1Preview.ImageAlignVertEnum.Center
            .Cells(0, 0).RenderObject = SigImg

            If Trim(Signature_Block_1) <> "" Then
                .Cells(1, 0).Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
                .Cells(1, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
                .Cells(1, 0).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                .Cells(1, 0).Text = Trim(Signature_Block_1)
            End If

            If Trim(Signature_Block_2) <> "" Then
                .Cells(2, 0).Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular)
                .Cells(2, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
                .Cells(2, 0).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                .Cells(2, 0).Text = Trim(Signature_Block_2)
            End If

            ' Only the width is fixed; the height follows the auto-sized rows.
            .Width = New C1.C1Preview.Unit(8, C1.C1Preview.UnitTypeEnum.Inch)

        End With

        Return tbl
    End Function

#Region "CNCPS Evaluation Report"

    ''' <summary>
    ''' Adds the report's parts to Doc.Body in a fixed order: title, a 0.5-inch spacer, summary,
    ''' evaluation table, then an optional signature. curX and curY are passed by reference, and the
    ''' caller sees curX set to 1.795 afterwards.
    ''' </summary>
    Public Sub CNCPS_Evaluation_Report(ByRef Doc As C1.C1Preview.C1PrintDocument, ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByRef curX As Single, ByRef curY As Single)
        With Doc
            Dim ReportTitleTbl As New C1.C1Preview.RenderTable()
            Dim SummaryData As New C1.C1Preview.RenderTable()
            ' curX and curY are passed by reference to ReportTitle and Summary, so the Y used for
            ' the evaluation table is whatever value curY holds after these calls.
            ReportTitleTbl = ReportTitle(Doc, RM.GetString("CNCPS Evaluation"), curX, curY, -1)
            SummaryData = Summary(Doc, C, curX, curY, -1)

            .Body.Children.Add(ReportTitleTbl)
            ' RenderEmpty adds a 0.5-inch vertical gap between the title and summary tables.
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Inch)))
            .Body.Children.Add(SummaryData)

            Dim EvaluationTbl As New C1.C1Preview.RenderTable()
            ' Overwriting curX also changes the caller's variable, because it is ByRef; the
            ' evaluation table is placed at this X and the current curY.
            curX = 1.795
            EvaluationTbl = CNCPS_Evaluation_Table(Doc, C)
            EvaluationTbl.X = New C1.C1Preview.Unit(curX, C1.C1Preview.UnitTypeEnum.Inch)
            EvaluationTbl.Y = New C1.C1Preview.Unit(curY, C1.C1Preview.UnitTypeEnum.Inch)
            .Body.Children.Add(EvaluationTbl)

            ' Signature Block
            If My.Settings.Signature_CNCPS_Eval = True Then
                Dim SigBlockTable As New C1.C1Preview.RenderTable
                ' The signature is placed at a fixed position of 1 inch across and 23 inches down,
                ' regardless of curY.
                SigBlockTable = mod_ReportsCode.Signature_Block(Doc, 1, 23)
                .Body.Children.Add(SigBlockTable)
            End If
        End With
    End Sub

#End Region

End Module
