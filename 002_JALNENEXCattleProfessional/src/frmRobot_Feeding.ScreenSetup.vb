' Lays out and fills the robot-feeding form's grids. Recipe and output grids are padded with
' locked blank rows to fill the visible area and have their columns widened.
' Setup_AutoSearch_Feeds builds two lists, kept in step, of feed IDs and where each feed comes
' from. When the add-feed dialog reports a pick, the handler copies a feedbank feed into the farm
' if needed, adds it to workingC (and optC) with an optimizer constraint, and saves the recipe. It
' then rebuilds both screens through SetUp_Recipe and SetUp_Output. The simulation routine reads
' its parameters from fixed cells of fpRobotSimSettings and writes six labelled rows into
' fpOutputs, one column per case.
#Region "Imports statements"

Imports JALNENEX.Cattle_Class_Library.LocalMath
Imports System
Imports System.IO
Imports System.Drawing
Imports System.Text
Imports System.Xml.XPath
Imports System.Math
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports dotCattle_to_Feedsheets
Imports System.Drawing.Printing

Imports C1.C1Report
Imports C1.Win.C1Report
Imports System.Globalization.CultureInfo

Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle_Class_Library.clsMilkReplacer

Imports JALNENEX.mod_Main
Imports JALNENEX.mod_Characteristics_Functions
Imports JALNENEX.mod_Enumerations
Imports JALNENEX.mod_Farm_DB_Functions
Imports JALNENEX.mod_Actions

#End Region

