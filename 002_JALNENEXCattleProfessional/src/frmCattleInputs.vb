' Builds the cattle inputs form around one spreadsheet control, holding one sheet per cattle
' location plus a base sheet, with the allowed value ranges for input cells held in fields. The
' constructor runs InitializeComponent and then SetUp. SetUp fills the shared combo and date cell
' types first, then resets the spread and builds sheet 0. It adds further sheets only when more
' than one cattle location exists, then sets rows, colours, menus, captions and notes. At the end
' of SetUp it clears the SettingUp and noEditing flags, and the Load handler maps Enter to move
' down a row.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmCattleInputs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Flag that SetUp clears to False once building is done; it starts False, because a Boolean
    ''' field defaults to False.
    ''' </summary>
    Private SettingUp As Boolean
    Private noEditing As Boolean
    Dim rtMouseBtn As Boolean = False
    ''' <summary>
    ''' Starts at -1, which cannot be a real row index because sheet rows start at 0.
    ''' </summary>
    Dim LastRow As Integer = -1

    Private txtCell As New TextCellType 'default cell used for message

    Dim dateCell As New DateTimeCellType 'default cell used for dates

    'A list of all rows containing data for lists parented by another list
    Private SimpleListRows As List(Of Integer)

#Region "Cell Limits"
    ''' <summary>
    ''' Limits that SetMinMaxValues sets for the selected animal type; they stay zero until then.
    ''' Day counts are Integer and the other limits are Single, as on the farm overview.
    ''' </summary>
    Dim AOFC_MIN As Single
    Dim AOFC_MAX As Single
    Dim Actual_MilkFat_MIN As Single
    Dim Actual_MilkFat_MAX As Single
    Dim Actual_MilkLactose_MIN As Single
    Dim Actual_MilkLactose_MAX As Single
    Dim Actual_MilkProduction_MIN As Single
    Dim Actual_MilkProduction_MAX As Single
    Dim Actual_MilkProtein_MIN As Single
    Dim Actual_MilkProtein_MAX As Single
    Dim Age_MIN As Single
    Dim Age_MAX As Single
    Dim CBW_MIN As Single
    Dim CBW_MAX As Single
    Dim CalvingInterval_MIN As Integer
    Dim CalvingInterval_MAX As Integer
    Dim DaysInPeriod_MIN As Integer
    Dim DaysInPeriod_MAX As Integer
    Dim DaysPreg_MIN As Integer
    Dim DaysPreg_MAX As Integer
    Dim DaysSinceCalving_MIN As Integer
    Dim DaysSinceCalving_MAX As Integer
    Dim FinalBodyFat_MIN As Single
    Dim FinalBodyFat_MAX As Single
    Dim FinalFBW_MIN As Single
    Dim FinalFBW_MAX As Single
    Dim FinalSBW_MIN As Single
    Dim FinalSBW_MAX As Single
    Dim MatureFBW_MIN As Single
    Dim MatureFBW_MAX As Single
    Dim MatureSBW_MIN As Single
    Dim MatureSBW_MAX As Single
    Dim MeanFBW_MIN As Single
    Dim MeanFBW_MAX As Single
    Dim MeanSBW_MIN As Single
    Dim MeanSBW_MAX As Single
    Dim MilkFat_MIN As Single
    Dim MilkFat_MAX As Single
    Dim MilkLactose_MIN As Single
    Dim MilkLactose_MAX As Single
    Dim MilkProduction_MIN As Single
    Dim MilkProduction_MAX As Single
    Dim MilkProtein_MIN As Single
    Dim MilkProtein_MAX As Single
    Dim PeriodInFBW_MIN As Single
    Dim PeriodInFBW_MAX As Single
    Dim PeriodInSBW_MIN As Single
    Dim PeriodInSBW_MAX As Single
    Dim PeriodOutFBW_MIN As Single
    Dim PeriodOutFBW_MAX As Single
    Dim PeriodOutSBW_MIN As Single
    Dim PeriodOutSBW_MAX As Single
    ''' <summary>
    ''' Unlike the limits above, these ranges are fixed here rather than depending on animal type,
    ''' so they hold from construction onward.
    ''' </summary>
    Dim NumAnimals_MIN As Integer = 1
    Dim NumAnimals_MAX As Integer = 100000
    Dim DaysInCycle_MIN As Integer = 1
    Dim DaysInCycle_MAX As Integer = 1000
    Dim RelativeMilkProd_MIN As Integer = 1
    Dim RelativeMilkProd_MAX As Integer = 5

    Dim BCS9_MIN As Single = 1
    Dim BCS9_MAX As Single = 9
    Dim BCS5_MIN As Single = 1
    Dim BCS5_MAX As Single = 5
    Dim Target_BCS9_MIN As Single = 1
    Dim Target_BCS9_MAX As Single = 9
    Dim Target_BCS5_MIN As Single = 1
    Dim Target_BCS5_MAX As Single = 5
    ''' <summary>
    ''' Fields declared without an As clause are typed Object under Option Strict Off, because
    ''' Option Infer does not reach class fields, so these hold boxed Integers. The maximum works
    ''' out to 365 * 3 = 1095 days.
    ''' </summary>
    Dim DaysToReachTargetBCS_MIN = 0
    Dim DaysToReachTargetBCS_MAX = 365 * 3
    Dim HairDepth_MIN As Single = 0
    Dim HairDepth_MAX As Single = 10
    ''' <summary>
    ''' Temperature limits run symmetrically from -50 to 50, and the previous-period limits below
    ''' use the same range.
    ''' </summary>
    Dim Temp_MIN As Single = -50
    Dim Temp_MAX As Single = 50
    Dim Prev_Temp_MIN As Single = -50
    Dim Prev_Temp_MAX As Single = 50
    Dim RH_MIN As Single = 0
    Dim RH_MAX As Single = 100
    Dim Prev_RH_MIN As Single = 0
    Dim Prev_RH_MAX As Single = 100
    Dim Wind_MIN As Single = 0
    Dim Wind_MAX As Single = 100
    Dim Prev_Wind_MIN As Single = 0
    Dim Prev_Wind_MAX As Single = 100
    Dim HrsInSun_MIN As Single = 0
    Dim HrsInSun_MAX As Single = 24
    Dim Prev_HrsInSun_MIN As Single = 0
    Dim Prev_HrsInSun_MAX As Single = 24
    Dim MinNightTemp_MIN As Single = -50
    Dim MinNightTemp_MAX As Single = 50
    Dim ADG_MIN As Single = 0
    Dim ADG_MAX As Single = 10000
    Dim HrsStanding_MIN = 0
    Dim HrsStanding_MAX = 24
    Dim NumPositionChanges_MIN = 0
    Dim NumPositionChanges_MAX = 25
    Dim FlatDistance_MIN = 0
    Dim FlatDistance_MAX = 20000
    Dim SlopedDistance_MIN = 0
    Dim SlopedDistance_MAX = 20000
    Dim MudDepth_MIN = 0
    Dim MudDepth_MAX = 61
