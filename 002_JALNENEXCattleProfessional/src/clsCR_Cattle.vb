' Turns one evaluated clsCattle model into data for reports. The constructor builds one report
' object for each result area. SetUp_Tables then builds the same areas again as one-element Fld_
' lists. It also fills row lists for ration entries, feed and composite details, the feeding
' sheet, milk steps, minerals and vitamins, and amino acids. Most values are read from the
' clsCattle passed in; the milk-step and feeding-sheet order settings come from FarmDB_ helpers,
' keyed by the animal's location, name and recipe. Weights and prices go through DisplayWeight and
' DisplayPerTon, and Metric must be stored before the tables are built because some SetUp_ methods
' read Me.Metric.
Imports JALNENEX.Cattle_Class_Library
Public Class clsCR_Cattle
    ''' <summary>
    ''' Unit choice used by Unit_Labels, Inputs and their Fld_ counterparts. New stores it first
    ''' because SetUp_Fld_Unit_Labels and SetUp_Fld_Inputs read it from here rather than from a
    ''' parameter.
    ''' </summary>
    Property Metric As Boolean
    Property User As clsCR_User
    Property Unit_Labels As clsCR_Unit_Labels
    Property Inputs As clsCR_Cattle_Inputs
    Property TWG As clsCR_Cattle_TWG
    Property General_Outputs As clsCR_Cattle_General_Outputs
    Property Energy_Calcs As clsCR_Cattle_Energy_Calcs
    Property Protein_Maint As clsCR_Cattle_Protien_Maint
    Property Protein_Bal As clsCR_Cattle_Protein_Balance
    Property Energy_Maint As clsCR_Cattle_Energy_Maint
    Property Energy_Bal As clsCR_Cattle_Energy_Balance
    Property Reserves_Bal As clsCR_Cattle_Reserves_Balance
    Property Min_Req_Bal As clsCR_Cattle_Min_Req_Balances
    Property AA_Values As clsCR_Amino_Acid_Values
    Property PredDMI As clsCR_Cattle_PredDMI
    Property Nutrient_Flows As clsCR_Cattle_Nutrient_Flows_Balances
    Property Methane As clsCR_Methane
    Property GIT As clsCR_GIT
    Property Rumen As clsCR_Rumen
    Property LowerTract As clsCR_LowerTract
    Property Fecal As clsCR_Fecal
    Property MG As clsCR_MammaryGland
    Property Uterus As clsCR_Uterus
    Property Growth As clsCR_Growth
    Property Reserves As clsCR_Reserves
    Property Misc_Outputs As clsCR_Misc_Outputs
    Property Feeding_Sheet_Variables As clsCR_FeedingSheet_Variables
    Property Milk_Step_Variables As clsCR_Milk_Step_Variables
    'Lists
    Property Ration As List(Of CR_Ration_Feeds)
    ''' <summary>
    ''' SetUp_Feeds recreates Feeds and Composites on every call, even when the ration has no
    ''' entries. Ration is only replaced when entries exist.
    ''' </summary>
    Property Feeds As List(Of CR_Feeds)
    Property Composites As List(Of CR_Composites)
    ''' <summary>
    ''' SetUp_FeedingSheet_Feeds fills these three lists. A partly top-dressed feed that is not
    ''' excluded appears in both the regular list and the top-dress list. An excluded feed appears
    ''' only in the excluded list.
    ''' </summary>
    Property FeedingSheet_Feeds As List(Of CR_FeedingSheet_Feeds)
    Property FeedingSheet_Topdress_Feeds As List(Of CR_FeedingSheet_Topdress_Feeds)
    Property FeedingSheet_Excluded_Feeds As List(Of CR_FeedingSheet_Excluded_Feeds)
    ''' <summary>
    ''' With a top-dress feed set, this holds a base row plus one row per step; without one, it
    ''' holds one row per step and no base row.
    ''' </summary>
    Property Milk_Steps As List(Of CR_Milk_Steps)
    ''' <summary>
    ''' Always 23 rows in the fixed order set by SetUp_Min_Vit_Values.
    ''' </summary>
    Property MV_Values As List(Of CR_MinVit)
    ''' <summary>
    ''' These three amino-acid lists each hold ten rows, indexed 0 to 9 in the same amino-acid
    ''' order.
    ''' </summary>
    Property AA_Reqs_Balance As List(Of CR_AA_Reqs_Balance)
    Property AA_Flows As List(Of CR_AA_Flows)
    Property AA_Digestibilities As List(Of CR_AA_Digestibilities)

    ''' <summary>
    ''' Each Fld_ list is replaced by its SetUp_Fld_ method with a new list holding exactly one
    ''' object. That object is built from the same source as the matching single property above, but
    ''' it is a separate instance from it.
    ''' </summary>
    Property Fld_User As List(Of clsCR_User)
    Property Fld_Unit_Labels As List(Of clsCR_Unit_Labels)
    Property Fld_Inputs As List(Of clsCR_Cattle_Inputs)
    Property Fld_TWG As List(Of clsCR_Cattle_TWG)
    Property Fld_General_Outputs As List(Of clsCR_Cattle_General_Outputs)
    Property Fld_Energy_Calcs As List(Of clsCR_Cattle_Energy_Calcs)
    Property Fld_Protein_Maint As List(Of clsCR_Cattle_Protien_Maint)
    Property Fld_Protein_Bal As List(Of clsCR_Cattle_Protein_Balance)
    Property Fld_Energy_Maint As List(Of clsCR_Cattle_Energy_Maint)
    Property Fld_Energy_Bal As List(Of clsCR_Cattle_Energy_Balance)
    Property Fld_Reserves_Bal As List(Of clsCR_Cattle_Reserves_Balance)
    Property Fld_Min_Req_Bal As List(Of clsCR_Cattle_Min_Req_Balances)
    Property Fld_PredDMI As List(Of clsCR_Cattle_PredDMI)
    Property Fld_Nutrient_Flows As List(Of clsCR_Cattle_Nutrient_Flows_Balances)
    Property Fld_Methane As List(Of clsCR_Methane)
    Property Fld_GIT As List(Of clsCR_GIT)
    Property Fld_Rumen As List(Of clsCR_Rumen)
    Property Fld_LowerTract As List(Of clsCR_LowerTract)
    Property Fld_Fecal As List(Of clsCR_Fecal)
    Property Fld_MG As List(Of clsCR_MammaryGland)
    Property Fld_Uterus As List(Of clsCR_Uterus)
    Property Fld_Growth As List(Of clsCR_Growth)
    Property Fld_Reserves As List(Of clsCR_Reserves)
    Property Fld_Misc_Outputs As List(Of clsCR_Misc_Outputs)
    Property Fld_Feeding_Sheet_Variables As List(Of clsCR_FeedingSheet_Variables)
    Property Fld_Milk_Step_Variables As List(Of clsCR_Milk_Step_Variables)
    ''' <summary>
    ''' Builds every single-object area from C, works out the top-dress feed's DM and price for
    ''' Milk_Step_Variables, then calls SetUp_Tables, so all lists exist once construction returns.
    ''' An exception from any report constructor or FarmDB_ lookup propagates out of New.
    ''' </summary>
    Public Sub New(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByVal Metric As Boolean)
        '1. Define property values
        Me.Metric = Metric
        Me.User = New clsCR_User
        ' Inside New the Metric parameter shadows the property, so the argument is passed here; it
        ' holds the same value that was just stored.
        Me.Unit_Labels = New clsCR_Unit_Labels(Metric)
        Me.Inputs = New clsCR_Cattle_Inputs(C, Metric)
        Me.TWG = New clsCR_Cattle_TWG(C)
        Me.General_Outputs = New clsCR_Cattle_General_Outputs(C)
        Me.Energy_Calcs = New clsCR_Cattle_Energy_Calcs(C)
        Me.Protein_Maint = New clsCR_Cattle_Protien_Maint(C)
        Me.Protein_Bal = New clsCR_Cattle_Protein_Balance(C)
        Me.Energy_Maint = New clsCR_Cattle_Energy_Maint(C)
        Me.Energy_Bal = New clsCR_Cattle_Energy_Balance(C)
        Me.Reserves_Bal = New clsCR_Cattle_Reserves_Balance(C)
        Me.Min_Req_Bal = New clsCR_Cattle_Min_Req_Balances(C)
        Me.AA_Values = New clsCR_Amino_Acid_Values(C)
        Me.PredDMI = New clsCR_Cattle_PredDMI(C)
        Me.Nutrient_Flows = New clsCR_Cattle_Nutrient_Flows_Balances(C)
        Me.Methane = New clsCR_Methane(C)
        ' GIT also receives the ration and C.FBW. The next three lines dereference C.GIT, so a
        ' Nothing GIT raises NullReferenceException there.
        Me.GIT = New clsCR_GIT(C.GIT, C.Ration, C.FBW)
        Me.Rumen = New clsCR_Rumen(C.GIT.Rumen)
        Me.LowerTract = New clsCR_LowerTract(C.GIT.LowerTract)
        Me.Fecal = New clsCR_Fecal(C.GIT.Fecal)
        Me.MG = New clsCR_MammaryGland(C.MG)
        Me.Uterus = New clsCR_Uterus(C.Uterus)
        Me.Growth = New clsCR_Growth(C.Growth)
        Me.Reserves = New clsCR_Reserves(C.Reserves)
        ' Misc outputs are the only area that also takes the Farm value, the same one later handed
        ' to SetUp_Tables.
        Me.Misc_Outputs = New clsCR_Misc_Outputs(Farm, C)
        Me.Feeding_Sheet_Variables = New clsCR_FeedingSheet_Variables(C)
        Dim TD_MS As Single
        Dim TD_Steps As Integer
        Dim TD_Fd, TD_Loc, TD_Nm, TD_Rec As String
        Dim FeedID As String
        Dim TD_DM, TD_Price As Single
        ' The TD_ variables are read after this call, so it returns through them the top-dress
        ' feed's four name parts, the step size TD_MS and the step count TD_Steps.
        FarmDB_Get_Milk_Step_Variables(C.Location, C.Name, C.RecipeName, TD_Fd, TD_Loc, TD_Nm, TD_Rec, TD_MS, TD_Steps)
        ' With no top-dress feed name, DM falls back to 1 and price to 0, so
        ' clsCR_Milk_Step_Variables still receives numbers. In Visual Basic a Nothing string
        ' compares equal to an empty one, so an unset name takes the same fallback.
        If TD_Fd <> "" Then
            ' GetFeedID combines the four parts into the key used to index C.Ration.Feeds, so the
            ' lookup needs the top-dress feed to be part of the current ration.
            FeedID = GetFeedID(TD_Fd, TD_Loc, TD_Nm, TD_Rec)
            ' Ration entries are treated as either clsFeed or clsComposite. Anything that is not a
            ' clsFeed is cast to clsComposite, and DirectCast throws InvalidCastException if it is
            ' neither.
            If TypeOf C.Ration.Feeds(FeedID) Is JALNENEX.Cattle_Class_Library.clsFeed Then
                TD_DM = DirectCast(C.Ration.Feeds(FeedID), JALNENEX.Cattle_Class_Library.clsFeed).DM
                TD_Price = DisplayPerTon(DirectCast(C.Ration.Feeds(FeedID), JALNENEX.Cattle_Class_Library.clsFeed).WorkingPrice)
            Else
                TD_DM = DirectCast(C.Ration.Feeds(FeedID), JALNENEX.Cattle_Class_Library.clsComposite).DM
                TD_Price = DisplayPerTon(DirectCast(C.Ration.Feeds(FeedID), JALNENEX.Cattle_Class_Library.clsComposite).WorkingPrice)
            End If
        Else
            TD_DM = 1
            TD_Price = 0
        End If
        ' Receives the model's milk production in model units, with the fetched step settings and
        ' the resolved or fallback DM and price.
        Me.Milk_Step_Variables = New clsCR_Milk_Step_Variables(C.MilkProduction, TD_MS, TD_Steps, TD_Fd, TD_Loc, TD_Nm, TD_Rec, TD_DM, TD_Price)
        '2. Set up field and report tables
        SetUp_Tables(Farm, C, Metric)
    End Sub
    ''' <summary>
    ''' Rebuilds every list from C in a fixed order: the one-element Fld_ lists first, then ration,
    ''' feed and feeding-sheet rows, then milk steps, mineral and vitamin rows and the three
    ''' amino-acid tables. Each call writes only its own list, and none reads another's list. F
    ''' reaches only the misc outputs, and the Metric parameter reaches only SetUp_Milk_Steps.
    ''' </summary>
    Public Sub SetUp_Tables(ByVal F As clsFarm, ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByVal Metric As Boolean)
        'Field Tables
        SetUp_Fld_User()
        ' SetUp_Fld_Unit_Labels and SetUp_Fld_Inputs take no unit argument; they use Me.Metric,
        ' which New sets before calling here.
        SetUp_Fld_Unit_Labels()
        SetUp_Fld_Inputs(C)
        SetUp_Fld_TWG(C)
        SetUp_Fld_General_Outputs(C)
        SetUp_Fld_Energy_Calcs(C)
        SetUp_Fld_Protein_Maint(C)
        SetUp_Fld_Protein_Bal(C)
        SetUp_Fld_Energy_Maint(C)
        SetUp_Fld_Energy_Bal(C)
        SetUp_Fld_Reserves_Bal(C)
        SetUp_Fld_Min_Req_Bal(C)
        SetUp_Fld_PredDMI(C)
        SetUp_Fld_Nutrient_Flows(C)
        SetUp_Fld_Methane(C)
        SetUp_Fld_GIT(C)
        SetUp_Fld_Rumen(C)
        SetUp_Fld_LowerTract(C)
        SetUp_Fld_Fecal(C)
        SetUp_Fld_MG(C)
        SetUp_Fld_Uterus(C)
        SetUp_Fld_Growth(C)
        SetUp_Fld_Reserves(C)
        SetUp_Fld_Misc_Outputs(F, C)
        SetUp_Fld_Feeding_Sheet_Variables(C)
        SetUp_Fld_Milk_Step_Variables(C)
        'Ration Table
        SetUp_Ration(C)
        SetUp_Feeds(C)
        SetUp_FeedingSheet_Feeds(C)
        'Milk Step
        SetUp_Milk_Steps(C, Metric)
        SetUp_Min_Vit_Values(C)
        SetUp_AA_Reqs_Balance(C)
        SetUp_AA_Flows(C)
        SetUp_AA_Digestibilities(C)
    End Sub
    ''' <summary>
    ''' Adds one row per ration entry, in ration order. When the ration is empty the list is left
    ''' untouched, so it stays Nothing if it was never built.
    ''' </summary>
    Public Sub SetUp_Ration(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        If C.Ration.Feeds.Count > 0 Then
            Ration = New List(Of CR_Ration_Feeds)
            For f = 0 To C.Ration.Feeds.Count - 1
                Dim ID As String
                Dim [Type] As String
                ' Feeds get their type label from the resource manager, using their FeedType as
                ' the key; composites always get the "Composite" resource.
                If TypeOf (C.Ration.Feeds(f)) Is clsFeed Then
                    ID = DirectCast(C.Ration.Feeds(f), clsFeed).ID
                    [Type] = RM.GetString(DirectCast(C.Ration.Feeds(f), clsFeed).FeedType)
                Else
                    ID = DirectCast(C.Ration.Feeds(f), clsComposite).ID
                    [Type] = RM.GetString("Composite")
                End If
                ' DM fed, as-fed and intakes are looked up by ID, while Cost is looked up by the
                ' index f, so both forms must address the same entry.
                Dim DMfed As Single = DisplayWeight(C.Ration.DMFed(ID))
                Dim AsFed As Single = DisplayWeight(C.Ration.AsFed(ID))
                ' The entry is fetched again by ID to read its working price, which DisplayPerTon
                ' converts for display.
                Dim f_obj As Object = C.Ration.Feeds(ID)
                Dim Price As Single
                Dim Cost As Single = C.Ration.Cost(f)
                If TypeOf (f_obj) Is clsFeed Then
                    Price = DisplayPerTon(DirectCast(f_obj, clsFeed).WorkingPrice)
                Else
                    Price = DisplayPerTon(DirectCast(f_obj, clsComposite).WorkingPrice)
                End If

                Dim CHO_A1 As Single = C.GIT.CHO_A1_Intake(ID)
                Dim CHO_A2 As Single = C.GIT.CHO_A2_Intake(ID)
                Dim CHO_A3 As Single = C.GIT.CHO_A3_Intake(ID)
                Dim CHO_A4 As Single = C.GIT.CHO_A4_Intake(ID)
                Dim CHO_B1 As Single = C.GIT.CHO_B1_Intake(ID)
                Dim CHO_B2 As Single = C.GIT.CHO_B2_Intake(ID)
                Dim CHO_B3 As Single = C.GIT.CHO_B3_Intake(ID)
                Dim CHO_C As Single = C.GIT.CHO_C_Intake(ID)
                Dim Prot_A As Single = C.GIT.Prot_A_Intake(ID)
                Dim peNDF As Single = C.GIT.peNDF_Intake(ID)
                ' The rumen-degradable fiber figure sums the A1 to A4, B1 and B2 intakes and
                ' leaves out B3 and C. For example, 0.5, 0.3, 0.2, 0.1, 1.2 and 0.8 give 3.1.
                Dim Rum_Deg_Fiber As Single = CHO_A1 + CHO_A2 + CHO_A3 + CHO_A4 + CHO_B1 + CHO_B2
                Ration.Add(New CR_Ration_Feeds(ID, [Type], DMfed, AsFed, Price, Cost, CHO_A1, CHO_A2, CHO_A3, CHO_A4, CHO_B1, CHO_B2, CHO_B3, CHO_C, Prot_A, peNDF, Rum_Deg_Fiber))
            Next f
        End If
    End Sub
    ''' <summary>
    ''' Splits ration entries into Feeds and Composites, each built from a new clsFeed or
    ''' clsComposite constructed from the ration entry. Only composites also carry DM fed and
    ''' as-fed, taken by index f and converted with DisplayWeight.
    ''' </summary>
    Public Sub SetUp_Feeds(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Feeds = New List(Of CR_Feeds)
        Composites = New List(Of CR_Composites)
        If C.Ration.Feeds.Count > 0 Then
            For f = 0 To C.Ration.Feeds.Count - 1
                If TypeOf (C.Ration.Feeds(f)) Is clsFeed Then
                    Dim Fd As New clsFeed(DirectCast(C.Ration.Feeds(f), clsFeed))
                    ' Password_Present ends up True only when the entry has a non-empty password
                    ' and Feed_Password_Present returns False for it. An empty password, or a True
                    ' result from that check, gives False.
                    Dim Password_Present As Boolean
                    If Fd.Password <> "" Then
                        If Feed_Password_Present(Fd.Password) = True Then
                            Password_Present = False
                        Else
                            Password_Present = True
                        End If
                    Else
                        Password_Present = False
                    End If
                    Feeds.Add(New CR_Feeds(Fd, Password_Present))
                Else
                    Dim CF As New clsComposite(DirectCast(C.Ration.Feeds(f), clsComposite))
                    ' Same password rule as for single feeds above.
                    Dim Password_Present As Boolean
                    If CF.Password <> "" Then
                        If Feed_Password_Present(CF.Password) = True Then
                            Password_Present = False
                        Else
                            Password_Present = True
                        End If
                    Else
                        Password_Present = False
                    End If
                    Composites.Add(New CR_Composites(CF, DisplayWeight(C.Ration.DMFed(f)), DisplayWeight(C.Ration.AsFed(f)), Password_Present))
                End If
            Next f
        End If
    End Sub
    ''' <summary>
    ''' Adds 23 rows: the minerals Ca through I, then vitamins A, D and E, the two DCAD entries,
    ''' niacin, biotin, choline and chromium. Apart from C, the localized name from RM is the only
    ''' thing each CR_MinVit receives, so the name alone tells the rows apart.
    ''' </summary>
    Public Sub SetUp_Min_Vit_Values(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        MV_Values = New List(Of CR_MinVit)
        For i = 0 To 22
            Dim X As CR_MinVit
            Dim Nutrient As String
            Select Case i
                Case 0
                    Nutrient = RM.GetString("Ca")
                Case 1
                    Nutrient = RM.GetString("P")
                Case 2
                    Nutrient = RM.GetString("Mg")
                Case 3
                    Nutrient = RM.GetString("K")
                Case 4
                    Nutrient = RM.GetString("S")
                Case 5
                    Nutrient = RM.GetString("Na")
                Case 6
                    Nutrient = RM.GetString("Cl")
                Case 7
                    Nutrient = RM.GetString("Fe")
                Case 8
                    Nutrient = RM.GetString("Zn")
                Case 9
                    Nutrient = RM.GetString("Cu")
                Case 10
                    Nutrient = RM.GetString("Mn")
                Case 11
                    Nutrient = RM.GetString("Se")
                Case 12
                    Nutrient = RM.GetString("Co")
                Case 13
                    Nutrient = RM.GetString("I")
                Case 14
                    Nutrient = RM.GetString("Vit-A")
                Case 15
                    Nutrient = RM.GetString("Vit-D")
                Case 16
                    Nutrient = RM.GetString("Vit-E")
                Case 17
                    Nutrient = RM.GetString("DCAD1")
                Case 18
                    Nutrient = RM.GetString("DCAD2")
                Case 19
                    Nutrient = RM.GetString("Niacin")
                Case 20
                    Nutrient = RM.GetString("Biotin")
                Case 21
                    Nutrient = RM.GetString("Choline")
                Case 22
                    Nutrient = RM.GetString("Chromium")
            End Select
            X = New CR_MinVit(C, Nutrient)
            MV_Values.Add(X)
        Next i
    End Sub
    ''' <summary>
    ''' Builds ten rows for indexes 0 to 9. The name chosen for i is paired with element i of every
    ''' AA array on C, so the Select Case order must match the order those arrays use.
    ''' </summary>
    Public Sub SetUp_AA_Reqs_Balance(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        AA_Reqs_Balance = New List(Of CR_AA_Reqs_Balance)
        For i = 0 To 9
            Dim AA As String
            Select Case i
                Case 0
                    AA = RM.GetString("MET")
                Case 1
                    AA = RM.GetString("LYS")
                Case 2
                    AA = RM.GetString("ARG")
                Case 3
                    AA = RM.GetString("THR")
                Case 4
                    AA = RM.GetString("LEU")
                Case 5
                    AA = RM.GetString("ILE")
                Case 6
                    AA = RM.GetString("VAL")
                Case 7
                    AA = RM.GetString("HIS")
                Case 8
                    AA = RM.GetString("PHE")
                Case 9
                    AA = RM.GetString("TRP")
            End Select
            ' The amino acid's percent of MP is scaled by total MP supply over total ME supply.
            ' For example, 6.6, 2500 and 62 give 0.066 × 2500 / 62 ≈ 2.66. A zero ME supply yields
            ' Infinity or NaN under Single division rather than an exception.
            Dim AA_MP_per_ME As Single = (C.GIT.AA_to_MP(i) / 100) * C.MP_Total_Supply / C.MEng_Total_Supply
            Dim AA_Target As Single
            ' Fixed per-index targets are passed alongside the computed ratio; nothing here
            ' compares the two.
            Select Case i
                Case 0
                    AA_Target = 1.14
                Case 1
                    AA_Target = 3.03
                Case 2
                    AA_Target = 2.04
                Case 3
                    AA_Target = 2.14
                Case 4
                    AA_Target = 3.42
                Case 5
                    AA_Target = 2.16
                Case 6
                    AA_Target = 2.48
                Case 7
                    AA_Target = 0.91
                Case 8
                    AA_Target = 2.15
                Case 9
                    AA_Target = 0.59
            End Select
            With C
                ' Gathers requirement, balance, absorption, reserve-loss and lower-tract flow
                ' values for index i into one row.
                Dim X As New CR_AA_Reqs_Balance(AA, .GIT.AA_to_MP(i), .AA_per_Req(i), .AA_MP_Balance(i), .AA_MP_Req(i), .GIT.LowerTract.AA_Abs(i), .Reserves.Target_BCS_Loss_Rel_AA(i), .GIT.LowerTract.AA_NCW_Abs(i), .GIT.LowerTract.AA_Feed_Abs(i), .GIT.LowerTract.AA_Flow(i), .GIT.LowerTract.AA_Bact_Flow(i), .GIT.LowerTract.AA_Feed_Flow(i), AA_MP_per_ME, AA_Target)
                AA_Reqs_Balance.Add(X)
            End With
        Next
    End Sub
    ''' <summary>
    ''' Uses the same ten-row order as SetUp_AA_Reqs_Balance. Each row holds the AA_CW_Flow,
    ''' AA_NCW_Flow, AA_Bact_Flow and AA_Feed_Flow parts and the AA_Flow total for index i.
    ''' </summary>
    Public Sub SetUp_AA_Flows(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        AA_Flows = New List(Of CR_AA_Flows)
        For i = 0 To 9
            Dim AA As String
            Select Case i
                Case 0
                    AA = RM.GetString("MET")
                Case 1
                    AA = RM.GetString("LYS")
                Case 2
                    AA = RM.GetString("ARG")
                Case 3
                    AA = RM.GetString("THR")
                Case 4
                    AA = RM.GetString("LEU")
                Case 5
                    AA = RM.GetString("ILE")
                Case 6
                    AA = RM.GetString("VAL")
                Case 7
                    AA = RM.GetString("HIS")
                Case 8
                    AA = RM.GetString("PHE")
                Case 9
                    AA = RM.GetString("TRP")
            End Select
            With C
                Dim X As New CR_AA_Flows(AA, .GIT.LowerTract.AA_CW_Flow(i), .GIT.LowerTract.AA_NCW_Flow(i), .GIT.LowerTract.AA_Bact_Flow(i), .GIT.LowerTract.AA_Feed_Flow(i), .GIT.LowerTract.AA_Flow(i))
                AA_Flows.Add(X)
            End With
        Next
    End Sub
    ''' <summary>
    ''' Uses the same ten-row order, with the matching _Abs values from the lower tract instead of
    ''' the flows.
    ''' </summary>
    Public Sub SetUp_AA_Digestibilities(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        AA_Digestibilities = New List(Of CR_AA_Digestibilities)
        For i = 0 To 9
            Dim AA As String
            Select Case i
                Case 0
                    AA = RM.GetString("MET")
                Case 1
                    AA = RM.GetString("LYS")
                Case 2
                    AA = RM.GetString("ARG")
                Case 3
                    AA = RM.GetString("THR")
                Case 4
                    AA = RM.GetString("LEU")
                Case 5
                    AA = RM.GetString("ILE")
                Case 6
                    AA = RM.GetString("VAL")
                Case 7
                    AA = RM.GetString("HIS")
                Case 8
                    AA = RM.GetString("PHE")
                Case 9
                    AA = RM.GetString("TRP")
            End Select
            With C
                Dim X As New CR_AA_Digestibilities(AA, .GIT.LowerTract.AA_CW_Abs(i), .GIT.LowerTract.AA_NCW_Abs(i), .GIT.LowerTract.AA_Bact_Abs(i), .GIT.LowerTract.AA_Feed_Abs(i), .GIT.LowerTract.AA_Abs(i))
                AA_Digestibilities.Add(X)
            End With
        Next
    End Sub
    ''' <summary>
    ''' Decides for each recipe feed whether it becomes a regular row, a top-dress row or an
    ''' excluded row. All three lists are recreated first, so a missing C, a missing recipe or an
    ''' empty recipe leaves them empty rather than Nothing.
    ''' </summary>
    Public Sub SetUp_FeedingSheet_Feeds(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Dim FeedID As String
        Dim ID_List As New List(Of String)
        Dim DMamt, AFamt, DM, Perc_AF, Perc_DM, TD_Perc, TD_AF, TD_DM As Single
        Dim Excluded As Boolean
        Dim Running_AF, Running_DM As Single
        FeedingSheet_Feeds = New List(Of CR_FeedingSheet_Feeds)
        FeedingSheet_Topdress_Feeds = New List(Of CR_FeedingSheet_Topdress_Feeds)
        FeedingSheet_Excluded_Feeds = New List(Of CR_FeedingSheet_Excluded_Feeds)
        If IsNothing(C) = False AndAlso IsNothing(C.Ration.Recipe) = False AndAlso _
            C.Ration.Recipe.Feeds.Count > 0 Then
            ' The saved feeding-sheet order for the recipe is preferred. If that lookup throws,
            ' any partial list is dropped and the recipe's own feed order is used instead.
            Try
                FarmDB_Recipe_FeedingSheet_Get_Feeds_Order(C.Ration.Recipe.Name, ID_List)
            Catch ex As Exception
                ID_List = New List(Of String)
                For f = 0 To C.Ration.Recipe.Feeds.Count - 1
                    ID_List.Add(C.Ration.Recipe.FeedID(f))
                Next
            End Try
            ' These totals are set once and do not change in the loop, so every feed's percentages
            ' are shares of the same whole ration. For example, AFamt 15 against a total as-fed of
            ' 60 gives Perc_AF 25; a zero total gives Infinity or NaN.
            Running_DM = C.TotalDMFed
            Running_AF = C.Ration.TotalAsFed
            For f = 0 To ID_List.Count - 1

                FeedID = ID_List(f)
                ' The recipe computes each feed's as-fed and DM amounts from the total DM fed.
                AFamt = C.Ration.Recipe.Get_AFamt(FeedID, Running_DM)
                Perc_AF = AFamt / Running_AF * 100
                DMamt = C.Ration.Recipe.Get_DMamt(FeedID, Running_DM)
                Perc_DM = DMamt / Running_DM * 100
                ' DM here is the feed's dry-matter percentage, used below to turn a top-dressed
                ' as-fed amount into dry matter.
                If TypeOf C.Ration.Recipe.Feeds(FeedID) Is clsFeed Then
                    DM = DirectCast(C.Ration.Recipe.Feeds(FeedID), clsFeed).DM
                Else
                    DM = DirectCast(C.Ration.Recipe.Feeds(FeedID), clsComposite).DM
                End If
                ' Both settings are read per feed, and each iteration assigns TD_AF and TD_DM
                ' before they are used.
                TD_Perc = C.Ration.Recipe.Get_per_Topdress(FeedID)
                Excluded = C.Ration.Recipe.Get_FeedingSheet_Exclude(FeedID)
                ' A fully top-dressed feed moves its whole as-fed amount and its recipe DM amount
                ' into the top-dress row, and never gets a regular row. DMamt keeps its value, so
                ' if the feed is also excluded, its excluded row shows that DM with an as-fed of
                ' 0.
                If TD_Perc = 100 Then
                    TD_AF = AFamt
                    TD_DM = DMamt
                    AFamt = 0
                Else
                    ' A partial top-dress moves TD_Perc of the as-fed amount off the regular row
                    ' and derives its dry matter from the feed's DM percentage. AFamt 20, TD_Perc
                    ' 25 and DM 40 give TD_AF 5, TD_DM 2 and a regular AFamt of 15. DMamt, Perc_AF
                    ' and Perc_DM are reduced in the same way, so the regular row shows only the
                    ' share that is not top-dressed.
                    If TD_Perc > 0 Then
                        TD_AF = (TD_Perc / 100) * AFamt
                        TD_DM = (DM / 100) * TD_AF
                        AFamt -= TD_AF
                        DMamt -= TD_DM
                        Perc_AF = AFamt / Running_AF * 100
                        Perc_DM = DMamt / Running_DM * 100
                    Else
                        TD_AF = 0
                        TD_DM = 0
                    End If
                    ' A feed whose remaining as-fed amount is zero or below gets no regular row.
                    If AFamt > 0 Then
                        If Excluded = False Then
                            FeedingSheet_Feeds.Add(New CR_FeedingSheet_Feeds(FeedID, AFamt, Perc_AF, DMamt, Perc_DM, DM))
                        End If
                    End If
                End If
                ' A top-dress row needs a positive top-dressed amount and a feed that is not
                ' excluded. Note the argument order here is DM before as-fed, unlike the regular
                ' row.
                If TD_AF > 0 AndAlso Excluded = False Then
                    FeedingSheet_Topdress_Feeds.Add(New CR_FeedingSheet_Topdress_Feeds(FeedID, TD_DM, TD_AF))
                End If
                ' Excluded rows get the amounts left after any top-dress share is removed. For
                ' example, AFamt 20 with TD_Perc 25 records as-fed 15.
                If Excluded = True Then
                    FeedingSheet_Excluded_Feeds.Add(New CR_FeedingSheet_Excluded_Feeds(FeedID, DMamt, AFamt))
                End If
            Next f
        End If
    End Sub
    ''' <summary>
    ''' Builds rows of milk production rising in steps of MS. With a top-dress feed set, each row
    ''' also carries how much of that feed would cover the extra ME and MP need. The row count is
    ''' Steps + 1 with a feed and Steps without one, so Steps 0 leaves just the base row or nothing.
    ''' </summary>
    Public Sub SetUp_Milk_Steps(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByVal Metric As Boolean)
        Milk_Steps = New List(Of CR_Milk_Steps)
        Dim MS As Single
        Dim Steps As Integer
        Dim TD_Fd, TD_Loc, TD_Nm, TD_Rec As String
        Dim Running_Total As Single
        Dim MEneedperkgProd, MPneedperkgProd, kgMilkProdnow, MPneednow, MEneednow, PercentMPneed, PercentMEneed, StepMS, TDS As Single
        Dim FeedID As String
        Dim peNDF As Single
        Dim k As Integer
        Dim X As CR_Milk_Steps
        FarmDB_Get_Milk_Step_Variables(C.Location, C.Name, C.RecipeName, TD_Fd, TD_Loc, TD_Nm, TD_Rec, MS, Steps)
        If TD_Fd <> "" Then
            FeedID = GetFeedID(TD_Fd, TD_Loc, TD_Nm, TD_Rec)
            ' Per-kg needs are lactation requirement divided by current milk production; for
            ' example, 22.5 over 30 gives 0.75. A zero production gives Infinity or NaN for every
            ' step.
            MEneedperkgProd = C.MEng_Lact_Req / C.MilkProduction
            MPneedperkgProd = C.MP_Lact_Req / C.MilkProduction
            ' TDS holds the feed's Opt_ME_Conc and peNDF holds its Opt_MP_Conc. Each step's extra
            ' need is divided by these to get the feed amount.
            TDS = C.Opt_ME_Conc(FeedID)
            peNDF = C.Opt_MP_Conc(FeedID)
            Running_Total = DisplayWeight(C.MilkProduction)
            ' MS is added to Running_Total, which starts in display units. StepMS is MS passed
            ' through RetrieveWeight when not metric, so it can be multiplied by the model's
            ' per-kg needs.
            If Metric = True Then
                StepMS = MS
            Else
                StepMS = RetrieveWeight(MS)
            End If
            ' The base row shows current production with zero needs.
            X = New CR_Milk_Steps(DisplayWeight(C.MilkProduction), 0, 0, 0, 0)
            Milk_Steps.Add(X)
            ' Worked case with MS 2, Steps 3 and metric units: rows show production +2, +4 and +6.
            ' At k = 2, kgMilkProdnow is 4 and MEneednow is 4 × 0.75 = 3. With TDS 2.5 that is 1.2
            ' before DisplayWeight, and the smaller and larger of the two amounts fill the last
            ' two arguments.
            For k = 1 To Steps
                Running_Total += MS
                kgMilkProdnow = StepMS * k
                MEneednow = kgMilkProdnow * MEneedperkgProd
                MPneednow = kgMilkProdnow * MPneedperkgProd
                PercentMEneed = DisplayWeight(MEneednow / TDS)
                PercentMPneed = DisplayWeight(MPneednow / peNDF)
                X = New CR_Milk_Steps(Running_Total, PercentMEneed, PercentMPneed, Math.Min(PercentMEneed, PercentMPneed), Math.Max(PercentMEneed, PercentMPneed))

                Milk_Steps.Add(X)
            Next k
        Else
            ' Without a top-dress feed, every step row carries only the running production, with
            ' zero needs.
            Running_Total = DisplayWeight(C.MilkProduction)
            For k = 1 To Steps
                Running_Total += MS
                X = New CR_Milk_Steps(Running_Total, 0, 0, 0, 0)
                Milk_Steps.Add(X)
            Next k
        End If

    End Sub
    ''' <summary>
    ''' Each SetUp_Fld_ method below replaces its list with a new one holding a single object, built
    ''' like the matching property in New. Calling one again discards the previous object.
    ''' </summary>
    Public Sub SetUp_Fld_User()
        Fld_User = New List(Of clsCR_User)
        Fld_User.Add(New clsCR_User())
    End Sub
    Public Sub SetUp_Fld_Unit_Labels()
        Fld_Unit_Labels = New List(Of clsCR_Unit_Labels)
        Fld_Unit_Labels.Add(New clsCR_Unit_Labels(Metric))
    End Sub
    Public Sub SetUp_Fld_Inputs(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_Inputs = New List(Of clsCR_Cattle_Inputs)
        Fld_Inputs.Add(New clsCR_Cattle_Inputs(C, Metric))
    End Sub
    Public Sub SetUp_Fld_TWG(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_TWG = New List(Of clsCR_Cattle_TWG)
        Fld_TWG.Add(New clsCR_Cattle_TWG(C))
    End Sub
    Public Sub SetUp_Fld_General_Outputs(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_General_Outputs = New List(Of clsCR_Cattle_General_Outputs)
        Fld_General_Outputs.Add(New clsCR_Cattle_General_Outputs(C))
    End Sub
    Public Sub SetUp_Fld_Energy_Calcs(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_Energy_Calcs = New List(Of clsCR_Cattle_Energy_Calcs)
        Fld_Energy_Calcs.Add(New clsCR_Cattle_Energy_Calcs(C))
    End Sub
    Public Sub SetUp_Fld_Protein_Maint(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_Protein_Maint = New List(Of clsCR_Cattle_Protien_Maint)
        Fld_Protein_Maint.Add(New clsCR_Cattle_Protien_Maint(C))
    End Sub
    Public Sub SetUp_Fld_Protein_Bal(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_Protein_Bal = New List(Of clsCR_Cattle_Protein_Balance)
        Fld_Protein_Bal.Add(New clsCR_Cattle_Protein_Balance(C))
    End Sub
    Public Sub SetUp_Fld_Energy_Maint(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_Energy_Maint = New List(Of clsCR_Cattle_Energy_Maint)
        Fld_Energy_Maint.Add(New clsCR_Cattle_Energy_Maint(C))
    End Sub
    Public Sub SetUp_Fld_Energy_Bal(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_Energy_Bal = New List(Of clsCR_Cattle_Energy_Balance)
        Fld_Energy_Bal.Add(New clsCR_Cattle_Energy_Balance(C))
    End Sub
    Public Sub SetUp_Fld_Reserves_Bal(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_Reserves_Bal = New List(Of clsCR_Cattle_Reserves_Balance)
        Fld_Reserves_Bal.Add(New clsCR_Cattle_Reserves_Balance(C))
    End Sub
    Public Sub SetUp_Fld_Min_Req_Bal(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_Min_Req_Bal = New List(Of clsCR_Cattle_Min_Req_Balances)
        Fld_Min_Req_Bal.Add(New clsCR_Cattle_Min_Req_Balances(C))
    End Sub
    Public Sub SetUp_Fld_PredDMI(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_PredDMI = New List(Of clsCR_Cattle_PredDMI)
        Fld_PredDMI.Add(New clsCR_Cattle_PredDMI(C))
    End Sub
    Public Sub SetUp_Fld_Nutrient_Flows(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_Nutrient_Flows = New List(Of clsCR_Cattle_Nutrient_Flows_Balances)
        Fld_Nutrient_Flows.Add(New clsCR_Cattle_Nutrient_Flows_Balances(C))
    End Sub
    Public Sub SetUp_Fld_Methane(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_Methane = New List(Of clsCR_Methane)
        Fld_Methane.Add(New clsCR_Methane(C))
    End Sub
    ''' <summary>
    ''' GIT also takes the ration and C.FBW, as in New.
    ''' </summary>
    Public Sub SetUp_Fld_GIT(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_GIT = New List(Of clsCR_GIT)
        Fld_GIT.Add(New clsCR_GIT(C.GIT, C.Ration, C.FBW))
    End Sub
    Public Sub SetUp_Fld_Rumen(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_Rumen = New List(Of clsCR_Rumen)
        Fld_Rumen.Add(New clsCR_Rumen(C.GIT.Rumen))
    End Sub
    Public Sub SetUp_Fld_LowerTract(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_LowerTract = New List(Of clsCR_LowerTract)
        Fld_LowerTract.Add(New clsCR_LowerTract(C.GIT.LowerTract))
    End Sub
    Public Sub SetUp_Fld_Fecal(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_Fecal = New List(Of clsCR_Fecal)
        Fld_Fecal.Add(New clsCR_Fecal(C.GIT.Fecal))
    End Sub
    Public Sub SetUp_Fld_MG(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_MG = New List(Of clsCR_MammaryGland)
        Fld_MG.Add(New clsCR_MammaryGland(C.MG))
    End Sub
    Public Sub SetUp_Fld_Uterus(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_Uterus = New List(Of clsCR_Uterus)
        Fld_Uterus.Add(New clsCR_Uterus(C.Uterus))
    End Sub
    Public Sub SetUp_Fld_Growth(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_Growth = New List(Of clsCR_Growth)
        Fld_Growth.Add(New clsCR_Growth(C.Growth))
    End Sub
    Public Sub SetUp_Fld_Reserves(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_Reserves = New List(Of clsCR_Reserves)
        Fld_Reserves.Add(New clsCR_Reserves(C.Reserves))
    End Sub
    ''' <summary>
    ''' The misc-outputs table alone needs the farm object.
    ''' </summary>
    Public Sub SetUp_Fld_Misc_Outputs(ByVal F As clsFarm, ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_Misc_Outputs = New List(Of clsCR_Misc_Outputs)
        Fld_Misc_Outputs.Add(New clsCR_Misc_Outputs(F, C))
    End Sub
    Public Sub SetUp_Fld_Feeding_Sheet_Variables(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        Fld_Feeding_Sheet_Variables = New List(Of clsCR_FeedingSheet_Variables)
        Fld_Feeding_Sheet_Variables.Add(New clsCR_FeedingSheet_Variables(C))
    End Sub
    ''' <summary>
    ''' Repeats the constructor's top-dress lookup, with the same fallback of DM 1 and price 0.
    ''' FarmDB_Get_Milk_Step_Variables is called again, so this row reflects the stored settings at
    ''' the time of this call.
    ''' </summary>
    Public Sub SetUp_Fld_Milk_Step_Variables(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle)
        'Local Variables
        Dim TD_MS As Single
        Dim TD_Steps As Integer
        Dim TD_Fd, TD_Loc, TD_Nm, TD_Rec As String
        Dim FeedID As String
        Dim TD_DM, TD_Price As Single
        'Get info from database
        FarmDB_Get_Milk_Step_Variables(C.Location, C.Name, C.RecipeName, TD_Fd, TD_Loc, TD_Nm, TD_Rec, TD_MS, TD_Steps)
        If TD_Fd <> "" Then
            FeedID = GetFeedID(TD_Fd, TD_Loc, TD_Nm, TD_Rec)
            If TypeOf C.Ration.Feeds(FeedID) Is JALNENEX.Cattle_Class_Library.clsFeed Then
                TD_DM = DirectCast(C.Ration.Feeds(FeedID), JALNENEX.Cattle_Class_Library.clsFeed).DM
                TD_Price = DisplayPerTon(DirectCast(C.Ration.Feeds(FeedID), JALNENEX.Cattle_Class_Library.clsFeed).WorkingPrice)
            Else
                TD_DM = DirectCast(C.Ration.Feeds(FeedID), JALNENEX.Cattle_Class_Library.clsComposite).DM
                TD_Price = DisplayPerTon(DirectCast(C.Ration.Feeds(FeedID), JALNENEX.Cattle_Class_Library.clsComposite).WorkingPrice)
            End If
        Else
            TD_DM = 1
            TD_Price = 0
        End If
        Fld_Milk_Step_Variables = New List(Of clsCR_Milk_Step_Variables)
        Fld_Milk_Step_Variables.Add(New clsCR_Milk_Step_Variables(C.MilkProduction, TD_MS, TD_Steps, TD_Fd, TD_Loc, TD_Nm, TD_Rec, TD_DM, TD_Price))
    End Sub
End Class
