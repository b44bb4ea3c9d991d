' Builds the shared parts of C1 preview reports: a header table that combines title text with up
' to two logos, a centred footer text, and a watermark set on a page layout. The header and footer
' functions return new render objects for the caller to place, and Apply_Watermark changes the
' layout it is given. Both footer overloads fill the same localized placeholder tokens from
' settings, the farm name, the current time and the program version. Only the overload that takes
' a clsCattle also fills the recipe-name token.
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_ReportsCode

#Region "Report Header/Footer Code"
    ''' <summary>
    ''' The layout depends on which inputs are present. A secondary logo is only used alongside a
    ''' primary logo. With neither text nor a primary logo, an empty RenderTable is returned.
    ''' </summary>
    Public Function Generate_Report_Header(ByVal HeaderText As String, ByVal imgLogo As C1.C1Preview.RenderImage, ByVal imgSecondaryLogo As C1.C1Preview.RenderImage) As C1.C1Preview.RenderTable
        Dim TBLHeader As New C1.C1Preview.RenderTable()

        ' VB string equality treats Nothing as equal to "", so a Nothing HeaderText takes the
        ' logo-only branch.
        If Not HeaderText = "" Then
            If Not imgLogo Is Nothing Then
                With TBLHeader
                    .Cells(0, 0).Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 12, System.Drawing.FontStyle.Bold)
                    .Cells(0, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(0, 0).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                    .Cells(0, 0).Text = HeaderText
                    ' The title occupies a 2x2 block in columns 0-1, and the primary logo takes
                    ' the next 2x2 block in columns 2-3.
                    .Cells(0, 0).SpanCols = 2
                    .Cells(0, 0).SpanRows = 2
                    .Cells(0, 2).Style.ImageAlign.StretchHorz = True
                    .Cells(0, 2).Style.ImageAlign.StretchVert = True
                    .Cells(0, 2).Style.ImageAlign.AlignHorz = C1.C1Preview.ImageAlignHorzEnum.Center
                    .Cells(0, 2).Style.ImageAlign.AlignVert = C1.C1Preview.ImageAlignVertEnum.Center
                    .Cells(0, 2).SpanCols = 2
                    .Cells(0, 2).SpanRows = 2
                    .Cells(0, 2).RenderObject = imgLogo
                    ' The secondary logo sits in a single cell in column 4 and does not span rows,
                    ' so it only fills the 1.5 cm top row.
                    If Not imgSecondaryLogo Is Nothing Then
                        .Cells(0, 4).Style.ImageAlign.StretchHorz = True
                        .Cells(0, 4).Style.ImageAlign.StretchVert = True
                        .Cells(0, 4).Style.ImageAlign.AlignHorz = C1.C1Preview.ImageAlignHorzEnum.Center
                        .Cells(0, 4).Style.ImageAlign.AlignVert = C1.C1Preview.ImageAlignVertEnum.Center
                        .Cells(0, 4).RenderObject = imgSecondaryLogo
                    End If

                    ' Row heights of 1.5 cm and 0.5 cm add up to the 2 cm table height. The second
                    ' row exists only so that the spanned cells are 2 cm tall.
                    .Height = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Cm)
                    .Rows(0).Height = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Cm)
                    .Rows(1).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                End With
            Else
                ' With text but no logo, one cell holds the title in one full-height row. No font
                ' is set here, unlike the branch with a logo.
                With TBLHeader
                    .Cells(0, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    .Cells(0, 0).Text = HeaderText
                    .Height = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Cm)
                    .Rows(0).Height = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Cm)
                End With
            End If
        Else
            If Not imgLogo Is Nothing Then
                With TBLHeader
                    .Cells(0, 0).Style.ImageAlign.StretchHorz = True
                    .Cells(0, 0).Style.ImageAlign.StretchVert = True
                    .Cells(0, 0).Style.ImageAlign.AlignHorz = C1.C1Preview.ImageAlignHorzEnum.Center
                    .Cells(0, 0).Style.ImageAlign.AlignVert = C1.C1Preview.ImageAlignVertEnum.Center
                    ' With no title, the primary logo moves to columns 0-1 and the optional
                    ' secondary logo moves to column 2.
                    .Cells(0, 0).SpanCols = 2
                    .Cells(0, 0).SpanRows = 2
                    .Cells(0, 0).RenderObject = imgLogo
                    If Not imgSecondaryLogo Is Nothing Then
                        .Cells(0, 2).Style.ImageAlign.StretchHorz = True
                        .Cells(0, 2).Style.ImageAlign.StretchVert = True
                        .Cells(0, 2).Style.ImageAlign.AlignHorz = C1.C1Preview.ImageAlignHorzEnum.Center
                        .Cells(0, 2).Style.ImageAlign.AlignVert = C1.C1Preview.ImageAlignVertEnum.Center
                        .Cells(0, 2).RenderObject = imgSecondaryLogo
                    End If

                    .Height = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Cm)
                    .Rows(0).Height = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Cm)
                    .Rows(1).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                End With
            End If
        End If

        Return TBLHeader
    End Function

    ''' <summary>
    ''' When UseDisclaimer is set, the disclaimer text is used as the template instead of the report
    ''' footer. Each token is looked up through RM, so its spelling follows the current resource
    ''' culture. The date and time tokens are read at call time.
    ''' </summary>
    Public Function Get_Report_Footer(ByVal C As clsCattle) As C1.C1Preview.RenderText
        Dim TXT As C1.C1Preview.RenderText = Nothing
        Dim FooterText As String
        If My.Settings.UseDisclaimer = False Then
            FooterText = My.Settings.ReportFooter
        Else
            FooterText = My.Settings.Disclaimer
        End If

        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Farm Name)_"), Farm.Name)
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(User Name)_"), My.Settings.UserName)
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Short Date)_"), Format(Now, "Short Date").ToString)
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Long Date)_"), Format(Now, "Long Date").ToString)
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Phone)_"), My.Settings.UserPhone)
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Fax)_"), My.Settings.UserFax)
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(EMail)_"), My.Settings.UserEmail)
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
        ' "g" gives the general date with short time, for example a short date followed by hours
        ' and minutes.
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Current Date/Time)_"), Format(Now, "g").ToString)

        ' C.Ration.Recipe is only read when the recipe token is present, so C and its Ration need
        ' to be set only in that case. A missing recipe makes the token disappear.
        If FooterText.Contains(mod_RegionalSettingsCode.RM.GetString("_(Recipe Name)_")) Then
            If Not IsNothing(C.Ration.Recipe) Then
                FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Recipe Name)_"), C.Ration.Recipe.Name)
            Else
                FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Recipe Name)_"), "")
            End If
        End If

        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Program Version)_"), mod_RegionalSettingsCode.RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)
        ' An ordinary footer uses 8 pt text and a disclaimer uses 6 pt. If the text is empty after
        ' substitution, Nothing is returned, so callers must be ready for a missing footer.
        If My.Settings.UseDisclaimer = False Then
            If Not FooterText = "" Then
                TXT = New C1.C1Preview.RenderText(FooterText, New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, System.Drawing.FontStyle.Regular))
            End If
        Else
            If Not FooterText = "" Then
                TXT = New C1.C1Preview.RenderText(FooterText, New System.Drawing.Font(My.Settings.ProgramFont.Name, 6, System.Drawing.FontStyle.Regular))
            End If
        End If

        If Not TXT Is Nothing Then TXT.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
        Return TXT
    End Function

    ''' <summary>
    ''' This repeats the clsCattle overload without the recipe step. Any recipe-name token in the
    ''' template is left in the output as it stands.
    ''' </summary>
    Public Function Get_Report_Footer() As C1.C1Preview.RenderText
        Dim TXT As C1.C1Preview.RenderText = Nothing
        Dim FooterText As String
        If My.Settings.UseDisclaimer = False Then
            FooterText = My.Settings.ReportFooter
        Else
            FooterText = My.Settings.Disclaimer
        End If

        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Farm Name)_"), Farm.Name)
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(User Name)_"), My.Settings.UserName)
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Short Date)_"), Format(Now, "Short Date").ToString)
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Long Date)_"), Format(Now, "Long Date").ToString)
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Phone)_"), My.Settings.UserPhone)
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Fax)_"), My.Settings.UserFax)
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(EMail)_"), My.Settings.UserEmail)
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Current Date/Time)_"), Format(Now, "g").ToString)
        ' The version token is replaced last here too, so the order of substitution matches the
        ' other overload.
        FooterText = FooterText.Replace(mod_RegionalSettingsCode.RM.GetString("_(Program Version)_"), mod_RegionalSettingsCode.RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)
        If My.Settings.UseDisclaimer = False Then
            If Not FooterText = "" Then
                TXT = New C1.C1Preview.RenderText(FooterText, New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, System.Drawing.FontStyle.Regular))
            End If
        Else
            If Not FooterText = "" Then
                TXT = New C1.C1Preview.RenderText(FooterText, New System.Drawing.Font(My.Settings.ProgramFont.Name, 6, System.Drawing.FontStyle.Regular))
            End If
        End If

        If Not TXT Is Nothing Then TXT.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
        Return TXT
    End Function

    ''' <summary>
    ''' The watermark image and its position are always built. They are attached to the layout only
    ''' when the licence condition below holds; otherwise pl is left unchanged.
    ''' </summary>
    Public Sub Apply_Watermark(ByRef pl As C1.C1Preview.PageLayout)
        Dim wtrmk As New C1.C1Preview.RenderImage
        wtrmk.Image = My.Resources.Resources.AcademicWatermark
        Dim xPage, yPage As Single
        ' The offsets are inches from the page's top-left corner. Portrait places the image 1.25
        ' in across and 1 in down, and landscape places it 2.5 in across and 0.5 in down.
        If Not pl.PageSettings.Landscape Then
            xPage = 1.25
            yPage = 1
        Else
            xPage = 2.5
            yPage = 0.5
        End If
        wtrmk.X = New C1.C1Preview.Unit(xPage, C1.C1Preview.UnitTypeEnum.Inch)
        wtrmk.Y = New C1.C1Preview.Unit(yPage, C1.C1Preview.UnitTypeEnum.Inch)
        ' The watermark is applied for any VersionType other than exactly "Standard Version", or
        ' whenever the academic licence setting is on. Or evaluates both operands.
        If (VersionType <> "Standard Version") Or My.Settings.Academic_License = True Then
            pl.Watermark = wtrmk
        End If
    End Sub
#End Region

End Module