#End Region 'Cell Limits


#Region "Combo Cell Types"

    ''' <summary>
    ''' Each pair is a string array of display items and the combo cell type that shows them.
    ''' DefineComboBoxSettings fills both, so they are empty until it runs.
    ''' </summary>
    Dim cboBooleanstr() As String
    Dim cboBoolean As New ComboBoxCellType
    Dim cboAnimalTypestr() As String
    Dim cboAnimalType As New ComboBoxCellType
    Dim cboBreedTypestr() As String
    Dim cboBreedType As New ComboBoxCellType
    Dim cboBreedingSystemstr() As String
    Dim cboBreedingSystem As New ComboBoxCellType
    Dim cboBreedstr() As String
    Dim cboBreed As New ComboBoxCellType
    Dim cboIOFC_Calculatorstr() As String
    Dim cboIOFC_Calculator As New ComboBoxCellType
    Dim cboAdditivestr() As String
    Dim cboAdditive As New ComboBoxCellType
    Dim cboAdditiveDairystr() As String
    Dim cboAdditiveDairy As New ComboBoxCellType
    Dim cboCoatConditionstr() As String
    Dim cboCoatCondition As New ComboBoxCellType
    Dim cboPantingstr() As String
    Dim cboPanting As New ComboBoxCellType
    Dim cboSLstr() As String
    Dim cboSL As New ComboBoxCellType
    Dim cboPsgRateEqstr() As String
    Dim cboPsgRateEq As New ComboBoxCellType
    Dim cboPrt_B3str() As String
    Dim cboPrt_B3 As New ComboBoxCellType
    Dim cbo3Gainstr() As String
    Dim cbo3Gain As New ComboBoxCellType
    Dim cboGain_NoSWGstr() As String
    Dim cboGain_NoSWG As New ComboBoxCellType
    Dim cboGain_NoPeriodstr() As String
    Dim cboGain_NoPeriod As New ComboBoxCellType
    Dim cboWaterSourcesStr() As String
    Dim cboWaterSources As New ComboBoxCellType

