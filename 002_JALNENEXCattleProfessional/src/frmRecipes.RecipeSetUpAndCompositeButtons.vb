' Lays out the recipe grid and builds the drop-down menus for recipes and mixes (composites) on
' the recipe form. SetUp_Recipe fills the grid from the working ration, and the row helpers at the
' end pad the grid with locked blank rows and decide whether a vertical scroll bar is needed. The
' location menus and the mix menus are rebuilt from scratch on every call, and each created
' sub-button's Tag tells its click handler which location, mix or mix amount it targets. Un-mixing
' adds an entry to UnmixedComposites and re-mixing removes it, so that list links the Un-Mix and
' Remix menus. Both actions save the feeding sheet's feed order before they run and restore it
' afterwards.
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

#Region "Form Specific SetUp Routines"
#Region "Recipe Settingup"
    ''' <summary>
    ''' Fills the grid, formats the screen, then adds up the width the visible grid needs.
    ''' </summary>
    Public Sub SetUp_Recipe()
        Dim Hours As Single = 0.0!
        ' With no working ration the grid is filled for zero total dry matter fed.
        If workingC IsNot Nothing Then Hours = workingC.TotalDMFed
        fpRecipe.InterfaceRenderer = mod_Main.ei
        fpRecipe.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
        ' SettingUp is True only while Fill_Recipe_Grid runs.
        SettingUp = True
        Fill_Recipe_Grid(Hours, True)
        SettingUp = False

        Format_Screen()

        ' Width adds the row header width plus 2, each visible column width plus 1, and 10 more.
        ' For example, a 40 header with visible columns of 100 and 60 gives 42 + 101 + 61 + 10 =
        ' 214, plus the scroll bar width when one is present.
        Dim Width As Integer = 0
        With fpRecipe.Sheets(0)
            If .RowHeader.Visible Then Width += CInt(.RowHeader.Columns(0).Width) + 2
            For r As Integer = 0 To .Columns.Count - 1
                If .Columns(r).Visible Then Width += CInt(.Columns(r).Width) + 1
            Next
            Width = Width + 10
            If RecipeVerticalScrollBarPresent() Then
                fpRecipe.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
                Width += AppearanceFunctions.GetSpreadVerticalScrollWidth(fpRecipe)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds four parallel menus (create, feed to, go to, copy and feed to), each with one
    ''' submenu per location and one child per group name in that location. Each child's Text is the
    ''' group name and its Tag is the location name, so each handler can identify the pair. Clearing
    ''' first keeps repeated calls from duplicating entries.
    ''' </summary>
    Public Sub SetUp_Recipe_Buttons()
        tbtnCreateRecipe.SubItems.Clear()
        tbtnFeedThisRecipeTo.SubItems.Clear()
        tbtnGoToRecipeFor.SubItems.Clear()
        tbtnCopyThisRecipeAndFeedTo.SubItems.Clear()

        ' With no location names, all four menus stay empty.
        If Farm.Location_Names.Count > 0 Then
            For Each Loc As Loc In Farm.Locations
                ' A location is listed only when its species matches an enabled module: Cattle
                ' when CattleEnabled is set, SheepGoat when SheepGoats is set.
                If (Loc.Species = "Cattle" And CattleEnabled) Or (Loc.Species = "SheepGoat" And SheepGoats) Then
                    Dim locbtnCR As New DevComponents.DotNetBar.ButtonItem
                    locbtnCR.Text = Loc.Name
                    Dim locbtnFT As New DevComponents.DotNetBar.ButtonItem
                    locbtnFT.Text = Loc.Name
                    Dim locbtnGF As New DevComponents.DotNetBar.ButtonItem
                    locbtnGF.Text = Loc.Name
                    Dim locbtnCR_FT As New DevComponents.DotNetBar.ButtonItem
                    locbtnCR_FT.Text = Loc.Name

                    ' A location with no group names still gets an empty submenu in every menu.
                    For Each Item As String In Loc.Cattle_Names
                        Dim NewChildbtnCR As New DevComponents.DotNetBar.ButtonItem
                        NewChildbtnCR.Text = Item
                        NewChildbtnCR.Tag = Loc.Name
                        AddHandler NewChildbtnCR.Click, AddressOf cbtnCreateRecipeLocations_Cattle_Click
                        locbtnCR.SubItems.Add(NewChildbtnCR)

                        Dim NewChildbtnFT As New DevComponents.DotNetBar.ButtonItem
                        NewChildbtnFT.Text = Item
                        NewChildbtnFT.Tag = Loc.Name
                        AddHandler NewChildbtnFT.Click, AddressOf cbtnAssignRecipeLocations_Cattle_Click
                        locbtnFT.SubItems.Add(NewChildbtnFT)

                        Dim NewChildbtnGF As New DevComponents.DotNetBar.ButtonItem
                        NewChildbtnGF.Text = Item
                        NewChildbtnGF.Tag = Loc.Name
                        AddHandler NewChildbtnGF.Click, AddressOf cbtnSelectRecipeLocations_Cattle_Click
                        locbtnGF.SubItems.Add(NewChildbtnGF)

                        Dim NewChildbtnCR_FT As New DevComponents.DotNetBar.ButtonItem
                        NewChildbtnCR_FT.Text = Item
                        NewChildbtnCR_FT.Tag = Loc.Name
                        AddHandler NewChildbtnCR_FT.Click, AddressOf cbtnCopyRecipeLocations_Cattle_Click
                        locbtnCR_FT.SubItems.Add(NewChildbtnCR_FT)
                    Next
                    tbtnCreateRecipe.SubItems.Add(locbtnCR)
                    tbtnFeedThisRecipeTo.SubItems.Add(locbtnFT)
                    tbtnGoToRecipeFor.SubItems.Add(locbtnGF)
                    tbtnCopyThisRecipeAndFeedTo.SubItems.Add(locbtnCR_FT)

                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the Un-Mix, Remix, Mix Report and Formulation Mix Report menus from the composites
    ''' in the working ration and from UnmixedComposites. It then shows each menu only when it has a
    ''' reason to appear.
    ''' </summary>
    Public Sub SetUp_Composite_Buttons()
        Dim CompID As String
        Dim DecomposeExists As Boolean = False
        Dim ReportExists As Boolean = False
        Dim RemixExists As Boolean = False

        tbtnCreateComposite.Text = mod_RegionalSettingsCode.RM.GetString("Create")
        tbtnDecomposeComposite.Text = mod_RegionalSettingsCode.RM.GetString("Un-Mix")
        tbtnDecomposeComposite.SubItems.Clear()
        tbtnRemixComposite.Text = mod_RegionalSettingsCode.RM.GetString("Remix")
        tbtnRemixComposite.SubItems.Clear()
        tbtnCompositeReport.Text = mod_RegionalSettingsCode.RM.GetString("Mix Report")
        tbtnCompositeReport.SubItems.Clear()
        tbtnRationMixReport.Text = mod_RegionalSettingsCode.RM.GetString("Formulation Mix Report")
        tbtnRationMixReport.SubItems.Clear()

        ' Each part of the chain is checked in turn, so a missing ration or feed list just leaves
        ' the ration-based menus empty.
        If Not IsNothing(workingC) AndAlso Not IsNothing(workingC.Ration) AndAlso Not IsNothing(workingC.Ration.Feeds) AndAlso workingC.Ration.Feeds.Count > 0 Then
            For i As Integer = 0 To workingC.Ration.Feeds.Count - 1
                If TypeOf workingC.Ration.Feeds(i) Is clsComposite Then
                    CompID = CType(workingC.Ration.Feeds(i), clsComposite).ID

                    ' A mix can be un-mixed only when its password is present, its formula is
                    ' displayable and it is unlockable.
                    If Feed_Password_Present(CType(workingC.Ration.Feeds(i), clsComposite).Password) And CType(workingC.Ration.Feeds(i), clsComposite).Display_Formula AndAlso CType(workingC.Ration.Feeds(i), clsComposite).Unlockable Then
                        Dim NewbtnDecompose As New DevComponents.DotNetBar.ButtonItem
                        NewbtnDecompose.Text = mod_Main.GetSimplestFeedID(CompID)
                        NewbtnDecompose.Tag = CompID
                        AddHandler NewbtnDecompose.Click, AddressOf tbtnDecompose_Click
                        tbtnDecomposeComposite.SubItems.Add(NewbtnDecompose)
                    End If
                    ' The report needs only the password, so a mix can appear under Mix Report
                    ' without appearing under Un-Mix.
                    If Feed_Password_Present(CType(workingC.Ration.Feeds(i), clsComposite).Password) Then
                        Dim NewbtnReport As New DevComponents.DotNetBar.ButtonItem
                        NewbtnReport.Text = mod_Main.GetSimplestFeedID(CompID)
                        NewbtnReport.Tag = CompID
                        AddHandler NewbtnReport.Click, AddressOf tbtnReport_Click
                        tbtnCompositeReport.SubItems.Add(NewbtnReport)

                        ' Gets the mix's as-fed amount at the current total dry matter fed. Only a
                        ' positive amount adds Formulation Mix Report entries, one for the mix
                        ' itself and one for each nested mix.
                        Dim Amt As Single = workingC.Ration.Recipe.Get_AFamt(CompID, workingC.TotalDMFed)
                        If Amt > 0 Then
                            Dim CompsWAFamts As List(Of Comp_w_AFamt) = Get_Comps_w_AFamts(CType(workingC.Ration.Feeds(i), clsComposite), Amt)
                            If CompsWAFamts.Count > 0 Then
                                For CN As Integer = 0 To CompsWAFamts.Count - 1
                                    Dim NewbtnReport2 As New DevComponents.DotNetBar.ButtonItem
                                    NewbtnReport2.Text = mod_Main.GetSimplestFeedID(CompsWAFamts(CN).Comp.ID)
                                    ' The Tag holds the whole mix-and-amount pair, so the report
                                    ' can show the amount scaled for this ration.
                                    NewbtnReport2.Tag = CompsWAFamts(CN)
                                    AddHandler NewbtnReport2.Click, AddressOf rationMixReportBtn_Click
                                    tbtnRationMixReport.SubItems.Add(NewbtnReport2)
                                Next
                            End If
                        End If
                        ReportExists = True
                    End If

                    ' Set for every composite, password or not. The final Un-Mix visibility is
                    ' settled below by counting the entries that were actually added.
                    DecomposeExists = True
                End If
            Next
        End If
        tbtnRemixComposite.SubItems.Clear()
        ' Remix entries come only from mixes un-mixed on this form, which tbtnDecompose_Click
        ' records.
        If UnmixedComposites.Count > 0 Then
            For x As Integer = 0 To UnmixedComposites.Count - 1
                CompID = UnmixedComposites(x).CompID
                Dim newbutton2 As New DevComponents.DotNetBar.ButtonItem
                newbutton2.Text = mod_Main.GetSimplestFeedID(CompID)
                newbutton2.Tag = CompID
                AddHandler newbutton2.Click, AddressOf tbtnRemix_Click
                tbtnRemixComposite.SubItems.Add(newbutton2)
                RemixExists = True
            Next
        End If

        If DecomposeExists Then
            tbtnDecomposeComposite.Visible = True
        Else
            tbtnDecomposeComposite.Visible = False
        End If

        ' Both report menus follow the same flag, so Formulation Mix Report can be visible with no
        ' entries when every mix amount was zero.
        If ReportExists Then
            tbtnCompositeReport.Visible = True
            tbtnRationMixReport.Visible = True
        Else
            tbtnCompositeReport.Visible = False
            tbtnRationMixReport.Visible = False
        End If

        If RemixExists Then
            tbtnRemixComposite.Visible = True
        Else
            tbtnRemixComposite.Visible = False
        End If
        ' This check overrides the DecomposeExists result above, so Un-Mix shows only when at
        ' least one mix passed the unlock conditions.
        If tbtnDecomposeComposite.SubItems.Count > 0 Then
            tbtnDecomposeComposite.Visible = True
        Else
            tbtnDecomposeComposite.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Returns the mix with its amount, then, depth first, each nested mix with its share of that
    ''' amount. Example: mix A at 1000 holding mix B at 25% gives B 250; if B holds mix C at 40%, C
    ''' gets 100. The list order is A, B, C. Plain feeds are skipped, and a zero share drops that
    ''' whole branch.
    ''' </summary>
    Private Function Get_Comps_w_AFamts(Comp As clsComposite, AFamt As Single) As List(Of Comp_w_AFamt)
        Get_Comps_w_AFamts = New List(Of Comp_w_AFamt)
        Get_Comps_w_AFamts.Add(New Comp_w_AFamt(Comp, AFamt))
        If Comp.Feeds.Count > 0 Then
            For i As Integer = 0 To Comp.Feeds.Count - 1
                If TypeOf Comp.Feeds(i) Is clsComposite Then
                    Dim Amt As Single = Comp.AFper(i) / 100.0! * AFamt
                    If Amt > 0 Then
                        Dim CompsWAFamts As List(Of Comp_w_AFamt) = Get_Comps_w_AFamts(CType(Comp.Feeds(i), clsComposite), Amt)
                        If CompsWAFamts.Count > 0 Then
                            For n As Integer = 0 To CompsWAFamts.Count - 1
                                Get_Comps_w_AFamts.Add(CompsWAFamts(n))
                            Next
                        End If
                    End If
                End If
            Next
        End If
    End Function

    Private Sub tbtnDecompose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The mix's identity parts and its dry matter and as-fed amounts are read before any
        ' unlock, because unlocking renames the feed and changes CompID.
        Dim CompID As String = CStr(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag)
        Dim RecipeName As String = CStr(cboRecipe.SelectedItem)
        Dim FeedN As String = mod_Main.GetFeedName(CompID)
        Dim S As String = mod_Main.GetSource(CompID)
        Dim SI As String = mod_Main.GetSourceID(CompID)
        Dim MI As String = mod_Main.GetMill_ID(CompID)
        Dim DM As Single = workingC.Ration.DMFed(CompID)
        Dim AF As Single = workingC.Ration.AsFed(CompID)

        fpRecipe.EditMode = False
        ' A mix from another source is locked. It is first renamed into a copy under the current
        ' user's ID, and asking for confirmation depends on a user setting.
        If S <> My.Settings.UserID Then
            If My.Settings.ConfirmFeedUnlocking Then
                If CInt(MsgBox(mod_RegionalSettingsCode.RM.GetString("This mix must be unlocked before it can be un-mixed") & ", " & mod_RegionalSettingsCode.RM.GetString("ConfirmFeedUnlocking_2") & " " & mod_RegionalSettingsCode.RM.GetString("ConfirmFeedUnlocking_3") & "  " & mod_RegionalSettingsCode.RM.GetString("Do you wish to continue?"), MsgBoxStyle.Question + MsgBoxStyle.OkCancel, mod_RegionalSettingsCode.RM.GetString("Confirm Mix Unlocking"))) = CInt(MsgBoxResult.Cancel) Then Exit Sub
            End If
            Dim UserID As String = My.Settings.UserID
            Dim UserName As String = My.Settings.UserName
            ' The renamed copy's ID would clash with an existing farm feed, so the action stops.
            If Farm.FeedIDs.Contains((GetFeedID(FeedN, UserID, SI, MI))) Then
                MsgBox(mod_RegionalSettingsCode.RM.GetString("An unlocked version of this feed already exists on this farm."), MsgBoxStyle.Information, mod_RegionalSettingsCode.RM.GetString("Cannot Edit Feed"))
                Exit Sub
            Else
                Try
                    mod_Actions.Action__Rename_Feed("Farm", FeedN, S, SI, MI, FeedN, UserID, SI, MI, Action_Caller.Recipe_Screen, True, True)
                    CompID = GetFeedID(FeedN, UserID, SI, MI)
                    Application.DoEvents()
                Catch ex As Exception
                    MsgBox(mod_RegionalSettingsCode.RM.GetString("con_tsmUnlockFeed_1") & vbCrLf &
                                       mod_RegionalSettingsCode.RM.GetString("Reason") & "  " & ex.Message, MsgBoxStyle.Information, mod_RegionalSettingsCode.RM.GetString("Feed Unlock Failed"))
                    ' After a failed unlock the form is set up again from empty arguments before
                    ' leaving.
                    SetUp("", "")
                    Exit Sub
                End Try
            End If
        End If

        ' The feeding sheet order is captured here and written back after decomposition, so the
        ' ingredients that replace the mix keep the sheet's existing order.
        Dim tFOL As New List(Of String)
        FarmDB_Recipe_FeedingSheet_Get_Feeds_Order(workingC.Ration.Recipe.Name, tFOL)

        Try
            mod_Actions.Action__Decompose_Recipe_Composite(RecipeName, CompID, Action_Caller.Composite_Decomposition, True)
        Catch ex As Exception
            ' Any failure comes back as an ApplicationException that carries only the original
            ' message.
            Throw New ApplicationException(ex.Message)
        End Try

        FarmDB_Recipe_FeedingSheet_Set_Feeds_Order(workingC.Ration.Recipe.Name, tFOL)

        ' A copy of the mix as stored in the farm database is kept for Remix, and the dry matter
        ' and as-fed amounts read before unlocking go with it into UnmixedMixes.
        Dim NewC As New clsComposite(FarmDB_Get_Composite(Farm(CompID), Nothing))
        UnmixedComposites.Add(New UnmixedComposite(NewC))

        UnmixedMixes.Add(New clsRecipeMix(NewC, DM, AF))

        ' Menus are rebuilt so the new mix appears under Remix.
        SetUp_Composite_Buttons()
        Process_Screen_Actions()
    End Sub

    ''' <summary>
    ''' Rebuilds a mix that was un-mixed on this form from the amounts its original ingredients now
    ''' have in the recipe. A Tag not found in UnmixedComposites only refreshes the menus.
    ''' </summary>
    Private Sub tbtnRemix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim CompID As String = CStr(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag)

        Dim CFI As New List(Of String) 'FeedIDs
        Dim CFP As New List(Of Single) 'perDMs
        Dim CFA As New List(Of Single)
        Dim FID As String 'FeedID
        Dim PP As Single
        Dim PD As Single
        Dim UCI As Integer = -1
        Dim DMtotal As Single = 0.0!
        Dim present As Boolean = True
        Dim missing As New List(Of String)
        Dim Notes As String

        If UnmixedComposites.Count > 0 Then
            For x As Integer = 0 To UnmixedComposites.Count - 1
                If UnmixedComposites(x).CompID = CompID Then UCI = x : Exit For
            Next
        End If

        If UCI >= 0 Then
            With UnmixedComposites(UCI)
                ' For each original ingredient still in the recipe, its dry matter amount is its
                ' percent of dry matter times total dry matter fed. Example: 15% of 20 gives 3.
                ' Ingredients no longer in the recipe are gathered for the prompt.
                For f As Integer = 0 To .FeedIDs.Count - 1
                    FID = .FeedIDs(f)
                    If workingC.Ration.Recipe.FeedPresent(FID) Then
                        PP = workingC.Ration.Recipe.perDM(FID)
                        PD = PP / 100.0! * workingC.TotalDMFed
                        CFI.Add(FID)
                        CFP.Add(PP)
                        CFA.Add(PD)
                        DMtotal += PD
                    Else
                        present = False
                        missing.Add(FID)
                    End If
                Next
                Notes = .Notes
            End With

            ' The user sees the missing ingredients, worded for one or for several, and Cancel
            ' leaves everything unchanged.
            If Not present Then
                Dim msg As String
                If missing.Count = 1 Then
                    msg = mod_RegionalSettingsCode.RM.GetString("This original mix ingredient is no longer present in your recipe:") &
                                vbCrLf & vbCrLf &
                                vbTab & missing(0) & vbCrLf & vbCrLf &
                                mod_RegionalSettingsCode.RM.GetString("Do you wish to re-mix this mix without it?")
                    If MsgBox(msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Information, mod_RegionalSettingsCode.RM.GetString("Re-Mix Without Missing Ingredient?")) = CInt(MsgBoxResult.Cancel) Then Exit Sub
                Else
                    msg = mod_RegionalSettingsCode.RM.GetString("These original mix ingredients are no longer present in your recipe:") & vbCrLf & vbCrLf
                    For i As Integer = 0 To missing.Count - 1
                        msg &= vbTab & missing(i) & vbCrLf
                    Next
                    msg &= vbCrLf & mod_RegionalSettingsCode.RM.GetString("Do you wish to re-mix this mix without them?")
                    If MsgBox(msg, MsgBoxStyle.OkCancel + MsgBoxStyle.Information, mod_RegionalSettingsCode.RM.GetString("Re-Mix Without Missing Ingredients?")) = CInt(MsgBoxResult.Cancel) Then Exit Sub
                End If
            End If
            Dim FN As String = mod_Main.GetFeedName(CompID)
            Dim S As String = mod_Main.GetSource(CompID)
            Dim SI As String = mod_Main.GetSourceID(CompID)
            Dim MI As String = mod_Main.GetMill_ID(CompID)
            ' The new mix's share of the ration is the sum of the ingredient amounts over total
            ' dry matter fed. Example: 3 + 2 of 20 gives 25%.
            Dim PA As Single = DMtotal / workingC.TotalDMFed * 100.0!

            Dim tFOL As New List(Of String)
            FarmDB_Recipe_FeedingSheet_Get_Feeds_Order(workingC.Ration.Recipe.Name, tFOL)

            ' The price flag and working price of the un-mixed feed are carried to the new mix,
            ' and MP stays 0 when the flag is off.
            Dim U As Boolean = Farm(CompID).IWP
            Dim MP As Single
            If U Then MP = Farm(CompID).WorkingPrice

            Action__Create_Composite_From_Recipe(workingC.RecipeName, FN, S, SI, MI,
                                                 CFI, CFA, PA, Action_Caller.Recipe_Screen, True, Notes, U, MP)

            FarmDB_Recipe_FeedingSheet_Set_Feeds_Order(workingC.Ration.Recipe.Name, tFOL)

            ' The entry is removed only after the mix is created, so an exception from the create
            ' call leaves it available under Remix.
            UnmixedComposites.RemoveAt(UCI)
        End If
        SetUp_Composite_Buttons()

    End Sub

    Private Sub tbtnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim CompID As String = CStr(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag)
        ' The previous report dialog is disposed before a new one is built, and the report is
        ' shown modally.
        If dlgCA_Report IsNot Nothing Then dlgCA_Report.Dispose()
        dlgCA_Report = New frmCompositeAnalysisReport(FarmDB_Get_Composite(Farm(CompID), Nothing))
        dlgCA_Report.SetUp()
        dlgCA_Report.ShowDialog()
    End Sub

    Private Sub rationMixReportBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The Tag holds the mix and its scaled as-fed amount. The amount is set on the dialog
        ' before SetUp so the report uses it.
        Dim CAP As Comp_w_AFamt = CType(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag, Comp_w_AFamt)
        If dlgFMR_Report IsNot Nothing Then dlgFMR_Report.Dispose()
        dlgFMR_Report = New frmMixFormulationReport(workingC, CAP.Comp)
        dlgFMR_Report.CompTotalAsFed = CAP.AFamt
        dlgFMR_Report.SetUp()
        dlgFMR_Report.ShowDialog()
    End Sub
