Module mod_LinearOptimizer_w_Parametrics
    ''' <summary>
    ''' Sweeps PC1, and PC2 when it has a Name, across their ranges and runs the optimizer once per
    ''' point. Returns one evaluated cattle per optimal point, in sweep order. optC, optRecipe and
    ''' the other ByRef outputs are left holding the last run.
    ''' </summary>
    Public Function Run_Linear_Optimizer_w_Parametrics(ByRef Parametrics_Form As frmParametrics, ByVal orgC As Cattle_Class_Library.clsCattle, ByRef optC As Cattle_Class_Library.clsCattle, ByRef optRecipe As Cattle_Class_Library.clsRecipe, ByVal FCs As List(Of linFC), ByVal NCs As List(Of linNC), ByVal NumIterations As Integer, ByRef optDMamts As List(Of Single), ByRef ObjFrom As List(Of Single), ByRef ObjTill As List(Of Single), ByRef ObjFromVal As List(Of Single), ByRef ObjTillVal As List(Of Single), ByRef Duals As List(Of Single), ByRef DualsFrom As List(Of Single), ByRef DualsTill As List(Of Single), ByRef optTotalDMFed As Single, ByVal PC1 As Parametric_Constraint, ByVal PC2 As Parametric_Constraint) As List(Of Cattle_Class_Library.clsCattle)

        Dim [paramArray] As New ArrayList()
        Dim c As Integer
        Dim i, j As Single

        'First, build the OptCattle (should this be moved elsewhere so it's not just a re-build of the same OptC with Parameters) 
        'Then, set the values for each of the values in the Parameter variables
        Dim vNames As New List(Of String)
        Dim vPrices As New List(Of Single)
        Dim vMins As New List(Of Single)
        Dim vMaxs As New List(Of Single)
        Static Default_Param_Val As Single = -1

        'make the new FC and NC lists
        GetSelectedFeeds(optC, FCs)

        ' An index stays -1 when the name matches no selected feed or nutrient, and it is passed
        ' on as -1.
        Dim PC1_Ind As Integer = -1
        Dim PC2_Ind As Integer = -1

        Dim tempOptCs As New List(Of Cattle_Class_Library.clsCattle)

        Dim temp_optC_ObjFrom As New List(Of Single)
        Dim temp_optC_ObjTill As New List(Of Single)
        Dim temp_optC_ObjFromVal As New List(Of Single)
        Dim temp_optC_ObjTillVal As New List(Of Single)

        If FCs.Count > 0 Then
            For c = 0 To FCs.Count - 1
                If FCs(c).Selected = True Then
                    vNames.Add(FCs(c).FeedID)
                    vPrices.Add(orgC.Ration.WorkingPrice(FCs(c).FeedID))
                    vMins.Add(FCs(c).Min)
                    vMaxs.Add(FCs(c).Max)

                    If PC1.Is_FC Then
                        ' PC1_Ind is the position in FCs itself, counting unselected feeds, not
                        ' the position in vNames. Only a selected feed can match, and if a name
                        ' repeats, the last match wins.
                        If PC1.Name = FCs(c).FeedID Then PC1_Ind = c
                    End If
                    If Not IsNothing(PC2.Name) Then
                        If PC2.Is_FC Then
                            If PC2.Name = FCs(c).FeedID Then PC2_Ind = c
                        End If
                    End If
                End If
            Next
        End If
        ' The nutrient search ignores any selection flag and matches on exact name. It overwrites
        ' an index already set from the feed search only when Is_FC is False.
        If NCs.Count > 0 Then
            For c = 0 To NCs.Count - 1
                If PC1.Is_FC = False Then
                    If PC1.Name = NCs(c).Name Then PC1_Ind = c
                End If
                If Not IsNothing(PC2.Name) Then
                    If PC2.Is_FC = False Then
                        If PC2.Name = NCs(c).Name Then PC2_Ind = c
                    End If
                End If
            Next
        End If
        'run the primary constraint from Min --> Max
        If Not IsNothing(PC2.Name) Then
            ' The counter is a Single that adds Increment on every pass, so Max is run only if the
            ' accumulated sum lands at or below it. Increment must not be zero, and with Min above
            ' Max and a positive step nothing runs and an empty list is returned.
            For i = PC1.Min To PC1.Max Step PC1.Increment
                For j = PC2.Min To PC2.Max Step PC2.Increment
                    ' The sweep runs on the UI thread, so DoEvents is what lets the form handle
                    ' the stop request and repaint between runs.
                    Application.DoEvents()
                    ' Cancelling returns Nothing and discards every result gathered so far, so
                    ' callers must tell Nothing apart from an empty list.
                    If Parametrics_Form.Stop_Flag Then
                        'cancel
                        Return Nothing
                    Else
                        '--- First, reset the OptC and OptRecipe, then rerun the grower
                        optC = Nothing
                        optRecipe = Nothing

                        'Make new OptCattle
                        optC = New Cattle_Class_Library.clsCattle(orgC, orgC.Name & " - " & RM.GetString("Optimized"), False)
                        optC.Evaluate()
                        ' The ByRef outputs get new lists on every point, so afterwards the caller
                        ' holds the lists of the last point tried, even if that point was not
                        ' optimal.
                        optDMamts = New List(Of Single)
                        ObjFrom = New List(Of Single)
                        ObjTill = New List(Of Single)
                        ObjFromVal = New List(Of Single)
                        ObjTillVal = New List(Of Single)
                        Duals = New List(Of Single)
                        DualsFrom = New List(Of Single)
                        DualsTill = New List(Of Single)

                        ' Only an exact "OPTIMAL SOLUTION FOUND" keeps the point; any other status
                        ' drops it without notice. Both the two-constraint and the one-constraint
                        ' sweeps call Run_Linear_Optimizer. The iteration count comes from
                        ' My.Settings, not from NumIterations.
                        If Run_Linear_Optimizer(orgC, optC, optRecipe, FCs, NCs, My.Settings.Opt_Num_Iterations, optDMamts, ObjFrom,
                                               ObjTill, ObjFromVal, ObjTillVal, Duals, DualsFrom, DualsTill,
                                               optTotalDMFed, PC1, i, PC1_Ind, PC2, j, PC2_Ind) = "OPTIMAL SOLUTION FOUND" Then
                            tempOptCs.Add(optC)
                            ' Progress counts only optimal points, so it can end below the number
                            ' of points tried.
                            Parametrics_Form.Increment_Progress()
                        End If
                    End If
                Next
            Next
        Else
            For i = PC1.Min To PC1.Max Step PC1.Increment
                Application.DoEvents()

                If Parametrics_Form.Stop_Flag Then
                    'cancel
                    Return Nothing
                Else
                    '--- First, reset the OptC and OptRecipe, then rerun the grower
                    optC = Nothing
                    optRecipe = Nothing

                    'Make new OptCattle
                    optC = New Cattle_Class_Library.clsCattle(orgC, orgC.Name & " - " & RM.GetString("Optimized"), False)
                    optC.Evaluate()
                    optDMamts = New List(Of Single)
                    ObjFrom = New List(Of Single)
                    ObjTill = New List(Of Single)
                    ObjFromVal = New List(Of Single)
                    ObjTillVal = New List(Of Single)
                    Duals = New List(Of Single)
                    DualsFrom = New List(Of Single)
                    DualsTill = New List(Of Single)

                    If Run_Linear_Optimizer(orgC, optC, optRecipe, FCs, NCs, My.Settings.Opt_Num_Iterations, optDMamts, ObjFrom,
                                               ObjTill, ObjFromVal, ObjTillVal, Duals, DualsFrom, DualsTill,
                                               optTotalDMFed, PC1, i, PC1_Ind, Nothing, -1, -1) = "OPTIMAL SOLUTION FOUND" Then
                        tempOptCs.Add(optC)
                        Parametrics_Form.Increment_Progress()
                    End If
                End If

            Next
        End If
        'Return the tempOptCs
        Return tempOptCs
    End Function
    ''' <summary>
    ''' Returns the appropriate requirment/value based on the min/max value entered for the target. 
    ''' Typically requires an input from 0 --> 100 (representing a percentage used to comput the proper nutrient limit)
    ''' </summary>
    ''' <param name="curNC">The NC that represents the target nutrient that a percentage value is being calculated for.</param>
    ''' <param name="newMinMaxVal">A percentage value representing the target nutrient requirment as a %DM FWIW.</param>
    ''' <param name="DMI_Min">The min DMI of the optC to calculate which is used in the equation for ME</param>
    ''' <param name="DMI_Max">The Max DMI of the optC to calculate which is used in the equation for ME</param>
    ''' <returns>a linNC that can be added into the NCs list for the optimization procedure.</returns>
    ''' <remarks></remarks>
    Public Function Get_Parametric_NC(ByVal curNC As linNC, ByVal newMinMaxVal As Single, ByVal DMI_Min As Single, ByVal DMI_Max As Single) As linNC
        'This is specifically for nutrient constraints. 
        'Function handles getting the correct requirement value
        Dim Use_Min_Max_AsIs As Boolean = False
        Dim IsPercentage As Boolean = True
        Dim minval, maxval As Single

        ' This first Select only sets the two flags. Names in the last list, and names not listed,
        ' keep Use_Min_Max_AsIs False and fall through to the as-is branch below.
        Select Case curNC.Name
            Case "NFC", "peNDF", "Lactic", "Sugar", "Starch", "Sol. Fiber", "EE", "NDF (%DM)",
                 "ADF (%DM)", "CP (%)", "Forage (%DM)", "ForageNDF (%NDF)",
                 "Org_Zn (%Zn)", "Org_Se (%Se)", "Org_Co (%Co)", "Org_Mn (%Mn)",
                 "Org_Cu (%Cu)", "Org_Chromium (%Chromium)", "Ferm. CHO (%DM)", "Ferm. Fiber (%DM)",
                 "Ferm. Starch (%DM)", "Ferm. Sugar (%DM)", "Ferm. Sol. Fiber (%DM)"
                Use_Min_Max_AsIs = True
            Case "Fe (ppm)", "Zn (ppm)", "Co (ppm)", "I (ppm)", "Mn (ppm)", "Se (ppm)", "Cu (ppm)",
                "Vit-A", "Vit-D", "Vit-E", "DCAD1 (meq/kg)", "DCAD2 (meq/kg)"
                Use_Min_Max_AsIs = True
                IsPercentage = False
            Case "Monensin (mg/day)", "NEl_3X", "Ca (g)", "P (g)",
                 "K (g)", "Mg (g)", "S (g)", "Na (g)", "Cl (g)", "Fe (mg)", "Zn (mg)", "Co (mg)", "I (mg)", "Mn (mg)", "Se (mg)", "Cu (mg)",
                 "Vit-A (KIU)", "Vit-D (KIU)", "Vit-E (IU)", "MET (g)", "LYS (g)", "ARG (g)", "THR (g)", "LEU (g)", "ILE (g)", "VAL (g)",
                 "HIS (g)", "PHE (g)", "TRP (g)", "MP Supply (g)"
        End Select

        'Check to see how the newMinMaxVal should be set: (is it a % of DM? % NFC? Does it overwrite the perMin or perMax value? Is the min/max as-is True/False?
        Select Case curNC.Name
            ' DMI is pinned to newMinMaxVal for both bounds, with -1 for the absolute limits.
            Case "DMI"
                minval = newMinMaxVal
                maxval = newMinMaxVal
                Return New_linNC(curNC.Name, newMinMaxVal, newMinMaxVal, curNC.Base, curNC.UseBase, -1, -1)

            Case "DM (%)"
                ' With a newMinMaxVal of 0 the division gives Infinity for both bounds rather than
                ' an error, because Single division does not throw. Note that minval is built from
                ' DMI_Min and maxval from DMI_Max.
                minval = DMI_Min / (newMinMaxVal / 100)
                maxval = DMI_Max / (newMinMaxVal / 100)
                Return New_linNC(curNC.Name, newMinMaxVal, newMinMaxVal, -999, False, minval, maxval)

            Case "Ca (%DM)", "P (%DM)", "K (%DM)", "Mg (%DM)", "S (%DM)", "Na (%DM)", "Cl (%DM)"
                ' Percent of DM times DMI is scaled by 1000. For example, 0.8 with DMI_Min 20
                ' gives minval 0.008 * 20 * 1000 = 160.
                minval = ((newMinMaxVal) / 100) * DMI_Min * 1000
                maxval = ((newMinMaxVal) / 100) * DMI_Max * 1000
                Return New_linNC(curNC.Name, newMinMaxVal, newMinMaxVal, -999, False, minval, maxval)

            Case Else
                If Use_Min_Max_AsIs = True Then
                    If IsPercentage = True Then
                        ' Percent of DMI, for example 30 with DMI 20 to 25 gives minval 6 and
                        ' maxval 7.5.
                        minval = ((newMinMaxVal) / 100) * DMI_Min
                        maxval = ((newMinMaxVal) / 100) * DMI_Max
                    Else
                        ' Concentration values are multiplied by DMI directly, for example 50 with
                        ' DMI_Min 20 gives minval 1000.
                        minval = newMinMaxVal * DMI_Min
                        maxval = newMinMaxVal * DMI_Max
                    End If
                    ' The NC keeps its own perMin and perMax and gets UseBase False, so
                    ' newMinMaxVal reaches it only through minval and maxval.
                    Return New_linNC(curNC.Name, curNC.perMin, curNC.perMax, curNC.Base, False, minval, maxval)
                Else
                    ' Unlisted names and the per-day or per-gram names take the value unchanged as
                    ' both bounds.
                    minval = newMinMaxVal
                    maxval = newMinMaxVal
                    Return New_linNC(curNC.Name, newMinMaxVal, newMinMaxVal, curNC.Base, curNC.UseBase, -1, -1)
                End If
        End Select
    End Function

    'Before the Supp_Add comes in
    Public Function Run_Linear_Optimizer_w_Parametrics_OLD(ByRef Parametrics_Form As frmParametrics, ByVal orgC As Cattle_Class_Library.clsCattle, ByRef optC As Cattle_Class_Library.clsCattle, ByRef optRecipe As Cattle_Class_Library.clsRecipe, ByVal FCs As List(Of linFC), ByVal NCs As List(Of linNC), ByVal NumIterations As Integer, ByRef optDMamts As List(Of Single), ByRef ObjFrom As List(Of Single), ByRef ObjTill As List(Of Single), ByRef ObjFromVal As List(Of Single), ByRef ObjTillVal As List(Of Single), ByRef Duals As List(Of Single), ByRef DualsFrom As List(Of Single), ByRef DualsTill As List(Of Single), ByRef optTotalDMFed As Single, ByVal PC1 As Parametric_Constraint, ByVal PC2 As Parametric_Constraint) As List(Of Cattle_Class_Library.clsCattle)

        Dim [paramArray] As New ArrayList()
        Dim c As Integer
        Dim i, j As Single

        'First, build the OptCattle (should this be moved elsewhere so it's not just a re-build of the same OptC with Parameters) 
        'Then, set the values for each of the values in the Parameter variables
        Dim vNames As New List(Of String)
        Dim vPrices As New List(Of Single)
        Dim vMins As New List(Of Single)
        Dim vMaxs As New List(Of Single)
        Static Default_Param_Val As Single = -1

        'make the new FC and NC lists
        GetSelectedFeeds(optC, FCs)

        Dim PC1_Ind As Integer = -1
        Dim PC2_Ind As Integer = -1

        Dim tempOptCs As New List(Of Cattle_Class_Library.clsCattle)

        Dim temp_optC_ObjFrom As New List(Of Single)
        Dim temp_optC_ObjTill As New List(Of Single)
        Dim temp_optC_ObjFromVal As New List(Of Single)
        Dim temp_optC_ObjTillVal As New List(Of Single)

        If FCs.Count > 0 Then
            For c = 0 To FCs.Count - 1
                If FCs(c).Selected = True Then
                    vNames.Add(FCs(c).FeedID)
                    vPrices.Add(orgC.Ration.WorkingPrice(FCs(c).FeedID))
                    vMins.Add(FCs(c).Min)
                    vMaxs.Add(FCs(c).Max)

                    If PC1.Is_FC Then
                        ' As in the newer version, the index is the position in FCs, counting
                        ' unselected feeds.
                        If PC1.Name = FCs(c).FeedID Then PC1_Ind = c
                    End If
                    If Not IsNothing(PC2.Name) Then
                        If PC2.Is_FC Then
                            If PC2.Name = FCs(c).FeedID Then PC2_Ind = c
                        End If
                    End If
                End If
            Next
        End If
        If NCs.Count > 0 Then
            For c = 0 To NCs.Count - 1
                If PC1.Is_FC = False Then
                    If PC1.Name = NCs(c).Name Then PC1_Ind = c
                End If
                If Not IsNothing(PC2.Name) Then
                    If PC2.Is_FC = False Then
                        If PC2.Name = NCs(c).Name Then PC2_Ind = c
                    End If
                End If
            Next
        End If
        'run the primary constraint from Min --> Max
        If Not IsNothing(PC2.Name) Then
            For i = PC1.Min To PC1.Max Step PC1.Increment
                For j = PC2.Min To PC2.Max Step PC2.Increment
                    Application.DoEvents()
                    ' Cancelling returns Nothing and drops all results gathered so far.
                    If Parametrics_Form.Stop_Flag Then
                        'cancel
                        Return Nothing
                    Else
                        '--- First, reset the OptC and OptRecipe, then rerun the grower
                        optC = Nothing
                        optRecipe = Nothing

                        'Make new OptCattle
                        optC = New Cattle_Class_Library.clsCattle(orgC, orgC.Name & " - " & RM.GetString("Optimized"), False)
                        optC.Evaluate()
                        optDMamts = New List(Of Single)
                        ObjFrom = New List(Of Single)
                        ObjTill = New List(Of Single)
                        ObjFromVal = New List(Of Single)
                        ObjTillVal = New List(Of Single)
                        Duals = New List(Of Single)
                        DualsFrom = New List(Of Single)
                        DualsTill = New List(Of Single)

                        ' As in the newer version, both sweeps here call Run_Linear_Optimizer.
                        If Run_Linear_Optimizer(orgC, optC, optRecipe, FCs, NCs, My.Settings.Opt_Num_Iterations, optDMamts, ObjFrom,
                                               ObjTill, ObjFromVal, ObjTillVal, Duals, DualsFrom, DualsTill,
                                               optTotalDMFed, PC1, i, PC1_Ind, PC2, j, PC2_Ind) = "OPTIMAL SOLUTION FOUND" Then
                            tempOptCs.Add(optC)
                            Parametrics_Form.Increment_Progress()
                        End If
                    End If
                Next
            Next
        Else
            For i = PC1.Min To PC1.Max Step PC1.Increment
                Application.DoEvents()
                If Parametrics_Form.Stop_Flag Then
                    'cancel
                    Return Nothing
                Else
                    '--- First, reset the OptC and OptRecipe, then rerun the grower
                    optC = Nothing
                    optRecipe = Nothing

                    'Make new OptCattle
                    optC = New Cattle_Class_Library.clsCattle(orgC, orgC.Name & " - " & RM.GetString("Optimized"), False)
                    optC.Evaluate()
                    optDMamts = New List(Of Single)
                    ObjFrom = New List(Of Single)
                    ObjTill = New List(Of Single)
                    ObjFromVal = New List(Of Single)
                    ObjTillVal = New List(Of Single)
                    Duals = New List(Of Single)
                    DualsFrom = New List(Of Single)
                    DualsTill = New List(Of Single)

                    If Run_Linear_Optimizer(orgC, optC, optRecipe, FCs, NCs, My.Settings.Opt_Num_Iterations, optDMamts, ObjFrom,
                                               ObjTill, ObjFromVal, ObjTillVal, Duals, DualsFrom, DualsTill,
                                               optTotalDMFed, PC1, i, PC1_Ind, Nothing, -1, -1) = "OPTIMAL SOLUTION FOUND" Then
                        tempOptCs.Add(optC)
                        Parametrics_Form.Increment_Progress()
                    End If
                End If

            Next
        End If
        'Return the tempOptCs
        Return tempOptCs
    End Function
End Module
