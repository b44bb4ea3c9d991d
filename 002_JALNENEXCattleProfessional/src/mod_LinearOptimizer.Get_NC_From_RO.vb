' Converts one ration output constraint for an animal into a linNC object built by New_linNC, and
' reports through Increment_Factor how far one percentage unit of that output moves in absolute
' terms. It first finds the dry matter intake from the first DMI recipe output that is in
' optimisation, falling back to C.PredDMI. It then picks a scaling base for the output by name:
' the intake for %DM and ppm outputs, a requirement or supply total for %Rqd and %MP outputs, or 1
' for absolute gram, mg and IU outputs. The intake-based outputs come back with absolute min and
' max bounds, and the others come back with the base value.
Imports JALNENEX.cDairy
Imports System.Math
Imports JALNENEX.mod_DietCalcOptimize_Cls
Imports MathNet.Numerics.LinearAlgebra
Imports JALNENEX.clsFileLogger
Imports System.Threading.Thread
Imports JALNENEX.cSF
Imports JALNENEX.cTAC

Partial Module mod_LinearOptimizer


    ''' <summary>
    ''' Increment_Factor is always overwritten, so any value the caller passes in is ignored.
    ''' Several paths reach End Function without a Return, and there the result is Nothing:
    ''' "LYS:MET", an output the first Select does not list, and a negative requirement value.
    ''' </summary>
    Public Function Get_NC_From_RO(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByVal RO As JALNENEX.Cattle_Class_Library.RationOutput, ByRef Increment_Factor As Single) As linNC

        Dim mOutput As String = ""
        ' -999 marks that no DMI row was found. Later code tests for this exact value before using
        ' C.PredDMI instead.
        Dim mMinVal As Single = -999
        Dim mMaxVal As Single = -999
        ' dmi stays 0 when C has no recipe outputs, because the fallback below sits inside the
        ' Count check.
        Dim dmi As Single = 0F

        'Based on the * Reg output and h Ingredient bounds
        Increment_Factor = 1
        If C.RecipeOutputs.Count > 0 Then
            For ri = 0 To C.RecipeOutputs.Count - 1
                ' Only the first DMI row with InOpt set is used. A DMI row that is out of
                ' optimisation is skipped.
                If C.RecipeOutputs(ri).Output = "DMI" AndAlso C.RecipeOutputs(ri).InOpt = True Then
                    mOutput = "DMI"
                    mMinVal = C.RecipeOutputs(ri).MinVal
                    mMaxVal = C.RecipeOutputs(ri).MaxVal
                    ' The intake is the midpoint of the DMI bounds, e.g. 22 and 24 give 23.
                    dmi = (mMinVal + mMaxVal) / 2
                    Exit For
                End If
            Next
            ' This catches both a missing DMI row and bounds that sum to zero.
            If dmi = 0 Then
                dmi = C.PredDMI
            End If
            If RO.Output = "DMI" Then
                ' When no DMI row was found, this passes an empty name and -999 bounds through
                ' unchanged.
                Return New_linNC(mOutput, mMinVal, mMaxVal, dmi, False, -1, -1)
            End If
        End If

        ' Value is the base that the output's percentage is taken of. Outputs not listed below
        ' keep -999 and later end without a result.
        Dim Value As Double = -999
        ' Multiply is passed to New_linNC as is. It is False for absolute amounts and True for
        ' most other outputs.
        Dim Multiply As Boolean = True
        ' LowVal True means the bounds are percentages and are divided by 100. False means
        ' ppm-style bounds that multiply the intake directly.
        Dim LowVal As Boolean = True
        Select Case RO.Output
            Case "NFC", "peNDF", "Lactic", "Sugar", "Starch", "Sol. Fiber", "EE", "NDF (%DM)", "ADF (%DM)", "CP (%)", "Forage (%DM)", "Ca (%DM)", "P (%DM)", "K (%DM)", "Mg (%DM)", "S (%DM)", "Na (%DM)",
                 "Cl (%DM)", "ForageNDF (%NDF)", "Org_Zn (%Zn)", "Org_Se (%Se)", "Org_Co (%Co)", "Org_Mn (%Mn)", "Org_Cu (%Cu)", "Org_Chromium (%Chromium)",
                "Ferm. CHO (%DM)", "Ferm. Fiber (%DM)", "Ferm. Starch (%DM)", "Ferm. Sugar (%DM)", "Ferm. Sol. Fiber (%DM)", "RUP (%DM)", "Forage NDF (%DM)", "Lignin (%DM)",
                 "uNDF (%DM)", "Ca Added (%DM)", "P Added (%DM)", "K Added (%DM)", "Mg Added (%DM)", "S Added (%DM)", "Na Added (%DM)", "Cl Added (%DM)", "TFA (%DM)"
                Value = dmi
            Case "SP"
                Value = C.GIT.Total_CP_Intake
            Case "SP (%CP)"
                ' SP and SP (%CP) both scale against total crude protein intake.
                Value = C.GIT.Total_CP_Intake
            Case "ForageNDF (%BW)"
                ' Forage NDF as %BW uses C.FBW as its base instead of intake.
                Value = C.FBW
            Case "Fe (ppm)", "Zn (ppm)", "Co (ppm)", "I (ppm)", "Mn (ppm)", "Se (ppm)", "Cu (ppm)", "Vit-A", "Vit-D", "Vit-E", "DCAD1 (meq/kg)", "DCAD2 (meq/kg)", "Monensin (ppm)",
                "Fe Added (ppm)", "Zn Added (ppm)", "Co Added (ppm)", "I Added (ppm)", "Mn Added (ppm)", "Se Added (ppm)", "Cu Added (ppm)"
                ' These outputs still scale with intake, but their bounds are not divided by 100.
                Value = dmi
                LowVal = False

            ' Daily amounts use 1 as the base, so their bounds need no conversion.
            Case "Monensin (mg/day)"
                Value = 1
                Multiply = False
            Case "NEl_3X"
                Value = 1
                Multiply = False
            Case "Ca (g)", "P (g)", "K (g)", "Mg (g)", "S (g)", "Na (g)",
                 "Cl (g)", "Fe (mg)", "Zn (mg)", "Co (mg)", "I (mg)", "Mn (mg)", "Se (mg)", "Cu (mg)", "Vit-A (KIU)", "Vit-D (KIU)", "Vit-E (IU)",
                "Ca Added (g)", "P Added (g)", "K Added (g)", "Mg Added (g)", "S Added (g)", "Na Added (g)",
                 "Cl Added (g)", "Fe Added (mg)", "Zn Added (mg)", "Co Added (mg)", "I Added (mg)", "Mn Added (mg)", "Se Added (mg)", "Cu Added (mg)", "Vit-A Added (KIU)", "Vit-D Added (KIU)", "Vit-E Added (IU)"
                Value = 1
                Multiply = False
            Case "MET (g)", "LYS (g)", "ARG (g)", "THR (g)", "LEU (g)", "ILE (g)", "VAL (g)", "HIS (g)", "PHE (g)", "TRP (g)", "MP Supply (g)",
                "C12:0 Intake (g)", "C14:0 Intake (g)", "C16:0 Intake (g)", "C16:1 Intake (g)", "C18:0 Intake (g)", "C18:1 Trans Intake (g)", "C18:1 Cis Intake (g)", "C18:2 Intake (g)", "C18:3 Intake (g)", "C18:4 Intake (g)", "IntTFA Intake (g)", "LCFA Intake (g)", "RUFAL Intake (g)",
                "CHO-C (g)"
                Value = 1
                Multiply = False
            Case "ME"
                Value = C.MEng_Total_Req
            Case "MP"
                Value = C.MP_Total_Req
            Case "Rumen NH3"
                Value = C.GIT.Rumen.NH3_Required
            Case "MET (%Rqd)"
                ' AA_MP_Req is read by position, in the order MET, LYS, ARG, THR, LEU, ILE, VAL,
                ' HIS, PHE, TRP.
                Value = C.AA_MP_Req(0)
            Case "LYS (%Rqd)"
                Value = C.AA_MP_Req(1)
            Case "ARG (%Rqd)"
                Value = C.AA_MP_Req(2)
            Case "THR (%Rqd)"
                Value = C.AA_MP_Req(3)
            Case "LEU (%Rqd)"
                Value = C.AA_MP_Req(4)
            Case "ILE (%Rqd)"
                Value = C.AA_MP_Req(5)
            Case "VAL (%Rqd)"
                Value = C.AA_MP_Req(6)
            Case "HIS (%Rqd)"
                Value = C.AA_MP_Req(7)
            Case "PHE (%Rqd)"
                Value = C.AA_MP_Req(8)
            Case "TRP (%Rqd)"
                Value = C.AA_MP_Req(9)
            Case "MET (%MP)"
                ' Every %MP amino acid shares the same base, the total MP supply.
                Value = C.MP_Total_Supply
            Case "LYS (%MP)"
                Value = C.MP_Total_Supply
            Case "ARG (%MP)"
                Value = C.MP_Total_Supply
            Case "THR (%MP)"
                Value = C.MP_Total_Supply
            Case "LEU (%MP)"
                Value = C.MP_Total_Supply
            Case "ILE (%MP)"
                Value = C.MP_Total_Supply
            Case "VAL (%MP)"
                Value = C.MP_Total_Supply
            Case "HIS (%MP)"
                Value = C.MP_Total_Supply
            Case "PHE (%MP)"
                Value = C.MP_Total_Supply
            Case "TRP (%MP)"
                Value = C.MP_Total_Supply
            Case "Ca (%Rqd)"
                Value = C.Total_Ca_Req
            Case "P (%Rqd)"
                Value = C.Total_P_Req
            Case "K (%Rqd)"
                Value = C.Total_K_Req
            Case "Mg (%Rqd)"
                Value = C.Total_Mg_Req
            Case "S (%Rqd)"
                Value = C.Total_S_Req
            Case "Na (%Rqd)"
                Value = C.Total_Na_Req
            Case "Cl (%Rqd)"
                Value = C.Total_Cl_Req
            Case "Fe (%Rqd)"
                Value = C.Total_Fe_Req
            Case "Zn (%Rqd)"
                Value = C.Total_Zn_Req
            Case "Co (%Rqd)"
                Value = C.Total_Co_Req
            Case "I (%Rqd)"
                Value = C.Total_I_Req
            Case "Mn (%Rqd)"
                Value = C.Total_Mn_Req
            Case "Se (%Rqd)"
                Value = C.Total_Se_Req
            Case "Cu (%Rqd)"
                Value = C.Total_Cu_Req
            Case "Vit-A (%Rqd)"
                Value = C.Total_VitA_Req
            Case "Vit-D (%Rqd)"
                Value = C.Total_VitD_Req
            Case "Vit-E (%Rqd)"
                Value = C.Total_VitE_Req

            Case "MET:ME", "LYS:ME"
                ' Multiply stays True for these two ratios, unlike the absolute outputs that also
                ' use a base of 1.
                Value = 1
        End Select

        'ME, MP, rUIP, MET, LYS, ARG, THR, LEU, ILE, VAL, HIS, PHE, TRP, 
        '    Ca, P, K, Mg, S, Na, Cl, Fe, Zn, Co, I, Mn, Se, Cu, 
        '    VitA, VitD, VitE, MET % MP, LYS % MP, ARG % MP, THR % MP, LEU % MP, 
        '    ILE % MP, VAL % MP, HIS % MP, PHE % MP, TRP % MP, 
        '    MET % rUIP, LYS % rUIP, ARG % rUIP, THR % rUIP, LEU % rUIP, ILE % rUIP, 
        '    VAL % rUIP, HIS % rUIP, PHE % rUIP, TRP % rUIP(MET:MP, LYS:MP, MET:LYS)

        Select Case RO.Output
            Case "Monensin (mg/day)", "NEl_3X", "Ca (g)", "P (g)", "K (g)", "Mg (g)", "S (g)", "Na (g)",
                 "Cl (g)", "Fe (mg)", "Zn (mg)", "Co (mg)", "I (mg)", "Mn (mg)", "Se (mg)", "Cu (mg)", "Vit-A (KIU)", "Vit-D (KIU)", "Vit-E (IU)",
                 "MET (g)", "LYS (g)", "ARG (g)", "THR (g)", "LEU (g)", "ILE (g)", "VAL (g)", "HIS (g)", "PHE (g)", "TRP (g)", "MP Supply (g)",
                "Ca Added (g)", "P Added (g)", "K Added (g)", "Mg Added (g)", "S Added (g)", "Na Added (g)",
                 "Cl Added (g)", "Fe Added (mg)", "Zn Added (mg)", "Co Added (mg)", "I Added (mg)", "Mn Added (mg)", "Se Added (mg)", "Cu Added (mg)", "Vit-A Added (KIU)", "Vit-D Added (KIU)", "Vit-E Added (IU)",
                "C12:0 Intake (g)", "C14:0 Intake (g)", "C16:0 Intake (g)", "C16:1 Intake (g)", "C18:0 Intake (g)", "C18:1 Trans Intake (g)", "C18:1 Cis Intake (g)", "C18:2 Intake (g)", "C18:3 Intake (g)", "C18:4 Intake (g)", "IntTFA Intake (g)", "LCFA Intake (g)", "RUFAL Intake (g)",
                "CHO-C (g)"
                ' An absolute amount moves one unit per unit.
                Increment_Factor = 1
            Case Else
                ' A percentage moves by one hundredth of its base, e.g. intake 20 gives 0.2. An
                ' unlisted output gives -999/100 = -9.99.
                Increment_Factor = Value / 100
        End Select
        Select Case RO.Output
            Case "LYS:MET" 'Muliples need no changes. cause we are maiings % of something not their.....
            Case Else
                ' ME returns before the intake test below, so it always keeps its requirement as
                ' the base value.
                If RO.Output = "ME" Then
                    Return New_linNC(RO.Output, RO.MinVal, RO.MaxVal, Value, Multiply, -1, -1)
                End If
                ' Reaching this branch depends only on Value equalling dmi, not on the output's
                ' name.
                If Value = dmi Then 'This is a % of Diet in Terms of Feed Components and should added in Terms of Ingredients.
                    Dim min As Single
                    Dim mAX As Single
                    ' Without a DMI row in optimisation both ends use the predicted intake.
                    Dim dmiMin As Single = If(mMinVal = -999, C.PredDMI, mMinVal)
                    Dim dmiMax As Single = If(mMaxVal = -999, C.PredDMI, mMaxVal)
                    ' Example with a DMI row of 22 to 24: an NDF bound of 28 to 32 percent becomes
                    ' 6.16 to 7.68. A Zn bound of 60 to 80 ppm becomes 1320 to 1920.
                    If LowVal = True Then
                        min = (RO.MinVal / 100) * dmiMin
                        mAX = (RO.MaxVal / 100) * dmiMax
                    Else
                        min = RO.MinVal * dmiMin
                        mAX = RO.MaxVal * dmiMax
                    End If
                    ' The base value is -999 and Multiply is False here, because the bounds are
                    ' already absolute.
                    Return New_linNC(RO.Output, RO.MinVal, RO.MaxVal, -999, False, min, mAX)
                Else  'This is a Feed Componet in % of DM terms so when diet is %Changed the Recipe then needs to be compensated for.....
                    ' A negative Value means the output was unlisted or its requirement was
                    ' negative, and no result is returned.
                    If Value >= 0 Then
                        Return New_linNC(RO.Output, RO.MinVal, RO.MaxVal, Value, Multiply, -1, -1)
                    End If
                End If
        End Select

    End Function

End Module
