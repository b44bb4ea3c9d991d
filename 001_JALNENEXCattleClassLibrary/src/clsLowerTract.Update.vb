' Copies one full set of lower-tract inputs into this instance's own fields, so the object keeps
' its own copy of the values. Update first clears the error text. It then copies the scalar flags
' and coefficients, copies the amino acid arrays element by element into the existing field
' arrays, and rebuilds the feed list. Every per-feed Hashtable is replaced with a shallow clone,
' and any error text that has built up is formatted with a heading at the end.
Partial Public Class clsLowerTract

    Public Sub Update(ByVal UseBactAshAdjust As Boolean, ByVal UseFatModel As Boolean, ByVal UseAvgBactAAComp As Boolean, _
                      ByVal AA_CW_Comp() As Single, ByVal AA_NCW_Comp() As Single, ByVal AA_Avg_Bact_Comp() As Single, _
                      ByVal AA_CW_Digestibility As Single, ByVal AA_NCW_Digestibility As Single, ByVal Feeds As List(Of clsFeed), _
                      ByVal Rumen_FFA_Digestibility_C12_0 As Single, ByVal Rumen_FFA_Digestibility_C14_0 As Single, _
                      ByVal Rumen_FFA_Digestibility_C16_0 As Single, ByVal Rumen_FFA_Digestibility_C16_1 As Single, _
                      ByVal Rumen_FFA_Digestibility_C18_0 As Single, ByVal Rumen_FFA_Digestibility_C18_1_Trans As Single, _
                      ByVal Rumen_FFA_Digestibility_C18_1_Cis As Single, ByVal Rumen_FFA_Digestibility_C18_2 As Single, _
                      ByVal Rumen_FFA_Digestibility_C18_3 As Single, ByVal Rumen_FFA_Digestibility_Other As Single, _
                      ByVal ID_Glycerol As Single, ByVal ID_Pigment As Single, _
                      ByVal FC_RE_TP As Single, ByVal FC_RE_CW As Single, ByVal FC_RE_NA As Single, ByVal FC_RE_Sugar As Single, ByVal FC_RE_StarchLike As Single, ByVal FC_RE_CHO As Single, ByVal FC_RE_EE As Single, ByVal FC_RE_Ash As Single, _
                      ByVal NFC_RE_TP As Single, ByVal NFC_RE_CW As Single, ByVal NFC_RE_NA As Single, ByVal NFC_RE_Sugar As Single, ByVal NFC_RE_StarchLike As Single, ByVal NFC_RE_CHO As Single, ByVal NFC_RE_EE As Single, ByVal NFC_RE_Ash As Single, _
                      ByVal Micro_RE_TP As Single, ByVal Micro_RE_CW As Single, ByVal Micro_RE_Ash As Single, _
                      ByVal FC_ID_TP As Single, ByVal NFC_ID_TP As Single, ByVal FC_ID_BNA As Single, ByVal NFC_ID_BNA As Single, ByVal FC_ID_CW As Single, ByVal NFC_ID_CW As Single, ByVal FC_ID_CHO As Single, ByVal NFC_ID_CHO As Single, ByVal FC_ID_Fat As Single, ByVal NFC_ID_Fat As Single, ByVal FC_ID_Ash As Single, ByVal NFC_ID_Ash As Single, ByVal Total_Feed_Ash As Single, ByVal Feed_ID_Ash As Single, _
                      ByVal RUCA1 As Hashtable, ByVal RUCA2 As Hashtable, ByVal RUCA3 As Hashtable, ByVal RUCA4 As Hashtable, _
                      ByVal RUCB1 As Hashtable, ByVal RUCB2 As Hashtable, ByVal RUCB3 As Hashtable, ByVal RUCC As Hashtable, _
                      ByVal RUPA As Hashtable, ByVal RUPB1 As Hashtable, ByVal RUPB2 As Hashtable, ByVal RUPB3 As Hashtable, _
                      ByVal RUPC As Hashtable, ByVal Ash As Hashtable, ByVal EE_Intake As Hashtable, ByVal EE_Rumen_Degraded As Hashtable, _
                      ByVal kp As Hashtable, ByVal Lipolysis As Hashtable, _
                      ByVal FAI_C12_0 As Hashtable, ByVal FAI_C14_0 As Hashtable, ByVal FAI_C16_0 As Hashtable, ByVal FAI_C16_1 As Hashtable, ByVal FAI_C18_0 As Hashtable, _
                      ByVal FAI_C18_1_Trans As Hashtable, ByVal FAI_C18_1_Cis As Hashtable, ByVal FAI_C18_2 As Hashtable, ByVal FAI_C18_3 As Hashtable, ByVal FAI_Other As Hashtable, _
                      ByVal FFA_Duodenal_C12_0 As Hashtable, ByVal FFA_Duodenal_C14_0 As Hashtable, ByVal FFA_Duodenal_C16_0 As Hashtable, ByVal FFA_Duodenal_C16_1 As Hashtable, ByVal FFA_Duodenal_C18_0 As Hashtable, _
                      ByVal FFA_Duodenal_C18_1_Trans As Hashtable, ByVal FFA_Duodenal_C18_1_Cis As Hashtable, ByVal FFA_Duodenal_C18_2 As Hashtable, ByVal FFA_Duodenal_C18_3 As Hashtable, ByVal FFA_Duodenal_Other As Hashtable, _
                      ByVal Glycerol_Intake As Hashtable, ByVal Glycerol_Degraded As Hashtable, ByVal Pigment_Intake As Hashtable, ByVal Pigment_Degraded As Hashtable)

        ' Cleared on every call so messages from an earlier Update do not carry into this one; the
        ' block at the end formats it only when something has been added since this point.
        BadInputs = ""

        'This method takes current values of inputs (which may be from either CPM(whenever this class is being used by the whole CPM Dairy) & command line/user interface (when this class is being run for debugging or by itself rather than as part of the CPM)) & copies them into the model variables of the same name.
        Me.UseBactAshAdjust = UseBactAshAdjust
        Me.UseFatModel = UseFatModel

        Me.UseAvgBactAAComp = UseAvgBactAAComp
        ' Array.Copy writes AA_CW_Comp.Length elements into the existing field array, so the field
        ' must already exist and be at least that long, or Array.Copy throws; a null argument also
        ' throws. If the field is longer, its extra elements keep their previous values. The same
        ' holds for the two copies below.
        Array.Copy(AA_CW_Comp, Me.AA_CW_Comp, AA_CW_Comp.Length)
        Array.Copy(AA_NCW_Comp, Me.AA_NCW_Comp, AA_NCW_Comp.Length)
        Array.Copy(AA_Avg_Bact_Comp, Me.AA_Avg_Bact_Comp, AA_Avg_Bact_Comp.Length)
        Me.AA_CW_Digestibility = AA_CW_Digestibility
        Me.AA_NCW_Digestibility = AA_NCW_Digestibility
        ' A new list is built on each call, so feeds the caller adds or removes later do not
        ' change this one, but the clsFeed objects themselves are shared rather than copied. A
        ' null or empty Feeds leaves _Feeds empty instead of failing.
        _Feeds = New List(Of clsFeed)
        If Not Feeds Is Nothing AndAlso Feeds.Count > 0 Then
            For f = 0 To Feeds.Count - 1
                _Feeds.Add(Feeds(f))
            Next
        End If

        ' The ten rumen free fatty acid digestibilities are stored exactly as given; this method
        ' makes no range check on them.
        Me.Rumen_FFA_Digestibility_C12_0 = Rumen_FFA_Digestibility_C12_0
        Me.Rumen_FFA_Digestibility_C14_0 = Rumen_FFA_Digestibility_C14_0
        Me.Rumen_FFA_Digestibility_C16_0 = Rumen_FFA_Digestibility_C16_0
        Me.Rumen_FFA_Digestibility_C16_1 = Rumen_FFA_Digestibility_C16_1
        Me.Rumen_FFA_Digestibility_C18_0 = Rumen_FFA_Digestibility_C18_0
        Me.Rumen_FFA_Digestibility_C18_1_Trans = Rumen_FFA_Digestibility_C18_1_Trans
        Me.Rumen_FFA_Digestibility_C18_1_Cis = Rumen_FFA_Digestibility_C18_1_Cis
        Me.Rumen_FFA_Digestibility_C18_2 = Rumen_FFA_Digestibility_C18_2
        Me.Rumen_FFA_Digestibility_C18_3 = Rumen_FFA_Digestibility_C18_3
        Me.Rumen_FFA_Digestibility_Other = Rumen_FFA_Digestibility_Other

        ' The glycerol and pigment values and the FC, NFC and microbial RE and ID coefficients
        ' that follow are likewise plain copies of Single values, with no validation in this
        ' method.
        Me.ID_Glycerol = ID_Glycerol
        Me.ID_Pigment = ID_Pigment
        Me.FC_RE_TP = FC_RE_TP
        Me.FC_RE_CW = FC_RE_CW
        Me.FC_RE_NA = FC_RE_NA
        Me.FC_RE_Sugar = FC_RE_Sugar
        Me.FC_RE_StarchLike = FC_RE_StarchLike
        Me.FC_RE_CHO = FC_RE_CHO
        Me.FC_RE_EE = FC_RE_EE
        Me.FC_RE_Ash = FC_RE_Ash

        Me.Micro_RE_TP = Micro_RE_TP
        Me.Micro_RE_CW = Micro_RE_CW
        Me.Micro_RE_Ash = Micro_RE_Ash

        Me.NFC_RE_TP = NFC_RE_TP
        Me.NFC_RE_CW = NFC_RE_CW
        Me.NFC_RE_NA = NFC_RE_NA
        Me.NFC_RE_Sugar = NFC_RE_Sugar
        Me.NFC_RE_StarchLike = NFC_RE_StarchLike
        Me.NFC_RE_CHO = NFC_RE_CHO
        Me.NFC_RE_EE = NFC_RE_EE
        Me.NFC_RE_Ash = NFC_RE_Ash

        Me.FC_ID_TP = FC_ID_TP
        Me.NFC_ID_TP = NFC_ID_TP
        Me.FC_ID_BNA = FC_ID_BNA
        Me.NFC_ID_BNA = NFC_ID_BNA
        Me.FC_ID_CW = FC_ID_CW
        Me.NFC_ID_CW = NFC_ID_CW
        Me.FC_ID_CHO = FC_ID_CHO
        Me.NFC_ID_CHO = NFC_ID_CHO
        Me.FC_ID_Fat = FC_ID_Fat
        Me.NFC_ID_Fat = NFC_ID_Fat
        Me.FC_ID_Ash = FC_ID_Ash
        Me.NFC_ID_Ash = NFC_ID_Ash
        Me.Total_Feed_Ash = Total_Feed_Ash
        Me.Feed_ID_Ash = Feed_ID_Ash


        ' Each table is replaced by its Clone, a shallow copy: the table object is new, so keys
        ' the caller adds or removes later do not appear here, but any reference-type values are
        ' shared. Unlike Feeds, none of these parameters is checked for Nothing. A null table
        ' raises NullReferenceException at its Clone call and stops Update part-way, with the
        ' earlier fields already overwritten.
        Me.RUCA1 = CType(RUCA1.Clone, Hashtable)
        Me.RUCA2 = CType(RUCA2.Clone, Hashtable)
        Me.RUCA3 = CType(RUCA3.Clone, Hashtable)
        Me.RUCA4 = CType(RUCA4.Clone, Hashtable)
        Me.RUCB1 = CType(RUCB1.Clone, Hashtable)
        Me.RUCB2 = CType(RUCB2.Clone, Hashtable)
        Me.RUCB3 = CType(RUCB3.Clone, Hashtable)
        Me.RUCC = CType(RUCC.Clone, Hashtable)
        Me.RUPA = CType(RUPA.Clone, Hashtable)
        Me.RUPB1 = CType(RUPB1.Clone, Hashtable)
        Me.RUPB2 = CType(RUPB2.Clone, Hashtable)
        Me.RUPB3 = CType(RUPB3.Clone, Hashtable)
        Me.RUPC = CType(RUPC.Clone, Hashtable)
        Me.Ash = CType(Ash.Clone, Hashtable)
        Me.EE_Intake = CType(EE_Intake.Clone, Hashtable)
        Me.EE_Rumen_Degraded = CType(EE_Rumen_Degraded.Clone, Hashtable)
        Me.kp = CType(kp.Clone, Hashtable)
        Me.Lipolysis = CType(Lipolysis.Clone, Hashtable)
        Me.FAI_C12_0 = CType(FAI_C12_0.Clone, Hashtable)
        Me.FAI_C14_0 = CType(FAI_C14_0.Clone, Hashtable)
        Me.FAI_C16_0 = CType(FAI_C16_0.Clone, Hashtable)
        Me.FAI_C16_1 = CType(FAI_C16_1.Clone, Hashtable)
        Me.FAI_C18_0 = CType(FAI_C18_0.Clone, Hashtable)
        Me.FAI_C18_1_Trans = CType(FAI_C18_1_Trans.Clone, Hashtable)
        Me.FAI_C18_1_Cis = CType(FAI_C18_1_Cis.Clone, Hashtable)
        Me.FAI_C18_2 = CType(FAI_C18_2.Clone, Hashtable)
        Me.FAI_C18_3 = CType(FAI_C18_3.Clone, Hashtable)
        Me.FAI_Other = CType(FAI_Other.Clone, Hashtable)
        Me.FFA_Duodenal_C12_0 = CType(FFA_Duodenal_C12_0.Clone, Hashtable)
        Me.FFA_Duodenal_C14_0 = CType(FFA_Duodenal_C14_0.Clone, Hashtable)
        Me.FFA_Duodenal_C16_0 = CType(FFA_Duodenal_C16_0.Clone, Hashtable)
        Me.FFA_Duodenal_C16_1 = CType(FFA_Duodenal_C16_1.Clone, Hashtable)
        Me.FFA_Duodenal_C18_0 = CType(FFA_Duodenal_C18_0.Clone, Hashtable)
        Me.FFA_Duodenal_C18_1_Trans = CType(FFA_Duodenal_C18_1_Trans.Clone, Hashtable)
        Me.FFA_Duodenal_C18_1_Cis = CType(FFA_Duodenal_C18_1_Cis.Clone, Hashtable)
        Me.FFA_Duodenal_C18_2 = CType(FFA_Duodenal_C18_2.Clone, Hashtable)
        Me.FFA_Duodenal_C18_3 = CType(FFA_Duodenal_C18_3.Clone, Hashtable)
        Me.FFA_Duodenal_Other = CType(FFA_Duodenal_Other.Clone, Hashtable)
        ' No parameter has this name, so the instance's current FFA_Duodenal table is cloned onto
        ' itself: its contents stay the same and only the table object changes. If the field is
        ' still Nothing at this point, this line throws.
        FFA_Duodenal = CType(FFA_Duodenal.Clone, Hashtable)
        Me.Glycerol_Intake = CType(Glycerol_Intake.Clone, Hashtable)
        Me.Glycerol_Degraded = CType(Glycerol_Degraded.Clone, Hashtable)
        Me.Pigment_Intake = CType(Pigment_Intake.Clone, Hashtable)
        Me.Pigment_Degraded = CType(Pigment_Degraded.Clone, Hashtable)

        ' Worked example: if BadInputs holds "kp, " here, the prefix makes it "Incorrect Lower
        ' Tract Inputs:  kp, ", and the trim below turns that into "Incorrect Lower Tract Inputs:
        ' kp" followed by a line break.
        If BadInputs <> "" Then
            BadInputs = "Incorrect Lower Tract Inputs:  " & BadInputs
            ' Left keeps all but the last two characters of the combined string, and vbCrLf then
            ' ends the message with a line break. Because the prefix is always added first, the
            ' string is long enough for the length minus two never to go negative.
            BadInputs = Left(BadInputs, BadInputs.Length - 2) & vbCrLf
        End If

    End Sub

End Class