#End Region 'Combo Cell Types

    ''' <summary>
    ''' General cell type whose WordWrap DefineComboBoxSettings sets to False.
    ''' </summary>
    Dim noWrap As New GeneralCellType

    ''' <summary>
    ''' InitializeComponent must run before SetUp, because SetUp writes to designer-created controls
    ''' such as fpCattleInputs and the menu items.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetUp()

    End Sub

    ''' <summary>
    ''' WhenAncestorOfFocused makes the Enter mapping apply while focus is on a child of the spread,
    ''' such as an open cell editor. Pressing Enter then moves down a row instead of using the
    ''' default Enter action.
    ''' </summary>
    Private Sub frmCattleInputs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sp As New InputMap
        fpCattleInputs.GetInputMap(InputMapMode.WhenAncestorOfFocused).Put(New Keystroke(Keys.Enter, Keys.None), SpreadActions.MoveToNextRow)
    End Sub

#Region "Set Up"


    ''' <summary>
    ''' Order matters here: combo items are built before any sheet setup runs, and row colouring
    ''' waits until every sheet exists. Calling SetUp again rebuilds the whole spread, because Reset
    ''' runs before any sheet is added.
    ''' </summary>
    Sub SetUp()
        DefineComboBoxSettings()
        Set_Toolbar_Text()

        'Cell Type Settings
        holdVal = Nothing
        ' Dates display in the short date format of the current culture, and entries earlier than
        ' the minimum date are not accepted.
        With dateCell
            .DateTimeFormat = CellType.DateTimeFormat.ShortDate
            .MinimumDate = #1/1/2000#
        End With

        ' Reset returns the spread to its defaults, dropping earlier sheets and settings, so the
        ' font and edit modes below must be set after it.
        fpCattleInputs.Reset()

        Me.Text = RM.GetString("Cattle Inputs")
        fpCattleInputs.Font = My.Settings.ProgramFont
        ' Typing into a cell replaces its contents instead of appending, and a cell leaves edit
        ' mode when the user moves off it.
        fpCattleInputs.EditModeReplace = True
        fpCattleInputs.EditModePermanent = False
        fpCattleInputs.InterfaceRenderer = ei
        fpCattleInputs.TabStripInsertTab = False

        SimpleListRows = New List(Of Integer)

        ' Sheet 0 always exists and is built with Nothing as its location, whatever the farm
        ' holds.
        fpCattleInputs.Sheets.Count = 1
        SetUp_Location_Sheet(Nothing, fpCattleInputs.Sheets(0))
        Customize_Sheet(fpCattleInputs.Sheets(0))

        'Set up Each Sheet
        Dim numberOfCattleLocations As Integer = 0
        ' The first pass only counts locations whose AnimalType is one of the six cattle types;
        ' other locations get no sheet. For example, one Dry Cow and one Growing/Finishing
        ' location give 2, so two sheets are added, while a single cattle location leaves only
        ' sheet 0.
        Dim numberOfSheets As Integer = 0
        For Each loc In Farm.Locations
            Select Case loc.AnimalType
                Case "Lactating Dairy Cow", "Lactating Beef Cow", "Replacement Heifer", "Dry Cow", "Dual Purpose", "Growing/Finishing" : numberOfSheets += 1
            End Select
        Next
        If numberOfSheets > 1 Then
            ' numberOfCattleLocations doubles as the sheet index: the k-th cattle location in
            ' Farm.Locations goes on sheet k, after the base sheet 0. Non-cattle locations are
            ' skipped without using up an index.
            For i As Integer = 0 To Farm.Locations.Count - 1
                Dim locationName As String = Farm.Locations(i).AnimalType
                Select Case locationName
                    Case "Lactating Dairy Cow", "Lactating Beef Cow", "Replacement Heifer", "Dry Cow", "Dual Purpose", "Growing/Finishing"
                        numberOfCattleLocations += 1
                        Dim sheet As New SheetView
                        ' Only the added sheets get single selection here; sheet 0 keeps whatever
                        ' SetUp_Location_Sheet or Customize_Sheet gives it.
                        sheet.SelectionPolicy = SelectionPolicy.Single
                        fpCattleInputs.Sheets.Add(sheet)
                        ' The location is looked up by the name stored at the same index i in
                        ' Farm.Location_Names, so that list and Farm.Locations must stay aligned.
                        SetUp_Location_Sheet(Farm.Locations(Farm.Location_Names(i)), fpCattleInputs.Sheets(numberOfCattleLocations))
                        Customize_Sheet(fpCattleInputs.Sheets(numberOfCattleLocations))
                End Select
            Next
        End If
        ' This runs after every sheet has been added, so it sees the final sheet set. Color_Rows
        ' then colours only the active sheet.
        SetUp_Cattle_Inputs_Excess_Rows()
        AppearanceFunctions.ExtendColumn(fpCattleInputs, 999, 0, False)
        Color_Rows(fpCattleInputs.ActiveSheet)

        SetUp_Menus_and_Buttons()

        fpCattleInputs.Refresh()

        ' Manual start position keeps whatever Location the form is given instead of letting
        ' Windows place it.
        StartPosition = FormStartPosition.Manual

        'Language Settings
        CIOptionsToolStripMenuItem.Text = RM.GetString("Cattle Input Options")
        tsmCreateNewCattleGroup.Text = RM.GetString("Create Cattle Group")
        tsmRenameCattleGroup.Text = RM.GetString("Rename Cattle Group")
        tsmCutCattleGroup.Text = RM.GetString("Cut Cattle Group")
        tsmCopyCattleGroup.Text = RM.GetString("Copy Cattle Group")
        tsmPasteCattleGroup.Text = RM.GetString("Paste Cattle Group")
        tsmDeleteCattleGroup.Text = RM.GetString("Delete Cattle Group")
        tsmCloseForm.Text = RM.GetString("Close Cattle Inputs")

        ' The context menu items repeat the main menu captions and add the two calculator entries.
        con_tsmCreateNewCattleGroup.Text = RM.GetString("Create Cattle Group")
        con_tsmRenameCattleGroup.Text = RM.GetString("Rename Cattle Group")
        con_tsmCutCattleGroup.Text = RM.GetString("Cut Cattle Group")
        con_tsmCopyCattleGroup.Text = RM.GetString("Copy Cattle Group")
        con_tsmPasteCattleGroup.Text = RM.GetString("Paste Cattle Group")
        con_tsmDeleteCattleGroup.Text = RM.GetString("Delete Cattle Group")
        con_tsmADGCalculator.Text = RM.GetString("ADG Calculator")
        con_tsmMilkCalculator.Text = RM.GetString("Run Beef Milk Calculator")

        SetUp_Cattle_Notes()

        ' Both flags are cleared last, so anything that checks them sees setup as unfinished until
        ' every sheet, menu and note is in place.
        noEditing = False
        SettingUp = False

    End Sub