Partial Public Class frmRobot_Feeding
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Second cattle object that, when set, gets the same added feeds and feed constraints as
    ''' workingC in the add-feed handler.
    ''' </summary>
    Dim optC As clsCattle

    ''' <summary>
    ''' Raised by one each time the add-feed handler adds a feed to the ration.
    ''' </summary>
    Private TotalsRow As Integer


    ''' <summary>
    ''' Kept in step with AutoSearch_Locations: entry i of both lists describes the same feed, with
    ''' "FARM" or a feedbank name as its location.
    ''' </summary>
    Private AutoSearch_FeedIDs As List(Of String)
    Private AutoSearch_Locations As List(Of String)

#Region "Screen Setup Functions"

    ''' <summary>
    ''' The recipe grid is always extended the same way. The outputs grid is handled by its active
    ''' sheet: the ration outputs sheet first extends all columns except column 0 and then makes the
    ''' same call as the recipe grid, while any other sheet is extended by sheet name.
    ''' </summary>
    Public Sub Size_Recipes_Columns()

        AppearanceFunctions.ExtendColumn(Me.fpRecipe, 999)
        If fpOutputs.ActiveSheet.SheetName <> RM.GetString("Ration Outputs") Then

            AppearanceFunctions.ExtendColumn(Me.fpOutputs, fpOutputs.ActiveSheet.SheetName, 999)
        Else
            Dim ExcludeList As New List(Of Integer) From {0}
            AppearanceFunctions.ExtendAllColumns(Me.fpOutputs, 0, ExcludeList, False, True)
            AppearanceFunctions.ExtendColumn(Me.fpOutputs, 999)
        End If
    End Sub

    Public Sub SetUp_Ration_Excess_Rows()
        ' Holds the number of rows that fit the grid's visible height, whatever the variable name
        ' says.
        Dim NumColumns As Integer = AppearanceFunctions.NumRowsToFit(fpRecipe)
        ' FoundLastRow counts rows up to and including the first row tagged "Last Row", or all
        ' rows if no row is tagged. Example: 20 rows fit and row 7 is tagged, so FoundLastRow is 8
        ' and rows 8 to 19 are blanked.
        If fpRecipe.ActiveSheet.Rows.Count > 0 Then
            Dim FoundLastRow As Integer = 0
            For Row As Integer = 0 To fpRecipe.ActiveSheet.Rows.Count - 1
                If Trim(fpRecipe.ActiveSheet.Rows(Row).Tag) = "Last Row" Then
                    FoundLastRow = FoundLastRow + 1
                    Exit For
                Else
                    FoundLastRow = FoundLastRow + 1
                End If
            Next
            ' Setting the count to exactly the fitting number also drops any rows beyond it. The
            ' scroll bar is forced on when padding is added and left as needed otherwise.
            If FoundLastRow < NumColumns Then
                fpRecipe.ActiveSheet.Rows.Count = NumColumns
                For Row As Integer = FoundLastRow To NumColumns - 1
                    SetUp_Blank_Recipe_Row(Row)
                Next
                fpRecipe.VerticalScrollBarPolicy = ScrollBarPolicy.Always
            Else
                fpRecipe.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End If
        Else
            ' Empty grid: every fitting row is created blank, and the scroll bar shows only as
            ' needed.
            fpRecipe.ActiveSheet.Rows.Count = NumColumns
            For Row As Integer = 0 To NumColumns - 1
                SetUp_Blank_Recipe_Row(Row)
            Next
            fpRecipe.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
        End If
    End Sub
    ''' <summary>
    ''' Turns every cell of the row into a locked text cell holding one space, sharing a single
    ''' TextCellType instance, and makes the row non-expandable.
    ''' </summary>
    Public Sub SetUp_Blank_Recipe_Row(ByVal Row As Integer)
        Dim txtCT As New TextCellType
        With fpRecipe.ActiveSheet
            If .Rows.Count - 1 < Row Then .Rows.Count = Row - 1
            For Column As Integer = 0 To .Columns.Count - 1
                .Cells(Row, Column).CellType = txtCT
                .Cells(Row, Column).Text = " "
                .Cells(Row, Column).Locked = True
            Next Column
            .SetRowExpandable(Row, False)
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds both lists from scratch on every call. Farm feeds go in first, tagged "FARM". Each
    ''' active feedbank then adds its feeds, but only when the user setting includes feedbanks. An
    ''' ID already in the list is skipped, so a farm entry wins over a feedbank entry, and an
    ''' earlier feedbank wins over a later one.
    ''' </summary>
    Public Sub Setup_AutoSearch_Feeds()
        Dim ActiveFeedbanks As New List(Of String)
        AutoSearch_FeedIDs = New List(Of String)
        AutoSearch_Locations = New List(Of String)

        'Defines local AutoSearch_Locations and AutoSearch_FeedIDs
        'First sets up feeds from Farm
        'Then sets up feeds from feedbanks - but first checks if setting is checked or unchecked to include these or not

        If My.Settings.AddRationFeed_Include_Feedbanks = True Then
            ' Builds a new list from the shared active-feedbank collection instead of holding a
            ' reference to it.
            ActiveFeedbanks = New List(Of String)(mod_Main.ActiveFeedbanks)
        Else
            ActiveFeedbanks = New List(Of String)
        End If
        Dim CNX As String
        Dim Path As String
        Dim SqL1 As String
        Dim Cmd1 As OleDb.OleDbCommand
        Dim FeedReader As OleDb.OleDbDataReader
        Dim FeedName As String
        Dim Source As String
        Dim SourceID As String
        Dim Mill_ID As String
        Dim FoundFeedID As String
        If Farm.Feeds.Count > 0 Then
            For FeedIndex = 0 To Farm.Feeds.Count - 1
                AutoSearch_FeedIDs.Add(Farm.Feeds(FeedIndex).ID)
                AutoSearch_Locations.Add("FARM")
            Next
        End If
        If ActiveFeedbanks.Count > 0 Then
            For FeedbankIndex = 0 To ActiveFeedbanks.Count - 1
                Dim Feedbank As String = ActiveFeedbanks(FeedbankIndex)
                ' Each feedbank is a password-protected database file in the feedbanks folder,
                ' named after the feedbank and opened through OLE DB.
                Path = Feedbanks_Folder_Path & "\" & Feedbank & ".jalnenex_feedbank"
                CNX = DB_Provider & "Data Source=" & Path & ";Jet OLEDB:Database Password=" & Feedbanks_PWD
                Dim CNX1 As OleDb.OleDbConnection = Nothing
                Try
                    CNX1 = New OleDb.OleDbConnection(CNX)
                Catch ex As Exception
                    ' A failure to create the connection shows a message and processing carries on
                    ' to the open step.
                    MsgBox("Error setting up OleDbConnection with '" & Feedbank & "'")
                End Try
                Try
                    CNX1.Open()
                Catch ex As Exception
                    MsgBox("Error opening connection")
                End Try

                SqL1 = "SELECT FeedName, Source, SourceID, Mill_ID FROM Feeds ORDER BY SourceID"
                Cmd1 = New OleDb.OleDbCommand(SqL1, CNX1)
                ' If the query cannot run, the connection is closed and this feedbank is skipped,
                ' so the remaining feedbanks are still read.
                Try
                    FeedReader = Cmd1.ExecuteReader
                Catch ex As Exception
                    Cmd1.Dispose()
                    If CNX1 IsNot Nothing Then CNX1.Close()
                    Continue For
                End Try
                While FeedReader.Read

                    FeedName = FeedReader("FeedName")
                    Source = FeedReader("Source")
                    SourceID = FeedReader("SourceID")
                    Mill_ID = FeedReader("Mill_ID")

                    ' The four columns are combined by GetFeedID into the same ID form used for
                    ' farm feeds, which lets the duplicate check below compare them.
                    FoundFeedID = GetFeedID(FeedName, Source, SourceID, Mill_ID)


                    If AutoSearch_FeedIDs.Contains(FoundFeedID) = False Then
                        AutoSearch_FeedIDs.Add(FoundFeedID)
                        AutoSearch_Locations.Add(Feedbank)
                    End If

                End While
                ' The reader, command and connection are released before the next feedbank is
                ' opened.
                FeedReader.Close()
                Cmd1.Dispose()
                FeedReader = Nothing
                Cmd1 = Nothing
                CNX1.Close()
                CNX1 = Nothing
            Next
        End If
    End Sub
    ''' <summary>
    ''' An empty ID does nothing. A Location other than "FARM" means a feedbank feed:
    ''' Action__Transfer_Feed copies it into the farm and returns its farm ID. A result of Nothing
    ''' or "CANCEL" in any letter case jumps to EndPoint, which skips the screen refresh.
    ''' </summary>
    Private Sub dlgAddRationFeed_Feed_Selected(ByVal transferFeedID As String, ByVal Location As String) Handles dlgAddRationFeed.Feed_Selected
        If transferFeedID <> "" Then
            Dim FeedName, Source, SourceID, Mill_ID As String
            FeedName = GetFeedName(transferFeedID) : Source = GetSource(transferFeedID) : SourceID = GetSourceID(transferFeedID) : Mill_ID = GetMill_ID(transferFeedID)

            If Location <> "FARM" Then
                'We have a feedbank feed.....
                'Data verification..make sure a feed with this same data exists in the farm's collection
                transferFeedID = Action__Transfer_Feed(Location, "Farm", FeedName, Source, SourceID, Mill_ID, Action_Caller.Recipe_Screen, False, True)
                If IsNothing(transferFeedID) OrElse transferFeedID.ToUpper = "CANCEL" Then GoTo EndPoint
            End If

            ' A feed already in the ration is not added again. The dialog is closed instead, but
            ' both screens are still rebuilt.
            If Not workingC.Ration.ContainsFeedID(transferFeedID) Then

                Dim transferFeed As Object
                Dim NoAddItem As Boolean = False
                Dim dblDefault As Single = 0.0!

                ' Loads the full feed from the farm database, as a single feed or a composite
                ' according to IsComposite.
                If Farm(transferFeedID).IsComposite = False Then
                    transferFeed = FarmDB_Get_Singleton_Feed(Farm(transferFeedID), Nothing)
                Else
                    transferFeed = FarmDB_Get_Composite(Farm(transferFeedID), Nothing)
                End If

                ' Starting dry-matter amount for this animal type and feed; any failure falls back
                ' to 0.
                Try
                    dblDefault = Get_Default_Ration_DM_Amount(workingC.AnimalType, transferFeedID)
                Catch err As Exception
                    dblDefault = 0.0!
                End Try

                ' A composite with no constituent feeds is refused with a message. A "Calf Liquid
                ' Feed" single feed shows a warning but is still added.
                If TypeOf (transferFeed) Is clsComposite AndAlso CType(transferFeed, clsComposite).Feeds.Count = 0 Then
                    NoAddItem = True
                ElseIf TypeOf (transferFeed) Is clsFeed Then
                    If CType(transferFeed, clsFeed).FeedType = "Calf Liquid Feed" Then Show_Calf_Liquid_Feeds_Warning()
                End If
                If NoAddItem = False Then
                    workingC.Add_Ration_Feed(transferFeed, dblDefault)
                    If optC IsNot Nothing Then optC.Add_Ration_Feed(transferFeed, dblDefault)
                    ' The pellet combo gets the feed's name in the same step, so its items grow
                    ' along with the ration's feeds.
                    cboPellet.Items.Add(FeedName) 'for Pellet Selector on Recipe

                    Dim optFeedConstraint As OptimizerFeedConstraint
                    ' The constraint is looked up for this group and feed. If it has no FeedID, a
                    ' default with 0 is created and saved, so later lookups find it. The same
                    ' constraint is then set on workingC and optC.
                    optFeedConstraint = FarmDB_Get_Optimizer_Feed_Constraint(workingC.Location, workingC.Name, transferFeedID)

                    If IsNothing(optFeedConstraint.FeedID) = True Then
                        optFeedConstraint = Create_Default_Opt_Feed_Constraint(workingC.Location, workingC.Name, transferFeedID, 0.0!)
                        FarmDB_Set_Optimizer_Feed_Constraint(workingC.Location, workingC.Name, optFeedConstraint)
                    End If
                    workingC.Set_Feed_Constraint(optFeedConstraint)
                    If optC IsNot Nothing Then optC.Set_Feed_Constraint(optFeedConstraint)

                    TotalsRow += 1
                    ' Stamps the recipe with the current user and today's date. Going through the
                    ' short date string drops the time of day.
                    workingC.Ration.Recipe.Formulator = My.Settings.UserID
                    workingC.Ration.Recipe.DateLastEdited = CDate(Now.ToShortDateString)

                    ' The feeding-sheet feed order is read before the recipe is replaced and
                    ' written back afterwards, so the order stored beforehand is what remains.
                    Dim feeds_order As New List(Of String)
                    FarmDB_Recipe_FeedingSheet_Get_Feeds_Order(workingC.Ration.Recipe.Name, feeds_order)
                    Action__Replace_Recipe(workingC.Ration.Recipe, Action_Caller.Recipe_Screen, True)
                    FarmDB_Recipe_FeedingSheet_Set_Feeds_Order(workingC.Ration.Recipe.Name, feeds_order)

                    ' When the recipe has feeds but the ration's total dry matter fed is 0, an
                    ' amount edit is issued against the recipe's first feed.
                    If workingC.Ration.Recipe.Feeds.Count > 0 AndAlso workingC.Ration.TotalDMFed = 0.0! Then
                        Action__Edit_Ration_Amount(LocationName, CattleName, 0.0, workingC.Ration.Recipe.FeedID(0), 0.0, 1.0!, True, Action_Caller.Recipe_Screen, True, True)
                    End If
                Else
                    MsgBox(RM.GetString("This mix contains no constituent feeds, so it was not added to the recipe:") & vbNewLine & vbNewLine & vbTab & GetFeedName(transferFeedID), MsgBoxStyle.Information, RM.GetString("Cannot Add Empty Mixes to Recipes"))
                End If
            Else
                dlgAddRationFeed.Close()
            End If

            ' Runs after either an add or a duplicate pick, so the recipe and output grids reflect
            ' the ration's current state.
            SetUp_Recipe()

            SetUp_Output(False)
        End If
EndPoint:
    End Sub

    Public Sub SetUp_Ration_Outputs_Excess_Rows()
    End Sub

    ''' <summary>
    ''' Same padding as the recipe grid, with two differences: an empty grid gets the scroll bar
    ''' forced on, and blank rows come from SetUp_Blank_Output_Row.
    ''' </summary>
    Public Sub SetUp_Output_Excess_Rows()
        Dim NumRows As Integer = AppearanceFunctions.NumRowsToFit(fpOutputs)
        If fpOutputs.ActiveSheet.Rows.Count > 0 Then
            Dim FoundLastRow As Integer = 0
            For Row As Integer = 0 To fpOutputs.ActiveSheet.Rows.Count - 1
                If Trim(fpOutputs.ActiveSheet.Rows(Row).Tag) = "Last Row" Then
                    FoundLastRow = FoundLastRow + 1
                    Exit For
                Else
                    FoundLastRow = FoundLastRow + 1
                End If
            Next
            If FoundLastRow < NumRows Then
                fpOutputs.ActiveSheet.Rows.Count = NumRows
                For Row As Integer = FoundLastRow To NumRows - 1
                    SetUp_Blank_Output_Row(Row)
                Next
                fpOutputs.VerticalScrollBarPolicy = ScrollBarPolicy.Always
            Else
                fpOutputs.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End If
        Else
            fpOutputs.ActiveSheet.Rows.Count = NumRows
            For Row As Integer = 0 To NumRows - 1
                SetUp_Blank_Output_Row(Row)
            Next
            fpOutputs.VerticalScrollBarPolicy = ScrollBarPolicy.Always
        End If
    End Sub

    ''' <summary>
    ''' Same as the blank recipe row, except the row's expandability is not changed.
    ''' </summary>
    Public Sub SetUp_Blank_Output_Row(ByVal Row As Integer)
        Dim txtCT As New TextCellType
        With fpOutputs.ActiveSheet
            If .Rows.Count - 1 < Row Then .Rows.Count = Row - 1
            For Column As Integer = 0 To .Columns.Count - 1
                .Cells(Row, Column).CellType = txtCT
                .Cells(Row, Column).Text = " "
                .Cells(Row, Column).Locked = True
            Next
        End With
    End Sub

    Public Sub Process_Screen_Actions()

    End Sub

