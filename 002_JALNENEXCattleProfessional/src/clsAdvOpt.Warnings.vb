' Builds a list of user-facing warnings about an advanced optimization setup and adds localized
' messages to a list the caller supplies. The public routine first scans the animal's recipe
' outputs. It records which amino-acid constraints (ratio to ME, %MP, grams, %Rqd), the LYS:MET
' constraint and the ME constraint are both visible and included in the optimization, and it reads
' the DMI safe bounds. It then resolves conflicts among those flags and compares the DMI safe
' bounds with predicted DMI. After that it merges in the duplicate-constraint messages that the
' private function builds from the nutrient constraints, and finally it reports selected feeds
' with zero cost. Each message text is passed to mod_RegionalSettingsCode.RM.GetString as its
' lookup key, and warnings are appended in the order the checks run.
Imports JALNENEX.Cattle_Class_Library

Partial Public Class clsAdvOpt

#Region "Check For Accuracy"

    ''' <summary>
    ''' Determines certain cases in which the user should be warned that a potential inaccuracy exists
    ''' </summary>
    Public Shared Sub Get_AdvOpt_Warnings(ByVal C As clsCattle, ByVal FCs As List(Of AdvOpt_FC), ByVal NCs As List(Of AdvOpt_NC), _
                                           ByRef Warnings As List(Of String))

        'PREPARE WARNINGS

        Dim Current_Warning As String
        ' Both DMI safe bounds keep -999 unless a recipe output named exactly "DMI" is found in
        ' the scan below.
        Dim SafeVal_DMI_Min As Single = -999
        Dim SafeVal_DMI_Max As Single = -999
        ' Each flag in this block and the ones below starts False and becomes True only when the
        ' matching recipe output is both visible and in the optimization.
        Dim LYSMET As Boolean = False

        ' Ratio-to-ME flags, one per amino acid; the conflict checks below may clear them again.
        Dim MetMEp As Boolean = False
        Dim LysMEp As Boolean = False
        Dim ArgMEp As Boolean = False
        Dim ThrMEp As Boolean = False
        Dim LeuMEp As Boolean = False
        Dim IleMEp As Boolean = False
        Dim ValMEp As Boolean = False
        Dim HisMEp As Boolean = False
        Dim PheMEp As Boolean = False
        Dim TrpMEp As Boolean = False

        Dim PercMet As Boolean = False         'these MP and ME constraints prohibit the use of other AA constraints
        Dim PercLys As Boolean = False
        Dim PercArg As Boolean = False
        Dim PercThr As Boolean = False
        Dim PercLeu As Boolean = False
        Dim PercIle As Boolean = False
        Dim PercVal As Boolean = False
        Dim PercHis As Boolean = False
        Dim PercPhe As Boolean = False
        Dim PercTrp As Boolean = False

        Dim GperMet As Boolean = False         'these MP and ME constraints render % and g constraints ineffective
        Dim GperLys As Boolean = False
        Dim GperArg As Boolean = False
        Dim GperThr As Boolean = False
        Dim GperLeu As Boolean = False
        Dim GperIle As Boolean = False
        Dim GperVal As Boolean = False
        Dim GperHis As Boolean = False
        Dim GperPhe As Boolean = False
        Dim GperTrp As Boolean = False

        Dim PathMet As Boolean = False  'these Path constraints prohibit use of % and g constraints
        Dim PathLys As Boolean = False
        Dim PathArg As Boolean = False
        Dim PathThr As Boolean = False
        Dim PathLeu As Boolean = False
        Dim PathIle As Boolean = False
        Dim PathVal As Boolean = False
        Dim PathHis As Boolean = False
        Dim PathPhe As Boolean = False
        Dim PathTrp As Boolean = False

        ' Set by the "ME" output; none of the ratio-to-ME constraints can be evaluated unless this
        ' flag is True.
        Dim SafeMinMax As Boolean = False

        ' Single pass over the recipe outputs; only the flags named by their Output text change,
        ' and no flag is ever reset to False here, so a repeated output with the same name cannot
        ' undo an earlier match.
        For A As Integer = 0 To C.RecipeOutputs.Count - 1
            ' Matching compares the whole Output string exactly, so the trailing colon on some
            ' labels (e.g. "ARG (%MP):" but "MET (%MP)") is part of the key and must match the
            ' stored name character for character.
            Select Case C.RecipeOutputs(A).Output
                Case "DMI"
                    ' The DMI safe bounds are taken whatever the row's Visible and InOpt settings
                    ' are, unlike every other case in this Select.
                    SafeVal_DMI_Min = C.RecipeOutputs(A).SafeMinVal
                    SafeVal_DMI_Max = C.RecipeOutputs(A).SafeMaxVal
                Case "LYS:MET"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then LYSMET = True
                Case "MET (%MP)"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PercMet = True
                Case "LYS (%MP)"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PercLys = True
                Case "ARG (%MP):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PercArg = True
                Case "THR (%MP):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PercThr = True
                Case "LEU (%MP):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PercLeu = True
                Case "ILE (%MP):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PercIle = True
                Case "VAL (%MP):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PercVal = True
                Case "HIS (%MP):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PercHis = True
                Case "PHE (%MP):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PercPhe = True
                Case "TRP (%MP):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PercTrp = True
                Case "MET:ME"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then MetMEp = True
                Case "LYS:ME"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then LysMEp = True
                Case "ARG:ME"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then ArgMEp = True
                Case "THR:ME"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then ThrMEp = True
                Case "LEU:ME"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then LeuMEp = True
                Case "ILE:ME"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then IleMEp = True
                Case "VAL:ME"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then ValMEp = True
                Case "HIS:ME"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then HisMEp = True
                Case "PHE:ME"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PheMEp = True
                Case "TRP:ME"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then TrpMEp = True
                Case "ME"
                    ' Both Visible and InOpt must be True; And evaluates both sides here, which is
                    ' harmless because both are plain property reads.
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then SafeMinMax = True
                Case "MET (g)"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then GperMet = True
                Case "LYS (g)"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then GperLys = True
                Case "ARG (g):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then GperArg = True
                Case "THR (g):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then GperThr = True
                Case "LEU (g):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then GperLeu = True
                Case "ILE (g):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then GperIle = True
                Case "VAL (g):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then GperVal = True
                Case "HIS (g):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then GperHis = True
                Case "PHE (g):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then GperPhe = True
                Case "TRP (g):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then GperTrp = True
                Case "MET (%Rqd)"
                    ' The %Rqd labels follow the same colon convention as the %MP and gram labels.
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PathMet = True    'mark detrimental Path constraint as present
                Case "LYS (%Rqd)"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PathLys = True
                Case "ARG (%Rqd):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PathArg = True
                Case "THR (%Rqd):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PathThr = True
                Case "LEU (%Rqd):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PathLeu = True
                Case "ILE (%Rqd):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PathIle = True
                Case "VAL (%Rqd):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PathVal = True
                Case "HIS (%Rqd):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PathHis = True
                Case "PHE (%Rqd):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PathPhe = True
                Case "TRP (%Rqd):"
                    If C.RecipeOutputs(A).Visible And C.RecipeOutputs(A).InOpt Then PathTrp = True    'mark detrimental Path constraint as present
            End Select
        Next

        'DISABLE DETRIMENTAL CONSTRAINTS

        If MetMEp Then
            ' A ratio-to-ME constraint needs the ME output in the optimization. Without it the
            ' user is warned and the flag is cleared, so the LYS:MET check further down treats
            ' MET:ME as absent.
            If Not SafeMinMax Then
                Current_Warning = mod_RegionalSettingsCode.RM.GetString("The MET:ME constraint cannot be evaluated unless ME (%Rqd) is also included.")
                Warnings.Add(Current_Warning)
                MetMEp = False
            Else
                ' Reached only when ME is present, so MET:ME stays active. Any %MP, %Rqd or gram
                ' MET constraint alongside it produces one combined message, not one message per
                ' constraint.
                If PercMet Or PathMet Or GperMet Then
                    'Let the specialized constraint supersede the less specialized ones.
                    Current_Warning = mod_RegionalSettingsCode.RM.GetString("With the MET:ME constraint present, all other MET constraints are ignored.")
                    Warnings.Add(Current_Warning)
                End If
            End If
        End If
        ' The same two-step rule as the MET block, applied to LYS; each amino-acid block reads
        ' only its own flags, so the blocks can run in any order among themselves.
        If LysMEp Then
            If Not SafeMinMax Then
                Current_Warning = mod_RegionalSettingsCode.RM.GetString("The LYS:ME constraint cannot be evaluated unless ME (%Rqd) is also included.")
                Warnings.Add(Current_Warning)
                LysMEp = False
            Else
                If PercLys Or PathLys Or GperLys Then
                    'Let the specialized constraint supersede the less specialized ones.
                    Current_Warning = mod_RegionalSettingsCode.RM.GetString("With the LYS:ME constraint present, all other LYS constraints are ignored.")
                    Warnings.Add(Current_Warning)
                End If
            End If
        End If
        If ArgMEp Then
            If Not SafeMinMax Then
                Current_Warning = mod_RegionalSettingsCode.RM.GetString("The ARG:ME constraint cannot be evaluated unless ME (%Rqd) is also included.")
                Warnings.Add(Current_Warning)
                ArgMEp = False
            Else
                If PercArg Or PathArg Or GperArg Then
                    'Let the specialized constraint supersede the less specialized ones.
                    Current_Warning = mod_RegionalSettingsCode.RM.GetString("With the ARG:ME constraint present, all other ARG constraints are ignored.")
                    Warnings.Add(Current_Warning)
                End If
            End If
        End If
        ' THR follows the same ME-requirement and supersede rule as the blocks above.
        If ThrMEp Then
            If Not SafeMinMax Then
                Current_Warning = mod_RegionalSettingsCode.RM.GetString("The THR:ME constraint cannot be evaluated unless ME (%Rqd) is also included.")
                Warnings.Add(Current_Warning)
                ThrMEp = False
            Else
                If PercThr Or PathThr Or GperThr Then
                    'Let the specialized constraint supersede the less specialized ones.
                    Current_Warning = mod_RegionalSettingsCode.RM.GetString("With the THR:ME constraint present, all other THR constraints are ignored.")
                    Warnings.Add(Current_Warning)
                End If
            End If
        End If
        If LeuMEp Then
            If Not SafeMinMax Then
                Current_Warning = mod_RegionalSettingsCode.RM.GetString("The LEU:ME constraint cannot be evaluated unless ME (%Rqd) is also included.")
                Warnings.Add(Current_Warning)
                LeuMEp = False
            Else
                If PercLeu Or PathLeu Or GperLeu Then
                    'Let the specialized constraint supersede the less specialized ones.
                    Current_Warning = mod_RegionalSettingsCode.RM.GetString("With the LEU:ME constraint present, all other LEU constraints are ignored.")
                    Warnings.Add(Current_Warning)
                End If
            End If
        End If
        If IleMEp Then
            If Not SafeMinMax Then
                Current_Warning = mod_RegionalSettingsCode.RM.GetString("The ILE:ME constraint cannot be evaluated unless ME (%Rqd) is also included.")
                Warnings.Add(Current_Warning)
                IleMEp = False
            Else
                If PercIle Or PathIle Or GperIle Then
                    'Let the specialized constraint supersede the less specialized ones.
                    Current_Warning = mod_RegionalSettingsCode.RM.GetString("With the ILE:ME constraint present, all other ILE constraints are ignored.")
                    Warnings.Add(Current_Warning)
                End If
            End If
        End If
        ' VAL follows the same ME-requirement and supersede rule as the blocks above.
        If ValMEp Then
            If Not SafeMinMax Then
                Current_Warning = mod_RegionalSettingsCode.RM.GetString("The VAL:ME constraint cannot be evaluated unless ME (%Rqd) is also included.")
                Warnings.Add(Current_Warning)
                ValMEp = False
            Else
                If PercVal Or PathVal Or GperVal Then
                    'Let the specialized constraint supersede the less specialized ones.
                    Current_Warning = mod_RegionalSettingsCode.RM.GetString("With the VAL:ME constraint present, all other VAL constraints are ignored.")
                    Warnings.Add(Current_Warning)
                End If
            End If
        End If
        If HisMEp Then
            If Not SafeMinMax Then
                Current_Warning = mod_RegionalSettingsCode.RM.GetString("The HIS:ME constraint cannot be evaluated unless ME (%Rqd) is also included.")
                Warnings.Add(Current_Warning)
                HisMEp = False
            Else
                If PercHis Or PathHis Or GperHis Then
                    'Let the specialized constraint supersede the less specialized ones.
                    Current_Warning = mod_RegionalSettingsCode.RM.GetString("With the HIS:ME constraint present, all other HIS constraints are ignored.")
                    Warnings.Add(Current_Warning)
                End If
            End If
        End If
        If PheMEp Then
            If Not SafeMinMax Then
                Current_Warning = mod_RegionalSettingsCode.RM.GetString("The PHE:ME constraint cannot be evaluated unless ME (%Rqd) is also included.")
                Warnings.Add(Current_Warning)
                PheMEp = False
            Else
                If PercPhe Or PathPhe Or GperPhe Then
                    'Let the specialized constraint supersede the less specialized ones.
                    Current_Warning = mod_RegionalSettingsCode.RM.GetString("With the PHE:ME constraint present, all other PHE constraints are ignored.")
                    Warnings.Add(Current_Warning)
                End If
            End If
        End If
        ' TRP follows the same ME-requirement and supersede rule as the blocks above.
        If TrpMEp Then
            If Not SafeMinMax Then
                Current_Warning = mod_RegionalSettingsCode.RM.GetString("The TRP:ME constraint cannot be evaluated unless ME (%Rqd) is also included.")
                Warnings.Add(Current_Warning)
                TrpMEp = False
            Else
                If PercTrp Or PathTrp Or GperTrp Then
                    'Let the specialized constraint supersede the less specialized ones.
                    Current_Warning = mod_RegionalSettingsCode.RM.GetString("With the TRP:ME constraint present, all other TRP constraints are ignored.")
                    Warnings.Add(Current_Warning)
                End If
            End If
        End If
        ' This must run after the MET and LYS blocks, because those blocks may already have
        ' cleared MetMEp or LysMEp when ME is missing; only a ratio-to-ME constraint that is still
        ' active can override LYS:MET.
        If MetMEp Or LysMEp Then
            ' Exactly one of the three messages is chosen, depending on which of MET:ME and LYS:ME
            ' is still active.
            If LYSMET Then
                'Let the specialized constraint supersede the less specialized ones.
                If MetMEp And LysMEp Then
                    Current_Warning = mod_RegionalSettingsCode.RM.GetString("With the MET:ME and LYS:ME constraints present, the LYS:MET constraint is ignored.")
                ElseIf MetMEp Then
                    Current_Warning = mod_RegionalSettingsCode.RM.GetString("With the MET:ME constraint present, the LYS:MET constraint is ignored.")
                Else    'LYSMEp
                    Current_Warning = mod_RegionalSettingsCode.RM.GetString("With the LYS:ME constraint present, the LYS:MET constraint is ignored.")
                End If
                Warnings.Add(Current_Warning)
                ' Clearing LYSMET keeps the later "LYS:MET needs LYS (%MP)" check from also
                ' reporting a constraint that has already been reported as ignored.
                LYSMET = False
            End If
        End If

        'DETERMINE DMI ISSUES

        Dim DMIpred As Single = 0
        ' Each offset is the percentage distance of a safe bound from predicted DMI, with its sign
        ' dropped by Math.Abs.
        Dim DMIpred_MinDCsafeMin_pct_offset As Single = 0
        Dim DMIpred_MaxDCsafeMin_pct_offset As Single = 0

        ' The saved equation setting picks the prediction: the value "NRC" uses PredDMI_NRC, and
        ' any other value uses PredDMI.
        If My.Settings.Pred_DMI_Equation = "NRC" Then       'Get the appropriate DMIpred value 
            DMIpred = C.PredDMI_NRC
        Else
            DMIpred = C.PredDMI
        End If

        'calc SafeMax/SafeMin offset from predDMI
        DMIpred_MaxDCsafeMin_pct_offset = (100 * (Math.Abs(SafeVal_DMI_Max - DMIpred) / DMIpred))
        ' Example: with predicted DMI 20, safe max 26 and safe min 16, the max offset is
        ' 100*|26-20|/20 = 30 and the min offset is 100*|16-20|/20 = 20, so only the maximum-bound
        ' message below is issued.
        DMIpred_MinDCsafeMin_pct_offset = (100 * (Math.Abs(SafeVal_DMI_Min - DMIpred) / DMIpred))

        'determine offset warning

        If (DMIpred_MaxDCsafeMin_pct_offset > 25) Or _
           (DMIpred_MinDCsafeMin_pct_offset > 25) Then
            ' Checked first so that both bounds beyond 25% give one combined message instead of
            ' two separate ones.
            If (DMIpred_MaxDCsafeMin_pct_offset > 25) And (DMIpred_MinDCsafeMin_pct_offset > 25) Then
                Current_Warning = mod_RegionalSettingsCode.RM.GetString("Both your Safe Min/Max Dry Matter Intake constraints differ from the Predicted Dry Matter Intake by more than 25%.")
                Warnings.Add(Current_Warning)
            ElseIf DMIpred_MinDCsafeMin_pct_offset > 25 Then
                Current_Warning = mod_RegionalSettingsCode.RM.GetString("Your Safe Mininum Dry Matter Intake constraint differs from the Predicted Dry Matter Intake by more than 25%.")
                Warnings.Add(Current_Warning)
            Else
                Current_Warning = mod_RegionalSettingsCode.RM.GetString("Your Safe Maximum Dry Matter Intake constraint differs from the Predicted Dry Matter Intake by more than 25%.")
                Warnings.Add(Current_Warning)
            End If
        End If

        'GET MIN VIT AA POTENTIAL DUPLICATION WARNINGS

        Dim MVAAPD_Warnings As List(Of String) = Min_Vit_AA_Potential_Warnings(NCs)

        ' The helper returns Nothing when there are no nutrient constraints, so the null check
        ' must come before Count is used.
        If Not MVAAPD_Warnings Is Nothing Then
            If MVAAPD_Warnings.Count > 0 Then
                For A As Integer = 0 To MVAAPD_Warnings.Count - 1
                    Warnings.Add(MVAAPD_Warnings(A))
                Next
            End If
        End If

        'WARN WHEN LYS:MET IS USED BUT THE LYS (%MP) CONSTRAINT IS ABSENT
        If LYSMET = True Then
            ' Runs after LYSMET may have been cleared by the ME supersede rule, so it only fires
            ' when LYS:MET is still active and no LYS (%MP) output is in the optimization.
            If PercLys = False Then
                Current_Warning = mod_RegionalSettingsCode.RM.GetString("The LYS:MET constraint cannot be evaluated unless LYS (%MP) is also included.")
                Warnings.Add(Current_Warning)
            End If
        End If

        'ERROR TRAP ZERO-COST FEEDS
        Dim NumberOfZeroCostFeeds As Integer = 0
        ' Holds the ID of the first zero-cost selected feed only; later matches are counted but
        ' their IDs are not kept.
        Dim ZeroCostFeedName As String = ""
        If FCs.Count > 0 Then
            For f As Integer = 0 To FCs.Count - 1
                ' A feed counts only when its cost is exactly 0 and it is selected; unselected
                ' free feeds are not reported.
                If FCs(f).Cost = 0 AndAlso FCs(f).Selected Then
                    NumberOfZeroCostFeeds += 1
                    If ZeroCostFeedName = "" Then
                        ZeroCostFeedName = GetSimplestFeedID(FCs(f).FeedID)
                    End If
                End If
            Next
            If NumberOfZeroCostFeeds > 0 Then
                ' With one match the message includes that feed's ID, e.g. "...zero cost:  <id>";
                ' with two or more a generic message is used, and the ElseIf is always True inside
                ' this outer branch.
                If NumberOfZeroCostFeeds = 1 Then
                    Current_Warning = mod_RegionalSettingsCode.RM.GetString("The following feed has a zero cost") & ":  " & ZeroCostFeedName
                ElseIf NumberOfZeroCostFeeds > 1 Then
                    Current_Warning = mod_RegionalSettingsCode.RM.GetString("A number of feeds have a zero cost.")
                End If
                Warnings.Add(Current_Warning)
            End If
        End If

    End Sub



#End Region

#Region "Min_Vit_AA_Potential_Warnings"

    ''' <summary>
    ''' For each amino acid, checks whether more than one of its ratio-to-ME, gram and %Rqd nutrient
    ''' constraints is present, and returns one "A vs. B" message per conflicting amino acid. It
    ''' returns Nothing when there are no constraints and an empty list when nothing conflicts.
    ''' </summary>
    Private Shared Function Min_Vit_AA_Potential_Warnings(ByVal NCs As List(Of AdvOpt_NC)) As List(Of String)

        Dim Warnings As New List(Of String)
        ' Returning Nothing here instead of the empty list means the caller has to handle both
        ' Nothing and an empty list.
        If NCs.Count = 0 Then Return Nothing

        Dim NCs_Names_AA_MEp As New List(Of String)
        Dim NCs_Names_AA_g As New List(Of String)
        Dim NCs_Names_AA_pctRqd As New List(Of String)

        ' Fills the three name lists, which are read as parallel arrays: index NC in each list
        ' must refer to the same amino acid, and the other two lists must be at least as long as
        ' the ratio-to-ME list.
        Get_Min_Vit_AA_Potential_Warning_Constraints(NCs_Names_AA_MEp, NCs_Names_AA_g, NCs_Names_AA_pctRqd)

        Dim AAin_MEp As String = ""
        Dim AAin_g As String = ""
        Dim AAin_pctRqd As String = ""
        Dim Temp As String

        'Loop through Nutrient Constraints.  Assure that for each AA only one of the possibilities (MEp vs. G vs. %Rqd) is set.
        For NC As Integer = 0 To NCs_Names_AA_MEp.Count - 1  'Go through each Nutrient Constraint

            ' All four strings are reset at the start of each pass so that a match from the
            ' previous amino acid cannot carry over.
            Temp = ""  'reset Temp
            AAin_MEp = ""
            AAin_g = ""
            AAin_pctRqd = ""

            'Go through each relevent constraint name
            For Constraint As Integer = 0 To NCs.Count - 1

                ' The ElseIf chain records a constraint under at most one category; the test order
                ' matters only if the same name appears in two of the lists.
                If NCs(Constraint).Name = NCs_Names_AA_MEp(NC) Then
                    AAin_MEp = NCs(Constraint).Name
                ElseIf NCs(Constraint).Name = NCs_Names_AA_g(NC) Then
                    AAin_g = NCs(Constraint).Name
                ElseIf NCs(Constraint).Name = NCs_Names_AA_pctRqd(NC) Then
                    AAin_pctRqd = NCs(Constraint).Name
                End If

            Next Constraint

            ' When the ratio-to-ME constraint is present, it leads the message and each other
            ' constraint found is appended with "vs.". If it is present alone, no "vs." is added
            ' and no warning is produced.
            If AAin_MEp <> "" Then
                Temp = Get_NC_Label(AAin_MEp)
                If AAin_g <> "" Then
                    Temp = Temp & " " & mod_RegionalSettingsCode.RM.GetString("vs.") & " " & Get_NC_Label(AAin_g)
                End If
                If AAin_pctRqd <> "" Then
                    Temp = Temp & " " & mod_RegionalSettingsCode.RM.GetString("vs.") & " " & Get_NC_Label(AAin_pctRqd)
                End If
            Else
                ' Without a ratio-to-ME constraint, a conflict requires both the gram and the %Rqd
                ' constraints; a single one of them leaves Temp empty.
                If AAin_g <> "" Then
                    If AAin_pctRqd <> "" Then
                        Temp = Temp & Get_NC_Label(AAin_g) & " " & mod_RegionalSettingsCode.RM.GetString("vs.") & " " & Get_NC_Label(AAin_pctRqd)
                    End If
                End If
            End If

            'If a nutrient has two constraint names in it, it is a duplicate constraint and needs to be marked as such
            If Temp.Contains(mod_RegionalSettingsCode.RM.GetString("vs.")) Then
                Warnings.Add(Temp)
            End If

        Next NC


        ' An empty list here means no amino acid had a conflict; the caller then adds nothing from
        ' this step.
        Return Warnings

    End Function


#End Region

End Class
