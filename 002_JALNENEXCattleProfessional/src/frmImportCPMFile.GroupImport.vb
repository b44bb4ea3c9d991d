' Lets the user import a cattle group, its ration and its feeds from an .ssn file into the current
' farm. SetUp_CPM_Group fills the name boxes and location choices from the class-level fields and
' builds the feed grid from RationFeeds and Mixes, with an overwrite checkbox per row.
' SetUp_CPM_Feeds_Excess_Rows then pads that grid with locked blank rows. The two radio buttons
' switch between a new and an existing location through SetUpLocations. ImportGroup reads the form
' and the grid's checkboxes, so the grid must be built before it runs. It then creates the group,
' transfers the feeds, builds the recipe, creates the location if needed, and assigns the recipe.
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmImportCPMFile
    Inherits System.Windows.Forms.Form

#Region "Variables"

    ''' <summary>
    ''' These names only seed the text boxes in SetUp_CPM_Group. ImportGroup declares locals with
    ''' the same names read from the text boxes, so the user's edits win over these values.
    ''' </summary>
    Private CattleName As String
    Private LocationName As String
    Private RecipeName As String

    ''' <summary>
    ''' Group attributes that ImportGroup copies one-to-one onto the new cattle group, so they must
    ''' be filled before it runs. BCS9 also becomes the group's target score.
    ''' </summary>
    Private AnimalType As String
    Private Age As Integer
    Private AOFC As Integer
    Private DaysPreg As Integer
    Private CI As Integer
    Private FBW As Single
    Private HowToComputeGain As String
    Private ADG As Single
    Private MatureWeight As Single
    Private CBW As Single
    Private BCS9 As Single
    Private MilkProd As Single
    Private MilkFat As Single
    Private MilkTrueProtein As Single
    Private DaysInMilk As Integer
    Private Additive As Boolean

    'Conditions
    Private FlatDistance As Single                     'kilometers
    ''' <summary>
    ''' The group receives these condition values unchanged. When a new location is created, they
    ''' are copied to it as well, with the two distances scaled by 1000.
    ''' </summary>
    Private TimeStanding As Integer                    'hrs / d
    Private NumBodyPositionChanges As Integer          'changes per day
    Private SlopedDistance As Single                   'km / d
    Private Temp As Single                             'deg C
    Private PrevTemp As Single                         'deg C
    Private RH As Single                               'percentage
    Private PrevRH As Single                           'percentage
    Private MinNightTemp As Single                     'deg C
    Private CoatCondition As String
    Private HairDepth As Single                        'cm
    Private MudDepth As Single                         'cm
    Private WindSpeed As Single                        'KPH
    Private HoursInSunlight As Single                  'hrs
    Private StormExposure As Boolean

#End Region

