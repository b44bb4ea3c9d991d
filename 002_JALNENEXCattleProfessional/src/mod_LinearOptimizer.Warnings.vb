' Checks the optimizer constraint setup held in C, FCs and NCs and appends plain-language warnings
' to a caller-supplied list. Get_LinOpt_Warnings first turns C.RecipeOutputs into presence flags
' and DMI bounds. It then runs its checks in a fixed order, and some checks clear a flag so that a
' later check stays silent. Partway through, it merges the pairwise nutrient-constraint warnings
' from Min_Vit_AA_Potential_Warnings. That function matches NCs by name against three
' index-aligned lists filled by Get_Min_Vit_AA_Potential_Warning_Constraints.
' Min_Vit_AA_Potential_Warnings_2 builds similar pair messages from the same lists, but it tests
' presence differently and always names the first related constraint.
Option Strict Off
Option Explicit On

Imports System
Imports System.Math
Imports System.Collections.Generic
Imports JALNENEX.Cattle_Class_Library
Imports System.Reflection
Imports System.Resources
Imports System.Runtime.InteropServices

''' <summary> 
''' This module contains objective function that calls a Linear Algebra algorithim 
''' to give a least cost ration under the controls of a set of constraints specified 
''' in our cattle program.
''' </summary>
''' <remarks></remarks>

