''' <summary>
''' Holds one feed's row for the pricing report. Nutrients, NutNames and NutValues carry the same
''' nutrient values, by name and by position.
''' </summary>
<Serializable>
Public Class clsFPAFeed
    'this class structure corresponds to the information needed by the FPA:
    ' to populate a report with feed-specific information
    ' to help calculate reportable values in the FPA.

    Private Const BadValueIndicator As Double = 0
    Private Const DMAmtToAddDefault As Double = 0.01

    Private _WorkingPrice_DM As Single

    'INFO COMMON TO THE ENTIRE FEED:
    Public Property Name() As String 'entire feed ID is the first component of the log ID
    Public Property Source() As String 'entire feed ID is the second component of the log ID
    Public Property SourceID() As String 'entire feed ID is the third component of the log ID
    Public Property Mill_ID() As String 'entire feed ID is the fourth component of the log ID; Always contains a value (might be default NA)
    Public Property FeedType() As String 'used as a filter to exclude inappropriate feeds that are contained in a ration.
    Public Property LastUpdateDate() As Date 'used to see whether the on-farm feed file is in sync with the most recent (library) feed file.
    Public Property LastEditedBy() As String 'just so that the user can track responsibility for the source records.
    Public Property WorkingPrice() As Single
    Public Property Price_LastUpdateDate() As Date
    Public Property Purchased() As Boolean
    Public Property OnFarm() As Boolean 'quite possible this flag will go away if the weigh-back model is implemented: every feed will be on the farm.
    Public Property Available() As Boolean 'quite possible this flag will go away if the weigh-back model is implemented: every feed will be available.
    Public Property Density() As Single
    Public Property Notes() As String
    Public ReadOnly Property WorkingPrice_DM() As Single
        Get
            ' DM of zero or below returns 0 instead of dividing by zero or giving a negative
            ' price.
            If Me.DM > 0 Then
                ' DM is a percentage, so the price is divided by the dry fraction. A WorkingPrice
                ' of 200 at 80 DM gives 200 / 0.8 = 250 per dry-matter unit.
                WorkingPrice_DM = Me.WorkingPrice / (Me.DM / 100)
            Else
                WorkingPrice_DM = 0
            End If
        End Get
    End Property
    Public Property ConstructionFailed() As Boolean
    Public Property DM() As Single

    Public Property Nutrients() As Dictionary(Of String, Single)
    Public Property NutNames() As List(Of String)
    Public Property NutValues() As List(Of Single)

    Public Property SuppliedDepValueAF() As Double
    Public Property SuppliedDepValueDM() As Double
    Public Property PredictedDepValueAF() As Double
    Public Property PredictedDepValueDM() As Double
    Public Property PredMinusSuppDepValueAF() As Double
    Public Property PredMinusSuppDepValueDM() As Double
    Public Property PredOverSuppDepValueDM() As Double
    Public Property FeedRank() As Integer

    Public ReadOnly Property ID() As String
        Get
            ' Built from the auto-property backing fields. A part that is Nothing joins as an
            ' empty string, leaving two dashes side by side.
            Return _Name & "-" & _Source & "-" & _SourceID & "-" & _Mill_ID
        End Get
    End Property

    ''' <summary>
    ''' Matching is case-insensitive. Standard fields are checked first, so a nutrient registered
    ''' under one of these names, such as DM, is never reached through its nutrient entry. The boxed
    ''' result takes the field's type: String, Date, Boolean, Single or Double.
    ''' </summary>
    Public Function GetAnyFeedValue(ByVal Component As String) As Object
        ' Can be called to get value of any feed component, whether it is a registered "Nutrient" or not.
        ' USE IN SCENARIO RESULTS TO GET FPA CFA VALUES (CFA is a SAMPLE TYPE)
        ' Or the value of one of the standard feed-information fields of the clsFPAFeed class

        If UCase(Component) = "NAME" Then
            Return Me.Name
        ElseIf UCase(Component) = "SOURCE" Then
            Return Me.Source
        ElseIf UCase(Component) = "SOURCEID" Then
            Return Me.SourceID
        ElseIf UCase(Component) = "MILL_ID" Then
            Return Me.Mill_ID
        ElseIf UCase(Component) = "LASTUPDATEDATE" Then
            Return Me.LastUpdateDate
        ElseIf UCase(Component) = "LASTEDITEDBY" Then
            Return Me.LastEditedBy
        ElseIf UCase(Component) = "WORKINGPRICE" Then
            Return Me.WorkingPrice
        ElseIf UCase(Component) = "WORKINGPRICE_DM" Then
            Return Me.WorkingPrice_DM
        ElseIf UCase(Component) = "PRICE_LASTUPDATEDATE" Then
            Return Me.Price_LastUpdateDate
        ElseIf UCase(Component) = "PURCHASED" Then
            Return Me.Purchased
        ElseIf UCase(Component) = "ONFARM" Then
            Return Me.OnFarm
        ElseIf UCase(Component) = "AVAILABLE" Then
            Return Me.Available
        ElseIf UCase(Component) = "DENSITY" Then
            Return Me.Density
        ElseIf UCase(Component) = "NOTES" Then
            Return Me.Notes
        ElseIf UCase(Component) = "SUPPLIEDDEPVALUEAF" Then
            Return Me.SuppliedDepValueAF
        ElseIf UCase(Component) = "SUPPLIEDDEPVALUEDM" Then
            Return Me.SuppliedDepValueDM
        ElseIf UCase(Component) = "PREDICTEDDEPVALUEAF" Then
            Return Me.PredictedDepValueAF
        ElseIf UCase(Component) = "PREDICTEDDEPVALUEDM" Then
            Return Me.PredictedDepValueDM
        ElseIf UCase(Component) = "PREDMINUSSUPPDEPVALUEAF" Then
            Return Me.PredMinusSuppDepValueAF
        ElseIf UCase(Component) = "PREDMINUSSUPPDEPVALUEDM" Then
            Return Me.PredMinusSuppDepValueDM
        ElseIf UCase(Component) = "PREDOVERSUPPDEPVALUEDM" Then
            Return Me.PredOverSuppDepValueDM
        ElseIf UCase(Component) = "DM" Then
            Return Me.DM
        Else
            ' not an independent clsFPAFeed variable...CAN extract info on the Name/Value maps registered in scnNutrients
            Dim i As Integer = Nothing
            ' FeedType, ID, FeedRank and ConstructionFailed are not matched above, so those names
            ' fall through to this nutrient search. For a repeated name the first match wins.
            i = Me.NutNames.FindIndex(Function(x) UCase(x) = UCase(Component))
            ' The bound check covers NutValues being shorter than NutNames.
            If i >= 0 AndAlso i < Me.NutValues.Count Then
                Return Me.NutValues(i)
            Else
                ' An unknown name returns 0 as a boxed Double, the same as a real zero value.
                Return BadValueIndicator
            End If
        End If
    End Function

    Public Function GetNutrientValue(ByVal Nutrient As String) As Single
        Dim i As Integer = Nothing

        ' DM is served from the feed field, not from the nutrient lists, even if DM is also
        ' registered as a nutrient.
        If UCase(Nutrient) = "DM" Then
            Return DM
        Else
            i = Me.NutNames.FindIndex(Function(x) UCase(x) = UCase(Nutrient))

            If i >= 0 AndAlso i < Me.NutValues.Count Then
                Return Me.NutValues(i)
            Else
                ' Unknown names read as 0, the same as a real zero.
                Return 0.0
            End If
        End If
    End Function

    Private Sub BuildNutrientValues(ByVal Fd As Cattle_Class_Library.clsFeed, ByVal Cattle As Cattle_Class_Library.clsCattle)
        Dim j As Integer = Nothing
        Dim n As String = ""
        Dim v As Single = 0
        Dim indx As Integer = Nothing
        Dim lookupSource As String = ""
        Dim FdID As String = ""
        ' Can be called to BUILD the entire list of Registered Nutrients and their values USE ONLY to impute already present values, NOT generate new values.
        ' USE IN SCENARIO RESULTS TO GET FPA CFA VALUES (CFA is a SAMPLE TYPE)
        ' OR IN PREPARE FPA WAB LIST VIEWS (WAB is just another type of Sample Type)

        ' if the library of available nutrients has not been read into the FPA,
        'or if there are no currently selected nutrients,
        'or if the object of the cattle class has not been passed,
        'or if the Feed object has not been passed
        'then set all nutrient values for all realized NutNames to 0.
        ' One way that this could happen is if the FPA is initiated without a scenario list box, but we would want all nutrient values to be set to zero if that happened.

        If IsNothing(FPANutrientsList) OrElse FPANutrientsList.Count <= 0 OrElse IsNothing(Cattle) OrElse IsNothing(Fd) Then
            For j = 0 To NutNames.Count - 1 Step 1
                Me.NutValues.Add(0.0)
                If Not (Me.Nutrients.ContainsKey(NutNames(j))) Then Me.Nutrients.Add(NutNames(j), 0.0)
            Next j
            Exit Sub
        End If

        FdID = Fd.ID

        For j = 0 To NutNames.Count - 1 Step 1
            n = NutNames(j)

            ' Matched case-sensitively against PropertyName, while the Select below compares
            ' upper-cased names.
            indx = FPANutrientsList.FindIndex(Function(x) x.PropertyName = n)

            If indx >= 0 Then lookupSource = FPANutrientsList(indx).Source Else lookupSource = ""

            If UCase(lookupSource) = "CLSFEED" Then
                Try
                    ' Late-bound read of the clsFeed property named n. A missing property or a
                    ' value that cannot convert to Single leaves 0.
                    v = CallByName(Fd, n, CallType.Get)
                Catch ex As Exception
                    v = 0.0
                End Try
            Else
                Select Case UCase(n)
                    Case "OPT_ME_CONC" : v = Cattle.Opt_ME_Conc(FdID)
                    Case "OPT_MP_CONC" : v = Cattle.Opt_MP_Conc(FdID)

                    Case "OPT_PER_RUP_DM" : v = Cattle.Opt_per_RUP_DM(FdID)
                    Case "OPT_PER_RUP_CP" : v = Cattle.Opt_per_RUP_CP(FdID)

                    Case "OPT_PER_RDP_DM" : v = Cattle.Opt_per_RDP_DM(FdID)
                    Case "OPT_PER_RDP_CP" : v = Cattle.Opt_per_RDP_CP(FdID)

                    ' The only model value scaled by 100, so 0.72 becomes 72.
                    Case "OPT_ATDN" : v = 100 * Cattle.Opt_aTDN(FdID)

                    Case "OPT_NEG_CONC" : v = Cattle.Opt_NEg_Conc(FdID)
                    Case "OPT_NEM_CONC" : v = Cattle.Opt_NEm_Conc(FdID)
                    Case "OPT_NEL_CONC" : v = Cattle.Opt_NEl_Conc(FdID)

                    Case "OPT_MET_CONC" : v = Cattle.Opt_MET_Conc(FdID)
                    Case "OPT_LYS_CONC" : v = Cattle.Opt_LYS_Conc(FdID)
                    Case "OPT_ARG_CONC" : v = Cattle.Opt_ARG_Conc(FdID)
                    Case "OPT_THR_CONC" : v = Cattle.Opt_THR_Conc(FdID)
                    Case "OPT_LEU_CONC" : v = Cattle.Opt_LEU_Conc(FdID)
                    Case "OPT_ILE_CONC" : v = Cattle.Opt_ILE_Conc(FdID)
                    Case "OPT_VAL_CONC" : v = Cattle.Opt_VAL_Conc(FdID)
                    Case "OPT_HIS_CONC" : v = Cattle.Opt_HIS_Conc(FdID)
                    Case "OPT_PHE_CONC" : v = Cattle.Opt_PHE_Conc(FdID)
                    Case "OPT_TRP_CONC" : v = Cattle.Opt_TRP_Conc(FdID)

                    Case "OPT_MP_FEED_CONC" : v = Cattle.Opt_MP_Feed_Conc(FdID)
                    Case "OPT_MP_BACT_CONC" : v = Cattle.Opt_MP_Bact_Conc(FdID)

                    Case "OPT_NH3_CONC" : v = Cattle.Opt_NH3_Conc(FdID)

                    Case "OPT_FERM_CHO_CONC" : v = Cattle.Opt_Ferm_CHO_Conc(FdID)
                    Case "OPT_FERM_FIBER_CONC" : v = Cattle.Opt_Ferm_Fiber_Conc(FdID)
                    Case "OPT_FERM_STARCH_CONC" : v = Cattle.Opt_Ferm_Starch_Conc(FdID)
                    Case "OPT_FERM_SUGAR_CONC" : v = Cattle.Opt_Ferm_Sugar_Conc(FdID)
                    Case "OPT_FERM_SOL_FIBER_CONC" : v = Cattle.Opt_Ferm_Sol_Fiber_Conc(FdID)

                    ' Names with no model mapping record 0.
                    Case Else : v = 0.0
                End Select
            End If

            ' Appends rather than sets, so NutValues lines up with NutNames only when it is empty
            ' on entry.
            Me.NutValues.Add(v)
            ' For a repeated name the dictionary keeps the first value, while NutValues gets one
            ' entry per name.
            If Not (Me.Nutrients.ContainsKey(n)) Then
                Me.Nutrients.Add(n, v)
            End If
            ' Values are deliberately NOT multiplied by working price: in many cases there is a runout cost that we dont want to include...
            '   ...for example, when measuring ME or other energies, and especially for a stored feed, the proper recording is the price/mcal or price/ton with all runout costs.
            ' The cost/mcal or cost/ton calculations should only be done by decision models (in our terminology: as a KPI or reportable value)
            '...which might use some other percentage than what is measured or referenced to in the Fd object.
        Next j 'n
    End Sub

    Private Sub BuildNutrientValuesDeltaDMAmt(ByVal Fd As Cattle_Class_Library.clsFeed,
                                             ByVal Cattle As Cattle_Class_Library.clsCattle, ByVal DMAmtToAdd As Single)
        ' This method sets up the routine needed to find the type of nutrient entry required and to set that specifically and individually for each nutrient.
        ' Designed to build the entire list of Registered Nutrients and their values
        ' USE ONLY to impute already present values, NOT generate new values.
        ' USE ONLY to compute new Total Amount values = Delta Amount = Feed DM Amt to be added (= DMAmtAdd)
        ' Assume (given that I have not encountered non-linearity (linear proportionality zero to 100% for any feed =
        ' DeltaAmount = DMFed= DMAmtAdd-0, with total dry matter fed of ration = 1, any possible feed inclusion = 0.01
        ' Deltavalue = Value as derived from RationNutValue/DMAmtToAdd; DMAmtToAdd = a  chosen value, often = 0.01.
        ' IF the Nutrient Derivation is exact, then the Feed Amount should not matter, within some reasonable range.
        Dim j As Integer = Nothing
        Dim n As String = ""
        Dim v As Single = 0
        Dim indx As Integer = Nothing
        Dim lookupSource As String = ""
        ' VB array bounds are upper indexes, so each array holds NutNames.Count + 1 slots and
        ' index j always fits.
        Dim NutValuesDMAmtMinus(NutNames.Count) As Single ' = nutrient total value Minus DelAmt
        Dim NutValuesDMAmtPlus(NutNames.Count) As Single ' = nutrient total value Plus DelAmt
        Dim NutDeltaValues(NutNames.Count) As Single
        Dim FdID As String = "" ' = FdID "The feed object Concatenation full feed ID
        Dim FdDMAmtfed As Single = 0 'feed DM Amt required to diminish it entirely
        Dim FdDMAmtfedPlusDMAmtToAdd As Single = 0
        Dim Form As String = "" ' Formulator of the ration recipe

        ' if the library of available nutrients has not been read into the FPA,
        'or if there are no currently selected nutrients,
        'or if the object of the cattle class has not been passed
        'or if the Feed object has not been passed
        'then set all nutrient values for all realized NutNames to 0.
        ' One way that this could happen is if the FPA is initiated without a scenario list box, but we would want all nutrient values to be set to zero if that happened.

        For j = 0 To NutNames.Count - 1 Step 1
            n = NutNames(j)

            indx = FPANutrientsList.FindIndex(Function(x) x.PropertyName = n)

            If indx >= 0 Then lookupSource = FPANutrientsList(indx).Source Else lookupSource = ""

            If UCase(lookupSource) = "CLSFEED" Then
                'do nothing here
            Else
                Select Case UCase(n)
                    ' Only ME_CONC, MP_CONC and CHO_B3_CONC have a ration total to difference.
                    ' Every other model-sourced name reads 0 here and so ends with a value of 0.
                    Case "ME_CONC" : NutValuesDMAmtMinus(j) = Cattle.MEng_Total_Supply
                    Case "MP_CONC" : NutValuesDMAmtMinus(j) = Cattle.MP_Total_Supply

                    Case "CHO_B3_CONC" : NutValuesDMAmtMinus(j) = Cattle.GIT.Total_CHO_B3_Intake

                    Case Else : NutValuesDMAmtMinus(j) = 0.0
                End Select
            End If
        Next j

        'find amt of the DM fed
        With Cattle.Ration
            FdID = Fd.ID
            ' Current dry-matter amount of this feed in the ration, keyed by the concatenated feed
            ' ID.
            FdDMAmtfed = .Get_Singleton_DMFed(FdID)
            ' For example, 2.50 already fed plus 0.01 gives 2.51.
            FdDMAmtfedPlusDMAmtToAdd = FdDMAmtfed + DMAmtToAdd
            Form = .Recipe.Formulator
            ' Raises this feed's dry-matter amount in the ration by DMAmtToAdd, so the model
            ' totals read next include the extra feed. The totals in NutValuesDMAmtMinus must
            ' already be read before this call. After the loop below, a second call with the two
            ' amounts swapped puts the feed back at its original amount.
            Cattle.Edit_Ration_Feed_DM_Amount(FdID, FdDMAmtfed, FdDMAmtfedPlusDMAmtToAdd, Form, True)
        End With

        For j = 0 To NutNames.Count - 1 Step 1
            n = NutNames(j)

            indx = FPANutrientsList.FindIndex(Function(x) x.PropertyName = n)

            If indx >= 0 Then lookupSource = FPANutrientsList(indx).Source Else lookupSource = ""

            If UCase(lookupSource) = "CLSFEED" Then
                'do nothing here
            Else
                Select Case UCase(n)
                    Case "ME_CONC" : NutValuesDMAmtPlus(j) = Cattle.MEng_Total_Supply
                    Case "MP_CONC" : NutValuesDMAmtPlus(j) = Cattle.MP_Total_Supply

                    Case "CHO_B3_CONC" : NutValuesDMAmtPlus(j) = Cattle.GIT.Total_CHO_B3_Intake

                    Case Else : NutValuesDMAmtPlus(j) = 0.0
                End Select
            End If
        Next j

        'compute the delta value
        For j = 0 To NutNames.Count - 1 Step 1
            n = NutNames(j)

            indx = FPANutrientsList.FindIndex(Function(x) x.PropertyName = n)

            If indx >= 0 Then lookupSource = FPANutrientsList(indx).Source Else lookupSource = ""

            If UCase(lookupSource) = "CLSFEED" Then
                Try
                    v = CallByName(Fd, n, CallType.Get)
                Catch ex As Exception
                    v = 0.0
                End Try
            Else
                ' A zero total on either side is treated as no reading and yields 0 rather than a
                ' difference.
                If NutValuesDMAmtMinus(j) = 0 OrElse NutValuesDMAmtPlus(j) = 0 Then
                    v = 0
                Else
                    If DMAmtToAdd <> 0 Then
                        ' Finite-difference rate per unit of added dry matter. For example, an ME
                        ' supply of 30.000 before and 30.028 after adding 0.01 gives (30.028 -
                        ' 30.000) / 0.01 = 2.8.
                        v = (NutValuesDMAmtPlus(j) - NutValuesDMAmtMinus(j)) / DMAmtToAdd
                    Else
                        v = 0
                    End If
                End If
            End If
            ' NutValues grows only when the name is new, so it stays in step with the dictionary
            ' rather than with NutNames.
            If Not (Me.Nutrients.ContainsKey(n)) Then
                Me.NutValues.Add(v)
                Me.Nutrients.Add(n, v)
            End If
            ' Values are deliberately NOT multiplied by working price: in many cases there is a runout cost that we dont want to include...
            '   ...for example, when measuring ME or other energies, and especially for a stored feed, the proper recording is the price/mcal or price/ton with all runout costs.
            ' The cost/mcal or cost/ton calculations should only be done by decision models (in our terminology: as a KPI or reportable value)
            '...which might use some other percentage than what is measured or referenced to in the Fd object.
        Next j 'n
        'now reset the feed DM AMt Fed to the original Fd DM amount
        Cattle.Edit_Ration_Feed_DM_Amount(FdID, FdDMAmtfedPlusDMAmtToAdd, FdDMAmtfed, Form, True)
    End Sub

    ''' <summary>
    ''' Leaves every field at its default, with empty nutrient collections.
    ''' </summary>
    Public Sub New()
        Me.Nutrients = New Dictionary(Of String, Single)
        Me.NutNames = New List(Of String)()
        Me.NutValues = New List(Of Single)()
    End Sub

    ' DO NOT GENERATE NUTRIENT VALUES: CLSFEED ONLY
    Public Sub New(ByVal Fd As Cattle_Class_Library.clsFeed, ByVal NutrientNames As List(Of String))
        ' Nutrient values come only from clsFeed properties read by name. With Fd Nothing every
        ' field stays at its default, the collections stay empty and ConstructionFailed stays
        ' False.
        Dim v As Single = 0
        Me.Nutrients = New Dictionary(Of String, Single)()
        Me.NutNames = New List(Of String)()
        Me.NutValues = New List(Of Single)()

        ' if the Feed object has not been passed
        ' then set all nutrient values for all realized NutNames to 0.
        ' One way that this could happen is if the FPA is initiated without a scenario list box, but we would want all nutrient values to be set to zero if that happened.

        If Not IsNothing(Fd) Then
            With Fd
                Me.Name = .Name
                Me.Source = .Source
                Me.SourceID = .SourceID
                Me.Mill_ID = .Mill_ID
                Me.FeedType = .FeedType
                Me.LastUpdateDate = .LastUpdateDate
                Me.LastEditedBy = .LastEditedBy
                Me.WorkingPrice = .WorkingPrice
                Me.Price_LastUpdateDate = .Price_LastUpdateDate
                Me.Purchased = .Purchased
                Me.OnFarm = .OnFarm
                Me.Available = .Available
                Me.Density = .Density
                Me.Notes = .Notes
                Me.DM = .DM
            End With

            If Not IsNothing(NutrientNames) AndAlso NutrientNames.Count > 0 Then
                For Each fi As String In NutrientNames
                    ' Empty and repeated names are dropped.
                    If fi <> "" AndAlso Not Me.NutNames.Contains(fi) Then Me.NutNames.Add(fi)
                Next

                If Me.NutNames.Count > 0 Then
                    For Each FeedInfoName As String In Me.NutNames
                        ' The first occurrence of a name decides its value.
                        If Not (Me.Nutrients.ContainsKey(FeedInfoName)) Then
                            Try
                                v = CallByName(Fd, FeedInfoName, CallType.Get)
                                Me.NutValues.Add(v)
                                Me.Nutrients.Add(FeedInfoName, v)
                            Catch ex As Exception
                                Me.NutValues.Add(0.0)
                                Me.Nutrients.Add(FeedInfoName, 0.0)
                            End Try
                        End If
                    Next  ' FeedInfoName
                End If ' Count > 0
            End If ' Nothing
        End If ' Nothing
    End Sub

    ' DO NOT GENERATE ORAL NUTRIENT VALUES: ONLY THE ANIMAL RATION NUTRIENT VALUES WHICH ARE NOVEL
    Public Sub New(ByVal Fd As Cattle_Class_Library.clsFeed, ByVal NutrientNames As List(Of String),
                   ByVal NutrientValues As List(Of Single))
        Dim nt As String = ""
        Dim v As Single = 0
        ' useNutValues becomes True only when NutrientValues has the same count as NutrientNames.
        ' A Nothing list means every value is read from Fd by name. A count mismatch adds no
        ' nutrients and sets no flag.
        Dim useNutValues As Boolean = False

        Me.Nutrients = New Dictionary(Of String, Single)()
        Me.NutNames = New List(Of String)()
        Me.NutValues = New List(Of Single)()

        ' if the Feed object has not been passed
        ' then set all nutrient values for all realized NutNames to 0.
        ' One way this could happen is if the FPA is initiated without a scenario list box,
        '      but we would want all nutrient values to be set to zero if that happened.

        If Not IsNothing(Fd) Then
            With Fd
                Me.Name = .Name
                Me.Source = .Source
                Me.SourceID = .SourceID
                Me.Mill_ID = .Mill_ID
                Me.FeedType = .FeedType
                Me.LastUpdateDate = .LastUpdateDate
                Me.LastEditedBy = .LastEditedBy
                Me.WorkingPrice = .WorkingPrice
                Me.Price_LastUpdateDate = .Price_LastUpdateDate
                Me.Purchased = .Purchased
                Me.OnFarm = .OnFarm
                Me.Available = .Available
                Me.Density = .Density
                Me.Notes = .Notes
                Me.DM = .DM
            End With

            ' Note that if the nutrient values are ALREADY PASSED/BUILT:
            ' The the calling procedure should supply both the nutrient NAMES list and the compatible Values list
            '    AND should make a special call to register the Nutrient list as part of the FPANutrients list of values.

            ' the passed lists should be compatible:  If not, the user is warned in the calling procedure.

            If Not IsNothing(NutrientNames) AndAlso NutrientNames.Count > 0 Then
                ' note that in the calling procedure, an error message should appear if the counts of the list of values is not the same as the nutNames names list.
                If IsNothing(NutrientValues) OrElse NutrientValues.Count = NutrientNames.Count Then
                    'Then can proceed.

                    If Not IsNothing(NutrientValues) AndAlso NutrientValues.Count > 0 Then
                        useNutValues = True
                    Else : useNutValues = False
                    End If

                    For i As Integer = 0 To NutrientNames.Count - 1
                        nt = NutrientNames(i)

                        If nt <> "" AndAlso Not (Me.Nutrients.ContainsKey(nt)) Then
                            Try
                                If useNutValues Then
                                    ' Values are taken by position i, so a skipped empty or
                                    ' repeated name also drops its paired value.
                                    v = NutrientValues(i)
                                Else
                                    v = CallByName(Fd, nt, CallType.Get)
                                End If

                                ' All three collections grow together here, so positions stay
                                ' aligned even with repeated names.
                                Me.NutNames.Add(nt)
                                Me.NutValues.Add(v)
                                Me.Nutrients.Add(nt, v)
                            Catch ex As Exception
                                ' A failed read or conversion still registers the name, with 0.
                                Me.NutNames.Add(nt)
                                Me.NutValues.Add(0.0)
                                Me.Nutrients.Add(nt, 0.0)
                            End Try
                        End If
                    Next i
                End If
            End If
        End If '  Nothing
    End Sub


    Public Sub New(ByVal Fd As Cattle_Class_Library.clsFeed, ByVal NutrientNames As List(Of String),
                   ByVal Cattle As Cattle_Class_Library.clsCattle, ByVal DMAmtToAdd As Single)

        Me.Nutrients = New Dictionary(Of String, Single)()
        Me.NutNames = New List(Of String)()
        Me.NutValues = New List(Of Single)()

        If DMAmtToAdd = 0 Then DMAmtToAdd = 0.01 ' default value of 0.01 denotes a small (under-one) value added to the ration by total dry matter.
        'At 0.01 the degree of nonlinearity due to the multiplication effect of salt and chlor will be least.

        ' if the Cattle object has not been passed, 
        'or if the Feed object has not been passed, 
        ' or the nutrient name collection has not been passed,
        'or the nutrient name collection has zero count
        'then the construction is marked as failed.

        If IsNothing(Cattle) OrElse IsNothing(Fd) OrElse IsNothing(NutrientNames) OrElse NutrientNames.Count <= 0 Then
            ' Feed fields stay at their defaults when construction fails here.
            Me.ConstructionFailed = True
        Else
            ' build the Oral Value:

            With Fd
                Me.Name = .Name
                Me.Source = .Source
                Me.SourceID = .SourceID
                Me.Mill_ID = .Mill_ID
                Me.FeedType = .FeedType
                Me.LastUpdateDate = .LastUpdateDate
                Me.LastEditedBy = .LastEditedBy
                Me.WorkingPrice = .WorkingPrice
                Me.Price_LastUpdateDate = .Price_LastUpdateDate
                Me.Purchased = .Purchased
                Me.OnFarm = .OnFarm
                Me.Available = .Available
                Me.Density = .Density
                Me.Notes = .Notes
                Me.DM = .DM
            End With  ' Fd

            For Each NutName As String In NutrientNames
                If NutName <> "" Then Me.NutNames.Add(NutName)
            Next

            If IsNothing(Me.NutNames) OrElse NutNames.Count <= 0 Then
                ' Reached when every name in NutrientNames is empty.
                Me.ConstructionFailed = True
            Else
                ' NutValues is still empty here, so the values BuildNutrientValues appends line up
                ' with NutNames by position.
                BuildNutrientValues(Fd, Cattle)
            End If
        End If
    End Sub
End Class 'clsFPAFeed