#End Region ' SetUps
#End Region ' Form Specific SetUp routines

    ''' <summary>
    ''' Counts rows up to and including the first row tagged "Last Row" (spaces trimmed), or every
    ''' row if none is tagged. It returns True when that count reaches the number of rows that fit
    ''' on screen. Example: 12 rows fit and "Last Row" is at index 11, so the count is 12 and the
    ''' result is True. An empty sheet counts 0.
    ''' </summary>
    Public Overloads Function RecipeVerticalScrollBarPresent() As Boolean
        Dim NumFit As Integer = AppearanceFunctions.NumRowsToFit(fpRecipe)


        Dim NumRows As Integer
        If fpRecipe.ActiveSheet.Rows.Count > 0 Then
            NumRows = 0
            For row = 0 To fpRecipe.ActiveSheet.Rows.Count - 1
                If Trim(CStr(fpRecipe.ActiveSheet.Rows(row).Tag)) <> "Last Row" Then
                    NumRows += 1
                Else
                    NumRows += 1
                    Exit For
                End If
            Next
        End If
        If NumRows >= NumFit Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Pads the grid with blank rows up to the number that fit, using the same count as
    ''' RecipeVerticalScrollBarPresent. Example: 15 fit and 9 content rows, so the sheet is set to
    ''' 15 rows and rows 9 to 14 are blanked.
    ''' </summary>
    Public Sub SetUp_Ration_Excess_Rows()
        Dim NumFit As Integer = AppearanceFunctions.NumRowsToFit(fpRecipe)
        Dim NumRows As Integer
        If fpRecipe.ActiveSheet.Rows.Count > 0 Then
            NumRows = 0
            For row = 0 To fpRecipe.ActiveSheet.Rows.Count - 1
                If Trim(CStr(fpRecipe.ActiveSheet.Rows(row).Tag)) <> "Last Row" Then
                    NumRows += 1
                Else
                    NumRows += 1
                    Exit For
                End If
            Next

            If NumRows < NumFit Then
                ' Setting the count to NumFit also drops any rows after the "Last Row" row beyond
                ' that count.
                fpRecipe.ActiveSheet.Rows.Count = NumFit
                For r As Integer = NumRows To NumFit - 1
                    SetUp_Blank_Recipe_Row(r)
                Next
                ' A padded grid fills the view exactly, so the scroll bar is turned off.
                fpRecipe.VerticalScrollBarPolicy = ScrollBarPolicy.Never
            Else
                fpRecipe.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End If
        Else
            ' An empty sheet is filled entirely with blank rows.
            fpRecipe.ActiveSheet.Rows.Count = NumFit
            For r As Integer = 0 To NumFit - 1
                SetUp_Blank_Recipe_Row(r)
            Next
            fpRecipe.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
        End If
    End Sub

    ''' <summary>
    ''' Makes a row a locked filler: every cell becomes a text cell holding one space, and the row
    ''' cannot be expanded. The sheet grows first if the row lies past its end, and one cell type
    ''' instance is shared across the row.
    ''' </summary>
    Public Sub SetUp_Blank_Recipe_Row(ByVal Row As Integer)
        Dim tct As New FarPoint.Win.Spread.CellType.TextCellType
        With fpRecipe.ActiveSheet
            If .Rows.Count - 1 < Row Then
                .Rows.Count = Row + 1
            End If
            For c As Integer = 0 To .Columns.Count - 1
                .Cells(Row, c).CellType = tct
                .Cells(Row, c).Text = " "
                .Cells(Row, c).Locked = True
            Next
            .SetRowExpandable(Row, False)
        End With
    End Sub

End Class