Partial Friend Module mod_LinearOptimizer

    '''<summary>
    ''' Returns a list of warnings used in linear programming. 
    '''</summary>
    '''<remarks>
    ''' Returns a list of warnings used in linear programming. 
    ''' Called by frmConstraintWarnings.
    ''' Replaces a number of functions that previously exist as separate code.
    ''' </remarks>
    Public Sub Get_LinOpt_Warnings(ByVal C As clsCattle, ByVal FCs As List(Of linFC), ByVal NCs As List(Of linNC), ByRef Warnings As List(Of String))

        Dim sTEMP As String
        ' Both DMI bounds start at -999 and keep that value when no "DMI" row exists. In that case
        ' the range check below sees a difference of 0 and adds no range warning.
        Dim iDMI_Constraint_Min As Single = -999
        Dim iDMI_Constraint_Max As Single = -999
        ' Every presence flag from here down starts False and only ever becomes True. A flag is
        ' set only when its RecipeOutputs row has both Visible and InOpt True, so a row that is
        ' shown but left out of the optimization does not count.
        Dim bLysMet_Present As Boolean = False
        Dim bMET_MP_Present As Boolean = False
        Dim bLYS_MP_Present As Boolean = False
        Dim bARG_MP_Present As Boolean = False
        Dim bTHR_MP_Present As Boolean = False
        Dim bLEU_MP_Present As Boolean = False
        Dim bILE_MP_Present As Boolean = False
        Dim bVAL_MP_Present As Boolean = False
        Dim bHIS_MP_Present As Boolean = False
        Dim bPHE_MP_Present As Boolean = False
        Dim bTRP_MP_Present As Boolean = False
        Dim bMET_ME_Present As Boolean = False
        Dim bLYS_ME_Present As Boolean = False
        Dim bARG_ME_Present As Boolean = False
        Dim bTHR_ME_Present As Boolean = False
        Dim bLEU_ME_Present As Boolean = False
        Dim bILE_ME_Present As Boolean = False
        Dim bVAL_ME_Present As Boolean = False
        Dim bHIS_ME_Present As Boolean = False
        Dim bPHE_ME_Present As Boolean = False
        Dim bTRP_ME_Present As Boolean = False
        Dim bMET_Grams_Present As Boolean = False
        Dim bLYS_Grams_Present As Boolean = False
        Dim bARG_Grams_Present As Boolean = False
        Dim bTHR_Grams_Present As Boolean = False
        Dim bLEU_Grams_Present As Boolean = False
        Dim bILE_Grams_Present As Boolean = False
        Dim bVAL_Grams_Present As Boolean = False
        Dim bHIS_Grams_Present As Boolean = False
        Dim bPHE_Grams_Present As Boolean = False
        Dim bTRP_Grams_Present As Boolean = False
        Dim bMET_pct_Required_Present As Boolean = False
        Dim bLYS_pct_Required_Present As Boolean = False
        Dim bARG_pct_Required_Present As Boolean = False
        Dim bTHR_pct_Required_Present As Boolean = False
        Dim bLEU_pct_Required_Present As Boolean = False
        Dim bILE_pct_Required_Present As Boolean = False
        Dim bVAL_pct_Required_Present As Boolean = False
        Dim bHIS_pct_Required_Present As Boolean = False
        Dim bPHE_pct_Required_Present As Boolean = False
        Dim bTRP_pct_Required_Present As Boolean = False
        ' Set from the "ME" row; each amino-acid ratio-to-ME check below depends on it.
        Dim bME_Rqd_Present As Boolean = False
        ' Width of the DMI constraint range, compared with 0.15 in metric mode or with 0.25 after
        ' DisplayWeight otherwise.
        Dim iDMI_Constraint_Variation As Single
        ' How far the predicted DMI lies outside the constraint range; it stays 0 when the
        ' prediction is inside the range or missing.
        Dim dblDMI_Diff As Single

        ' Receives the pairwise nutrient-constraint warnings; it may come back as Nothing when NCs
        ' is empty.
        Dim aWarning As List(Of String)

        Dim i As Integer
        Dim sFeed As String

        'Collect needed data for warning conditions.
        If C.RecipeOutputs.Count > 0 Then
            ' Rows are matched by exact Output text, and any other Output value is ignored. If a
            ' label appears twice, a later DMI row overwrites the bounds, and a flag set by either
            ' row stays set.
            For i = 0 To C.RecipeOutputs.Count - 1
                With C.RecipeOutputs.Item(i)
                    Select Case .Output
                        Case "DMI"
                            ' The DMI bounds are taken whether or not the row is Visible or InOpt,
                            ' so a hidden DMI row still drives the range and prediction checks.
                            iDMI_Constraint_Min = C.RecipeOutputs.Item(i).MinVal
                            iDMI_Constraint_Max = C.RecipeOutputs.Item(i).MaxVal
                        Case "LYS:MET"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bLysMet_Present = True
                            End If
                        Case "MET (%MP)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bMET_MP_Present = True
                            End If
                        Case "LYS (%MP)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bLYS_MP_Present = True
                            End If
                        Case "MET:ME"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bMET_ME_Present = True
                            End If
                        Case "LYS:ME"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bLYS_ME_Present = True
                            End If
                        Case "ARG:ME"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bARG_ME_Present = True
                            End If
                        Case "THR:ME"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bTHR_ME_Present = True
                            End If
                        Case "LEU:ME"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bLEU_ME_Present = True
                            End If
                        Case "ILE:ME"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bILE_ME_Present = True
                            End If
                        Case "VAL:ME"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bVAL_ME_Present = True
                            End If
                        Case "HIS:ME"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bHIS_ME_Present = True
                            End If
                        Case "PHE:ME"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bPHE_ME_Present = True
                            End If
                        Case "TRP:ME"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bTRP_ME_Present = True
                            End If
                        Case "MET (g)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                ' The grams, %Rqd and %MP flags feed the checks that report an
                                ' amino acid's other constraints as ignored beside its ratio-to-ME
                                ' constraint.
                                bMET_Grams_Present = True
                            End If
                        Case "LYS (g)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bLYS_Grams_Present = True
                            End If
                        Case "ARG (g)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bARG_Grams_Present = True
                            End If
                        Case "THR (g)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bTHR_Grams_Present = True
                            End If
                        Case "LEU (g)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bLEU_Grams_Present = True
                            End If
                        Case "ILE (g)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bILE_Grams_Present = True
                            End If
                        Case "VAL (g)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bVAL_Grams_Present = True
                            End If
                        Case "HIS (g)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bHIS_Grams_Present = True
                            End If
                        Case "PHE (g)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bPHE_Grams_Present = True
                            End If
                        Case "TRP (g)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bTRP_Grams_Present = True
                            End If
                        Case "MET (%Rqd)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bMET_pct_Required_Present = True
                            End If
                        Case "LYS (%Rqd)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bLYS_pct_Required_Present = True
                            End If
                        Case "ARG (%Rqd)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bARG_pct_Required_Present = True
                            End If
                        Case "THR (%Rqd)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bTHR_pct_Required_Present = True
                            End If
                        Case "LEU (%Rqd)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bLEU_pct_Required_Present = True
                            End If
                        Case "ILE (%Rqd)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bILE_pct_Required_Present = True
                            End If
                        Case "VAL (%Rqd)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bVAL_pct_Required_Present = True
                            End If
                        Case "HIS (%Rqd)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bHIS_pct_Required_Present = True
                            End If
                        Case "PHE (%Rqd)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bPHE_pct_Required_Present = True
                            End If
                        Case "TRP (%Rqd)"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                bTRP_pct_Required_Present = True
                            End If
                        Case "ME"
                            If C.RecipeOutputs.Item(i).Visible = True And _
                                    C.RecipeOutputs.Item(i).InOpt = True Then
                                ' Gates all ten ratio-to-ME checks: without an active ME row, each
                                ' of them is reported as unevaluable.
                                bME_Rqd_Present = True
                            End If
                    End Select
                End With
            Next
        End If

        'Is the MET:ME constraint present when ME is not?
        If bMET_ME_Present = True Then
            ' The missing-ME case wins over the overlap case. A MET:ME constraint without ME gets
            ' only the cannot-evaluate warning, even when other MET constraints are also present.
            If bME_Rqd_Present = False Then
                sTEMP = rm.GetString("The MET:ME constraint cannot be evaluated unless ME (%Rqd) is also included.")
                Warnings.Add(sTEMP)
                ' Clearing the flag means the LYS:MET check below no longer counts MET:ME as
                ' active. With MET:ME set, ME missing and LYS:MET set, LYS:MET is not reported as
                ' ignored, and the LYS (%MP) check can still fire.
                bMET_ME_Present = False
            ElseIf bMET_Grams_Present = True Or bMET_pct_Required_Present = True _
            Or bMET_MP_Present = True Then
                'Is the MET:ME constraint present when MET is also present?
                sTEMP = rm.GetString("With the MET:ME constraint present, all other MET constraints are ignored.")
                ' One warning covers any mix of MET grams, %Rqd and %MP constraints. With both MET
                ' (g) and MET (%Rqd) active, a single message is added.
                Warnings.Add(sTEMP)
            End If
        End If
        'Is the LYS:ME constraint present when ME is not?
        If bLYS_ME_Present = True Then
            If bME_Rqd_Present = False Then
                sTEMP = rm.GetString("The LYS:ME constraint cannot be evaluated unless ME (%Rqd) is also included.")
                ' The same pattern repeats for each amino acid: the cannot-evaluate warning when
                ' ME is absent, otherwise one overlap warning when any of its grams, %Rqd or %MP
                ' constraints is active.
                Warnings.Add(sTEMP)
                ' Cleared for the same reason as MET:ME, so an unevaluable LYS:ME does not
                ' suppress LYS:MET further down.
                bLYS_ME_Present = False
            ElseIf bLYS_Grams_Present = True Or bLYS_pct_Required_Present = True _
            Or bLYS_MP_Present = True Then
                'Is the LYS:ME constraint present when LYS is also present?
                sTEMP = rm.GetString("With the LYS:ME constraint present, all other LYS constraints are ignored.")
                Warnings.Add(sTEMP)
            End If
        End If
        'Is the ARG:ME constraint present when ME is not?
        If bARG_ME_Present = True Then
            If bME_Rqd_Present = False Then
                sTEMP = rm.GetString("The ARG:ME constraint cannot be evaluated unless ME (%Rqd) is also included.")
                Warnings.Add(sTEMP)
                ' Cleared for consistency with MET and LYS; no later step in this sub reads the
                ' ARG:ME flag.
                bARG_ME_Present = False
            ElseIf bARG_Grams_Present = True Or bARG_pct_Required_Present = True _
            Or bARG_MP_Present = True Then
                'Is the ARG:ME constraint present when ARG is also present?
                sTEMP = rm.GetString("With the ARG:ME constraint present, all other ARG constraints are ignored.")
                Warnings.Add(sTEMP)
            End If
        End If
        'Is the THR:ME constraint present when ME is not?
        If bTHR_ME_Present = True Then
            If bME_Rqd_Present = False Then
                sTEMP = rm.GetString("The THR:ME constraint cannot be evaluated unless ME (%Rqd) is also included.")
                Warnings.Add(sTEMP)
                bTHR_ME_Present = False
            ElseIf bTHR_Grams_Present = True Or bTHR_pct_Required_Present = True _
            Or bTHR_MP_Present = True Then
                'Is the THR:ME constraint present when THR is also present?
                sTEMP = rm.GetString("With the THR:ME constraint present, all other THR constraints are ignored.")
                Warnings.Add(sTEMP)
            End If
        End If
        'Is the LEU:ME constraint present when ME is not?
        If bLEU_ME_Present = True Then
            If bME_Rqd_Present = False Then
                sTEMP = rm.GetString("The LEU:ME constraint cannot be evaluated unless ME (%Rqd) is also included.")
                Warnings.Add(sTEMP)
                bLEU_ME_Present = False
            ElseIf bLEU_Grams_Present = True Or bLEU_pct_Required_Present = True _
            Or bLEU_MP_Present = True Then
                'Is the LEU:ME constraint present when LEU is also present?
                sTEMP = rm.GetString("With the LEU:ME constraint present, all other LEU constraints are ignored.")
                Warnings.Add(sTEMP)
            End If
        End If
        'Is the ILE:ME constraint present when ME is not?
        If bILE_ME_Present = True Then
            If bME_Rqd_Present = False Then
                sTEMP = rm.GetString("The ILE:ME constraint cannot be evaluated unless ME (%Rqd) is also included.")
                Warnings.Add(sTEMP)
                bILE_ME_Present = False
            ElseIf bILE_Grams_Present = True Or bILE_pct_Required_Present = True _
            Or bILE_MP_Present = True Then
                'Is the ILE:ME constraint present when ILE is also present?
                sTEMP = rm.GetString("With the ILE:ME constraint present, all other ILE constraints are ignored.")
                Warnings.Add(sTEMP)
            End If
        End If
        'Is the VAL:ME constraint present when ME is not?
        If bVAL_ME_Present = True Then
            If bME_Rqd_Present = False Then
                sTEMP = rm.GetString("The VAL:ME constraint cannot be evaluated unless ME (%Rqd) is also included.")
                Warnings.Add(sTEMP)
                bVAL_ME_Present = False
            ElseIf bVAL_Grams_Present = True Or bVAL_pct_Required_Present = True _
            Or bVAL_MP_Present = True Then
                'Is the VAL:ME constraint present when VAL is also present?
                sTEMP = rm.GetString("With the VAL:ME constraint present, all other VAL constraints are ignored.")
                Warnings.Add(sTEMP)
            End If
        End If
        'Is the HIS:ME constraint present when ME is not?
        If bHIS_ME_Present = True Then
            If bME_Rqd_Present = False Then
                sTEMP = rm.GetString("The HIS:ME constraint cannot be evaluated unless ME (%Rqd) is also included.")
                Warnings.Add(sTEMP)
                ' The HIS check follows the same two-branch rule; the flag is cleared only in the
                ' missing-ME branch.
                bHIS_ME_Present = False
            ElseIf bHIS_Grams_Present = True Or bHIS_pct_Required_Present = True _
            Or bHIS_MP_Present = True Then
                'Is the HIS:ME constraint present when HIS is also present?
                sTEMP = rm.GetString("With the HIS:ME constraint present, all other HIS constraints are ignored.")
                Warnings.Add(sTEMP)
            End If
        End If
        'Is the PHE:ME constraint present when ME is not?
        If bPHE_ME_Present = True Then
            If bME_Rqd_Present = False Then
                sTEMP = rm.GetString("The PHE:ME constraint cannot be evaluated unless ME (%Rqd) is also included.")
                Warnings.Add(sTEMP)
                bPHE_ME_Present = False
            ElseIf bPHE_Grams_Present = True Or bPHE_pct_Required_Present = True _
            Or bPHE_MP_Present = True Then
                'Is the PHE:ME constraint present when PHE is also present?
                sTEMP = rm.GetString("With the PHE:ME constraint present, all other PHE constraints are ignored.")
                Warnings.Add(sTEMP)
            End If
        End If
        'Is the TRP:ME constraint present when ME is not?
        If bTRP_ME_Present = True Then
            If bME_Rqd_Present = False Then
                sTEMP = rm.GetString("The TRP:ME constraint cannot be evaluated unless ME (%Rqd) is also included.")
                Warnings.Add(sTEMP)
                ' The last ratio-to-ME check. After this point, only MET:ME and LYS:ME flags that
                ' survived the ME test can still be True.
                bTRP_ME_Present = False
            ElseIf bTRP_Grams_Present = True Or bTRP_pct_Required_Present = True _
            Or bTRP_MP_Present = True Then
                'Is the TRP:ME constraint present when TRP is also present?
                sTEMP = rm.GetString("With the TRP:ME constraint present, all other TRP constraints are ignored.")
                Warnings.Add(sTEMP)
            End If
        End If
        'is the LYS:MET constraint present at the same time as the MET:ME or LYS:ME constraints?
        If bMET_ME_Present = True Or bLYS_ME_Present = True Then
            ' Entered only when MET:ME or LYS:ME survived the ME test. For example, with LYS:ME
            ' and ME active, MET:ME inactive and LYS:MET active, the third message (LYS:ME only)
            ' is chosen.
            If bLysMet_Present = True Then
                If bMET_ME_Present = True And bLYS_ME_Present = True Then
                    sTEMP = rm.GetString("With the MET:ME and LYS:ME constraints present, the LYS:MET constraint is ignored.")
                ElseIf bMET_ME_Present = True Then
                    sTEMP = rm.GetString("With the MET:ME constraint present, the LYS:MET constraint is ignored.")
                Else
                    sTEMP = rm.GetString("With the LYS:ME constraint present, the LYS:MET constraint is ignored.")
                End If
                Warnings.Add(sTEMP)
                ' Clearing LYS:MET here stops the later LYS (%MP) check from also warning about a
                ' constraint that has just been reported as ignored.
                bLysMet_Present = False
            End If
        End If
        'Is the DMI constraint range greater than 0.15 Kg (0.25 lb)?
        If My.Settings.Metric = True Then
            ' In metric mode, the bounds are compared directly. For example, min 9.00 and max 9.20
            ' give 0.20 > 0.15, which adds the warning, while max 9.10 gives 0.10 and adds
            ' nothing.
            iDMI_Constraint_Variation = iDMI_Constraint_Max - iDMI_Constraint_Min
            If iDMI_Constraint_Variation > 0.15 Then
                sTEMP = rm.GetString("Dry Matter Intake constraints vary by more than 0.15 kg.")
                Warnings.Add(sTEMP)
            End If
        Else
            ' Otherwise, the difference passes through DisplayWeight before it is compared with
            ' 0.25, the limit the message gives in lbs.
            iDMI_Constraint_Variation = DisplayWeight(iDMI_Constraint_Max - iDMI_Constraint_Min)
            If iDMI_Constraint_Variation > 0.25 Then
                sTEMP = rm.GetString("Dry Matter Intake constraints vary by more than 0.25 lbs.")
                Warnings.Add(sTEMP)
            End If
        End If
        'Are the calculated DMI constraint range and predicted DMI
        'different values by more than +-5%?
        dblDMI_Diff = 0
        ' The setting picks which prediction is compared: C.PredDMI_NRC when it equals "NRC", and
        ' C.PredDMI for any other value.
        If My.Settings.Pred_DMI_Equation = "NRC" Then
            ' The > 0 guard skips the check when there is no usable prediction, and it keeps the
            ' percentage below from dividing by zero.
            If C.PredDMI_NRC > 0 Then
                If C.PredDMI_NRC < iDMI_Constraint_Min Then
                    dblDMI_Diff = iDMI_Constraint_Min - C.PredDMI_NRC
                ElseIf C.PredDMI_NRC > iDMI_Constraint_Max Then
                    dblDMI_Diff = C.PredDMI_NRC - iDMI_Constraint_Max
                End If
                If dblDMI_Diff > 0 Then
                    ' The gap is measured to the nearer violated bound. For example, a prediction
                    ' of 10 with min 10.6 gives a diff of 0.6, which is 6% > 5 and adds the
                    ' warning. A gap of exactly 5% adds nothing because the test is strict.
                    If (dblDMI_Diff / C.PredDMI_NRC) * 100 > 5 Then
                        sTEMP = rm.GetString("Your Dry Matter Intake constraints differ from the NRC Predicted Dry Matter Intake by more than 5%.")
                        Warnings.Add(sTEMP)
                    End If
                End If
            End If
        Else
            'Predicted DMI equation is ARC Beef 2007.
            If C.PredDMI > 0 Then
                If C.PredDMI < iDMI_Constraint_Min Then
                    dblDMI_Diff = iDMI_Constraint_Min - C.PredDMI
                ElseIf C.PredDMI > iDMI_Constraint_Max Then
                    dblDMI_Diff = C.PredDMI - iDMI_Constraint_Max
                End If
                If dblDMI_Diff > 0 Then
                    ' Same rule as the NRC branch, but with C.PredDMI and a message that does not
                    ' name NRC.
                    If (dblDMI_Diff / C.PredDMI) * 100 > 5 Then
                        sTEMP = rm.GetString("Your Dry Matter Intake constraints differ from the Predicted Dry Matter Intake by more than 5%.")
                        Warnings.Add(sTEMP)
                    End If
                End If
            End If
        End If
        'Amino Acid Potential Warnings
        aWarning = Min_Vit_AA_Potential_Warnings(NCs)
        If aWarning IsNot Nothing AndAlso aWarning.Count > 0 Then
            For i = 0 To aWarning.Count - 1
                Warnings.Add(aWarning.Item(i))
            Next
        End If
        'Is the LYS:MET constraint present when LYS (%MP) is not?
        If bLysMet_Present = True Then
            ' This runs after the LYS:MET flag may have been cleared at the ratio-to-ME step, so
            ' this warning appears only when LYS:MET is still in force.
            If bLYS_MP_Present = False Then
                sTEMP = rm.GetString("The LYS:MET constraint cannot be evaluated unless LYS (%MP) is also included.")
                Warnings.Add(sTEMP)
            End If
        End If
        'Is a zero cost present?
        Dim iFeedsWithSpecifiedZeroCost As Integer = 0
        Dim sOneFeedWithZeroCost As String = ""
        If FCs.Count > 0 Then
            For i = 0 To FCs.Count - 1
                ' A zero-cost feed that is not Selected is not counted.
                If FCs.Item(i).Cost = 0 Then
                    If FCs.Item(i).Selected = True Then
                        iFeedsWithSpecifiedZeroCost += 1
                        ' Only the first zero-cost feed is converted with GetSimplestFeedID; later
                        ' ones are only counted.
                        If sOneFeedWithZeroCost = "" Then
                            sFeed = GetSimplestFeedID(FCs.Item(i).FeedID)
                            sOneFeedWithZeroCost = sFeed
                        End If
                    End If
                End If
            Next
            If iFeedsWithSpecifiedZeroCost > 0 Then
                ' With one such feed, the message ends with that feed's simplified ID. With two or
                ' more feeds, a generic message is used, and none of the feeds are named.
                If iFeedsWithSpecifiedZeroCost = 1 Then
                    sTEMP = rm.GetString("The following feed has a zero cost") + ":  " + sOneFeedWithZeroCost
                ElseIf iFeedsWithSpecifiedZeroCost > 1 Then
                    sTEMP = rm.GetString("A number of feeds have a zero cost.")
                End If
                ' Warnings must already exist when this sub is called; it only appends messages
                ' and never clears or replaces the list.
                Warnings.Add(sTEMP)
            End If
        End If

    End Sub
    ''' <summary>
    ''' For each index j of the three lists, looks up which of the three names at position j occur
    ''' in NCs. When at least two of them occur, it builds one warning from their Get_NC_Label
    ''' labels joined by "vs.".
    ''' </summary>
    Private Function Min_Vit_AA_Potential_Warnings(ByVal NCs As List(Of linNC)) As List(Of String)
        'For a list of nutrient constraints under consideration,
        'return a list of warnings that explain that the cost of a
        'feed blending solution due to one nutrient constraint
        'may be higher than the cost of using one nutrient constraint
        'in lieu of another.
        'Called by frmConstraintWarnings.
        'Notes:
        'Processing is based on all configurations of paired comparisons 
        'of constraints identified by a call to Get_Min_Vit_AA_Potential_Warning_Constraints.
        Dim aConstraints As List(Of String) = New List(Of String)
        ' Read at the same index j as aConstraints, so the three lists must have equal lengths
        ' after the fill call.
        Dim aConstraints_Related_To_This As List(Of String) = New List(Of String) 'Constrains a_Constraint.
        Dim aConstraints_Constrained_By_This As List(Of String) = New List(Of String) 'Constrains a_Constraint.
        'Collect related constraints.
        Dim a_Constraint As String
        Dim sConstrains_Relative_To_This As String = ""
        Dim sConstrained_By_This As String = ""
        ' Holds the third name at index j, which can pair either with the primary constraint or
        ' with the related one.
        Dim sConstrained_By_Double As String = ""
        Dim Warnings As New List(Of String)
        ' With no nutrient constraints there is nothing to pair, so the function returns Nothing
        ' rather than an empty list; the caller checks for both.
        If NCs.Count = 0 Then Return Nothing

        'Collect warnings for this set of nutrient constraints.
        Get_Min_Vit_AA_Potential_Warning_Constraints(aConstraints, aConstraints_Related_To_This, aConstraints_Constrained_By_This)
        ' The three strings are reset for each j, so a match found for one pair cannot leak into
        ' the next message.
        For j = 0 To aConstraints.Count - 1
            'Set a_Constraint.
            a_Constraint = ""
            sConstrains_Relative_To_This = ""
            sConstrained_By_This = ""
            sConstrained_By_Double = ""
            'Refine constraints list.
            For i = 0 To NCs.Count - 1
                ' The ElseIf chain lets each NC fill at most one of the three slots per j. If two
                ' NCs share a name, the later one simply rewrites the same value.
                If NCs.Item(i).Name = aConstraints.Item(j) Then
                    'Constraint of prime interest that constrains other NC's.
                    sConstrains_Relative_To_This = NCs.Item(i).Name
                ElseIf NCs.Item(i).Name = aConstraints_Related_To_This.Item(j) Then
                    'Constraint that relates to sConstrains_Relative_To_This.
                    sConstrained_By_This = NCs.Item(i).Name
                ElseIf NCs.Item(i).Name = aConstraints_Constrained_By_This.Item(j) Then
                    'Constraint that is also constrained by sConstrains_Relative_To_This.
                    sConstrained_By_Double = NCs.Item(i).Name
                End If
            Next

            'Establish the constraint of interest.
            If sConstrains_Relative_To_This <> "" Then
                ' When the primary constraint is present, the label starts with it, and each
                ' present partner is appended. For example, with primary X and double Z present
                ' but related Y absent, the label is "X vs. Z".
                a_Constraint = Get_NC_Label(sConstrains_Relative_To_This)
                If sConstrained_By_This <> "" Then
                    a_Constraint = a_Constraint + " " + rm.GetString("vs.") _
                        + " " + Get_NC_Label(sConstrained_By_This)
                End If
                If sConstrained_By_Double <> "" Then
                    a_Constraint = a_Constraint + " " + rm.GetString("vs.") _
                        + " " + Get_NC_Label(sConstrained_By_Double)
                End If
            ElseIf sConstrained_By_This <> "" AndAlso sConstrained_By_Double <> "" Then
                a_Constraint = a_Constraint + Get_NC_Label(sConstrained_By_This) + " " + rm.GetString("vs.") _
                    + " " + Get_NC_Label(sConstrained_By_Double)
            End If

            'Add the warning if it applies, i.e. two or more constraints are under consideration.
            If a_Constraint.Contains(rm.GetString("vs.")) Then Warnings.Add(a_Constraint)
        Next

        ' A label with only one name never contains "vs.", so each added warning names at least
        ' two constraints.
        Return Warnings

    End Function
    'Archived version.
    Private Function Min_Vit_AA_Potential_Warnings_2(ByVal NCs As List(Of linNC)) As List(Of String)
        'For a list of nutrient constraints under consideration,
        'return a list of warnings that explain that the cost of a
        'feed blending solution due to one nutrient constraint
        'may be higher than the cost of using one nutrient constraint
        'in lieu of another.
        'Organization of this method is intended to match case to
        'text by minimizing string operations for efficiency.
        Dim aConstraints As List(Of String) = New List(Of String)
        Dim aConstraints_Related_To_This As List(Of String) = New List(Of String) 'Constrains a_Constraint.
        Dim aConstraints_Constrained_By_This As List(Of String) = New List(Of String) 'Constrains a_Constraint.
        'Initialize constraints conditions.
        Dim bWarning As Boolean = False
        Dim bConstraintPresent As Boolean
        'Collect related constraints.
        Dim Warnings As New List(Of String)
        Dim ConstraintsToCompare As List(Of Boolean)
        ' For each index j, records True when the primary constraint and at least one of its two
        ' partners occur in NCs. It then builds each message from the primary and the
        ' related-to-this name, even when only the third name matched.
        Get_Min_Vit_AA_Potential_Warning_Constraints(aConstraints, aConstraints_Related_To_This, aConstraints_Constrained_By_This)
        ConstraintsToCompare = New List(Of Boolean)
        ' When NCs is empty, no entries are added. In that case bWarning stays False, and the list
        ' returned is empty rather than Nothing.
        For j = 0 To aConstraints.Count - 1
            bConstraintPresent = False
            'Check that it's in the recipe setup.
            If NCs.Count > 0 Then
                'Obtain the constraint of interest (for Constrained_By_Double).
                For i = 0 To NCs.Count - 1
                    ' Only presence is needed here, so the search stops at the first NC whose name
                    ' matches.
                    If NCs.Item(i).Name = aConstraints.Item(j) Then
                        Dim ConstraintOfInterest As linNC = NCs.Item(i)
                        bConstraintPresent = True
                        Exit For
                    End If
                Next
                If bConstraintPresent = True Then
                    'Amino acid is in the recipe.
                    bConstraintPresent = False
                    'Check that a related constraint is in the recipe.
                    For i = 0 To NCs.Count - 1
                        ' Either partner is enough to mark the pair for a warning; the search
                        ' stops at the first match.
                        If NCs.Item(i).Name = aConstraints_Related_To_This.Item(j) _
                        OrElse NCs.Item(i).Name = aConstraints_Constrained_By_This.Item(j) Then
                            bConstraintPresent = True
                            Exit For
                        End If
                    Next
                    If bConstraintPresent = True Then
                        'Determine if we should warn the user.
                        'aConstraint and one or both of the related constraints are in the recipe.
                        'This variable determines the warning message.
                        ConstraintsToCompare.Add(True)
                        ' Records that at least one pair qualified, so the message-building loop
                        ' below runs only when there is something to add.
                        bWarning = True
                    Else
                        ' A False entry is still added so that position i of ConstraintsToCompare
                        ' keeps matching position i of aConstraints in the loop below.
                        ConstraintsToCompare.Add(False)
                    End If
                Else
                    'Identified constraint not in the recipe set.
                    ConstraintsToCompare.Add(False)
                End If
            End If
        Next
        If bWarning = True Then
            'Some warning condition exists.
            For i = 0 To ConstraintsToCompare.Count - 1
                ' For each True position, the message joins the labels of aConstraints(i) and
                ' aConstraints_Related_To_This(i) with "vs.".
                If ConstraintsToCompare.Item(i) = True Then
                    'Warning applies.
                    Warnings.Add(Get_NC_Label(aConstraints.Item(i)) + " " + (rm.GetString("vs.")) + " " + Get_NC_Label(aConstraints_Related_To_This.Item(i)))
                End If
            Next
        End If

        ' Unlike the function above, this one never returns Nothing.
        Return Warnings

    End Function
End Module
