' Builds and shows a print preview of a group's feeding sheet from the on-screen spreadsheet grid.
' A page header table is laid out from the settings header text, two optional logos and the
' group's intake figures, and an optional footer or disclaimer is added. Then the grid's rows up
' to the end of the feed section are copied into text lists. Its data columns are packed in pairs
' into as many tables as the page width needs, each repeating the two leftmost label columns.
' Notes may follow, and the document is generated before the preview window is shown.
Imports C1.C1Preview
Imports FarPoint.Win.Spread
Imports JALNENEX.Cattle_Class_Library
Imports ConversionFunctions = JALNENEX.Cattle.Professional.mod_ConversionFunctions

Partial Module mod_ReportsCode

    ''' <summary>
    ''' C supplies the group name, intake figures, recipe, font and notes; FS is the grid to print,
    ''' with two column-header rows, labels in columns 0 and 1 and data columns taken in pairs from
    ''' column 2. Landscape_Mode sets both the page orientation and the width limit used when
    ''' packing columns.
    ''' </summary>
    Public Sub Create_Feeding_Sheet_Report(ByVal C As clsCattle, ByVal FS As SheetView, ByVal Landscape_Mode As Boolean)
        ' An empty grid has nothing to print, so the method returns before any report form is
        ' created.
        If FS.Columns.Count = 0 OrElse FS.Rows.Count = 0 Then Exit Sub

        Dim frmReport As New frmReport
        frmReport.MdiParent = MainForm

        'Add logo to the report
        If ProgramLogo IsNot Nothing Then
            ' If assigning the logo throws, the picture box is cleared. The layout code below
            ' tests the picture box rather than ProgramLogo, so that case picks a layout without
            ' the logo.
            Try
                frmReport.picLogo.Image = ProgramLogo
            Catch ex As Exception
                frmReport.picLogo.Image = Nothing
            End Try
        Else
            frmReport.picLogo.Image = Nothing
        End If

        'Add secondary logo to the report
        If SecondaryProgramLogo IsNot Nothing Then
            ' Same fallback as the primary logo: a failed assignment leaves the secondary picture
            ' box empty.
            Try
                frmReport.picSecondaryLogo.Image = SecondaryProgramLogo
            Catch ex As Exception
                frmReport.picSecondaryLogo.Image = Nothing
            End Try
        Else
            frmReport.picSecondaryLogo.Image = Nothing
        End If

        Dim d As C1PrintDocument
        d = frmReport.Doc
        ' d and frmReport.Doc are the same document, so clearing it here empties the document that
        ' the rest of the method fills through d.
        frmReport.Doc.Clear()

        ' Each placeholder is looked up through RM, so the tokens users type in the header setting
        ' are the localized ones, and every occurrence of a token is replaced.
        Dim strHeader As String = My.Settings.ReportHeader
        strHeader = strHeader.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
        strHeader = strHeader.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
        strHeader = strHeader.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
        strHeader = strHeader.Replace(RM.GetString("_(Short Date)_"), Format(Now(), "Short Date"))
        strHeader = strHeader.Replace(RM.GetString("_(Long Date)_"), Format(Now(), "Long Date"))
        strHeader = strHeader.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
        strHeader = strHeader.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
        strHeader = strHeader.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
        strHeader = strHeader.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
        strHeader = strHeader.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
        strHeader = strHeader.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now(), "g"))
        ' The recipe is only dereferenced when the token is present, so a header without it never
        ' touches C.Ration.Recipe. A missing recipe turns the token into an empty string.
        If strHeader.Contains(RM.GetString("_(Recipe Name)_")) Then
            If Not IsNothing(C.Ration.Recipe) Then
                strHeader = strHeader.Replace(RM.GetString("_(Recipe Name)_"), C.Ration.Recipe.Name)
            Else
                strHeader = strHeader.Replace(RM.GetString("_(Recipe Name)_"), "")
            End If
        End If
        ' The version text is built from Major, Minor and Build only, so the Revision part of the
        ' assembly version never appears.
        strHeader = strHeader.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") + " " + CStr(My.Application.Info.Version.Major) + "." + CStr(My.Application.Info.Version.Minor) + "." + CStr(My.Application.Info.Version.Build))

        Dim strFooter As String
        ' The disclaimer, when enabled, takes the place of the normal footer text entirely. Both
        ' go through the same placeholder replacement below.
        If Not My.Settings.UseDisclaimer Then
            strFooter = My.Settings.ReportFooter
        Else
            strFooter = My.Settings.Disclaimer
        End If
        strFooter = strFooter.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
        strFooter = strFooter.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
        strFooter = strFooter.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
        strFooter = strFooter.Replace(RM.GetString("_(Short Date)_"), Format(Now(), "Short Date"))
        strFooter = strFooter.Replace(RM.GetString("_(Long Date)_"), Format(Now(), "Long Date"))
        strFooter = strFooter.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
        strFooter = strFooter.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
        strFooter = strFooter.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
        strFooter = strFooter.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
        strFooter = strFooter.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
        strFooter = strFooter.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now(), "g"))
        If strFooter.Contains(RM.GetString("_(Recipe Name)_")) Then
            If Not IsNothing(C.Ration.Recipe) Then
                strFooter = strFooter.Replace(RM.GetString("_(Recipe Name)_"), C.Ration.Recipe.Name)
            Else
                strFooter = strFooter.Replace(RM.GetString("_(Recipe Name)_"), "")
            End If
        End If
        strFooter = strFooter.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") + " " + CStr(My.Application.Info.Version.Major) + "." + CStr(My.Application.Info.Version.Minor) + "." + CStr(My.Application.Info.Version.Build))

        ' t becomes the page header table; its shape (two or three columns, four or five rows)
        ' depends on whether header text and logos exist.
        Dim t As New RenderTable()
        Dim RL_Footer As RenderText = Nothing
        Dim ri1 As New RenderImage()

        ' ri1 and ri2 take their images from the picture boxes, so they reflect the fallback
        ' above. They are set to Nothing when the matching logo setting is absent.
        If Not IsNothing(ProgramLogo) Then
            ri1.Image = frmReport.picLogo.Image
        Else
            ri1 = Nothing
        End If

        Dim ri2 As New RenderImage()
        If Not IsNothing(SecondaryProgramLogo) Then
            ri2.Image = frmReport.picSecondaryLogo.Image
        Else
            ri2 = Nothing
        End If
        ' The disclaimer is printed at 6 points instead of 8. A blank footer or disclaimer leaves
        ' RL_Footer as Nothing, so no page footer is attached.
        If My.Settings.UseDisclaimer = False Then
            If strFooter <> "" Then
                RL_Footer = New RenderText(strFooter, New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular))
            End If
        Else
            If strFooter <> "" Then
                RL_Footer = New RenderText(strFooter, New Font(My.Settings.ProgramFont.Name, 6, FontStyle.Regular))
            End If
        End If

        If Not RL_Footer Is Nothing Then
            RL_Footer.Style.TextAlignHorz = AlignHorzEnum.Center
        End If

        Dim HeaderHeight As Single
        ' Six layouts follow: header text or none, each with both logos, primary logo only, or no
        ' primary logo. A secondary logo without a primary one falls into the no-logo branch and
        ' is not printed.
        If strHeader <> "" Then
            ' Both logos with header text gives three columns: primary logo, header text,
            ' secondary logo. The title row therefore spans 3 columns here and 2 everywhere else.
            If Not frmReport.picLogo.Image Is Nothing And Not frmReport.picSecondaryLogo.Image Is Nothing Then
                t.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                t.Cells(0, 0).Style.ImageAlign.StretchVert = True
                t.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                t.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                t.Cells(0, 0).RenderObject = ri1
                t.Cells(0, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 10, FontStyle.Regular)
                t.Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                t.Cells(0, 1).Style.TextAlignVert = AlignVertEnum.Center
                t.Cells(0, 1).Text = strHeader
                t.Cells(0, 2).Style.ImageAlign.StretchHorz = True
                t.Cells(0, 2).Style.ImageAlign.StretchVert = True
                t.Cells(0, 2).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                t.Cells(0, 2).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                t.Cells(0, 2).RenderObject = ri2
                t.Cells(1, 0).Text = RM.GetString("Feeding Sheet")
                t.Cells(1, 0).SpanCols = 3
                t.Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                t.Cells(1, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 14, FontStyle.Bold)
                t.Cells(2, 0).Text = RM.GetString("Group Name") + ":  " + C.Name
                t.Cells(3, 0).Text = RM.GetString("Date") + ":  " + Now.ToShortDateString
                ' The dry matter intake is converted by DisplayWeight and shown with two decimals,
                ' so a displayed value of 12.3456 prints as 12.35. Only the unit label follows the
                ' Metric setting.
                If My.Settings.Metric Then
                    t.Cells(2, 1).Text = RM.GetString("Inputted DMI") + ":  " + Format(ConversionFunctions.DisplayWeight(C.TotalDMFed), "0.00") + " " + RM.GetString("kg/day")
                Else
                    t.Cells(2, 1).Text = RM.GetString("Inputted DMI") + ":  " + Format(ConversionFunctions.DisplayWeight(C.TotalDMFed), "0.00") + " " + RM.GetString("lbs/day")
                End If
                ' A FeedingSheet_By of 0 means the sheet is for a percentage of the daily total.
                ' Any other value prints FeedingSheet_Amount as stored, with a kg or lbs label.
                If C.FeedingSheet_By = 0 Then
                    t.Cells(3, 1).Text = RM.GetString("Feeding for") + " " + CStr(C.FeedingSheet_perIntake) + RM.GetString("% Daily Total")
                Else
                    If My.Settings.Metric Then
                        t.Cells(3, 1).Text = RM.GetString("Formulating for") + " " + CStr(C.FeedingSheet_Amount) + " " + RM.GetString("kg")
                    Else
                        t.Cells(3, 1).Text = RM.GetString("Formulating for") + " " + CStr(C.FeedingSheet_Amount) + " " + RM.GetString("lbs")
                    End If
                End If
                ' Rows 2 and 3 hold the group, date, intake and target lines in two centred
                ' 12-point columns.
                For i As Integer = 2 To 3
                    t.Cells(i, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Regular)
                    t.Cells(i, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                    t.Cells(i, 0).Style.TextAlignVert = AlignVertEnum.Center
                    t.Cells(i, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Regular)
                    t.Cells(i, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                    t.Cells(i, 1).Style.TextAlignVert = AlignVertEnum.Center
                Next
                ' Row 4 is left blank as a 1 cm gap between the header and the page body.
                t.Cells(4, 0).Text = ""
                ' The row heights add up to the table height: 1.5 + 0.75 + 0.75 + 0.75 + 1 = 4.75
                ' cm. Changing a row height here means changing the total too.
                t.Height = New Unit(4.75, UnitTypeEnum.Cm)
                t.Rows(0).Height = New Unit(1.5, UnitTypeEnum.Cm)
                t.Rows(1).Height = New Unit(0.75, UnitTypeEnum.Cm)
                t.Rows(2).Height = New Unit(0.75, UnitTypeEnum.Cm)
                t.Rows(3).Height = New Unit(0.75, UnitTypeEnum.Cm)
                t.Rows(4).Height = New Unit(1, UnitTypeEnum.Cm)

                HeaderHeight = 2.75
            ElseIf Not frmReport.picLogo.Image Is Nothing Then
                t.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                t.Cells(0, 0).Style.ImageAlign.StretchVert = True
                t.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                t.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                t.Cells(0, 0).RenderObject = ri1
                t.Cells(0, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 10, FontStyle.Regular)
                t.Cells(0, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                t.Cells(0, 1).Style.TextAlignVert = AlignVertEnum.Center
                t.Cells(0, 1).Text = strHeader
                t.Cells(1, 0).Text = RM.GetString("Feeding Sheet")
                t.Cells(1, 0).SpanCols = 2
                t.Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                t.Cells(1, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 14, FontStyle.Bold)
                t.Cells(2, 0).Text = RM.GetString("Group Name") + ":  " + C.Name
                t.Cells(3, 0).Text = RM.GetString("Date") + ":  " + Now.ToShortDateString
                If My.Settings.Metric Then
                    t.Cells(2, 1).Text = RM.GetString("Inputted DMI") + ":  " + Format(ConversionFunctions.DisplayWeight(C.TotalDMFed), "0.00") + " " + RM.GetString("kg/day")
                Else
                    t.Cells(2, 1).Text = RM.GetString("Inputted DMI") + ":  " + Format(ConversionFunctions.DisplayWeight(C.TotalDMFed), "0.00") + " " + RM.GetString("lbs/day")
                End If
                If C.FeedingSheet_By = 0 Then
                    t.Cells(3, 1).Text = RM.GetString("Feeding for") + " " + CStr(C.FeedingSheet_perIntake) + RM.GetString("% Daily Total")
                Else
                    If My.Settings.Metric Then
                        t.Cells(3, 1).Text = RM.GetString("Formulating for") + " " + CStr(C.FeedingSheet_Amount) + " " + RM.GetString("kg")
                    Else
                        t.Cells(3, 1).Text = RM.GetString("Formulating for") + " " + CStr(C.FeedingSheet_Amount) + " " + RM.GetString("lbs")
                    End If
                End If
                For i As Integer = 2 To 3
                    t.Cells(i, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Regular)
                    t.Cells(i, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                    t.Cells(i, 0).Style.TextAlignVert = AlignVertEnum.Center
                    t.Cells(i, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Regular)
                    t.Cells(i, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                    t.Cells(i, 1).Style.TextAlignVert = AlignVertEnum.Center
                Next
                t.Cells(4, 0).Text = ""
                t.Height = New Unit(4.75, UnitTypeEnum.Cm)
                t.Rows(0).Height = New Unit(1.5, UnitTypeEnum.Cm)
                t.Rows(1).Height = New Unit(0.75, UnitTypeEnum.Cm)
                t.Rows(2).Height = New Unit(0.75, UnitTypeEnum.Cm)
                t.Rows(3).Height = New Unit(0.75, UnitTypeEnum.Cm)
                t.Rows(4).Height = New Unit(1, UnitTypeEnum.Cm)

                HeaderHeight = 2.75
            Else
                t.Cells(0, 0).Text = strHeader
                t.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                t.Cells(0, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 10, FontStyle.Regular)
                t.Cells(1, 0).Text = RM.GetString("Feeding Sheet")
                t.Cells(1, 0).SpanCols = 2
                t.Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                t.Cells(1, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 14, FontStyle.Bold)
                t.Cells(2, 0).Text = RM.GetString("Group Name") + ":  " + C.Name
                t.Cells(3, 0).Text = RM.GetString("Date") + ":  " + Now.ToShortDateString
                If My.Settings.Metric Then
                    t.Cells(2, 1).Text = RM.GetString("Inputted DMI") + ":  " + Format(ConversionFunctions.DisplayWeight(C.TotalDMFed), "0.00") + " " + RM.GetString("kg/day")
                Else
                    t.Cells(2, 1).Text = RM.GetString("Inputted DMI") + ":  " + Format(ConversionFunctions.DisplayWeight(C.TotalDMFed), "0.00") + " " + RM.GetString("lbs/day")
                End If
                If C.FeedingSheet_By = 0 Then
                    t.Cells(3, 1).Text = RM.GetString("Feeding for") + " " + CStr(C.FeedingSheet_perIntake) + RM.GetString("% Daily Total")
                Else
                    If My.Settings.Metric Then
                        t.Cells(3, 1).Text = RM.GetString("Formulating for") + " " + CStr(C.FeedingSheet_Amount) + " " + RM.GetString("kg")
                    Else
                        t.Cells(3, 1).Text = RM.GetString("Formulating for") + " " + CStr(C.FeedingSheet_Amount) + " " + RM.GetString("lbs")
                    End If
                End If
                For i As Integer = 2 To 3
                    t.Cells(i, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Regular)
                    t.Cells(i, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                    t.Cells(i, 0).Style.TextAlignVert = AlignVertEnum.Center
                    t.Cells(i, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Regular)
                    t.Cells(i, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                    t.Cells(i, 1).Style.TextAlignVert = AlignVertEnum.Center
                Next
                t.Cells(4, 0).Text = ""
                t.Height = New Unit(4.25, UnitTypeEnum.Cm)
                t.Rows(0).Height = New Unit(1, UnitTypeEnum.Cm)
                t.Rows(1).Height = New Unit(0.75, UnitTypeEnum.Cm)
                t.Rows(2).Height = New Unit(0.75, UnitTypeEnum.Cm)
                t.Rows(3).Height = New Unit(0.75, UnitTypeEnum.Cm)
                t.Rows(4).Height = New Unit(1, UnitTypeEnum.Cm)
            End If
        Else 'No Header
            ' Without header text but with both logos, the two logos share the first row side by
            ' side in columns 0 and 1.
            If Not frmReport.picLogo.Image Is Nothing And Not frmReport.picSecondaryLogo.Image Is Nothing Then
                t.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                t.Cells(0, 0).Style.ImageAlign.StretchVert = True
                t.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                t.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                t.Cells(0, 0).RenderObject = ri1
                t.Cells(0, 1).Style.ImageAlign.StretchHorz = True
                t.Cells(0, 1).Style.ImageAlign.StretchVert = True
                t.Cells(0, 1).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                t.Cells(0, 1).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                t.Cells(0, 1).RenderObject = ri2
                t.Cells(1, 0).Text = RM.GetString("Feeding Sheet")
                t.Cells(1, 0).SpanCols = 2
                t.Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                t.Cells(1, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 14, FontStyle.Bold)
                t.Cells(2, 0).Text = RM.GetString("Group Name") + ":  " + C.Name
                t.Cells(3, 0).Text = RM.GetString("Date") + ":  " + Now.ToShortDateString
                If My.Settings.Metric Then
                    t.Cells(2, 1).Text = RM.GetString("Inputted DMI") + ":  " + Format(ConversionFunctions.DisplayWeight(C.TotalDMFed), "0.00") + " " + RM.GetString("kg/day")
                Else
                    t.Cells(2, 1).Text = RM.GetString("Inputted DMI") + ":  " + Format(ConversionFunctions.DisplayWeight(C.TotalDMFed), "0.00") + " " + RM.GetString("lbs/day")
                End If
                If C.FeedingSheet_By = 0 Then
                    t.Cells(3, 1).Text = RM.GetString("Feeding for") + " " + CStr(C.FeedingSheet_perIntake) + RM.GetString("% Daily Total")
                Else
                    If My.Settings.Metric Then
                        t.Cells(3, 1).Text = RM.GetString("Formulating for") + " " + CStr(C.FeedingSheet_Amount) + " " + RM.GetString("kg")
                    Else
                        t.Cells(3, 1).Text = RM.GetString("Formulating for") + " " + CStr(C.FeedingSheet_Amount) + " " + RM.GetString("lbs")
                    End If
                End If
                For i As Integer = 2 To 3
                    t.Cells(i, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Regular)
                    t.Cells(i, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                    t.Cells(i, 0).Style.TextAlignVert = AlignVertEnum.Center
                    t.Cells(i, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Regular)
                    t.Cells(i, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                    t.Cells(i, 1).Style.TextAlignVert = AlignVertEnum.Center
                Next
                t.Cells(4, 0).Text = ""
                t.Height = New Unit(4.75, UnitTypeEnum.Cm)
                t.Rows(0).Height = New Unit(1.5, UnitTypeEnum.Cm)
                t.Rows(1).Height = New Unit(0.75, UnitTypeEnum.Cm)
                t.Rows(2).Height = New Unit(0.75, UnitTypeEnum.Cm)
                t.Rows(3).Height = New Unit(0.75, UnitTypeEnum.Cm)
                t.Rows(4).Height = New Unit(1, UnitTypeEnum.Cm)

                HeaderHeight = 2.75
            ElseIf Not frmReport.picLogo.Image Is Nothing Then
                t.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                t.Cells(0, 0).Style.ImageAlign.StretchVert = True
                t.Cells(0, 0).Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                t.Cells(0, 0).Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                t.Cells(0, 0).RenderObject = ri1
                t.Cells(1, 0).Text = RM.GetString("Feeding Sheet")
                t.Cells(1, 0).SpanCols = 2
                t.Cells(1, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                t.Cells(1, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 14, FontStyle.Bold)
                t.Cells(2, 0).Text = RM.GetString("Group Name") + ":  " + C.Name
                t.Cells(3, 0).Text = RM.GetString("Date") + ":  " + Now.ToShortDateString
                If My.Settings.Metric Then
                    t.Cells(2, 1).Text = RM.GetString("Inputted DMI") + ":  " + Format(ConversionFunctions.DisplayWeight(C.TotalDMFed), "0.00") + " " + RM.GetString("kg/day")
                Else
                    t.Cells(2, 1).Text = RM.GetString("Inputted DMI") + ":  " + Format(ConversionFunctions.DisplayWeight(C.TotalDMFed), "0.00") + " " + RM.GetString("lbs/day")
                End If
                If C.FeedingSheet_By = 0 Then
                    t.Cells(3, 1).Text = RM.GetString("Feeding for") + " " + CStr(C.FeedingSheet_perIntake) + RM.GetString("% Daily Total")
                Else
                    If My.Settings.Metric Then
                        t.Cells(3, 1).Text = RM.GetString("Formulating for") + " " + CStr(C.FeedingSheet_Amount) + " " + RM.GetString("kg")
                    Else
                        t.Cells(3, 1).Text = RM.GetString("Formulating for") + " " + CStr(C.FeedingSheet_Amount) + " " + RM.GetString("lbs")
                    End If
                End If
                For i As Integer = 2 To 3
                    t.Cells(i, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Regular)
                    t.Cells(i, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                    t.Cells(i, 0).Style.TextAlignVert = AlignVertEnum.Center
                    t.Cells(i, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Regular)
                    t.Cells(i, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                    t.Cells(i, 1).Style.TextAlignVert = AlignVertEnum.Center
                Next
                t.Cells(4, 0).Text = ""
                t.Height = New Unit(4.75, UnitTypeEnum.Cm)
                t.Rows(0).Height = New Unit(1.5, UnitTypeEnum.Cm)
                t.Rows(1).Height = New Unit(0.75, UnitTypeEnum.Cm)
                t.Rows(2).Height = New Unit(0.75, UnitTypeEnum.Cm)
                t.Rows(3).Height = New Unit(0.75, UnitTypeEnum.Cm)
                t.Rows(4).Height = New Unit(1, UnitTypeEnum.Cm)

                HeaderHeight = 2.75
            Else
                t.Cells(0, 0).Text = RM.GetString("Feeding Sheet")
                t.Cells(0, 0).SpanCols = 2
                t.Cells(0, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                t.Cells(0, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 14, FontStyle.Bold)
                t.Cells(1, 0).Text = RM.GetString("Group Name") + ":  " + C.Name
                t.Cells(2, 0).Text = RM.GetString("Date") + ":  " + Now.ToShortDateString
                If My.Settings.Metric Then
                    t.Cells(1, 1).Text = RM.GetString("Inputted DMI") + ":  " + Format(ConversionFunctions.DisplayWeight(C.TotalDMFed), "0.00") + " " + RM.GetString("kg/day")
                Else
                    t.Cells(1, 1).Text = RM.GetString("Inputted DMI") + ":  " + Format(ConversionFunctions.DisplayWeight(C.TotalDMFed), "0.00") + " " + RM.GetString("lbs/day")
                End If
                If C.FeedingSheet_By = 0 Then
                    t.Cells(2, 1).Text = RM.GetString("Feeding for") + " " + CStr(C.FeedingSheet_perIntake) + RM.GetString("% Daily Total")
                Else
                    If My.Settings.Metric Then
                        t.Cells(2, 1).Text = RM.GetString("Formulating for") + " " + CStr(C.FeedingSheet_Amount) + " " + RM.GetString("kg")
                    Else
                        t.Cells(2, 1).Text = RM.GetString("Formulating for") + " " + CStr(C.FeedingSheet_Amount) + " " + RM.GetString("lbs")
                    End If
                End If
                For i As Integer = 1 To 2
                    t.Cells(i, 0).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Regular)
                    t.Cells(i, 0).Style.TextAlignHorz = AlignHorzEnum.Center
                    t.Cells(i, 0).Style.TextAlignVert = AlignVertEnum.Center
                    t.Cells(i, 1).Style.Font = New Font(My.Settings.ProgramFont.Name, 12, FontStyle.Regular)
                    t.Cells(i, 1).Style.TextAlignHorz = AlignHorzEnum.Center
                    t.Cells(i, 1).Style.TextAlignVert = AlignVertEnum.Center
                Next
                t.Cells(3, 0).Text = ""
                t.Height = New Unit(3.25, UnitTypeEnum.Cm)
                t.Rows(0).Height = New Unit(0.75, UnitTypeEnum.Cm)
                t.Rows(1).Height = New Unit(0.75, UnitTypeEnum.Cm)
                t.Rows(2).Height = New Unit(0.75, UnitTypeEnum.Cm)
                t.Rows(3).Height = New Unit(1, UnitTypeEnum.Cm)

                HeaderHeight = 2
            End If
        End If

        ' A fresh layout is built on every call, so nothing from an earlier report's header,
        ' footer or margins carries over.
        pl = New PageLayout()
        pl.PageSettings = New C1PageSettings

        If t.Rows.Count > 0 Then pl.PageHeader = t
        If RL_Footer IsNot Nothing Then pl.PageFooter = RL_Footer

        pl.PageSettings.TopMargin = New Unit(0.635, UnitTypeEnum.Cm)
        pl.PageSettings.Landscape = Landscape_Mode
        ' The bottom margin doubles from 0.635 cm to 1.27 cm when the disclaimer is printed.
        If My.Settings.UseDisclaimer = False Then
            pl.PageSettings.BottomMargin = New Unit(0.635, UnitTypeEnum.Cm)
        Else
            pl.PageSettings.BottomMargin = New Unit(1.27, UnitTypeEnum.Cm)
        End If
        pl.PageSettings.LeftMargin = New Unit(0.635, UnitTypeEnum.Cm)
        pl.PageSettings.RightMargin = New Unit(0.635, UnitTypeEnum.Cm)

        ' The watermark is applied after the header, footer and margins are set, and before the
        ' layout is handed to the document.
        Apply_Watermark(pl)

        ' The layout must be assigned before the body is filled and before Generate runs, since it
        ' governs every page.
        d.PageLayout = pl

        '==========	 Sheet contents	 ==========

        'Find page width (cm)
        Dim Page_Width As Single
        If Landscape_Mode = False Then
            Page_Width = 18.59
        Else
            Page_Width = 25.94
        End If

        With d
            ' The same font is used to measure column widths below and is handed to
            ' Feeding_Sheet_Table, so the measured widths track the font chosen for this group's
            ' sheet.
            Dim fnt As New Font(C.FeedingSheet_Font_Name, C.FeedingSheet_Font_Size)
            Dim FixedCols As New List(Of List(Of String))
            ' The top column-header text over column 2 is passed once to the table builder. For
            ' that reason column 2's width below ignores header row 0.
            Dim HeaderText As String = FS.ColumnHeader.Cells(0, 2).Text
            Dim LastRow As Integer = -1
            Dim TotalsRow As Integer = -1
            Dim HasTopdress As Boolean = False
            Dim TopdressRow As Integer = -1
            Dim HasExcluded As Boolean = False
            Dim ExcludedRow As Integer = -1
            Dim LongestText As String
            Dim LongestLength As Integer
            Dim ColWidths As List(Of Single)
            Dim w As Single
            Dim ColCount As Integer
            Dim FixedWidth, TotalWidth As Single
            Dim StartCol, EndCol As Integer
            Dim CurrentWidth As Single

            ' The scan records where the Totals, Topdress Feeds and Excluded Feeds labels sit in
            ' column 0. It stops at Topdress Feeds, so an Excluded Feeds label after it is never
            ' recorded.
            For i As Integer = 0 To FS.Rows.Count - 1
                If FS.Cells(i, 0).Text = RM.GetString("Totals") Then
                    ' TotalsRow is stored one past the label's index. For example, Totals on grid
                    ' row 10 gives TotalsRow 11.
                    TotalsRow = i + 1
                End If
                If FS.Cells(i, 0).Text = RM.GetString("Topdress Feeds") Then
                    HasTopdress = True
                    TopdressRow = i + 1
                    Exit For
                End If
                If FS.Cells(i, 0).Text = RM.GetString("Excluded Feeds") Then
                    HasExcluded = True
                    ' ExcludedRow is set three rows above the Excluded Feeds label. It becomes the
                    ' last row searched for the end of the topdress block.
                    ExcludedRow = i - 3
                End If
            Next

            ' Without topdress feeds, printing ends two rows after TotalsRow. With Totals on row
            ' 10, LastRow is 13, so rows 0 to 12 are printed.
            If Not HasExcluded Then
                If Not HasTopdress Then
                    LastRow = TotalsRow + 2
                Else
                    ' With topdress feeds, the sheet ends at the first row with a blank first
                    ' column, searched from two rows past the label.
                    For i As Integer = TopdressRow + 2 To FS.Rows.Count - 1
                        If Trim(FS.Cells(i, 0).Text) = "" Then
                            LastRow = i
                            Exit For
                        End If
                    Next
                End If
            Else
                If Not HasTopdress Then
                    LastRow = TotalsRow + 2
                Else
                    ' When excluded feeds follow, the blank-row search stops at ExcludedRow so
                    ' excluded rows are not printed.
                    For i As Integer = TopdressRow + 2 To ExcludedRow
                        If Trim(FS.Cells(i, 0).Text) = "" Then
                            LastRow = i
                            Exit For
                        End If
                    Next
                End If
            End If
            ' If no blank row was found, every row of the grid is printed.
            If LastRow < 0 Then
                LastRow = FS.Rows.Count
            End If

            ' FixedCols starts with the two column-header rows of columns 0 and 1, followed by
            ' those two columns of every printed body row. It is repeated in every table.
            For r As Integer = 0 To 1
                Dim RowData As New List(Of String)
                For col As Integer = 0 To 1
                    RowData.Add(FS.ColumnHeader.Cells(r, col).Text)
                Next
                FixedCols.Add(RowData)
            Next
            ' Body rows 0 to LastRow - 1 are copied as text. Table row positions therefore match
            ' grid rows, offset by the header rows.
            For r As Integer = 0 To LastRow - 1
                Dim RowData As New List(Of String)
                For col As Integer = 0 To 1
                    RowData.Add(FS.Cells(r, col).Text)
                Next
                FixedCols.Add(RowData)
            Next

            ColWidths = New List(Of Single)
            ColCount = 0
            ' A column is printable only while its second header row is non-blank. Counting stops
            ' at the first blank one and never reaches the grid's last column.
            For col As Integer = 0 To FS.Columns.Count - 2
                If Trim(FS.ColumnHeader.Cells(1, col).Text) = "" Then
                    Exit For
                End If
                ColCount += 1
            Next
            For col As Integer = 0 To ColCount - 1
                LongestText = ""
                LongestLength = 0
                ' For columns other than 2, the longer of the two header rows competes with the
                ' body text. Column 2 measures only header row 1.
                If col <> 2 Then
                    For r As Integer = 0 To 1
                        If FS.ColumnHeader.Cells(r, col).Text.Length > LongestLength Then
                            LongestText = FS.ColumnHeader.Cells(r, col).Text
                            LongestLength = FS.ColumnHeader.Cells(r, col).Text.Length
                        End If
                    Next
                Else
                    LongestText = FS.ColumnHeader.Cells(1, 2).Text
                    LongestLength = FS.ColumnHeader.Cells(1, 2).Text.Length
                End If
                ' Only the longest text by character count is measured. A shorter string of wider
                ' characters can therefore be under-measured.
                For r As Integer = 0 To LastRow - 1
                    If FS.Cells(r, col).Text.Length > LongestLength Then
                        LongestText = FS.Cells(r, col).Text
                        LongestLength = FS.Cells(r, col).Text.Length
                    End If
                Next
                ' The measured width is divided by 40, rounded to one decimal and padded by 0.2.
                ' For example, a measured width of 300 gives 7.5 + 0.2 = 7.7, which is then
                ' compared with Page_Width.
                w = C1PrintDocument.MeasurementGraphics.MeasureString(LongestText, fnt).Width
                ColWidths.Add(Math.Round(w / 40, 1) + 0.2)
            Next

            FixedWidth = 0
            TotalWidth = 0
            For col As Integer = 0 To ColWidths.Count - 1
                w = ColWidths(col)
                TotalWidth += w
                If col < 2 Then
                    FixedWidth += w
                End If
            Next

            ' Data columns are consumed in pairs from column 2. StartCol and EndCol mark the first
            ' column of the first and last pair in the current table.
            StartCol = 2
            EndCol = 2
            ' Each pass emits one table. The loop continues while at least one more pair (EndCol
            ' and EndCol + 1) exists.
            Do While EndCol < ColWidths.Count - 1
                ' A 0.5 cm gap separates consecutive tables, but none is placed before the first.
                If EndCol > 2 Then
                    d.Body.Children.Add(New RenderEmpty(New Unit(0.5, UnitTypeEnum.Cm)))
                End If
                ' Every table repeats the two label columns, so their width is counted again at
                ' the start of each pass.
                CurrentWidth = ColWidths(0) + ColWidths(1)
                Dim Done As Boolean = False
                Do While Not Done
                    ' Pairs are added while the running width stays strictly below Page_Width.
                    ' Example with widths 3, 3, then 2 per column, eight columns and portrait
                    ' 18.59: 6 → 10 → 14 → 18, then no pair remains past column 6, so one table
                    ' covers columns 2 to 7.
                    If CurrentWidth + ColWidths(EndCol) + ColWidths(EndCol + 1) < Page_Width Then
                        CurrentWidth += ColWidths(EndCol) + ColWidths(EndCol + 1)
                        If EndCol + 2 <= ColWidths.Count - 1 Then
                            EndCol += 2
                        Else
                            Done = True
                        End If
                    Else
                        ' The pair that would overflow is backed out, so EndCol again points at
                        ' the last pair that fit.
                        EndCol -= 2
                        Done = True
                    End If
                Loop

                Dim SheetCols As New List(Of List(Of String))
                Dim HeaderRow As New List(Of String)
                Dim tbl As RenderTable
                ' Each table's data part holds columns StartCol through EndCol + 1, using header
                ' row 1 as the column labels.
                For col As Integer = StartCol To EndCol + 1
                    HeaderRow.Add(FS.ColumnHeader.Cells(1, col).Text)
                Next
                SheetCols.Add(HeaderRow)
                For r As Integer = 0 To LastRow - 1
                    Dim RowData As New List(Of String)
                    For col As Integer = StartCol To EndCol + 1
                        RowData.Add(FS.Cells(r, col).Text)
                    Next
                    SheetCols.Add(RowData)
                Next

                tbl = New RenderTable
                ' Feeding_Sheet_Table combines the repeated label columns, the spanning header
                ' text and this block of data columns into one table.
                tbl = Feeding_Sheet_Table(d, fnt, FixedCols, HeaderText, SheetCols)
                tbl.Style.FlowAlign = FlowAlignEnum.Center
                ' A table too tall for the remaining page space may break across pages instead of
                ' being pushed whole to the next page.
                tbl.SplitVertBehavior = SplitBehaviorEnum.SplitIfLarge
                ' These two rows sit past the totals row by the table's own row offset. Their
                ' bottom grid lines are drawn white to hide them, and moving the totals section
                ' means adjusting these indices.
                tbl.Rows(TotalsRow + 1).Style.GridLines.Bottom = New LineDef(Color.White)
                tbl.Rows(TotalsRow + 2).Style.GridLines.Bottom = New LineDef(Color.White)
                d.Body.Children.Add(tbl)
                ' The next table starts at the pair after the last one printed. Once no full pair
                ' remains, the loop ends.
                EndCol += 2
                StartCol = EndCol
            Loop

            ' Notes print only when the group asks for them and they are not blank. They are
            ' centred in 8-point text after a 1 cm gap below the last table.
            If C.FeedSheetNotes_IncludeInReport Then
                Dim Notes As String = C.FeedingSheetNotes
                If Trim(Notes) <> "" Then
                    Dim rtNotes As New RenderText(Notes, New Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular))
                    rtNotes.Style.FlowAlign = FlowAlignEnum.Center
                    rtNotes.Style.TextAlignHorz = AlignHorzEnum.Center
                    Dim reSpace As New RenderEmpty(New Unit(1, UnitTypeEnum.Cm))
                    .Body.Children.Add(reSpace)
                    .Body.Children.Add(rtNotes)
                End If
            End If

            ' DefaultZoom is a percentage, so 150 becomes a zoom factor of 1.5. It is set before
            ' the document is generated.
            frmReport.PrintPreview.PreviewPane.ZoomFactor = CDbl(My.Settings.DefaultZoom) / 100

            ' The document must be generated after all body content is added, or the preview would
            ' not show it.
            d.Generate()

            With frmReport
                ' The window title is appended to, not replaced, and the recipe name is added in
                ' parentheses only when a recipe exists.
                .Text &= RM.GetString("Feeding Sheet") & ": " & C.Name & If(IsNothing(C.Ration.Recipe), "", " (" & C.Ration.Recipe.Name & ")")
                ' The preview opens at 85% of the main window's client width and 88% of its
                ' height. A 1600 × 900 client area gives 1360 × 792.
                .Size = New Size(0.85 * MainForm.ClientSize.Width, 0.88 * MainForm.ClientSize.Height)
                .Show()
            End With
        End With

    End Sub

End Module
