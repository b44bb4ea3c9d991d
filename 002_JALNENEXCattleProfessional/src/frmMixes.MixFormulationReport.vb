' Builds a printable mix formulation report for a mix into the form's preview document (Doc) and
' handles the controls that shape that report and edit the mix's notes.
' Show_Mix_Formulation_Report fills in the header and footer templates, lays out the page, then
' adds the title, the optional ingredient detail table, the optional nutrient analysis, the notes
' and the signature block before generating the document. Each option handler returns early while
' SettingUp is true, stores its choice in My.Settings, saves, and then calls Generate_Report_MF to
' refresh the report. The ingredient-detail and nutrient-analysis handlers keep at least one of
' those two sections switched on. The notes handlers check the text, write it to Farm and the farm
' database, and keep Mix and snapMix in step.
Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form
    '******************************************************************************************

    '***************************************************************************************************
    '***************************************************************************************************
    '***************************************************************************************************
    'Produce Mix Formulation Report
    '***************************************************************************************************
    Public Sub Show_Mix_Formulation_Report(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle,
                                           ByVal MixFeed As JALNENEX.Cattle_Class_Library.clsComposite,
                                           ByVal TotalAsFed As Single,
                                           Optional ByVal ShowIngredientDetail As Boolean = True,
                                           Optional ByVal SortBy As String = "None",
                                           Optional ByVal OrderBy As String = "Descending",
                                           Optional ByVal ShowNutrientAnalysis As Boolean = True,
                                           Optional ByVal NumDecimalPlaces As Integer = 4,
                                           Optional ByVal selNotes As Boolean = True,
                                           Optional ByVal Exclude_Zero_Inclusion As Boolean = True)
        '***********************************************************************************************
        Dim Rpt As New frmReport
        ' The report is built in one pass into Doc. Header and footer text come from templates,
        ' page layout comes next, and the body sections follow in a fixed order before a single
        ' Generate call at the end.
        Dim RText As C1.C1Preview.RenderText

        Dim Header As String
        Dim Footer As String
        Dim pl As C1.C1Preview.PageLayout
        Dim RImage As C1.C1Preview.RenderImage

        Rpt.MdiParent = MainForm

        ' If the image assignment throws, the picture box is cleared instead. picLogo_MF.Image is
        ' what later decides whether the header gets a logo cell.
        If ProgramLogo IsNot Nothing Then
            Try
                picLogo_MF.Image = ProgramLogo
            Catch ex As Exception
                picLogo_MF.Image = Nothing
            End Try
        Else
            picLogo_MF.Image = Nothing
        End If

        If SecondaryProgramLogo IsNot Nothing Then
            Try
                picSecondaryLogo_MF.Image = SecondaryProgramLogo
            Catch ex As Exception
                picSecondaryLogo_MF.Image = Nothing
            End Try
        Else
            picSecondaryLogo_MF.Image = Nothing
        End If

        ' The defaults are swapped for their RM.GetString forms so that they compare the same way
        ' as text taken from the combo boxes. Both are turned back into fixed keys further down
        ' before use.
        If SortBy = "None" Then SortBy = RM.GetString("None")
        If OrderBy = "Descending" Then OrderBy = RM.GetString("Descending")

        ' Each placeholder token is looked up through RM.GetString, so the template is expected to
        ' hold the translated token text. A token that is not in the template leaves the text
        ' unchanged.
        Header = My.Settings.ReportHeader
        Header = Header.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
        Header = Header.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
        Header = Header.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
        Header = Header.Replace(RM.GetString("_(Short Date)_"), Format(Now(), "Short Date"))
        Header = Header.Replace(RM.GetString("_(Long Date)_"), Format(Now(), "Long Date"))
        Header = Header.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
        Header = Header.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
        Header = Header.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
        Header = Header.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
        Header = Header.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
        ' This report has no recipe, so the recipe name placeholder is removed rather than filled
        ' in.
        Header = Header.Replace(RM.GetString("_(Recipe Name)_"), "")
        Header = Header.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") + " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)

        ' When the disclaimer option is on, it replaces the ordinary report footer entirely. It
        ' then receives the same placeholder substitutions.
        If My.Settings.UseMixesDisclaimer = False Then
            Footer = My.Settings.ReportFooter
        Else
            Footer = My.Settings.MixesDisclaimer
        End If

        Footer = Footer.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
        Footer = Footer.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
        Footer = Footer.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
        Footer = Footer.Replace(RM.GetString("_(Short Date)_"), Format(Now(), "Short Date"))
        Footer = Footer.Replace(RM.GetString("_(Long Date)_"), Format(Now(), "Long Date"))
        Footer = Footer.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
        Footer = Footer.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
        Footer = Footer.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
        Footer = Footer.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
        Footer = Footer.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
        Footer = Footer.Replace(RM.GetString("_(Recipe Name)_"), "")
        Footer = Footer.Replace(RM.GetString("_(Program Version)_"), RM.GetString("Version") + " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)


        Dim RHL As New C1.C1Preview.RenderTable
        RText = Nothing
        RImage = New C1.C1Preview.RenderImage

        RImage.Image = picLogo_MF.Image

        ' The disclaimer is set in 6 pt type and the normal footer in 8 pt. An empty footer leaves
        ' RText as Nothing, so no page footer is set further down.
        If My.Settings.UseMixesDisclaimer = False Then
            If Footer <> "" Then
                RText = New C1.C1Preview.RenderText(Footer, New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular))
            End If
        Else
            If Footer <> "" Then
                RText = New C1.C1Preview.RenderText(Footer, New System.Drawing.Font(My.Settings.ProgramFont.Name, 6, FontStyle.Regular))
            End If
        End If

        If RText IsNot Nothing Then RText.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center

        'Header
        If Header <> "" Then
            If picLogo_MF.Image IsNot Nothing Then
                RHL.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                RHL.Cells(0, 0).Style.ImageAlign.StretchVert = True
                RHL.Cells(0, 0).Style.ImageAlign.AlignHorz = C1.C1Preview.ImageAlignHorzEnum.Center
                RHL.Cells(0, 0).Style.ImageAlign.AlignVert = C1.C1Preview.ImageAlignVertEnum.Center
                RHL.Cells(0, 0).RenderObject = RImage

                RHL.Cells(0, 1).Style.Font = New System.Drawing.Font(My.Settings.ProgramFont.Name, 12, System.Drawing.FontStyle.Bold)
                RHL.Cells(0, 1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                RHL.Cells(0, 1).Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Center
                RHL.Cells(0, 1).Text = Header
                RHL.Height = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Cm)
                RHL.Rows(0).Height = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Cm)
                RHL.Rows(1).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
            Else
                RHL.Cells(0, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                RHL.Cells(0, 0).Text = Header
                RHL.Height = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Cm)
                RHL.Rows(0).Height = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Cm)
            End If
        Else
            If picLogo_MF.Image IsNot Nothing Then
                RHL.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                RHL.Cells(0, 0).Style.ImageAlign.StretchVert = True
                RHL.Cells(0, 0).Style.ImageAlign.AlignHorz = C1.C1Preview.ImageAlignHorzEnum.Center
                RHL.Cells(0, 0).Style.ImageAlign.AlignVert = C1.C1Preview.ImageAlignVertEnum.Center
                RHL.Cells(0, 0).RenderObject = RImage
                RHL.Height = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Cm)
                RHL.Rows(0).Height = New C1.C1Preview.Unit(1.5, C1.C1Preview.UnitTypeEnum.Cm)
                RHL.Rows(1).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
            End If
        End If

        ' A fresh PageLayout is built on every call, so settings changes are picked up each time
        ' the report is regenerated.
        pl = New C1.C1Preview.PageLayout
        pl.PageSettings = New C1.C1Preview.C1PageSettings

        ' When neither header text nor a logo was placed, the table has no rows and the page
        ' header is left unset.
        If RHL.Rows.Count > 0 Then pl.PageHeader = RHL
        If RText IsNot Nothing Then pl.PageFooter = RText

        ' All four margins are 0.635 cm, which is a quarter inch.
        pl.PageSettings.TopMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Cm)
        pl.PageSettings.BottomMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Cm)

        pl.PageSettings.LeftMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Cm)
        pl.PageSettings.RightMargin = New C1.C1Preview.Unit(0.635, C1.C1Preview.UnitTypeEnum.Cm)

        '----------------------------------------------------------------------------

        Dim RTitle As New C1.C1Preview.RenderTable
        RTitle = RMR_Title(Doc, RM.GetString("Formulation Mix Report") & ":  " & MixFeed.Name)


        With PrintPreview_MF
            ' DefaultZoom is stored as a percentage. For example, 75 gives a zoom factor of 0.75.
            .PreviewPane.ZoomFactor = My.Settings.DefaultZoom / 100
        End With

        '-------------------------------------------------------------------------------------------------
        With Doc
            ' Doc is reused between calls. Clearing it first stops sections from an earlier report
            ' from piling up in the new one.
            .Clear()
            .PageLayout = pl

            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.25, C1.C1Preview.UnitTypeEnum.Cm)))
            .Body.Children.Add(RTitle)
            .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Cm)))

            If ShowIngredientDetail = True Then
                'MIX DETAIL: Title

                Select Case SortBy
                    ' The text coming in may be either the fixed key or its RM.GetString form.
                    ' Both map to the fixed key that Reorder_Feeds is given, and any unknown value
                    ' falls back to "None", which means no sorting.
                    Case RM.GetString("None"), "None"
                        SortBy = "None"
                    Case RM.GetString("Feed Name")
                        SortBy = "Feed Name"
                    Case RM.GetString("Dry Matter Amount")
                        SortBy = "Dry Matter Amount"
                    Case RM.GetString("As-Fed Amount")
                        SortBy = "As-Fed Amount"
                    Case Else
                        SortBy = "None"
                End Select

                ' Unlike SortBy, there is no Else branch here. A value that matches neither form
                ' is passed to Reorder_Feeds unchanged.
                Select Case OrderBy
                    Case RM.GetString("Ascending")
                        OrderBy = "Ascending"
                    Case RM.GetString("Descending")
                        OrderBy = "Descending"
                End Select

                ' The reordering and the ingredient table use this new clsComposite built from
                ' MixFeed. The nutrient analysis below is given MixFeed itself.
                Dim MixSorted As New JALNENEX.Cattle_Class_Library.clsComposite(MixFeed)

                If SortBy <> "None" Then
                    MixSorted.Reorder_Feeds(SortBy, OrderBy)
                End If

                '----------------------------------------------------------------------------

                Dim RTable_II As New C1.C1Preview.RenderTable
                RTable_II = RMR_Ingredient_Detail_Table(Doc, MixSorted, TotalAsFed, NumDecimalPlaces, Exclude_Zero_Inclusion)

                ' Rows 0 and 1 are marked as a page header group, so they repeat at the top of
                ' every page the ingredient table spans.
                RTable_II.RowGroups(0, 2).Header = C1.C1Preview.TableHeaderEnum.Page
                .Body.Children.Add(RTable_II)

                ' When the table's height value is 8 or less, a 1 cm gap follows it. Otherwise an
                ' empty object with a page break before it starts the next section on a new page.
                If RTable_II.Height.Value <= 8 Then
                    .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm)))
                Else
                    Dim REmpty As New C1.C1Preview.RenderEmpty
                    REmpty.BreakBefore = C1.C1Preview.BreakEnum.Page
                    .Body.Children.Add(REmpty)
                End If

            End If

            If ShowNutrientAnalysis = True Then
                '--------------------------------------------------------------------------------------------------------------------------
                'NUTRIENT ANALYSIS: Title
                Dim lstFeedNames, lstUnits As List(Of String)
                Dim lstAmounts, lstValues As List(Of Single)

                ' The four lists are declared but not created here. They go to
                ' RMR_Report_Get_Nutrients with the cattle and the mix, and are then passed
                ' unchanged to the nutrient table builder.
                RMR_Report_Get_Nutrients(C, MixFeed, lstFeedNames, lstUnits, lstAmounts, lstValues)

                Dim RTable_IV As New C1.C1Preview.RenderTable
                RTable_IV = RMR_Nutrient_Analysis_Table(Doc, MixFeed, lstFeedNames, lstUnits, lstAmounts, lstValues, NumDecimalPlaces)
                .Body.Children.Add(RTable_IV)
            End If

            ' The notes render object is created whether or not there are notes. It and its 1 cm
            ' spacer are only added when the notes hold something other than spaces.
            If selNotes Then
                Dim Notes = MixFeed.Notes
                Dim RText_Notes As New C1.C1Preview.RenderText
                RText_Notes = New C1.C1Preview.RenderText(Notes, New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, FontStyle.Regular))

                If Trim(Notes) <> "" Then
                    .Body.Children.Add(New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm)))
                    .Body.Children.Add(RText_Notes)
                End If
            End If

            '--------------------------------------------------------------------------------------------------------------------------
            'Signature Block
            If My.Settings.Signature_Composite_Analysis_Report = True Then
                Dim REmpty As New C1.C1Preview.RenderEmpty(New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm))
                Dim RSig As New C1.C1Preview.RenderTable
                RSig = Signature_Block(Doc)
                .Body.Children.Add(REmpty)
                .Body.Children.Add(RSig)
            End If
            '--------------------------------------------------------------------------------------------------------------------------

            .Generate()
        End With

        Rpt.Dispose()
    End Sub
    '***************************************************************************************************
    'Mix Formulation Report:  Combo Box Row Changes
    '***************************************************************************************************
    Private Sub cboRation_MF_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRation_MF.SelectedIndexChanged
        '***************************************************************************************************
        If SettingUp Then Exit Sub

        ' SelectedIndex is used as a position in both Locations and Cattle, so those lists must
        ' line up item for item with the combo entries.
        If cboRation_MF.SelectedIndex >= 0 Then
            Dim idx As Integer
            Dim LID, CID As String

            idx = cboRation_MF.SelectedIndex
            LID = Locations.Item(idx)
            CID = Cattle.Item(idx)

            ' Two separate clsCattle objects are loaded from the same record. Only the second has
            ' the feed with Mix.ID replaced by the current Mix, which keeps the stored ration and
            ' the ration with the edited mix apart.
            workingC = New JALNENEX.Cattle_Class_Library.clsCattle(FarmDB_Get_Cattle(LID, CID), "N/A", True)
            workingC_w_New_Mix = New JALNENEX.Cattle_Class_Library.clsCattle(FarmDB_Get_Cattle(LID, CID), "N/A", True)

            workingC_w_New_Mix.Ration.Recipe.ReplaceFeed(Mix.ID, Mix)


            ' SettingUp is raised around this change so that cboRation's own selection handler can
            ' exit at once if it checks the flag, as the handlers here do.
            SettingUp = True
            cboRation.SelectedIndex = idx
            SettingUp = False
        Else
            ' With no row selected, the preview mix ID and both cattle objects are cleared before
            ' the report is regenerated.
            PreviewMixID = ""

            workingC = Nothing
            workingC_w_New_Mix = Nothing
        End If

        Generate_Report_MF()
        '******************************************************************************************
    End Sub
    '***************************************************************************************************
    'Composite Analysis Report:  Checkbox Changed (shows ingredient detail)
    '***************************************************************************************************
    Private Sub chkIngredientDetail_MF_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIngredientDetail_MF.CheckedChanged
        '***************************************************************************************************
        If SettingUp Then Exit Sub

        ' Turning off ingredient detail while nutrient analysis is also off would leave an empty
        ' report, so nutrient analysis is forced back on.
        If Not chkIngredientDetail_MF.Checked Then
            selIngredientDetail_MF = False
            My.Settings.FormMixReport_Show_Ingredient_Detail = False
            If Not chkNutrientAnalysis_MF.Checked Then
                ' Setting Checked here raises chkNutrientAnalysis_MF_CheckedChanged at once,
                ' because SettingUp is not raised around it, so the flag and setting are set first.
                selNutrientAnalysis_MF = True
                My.Settings.FormMixReport_Show_Nutrient_Analysis = True
                chkNutrientAnalysis_MF.Checked = True
            End If
            ' Sort and order only affect the ingredient detail section, so their combos are
            ' enabled only while that section is shown.
            cboSortBy_MF.Enabled = False
            cboOrder_MF.Enabled = False
        Else
            selIngredientDetail_MF = True
            My.Settings.FormMixReport_Show_Ingredient_Detail = True
            cboSortBy_MF.Enabled = True
            cboOrder_MF.Enabled = True
        End If


        ' Saving here means the choice carries over into the next session.
        My.Settings.Save()

        Generate_Report_MF()
    End Sub
    '***************************************************************************************************
    'Composite Analysis Report:  Checkbox Changed (shows nutrient analysis)
    '***************************************************************************************************
    Private Sub chkNutrientAnalysis_MF_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNutrientAnalysis_MF.CheckedChanged
        '***************************************************************************************************
        If SettingUp Then Exit Sub

        ' selNutrientAnalysis_MF is taken from chkNutrientAnalysis_MF.Checked, and the saved
        ' setting from the flag. Unchecking this box forces ingredient detail back on,
        ' and setting that box's Checked raises its handler too.
        selNutrientAnalysis_MF = chkNutrientAnalysis_MF.Checked
        My.Settings.FormMixReport_Show_Nutrient_Analysis = selNutrientAnalysis_MF
        If selNutrientAnalysis_MF = False Then
            If chkIngredientDetail_MF.Checked = False Then
                ' Setting Checked raises chkIngredientDetail_MF_CheckedChanged, which stores the
                ' same flags, saves and regenerates. The report is then generated again at the end
                ' of this handler.
                chkIngredientDetail_MF.Checked = True
                selIngredientDetail_MF = True
                cboSortBy_MF.Enabled = True
                cboOrder_MF.Enabled = True
                My.Settings.FormMixReport_Show_Ingredient_Detail = True
            End If

            ' The decimal-places spinner is enabled only while nutrient analysis is shown.
            nudNumDecPlaces_MF.Enabled = False
        Else
            nudNumDecPlaces_MF.Enabled = True
        End If


        My.Settings.Save()

        Generate_Report_MF()
    End Sub
    '***************************************************************************************************
    'Mix Formulation Report:  checked changed (exclude zero inclusion feeds)
    '***************************************************************************************************
    Private Sub chkExclude_Zero_Inclusion_Feeds_MF_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExclude_Zero_Inclusion_Feeds_MF.CheckedChanged
        '***************************************************************************************************
        If SettingUp Then Exit Sub

        ' The stored setting always follows the checkbox state.
        If Not chkExclude_Zero_Inclusion_Feeds_MF.Checked Then
            My.Settings.Mix_Reports_Exclude_Zero_Inclusion_Feeds = False
        Else
            My.Settings.Mix_Reports_Exclude_Zero_Inclusion_Feeds = True
        End If

        My.Settings.Save()
        Generate_Report_MF()
    End Sub
    '***************************************************************************************************
    'Mix Formulation Report:  Selected Sort Index Changed
    '***************************************************************************************************
    Private Sub cboSortBy_MF_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSortBy_MF.SelectedIndexChanged
        '***************************************************************************************************
        If SettingUp Then Exit Sub

        ' The position in the list is stored, not the text, so the combo items must keep their
        ' order for saved settings to stay correct.
        My.Settings.FormMixReport_SortBy = cboSortBy_MF.SelectedIndex
        My.Settings.Save()
        Generate_Report_MF()
    End Sub
    '***************************************************************************************************
    'Mix Formulation Report:  Selected Order Index Changed
    '***************************************************************************************************
    Private Sub cboOrder_MF_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOrder_MF.SelectedIndexChanged
        '***************************************************************************************************
        If SettingUp Then Exit Sub

        ' As with sorting, the list position is stored rather than the text.
        My.Settings.FormMixReport_OrderBy = cboOrder_MF.SelectedIndex
        My.Settings.Save()
        Generate_Report_MF()
    End Sub
    '***************************************************************************************************
    'Mix Formulation Report:  Numeric Value Changed
    '***************************************************************************************************
    Private Sub nudNumDecPlaces_MF_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudNumDecPlaces_MF.ValueChanged
        '***************************************************************************************************
        Static skip As Boolean = False

        ' The static skip flag survives between calls. If the spinner's value changes again while
        ' the report is being regenerated, the nested event returns without saving or regenerating
        ' a second time.
        If SettingUp Then Exit Sub
        If skip = True Then Exit Sub
        skip = True

        My.Settings.FormMixReport_NumDecimalPlaces = nudNumDecPlaces_MF.Value
        My.Settings.Save()
        Generate_Report_MF()

        skip = False
    End Sub
    '***************************************************************************************************
    'Ingredient Detail:  checked changed
    '***************************************************************************************************
    Private Sub chkMixNotes_MF_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMixNotes_MF.CheckedChanged
        '***************************************************************************************************
        If SettingUp Then Exit Sub

        ' The setting simply follows the checkbox. Whether notes are shown does not depend on the
        ' other sections.
        My.Settings.FormMixReport_Show_Notes = chkMixNotes_MF.Checked

        My.Settings.Save()

        Generate_Report_MF()
    End Sub
    '***************************************************************************************************
    Private Sub txtNotes_MF_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNotes_MF.TextChanged
        '***************************************************************************************************
        btnSaveNote_MF.Enabled = True
        btnCancelNote_MF.Enabled = True
    End Sub
    '***************************************************************************************************
    'Save Button Clicked Event 
    '****************************************************************************************************
    Private Sub btnSaveNote_MF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNote_MF.Click
        '***************************************************************************************************

        Dim Mix_Name, Source, SourceID, Mill_ID, strNotes, strErrorMessage As String

        ' The name, source, source ID and mill ID are read here because they are the key that
        ' FarmDB_Set_Feed_Notes uses to find the stored feed.
        Mix_Name = Mix.Name
        Source = Mix.Source
        SourceID = Mix.SourceID
        Mill_ID = Mix.Mill_ID
        strNotes = txtNotes_MF.Text

        strErrorMessage = ""

        ' Notes are limited to 65,535 characters. The first 65,535 are selected so that the excess
        ' stands out as unselected text. DoEvents lets the selection paint before the message box
        ' blocks.
        If strNotes.Length > 65535 Then
            txtNotes_MF.Select(0, 65535)
            Application.DoEvents()
            strErrorMessage = RM.GetString("Feed/Mix Notes cannot exceed 65,535 characters.") + "  " + RM.GetString("Please edit your note and try again.")
            MsgBox(strErrorMessage, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, RM.GetString("Note Too Long"))
            txtNotes_MF.Focus()
            Exit Sub
        End If

        '****************************************************************************************************
        'Check For Invalid Text
        Dim InvalidText As New List(Of String)

        ' Double quote and apostrophe are rejected. The same list is used both for checking the
        ' text and for building the message.
        InvalidText.Add("""")
        InvalidText.Add("'")

        '-------------------------------------------------------------------------------------------------
        If strNotes.Count > 0 Then

            ' The scan stops at the first rejected character. For "Cow's feed" it stops at index 3
            ' and shows both characters, separated by spaces. An empty note skips the scan and is
            ' saved.
            For idx = 0 To strNotes.Count - 1 Step 1
                If InvalidText.Contains(strNotes.ElementAt(idx)) Then
                    strErrorMessage = RM.GetString("Notes cannot contain any of the following characters:") + vbNewLine & vbNewLine
                    strErrorMessage += vbTab
                    For idx2 = 0 To InvalidText.Count - 1 Step 1
                        strErrorMessage += InvalidText(idx2) & " "
                    Next

                    strErrorMessage += vbNewLine & vbNewLine & RM.GetString("Please edit your note and try again.")

                    MsgBox(strErrorMessage, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, RM.GetString("Invalid Notes Text"))
                    txtNotes_MF.Focus()
                    Exit Sub
                End If
            Next
        End If
        '****************************************************************************************************
        'SAVE NOTES:

        Try
            ' Any error is raised again as an ApplicationException carrying the same message.
            ' Because of that, the database write and the updates below are not reached when this
            ' fails.
            Farm.Edit_Feed(Mix.ID, "Notes", strNotes, True, True)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        ' After the Farm object is updated, the same notes are written to the farm database, keyed
        ' by the mix's name, source, source ID and mill ID.
        FarmDB_Set_Feed_Notes(Mix_Name, Source, SourceID, Mill_ID, strNotes)

        ' Mix and snapMix both receive the text so that later comparisons between them do not
        ' treat the notes as an unsaved change.
        Mix.Notes = strNotes
        snapMix.Notes = strNotes

        ' The buttons are disabled only after both writes succeed, so a failed save leaves the
        ' edit pending.
        btnSaveNote_MF.Enabled = False
        btnCancelNote_MF.Enabled = False

        ' The report is rebuilt so the new notes appear in it when the notes option is on.
        Generate_Report_MF()
    End Sub
    '******************************************************************************************************
    'Cancel Button Click
    '******************************************************************************************************
    Private Sub btnCancelNote_MF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelNote_MF.Click
        '****************************************************************************************************
        'Send the ID and retrieve
        Dim TextBoxContent, ID As String

        ' Cancel reloads the stored notes from Farm. An empty mix ID means there is nothing to
        ' load, so the text box is cleared and locked.
        ID = Mix.ID
        If ID <> "" Then
            TextBoxContent = Farm.Feed(ID).Notes
            txtNotes_MF.Enabled = True
        Else
            TextBoxContent = ""
            txtNotes_MF.Enabled = False
        End If

        ' Setting Text raises txtNotes_MF_TextChanged, which enables both buttons. That is why
        ' they are disabled again after this line rather than before it.
        txtNotes_MF.Text = TextBoxContent

        btnSaveNote_MF.Enabled = False
        btnCancelNote_MF.Enabled = False
    End Sub
End Class