#End Region 'Set Up

    ''' <summary>
    ''' Public so toolbar captions can be refreshed without rebuilding the spread.
    ''' </summary>
    Public Sub Set_Toolbar_Text()
        tbtnCreateGroup.Text = RM.GetString("Create Cattle Group")
        tbtnRenameGroup.Text = RM.GetString("Rename Cattle Group")
        tbtnCopyCattleGroup.Text = RM.GetString("Copy Cattle Group")
        tbtnCutCattleGroup.Text = RM.GetString("Cut Cattle Group")
        tbtnPasteCattleGroup.Text = RM.GetString("Paste Cattle Group")
        tbtnReorderCattle.Text = RM.GetString("Reorder")
        tbtnDeleteGroup.Text = RM.GetString("Delete Cattle Group")
        tbtnADGCalculator.Text = RM.GetString("ADG Calculator")
        tbtnWaterSources.Text = RM.GetString("Water Sources")
        tbtnCattleNotes.Text = RM.GetString("Notes")
    End Sub

    ''' <summary>
    ''' Every array built here is assigned to its cell type's Items, and MaxDrop caps how many
    ''' entries the drop-down shows before it scrolls. Because the strings come from RM.GetString at
    ''' call time, rerunning this method rebuilds every list.
    ''' </summary>
    Public Sub DefineComboBoxSettings()

        cboBooleanstr = {RM.GetString("True"), RM.GetString("False")}
        cboBoolean.Items = cboBooleanstr
        cboBoolean.MaxDrop = 2

        cboAnimalTypestr = {RM.GetString("Lactating Dairy Cow"),
                               RM.GetString("Lactating Beef Cow"),
                               RM.GetString("Dry Cow"),
                               RM.GetString("Replacement Heifer"),
                               RM.GetString("Growing/Finishing"),
                               RM.GetString("Dual Purpose")}
        cboAnimalType.Items = cboAnimalTypestr
        ' Six animal types with MaxDrop 5 means the drop-down scrolls to reach the last entry.
        cboAnimalType.MaxDrop = 5

        cboBreedTypestr = {RM.GetString("Dairy"),
                           RM.GetString("Dairy x Beef"),
                           RM.GetString("Beef")}
        cboBreedType.Items = cboBreedTypestr
        cboBreedType.MaxDrop = 3

        cboBreedingSystemstr = {RM.GetString("Straightbred"),
                                RM.GetString("2-Way Cross"),
                                RM.GetString("3-Way Cross")}
        cboBreedingSystem.Items = cboBreedingSystemstr
        cboBreedingSystem.MaxDrop = 3

        ' The breed list keeps a "-" entry alongside the breed names and sets no MaxDrop, so it
        ' keeps the cell type's default.
        cboBreedstr = {"-", RM.GetString("Angus"), RM.GetString("Ayrshire"), RM.GetString("Brown Swiss"), RM.GetString("Braford"), RM.GetString("Brahman"), RM.GetString("Brangus"), RM.GetString("Braunvieh"), RM.GetString("Canchin"), RM.GetString("Charolais"), RM.GetString("Chianina"), RM.GetString("Friesian"), RM.GetString("Galloway"), RM.GetString("Gelbvieh"), RM.GetString("Guernsey"), RM.GetString("Gir"), RM.GetString("Guzeratb"), RM.GetString("Hereford"), RM.GetString("Holstein"), RM.GetString("Jersey"), RM.GetString("Limousin"), RM.GetString("Longhorn"), RM.GetString("Maine Anjou"), RM.GetString("Nellore"), RM.GetString("Piedmontese"), RM.GetString("Pinzgauer"), RM.GetString("Polled Hereford"), RM.GetString("Red Poll"), RM.GetString("Sahiwalb"), RM.GetString("Salers"), RM.GetString("Santa Gertudis"), RM.GetString("Shorthorn"), RM.GetString("Simmental"), RM.GetString("South Devon"), RM.GetString("Tarentaise"), RM.GetString("Wagyu"), RM.GetString("Bonsmara")}
        ' Sorting happens after the strings are fetched, so the displayed order follows the
        ' returned text, not the order written here.
        Array.Sort(cboBreedstr)
        cboBreed.Items = cboBreedstr

        cboIOFC_Calculatorstr = {RM.GetString("Use Predicted Milk"), RM.GetString("Use Actual Milk")}
        cboIOFC_Calculator.Items = cboIOFC_Calculatorstr
        cboIOFC_Calculator.MaxDrop = 2

        cboAdditivestr = {RM.GetString("None"), RM.GetString("Ionophore"), RM.GetString("Ionophore + Implant")}
        cboAdditive.Items = cboAdditivestr
        cboAdditive.MaxDrop = 3

        ' Only one item exists and MaxDrop is 0.
        cboAdditiveDairystr = {RM.GetString("None")}
        cboAdditiveDairy.Items = cboAdditiveDairystr
        cboAdditiveDairy.MaxDrop = 0

        cboCoatConditionstr = {RM.GetString("Clean and Dry"), RM.GetString("Some Mud"), RM.GetString("Mud on Legs"), RM.GetString("Heavily Covered")}
        cboCoatCondition.Items = cboCoatConditionstr
        cboCoatCondition.MaxDrop = 4

        cboPantingstr = {RM.GetString("None"), RM.GetString("Rapid/Shallow"), RM.GetString("Open Mouth")}

        cboPanting.Items = cboPantingstr
        ' MaxDrop 4 exceeds the three items, so all of them show without scrolling.
        cboPanting.MaxDrop = 4

        cboSLstr = {RM.GetString("Level 1"), RM.GetString("Level 2")}
        cboSL.Items = cboSLstr
        cboSL.MaxDrop = 2

        ' These four names go in as literals without RM.GetString, so they read the same whatever
        ' RM.GetString returns.
        cboPsgRateEqstr = {"Seo", "Fox", "Cannas", "Dairy NRC"}
        cboPsgRateEq.Items = cboPsgRateEqstr
        cboPsgRateEq.MaxDrop = 4

        cboPrt_B3str = {RM.GetString("Protein-B3"), RM.GetString("CHO-B2")}
        cboPrt_B3.Items = cboPrt_B3str
        cboPrt_B3.MaxDrop = 2

        ' Three gain lists share item texts: the full set, one without "Use Target SWG", and one
        ' without "Use Period In/Out". A cell can thus offer only the gain methods that apply to
        ' it.
        cbo3Gainstr = {RM.GetString("Use Target SWG"), RM.GetString("Use Inputted ADG"), RM.GetString("Use Period In/Out")}
        cbo3Gain.Items = cbo3Gainstr
        cbo3Gain.MaxDrop = 3

        cboGain_NoSWGstr = {RM.GetString("Use Inputted ADG"), RM.GetString("Use Period In/Out")}
        cboGain_NoSWG.Items = cboGain_NoSWGstr
        cboGain_NoSWG.MaxDrop = 2

        cboGain_NoPeriodstr = {RM.GetString("Use Target SWG"), RM.GetString("Use Inputted ADG")}
        cboGain_NoPeriod.Items = cboGain_NoPeriodstr
        cboGain_NoPeriod.MaxDrop = 2

        ' ReDim takes an upper bound, so Count sources give Count + 1 slots: slot 0 holds "None"
        ' and source i lands in slot i + 1. For example, 2 sources give None, source 0, source 1.
        ReDim cboWaterSourcesStr(Farm.WaterSources.Count)
        cboWaterSourcesStr(0) = RM.GetString("None")
        If Farm.WaterSources.Count > 0 Then
            For i As Integer = 0 To Farm.WaterSources.Count - 1
                cboWaterSourcesStr(i + 1) = Farm.WaterSources(i).Name
            Next
        End If
        cboWaterSources.Items = cboWaterSourcesStr
        If Farm.WaterSources.Count > 0 Then
            ' The drop-down shows at most three entries. With 2 sources that is Min(3, 3) = 3;
            ' with 5 sources, 6 items still show 3 at a time, and with none the single "None" gets
            ' MaxDrop 1.
            cboWaterSources.MaxDrop = Math.Min(Farm.WaterSources.Count + 1, 3)
        Else
            cboWaterSources.MaxDrop = 1
        End If

        'Text Cell Types
        noWrap.WordWrap = False
    End Sub

End Class
