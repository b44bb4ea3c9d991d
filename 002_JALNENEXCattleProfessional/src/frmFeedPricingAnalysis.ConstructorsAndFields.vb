#Region "Imports"

Imports JALNENEX.Cattle_Class_Library

Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Imports GrapeCity.Spreadsheet

Imports MathNet.Numerics.Statistics

Imports System.ComponentModel
Imports System.ComponentModel.ComponentResourceManager
Imports System.Data
Imports System.Text.RegularExpressions

#End Region 'Imports

Partial Public Class frmFeedPricingAnalysis
    Inherits System.Windows.Forms.Form

#Region "XXX Class Structure XXX"
#Region "Partial Class frmFeedPricingAnalysis"

#Region "Constructors"

    ''' <summary>
    ''' Opens for the last-used cattle group when settings hold one; otherwise it opens for all
    ''' feeds. An exception before cattle-mode setup starts is swallowed, and the screen opens for
    ''' all feeds instead. One raised during cattle-mode setup is passed on to the caller.
    ''' </summary>
    Public Sub New(Optional ByVal Fds As List(Of clsFeed) = Nothing,
                   Optional ByVal NutrientPropertyNames As List(Of String) = Nothing,
                   Optional ByVal NutrientValues As List(Of List(Of Single)) = Nothing,
                   Optional ByVal CullEmptyNutrients As Boolean = True)

        'Try to open with the last selected Cattle Group first
        Dim CattleSetupStarted As Boolean = False
        Try
            Dim SelRecipeName As String = My.Settings.frmFeedPricingSelectedRecipeName
            Dim SelLocationName As String = My.Settings.frmFeedPricingSelectedLocationName
            Dim SelCattleName As String = My.Settings.frmFeedPricingSelectedCattleName

            ' Both location and cattle names must be set. Empty and "NONE" both count as no
            ' selection, and "NONE" is the marker the all-feeds path assigns further down.
            If Not IsNothing(SelLocationName) AndAlso SelLocationName <> "" AndAlso SelLocationName <> "NONE" _
                AndAlso Not IsNothing(SelCattleName) AndAlso SelCattleName <> "" AndAlso SelCattleName <> "NONE" Then

                Dim FedCattleList As New List(Of Cattle_Group)
                FedCattleList = mod_Farm_DB_Functions.FarmDB_Get_Ordered_Fed_Cattle_List(SelLocationName)

                ' The fed-cattle list is only checked for being non-empty before the named group
                ' is fetched from that location.
                If Not IsNothing(FedCattleList) AndAlso FedCattleList.Count > 0 Then
                    Dim SelCattle As clsCattle = mod_Farm_DB_Functions.FarmDB_Get_Cattle(SelLocationName, SelCattleName)

                    ' A group without a ration is not opened in cattle mode, so the constructor
                    ' falls through to the all-feeds path.
                    If Not IsNothing(SelCattle.Ration) Then
                        CattleSetupStarted = True
                        ConstructorWithCattleGroup(SelCattle, Fds, NutrientPropertyNames, CullEmptyNutrients, 0.01)
                        ' ConstructorWithCattleGroup already runs InitializeComponent and Setup.
                        ' Carrying on would run them a second time on this instance.
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            If CattleSetupStarted Then Throw
        End Try

        mod_Main.MainForm.Cursor = Cursors.WaitCursor

        Me.CullEmptyNuts = CullEmptyNutrients
        Me.UsingCattleGroup = False

        'Setup our FPANutrientsList for calculations!
        PreviousFedToItem = RM.GetString("^^NONE")

        InitializeComponent()

        ' Must run before either CreateFPANutPropertyNamesList call, because both read
        ' FPANutrientsList.
        SetupFPANutrientsList()

        'Setup our User Selected Nutrients List and the Original Nutrient Lists.
        Me.OrigNutPropNamesAll = CreateFPANutPropertyNamesList(FPANutrientsList, FPANutrientSource.All)

        ' The outer list is copied, so adding or removing feeds here leaves the caller's list
        ' alone. The feed objects themselves are still shared with the caller.
        If Not IsNothing(Fds) AndAlso Fds.Count > 0 Then
            Me.Feeds = New List(Of clsFeed)(Fds)
        Else
            'Get Feed at risk for nutrient analysis
            Me.Feeds_Expanded_Feeds =
                mod_Farm_DB_Functions.FarmDB_Get_Feeds_By_FeedType("ALL")

            'Create Simplified List of our Feeds
            Me.Feeds = GetFeedsFromExpandedFeeds(Feeds_Expanded_Feeds)
        End If

        ' In all-feeds mode the caller's names replace the clsFeedOnly list. In cattle mode they
        ' replace OrigNutPropNamesAll instead.
        If Not IsNothing(NutrientPropertyNames) AndAlso NutrientPropertyNames.Count > 0 Then
            Me.OrigNutPropNamesclsFeedOnly = New List(Of String)(NutrientPropertyNames)
            Me.FPANutPropNamesList = New List(Of String)(NutrientPropertyNames)
        Else
            Me.OrigNutPropNamesclsFeedOnly =
                CreateFPANutPropertyNamesList(FPANutrientsList, FPANutrientSource.clsFeedOnly)
            Me.FPANutPropNamesList = New List(Of String)(Me.OrigNutPropNamesclsFeedOnly)
        End If

        ' Only the outer list is copied. The inner value lists are shared by OrigNutValsList,
        ' FPANutValsList and the caller, so editing one inner list shows in all three.
        If Not IsNothing(NutrientValues) AndAlso NutrientValues.Count > 0 Then
            Me.OrigNutValsList = New List(Of List(Of Single))(NutrientValues)
            Me.FPANutValsList = New List(Of List(Of Single))(NutrientValues)
            Me.UseNutrientValues = True
        Else
            Me.OrigNutValsList = Nothing
            Me.FPANutValsList = Nothing
            Me.UseNutrientValues = False
        End If

        Me.FPAFeeds = New List(Of clsFPAFeed)
        Me.FPAFeeds = CreateFPAFeedsFromclsFeeds(Me.Feeds, Me.FPANutPropNamesList, Me.FPANutValsList, True)

        ' Reading FPAFeeds(0) requires at least one feed, so culling is skipped when the feed list
        ' is empty.
        If Me.CullEmptyNuts = True AndAlso Me.FPAFeeds.Count > 0 Then
            'Use the adjusted nutrient names list
            Me.FPANutPropNamesList = New List(Of String)(Me.FPAFeeds(0).NutNames)
            ' The values are rebuilt from the culled feeds so they stay aligned with the culled
            ' names. This replaces any values the caller passed in.
            Me.FPANutValsList = CreateNutValsListFromFPAFeeds(Me.FPAFeeds)
        Else
            'No need to do anything....
        End If

        ' "NONE" in all three names marks the all-feeds mode, with no recipe, location or group
        ' selected.
        Me.FPARecipeName = "NONE"
        Me.FPALocationName = "NONE"
        Me.FPACattleName = "NONE"

        'Finish Setup
        Setup(True)

        mod_Main.MainForm.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' DMAmtToAdd defaults to 0.01, the same amount the settings-based path in the other
    ''' constructor passes, and goes to CreateFPAFeedsFromclsCattle.
    ''' </summary>
    Public Sub New(ByVal Cattle As clsCattle,
                   Optional ByVal Fds As List(Of clsFeed) = Nothing,
                   Optional NutrientPropertyNames As List(Of String) = Nothing,
                   Optional CullEmptyNutrients As Boolean = True,
                   Optional ByVal DMAmtToAdd As Single = 0.01)

        ConstructorWithCattleGroup(Cattle, Fds, NutrientPropertyNames, CullEmptyNutrients, DMAmtToAdd)

    End Sub

    ''' <summary>
    ''' Runs InitializeComponent and Setup itself, so it must be the only initialisation path used
    ''' on an instance.
    ''' </summary>
    Public Sub ConstructorWithCattleGroup(ByVal Cattle As clsCattle,
                                          Optional ByVal Fds As List(Of clsFeed) = Nothing,
                                          Optional NutrientPropertyNames As List(Of String) = Nothing,
                                          Optional CullEmptyNutrients As Boolean = True,
                                          Optional ByVal DMAmtToAdd As Single = 0.01)

        Dim DialogTitle As String = ""
        Dim ErrMsg As String
        Dim LocationNames As New List(Of String)
        Dim CattleNames As New List(Of String)

        mod_Main.MainForm.Cursor = Cursors.WaitCursor

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Setup our User Selected Nutrients List and the Original Nutrient Lists.
        Me.CullEmptyNuts = CullEmptyNutrients
        ' Set to True even when Cattle is Nothing and the group is resolved from settings below.
        Me.UsingCattleGroup = True

        SetupFPANutrientsList()
        Me.OrigNutPropNamesclsFeedOnly = CreateFPANutPropertyNamesList(FPANutrientsList, FPANutrientSource.clsFeedOnly)

        If Not IsNothing(Cattle) Then
            ' OriginalC and WorkingC are two separately constructed instances built from the given
            ' group.
            Me.OriginalC = New clsCattle(Cattle, "N/A", False)
            Me.WorkingC = New clsCattle(Cattle, "N/A", False)
            Me.FPARecipeName = Cattle.RecipeName
            Me.FPALocationName = Cattle.Location
            Me.FPACattleName = Cattle.Name
        Else
            Me.FPARecipeName = My.Settings.frmFeedPricingSelectedRecipeName
            Me.FPALocationName = My.Settings.frmFeedPricingSelectedLocationName
            Me.FPACattleName = My.Settings.frmFeedPricingSelectedCattleName

            ' Under VB string comparison a Nothing setting equals "". A missing location or cattle
            ' name is therefore resolved from the saved recipe, or as if none were saved when no
            ' group is fed it.
            If Me.FPALocationName = "" OrElse Me.FPACattleName = "" Then
                If Me.FPARecipeName <> "" AndAlso mod_Main.Farm.Recipe_In_Use(Me.FPARecipeName) Then
                    'Using Mods! Farm Code
                    mod_Main.Farm.Get_Locations_Cattle_for_Recipe(Me.FPARecipeName, LocationNames, CattleNames)
                    ' Takes the first location and group that feed this recipe.
                    Me.FPALocationName = LocationNames.Item(0)
                    Me.FPACattleName = CattleNames.Item(0)

                    ' Written back so the next opening finds a full recipe, location and group.
                    My.Settings.frmFeedPricingSelectedRecipeName = Me.FPARecipeName
                    My.Settings.frmFeedPricingSelectedLocationName = Me.FPALocationName
                    My.Settings.frmFeedPricingSelectedCattleName = Me.FPACattleName
                Else
                    ' With no usable recipe saved and none on the farm fed to a group, only a message
                    ' is shown. Construction still continues.
                    If IsNothing(mod_Main.Farm.Recipes) OrElse Not mod_Main.Farm.Recipes.Any(AddressOf mod_Main.Farm.Recipe_In_Use) Then
                        ErrMsg = RM.GetString("No Cattle object provided nor found, so the Feed Pricing Analysis screen cannot be opened.") _
                                    & vbCrLf & vbCrLf _
                                    & RM.GetString("Please try again.")

                        DialogTitle = RM.GetString("Cannot Open Feed Pricing Analysis Screen ")

                        MsgBox(ErrMsg _
                                , MsgBoxStyle.OkOnly,
                                DialogTitle)

                    Else
                        ' Falls back to the farm's first recipe fed to a group when no usable recipe
                        ' name was saved.
                        Me.FPARecipeName = mod_Main.Farm.Recipes.First(AddressOf mod_Main.Farm.Recipe_In_Use)
                        'Using Mods! Farm Code
                        mod_Main.Farm.Get_Locations_Cattle_for_Recipe(Me.FPARecipeName, LocationNames, CattleNames)
                        Me.FPALocationName = LocationNames.Item(0)
                        Me.FPACattleName = CattleNames.Item(0)

                        My.Settings.frmFeedPricingSelectedRecipeName = Me.FPARecipeName
                        My.Settings.frmFeedPricingSelectedLocationName = Me.FPALocationName
                        My.Settings.frmFeedPricingSelectedCattleName = Me.FPACattleName
                    End If
                End If
            End If

            'Using Mods! Farm Code
            Me.OriginalC = mod_Farm_DB_Functions.FarmDB_Get_Cattle(Me.FPALocationName, Me.FPACattleName)
            Me.WorkingC = New clsCattle(Me.OriginalC, "N/A", False)
            ' Format is location & "." & cattle name, for example location "North" and group
            ' "Pen1" give "North.Pen1". In all-feeds mode this holds the localized "^^NONE" string
            ' instead.
            PreviousFedToItem = Me.FPALocationName & "." & Me.FPACattleName
        End If

        If Not IsNothing(Fds) AndAlso Fds.Count > 0 Then
            Me.Feeds = New List(Of clsFeed)(Fds)
        Else
            'Get Feed at risk for nutrient analysis
            Me.Feeds_Expanded_Feeds =
                mod_Farm_DB_Functions.FarmDB_Get_Feeds_By_FeedType("ALL")

            'Create Simplified List of our Feeds
            Me.Feeds = GetFeedsFromExpandedFeeds(Feeds_Expanded_Feeds)
        End If

        ' In cattle mode the caller's names fill OrigNutPropNamesAll. OrigNutPropNamesclsFeedOnly
        ' always comes from FPANutrientsList.
        If Not IsNothing(NutrientPropertyNames) AndAlso NutrientPropertyNames.Count > 0 Then
            Me.OrigNutPropNamesAll = New List(Of String)(NutrientPropertyNames)
            Me.FPANutPropNamesList = New List(Of String)(NutrientPropertyNames)
        Else
            Me.OrigNutPropNamesAll = CreateFPANutPropertyNamesList(FPANutrientsList, FPANutrientSource.All)
            Me.FPANutPropNamesList = New List(Of String)(Me.OrigNutPropNamesAll)
        End If

        ' FPANutValsList keeps its empty initial list here unless the cull below rebuilds it.
        Me.OrigNutValsList = Nothing
        Me.UseNutrientValues = False

        Me.FPAFeeds = New List(Of clsFPAFeed)
        Me.FPAFeeds = CreateFPAFeedsFromclsCattle(If(Cattle, Me.WorkingC), Feeds, FPANutPropNamesList, CullEmptyNutrients, DMAmtToAdd)

        ' With culling on, the names and values are both taken from the cattle-built feeds, so
        ' culling is skipped when FPAFeeds is empty.
        If Me.CullEmptyNuts = True AndAlso Me.FPAFeeds.Count > 0 Then
            'Use the adjusted nutrient names list
            Me.FPANutPropNamesList = New List(Of String)(Me.FPAFeeds(0).NutNames)
            Me.FPANutValsList = CreateNutValsListFromFPAFeeds(Me.FPAFeeds)
        Else
            'No need to do anything....
        End If

        'Finish Setup, get Feed List
        Setup(True)

        mod_Main.MainForm.Cursor = Cursors.Default

    End Sub

#End Region

#Region "Class clsFPAReportHeaderInfo"

    Partial Public Class clsFPAReportHeaderInfo
        '''<summary>
        ''' This stores the all of the header information for our FPA Report.
        '''</summary>

