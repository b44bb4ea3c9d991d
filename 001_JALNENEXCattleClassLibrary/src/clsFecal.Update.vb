' Copies a caller's whole set of totals, per-category values, flows and Hashtables into the fields
' of clsFecal, then formats any screen message collected in BadInputs. The Single values are
' copied by value. The Feeds list is kept by reference, and each Hashtable is replaced by its own
' shallow clone. BadInputs is cleared before any field is assigned, so the screen at the end only
' reports text added during this call. Every Hashtable argument must be non-Nothing, because the
' Clone calls run after the scalar fields are already overwritten.
Option Strict On
Partial Public Class clsFecal

    '--- Inputs ---

    '=========================================================================
    Public Sub Update(ByVal Feeds As List(Of clsFeed),
                      ByVal UseFatModel As Boolean,
                      ByVal TotalDMFed As Single,
                      ByVal Total_FID_RUCA1 As Single,
                      ByVal Total_FID_RUCA2 As Single,
                      ByVal Total_FID_RUCA3 As Single,
                      ByVal Total_FID_RUCA4 As Single,
                      ByVal Total_FID_RUCB1 As Single,
                      ByVal Total_FID_RUCB2 As Single,
                      ByVal Total_FID_RUCB3 As Single,
                      ByVal Total_FID_RUCC As Single,
                      ByVal Total_FID_RUPA As Single,
                      ByVal Total_FID_RUPB1 As Single,
                      ByVal Total_FID_RUPB2 As Single,
                      ByVal Total_FID_RUPB3 As Single,
                      ByVal Total_FID_RUPC As Single,
                      ByVal Total_FID_Ash As Single,
                      ByVal FC_RE_TP As Single,
                      ByVal FC_RE_CW As Single,
                      ByVal FC_RE_NA As Single,
                      ByVal FC_RE_CHO As Single,
                      ByVal FC_RE_EE As Single,
                      ByVal FC_RE_Ash As Single,
                      ByVal NFC_RE_TP As Single,
                      ByVal NFC_RE_CW As Single,
                      ByVal NFC_RE_NA As Single,
                      ByVal NFC_RE_CHO As Single,
                      ByVal NFC_RE_EE As Single,
                      ByVal NFC_RE_Ash As Single,
                      ByVal FC_Abs_TP As Single,
                      ByVal FC_Abs_CW As Single,
                      ByVal FC_Abs_NA As Single,
                      ByVal FC_Abs_CHO As Single,
                      ByVal FC_Abs_EE As Single,
                      ByVal FC_Abs_Ash As Single,
                      ByVal NFC_Abs_TP As Single,
                      ByVal NFC_Abs_CW As Single,
                      ByVal NFC_Abs_NA As Single,
                      ByVal NFC_Abs_CHO As Single,
                      ByVal NFC_Abs_EE As Single,
                      ByVal NFC_Abs_Ash As Single,
                      ByVal Micro_RE_EE As Single,
                      ByVal Micro_Abs_EE_wo_FatModel As Single,
                      ByVal Total_Bact_Ash As Single,
                      ByVal Feed_Available_Ash As Single,
                      ByVal Feed_Digested_Ash As Single,
                      ByVal Micro_Digested_Ash As Single,
                      ByVal C12_0_Flow As Single,
                      ByVal C14_0_Flow As Single,
                      ByVal C16_0_Flow As Single,
                      ByVal C16_1_Flow As Single,
                      ByVal C18_0_Flow As Single,
                      ByVal C18_1_Trans_Flow As Single,
                      ByVal C18_1_Cis_Flow As Single,
                      ByVal C18_2_Flow As Single,
                      ByVal C18_3_Flow As Single,
                      ByVal C_Other_Flow As Single,
                      ByVal Glycerol_Flow As Single,
                      ByVal Pigment_Flow As Single,
                      ByVal C12_0_Abs As Single,
                      ByVal C14_0_Abs As Single,
                      ByVal C16_0_Abs As Single,
                      ByVal C16_1_Abs As Single,
                      ByVal C18_0_Abs As Single,
                      ByVal C18_1_Trans_Abs As Single,
                      ByVal C18_1_Cis_Abs As Single,
                      ByVal C18_2_Abs As Single,
                      ByVal C18_3_Abs As Single,
                      ByVal C_Other_Abs As Single,
                      ByVal Glycerol_Abs As Single,
                      ByVal Pigment_Abs As Single,
                      ByVal Micro_EE_Brk_Flow_C12_0 As Single,
                      ByVal Micro_EE_Brk_Flow_C14_0 As Single,
                      ByVal Micro_EE_Brk_Flow_C16_0 As Single,
                      ByVal Micro_EE_Brk_Flow_C16_1 As Single,
                      ByVal Micro_EE_Brk_Flow_C18_0 As Single,
                      ByVal Micro_EE_Brk_Flow_C18_1_Trans As Single,
                      ByVal Micro_EE_Brk_Flow_C18_1_Cis As Single,
                      ByVal Micro_EE_Brk_Flow_C18_2 As Single,
                      ByVal Micro_EE_Brk_Flow_C18_3 As Single,
                      ByVal Micro_EE_Brk_Flow_Other As Single,
                      ByVal Micro_EE_Brk_Flow_Glycerol As Single,
                      ByVal Micro_Abs_C12_0 As Single,
                      ByVal Micro_Abs_C14_0 As Single,
                      ByVal Micro_Abs_C16_0 As Single,
                      ByVal Micro_Abs_C16_1 As Single,
                      ByVal Micro_Abs_C18_0 As Single,
                      ByVal Micro_Abs_C18_1_Trans As Single,
                      ByVal Micro_Abs_C18_1_Cis As Single,
                      ByVal Micro_Abs_C18_2 As Single,
                      ByVal Micro_Abs_C18_3 As Single,
                      ByVal Micro_Abs_Other As Single,
                      ByVal Micro_Abs_Glycerol As Single,
                      ByVal Total_EE_Absorbed As Single,
                      ByVal Micro_Abs_TP As Single,
                      ByVal Micro_Abs_CW As Single,
                      ByVal Micro_Abs_NA As Single,
                      ByVal Micro_Abs_CHO As Single,
                      ByVal Micro_Abs_EE As Single,
                      ByVal Micro_Abs_Ash As Single,
                      ByVal Ash_Intake As Single,
                      ByVal EE_Intake As Single,
                      ByVal CHO_Intake As Single,
                      ByVal Protein_Intake As Single,
                      ByVal Ash_Degraded As Single,
                      ByVal EE_Degraded As Single,
                      ByVal CHO_Degraded As Single,
                      ByVal Protein_Degraded As Single,
                      ByVal RUCA1 As Hashtable,
                      ByVal RUCA2 As Hashtable,
                      ByVal RUCA3 As Hashtable,
                      ByVal RUCA4 As Hashtable,
                      ByVal RUCB1 As Hashtable,
                      ByVal RUCB2 As Hashtable,
                      ByVal RUCB3 As Hashtable,
                      ByVal RUCC As Hashtable,
                      ByVal RUPA As Hashtable,
                      ByVal RUPB1 As Hashtable,
                      ByVal RUPB2 As Hashtable,
                      ByVal RUPB3 As Hashtable,
                      ByVal RUPC As Hashtable,
                      ByVal Ash As Hashtable,
                      ByVal FID_RUCA1 As Hashtable,
                      ByVal FID_RUCA2 As Hashtable,
                      ByVal FID_RUCA3 As Hashtable,
                      ByVal FID_RUCA4 As Hashtable,
                      ByVal FID_RUCB1 As Hashtable,
                      ByVal FID_RUCB2 As Hashtable,
                      ByVal FID_RUCB3 As Hashtable,
                      ByVal FID_RUCC As Hashtable,
                      ByVal FID_RUPA As Hashtable,
                      ByVal FID_RUPB1 As Hashtable,
                      ByVal FID_RUPB2 As Hashtable,
                      ByVal FID_RUPB3 As Hashtable,
                      ByVal FID_RUPC As Hashtable,
                      ByVal FID_Ash As Hashtable,
                      ByVal EE_Escape As Hashtable,
                      ByVal EE_Absorbed As Hashtable)

        ' Clearing BadInputs first stops a message from an earlier Update from showing up again in
        ' this call's screen. After this the only way the screen block can fire is if text is
        ' added to BadInputs while the assignments below run.
        BadInputs = ""
        ' List(Of clsFeed) is a reference type, so only the reference is stored. Items the caller
        ' adds to or removes from this list later are seen through Me.Feeds as well.
        Me.Feeds = Feeds
        ' This method only records the flag and does not branch on it. Micro_Abs_EE_wo_FatModel,
        ' further down, is stored whatever the flag's value.
        Me.UseFatModel = UseFatModel
        ' The Single arguments are value types, so each field gets its own copy. Nothing in this
        ' method checks their sign or range, and zero or negative values are stored unchanged.
        Me.TotalDMFed = TotalDMFed
        ' The fourteen Total_FID_* totals run in the same order as the fourteen FID_* Hashtables
        ' cloned further down. Keeping that order makes it easy to check that each total has its
        ' matching table.
        Me.Total_FID_RUCA1 = Total_FID_RUCA1
        Me.Total_FID_RUCA2 = Total_FID_RUCA2
        Me.Total_FID_RUCA3 = Total_FID_RUCA3
        Me.Total_FID_RUCA4 = Total_FID_RUCA4
        Me.Total_FID_RUCB1 = Total_FID_RUCB1
        Me.Total_FID_RUCB2 = Total_FID_RUCB2
        Me.Total_FID_RUCB3 = Total_FID_RUCB3
        Me.Total_FID_RUCC = Total_FID_RUCC
        Me.Total_FID_RUPA = Total_FID_RUPA
        Me.Total_FID_RUPB1 = Total_FID_RUPB1
        Me.Total_FID_RUPB2 = Total_FID_RUPB2
        Me.Total_FID_RUPB3 = Total_FID_RUPB3
        Me.Total_FID_RUPC = Total_FID_RUPC
        Me.Total_FID_Ash = Total_FID_Ash
        ' The FC_RE_* and NFC_RE_* groups each hold the same six suffixes (TP, CW, NA, CHO, EE,
        ' Ash). The FC_Abs_* and NFC_Abs_* groups below repeat the same six, so a new suffix has
        ' to be added in four places.
        Me.FC_RE_TP = FC_RE_TP
        Me.FC_RE_CW = FC_RE_CW
        Me.FC_RE_NA = FC_RE_NA
        Me.FC_RE_CHO = FC_RE_CHO
        Me.FC_RE_EE = FC_RE_EE
        Me.FC_RE_Ash = FC_RE_Ash
        Me.NFC_RE_TP = NFC_RE_TP
        Me.NFC_RE_CW = NFC_RE_CW
        Me.NFC_RE_NA = NFC_RE_NA
        Me.NFC_RE_CHO = NFC_RE_CHO
        Me.NFC_RE_EE = NFC_RE_EE
        Me.NFC_RE_Ash = NFC_RE_Ash
        ' These absorbed values are kept separate from the RE values above, and nothing here
        ' checks that one is not greater than the other.
        Me.FC_Abs_TP = FC_Abs_TP
        Me.FC_Abs_CW = FC_Abs_CW
        Me.FC_Abs_NA = FC_Abs_NA
        Me.FC_Abs_CHO = FC_Abs_CHO
        Me.FC_Abs_EE = FC_Abs_EE
        Me.FC_Abs_Ash = FC_Abs_Ash
        Me.NFC_Abs_TP = NFC_Abs_TP
        Me.NFC_Abs_CW = NFC_Abs_CW
        Me.NFC_Abs_NA = NFC_Abs_NA
        Me.NFC_Abs_CHO = NFC_Abs_CHO
        Me.NFC_Abs_EE = NFC_Abs_EE
        Me.NFC_Abs_Ash = NFC_Abs_Ash
        ' Micro_RE_EE and Micro_Abs_EE_wo_FatModel are the only two micro values stored before the
        ' per-acid micro breakdowns. Micro_Abs_EE, further down, is a separate argument and field,
        ' and neither one is derived from the other here.
        Me.Micro_RE_EE = Micro_RE_EE
        Me.Micro_Abs_EE_wo_FatModel = Micro_Abs_EE_wo_FatModel
        ' The four ash values are stored as they are given. Nothing here checks that
        ' Feed_Digested_Ash is not larger than Feed_Available_Ash.
        Me.Total_Bact_Ash = Total_Bact_Ash
        Me.Feed_Available_Ash = Feed_Available_Ash
        Me.Feed_Digested_Ash = Feed_Digested_Ash
        Me.Micro_Digested_Ash = Micro_Digested_Ash
        ' The *_Flow group has twelve entries (ten C entries, Glycerol and Pigment). The *_Abs
        ' group that follows has the same twelve, in the same order.
        Me.C12_0_Flow = C12_0_Flow
        Me.C14_0_Flow = C14_0_Flow
        Me.C16_0_Flow = C16_0_Flow
        Me.C16_1_Flow = C16_1_Flow
        Me.C18_0_Flow = C18_0_Flow
        Me.C18_1_Trans_Flow = C18_1_Trans_Flow
        Me.C18_1_Cis_Flow = C18_1_Cis_Flow
        Me.C18_2_Flow = C18_2_Flow
        Me.C18_3_Flow = C18_3_Flow
        Me.C_Other_Flow = C_Other_Flow
        Me.Glycerol_Flow = Glycerol_Flow
        Me.Pigment_Flow = Pigment_Flow
        ' Each *_Abs field pairs with the *_Flow field of the same prefix just above. The pairing
        ' only holds by name and order, since no code here links them.
        Me.C12_0_Abs = C12_0_Abs
        Me.C14_0_Abs = C14_0_Abs
        Me.C16_0_Abs = C16_0_Abs
        Me.C16_1_Abs = C16_1_Abs
        Me.C18_0_Abs = C18_0_Abs
        Me.C18_1_Trans_Abs = C18_1_Trans_Abs
        Me.C18_1_Cis_Abs = C18_1_Cis_Abs
        Me.C18_2_Abs = C18_2_Abs
        Me.C18_3_Abs = C18_3_Abs
        Me.C_Other_Abs = C_Other_Abs
        Me.Glycerol_Abs = Glycerol_Abs
        Me.Pigment_Abs = Pigment_Abs
        ' The Micro_EE_Brk_Flow_* group has eleven entries and, unlike the *_Flow group above, has
        ' no Pigment entry. The Micro_Abs_* group after it follows the same eleven.
        Me.Micro_EE_Brk_Flow_C12_0 = Micro_EE_Brk_Flow_C12_0
        Me.Micro_EE_Brk_Flow_C14_0 = Micro_EE_Brk_Flow_C14_0
        Me.Micro_EE_Brk_Flow_C16_0 = Micro_EE_Brk_Flow_C16_0
        Me.Micro_EE_Brk_Flow_C16_1 = Micro_EE_Brk_Flow_C16_1
        Me.Micro_EE_Brk_Flow_C18_0 = Micro_EE_Brk_Flow_C18_0
        Me.Micro_EE_Brk_Flow_C18_1_Trans = Micro_EE_Brk_Flow_C18_1_Trans
        Me.Micro_EE_Brk_Flow_C18_1_Cis = Micro_EE_Brk_Flow_C18_1_Cis
        Me.Micro_EE_Brk_Flow_C18_2 = Micro_EE_Brk_Flow_C18_2
        Me.Micro_EE_Brk_Flow_C18_3 = Micro_EE_Brk_Flow_C18_3
        Me.Micro_EE_Brk_Flow_Other = Micro_EE_Brk_Flow_Other
        Me.Micro_EE_Brk_Flow_Glycerol = Micro_EE_Brk_Flow_Glycerol
        ' These per-acid micro values are separate from the Micro_Abs_TP through Micro_Abs_Ash
        ' fields below, which are stored as separate arguments.
        Me.Micro_Abs_C12_0 = Micro_Abs_C12_0
        Me.Micro_Abs_C14_0 = Micro_Abs_C14_0
        Me.Micro_Abs_C16_0 = Micro_Abs_C16_0
        Me.Micro_Abs_C16_1 = Micro_Abs_C16_1
        Me.Micro_Abs_C18_0 = Micro_Abs_C18_0
        Me.Micro_Abs_C18_1_Trans = Micro_Abs_C18_1_Trans
        Me.Micro_Abs_C18_1_Cis = Micro_Abs_C18_1_Cis
        Me.Micro_Abs_C18_2 = Micro_Abs_C18_2
        Me.Micro_Abs_C18_3 = Micro_Abs_C18_3
        Me.Micro_Abs_Other = Micro_Abs_Other
        Me.Micro_Abs_Glycerol = Micro_Abs_Glycerol
        ' Total_EE_Absorbed is stored as given. It is not recomputed from the per-acid *_Abs or
        ' Micro_Abs_* fields, so keeping it consistent with them is up to the caller.
        Me.Total_EE_Absorbed = Total_EE_Absorbed
        ' The six Micro_Abs_* fields here use the same suffixes as the FC and NFC groups above
        ' (TP, CW, NA, CHO, EE, Ash).
        Me.Micro_Abs_TP = Micro_Abs_TP
        Me.Micro_Abs_CW = Micro_Abs_CW
        Me.Micro_Abs_NA = Micro_Abs_NA
        Me.Micro_Abs_CHO = Micro_Abs_CHO
        Me.Micro_Abs_EE = Micro_Abs_EE
        Me.Micro_Abs_Ash = Micro_Abs_Ash
        ' The four intake values and the four degraded values below use the same four names (Ash,
        ' EE, CHO, Protein). Their order differs from the six-suffix groups above.
        Me.Ash_Intake = Ash_Intake
        Me.EE_Intake = EE_Intake
        Me.CHO_Intake = CHO_Intake
        Me.Protein_Intake = Protein_Intake
        ' The degraded values are stored next to the intake values with no check that a degraded
        ' amount stays below its intake.
        Me.Ash_Degraded = Ash_Degraded
        Me.EE_Degraded = EE_Degraded
        Me.CHO_Degraded = CHO_Degraded
        Me.Protein_Degraded = Protein_Degraded
        ' Each Hashtable is cloned so this object owns its own table. After that, the caller
        ' adding, removing or replacing entries does not change these fields. Hashtable.Clone is
        ' shallow, so keys and values are shared, and a mutable object stored as a value could
        ' still be changed through either table. If any argument is Nothing, Clone throws here,
        ' after every scalar field above has already been overwritten.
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
        ' The FID_* tables are cloned in the same order as the fourteen plain tables above (RUCA1
        ' through RUPC, then Ash). That keeps each FID_ table next to its counterpart.
        Me.FID_RUCA1 = CType(FID_RUCA1.Clone, Hashtable)
        Me.FID_RUCA2 = CType(FID_RUCA2.Clone, Hashtable)
        Me.FID_RUCA3 = CType(FID_RUCA3.Clone, Hashtable)
        Me.FID_RUCA4 = CType(FID_RUCA4.Clone, Hashtable)
        Me.FID_RUCB1 = CType(FID_RUCB1.Clone, Hashtable)
        Me.FID_RUCB2 = CType(FID_RUCB2.Clone, Hashtable)
        Me.FID_RUCB3 = CType(FID_RUCB3.Clone, Hashtable)
        Me.FID_RUCC = CType(FID_RUCC.Clone, Hashtable)
        Me.FID_RUPA = CType(FID_RUPA.Clone, Hashtable)
        Me.FID_RUPB1 = CType(FID_RUPB1.Clone, Hashtable)
        Me.FID_RUPB2 = CType(FID_RUPB2.Clone, Hashtable)
        Me.FID_RUPB3 = CType(FID_RUPB3.Clone, Hashtable)
        Me.FID_RUPC = CType(FID_RUPC.Clone, Hashtable)
        Me.FID_Ash = CType(FID_Ash.Clone, Hashtable)
        ' EE_Escape and EE_Absorbed have no Total_ or FID_ counterpart among the arguments. They
        ' are the last two tables cloned.
        Me.EE_Escape = CType(EE_Escape.Clone, Hashtable)
        Me.EE_Absorbed = CType(EE_Absorbed.Clone, Hashtable)

        '----------------------- Screen ------------------------------------
        If BadInputs <> "" Then
            ' The heading is added only when something was recorded, so a clean call leaves
            ' BadInputs empty. Callers can then test it against "".
            BadInputs = "Incorrect Fecal Inputs:  " + BadInputs
            ' Left drops the final two characters, which removes a two-character separator left
            ' after the last entry, and vbCrLf ends the message. For example, if the entries read
            ' "A, B, ", the message becomes "Incorrect Fecal Inputs:  A, B" followed by a line
            ' break. The heading is 25 characters, so Length - 2 can never be negative here.
            BadInputs = Left(BadInputs, BadInputs.Length - 2) + vbCrLf
        End If
    End Sub
End Class