#Region "Methods"
    ''' <summary>
    ''' Builds the grid with ration feeds first, then any mix whose name matches no ration feed. Row
    ''' i therefore matches RationFeeds(i) for every i below RationFeeds.Count, which ImportGroup
    ''' relies on.
    ''' </summary>
    Public Sub SetUp_CPM_Group()
        txtCattleName.Text = CattleName
        txtRecipeName.Text = RecipeName

        ' A new location is the default. The combo starts unselected and disabled until
        ' existing-location mode is chosen.
        radNewLocation.Checked = True
        txtNewLocationName.Text = LocationName
        radExistingLocation.Checked = False

        cboLocation.Items.Clear()
        ' With no farm locations, the existing-location option is disabled. This keeps
        ' SetUpLocations from selecting index 0 in an empty list.
        If Farm.Locations.Count > 0 Then
            For iLoc = 0 To Farm.Locations.Count - 1 Step 1
                cboLocation.Items.Add(Farm.Location_Names(iLoc))
            Next
            radExistingLocation.Enabled = True
        Else
            radExistingLocation.Enabled = False
        End If
        cboLocation.SelectedIndex = -1
        cboLocation.Enabled = False

        ' One shared two-state checkbox type serves the Overwrite? column, so each cell is plainly
        ' checked or unchecked.
        Dim fpBoolCell As New CheckBoxCellType
        fpBoolCell.ThreeState = False

        Dim fpFeedsFocus As New FarPoint.Win.Spread.SolidFocusIndicatorRenderer(System.Drawing.Color.White, 0)

        'Feeds
        fpFeeds.Reset()
        fpFeeds.Sheets(0).RowHeader.Visible = False
        fpFeeds.Sheets(0).ColumnHeader.Visible = False
        fpFeeds.Font = My.Settings.ProgramFont
        fpFeeds.FocusRenderer = fpFeedsFocus

        prgImport.Visible = False

        tlpPanel.RowStyles(6).Height = 0 'tells the form to allow the spreadsheet to extend rows to fill screen.

        With fpFeeds.Sheets(0)
            .RowHeader.Visible = False
            .ColumnHeader.Visible = True
            .ColumnHeader.DefaultStyle.Renderer = ecr
            .RowHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
            .ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.WhiteSmoke
            .SheetCornerStyle.BackColor = System.Drawing.Color.WhiteSmoke
            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor
            .GrayAreaBackColor = System.Drawing.Color.White

            ' The six columns are name, type, dry-matter and as-fed weights in the unit chosen by
            ' My.Settings.Metric, the overwrite checkbox, and a hidden feed ID.
            .Columns.Count = 6
            .ColumnHeader.Columns(0).Label = RM.GetString("Feed Name")
            .ColumnHeader.Columns(1).Label = RM.GetString("Feed Type")
            If My.Settings.Metric = True Then
                .ColumnHeader.Columns(2).Label = String.Concat(RM.GetString("kg/day"), " (", RM.GetString("DM"), ")")
            Else
                .ColumnHeader.Columns(2).Label = String.Concat(RM.GetString("lbs/day"), " (", RM.GetString("DM"), ")")
            End If
            If My.Settings.Metric = True Then
                .ColumnHeader.Columns(3).Label = String.Concat(RM.GetString("kg/day"), " (", RM.GetString("AF"), ")")
            Else
                .ColumnHeader.Columns(3).Label = String.Concat(RM.GetString("lbs/day"), " (", RM.GetString("AF"), ")")
            End If
            .ColumnHeader.Columns(4).Label = RM.GetString("Overwrite?")
            .ColumnHeader.Columns(5).Label = RM.GetString("Feed-ID")
            .Columns(5).Visible = False

            ' With an empty ration, the cattle name box is disabled and a single locked blank row
            ' is shown. ImportGroup also returns early in that case.
            If RationFeeds.Count > 0 Then
                txtCattleName.Enabled = True
                .Rows.Count = RationFeeds.Count
                For iFd As Integer = 0 To RationFeeds.Count - 1 Step 1
                    .Cells(iFd, 0).Text = RationFeeds(iFd).Name
                    .Cells(iFd, 0).Locked = True
                    .Cells(iFd, 1).Text = RationFeeds(iFd).FeedType
                    .Cells(iFd, 1).Locked = True
                    .Cells(iFd, 2).CellType = Decimal3Cell
                    ' Weights are held in kg and passed through DisplayWeight to appear in the
                    ' column's unit.
                    .Cells(iFd, 2).Value = DisplayWeight(RationFeeds(iFd).kg_DMFed)
                    .Cells(iFd, 2).Locked = True
                    .Cells(iFd, 3).CellType = Decimal3Cell
                    .Cells(iFd, 3).Value = DisplayWeight(RationFeeds(iFd).kg_AsFed)
                    .Cells(iFd, 3).Locked = True
                    .Cells(iFd, 4).CellType = fpBoolCell
                    ' A feed the farm already has starts unchecked and editable, so the user
                    ' decides whether to overwrite it. A feed the farm lacks is checked and
                    ' locked, because it must be added. ImportGroup reads this checkbox as
                    ' ExistingFeedID.
                    If Farm.Contains_Feed(RationFeeds(iFd).GetFeedID) = True Then
                        .Cells(iFd, 4).Value = False
                        .Cells(iFd, 4).Locked = False
                    Else
                        .Cells(iFd, 4).Value = True
                        .Cells(iFd, 4).Locked = True
                    End If
                    .Cells(iFd, 5).Text = RationFeeds(iFd).GetFeedID
                Next
                fpFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            Else
                txtCattleName.Enabled = False
                .Rows.Count = 1
                .Rows(0).Locked = True
                fpFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
            End If

            'Mixes
            If Mixes.Count > 0 Then
                ' A mix matched by name to a ration feed already has a row. Only unmatched mixes
                ' are appended, with zero weights because the ration does not feed them directly.
                For iMx As Integer = 0 To Mixes.Count - 1 Step 1
                    Dim MixInRation As Boolean = False
                    If RationFeeds.Count > 0 Then
                        For iFd As Integer = 0 To RationFeeds.Count - 1 Step 1
                            If Mixes(iMx).Name = RationFeeds(iFd).Name Then
                                MixInRation = True
                                Exit For
                            End If
                        Next
                    End If

                    If MixInRation = False Then
                        .Rows.Count += 1
                        Dim NewRow As Integer = .Rows.Count - 1
                        .Cells(NewRow, 0).Text = Mixes(iMx).Name
                        .Cells(NewRow, 0).Locked = True
                        .Cells(NewRow, 1).Text = RM.GetString("Mix")
                        .Cells(NewRow, 1).Locked = True
                        .Cells(NewRow, 2).CellType = Decimal3Cell
                        .Cells(NewRow, 2).Value = 0
                        .Cells(NewRow, 2).Locked = True
                        .Cells(NewRow, 3).CellType = Decimal3Cell
                        .Cells(NewRow, 3).Value = 0
                        .Cells(NewRow, 3).Locked = True
                        .Cells(NewRow, 4).CellType = fpBoolCell
                        ' The mix's feed ID is built from its name, the current user ID, its
                        ' source ID and the default mill. The same ID is stored in the hidden
                        ' column.
                        If Farm.Contains_Feed(GetFeedID(Mixes(iMx).Name, My.Settings.UserID, Mixes(iMx).SourceID, DefaultMillID)) = True Then
                            .Cells(NewRow, 4).Value = False
                            .Cells(NewRow, 4).Locked = False
                        Else
                            .Cells(NewRow, 4).Value = True
                            .Cells(NewRow, 4).Locked = True
                        End If
                        .Cells(NewRow, 5).Text = GetFeedID(Mixes(iMx).Name, My.Settings.UserID, Mixes(iMx).SourceID, DefaultMillID)
                    End If
                Next
            End If

            'mark the last row
            If .Rows.Count > 0 Then
                ' Named rows get an empty tag. The first blank-named row tags its predecessor, or
                ' row 0 if it is first, as 'Last Row'. With no blank row, no row carries the tag,
                ' which happens whenever every row has a name.
                For iRow As Integer = 0 To .Rows.Count - 1 Step 1
                    If Trim(.Cells(iRow, 0).Text) <> "" Then
                        .Rows(iRow).Tag = ""
                    Else
                        If iRow > 0 Then
                            .Rows(iRow - 1).Tag = "Last Row"
                        Else
                            .Rows(0).Tag = "Last Row"
                        End If
                        Exit For
                    End If
                Next
            End If

            fpFeeds.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
            ' Every cell is centred, and columns 1 and up are widened to 120% of their preferred
            ' width. Column 0 is left for AppearanceFunctions.ExtendColumn after padding.
            .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            .Cells(0, 0, .Rows.Count - 1, .Columns.Count - 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            For iCol As Integer = 1 To .Columns.Count - 1 Step 1
                .Columns(iCol).Width = CSng(1.2 * .Columns(iCol).GetPreferredWidth())
            Next

            SetUp_CPM_Feeds_Excess_Rows()
            AppearanceFunctions.ExtendColumn(fpFeeds, 0, 0, False)
        End With
    End Sub

    ''' <summary>
    ''' Pads the grid with locked blank rows, each as tall as the first row, up to the count
    ''' NumRowsToFit returns, and hides the scrollbar. A list already that long keeps its rows and
    ''' gets a scrollbar as needed.
    ''' </summary>
    Public Sub SetUp_CPM_Feeds_Excess_Rows()
        Dim FeedRowsToFit As Integer = NumRowsToFit(fpFeeds)
        Dim ii As Integer

        Dim rowHeight As Integer = CInt(fpFeeds.ActiveSheet.Rows(0).Height)

        If fpFeeds.ActiveSheet.Rows.Count > 0 Then
            ii = 0
            ' ii ends as the index of the row tagged 'Last Row', or as the full row count if no
            ' row is tagged. Example: three named feeds with room for 10 rows gives ii = 3, so
            ' rows 3 to 9 are added as locked blanks.
            For iRows As Integer = 0 To fpFeeds.ActiveSheet.Rows.Count - 1 Step 1
                If Trim(CStr(fpFeeds.ActiveSheet.Rows(iRows).Tag)) = "Last Row" Then
                    Exit For
                Else
                    ii += 1
                End If
            Next

            If ii < FeedRowsToFit Then
                ' Shrinking to ii first drops every row from ii onward. The rows then added to
                ' reach FeedRowsToFit start fresh, with no old content or tags.
                fpFeeds.ActiveSheet.Rows.Count = ii
                fpFeeds.ActiveSheet.Rows.Count = FeedRowsToFit
                For iRows As Integer = ii To FeedRowsToFit - 1 Step 1
                    fpFeeds.ActiveSheet.Rows(iRows).Height = rowHeight
                    fpFeeds.ActiveSheet.Rows(iRows).Locked = True
                Next
                fpFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
            Else
                fpFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
                Return
            End If
        Else
            ' With no rows at all, the sheet is simply filled with FeedRowsToFit locked blank
            ' rows.
            fpFeeds.ActiveSheet.Rows.Count = 0
            fpFeeds.ActiveSheet.Rows.Count = FeedRowsToFit
            For iREx As Integer = 0 To FeedRowsToFit - 1 Step 1
                fpFeeds.ActiveSheet.Rows(iREx).Height = rowHeight
                fpFeeds.ActiveSheet.Rows(iREx).Locked = True
            Next
            fpFeeds.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        End If
    End Sub

    ''' <summary>
    ''' Example: 'C:\Herds\Dry Cows (2).ssn' loses '.ssn', then its folder through Path.GetFileName,
    ''' leaving 'Dry Cows (2)'. Splitting on the parentheses and trimming the first piece gives 'Dry
    ''' Cows'. The '.ssn' removal is case sensitive and applies wherever that text occurs in the
    ''' path.
    ''' </summary>
    Public Function GetCleanGroupName(CPMFileName As String) As String
        'used to get cattle or recipe name from CPM file name.  File name has extra stuff attached that must be removed.
        Dim CleanGroupName As String = ""

        'first remove extension
        CleanGroupName = CPMFileName.Replace(".ssn", "")

        'remove folder path
        Dim fileNameList() As String = IO.Path.GetFileName(CleanGroupName).Split("\"c)

        CleanGroupName = fileNameList(fileNameList.Length - 1)
        ' Everything from the first '(' or ')' onward is discarded. A name that starts with '('
        ' therefore yields an empty string.
        Dim NameArr() As String = CleanGroupName.Split({"("c, ")"c})
        CleanGroupName = Trim(NameArr(0))

        Return CleanGroupName
    End Function

    ''' <summary>
    ''' Maps hyphen, double quote, apostrophe, both parentheses, comma and period to underscores;
    ''' every other character passes through. Example: 'Corn (ground), 2.5' becomes 'Corn _ground__
    ''' 2_5'.
    ''' </summary>
    Private Function ReplaceInvalidChars(orgFeedName As String) As String
        Return orgFeedName.Replace("-", "_").Replace("""", "_").Replace("'", "_").Replace("(", "_").Replace(")", "_").Replace(",", "_").Replace(".", "_")
    End Function
#End Region

    ''' <summary>
    ''' Both radio handlers reduce to the same call. Existing mode applies when radExistingLocation
    ''' is checked or radNewLocation is unchecked, so whichever event fires, the controls end up
    ''' consistent.
    ''' </summary>
    Private Sub radExistingLocation_CheckedChanged(sender As Object, e As EventArgs) Handles radExistingLocation.CheckedChanged
        If radExistingLocation.Checked = True Then
            SetUpLocations(True) 'Use existing
        Else
            SetUpLocations(False)
        End If
    End Sub

    Private Sub radNewLocation_CheckedChanged(sender As Object, e As EventArgs) Handles radNewLocation.CheckedChanged
        If radNewLocation.Checked = False Then
            SetUpLocations(True) 'use existing
        Else
            SetUpLocations(False)
        End If
    End Sub

    ''' <summary>
    ''' Enables exactly one of the combo and the new-name box. Existing mode selects the first
    ''' location, which needs at least one item in cboLocation; new mode clears the selection.
    ''' </summary>
    Public Sub SetUpLocations(Optional UseExisting As Boolean = False)
        If UseExisting = False Then
            cboLocation.Enabled = False
            txtNewLocationName.Enabled = True
            cboLocation.SelectedIndex = -1
        Else
            cboLocation.Enabled = True
            txtNewLocationName.Enabled = False
            cboLocation.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Every failed check shows a message or returns before the group is created. After that, the
    ''' steps run in a fixed order: group, mixes, feeds with their optimizer constraints, recipe,
    ''' location if new, then adding the group and assigning the recipe.
    ''' </summary>
    Private Sub ImportGroup()
        ' These locals shadow the fields of the same names, so the text box contents are used
        ' rather than the seeded values.
        Dim CattleName As String = txtCattleName.Text
        Dim RecipeName As String = txtRecipeName.Text
        Dim LocationName As String = ""
        Dim ExistingFeedID As Boolean
        Dim FeedID As String

        'check if JALNENEX feeds in Feedbanks folder
        Dim JALNENEXFeedsFilePath As String = String.Concat(Feedbanks_Folder_Path, "\JALNENEX Feeds.jalnenex_feedbank")
        ' The feedbank file must exist under Feedbanks_Folder_Path. Without it, only an
        ' information message is shown and nothing is imported.
        If My.Computer.FileSystem.FileExists(JALNENEXFeedsFilePath) = False Then
            MsgBox(String.Concat(RM.GetString("The JALNENEX Feeds feedbank must be present in your 'Feedbanks' folder in order to import a CPM group and ration."), ControlChars.NewLine, ControlChars.NewLine,
                                 RM.GetString("You can download a copy of the latest version of this feedbank using the option in the 'Tools' menu.")),
                   MsgBoxStyle.Information, RM.GetString("JALNENEX Feeds Feedbank Needed to Import CPM Files"))
        Else

            'check validity of info
            If RationFeeds.Count = 0 Then
                ' An empty ration returns silently, with no message.
                Return
            End If
            If radNewLocation.Checked = True Then
                LocationName = txtNewLocationName.Text
            Else
                LocationName = CStr(cboLocation.SelectedItem)
            End If

            ' Checks run in order: cattle name, its 30-character limit, location, then recipe.
            ' Only the first failure is reported.
            If CattleName = "" Then
                MsgBox(RM.GetString("A name for this new group has not been assigned."), MsgBoxStyle.Information, RM.GetString("Cattle Name Not Set"))
                Return
            End If

            If CattleName.Length > 30 Then
                MsgBox(String.Concat(RM.GetString("Cattle names cannot exceed 30 characters in length."), "  ", RM.GetString("Please select another.")), MsgBoxStyle.Information, RM.GetString("Maximum Name Length Exceeded"))
                Return
            End If

            If LocationName = "" Then
                MsgBox(RM.GetString("No name for the barn/lot of this new group has been given."), MsgBoxStyle.Information, RM.GetString("Barn/Lot Name Not Set"))
                Return
            End If

            If RecipeName = "" Then
                MsgBox(RM.GetString("A name for this new group's recipe has not been given."), MsgBoxStyle.Information, RM.GetString("Recipe Name Not Set"))
                Return
            End If

            ' In new mode, the location name must not exist on the farm. In existing mode, the
            ' chosen location must not already hold a group with this name; that name comes from
            ' cboLocation, which lists the farm's locations.
            If radNewLocation.Checked = True Then
                If Farm.Location_Name_Is_Unique(LocationName) = False Then
                    MsgBox(RM.GetString("A barn/lot with the name you specified already exists on this farm."), MsgBoxStyle.Information, RM.GetString("Invalid Barn/Lot Name"))
                    Return
                End If
            Else
                If Farm.Locations(LocationName).Contains_Cattle(CattleName) = True Then
                    MsgBox(String.Concat(RM.GetString("A group with the following name exists in this barn/lot."), ControlChars.NewLine, ControlChars.NewLine,
                                         RM.GetString("Cattle Group Name"), ":  ", CattleName, ControlChars.NewLine,
                                         RM.GetString("Barn/Lot Name"), ":  ", LocationName, ControlChars.NewLine, ControlChars.NewLine,
                                         RM.GetString("Please give this group a different name, or assign it to another barn/lot, and try again.")),
                           MsgBoxStyle.Information,
                           RM.GetString("Cattle Name In Use"))
                    Return
                End If
            End If

            ' Recipe names are checked farm-wide, so any existing recipe with this name blocks the
            ' import whichever location is chosen.
            If Farm.Recipe_Exists(RecipeName) = True Then
                MsgBox(String.Concat(RM.GetString("A recipe with this name already exists on this farm"), ":  ", RecipeName, ".", ControlChars.NewLine,
                                     RM.GetString("Please rename this recipe and try again.")),
                       MsgBoxStyle.Information,
                       RM.GetString("Recipe Already Exists"))
                Return
            End If

            ' The group name is tested again through Farm.Cattle_Group_Exists, and this check runs
            ' in both location modes.
            If Farm.Cattle_Group_Exists(LocationName, CattleName) = True Then
                MsgBox(String.Concat(RM.GetString("A group with the following name exists in this barn/lot."), ControlChars.NewLine, ControlChars.NewLine,
                                     RM.GetString("Cattle Group Name"), ":  ", CattleName, ControlChars.NewLine,
                                     RM.GetString("Barn/Lot Name"), ":  ", LocationName, ControlChars.NewLine, ControlChars.NewLine,
                                     RM.GetString("Please give this group a different name, or assign it to another barn/lot, and try again.")),
                       MsgBoxStyle.Information,
                       RM.GetString("Cattle Name In Use"))
                Return
            End If

            'create the cattle group
            Dim NewCPMGroup As clsCattle = CreateCPMCattleGroup(LocationName, CattleName, AnimalType)
            ' Name and AnimalType are assigned again after CreateCPMCattleGroup has received them.
            NewCPMGroup.Name = CattleName
            NewCPMGroup.AnimalType = AnimalType
            NewCPMGroup.DaysInCycle = 365 'most CPM files assume a year

            NewCPMGroup.Age = Age
            NewCPMGroup.AOFC = AOFC
            NewCPMGroup.DaysPreg = DaysPreg
            NewCPMGroup.CalvingInterval = CI
            NewCPMGroup.MeanFBW = FBW
            NewCPMGroup.HowToComputeGain = HowToComputeGain
            NewCPMGroup.ADG = ADG
            NewCPMGroup.MatureFBW = MatureWeight
            NewCPMGroup.CBW = CBW
            NewCPMGroup.BCS9 = BCS9
            ' The target body condition is set equal to the current score, so the group starts at
            ' its target.
            NewCPMGroup.Target_BCS9 = BCS9
            NewCPMGroup.MilkProduction = MilkProd
            NewCPMGroup.MilkFat = MilkFat
            NewCPMGroup.MilkProtein = MilkTrueProtein
            NewCPMGroup.DaysSinceCalving = DaysInMilk
            NewCPMGroup.Additive = Additive

            'Condtions
            NewCPMGroup.FlatDistance = FlatDistance
            NewCPMGroup.HrsStanding = TimeStanding
            NewCPMGroup.NumPositionChanges = NumBodyPositionChanges
            NewCPMGroup.SlopedDistance = SlopedDistance
            NewCPMGroup.Temp = Temp
            NewCPMGroup.Prev_Temp = PrevTemp
            NewCPMGroup.RH = RH
            NewCPMGroup.Prev_RH = PrevRH
            NewCPMGroup.MinNightTemp = MinNightTemp
            NewCPMGroup.CoatCondition = CoatCondition
            NewCPMGroup.HairDepth = HairDepth
            NewCPMGroup.MudDepth = MudDepth
            NewCPMGroup.Wind = WindSpeed
            NewCPMGroup.HrsInSun = HoursInSunlight
            NewCPMGroup.StormExposure = StormExposure

            'add the mixes first
            If Mixes.Count > 0 Then
                ' Each mix's row is found by name, and its overwrite checkbox sets ExistingFeedID.
                ' Every mix is transferred to the farm, and each gets a default optimizer
                ' constraint on the group and for this location and cattle name.
                For iMx = 0 To Mixes.Count - 1 Step 1
                    If fpFeeds.Sheets(0).Rows.Count > 0 Then
                        For iRow = 0 To fpFeeds.Sheets(0).Rows.Count - 1 Step 1
                            If Mixes(iMx).Name = fpFeeds.Sheets(0).Cells(iRow, 0).Text Then
                                If fpFeeds.Sheets(0).Cells(iRow, 4).Value = True Then
                                    ExistingFeedID = True
                                Else
                                    ExistingFeedID = False
                                End If
                                Exit For
                            End If
                        Next
                    End If

                    ' The composite is built from the mix by CreateCPMComposite. Its feed ID is
                    ' then rebuilt from the composite's name, source, source ID and the default
                    ' mill to key the constraint.
                    Dim moClsComp As New clsComposite(CreateCPMComposite(Mixes(iMx)))
                    Action__Transfer_Feed_To_Farm(moClsComp, Action_Caller.Import_CPM_Screen, ExistingFeedID, False)
                    FeedID = GetFeedID(moClsComp.Name, moClsComp.Source, moClsComp.SourceID, DefaultMillID)

                    'need to add optimizer constraint
                    Dim newConstraint As OptimizerFeedConstraint = CreateDefaultOptFeedConstraint(NewCPMGroup, FeedID, 0)
                    NewCPMGroup.Set_Feed_Constraint(newConstraint)
                    Set_Opt_Feed_Constraint(LocationName, CattleName, newConstraint, True)
                Next
            End If

            ' Ration feeds line up with grid rows by index, so cell (iFd, 4) holds this feed's
            ' overwrite flag. Composite feeds are skipped here.
            For iFd = 0 To RationFeeds.Count - 1 Step 1
                If RationFeeds(iFd).FeedType = "Composite" Then Continue For   'added composite mixes earlier
                If fpFeeds.Sheets(0).Cells(iFd, 4).Value = True Then
                    ExistingFeedID = True
                Else
                    ExistingFeedID = False
                End If

                Dim moClsFeed As New clsFeed(CreateCPMFeed(RationFeeds(iFd)))
                ' Unlike mixes, a plain feed is transferred only when its checkbox is set. An
                ' unchecked feed uses the copy already on the farm, but still gets a constraint.
                If ExistingFeedID = True Then
                    Action__Transfer_Feed_To_Farm(moClsFeed, Action_Caller.Import_CPM_Screen, ExistingFeedID, False)
                End If
                'need to set the feed constraints
                FeedID = GetFeedID(moClsFeed.Name, moClsFeed.Source, moClsFeed.SourceID, DefaultMillID)
                Dim newConstraint As OptimizerFeedConstraint = CreateDefaultOptFeedConstraint(NewCPMGroup, FeedID, 0)
                NewCPMGroup.Set_Feed_Constraint(newConstraint)
                Set_Opt_Feed_Constraint(LocationName, CattleName, newConstraint, True)
            Next

            'create new recipe
            Dim CPMRecipe As New clsRecipe(RecipeName, UserID)
            Dim DM_Weight As Single = 0
            Dim PercentOfRation As Single = 0

            'get dm_weight values
            Dim DM_Feed_Weight As New List(Of Single)
            ' Total dry matter is summed first so each feed's share can be computed. Example:
            ' feeds of 6 kg and 4 kg DM give DM_Weight = 10, so they enter the recipe at 60% and
            ' 40%.
            For iFeed As Integer = 0 To RationFeeds.Count - 1
                DM_Feed_Weight.Add(RationFeeds(iFeed).kg_DMFed)
                DM_Weight += RationFeeds(iFeed).kg_DMFed
            Next

            'add all feeds to recipe
            For iFeed As Integer = 0 To RationFeeds.Count - 1 Step 1
                PercentOfRation = RationFeeds(iFeed).kg_DMFed / DM_Weight * 100
                ' Each feed is fetched from the farm by its feed ID, so every ration feed must be
                ' on the farm by this point. DoEvents keeps the form responsive during the loop.
                CPMRecipe.Add_Feed(FarmDB_Get_Feed(Farm(RationFeeds(iFeed).GetFeedID)), PercentOfRation, 0, False)
                Application.DoEvents()
            Next
            ' The recipe name is registered on the farm before the recipe is saved. Any failure is
            ' rethrown as an ApplicationException that carries only the original message.
            Try
                Farm.Add_Recipe(CPMRecipe.Name)
                FarmDB_Add_Replace_Recipe(CPMRecipe)
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try

            'Create Location
            If radNewLocation.Checked = True Then
                ' A new location is a 'Small Free-Stall' with a 365-day cycle. Wind and sun hours
                ' fill both the current and previous values, and the distances are multiplied by
                ' 1000, so 1.2 becomes 1200, while the group kept the unscaled values.
                Dim NewCPMLocation As New Loc(LocationName)

                NewCPMLocation.Name = LocationName
                NewCPMLocation.LocationType = "Small Free-Stall"
                NewCPMLocation.AnimalType = AnimalType
                NewCPMLocation.DaysInCycle = 365

                NewCPMLocation.Temp = Temp
                NewCPMLocation.Prev_Temp = PrevTemp
                NewCPMLocation.RH = RH
                NewCPMLocation.Prev_RH = PrevRH
                NewCPMLocation.Wind = WindSpeed
                NewCPMLocation.Prev_Wind = WindSpeed
                NewCPMLocation.HrsInSun = HoursInSunlight
                NewCPMLocation.Prev_HrsInSun = HoursInSunlight
                NewCPMLocation.StormExposure = StormExposure
                NewCPMLocation.MinNightTemp = MinNightTemp

                NewCPMLocation.HrsStanding = TimeStanding
                NewCPMLocation.NumPositionChanges = NumBodyPositionChanges
                NewCPMLocation.FlatDistance = FlatDistance * 1000
                NewCPMLocation.SlopedDistance = SlopedDistance * 1000
                NewCPMLocation.MudDepth = MudDepth

                Action__Create_Location(LocationName, NewCPMLocation, True)
            Else
                LocationName = CStr(cboLocation.SelectedItem)
            End If

            ' The group receives the recipe and the total DM. In the example above, that is 10 kg
            ' DM.
            NewCPMGroup.Set_Ration_Info(CPMRecipe, DM_Weight)
            'set ro's
            Try
                NewCPMGroup.Set_Ration_Outputs(User_Default_ROs)
            Catch except As Exception
                NewCPMGroup.Set_Ration_Outputs(Create_Default_Ration_Outputs)
            End Try
            ' The group is added first, and the recipe is then assigned to it by recipe name,
            ' location name and cattle name.
            Action__Add_Cattle(NewCPMGroup, True)
            Action__Assign_Recipe(RecipeName, LocationName, CattleName, Nothing, Action_Caller.Recipe_Screen, True)

            MsgBox(RM.GetString("The CPM Cattle Group has been imported."), MsgBoxStyle.Information, RM.GetString("Group Imported"))
        End If

    End Sub

End Class