#Region "Class clsFPAReportHeaderInfo Attributes"

        Dim _BaseRecipeName As String
        Dim _CattleName As String
        Dim _FeedTypes As List(Of String)
        Dim _Nutrients As List(Of String)
        Dim _ResultsDisplay As String

#End Region 'Class clsFPAReportHeaderInfo Attributes

#Region "Class clsFPAReportHeaderInfo Properties"

        Public Property BaseRecipeName() As String
            Get
                Return _BaseRecipeName
            End Get
            Set(ByVal value As String)
                _BaseRecipeName = value
            End Set
        End Property

        Public Property CattleName() As String
            Get
                Return _CattleName
            End Get
            Set(ByVal value As String)
                _CattleName = value
            End Set
        End Property

        Public Property FeedTypes() As List(Of String)
            Get
                Return _FeedTypes
            End Get
            Set(ByVal value As List(Of String))
                _FeedTypes = value
            End Set
        End Property

#End Region 'Class clsFPAReportHeaderInfo Properties

    End Class

#End Region 'Class clsFPAReportHeaderInfo

#Region "Class frmFeedPricingAnalysis Attributes"

    Public FormShown As Boolean = False
    Public FormIsClosing As Boolean = False
    Public CattleGroupBeingRenamed As Boolean = False
    Public PopulatingComboBox As Boolean = False
    Public PopulatingCLB As Boolean = False
    Public FeedsListChanging As Boolean = False

    Public CurrentRow As Integer = 0
    Public PreviousRow As Integer = 0
    Public CurrentCol As Integer = 3
    Public PreviousCol As Integer = 3
    Public PreviousColTag As String = "FeedName"
    Public CurrentColTag As String = "FeedName"

    Public CurrentFeed = New clsFeed("Empty Feed", "JALNENEX", "00000", "JALNENEX")
    Public CurrentFPAFeed As New clsFPAFeed

    Public FeedRowsStart As Integer = 0
    Public SelectFeedCol As Integer = 0
    Public FeedColsStart As Integer = 1
    Public FeedColsEnd As Integer = 60
    Public RowHeaderCol0Width As Integer = 175
    Public RowHeaderCol1Width As Integer = 70

    Public FormDefaultHeight As Integer = 475
    Public FormDefaultWidth As Integer = 1150

    Public MaxColCount As Integer = 66
    Public MaxRowCount As Integer = 15
    ''' <summary>
    ''' Field initializers run in declaration order, so SelectFeedCol must be declared above this
    ''' line. With the values shown, 0 + 1 + 4 = 5 and BaseRowCount = 0.
    ''' </summary>
    Public BaseColCount As Integer = SelectFeedCol + 1 + 4
    Public BaseRowCount As Integer = FeedRowsStart

    Public btnAddFeedCT As New ButtonCellType
    Public btnDeleteFeedCT As New ButtonCellType
    Public btnEditFeedCT As New ButtonCellType
    Public btnPrintFeedCT As New ButtonCellType

    Public AutoSortCalledByCode As Boolean = False 'Flag used to indicate whether or not a field was sorted by the user.
    Public SpreadIsAutoSorting As Boolean = False 'Flag used to indicate whether or not the spreadsheet is currently sorting.

    Public AutoSortColNum As Integer = 1
    Public AutoSortAscending As Boolean = True
    Public AutoSortColTag As String = "FeedName"

    Public RefreshWht As Integer = 0
    Public Reset_Needed As Boolean = False
    Public ReportJustOpened As Boolean = False

    Public SelectedNutrients As New List(Of String)
    Public SelectedNutsclsFeedOnly As New List(Of String)
    Public SelectedNutsAll As New List(Of String)
    Public SelectedFeedTypes As New List(Of String)
    Public MasterFeedTypesList As New List(Of String)
    Public FeedPricingTags As New List(Of String)
    Public DeSelectedFeeds As New List(Of String)
    Public RemovedFeeds As New List(Of String)

    Public CurDeSelectedFeeds As New List(Of String)
    Public CurRemovedFeeds As New List(Of String)

    Public ButtonsAlreadyHandled As Boolean = False

    Public SelectedFeedTypeDefault As String = ""

    ''' <summary>
    ''' A VB array bound is the upper index, so this holds 101 widths, indices 0 through 100.
    ''' </summary>
    Public ColHeaderColWidth = New Single(100) {}

    Public FPAReportHeaderInfo = New clsFPAReportHeaderInfo

    ' The recipe and group the analysis is for ("NONE" when it is for feeds only), and the group
    ' as loaded.
    Public FPARecipeName As String = ""
    Public FPALocationName As String = ""
    Public FPACattleName As String = ""
    Public OriginalC As clsCattle
    Public OrigNutPropNamesAll As List(Of String)
    Public OrigNutPropNamesclsFeedOnly As List(Of String)
    Public UseNutrientValues As Boolean
    ' The groups fed the selected recipe, one entry per group in both lists.
    Private FedToLocation As List(Of String)
    Private FedToCattle As List(Of String)
    Private PreviousFedToItem As String = ""
    Private CurrentProFeedID As String = ""
    Private PreviousProFeedID As String = ""
    Private PreviousFPAFeed As clsFPAFeed
    Private SelectedFeedsCount As Long
    Private LastCellClickedType As ClickedCellType
    Private LastKeyCharPressed As Char

    Public MasterResultsDisplayTypesList As New List(Of String)

    Public FPAReportStdPaddingAll As String = "0.025in"
    Public FPAReportStdPaddingRight As String = "0.050in"
    Public FPAReportStdPaddingLeft As String = "0.050in"
    Public FPAReportStdPaddingTop As String = "0.025in"
    Public FPAReportStdPaddingBottom As String = "0.025in"

    Public RowHeightMultiplier As Single = 1.2
    ''' <summary>
    ''' Read once when the form is created. A later change to the setting is not reflected until a
    ''' new form opens.
    ''' </summary>
    Public CurrencySymbol As String = My.Settings.CurrencyUnits
    ''' <summary>
    ''' Wraps the symbol for headers, so "$" gives "($)".
    ''' </summary>
    Public CurrencyUnits As String = "(" & My.Settings.CurrencyUnits & ")"

    Public ProgramNameMedium As String = "JALNENEX.Cattle.Pro"

    ''' <summary>
    ''' These empty lists exist before the constructor body runs. The constructors replace them, and
    ''' all-feeds mode without values sets both to Nothing.
    ''' </summary>
    Public OrigNutValsList As List(Of List(Of Single)) = New List(Of List(Of Single))() 'Hold a list of the orig nut values so they can be resored later or reset! 
    Public FPANutValsList As List(Of List(Of Single)) = New List(Of List(Of Single))() 'Hold a list of the orig nut values so they can be resored later or reset! 

    Public GeneralTextCT As New TextCellType

    Public WrapTextCT As New TextCellType

    Public GeneralCellAsDateCT As New GeneralCellType
    Public GeneralDateCT As New DateTimeCellType ' Create a cell type to hold the date and specify basic properties Call any of these a general date (call it as you like)
    Public GeneralDateTimeCT As New DateTimeCellType
    Public GeneralCurrencyCT As New CurrencyCellType
    Public GeneralCurrency0CT As New CurrencyCellType
    Public GeneralDecimal0CT As New NumberCellType
    Public GeneralDecimal1CT As New NumberCellType
    Public GeneralDecimal2CT As New NumberCellType
    Public GeneralDecimal3CT As New NumberCellType
    Public GeneralDecimal4CT As New NumberCellType
    Public GeneralDecimal5CT As New NumberCellType
    Public GeneralDecimal6CT As New NumberCellType
    Public GeneralCheckBoxCT As New CheckBoxCellType

    Public comboFeedTypeCT As New ComboBoxCellType 'Create Combobox for that cell

    Public FeedPriceCT As New CurrencyCellType
    Public FeedDMCT As New NumberCellType
    Public FeedCPCT As New NumberCellType
    Public FeedValAsPerDMCT As New NumberCellType
    Public FeedValAsPerCT As New NumberCellType
    Public FeedTDNCT As NumberCellType = New NumberCellType
    Public FeedNECT As NumberCellType = New NumberCellType
    Public FeedDensityCT As NumberCellType = New NumberCellType
    Public Feed0to1CT As NumberCellType = New NumberCellType

    Public GeneralDateMin As DateTime = #1/1/2000#
    ''' <summary>
    ''' Fixed at five years after the moment this form instance was created, not recomputed later.
    ''' </summary>
    Public GeneralDateMax As DateTime = DateAdd(DateInterval.Year, 5, Now())
    Public GeneralDateDefault As DateTime = Now()

    Public GeneralCurrencyMin As Single = -1000000000
    Public GeneralCurrencyMax As Single = 1000000000
    Public GeneralCurrencyDef As Single = 0.0#

    Public GeneralCurrency0Min As Single = -1000000000
    Public GeneralCurrency0Max As Single = 1000000000
    Public GeneralCurrency0Def As Single = 0.0#

    Public FeedPriceMin As Single = 0 '$
    Public FeedPriceMax As Single = 1000000000  '$
    Public FeedPriceDefault As Single = 0.0

    Public FeedDMMin As Single = 0.0000001   '%   ' CAN NOT BE ZERO!
    Public FeedDMMax As Single = 100.0  '%
    Public FeedDMDefault As Single = 0.0

    Public FeedCPMin As Single = 0.0   '%
    Public FeedCPMax As Single = 500.0  '%
    Public FeedCPDefault As Single = 0.0

    Public FeedValAsPerDMMin As Single = 0.0   '%
    Public FeedValAsPerDMMax As Single = 100.0  '%
    Public FeedValAsPerDMDefault As Single = 0.0

    Public FeedValAsPerMin As Single = 0.0   '%
    Public FeedValAsPerMax As Single = 100.0  '%
    Public FeedValAsPerDefault As Single = 0.0

    Public FeedTDNMin As Single = 0.0   '%
    Public FeedTDNMax As Single = 250.0  '%
    Public FeedTDNDefault As Single = 0.0

    Public FeedNEMin As Single = -3.0  '%
    Public FeedNEMax As Single = 9.0 '%
    Public FeedNEDefault As Single = 0.0

    Public FeedDensityMin As Single = 0.0 'g/cu cm
    Public FeedDensityMax As Single = 1000.0  'g/cu cm
    Public FeedDensityDefault As Single = 0.0

    Public Feed0to1CTMin As Single = 0.0
    Public Feed0to1CTMax As Single = 1.0
    Public Feed0to1CTDefault As Single = 0.0

    Public FeedPAFCTMin As Single = 0.939
    Public FeedPAFCTMax As Single = 1.041
    Public FeedPAFCTDefault As Single = 1.0

#End Region 'Class frmFeedPricingAnalysis Attributes

#End Region 'Partial Class frmFeedPricingAnalysis

#End Region 'Class structure

End Class
