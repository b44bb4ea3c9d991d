' Keeps the animal's ration and its _GIT model in step. Whole-ration changes (recipe, total DM
' fed, a new ration, or both recipe and total) rebuild _GIT from the ration's single feeds and
' their DM amounts plus the animal's many model settings, then call Evaluate. Per-feed changes
' (add, remove, amount edit, replacement, rename) instead push deltas or replacement feeds into
' the existing _GIT and then update the ration, so _GIT must already exist before they run. Price
' and independent-working-price edits touch only the recipe, the composites that contain the feed
' and, when asked, the optimizer feed constraint.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Collections.Generic
Imports JALNENEX.cHelper

Partial Public Class clsCattle

#Region "Properties / Methods / Subroutines Managing Ration Information"

    ''' <summary>
    ''' Stores the new recipe on the current ration, then discards _GIT and builds a fresh one, so
    ''' the model reflects only the ration's amounts after this call. If clsGIT throws, an
    ''' ApplicationException is raised. _Ration already holds the new recipe, and _GIT keeps its
    ''' previous object because the assignment never happens.
    ''' </summary>
    Public Sub Set_Recipe(ByVal newRecipe As clsRecipe)

        Dim Has_MP_Requirement As Boolean
        Dim Has_MilkProd As Boolean

        ' The MP-requirement flag handed to clsGIT is True only when the breed type equals
        ' "Dairy"; any other value, including an empty string, gives False.
        If _BreedType = "Dairy" Then
            Has_MP_Requirement = True
        Else
            Has_MP_Requirement = False
        End If

        ' Has_MilkProd is read from MilkProduction on MG, while the _MilkProduction field is
        ' passed to clsGIT as a separate argument; zero or below gives False.
        If Me.MG.MilkProduction > 0 Then
            Has_MilkProd = True
        Else
            Has_MilkProd = False
        End If

        _Ration.Recipe = newRecipe

        Dim Sgl_Feds As New Dictionary(Of String, clsFeed)
        Dim Sgl_Feds_DM_Amounts As New Dictionary(Of String, Single)

        ' The two empty dictionaries are filled by the ration with its single feeds and their DM
        ' amounts keyed by feed ID; they are built after the recipe is stored so clsGIT sees the
        ' new recipe.
        _Ration.Get_Singleton_Values(Sgl_Feds, Sgl_Feds_DM_Amounts)

        Try
            ' The positional argument list is repeated in Set_TotalDMFed, Set_Ration and
            ' Set_Ration_Info, so any change to the clsGIT constructor has to be made in all four
            ' calls. Use_WaterSource and the AA_ arguments are passed without the underscore
            ' prefix, unlike the fields around them.
            _GIT = New clsGIT(_AnimalType, Sgl_Feds, Sgl_Feds_DM_Amounts, _WaterSource, _
                            Use_WaterSource, _MilkProduction, _Temp, _UseVersion5PeptideModel, _Use_Pitt_CHO_B3_kd_Adj, _FBW, _
                            _PsgRateEquation, _Additive, _km_FC, _km_NFC, _Yld_FC, _Yld_NFC, _Protein_B3_kd, _
                            _N_Feed_Constant, _N_Micro_Constant, _FC_CP, _NFC_CP, _FtCHO_C16_0, _RumenFA_C16_0, _FtCHO_C16_1, _
                            _RumenFA_C16_1, _FtCHO_C18_0, _RumenFA_C18_0, _FtCHO_C_Other, _RumenFA_C_Other, _Kb161_A, _Kb161_B, _
                            _Kb181_Trans_A, _Kb181_Trans_B, _Kb181_Cis_A, _Kb181_Cis_B, _Kb182_A, _Kb182_B, _Kb183_A, _Kb183_B, _
                            _Rumen_kd_Glycerol, _Rumen_kd_Pigment, _MVA_kp_Switch, _Use_Bact_Ash_Adjust, _Use_Avg_Bact_AA_Comp, AA_CW_Comp, AA_NCW_Comp, AA_Avg_Bact_Comp, AA_Digest_CW, AA_Digest_NCW, _
                            _Rumen_FFA_Digest_C12, _Rumen_FFA_Digest_C14, _Rumen_FFA_Digest_C16_0, _Rumen_FFA_Digest_C16_1, _
                            _Rumen_FFA_Digest_C18_0, _Rumen_FFA_Digest_C18_1_Trans, _Rumen_FFA_Digest_C18_1_Cis, _
                            _Rumen_FFA_Digest_C18_2, _Rumen_FFA_Digest_C18_3, _Rumen_FFA_Digest_C_Other, _
                            _ID_Glycerol, _ID_Pigment, _FC_TP, _NFC_TP, _FC_CW, _NFC_CW, _FC_NA, _NFC_NA, _FC_Sugar, _NFC_Sugar, _FC_StarchLike, _NFC_StarchLike, _FC_CHO, _
                            _NFC_CHO, _FC_Fat, _NFC_Fat, _FC_Ash, _NFC_Ash, _FC_ID_TP, _NFC_ID_TP, _FC_ID_BNA, _NFC_ID_BNA, _FC_ID_CW, _NFC_ID_CW, _FC_ID_CHO, _NFC_ID_CHO, _FC_ID_Fat, _NFC_ID_Fat, _FC_ID_Ash, _NFC_ID_Ash, _Feed_ID_Ash, _
                            _Use_Fat_Model, Has_MilkProd, _Fat_TDN_Constant, _DE_Constant, _ME_Lact_Dairy_Constant, _ME_Lact_NonDairy_Constant, _NE_Lact_Constant, Has_MP_Requirement, _Misc_Settings)
        Catch ex As ApplicationException
            ' An ApplicationException from clsGIT is rethrown with the animal's Name and the inner
            ' message on a new line; ErrorMsg keeps that text after the throw.
            ErrorMsg = "Error(s) creating " & Name & ".GIT object:" & vbCrLf & ex.Message
            Throw New ApplicationException(ErrorMsg)
        Catch ex As Exception
            ' Any other exception type loses its message, so callers see only ApplicationException
            ' from this step.
            ErrorMsg = "Unknown error creating " & Name & ".GIT object."
            Throw New ApplicationException(ErrorMsg)
        End Try
        ' Set_Recipe does not set Evaluate_Growth before evaluating, unlike Set_TotalDMFed and the
        ' per-feed edits.
        Evaluate()

    End Sub

    ''' <summary>
    ''' Same rebuild as Set_Recipe, but it changes only the ration's total DM fed and keeps the
    ''' recipe.
    ''' </summary>
    Public Sub Set_TotalDMFed(ByVal newTotalDMFed As Single)

        Dim Has_MP_Requirement As Boolean
        Dim Has_MilkProd As Boolean

        If _BreedType = "Dairy" Then
            Has_MP_Requirement = True
        Else
            Has_MP_Requirement = False
        End If

        If Me.MG.MilkProduction > 0 Then
            Has_MilkProd = True
        Else
            Has_MilkProd = False
        End If

        ' Stored before Get_Singleton_Values so the amounts handed to clsGIT are read after the
        ' new total is in place.
        _Ration.TotalDMFed = newTotalDMFed

        Dim Sgl_Feds As New Dictionary(Of String, clsFeed)
        Dim Sgl_Feds_DM_Amounts As New Dictionary(Of String, Single)

        _Ration.Get_Singleton_Values(Sgl_Feds, Sgl_Feds_DM_Amounts)

        Try
            _GIT = New clsGIT(_AnimalType, Sgl_Feds, Sgl_Feds_DM_Amounts, _WaterSource, _
                            Use_WaterSource, _MilkProduction, _Temp, _UseVersion5PeptideModel, _Use_Pitt_CHO_B3_kd_Adj, _FBW, _
                            _PsgRateEquation, _Additive, _km_FC, _km_NFC, _Yld_FC, _Yld_NFC, _Protein_B3_kd, _
                            _N_Feed_Constant, _N_Micro_Constant, _FC_CP, _NFC_CP, _FtCHO_C16_0, _RumenFA_C16_0, _FtCHO_C16_1, _
                            _RumenFA_C16_1, _FtCHO_C18_0, _RumenFA_C18_0, _FtCHO_C_Other, _RumenFA_C_Other, _Kb161_A, _Kb161_B, _
                            _Kb181_Trans_A, _Kb181_Trans_B, _Kb181_Cis_A, _Kb181_Cis_B, _Kb182_A, _Kb182_B, _Kb183_A, _Kb183_B, _
                            _Rumen_kd_Glycerol, _Rumen_kd_Pigment, _MVA_kp_Switch, _Use_Bact_Ash_Adjust, _Use_Avg_Bact_AA_Comp, AA_CW_Comp, AA_NCW_Comp, AA_Avg_Bact_Comp, AA_Digest_CW, AA_Digest_NCW, _
                            _Rumen_FFA_Digest_C12, _Rumen_FFA_Digest_C14, _Rumen_FFA_Digest_C16_0, _Rumen_FFA_Digest_C16_1, _
                            _Rumen_FFA_Digest_C18_0, _Rumen_FFA_Digest_C18_1_Trans, _Rumen_FFA_Digest_C18_1_Cis, _
                            _Rumen_FFA_Digest_C18_2, _Rumen_FFA_Digest_C18_3, _Rumen_FFA_Digest_C_Other, _
                            _ID_Glycerol, _ID_Pigment, _FC_TP, _NFC_TP, _FC_CW, _NFC_CW, _FC_NA, _NFC_NA, _FC_Sugar, _NFC_Sugar, _FC_StarchLike, _NFC_StarchLike, _FC_CHO, _
                            _NFC_CHO, _FC_Fat, _NFC_Fat, _FC_Ash, _NFC_Ash, _FC_ID_TP, _NFC_ID_TP, _FC_ID_BNA, _NFC_ID_BNA, _FC_ID_CW, _NFC_ID_CW, _FC_ID_CHO, _NFC_ID_CHO, _FC_ID_Fat, _NFC_ID_Fat, _FC_ID_Ash, _NFC_ID_Ash, _Feed_ID_Ash, _
                            _Use_Fat_Model, Has_MilkProd, _Fat_TDN_Constant, _DE_Constant, _ME_Lact_Dairy_Constant, _
                            _ME_Lact_NonDairy_Constant, _NE_Lact_Constant, Has_MP_Requirement, _Misc_Settings)
        Catch ex As ApplicationException
            ErrorMsg = "Error(s) creating " & Name & ".GIT object:" & vbCrLf & ex.Message
            Throw New ApplicationException(ErrorMsg)
        Catch ex As Exception
            ErrorMsg = "Unknown error creating " & Name & ".GIT object."
            Throw New ApplicationException(ErrorMsg)
        End Try
        ' Evaluate_Growth is raised before Evaluate, as in the per-feed edit methods.
        Me.Evaluate_Growth = True
        Evaluate()

    End Sub

    ''' <summary>
    ''' Stores a new clsRation constructed from newRation rather than keeping the caller's object,
    ''' then rebuilds _GIT from it.
    ''' </summary>
    Public Sub Set_Ration(ByVal newRation As clsRation)

        Dim Has_MP_Requirement As Boolean
        Dim Has_MilkProd As Boolean

        If _BreedType = "Dairy" Then
            Has_MP_Requirement = True
        Else
            Has_MP_Requirement = False
        End If

        If Me.MG.MilkProduction > 0 Then
            Has_MilkProd = True
        Else
            Has_MilkProd = False
        End If

        ' _Ration is replaced before the model is built, so if clsGIT throws the new ration stays
        ' assigned while _GIT is left as it was.
        _Ration = New clsRation(newRation)

        Dim Sgl_Feds As New Dictionary(Of String, clsFeed)
        Dim Sgl_Feds_DM_Amounts As New Dictionary(Of String, Single)

        _Ration.Get_Singleton_Values(Sgl_Feds, Sgl_Feds_DM_Amounts)

        Try
            _GIT = New clsGIT(_AnimalType, Sgl_Feds, Sgl_Feds_DM_Amounts, _WaterSource, _
                            Use_WaterSource, _MilkProduction, _Temp, _UseVersion5PeptideModel, _Use_Pitt_CHO_B3_kd_Adj, _FBW, _
                            _PsgRateEquation, _Additive, _km_FC, _km_NFC, _Yld_FC, _Yld_NFC, _Protein_B3_kd, _
                            _N_Feed_Constant, _N_Micro_Constant, _FC_CP, _NFC_CP, _FtCHO_C16_0, _RumenFA_C16_0, _FtCHO_C16_1, _
                            _RumenFA_C16_1, _FtCHO_C18_0, _RumenFA_C18_0, _FtCHO_C_Other, _RumenFA_C_Other, _Kb161_A, _Kb161_B, _
                            _Kb181_Trans_A, _Kb181_Trans_B, _Kb181_Cis_A, _Kb181_Cis_B, _Kb182_A, _Kb182_B, _Kb183_A, _Kb183_B, _
                            _Rumen_kd_Glycerol, _Rumen_kd_Pigment, _MVA_kp_Switch, _Use_Bact_Ash_Adjust, _Use_Avg_Bact_AA_Comp, AA_CW_Comp, AA_NCW_Comp, AA_Avg_Bact_Comp, AA_Digest_CW, AA_Digest_NCW, _
                            _Rumen_FFA_Digest_C12, _Rumen_FFA_Digest_C14, _Rumen_FFA_Digest_C16_0, _Rumen_FFA_Digest_C16_1, _
                            _Rumen_FFA_Digest_C18_0, _Rumen_FFA_Digest_C18_1_Trans, _Rumen_FFA_Digest_C18_1_Cis, _
                            _Rumen_FFA_Digest_C18_2, _Rumen_FFA_Digest_C18_3, _Rumen_FFA_Digest_C_Other, _
                            _ID_Glycerol, _ID_Pigment, _FC_TP, _NFC_TP, _FC_CW, _NFC_CW, _FC_NA, _NFC_NA, _FC_Sugar, _NFC_Sugar, _FC_StarchLike, _NFC_StarchLike, _FC_CHO, _
                            _NFC_CHO, _FC_Fat, _NFC_Fat, _FC_Ash, _NFC_Ash, _FC_ID_TP, _NFC_ID_TP, _FC_ID_BNA, _NFC_ID_BNA, _FC_ID_CW, _NFC_ID_CW, _FC_ID_CHO, _NFC_ID_CHO, _FC_ID_Fat, _NFC_ID_Fat, _FC_ID_Ash, _NFC_ID_Ash, _Feed_ID_Ash, _
                            _Use_Fat_Model, Has_MilkProd, _Fat_TDN_Constant, _DE_Constant, _ME_Lact_Dairy_Constant, _
                            _ME_Lact_NonDairy_Constant, _NE_Lact_Constant, Has_MP_Requirement, _Misc_Settings)
        Catch ex As ApplicationException
            ErrorMsg = "Error(s) creating " & Name & ".GIT object:" & vbCrLf & ex.Message
            Throw New ApplicationException(ErrorMsg)
        Catch ex As Exception
            ErrorMsg = "Unknown error creating " & Name & ".GIT object."
            Throw New ApplicationException(ErrorMsg)
        End Try
        Evaluate()

    End Sub
    
    ''' <summary>
    ''' Does nothing when newRation is Nothing. Otherwise only its Recipe and TotalDMFed are applied
    ''' to the current ration through Set_Ration_Info, unlike Set_Ration, which replaces the whole
    ''' ration object; a negative TotalDMFed is ignored there.
    ''' </summary>
    Public Sub Apply_New_Ration(Optional ByVal newRation As clsRation = Nothing)

        If Not IsNothing(newRation) Then
            Set_Ration_Info(newRation.Recipe, newRation.TotalDMFed)
        End If

    End Sub
    ''' <summary>
    ''' Either argument can be left out. Nothing keeps the recipe and a negative total (the default
    ''' -1) keeps TotalDMFed, so a call with no arguments just rebuilds _GIT from the current ration
    ''' and reevaluates. A total of exactly 0 is applied.
    ''' </summary>
    Public Sub Set_Ration_Info(Optional ByVal newRecipe As clsRecipe = Nothing, Optional ByVal newTotalDMFed As Single = -1)

        Dim Has_MP_Requirement As Boolean
        Dim Has_MilkProd As Boolean

        If _BreedType = "Dairy" Then
            Has_MP_Requirement = True
        Else
            Has_MP_Requirement = False
        End If

        If Me.MG.MilkProduction > 0 Then
            Has_MilkProd = True
        Else
            Has_MilkProd = False
        End If

        ' The recipe is set before the total, and both come before the singleton values are read.
        If Not IsNothing(newRecipe) Then _Ration.Recipe = newRecipe

        If newTotalDMFed >= 0 Then _Ration.TotalDMFed = newTotalDMFed

        Dim thisTime As Date = Now

        Dim Sgl_Feds As New Dictionary(Of String, clsFeed)
        Dim Sgl_Feds_DM_Amounts As New Dictionary(Of String, Single)

        _Ration.Get_Singleton_Values(Sgl_Feds, Sgl_Feds_DM_Amounts)
        Now.Subtract(thisTime)
        thisTime = Now
        Try
            _GIT = New clsGIT(_AnimalType, Sgl_Feds, Sgl_Feds_DM_Amounts, _WaterSource, _
                            Use_WaterSource, _MilkProduction, _Temp, _UseVersion5PeptideModel, _Use_Pitt_CHO_B3_kd_Adj, _FBW, _
                            _PsgRateEquation, _Additive, _km_FC, _km_NFC, _Yld_FC, _Yld_NFC, _Protein_B3_kd, _
                            _N_Feed_Constant, _N_Micro_Constant, _FC_CP, _NFC_CP, _FtCHO_C16_0, _RumenFA_C16_0, _FtCHO_C16_1, _
                            _RumenFA_C16_1, _FtCHO_C18_0, _RumenFA_C18_0, _FtCHO_C_Other, _RumenFA_C_Other, _Kb161_A, _Kb161_B, _
                            _Kb181_Trans_A, _Kb181_Trans_B, _Kb181_Cis_A, _Kb181_Cis_B, _Kb182_A, _Kb182_B, _Kb183_A, _Kb183_B, _
                            _Rumen_kd_Glycerol, _Rumen_kd_Pigment, _MVA_kp_Switch, _Use_Bact_Ash_Adjust, _Use_Avg_Bact_AA_Comp, AA_CW_Comp, AA_NCW_Comp, AA_Avg_Bact_Comp, AA_Digest_CW, AA_Digest_NCW, _
                            _Rumen_FFA_Digest_C12, _Rumen_FFA_Digest_C14, _Rumen_FFA_Digest_C16_0, _Rumen_FFA_Digest_C16_1, _
                            _Rumen_FFA_Digest_C18_0, _Rumen_FFA_Digest_C18_1_Trans, _Rumen_FFA_Digest_C18_1_Cis, _
                            _Rumen_FFA_Digest_C18_2, _Rumen_FFA_Digest_C18_3, _Rumen_FFA_Digest_C_Other, _
                            _ID_Glycerol, _ID_Pigment, _FC_TP, _NFC_TP, _FC_CW, _NFC_CW, _FC_NA, _NFC_NA, _FC_Sugar, _NFC_Sugar, _FC_StarchLike, _NFC_StarchLike, _FC_CHO, _
                            _NFC_CHO, _FC_Fat, _NFC_Fat, _FC_Ash, _NFC_Ash, _FC_ID_TP, _NFC_ID_TP, _FC_ID_BNA, _NFC_ID_BNA, _FC_ID_CW, _NFC_ID_CW, _FC_ID_CHO, _NFC_ID_CHO, _FC_ID_Fat, _NFC_ID_Fat, _FC_ID_Ash, _NFC_ID_Ash, _Feed_ID_Ash, _
                            _Use_Fat_Model, Has_MilkProd, _Fat_TDN_Constant, _DE_Constant, _ME_Lact_Dairy_Constant, _
                            _ME_Lact_NonDairy_Constant, _NE_Lact_Constant, Has_MP_Requirement, _Misc_Settings)
        Catch ex As ApplicationException
            ErrorMsg = "Error(s) creating " & Name & ".GIT object:" & vbCrLf & ex.Message
            Throw New ApplicationException(ErrorMsg)
        Catch ex As Exception
            ErrorMsg = "Unknown error creating " & Name & ".GIT object."
            Throw New ApplicationException(ErrorMsg)
        End Try
        Now.Subtract(thisTime)
        thisTime = Now
        Evaluate()
        Now.Subtract(thisTime)

    End Sub

    ''' <summary>
    ''' Refreshes the water inputs on the existing _GIT without rebuilding it. The water source is
    ''' wrapped in a new clsWaterSource_Sample, or cleared when _WaterSource is Nothing, and milk
    ''' production and temperature are copied across. Only _GIT is evaluated here, not the animal.
    ''' </summary>
    Public Sub Set_WaterSource_Data()

        If Not IsNothing(_WaterSource) Then
            _GIT.WaterSource = New clsWaterSource_Sample(Me.WaterSource)
        Else
            _GIT.WaterSource = Nothing
        End If
        _GIT.MilkProduction = _MilkProduction
        _GIT.Temp = _Temp
        ' Pools are recalculated before _GIT.Evaluate so that evaluation uses the new water
        ' source, milk production and temperature.
        _GIT.Calculate_Drinking_Water_Pools()
        _GIT.Evaluate()
    End Sub

    ''' <summary>
    ''' Adds a clsFeed or clsComposite to the recipe with 0 as its amount argument, then applies any
    ''' requested amount as an edit from 0 to DM_Amt.
    ''' </summary>
    Public Sub Add_Ration_Feed(ByVal newFd As Object, ByVal DM_Amt As Single)
        Dim FeedID As String
        ' The recipe is updated first because the model's new feeds are taken from the ration
        ' right after.
        _Ration.Recipe.Add_Feed(newFd, 0, False)
        ' The model takes the ration's single feeds as a rebuild gives them (CHO-B3 digestibility
        ' included); those it already holds are skipped.
        _GIT.Add_Feeds(New List(Of clsFeed)(_Ration.Get_Singleton_Feeds.Values))
        ' newFd must be a clsFeed or clsComposite; any other type fails this cast after the recipe
        ' and model have already been changed.
        If TypeOf (newFd) Is clsFeed Then
            FeedID = CType(newFd, clsFeed).ID
        Else
            FeedID = CType(newFd, clsComposite).ID
        End If
        ' A positive amount goes through Edit_Ration_Feed_DM_Amount with orgDMamt 0 and an empty
        ' Formulator, so adding a feed at 2.5 sends the model a delta of 2.5 - 0 = 2.5. That
        ' method sets Evaluate_Growth and evaluates. A zero or negative DM_Amt makes no amount
        ' edit.
        If DM_Amt > 0 Then
            Me.Edit_Ration_Feed_DM_Amount(FeedID, 0, DM_Amt, "", True)
        Else
            Me.Evaluate_Growth = True
            Me.Evaluate()
        End If
    End Sub

    ''' <summary>
    ''' Same as the two-argument overload, but the caller decides whether the animal is evaluated
    ''' and whether the model evaluates on the amount edit, so several feeds can be added before a
    ''' single Evaluate.
    ''' </summary>
    Public Sub Add_Ration_Feed(ByVal newFd As Object, _
                               ByVal DM_Amt As Single, _
                               ByVal Evaluate_Cattle As Boolean, _
                               ByVal Evaluate_GIT As Boolean, _
                               ByVal Evaluate_Edit_Feed_Amt As Boolean)
        Dim FeedID As String
        _Ration.Recipe.Add_Feed(newFd, 0, False)
        _GIT.Add_Feeds(New List(Of clsFeed)(_Ration.Get_Singleton_Feeds.Values))
        If TypeOf (newFd) Is clsFeed Then
            FeedID = CType(newFd, clsFeed).ID
        Else
            FeedID = CType(newFd, clsComposite).ID
        End If
        If DM_Amt > 0 Then
            ' Calls the six-argument overload, which passes Evaluate_Edit_Feed_Amt to _GIT only
            ' for a single feed; for a composite the flag is not used.
            Me.Edit_Ration_Feed_DM_Amount(FeedID, 0, DM_Amt, "", Evaluate_Cattle, Evaluate_Edit_Feed_Amt)
        Else
            ' Evaluate_Growth is still set when Evaluate_Cattle is False, leaving the flag for a
            ' later Evaluate call.
            Me.Evaluate_Growth = True
            If Evaluate_Cattle Then Me.Evaluate()
        End If

    End Sub

    ''' <summary>
    ''' The model works in deltas, so the fed amount is negated to bring it back to zero. The ration
    ''' keeps the feed at zero, with the total DM fed lowered by its amount.
    ''' </summary>
    Public Sub Remove_Ration_Feed(ByVal FeedID As String)
        ' DMfed is the negative of the current amount: a feed fed at 3 gives DMfed = -3, the model
        ' receives -3, and the ration is then edited from 3 (-DMfed) to 0.
        Dim DMfed As Single = -1 * _Ration.DMFed(FeedID)
        If TypeOf (_Ration.Recipe(FeedID)) Is clsFeed Then
            _GIT.Edit_DM_Feed_Amount(FeedID, DMfed)
        Else
            ' A composite's removal is applied to each of its single feeds in turn rather than
            ' under the composite's own ID.
            Dim Sgl_Fds As List(Of clsFeed) = CType(_Ration.Recipe(FeedID), clsComposite).Get_Singleton_Feeds
            Dim SgFdID As String
            Dim SgFdDMorg As Single
            For Each SgFd As clsFeed In Sgl_Fds
                SgFdID = SgFd.ID
                ' Each ingredient's share is its DMper percentage of the composite's amount: with
                ' DMper 40 and the composite at 5, DMfed = -5 and the ingredient's delta is 40 /
                ' 100 * -5 = -2.
                SgFdDMorg = CType(_Ration.Recipe(FeedID), clsComposite).DMper(SgFdID) / 100 * DMfed
                _GIT.Edit_DM_Feed_Amount(SgFdID, SgFdDMorg)
            Next
        End If
        ' Uses the recipe's own Formulator, whereas the add and edit paths take Formulator from
        ' the caller or pass an empty one.
        _Ration.Edit_DM_Amount(FeedID, -DMfed, 0, _Ration.Recipe.Formulator)
        Me.Evaluate_Growth = True
        Me.Evaluate()
    End Sub

    ''' <summary>
    ''' Renames a feed wherever it is keyed: in the model (single feeds only), the recipe, the
    ''' optimizer constraint and the supplement feeds. The new ID joins the parts with hyphens, so
    ''' "Corn", "Mill", "12", "A" gives "Corn-Mill-12-A".
    ''' </summary>
    Public Sub Edit_FeedID(ByVal curFeedID As String, _
                           ByVal newFeedName As String, _
                           ByVal newSource As String, _
                           ByVal newSourceID As String, _
                           ByVal newMill_ID As String)
        Dim newFeedID As String = newFeedName & "-" & newSource & "-" & newSourceID & "-" & newMill_ID

        ' A composite is renamed only in the recipe, the constraints and the supplement feeds, not
        ' in _GIT.
        If TypeOf (_Ration.Recipe(curFeedID)) Is clsFeed Then
            _GIT.Rename_Feed(curFeedID, newFeedName, newSource, newSourceID, newMill_ID)
        End If

        _Ration.Recipe.Edit_FeedID(curFeedID, newFeedName, newSource, newSourceID, newMill_ID)

        'update optimization feed constraints
        Dim OFC As OptimizerFeedConstraint = Me.OptFCs(curFeedID)
        Dim newOFC As OptimizerFeedConstraint
        With newOFC
            .FeedID = newFeedID
            .Cost = OFC.Cost
            .Selected = OFC.Selected
            .MinVal = OFC.MinVal
            .MaxVal = OFC.MaxVal
        End With
        OFC = Nothing
        Me.Remove_Opt_Feed_Constraint(curFeedID)
        Me.Set_Feed_Constraint(newOFC)

        ' Evaluate runs before the supplement feeds are renamed below, so they still carry the old
        ' names during this evaluation.
        Me.Evaluate_Growth = True
        Me.Evaluate()

        ' The old ID is expected to hold four hyphen-separated parts in name, source, source ID,
        ' mill ID order; an ID with fewer parts makes these indexes fail.
        Dim arrFeedID() As String = curFeedID.Split(CChar("-"))
        Dim curFeedName As String = arrFeedID(0)
        Dim curSource As String = arrFeedID(1)
        Dim curSourceID As String = arrFeedID(2)
        Dim curMill_ID As String = arrFeedID(3)

        'update supplement feed names 
        If _AA_Supp_Fds.Count > 0 Then
            For i As Integer = 0 To _AA_Supp_Fds.Count - 1
                _AA_Supp_Fds(i).Rename_Feed(curFeedName, curSource, curSourceID, curMill_ID, newFeedName, newSource, newSourceID, newMill_ID)
            Next
        End If

    End Sub

    ''' <summary>
    ''' The recipe is updated before the model, which takes the ration's single feeds as a rebuild
    ''' gives them. For a composite, each ingredient is replaced without evaluation and the model is
    ''' evaluated once after the loop. A composite with no single feeds skips that model
    ''' evaluation, but the animal is still evaluated.
    ''' </summary>
    Public Sub Feed_Edited(ByVal newFd As Object)

        Me._Ration.Recipe.Replace_Feed(newFd)
        ' Taken after Replace_Feed, so the model receives the ration's current single feeds rather
        ' than stale ones.
        Dim Ration_Fds As Dictionary(Of String, clsFeed) = _Ration.Get_Singleton_Feeds
        If TypeOf (newFd) Is clsFeed Then
            Dim FeedID As String = CType(newFd, clsFeed).ID
            ' Uses the ration's copy of the feed when its ID is among the ration's single feeds,
            ' and newFd itself otherwise.
            _GIT.Replace_Feed(If(Ration_Fds.ContainsKey(FeedID), Ration_Fds(FeedID), CType(newFd, clsFeed)), True)
        Else
            Dim Sgl_Fds As List(Of clsFeed) = CType(newFd, clsComposite).Get_Singleton_Feeds
            If Sgl_Fds.Count > 0 Then
                Dim FeedID As String
                For i As Integer = 0 To Sgl_Fds.Count - 1
                    FeedID = Sgl_Fds.Item(i).ID
                    _GIT.Replace_Feed(If(Ration_Fds.ContainsKey(FeedID), Ration_Fds(FeedID), Sgl_Fds.Item(i)), False)
                Next
                _GIT.Evaluate()
            End If
        End If

        Me.Evaluate_Growth = True
        Me.Evaluate()

    End Sub

    Public Sub Edit_Feed_Working_Price(ByVal FeedID As String, ByVal newPrice As Single, _
                                       ByVal Auto_Update_Opt_Feed_Costs As Boolean)

        ' On an empty recipe nothing happens, not even Evaluate.
        If _Ration.Recipe.Feeds.Count > 0 Then
            If _Ration.Recipe.ContainsFeed(FeedID) Then
                If Not IsNothing(_Ration.Recipe(FeedID)) Then

                    ' A single feed always takes the new price, but a composite takes it only when
                    ' its IndependentWorkingPrice is on; otherwise its price is left as it is.
                    If Not TypeOf (_Ration.Recipe(FeedID)) Is clsComposite Then
                        CType(_Ration.Recipe(FeedID), clsFeed).WorkingPrice = newPrice
                    Else
                        If CType(_Ration.Recipe(FeedID), clsComposite).IndependentWorkingPrice Then
                            CType(_Ration.Recipe(FeedID), clsComposite).WorkingPrice = newPrice
                        End If
                    End If

                    ' The constraint keeps its ID, selection and bounds and takes only the new
                    ' cost. This also runs when a composite's own price was left unchanged above.
                    If Auto_Update_Opt_Feed_Costs Then
                        Dim OFC As OptimizerFeedConstraint = Me.OptFCs(FeedID)
                        Dim newOFC As OptimizerFeedConstraint
                        With newOFC
                            .FeedID = OFC.FeedID
                            .Cost = newPrice
                            .Selected = OFC.Selected
                            .MinVal = OFC.MinVal
                            .MaxVal = OFC.MaxVal
                        End With
                        OFC = Nothing
                        Me.Remove_Opt_Feed_Constraint(FeedID)
                        Me.Set_Feed_Constraint(newOFC)
                    End If
                End If
            End If
            ' Runs even when FeedID is not itself in the recipe, so pricing an ingredient that
            ' appears only inside composites still updates each composite that uses it.
            For FdIDX As Integer = 0 To _Ration.Recipe.Feeds.Count - 1
                If TypeOf _Ration.Recipe(FdIDX) Is clsComposite Then
                    If CType(_Ration.Recipe(FdIDX), clsComposite).FeedInUse(FeedID) Then
                        CType(_Ration.Recipe(FdIDX), clsComposite).Edit_Feed_Value(FeedID, "WorkingPrice", newPrice)
                    End If
                End If
            Next
            Me.Evaluate()
        End If

    End Sub

    ''' <summary>
    ''' Sets a composite's IndependentWorkingPrice flag. When the flag is turned off and auto-update
    ''' is on, the composite's WorkingPrice, read after the flag change, becomes the optimizer cost;
    ''' turning it on leaves the constraint as it was. An ID that is not a composite changes nothing
    ''' at the top level.
    ''' </summary>
    Public Sub Edit_Composite_IWP(ByVal FeedID As String, ByVal IWP As Boolean, _
                                  ByVal Auto_Update_Opt_Feed_Costs As Boolean)

        If _Ration.Recipe.Feeds.Count > 0 Then
            If _Ration.Recipe.ContainsFeed(FeedID) Then
                If TypeOf (_Ration.Recipe(FeedID)) Is clsComposite Then
                    CType(_Ration.Recipe(FeedID), clsComposite).IndependentWorkingPrice = IWP
                    If Not IWP Then
                        If Auto_Update_Opt_Feed_Costs Then
                            Dim newPrice As Single = CType(_Ration.Recipe(FeedID), clsComposite).WorkingPrice
                            Dim OFC As OptimizerFeedConstraint = Me.OptFCs(FeedID)
                            Dim newOFC As OptimizerFeedConstraint
                            With newOFC
                                .FeedID = OFC.FeedID
                                .Cost = newPrice
                                .Selected = OFC.Selected
                                .MinVal = OFC.MinVal
                                .MaxVal = OFC.MaxVal
                            End With
                            OFC = Nothing
                            Me.Remove_Opt_Feed_Constraint(FeedID)
                            Me.Set_Feed_Constraint(newOFC)
                        End If
                    End If
                End If
            End If
            ' The nested entries of FeedID inside other composites get the same flag, whether or
            ' not FeedID is a composite at the top level.
            For FdIDX As Integer = 0 To _Ration.Recipe.Feeds.Count - 1
                If TypeOf _Ration.Recipe(FdIDX) Is clsComposite Then
                    If CType(_Ration.Recipe(FdIDX), clsComposite).FeedInUse(FeedID) Then
                        CType(_Ration.Recipe(FdIDX), clsComposite).Edit_Feed_Value(FeedID, "IndependentWorkingPrice", IWP)
                    End If
                End If
            Next
            Me.Evaluate()
        End If

    End Sub

    ''' <summary>
    ''' Turns independent pricing on for the composite and sets its price. No Evaluate is called
    ''' here, so evaluation is left to the caller.
    ''' </summary>
    Public Sub Set_Composite_Working_Price_and_IWP(ByVal FeedID As String, _
                                     ByVal newPrice As Single, ByVal Auto_Update_Opt_Feed_Costs As Boolean)

        If _Ration.Recipe.Feeds.Count > 0 Then
            If _Ration.Recipe.ContainsFeed(FeedID) Then
                If TypeOf (_Ration.Recipe(FeedID)) Is clsComposite Then
                    CType(_Ration.Recipe(FeedID), clsComposite).IndependentWorkingPrice = True
                    CType(_Ration.Recipe(FeedID), clsFeed).WorkingPrice = newPrice
                    If Auto_Update_Opt_Feed_Costs = True Then
                        Dim OFC As OptimizerFeedConstraint = Me.OptFCs(FeedID)
                        Dim newOFC As OptimizerFeedConstraint
                        With newOFC
                            .FeedID = OFC.FeedID
                            .Cost = newPrice
                            .Selected = OFC.Selected
                            .MinVal = OFC.MinVal
                            .MaxVal = OFC.MaxVal
                        End With
                        OFC = Nothing
                        Me.Remove_Opt_Feed_Constraint(FeedID)
                        Me.Set_Feed_Constraint(newOFC)
                    End If
                End If
            End If
            ' Each composite that contains FeedID has its own IndependentWorkingPrice turned on,
            ' as well as the nested entry's price set, so the containing composites stop taking
            ' their price from elsewhere.
            For FdIDX As Integer = 0 To _Ration.Recipe.Feeds.Count - 1
                If TypeOf _Ration.Recipe(FdIDX) Is clsComposite Then
                    If CType(_Ration.Recipe(FdIDX), clsComposite).FeedInUse(FeedID) Then
                        CType(_Ration.Recipe(FdIDX), clsComposite).IndependentWorkingPrice = True
                        CType(_Ration.Recipe(FdIDX), clsComposite).Edit_Feed_Value(FeedID, "WorkingPrice", newPrice)
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Works in deltas: the model gets newDMamt - orgDMamt while the ration gets both values, so
    ''' orgDMamt has to be the amount the model currently holds; an edit from 2 to 5 sends +3. The
    ''' model is edited before the ration.
    ''' </summary>
    Public Sub Edit_Ration_Feed_DM_Amount(ByVal FeedID As String, ByVal orgDMamt As Single, ByVal newDMamt As Single, _
                                          ByVal Formulator As String, Optional ByVal Evaluate_Cattle As Boolean = True)
        Dim DeltaDMAmt As Single
        If Not (_Ration.Recipe.IsComposite(FeedID)) Then
            DeltaDMAmt = newDMamt - orgDMamt
            _GIT.Edit_DM_Feed_Amount(FeedID, DeltaDMAmt)
            _Ration.Edit_DM_Amount(FeedID, orgDMamt, newDMamt, Formulator)
        Else
            ' Both amounts are split into single-feed amounts and subtracted per ingredient. If
            ' splitting 4 gives an ingredient 2 and splitting 6 gives it 3, its delta is +1. The
            ' loop walks the new split and looks up the old one by the same key, so both splits
            ' must contain the same IDs.
            Dim Sgl_Feds_DM_Amounts_org As Dictionary(Of String, Single) = CType(_Ration.Recipe(FeedID), clsComposite).Get_Singleton_DM_Amounts(orgDMamt)
            Dim Sgl_Feds_DM_Amounts_new As Dictionary(Of String, Single) = CType(_Ration.Recipe(FeedID), clsComposite).Get_Singleton_DM_Amounts(newDMamt)
            Dim Sgl_Feds_DM_Amounts_delta As New Dictionary(Of String, Single)
            Dim SgFdID As String
            For Each kvp As KeyValuePair(Of String, Single) In Sgl_Feds_DM_Amounts_new
                SgFdID = kvp.Key
                DeltaDMAmt = Sgl_Feds_DM_Amounts_new(SgFdID) - Sgl_Feds_DM_Amounts_org(SgFdID)
                Sgl_Feds_DM_Amounts_delta.Add(kvp.Key, DeltaDMAmt)
            Next
            ' All ingredient deltas go to the model in one call, and the ration then records the
            ' change at composite level.
            _GIT.Edit_DM_Feed_Amounts(Sgl_Feds_DM_Amounts_delta)
            _Ration.Edit_DM_Amount(FeedID, orgDMamt, newDMamt, Formulator)
        End If
        ' Evaluate_Growth is set even when Evaluate_Cattle is False.
        Evaluate_Growth = True
        If Evaluate_Cattle Then Me.Evaluate()

    End Sub

    ''' <summary>
    ''' Same as the previous overload, plus Evaluate_GIT_Edit_Feed_Amt, which is passed on only for
    ''' a single feed.
    ''' </summary>
    Public Sub Edit_Ration_Feed_DM_Amount(ByVal FeedID As String, ByVal orgDMamt As Single, ByVal newDMamt As Single, _
                                          ByVal Formulator As String, _
                                          ByVal Evaluate_Cattle As Boolean, ByVal Evaluate_GIT_Edit_Feed_Amt As Boolean)
        Dim DeltaDMAmt As Single
        If Not (_Ration.Recipe.IsComposite(FeedID)) Then
            DeltaDMAmt = newDMamt - orgDMamt
            _GIT.Edit_DM_Feed_Amount(FeedID, DeltaDMAmt, Evaluate_GIT_Edit_Feed_Amt)
            _Ration.Edit_DM_Amount(FeedID, orgDMamt, newDMamt, Formulator)
        Else
            Dim Sgl_Feds_DM_Amounts_org As Dictionary(Of String, Single) = CType(_Ration.Recipe(FeedID), clsComposite).Get_Singleton_DM_Amounts(orgDMamt)
            Dim Sgl_Feds_DM_Amounts_new As Dictionary(Of String, Single) = CType(_Ration.Recipe(FeedID), clsComposite).Get_Singleton_DM_Amounts(newDMamt)
            Dim Sgl_Feds_DM_Amounts_delta As New Dictionary(Of String, Single)
            Dim SgFdID As String
            For Each kvp As KeyValuePair(Of String, Single) In Sgl_Feds_DM_Amounts_new
                SgFdID = kvp.Key
                DeltaDMAmt = Sgl_Feds_DM_Amounts_new(SgFdID) - Sgl_Feds_DM_Amounts_org(SgFdID)
                Sgl_Feds_DM_Amounts_delta.Add(kvp.Key, DeltaDMAmt)
            Next
            ' The composite path calls Edit_DM_Feed_Amounts without the evaluation flag, so
            ' Evaluate_GIT_Edit_Feed_Amt has no effect for composites.
            _GIT.Edit_DM_Feed_Amounts(Sgl_Feds_DM_Amounts_delta)
            _Ration.Edit_DM_Amount(FeedID, orgDMamt, newDMamt, Formulator)
        End If
        Evaluate_Growth = True
        If Evaluate_Cattle Then Me.Evaluate()

    End Sub

#End Region


End Class