#End Region


#Region "Status Bar Handlers"


    ''' <summary>
    ''' Replaces the caller's lists with new empty ones, then has the farm database fill them with
    ''' the location and cattle names of the groups fed this recipe.
    ''' </summary>
    Public Sub Get_Groups_Fed_Recipe(ByVal Recipe_Screen_ID As String, ByVal RecipeName As String, ByRef LNames As List(Of String), ByRef CNames As List(Of String))
        LNames = New List(Of String)
        CNames = New List(Of String)
        FarmDB_Get_Groups_Fed_Recipe(RecipeName, LNames, CNames)
    End Sub

#End Region

#Region "Utility Functions"


#End Region


#Region "Output creation"

    ''' <summary>
    ''' The settings grid supplies the inputs. Cell (1,1) is the litre multiplier, (2,1) the number
    ''' of steps, (5,1) the base PMR method with its value in (5,3), (6,1) the refusal equation
    ''' name, (6,3) its constant and (7,3) the slope. Column 0 shows the inputted ration, column 1
    ''' the base PMR, and columns 2 to NumRows+1 steps 1 to NumRows.
    ''' </summary>
    Private Sub SetUp_Simulation_Settings_FpOutputs()
        Dim LitreMult As Double
        Dim NumRows As Integer
        Dim PercentZeroFeed As Double
        Dim ConstMilkprodKg As Double
        Dim SlopeMilkprodKg As Double
        Dim BaseMilkprodType As String
        Dim Equation As String


        Dim rSIMrecipe As clsRecipe

        LitreMult = fpRobotSimSettings.ActiveSheet.Cells(1, 1).Value
        NumRows = fpRobotSimSettings.ActiveSheet.Cells(2, 1).Value
        PercentZeroFeed = fpRobotSimSettings.ActiveSheet.Cells(5, 3).Value

        ConstMilkprodKg = fpRobotSimSettings.ActiveSheet.Cells(6, 3).Value
        SlopeMilkprodKg = fpRobotSimSettings.ActiveSheet.Cells(7, 3).Value
        Equation = fpRobotSimSettings.ActiveSheet.Cells(6, 1).Text

        BaseMilkprodType = fpRobotSimSettings.ActiveSheet.Cells(5, 1).Value


        'get recipe and current settings

        rSIMrecipe = FarmDB_Get_Recipe(workingC.RecipeName)

        ' One two-decimal number cell type is shared by every numeric cell written below.
        Dim CellType_Numbers As NumberCellType = New NumberCellType
        CellType_Numbers.LeadingZero = LeadingZero.UseRegional
        CellType_Numbers.DecimalPlaces = 2

        fpOutputs.ActiveSheet.Rows(0).Label = "Simulation results:"
        fpOutputs.ActiveSheet.Rows(1).Label = "Concentrate Offered"
        fpOutputs.ActiveSheet.Rows(2).Label = "Concentrate Refused"
        fpOutputs.ActiveSheet.Rows(3).Label = "Concentrate Intake"
        fpOutputs.ActiveSheet.Rows(4).Label = "PMR Intake"
        fpOutputs.ActiveSheet.Rows(5).Label = "Total DMI"

        With fpOutputs.ActiveSheet.RowHeader.DefaultStyle
            .BackColor = Color.WhiteSmoke
        End With


        'set up headers in first column
        For j As Integer = 0 To NumRows + 1
            If j = 0 Then
                With fpOutputs.ActiveSheet

                    .Cells(0, j).Text = "Inputted Ration"
                    .Cells(0, j).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(0, j).HorizontalAlignment = CellHorizontalAlignment.Center


                    .Cells(1, j).Text = "-"
                    .Cells(1, j).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(1, j).HorizontalAlignment = CellHorizontalAlignment.Center


                    .Cells(2, j).Text = "-"
                    .Cells(2, j).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(2, j).HorizontalAlignment = CellHorizontalAlignment.Center


                    .Cells(3, j).CellType = CellType_Numbers
                    ' The pellet combo's selected index is passed to Get_DMamt as the feed
                    ' position, along with total dry matter fed; no selection gives 0. PMR intake
                    ' is then the total minus this. Example: total 22 and pellet 4 give a PMR of
                    ' 18, and the total cell stays 22.
                    If cboPellet.SelectedIndex <> -1 Then
                        .Cells(3, j).Value = DisplayWeight(rSIMrecipe.Get_DMamt(cboPellet.SelectedIndex, workingC.TotalDMFed))
                    Else
                        .Cells(3, j).Value = 0
                    End If

                    .Cells(3, j).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(3, j).HorizontalAlignment = CellHorizontalAlignment.Center


                    .Cells(4, j).CellType = CellType_Numbers
                    .Cells(4, j).Value = DisplayWeight(workingC.TotalDMFed) - .Cells(3, j).Value
                    .Cells(4, j).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(4, j).HorizontalAlignment = CellHorizontalAlignment.Center


                    .Cells(5, j).CellType = CellType_Numbers
                    .Cells(5, j).Value = DisplayWeight(workingC.TotalDMFed)
                    .Cells(5, j).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(5, j).HorizontalAlignment = CellHorizontalAlignment.Center

                End With
            ElseIf j = 1 Then
                With fpOutputs.ActiveSheet

                    .Cells(0, j).Text = "Base PMR"
                    .Cells(0, j).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(0, j).HorizontalAlignment = CellHorizontalAlignment.Center

                    .Cells(1, j).CellType = CellType_Numbers
                    .Cells(1, j).Value = 0
                    .Cells(1, j).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(1, j).HorizontalAlignment = CellHorizontalAlignment.Center


                    .Cells(2, j).CellType = CellType_Numbers
                    .Cells(2, j).Value = 0
                    .Cells(2, j).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(2, j).HorizontalAlignment = CellHorizontalAlignment.Center


                    .Cells(3, j).CellType = CellType_Numbers
                    .Cells(3, j).Value = 0
                    .Cells(3, j).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(3, j).HorizontalAlignment = CellHorizontalAlignment.Center


                    .Cells(4, j).CellType = CellType_Numbers
                    ' Both manual entries and "Inputted PMR" take the value in (5,3) as is. Any
                    ' other method treats (5,3) as a percentage for GetPercentMilkProdDmi.
                    ' Concentrate is 0 here, so this column's total equals its PMR intake.
                    If fpRobotSimSettings.ActiveSheet.Cells(5, 1).Value = RM.GetString("Manual Entry (kgs dm)") Or _
                       fpRobotSimSettings.ActiveSheet.Cells(5, 1).Value = RM.GetString("Manual Entry (lbs dm)") Then
                        .Cells(4, j).Value = fpRobotSimSettings.ActiveSheet.Cells(5, 3).Value
                    ElseIf fpRobotSimSettings.ActiveSheet.Cells(5, 1).Value = RM.GetString("Inputted PMR") Then
                        .Cells(4, j).Value = fpRobotSimSettings.ActiveSheet.Cells(5, 3).Value 'we'll calculate this later
                    Else
                        .Cells(4, j).Value = DisplayWeight(GetPercentMilkProdDmi(workingC, fpRobotSimSettings.ActiveSheet.Cells(5, 3).Value))
                    End If

                    .Cells(4, j).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(4, j).HorizontalAlignment = CellHorizontalAlignment.Center


                    .Cells(5, j).CellType = CellType_Numbers
                    .Cells(5, j).Value = .Cells(4, j).Value + .Cells(3, j).Value
                    .Cells(5, j).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(5, j).HorizontalAlignment = CellHorizontalAlignment.Center

                End With
            Else
                With fpOutputs.ActiveSheet
                    ' The header shows the step number j-1, and concentrate offered is that step
                    ' times the litre multiplier. Example: multiplier 0.5 and j = 4 give step 3
                    ' with 1.5 offered.
                    .Cells(0, j).Text = j - 1
                    .Cells(0, j).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(0, j).HorizontalAlignment = CellHorizontalAlignment.Center


                    .Cells(1, j).CellType = CellType_Numbers
                    .Cells(1, j).Value = (j - 1) * LitreMult
                    .Cells(1, j).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(1, j).HorizontalAlignment = CellHorizontalAlignment.Center


                    .Cells(2, j).CellType = CellType_Numbers
                    ' "Bach & Cabrera" gives refusal as an exponential of the amount offered. Any
                    ' other equation gives the constant times the amount offered. Example:
                    ' constant 0.1 and 1.5 offered give 0.15 refused and 1.35 eaten.
                    If Equation = "Bach & Cabrera" Then
                        .Cells(2, j).Value = 0.0707 * Math.E ^ (0.3397 * .Cells(1, j).Value)
                    Else
                        .Cells(2, j).Value = ConstMilkprodKg * .Cells(1, j).Value
                    End If
                    .Cells(2, j).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(2, j).HorizontalAlignment = CellHorizontalAlignment.Center


                    .Cells(3, j).CellType = CellType_Numbers
                    .Cells(3, j).Value = .Cells(1, j).Value - .Cells(2, j).Value
                    .Cells(3, j).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(3, j).HorizontalAlignment = CellHorizontalAlignment.Center


                    .Cells(4, j).CellType = CellType_Numbers
                    ' PMR intake is column 1's base PMR reduced by concentrate intake times the
                    ' slope. Example: base 18, slope 0.5 and intake 1.35 give 17.325, for a total
                    ' of 18.675.
                    .Cells(4, j).Value = .Cells(4, 1).Value - (.Cells(3, j).Value * SlopeMilkprodKg)
                    .Cells(4, j).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(4, j).HorizontalAlignment = CellHorizontalAlignment.Center


                    .Cells(5, j).CellType = CellType_Numbers
                    .Cells(5, j).Value = .Cells(4, j).Value + .Cells(3, j).Value
                    .Cells(5, j).VerticalAlignment = CellVerticalAlignment.Center
                    .Cells(5, j).HorizontalAlignment = CellHorizontalAlignment.Center

                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each visible column is first set to its preferred width plus 20. Any width the grid has
    ''' beyond the sum of visible columns is then shared evenly. Example: an 800-wide grid with 3
    ''' visible columns totalling 500 gives 800 - 500 - 3 = 297, then (297 - 3) / 3 = 98 added to
    ''' each column.
    ''' </summary>
    Private Sub resizeFpRecipe()
        Dim totalWidth As Integer
        Dim numVisibleColumns As Integer
        For i As Integer = 0 To fpRecipe.ActiveSheet.ColumnCount - 1
            If fpRecipe.ActiveSheet.Columns(i).Visible Then fpRecipe.ActiveSheet.Columns(i).Width = _
                fpRecipe.ActiveSheet.Columns(i).GetPreferredWidth() + 20
            ' So if there is more space to the right of the last column, and it's not all taken up, 
            ' distribute the extra blank space among the columns
        Next

        totalWidth = 0
        numVisibleColumns = 0

        For i As Integer = 0 To fpRecipe.ActiveSheet.ColumnCount - 1
            If fpRecipe.ActiveSheet.Columns(i).Visible Then totalWidth += fpRecipe.ActiveSheet.Columns(i).Width : numVisibleColumns += 1
        Next


        If fpRecipe.Width > totalWidth Then
            Dim dwa As Integer = fpRecipe.Width - totalWidth - numVisibleColumns
            dwa = (dwa - numVisibleColumns) / numVisibleColumns


            For i As Integer = 0 To fpRecipe.ActiveSheet.ColumnCount - 1
                If fpRecipe.ActiveSheet.Columns(i).Visible Then fpRecipe.ActiveSheet.Columns(i).Width += dwa

            Next

        End If

        ' Do equivalent for rows
        For i As Integer = 0 To fpRecipe.ActiveSheet.Rows.Count - 1
            ' Every row, visible or not, is set to one and a half times its preferred height.
            fpRecipe.ActiveSheet.Rows(i).Height = fpRecipe.ActiveSheet.Rows(i).GetPreferredHeight() * 1.5
        Next


    End Sub
#End Region
End Class
