' Exposes, as read-only Single values, the results of a cattle nutrition model held in private
' backing fields of the partial class clsCattle: energy reserves and allowable yields, body
' condition projections at four horizons, 17 per-nutrient mineral and vitamin requirements, dry
' matter intake factors, nitrogen and phosphorus excretion, group manure totals, amino acids,
' methane, CO2, milk fever risk, milk yields and Hashtables of optimal diet values. Most getters
' hand back their field exactly as last stored; nothing is recalculated or cached on read. Two
' properties compute on each read: ECM takes the smaller of two allowable ECM figures, and
' Milk_Urea scales MUN. Indexed properties pass an Int32 through to their backing storage, and
' each keyed Opt_ property converts a Hashtable entry with CSng. Because reads never trigger
' calculation, the model's calculation steps must run before these values mean anything, and each
' run replaces what the previous one stored.
Partial Public Class clsCattle

#Region "Diet Energetics - Part 1"
    'Must run Diet Energetics once for every USL in Feeds()

    'Energy Reserves

    Public ReadOnly Property MEng_Reserves_Supply() As Single
        Get
            ' First of three reserves figures (supply, requirement, balance). Assigning to the
            ' property name is VB's implicit return, so the caller gets the backing field as last
            ' stored, with no clamping, rounding or unit change on the way out.
            MEng_Reserves_Supply = _MEng_Reserves_Supply
        End Get
    End Property


    ''' <summary>
    ''' Requirement side of the reserves trio. Reading it has no side effects, so supply,
    ''' requirement and balance can be read in any order and as often as needed without disturbing
    ''' one another.
    ''' </summary>
    Public ReadOnly Property MEng_Reserves_Req() As Single
        Get
            MEng_Reserves_Req = _MEng_Reserves_Req
        End Get
    End Property


    ''' <summary>
    ''' Balance is read from its own field, not worked out here as supply minus requirement. If code
    ''' that stores reserves changes one of the three fields without the others, this value will not
    ''' follow on its own.
    ''' </summary>
    Public ReadOnly Property MEng_Reserves_Bal() As Single
        Get
            MEng_Reserves_Bal = _MEng_Reserves_Bal
        End Get
    End Property

    ''' <summary>
    ''' ME-limited milk figure kept in its own field; nothing else in this file reads it, unlike
    ''' ME_AllowableECM, which feeds ECM.
    ''' </summary>
    Public ReadOnly Property ME_AllowableMilk() As Single
        Get
            ME_AllowableMilk = _ME_AllowableMilk
        End Get
    End Property


    'JALNENEX.Cattle 1.1.084
    Public ReadOnly Property ME_AllowableECM() As Single
        Get
            ' One of the two inputs to ECM below. Whenever this value is the smaller of the pair,
            ' any change to how its field is filled passes straight through to ECM.
            ME_AllowableECM = _ME_AllowableECM
        End Get
    End Property


    'JALNENEX.Cattle 1.1.092
    Public ReadOnly Property ME_AllowableMilk_wo_Reserves() As Single
        Get
            ' Stored apart from ME_AllowableMilk, and neither value is derived from the other on
            ' read. Per its name, the two let a caller compare allowable milk with and without
            ' body reserves.
            ME_AllowableMilk_wo_Reserves = _ME_AllowableMilk_wo_Reserves
        End Get
    End Property


    Public ReadOnly Property ME_AllowableGain() As Single
        Get
            ' Allowable gain and the conceptus-inclusive version below come from two separate
            ' fields. The getter adds nothing, so any difference between them is whatever was
            ' stored.
            ME_AllowableGain = _ME_AllowableGain
        End Get
    End Property


    Public ReadOnly Property ME_AllowableGain_w_Conceptus() As Single
        Get
            ' Conceptus-inclusive counterpart of ME_AllowableGain; it is a separate stored value,
            ' not ME_AllowableGain plus an amount computed here.
            ME_AllowableGain_w_Conceptus = _ME_AllowableGain_w_Conceptus
        End Get
    End Property


    'JALNENEX.Cattle 2.08
    'True ECM
    Public ReadOnly Property ECM() As Single
        Get
            ' Computed on every read, and the only energy figure here that reads no backing field
            ' of its own. The tighter of the energy-allowed and protein-allowed ECM wins: ME 38.0
            ' and MP 34.5 give 34.5. If either input is negative, so is the result, because
            ' Math.Min applies no floor.
            ECM = Math.Min(ME_AllowableECM, MP_AllowableECM)
        End Get
    End Property
    'End change JALNENEX.Cattle 2.08


    'JALNENEX.Cattle 1.1.097
    Public ReadOnly Property MEng_Balance_Pre_Reserves() As Single
        Get
            ' Balance before reserves, kept apart from MEng_Balance so both stages can be read
            ' after one calculation; the getter does not relate the two.
            MEng_Balance_Pre_Reserves = _MEng_Balance_Pre_Reserves
        End Get
    End Property


    Public ReadOnly Property MEng_Balance() As Single
        Get
            ' Final energy balance as stored. Since MEng_Balance_Pre_Reserves is a separate field,
            ' the reserves contribution can be found only by subtracting the two, and this file
            ' does not do that.
            MEng_Balance = _MEng_Balance
        End Get
    End Property


    'JALNENEX.Cattle 1.1.06
    Public ReadOnly Property BCS_Change_Energy_Req() As Single
        Get
            ' Stored energy figure tied to changing body condition; returned as is, with no sign
            ' change whether condition is rising or falling.
            BCS_Change_Energy_Req = _BCS_Change_Energy_Req
        End Get
    End Property


    Public ReadOnly Property Days_To_Change_BCS() As Single
        Get
            ' Stored day count for the condition change. Values such as zero or negative are
            ' returned untouched; the getter applies no range check.
            Days_To_Change_BCS = _Days_To_Change_BCS
        End Get
    End Property


    ''' <summary>
    ''' Start of the body condition projection block: four horizons (Current, 30d, 60d, 90d), each
    ''' exposing the same eight figures in the same order: MEng, NE, Fat_Flux, EB_Fat,
    ''' EBW_Adj_to_BCS5, EB_Fat_Proportion, BCS9, BCS5. All 32 are plain reads of their own fields.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_MEng_Current() As Single
        Get
            BCS_Proj_MEng_Current = _BCS_Proj_MEng_Current
        End Get
    End Property


    ''' <summary>
    ''' NE for the current horizon sits beside MEng as a separate field, so the getter does no
    ''' conversion between the two energy bases.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_NE_Current() As Single
        Get
            BCS_Proj_NE_Current = _BCS_Proj_NE_Current
        End Get
    End Property


    ''' <summary>
    ''' Current fat flux is returned with its stored sign; the getter does not decide whether fat is
    ''' being gained or lost.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_Fat_Flux_Current() As Single
        Get
            BCS_Proj_Fat_Flux_Current = _BCS_Proj_Fat_Flux_Current
        End Get
    End Property


    ''' <summary>
    ''' Empty body fat amount for the current horizon, kept apart from the proportion figure below,
    ''' so reading one never updates the other.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_EB_Fat_Current() As Single
        Get
            BCS_Proj_EB_Fat_Current = _BCS_Proj_EB_Fat_Current
        End Get
    End Property


    ''' <summary>
    ''' Empty body weight adjusted to condition 5, returned as stored for the current horizon.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_EBW_Adj_to_BCS5_Current() As Single
        Get
            BCS_Proj_EBW_Adj_to_BCS5_Current = _BCS_Proj_EBW_Adj_to_BCS5_Current
        End Get
    End Property


    ''' <summary>
    ''' Fat proportion for the current horizon comes from its own field, not from EB_Fat divided by
    ''' a weight here, so the two can disagree if only one field is updated.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_EB_Fat_Proportion_Current() As Single
        Get
            BCS_Proj_EB_Fat_Proportion_Current = _BCS_Proj_EB_Fat_Proportion_Current
        End Get
    End Property


    ''' <summary>
    ''' Condition on the 9-point scale, stored apart from the 5-point value below; the getter does
    ''' not convert between scales.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_BCS9_Current() As Single
        Get
            BCS_Proj_BCS9_Current = _BCS_Proj_BCS9_Current
        End Get
    End Property


    ''' <summary>
    ''' Current 5-point condition; its pairing with BCS_Proj_BCS9_Current holds only as far as both
    ''' fields were set in the same calculation.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_BCS5_Current() As Single
        Get
            BCS_Proj_BCS5_Current = _BCS_Proj_BCS5_Current
        End Get
    End Property


    ''' <summary>
    ''' The 30-day set mirrors the current set field for field. Adding a projected figure to one
    ''' horizon means adding the matching field and property to all four, or the horizons stop
    ''' lining up.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_MEng_30d() As Single
        Get
            BCS_Proj_MEng_30d = _BCS_Proj_MEng_30d
        End Get
    End Property


    Public ReadOnly Property BCS_Proj_NE_30d() As Single
        Get
            BCS_Proj_NE_30d = _BCS_Proj_NE_30d
        End Get
    End Property


    Public ReadOnly Property BCS_Proj_Fat_Flux_30d() As Single
        Get
            BCS_Proj_Fat_Flux_30d = _BCS_Proj_Fat_Flux_30d
        End Get
    End Property


    Public ReadOnly Property BCS_Proj_EB_Fat_30d() As Single
        Get
            BCS_Proj_EB_Fat_30d = _BCS_Proj_EB_Fat_30d
        End Get
    End Property


    ''' <summary>
    ''' 30-day adjusted empty body weight; like every projection here it is read, never stepped
    ''' forward from the previous horizon on access.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_EBW_Adj_to_BCS5_30d() As Single
        Get
            BCS_Proj_EBW_Adj_to_BCS5_30d = _BCS_Proj_EBW_Adj_to_BCS5_30d
        End Get
    End Property


    Public ReadOnly Property BCS_Proj_EB_Fat_Proportion_30d() As Single
        Get
            BCS_Proj_EB_Fat_Proportion_30d = _BCS_Proj_EB_Fat_Proportion_30d
        End Get
    End Property


    Public ReadOnly Property BCS_Proj_BCS9_30d() As Single
        Get
            BCS_Proj_BCS9_30d = _BCS_Proj_BCS9_30d
        End Get
    End Property


    ''' <summary>
    ''' Last of the 30-day group. Nothing here carries these values into the 60-day figures; each
    ''' horizon reads its own field.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_BCS5_30d() As Single
        Get
            BCS_Proj_BCS5_30d = _BCS_Proj_BCS5_30d
        End Get
    End Property


    ''' <summary>
    ''' 60-day projection set, with the same eight figures in the same order as the 30-day set.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_MEng_60d() As Single
        Get
            BCS_Proj_MEng_60d = _BCS_Proj_MEng_60d
        End Get
    End Property


    Public ReadOnly Property BCS_Proj_NE_60d() As Single
        Get
            BCS_Proj_NE_60d = _BCS_Proj_NE_60d
        End Get
    End Property


    Public ReadOnly Property BCS_Proj_Fat_Flux_60d() As Single
        Get
            BCS_Proj_Fat_Flux_60d = _BCS_Proj_Fat_Flux_60d
        End Get
    End Property


    Public ReadOnly Property BCS_Proj_EB_Fat_60d() As Single
        Get
            BCS_Proj_EB_Fat_60d = _BCS_Proj_EB_Fat_60d
        End Get
    End Property


    ''' <summary>
    ''' 60-day adjusted empty body weight, returned unchanged.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_EBW_Adj_to_BCS5_60d() As Single
        Get
            BCS_Proj_EBW_Adj_to_BCS5_60d = _BCS_Proj_EBW_Adj_to_BCS5_60d
        End Get
    End Property


    Public ReadOnly Property BCS_Proj_EB_Fat_Proportion_60d() As Single
        Get
            BCS_Proj_EB_Fat_Proportion_60d = _BCS_Proj_EB_Fat_Proportion_60d
        End Get
    End Property


    Public ReadOnly Property BCS_Proj_BCS9_60d() As Single
        Get
            BCS_Proj_BCS9_60d = _BCS_Proj_BCS9_60d
        End Get
    End Property


    ''' <summary>
    ''' Last of the 60-day group; the 5-point and 9-point values for this horizon stay separate
    ''' fields.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_BCS5_60d() As Single
        Get
            BCS_Proj_BCS5_60d = _BCS_Proj_BCS5_60d
        End Get
    End Property


    ''' <summary>
    ''' 90-day projection set, the furthest horizon exposed; there is no general day-indexed
    ''' accessor, so other horizons would need new fields and properties.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_MEng_90d() As Single
        Get
            BCS_Proj_MEng_90d = _BCS_Proj_MEng_90d
        End Get
    End Property


    Public ReadOnly Property BCS_Proj_NE_90d() As Single
        Get
            BCS_Proj_NE_90d = _BCS_Proj_NE_90d
        End Get
    End Property


    Public ReadOnly Property BCS_Proj_Fat_Flux_90d() As Single
        Get
            BCS_Proj_Fat_Flux_90d = _BCS_Proj_Fat_Flux_90d
        End Get
    End Property


    Public ReadOnly Property BCS_Proj_EB_Fat_90d() As Single
        Get
            BCS_Proj_EB_Fat_90d = _BCS_Proj_EB_Fat_90d
        End Get
    End Property


    Public ReadOnly Property BCS_Proj_EBW_Adj_to_BCS5_90d() As Single
        Get
            BCS_Proj_EBW_Adj_to_BCS5_90d = _BCS_Proj_EBW_Adj_to_BCS5_90d
        End Get
    End Property


    ''' <summary>
    ''' 90-day fat proportion, read from its own field like the current, 30-day and 60-day versions.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_EB_Fat_Proportion_90d() As Single
        Get
            BCS_Proj_EB_Fat_Proportion_90d = _BCS_Proj_EB_Fat_Proportion_90d
        End Get
    End Property


    Public ReadOnly Property BCS_Proj_BCS9_90d() As Single
        Get
            BCS_Proj_BCS9_90d = _BCS_Proj_BCS9_90d
        End Get
    End Property


    ''' <summary>
    ''' Final projection property. The region closes here with exactly four horizons of eight
    ''' figures each.
    ''' </summary>
    Public ReadOnly Property BCS_Proj_BCS5_90d() As Single
        Get
            BCS_Proj_BCS5_90d = _BCS_Proj_BCS5_90d
        End Get
    End Property


#End Region


#Region "Diet Nutrients - Part 1"

    'Diet Nutrients
    'Must run once for every feed

    '/*Fecal required*/
    Public ReadOnly Property Ca_Fecal_Req() As Single
        Get
            ' Fecal requirement group. The nutrients run Ca, P, Mg, K, S, Na, Cl, Fe, Zn, Cu, Mn,
            ' Se, Co, I, VitA, VitD, VitE, and every later requirement, total, balance and percent
            ' group in this region uses the same 17 in the same order, so a new nutrient needs a
            ' property in each group.
            Ca_Fecal_Req = _Ca_Fecal_Req
        End Get
    End Property


    Public ReadOnly Property P_Fecal_Req() As Single
        Get
            ' Phosphorus fecal requirement; the Part 2 region also exposes phosphorus through
            ' Urine_P_Req, Lact_P_Req and others, which are separate fields not linked to this one
            ' on read.
            P_Fecal_Req = _P_Fecal_Req
        End Get
    End Property


    Public ReadOnly Property Mg_Fecal_Req() As Single
        Get
            Mg_Fecal_Req = _Mg_Fecal_Req
        End Get
    End Property


    Public ReadOnly Property K_Fecal_Req() As Single
        Get
            K_Fecal_Req = _K_Fecal_Req
        End Get
    End Property


    Public ReadOnly Property S_Fecal_Req() As Single
        Get
            S_Fecal_Req = _S_Fecal_Req
        End Get
    End Property


    Public ReadOnly Property Na_Fecal_Req() As Single
        Get
            Na_Fecal_Req = _Na_Fecal_Req
        End Get
    End Property


    Public ReadOnly Property Cl_Fecal_Req() As Single
        Get
            Cl_Fecal_Req = _Cl_Fecal_Req
        End Get
    End Property


    Public ReadOnly Property Fe_Fecal_Req() As Single
        Get
            Fe_Fecal_Req = _Fe_Fecal_Req
        End Get
    End Property


    Public ReadOnly Property Zn_Fecal_Req() As Single
        Get
            Zn_Fecal_Req = _Zn_Fecal_Req
        End Get
    End Property


    Public ReadOnly Property Cu_Fecal_Req() As Single
        Get
            ' Trace mineral entries are read-only Single like the macrominerals. The getter
            ' attaches no units, so a caller must know each field's unit from the code that stores
            ' it.
            Cu_Fecal_Req = _Cu_Fecal_Req
        End Get
    End Property


    Public ReadOnly Property Mn_Fecal_Req() As Single
        Get
            Mn_Fecal_Req = _Mn_Fecal_Req
        End Get
    End Property


    Public ReadOnly Property Se_Fecal_Req() As Single
        Get
            Se_Fecal_Req = _Se_Fecal_Req
        End Get
    End Property


    Public ReadOnly Property Co_Fecal_Req() As Single
        Get
            Co_Fecal_Req = _Co_Fecal_Req
        End Get
    End Property


    Public ReadOnly Property I_Fecal_Req() As Single
        Get
            I_Fecal_Req = _I_Fecal_Req
        End Get
    End Property


    Public ReadOnly Property VitA_Fecal_Req() As Single
        Get
            ' Vitamins sit in the same group shape as minerals, so this region treats them
            ' uniformly in all seven requirement and balance groups.
            VitA_Fecal_Req = _VitA_Fecal_Req
        End Get
    End Property


    Public ReadOnly Property VitD_Fecal_Req() As Single
        Get
            VitD_Fecal_Req = _VitD_Fecal_Req
        End Get
    End Property


    Public ReadOnly Property VitE_Fecal_Req() As Single
        Get
            VitE_Fecal_Req = _VitE_Fecal_Req
        End Get
    End Property


    '/*Urine required*/
    Public ReadOnly Property Ca_Urine_Req() As Single
        Get
            ' Urine requirement group, the same 17 nutrients in the same order as the fecal group.
            Ca_Urine_Req = _Ca_Urine_Req
        End Get
    End Property


    Public ReadOnly Property P_Urine_Req() As Single
        Get
            ' Urine phosphorus in this group is a different field from Urine_P_Req in Part 2;
            ' changing one does not change the other.
            P_Urine_Req = _P_Urine_Req
        End Get
    End Property


    Public ReadOnly Property Mg_Urine_Req() As Single
        Get
            Mg_Urine_Req = _Mg_Urine_Req
        End Get
    End Property


    Public ReadOnly Property K_Urine_Req() As Single
        Get
            K_Urine_Req = _K_Urine_Req
        End Get
    End Property


    Public ReadOnly Property S_Urine_Req() As Single
        Get
            S_Urine_Req = _S_Urine_Req
        End Get
    End Property


    Public ReadOnly Property Na_Urine_Req() As Single
        Get
            Na_Urine_Req = _Na_Urine_Req
        End Get
    End Property


    Public ReadOnly Property Cl_Urine_Req() As Single

        Get
            ' Urine chloride, returned as stored; the getter does not combine it with other
            ' losses.
            Cl_Urine_Req = _Cl_Urine_Req
        End Get
    End Property


    Public ReadOnly Property Fe_Urine_Req() As Single
        Get
            Fe_Urine_Req = _Fe_Urine_Req
        End Get
    End Property


    Public ReadOnly Property Zn_Urine_Req() As Single
        Get
            Zn_Urine_Req = _Zn_Urine_Req
        End Get
    End Property


    Public ReadOnly Property Cu_Urine_Req() As Single
        Get
            Cu_Urine_Req = _Cu_Urine_Req
        End Get
    End Property


    Public ReadOnly Property Mn_Urine_Req() As Single
        Get
            Mn_Urine_Req = _Mn_Urine_Req
        End Get
    End Property


    Public ReadOnly Property Se_Urine_Req() As Single
        Get
            Se_Urine_Req = _Se_Urine_Req
        End Get
    End Property


    Public ReadOnly Property Co_Urine_Req() As Single
        Get
            Co_Urine_Req = _Co_Urine_Req
        End Get
    End Property


    Public ReadOnly Property I_Urine_Req() As Single
        Get
            I_Urine_Req = _I_Urine_Req
        End Get
    End Property


    Public ReadOnly Property VitA_Urine_Req() As Single
        Get
            VitA_Urine_Req = _VitA_Urine_Req
        End Get
    End Property


    Public ReadOnly Property VitD_Urine_Req() As Single
        Get
            VitD_Urine_Req = _VitD_Urine_Req
        End Get
    End Property


    Public ReadOnly Property VitE_Urine_Req() As Single
        Get
            VitE_Urine_Req = _VitE_Urine_Req
        End Get
    End Property


    '/*Miscellaneous loss or addition*/
    Public ReadOnly Property Ca_Misc_Req() As Single
        Get
            ' Miscellaneous loss-or-addition group. The getter does not force a sign, so whatever
            ' the stored value is, addition or loss, comes back unchanged.
            Ca_Misc_Req = _Ca_Misc_Req
        End Get
    End Property


    Public ReadOnly Property P_Misc_Req() As Single
        Get
            P_Misc_Req = _P_Misc_Req
        End Get
    End Property


    Public ReadOnly Property Mg_Misc_Req() As Single
        Get
            Mg_Misc_Req = _Mg_Misc_Req
        End Get
    End Property


    Public ReadOnly Property K_Misc_Req() As Single
        Get
            ' Potassium misc value as stored; any sign convention belongs to the field, not to
            ' this getter.
            K_Misc_Req = _K_Misc_Req
        End Get
    End Property


    Public ReadOnly Property S_Misc_Req() As Single
        Get
            S_Misc_Req = _S_Misc_Req
        End Get
    End Property


    Public ReadOnly Property Na_Misc_Req() As Single
        Get
            Na_Misc_Req = _Na_Misc_Req
        End Get
    End Property


    Public ReadOnly Property Cl_Misc_Req() As Single
        Get
            Cl_Misc_Req = _Cl_Misc_Req
        End Get
    End Property


    Public ReadOnly Property Fe_Misc_Req() As Single
        Get
            Fe_Misc_Req = _Fe_Misc_Req
        End Get
    End Property


    Public ReadOnly Property Zn_Misc_Req() As Single
        Get
            Zn_Misc_Req = _Zn_Misc_Req
        End Get
    End Property


    Public ReadOnly Property Cu_Misc_Req() As Single
        Get
            Cu_Misc_Req = _Cu_Misc_Req
        End Get
    End Property


    Public ReadOnly Property Mn_Misc_Req() As Single
        Get
            Mn_Misc_Req = _Mn_Misc_Req
        End Get
    End Property


    Public ReadOnly Property Se_Misc_Req() As Single
        Get
            Se_Misc_Req = _Se_Misc_Req
        End Get
    End Property


    Public ReadOnly Property Co_Misc_Req() As Single
        Get
            Co_Misc_Req = _Co_Misc_Req
        End Get
    End Property


    Public ReadOnly Property I_Misc_Req() As Single
        Get
            I_Misc_Req = _I_Misc_Req
        End Get
    End Property


    Public ReadOnly Property VitA_Misc_Req() As Single
        Get
            VitA_Misc_Req = _VitA_Misc_Req
        End Get
    End Property


    Public ReadOnly Property VitD_Misc_Req() As Single
        Get
            VitD_Misc_Req = _VitD_Misc_Req
        End Get
    End Property


    Public ReadOnly Property VitE_Misc_Req() As Single
        Get
            VitE_Misc_Req = _VitE_Misc_Req
        End Get
    End Property


    '/*Sweat loss*/
    Public ReadOnly Property Ca_Sweat_Req() As Single
        Get
            ' Sweat loss group, again covering the same 17 nutrients so each component group can
            ' be set next to the others.
            Ca_Sweat_Req = _Ca_Sweat_Req
        End Get
    End Property


    Public ReadOnly Property P_Sweat_Req() As Single
        Get
            P_Sweat_Req = _P_Sweat_Req
        End Get
    End Property


    Public ReadOnly Property Mg_Sweat_Req() As Single
        Get
            Mg_Sweat_Req = _Mg_Sweat_Req
        End Get
    End Property


    Public ReadOnly Property K_Sweat_Req() As Single
        Get
            K_Sweat_Req = _K_Sweat_Req
        End Get
    End Property


    Public ReadOnly Property S_Sweat_Req() As Single

        Get
            ' Sulfur sweat loss; no check here keeps it non-negative.
            S_Sweat_Req = _S_Sweat_Req
        End Get
    End Property


    Public ReadOnly Property Na_Sweat_Req() As Single
        Get
            Na_Sweat_Req = _Na_Sweat_Req
        End Get
    End Property


    Public ReadOnly Property Cl_Sweat_Req() As Single
        Get
            Cl_Sweat_Req = _Cl_Sweat_Req
        End Get
    End Property


    Public ReadOnly Property Fe_Sweat_Req() As Single
        Get
            Fe_Sweat_Req = _Fe_Sweat_Req
        End Get
    End Property


    Public ReadOnly Property Zn_Sweat_Req() As Single
        Get
            Zn_Sweat_Req = _Zn_Sweat_Req
        End Get
    End Property


    Public ReadOnly Property Cu_Sweat_Req() As Single
        Get
            Cu_Sweat_Req = _Cu_Sweat_Req
        End Get
    End Property


    Public ReadOnly Property Mn_Sweat_Req() As Single
        Get
            Mn_Sweat_Req = _Mn_Sweat_Req
        End Get
    End Property


    Public ReadOnly Property Se_Sweat_Req() As Single
        Get
            Se_Sweat_Req = _Se_Sweat_Req
        End Get
    End Property


    Public ReadOnly Property Co_Sweat_Req() As Single

        Get
            Co_Sweat_Req = _Co_Sweat_Req
        End Get
    End Property


    Public ReadOnly Property I_Sweat_Req() As Single
        Get
            I_Sweat_Req = _I_Sweat_Req
        End Get
    End Property


    Public ReadOnly Property VitA_Sweat_Req() As Single
        Get
            VitA_Sweat_Req = _VitA_Sweat_Req
        End Get
    End Property


    Public ReadOnly Property VitD_Sweat_Req() As Single
        Get
            VitD_Sweat_Req = _VitD_Sweat_Req
        End Get
    End Property


    Public ReadOnly Property VitE_Sweat_Req() As Single
        Get
            VitE_Sweat_Req = _VitE_Sweat_Req
        End Get
    End Property


    '/*Maintenance and retained only used with estimated feed mineral concentrations*/
    '/*From expected performance in NRC (2001)*/
    Public ReadOnly Property Ca_Maint_Req() As Single
        Get
            ' Maintenance requirement group. These fields are separate from the fecal, urine, misc
            ' and sweat components, and no getter here adds the components together.
            Ca_Maint_Req = _Ca_Maint_Req
        End Get
    End Property


    Public ReadOnly Property P_Maint_Req() As Single
        Get
            P_Maint_Req = _P_Maint_Req
        End Get
    End Property


    Public ReadOnly Property Mg_Maint_Req() As Single
        Get
            Mg_Maint_Req = _Mg_Maint_Req
        End Get
    End Property


    Public ReadOnly Property K_Maint_Req() As Single
        Get
            ' Potassium maintenance figure, read unchanged.
            K_Maint_Req = _K_Maint_Req
        End Get
    End Property


    Public ReadOnly Property S_Maint_Req() As Single
        Get
            S_Maint_Req = _S_Maint_Req
        End Get
    End Property


    Public ReadOnly Property Na_Maint_Req() As Single
        Get
            Na_Maint_Req = _Na_Maint_Req
        End Get
    End Property


    Public ReadOnly Property Cl_Maint_Req() As Single
        Get
            Cl_Maint_Req = _Cl_Maint_Req
        End Get
    End Property


    Public ReadOnly Property Fe_Maint_Req() As Single
        Get
            Fe_Maint_Req = _Fe_Maint_Req
        End Get
    End Property


    Public ReadOnly Property Zn_Maint_Req() As Single
        Get
            Zn_Maint_Req = _Zn_Maint_Req
        End Get
    End Property


    Public ReadOnly Property Cu_Maint_Req() As Single
        Get
            Cu_Maint_Req = _Cu_Maint_Req
        End Get
    End Property


    Public ReadOnly Property Mn_Maint_Req() As Single
        Get
            Mn_Maint_Req = _Mn_Maint_Req
        End Get
    End Property


    Public ReadOnly Property Se_Maint_Req() As Single
        Get
            Se_Maint_Req = _Se_Maint_Req
        End Get
    End Property


    Public ReadOnly Property Co_Maint_Req() As Single
        Get
            Co_Maint_Req = _Co_Maint_Req
        End Get
    End Property


    Public ReadOnly Property I_Maint_Req() As Single
        Get
            I_Maint_Req = _I_Maint_Req
        End Get
    End Property


    Public ReadOnly Property VitA_Maint_Req() As Single
        Get
            VitA_Maint_Req = _VitA_Maint_Req
        End Get
    End Property


    Public ReadOnly Property VitD_Maint_Req() As Single
        Get
            VitD_Maint_Req = _VitD_Maint_Req
        End Get
    End Property


    Public ReadOnly Property VitE_Maint_Req() As Single
        Get
            VitE_Maint_Req = _VitE_Maint_Req
        End Get
    End Property


    '/*Total mineral requirements*/
    Public ReadOnly Property Total_Ca_Req() As Single
        Get
            ' Total requirement group. Each total reads its own field rather than summing the
            ' component groups here, so Total_Ca_Req equals the sum of the Ca components only if
            ' the code that fills it keeps them in step.
            Total_Ca_Req = _Total_Ca_Req
        End Get
    End Property


    Public ReadOnly Property Total_P_Req() As Single
        Get
            Total_P_Req = _Total_P_Req
        End Get
    End Property


    Public ReadOnly Property Total_Mg_Req() As Single
        Get
            Total_Mg_Req = _Total_Mg_Req
        End Get
    End Property


    Public ReadOnly Property Total_K_Req() As Single
        Get
            ' Potassium total, read as stored; it does not follow later edits to K component
            ' fields.
            Total_K_Req = _Total_K_Req
        End Get
    End Property


    Public ReadOnly Property Total_S_Req() As Single
        Get
            Total_S_Req = _Total_S_Req
        End Get
    End Property


    Public ReadOnly Property Total_Na_Req() As Single
        Get
            Total_Na_Req = _Total_Na_Req
        End Get
    End Property


    Public ReadOnly Property Total_Cl_Req() As Single
        Get
            Total_Cl_Req = _Total_Cl_Req
        End Get
    End Property


    Public ReadOnly Property Total_Fe_Req() As Single
        Get
            Total_Fe_Req = _Total_Fe_Req
        End Get
    End Property


    Public ReadOnly Property Total_Zn_Req() As Single
        Get
            Total_Zn_Req = _Total_Zn_Req
        End Get
    End Property


    Public ReadOnly Property Total_Cu_Req() As Single
        Get
            Total_Cu_Req = _Total_Cu_Req
        End Get
    End Property


    Public ReadOnly Property Total_Mn_Req() As Single
        Get
            Total_Mn_Req = _Total_Mn_Req
        End Get
    End Property


    Public ReadOnly Property Total_Se_Req() As Single
        Get
            Total_Se_Req = _Total_Se_Req
        End Get
    End Property


    Public ReadOnly Property Total_Co_Req() As Single
        Get
            Total_Co_Req = _Total_Co_Req
        End Get
    End Property


    Public ReadOnly Property Total_I_Req() As Single
        Get
            Total_I_Req = _Total_I_Req
        End Get
    End Property


    Public ReadOnly Property Total_VitA_Req() As Single
        Get
            Total_VitA_Req = _Total_VitA_Req
        End Get
    End Property


    Public ReadOnly Property Total_VitD_Req() As Single
        Get
            Total_VitD_Req = _Total_VitD_Req
        End Get
    End Property


    Public ReadOnly Property Total_VitE_Req() As Single
        Get
            Total_VitE_Req = _Total_VitE_Req
        End Get
    End Property


    '/*Balances*/
    Public ReadOnly Property Ca_Balance() As Single
        Get
            ' Balance group for the same 17 nutrients. Like the totals, each is a stored value,
            ' not supply minus Total_*_Req computed on read.
            Ca_Balance = _Ca_Balance
        End Get
    End Property


    Public ReadOnly Property P_Balance() As Single
        Get
            P_Balance = _P_Balance
        End Get
    End Property


    Public ReadOnly Property Mg_Balance() As Single
        Get
            Mg_Balance = _Mg_Balance
        End Get
    End Property


    Public ReadOnly Property K_Balance() As Single
        Get
            ' Potassium balance; positive or negative values come back as stored.
            K_Balance = _K_Balance
        End Get
    End Property


    Public ReadOnly Property S_Balance() As Single
        Get
            S_Balance = _S_Balance
        End Get
    End Property


    Public ReadOnly Property Na_Balance() As Single
        Get
            Na_Balance = _Na_Balance
        End Get
    End Property


    Public ReadOnly Property Cl_Balance() As Single
        Get
            Cl_Balance = _Cl_Balance
        End Get
    End Property


    Public ReadOnly Property Fe_Balance() As Single
        Get
            Fe_Balance = _Fe_Balance
        End Get
    End Property


    Public ReadOnly Property Zn_Balance() As Single
        Get
            Zn_Balance = _Zn_Balance
        End Get
    End Property


    Public ReadOnly Property Cu_Balance() As Single
        Get
            Cu_Balance = _Cu_Balance
        End Get
    End Property


    Public ReadOnly Property Mn_Balance() As Single
        Get
            Mn_Balance = _Mn_Balance
        End Get
    End Property


    Public ReadOnly Property Se_Balance() As Single
        Get
            Se_Balance = _Se_Balance
        End Get
    End Property


    Public ReadOnly Property Co_Balance() As Single
        Get
            Co_Balance = _Co_Balance
        End Get
    End Property


    Public ReadOnly Property I_Balance() As Single
        Get
            I_Balance = _I_Balance
        End Get
    End Property


    Public ReadOnly Property VitA_Balance() As Single
        Get
            VitA_Balance = _VitA_Balance
        End Get
    End Property


    Public ReadOnly Property VitD_Balance() As Single
        Get
            VitD_Balance = _VitD_Balance
        End Get
    End Property


    Public ReadOnly Property VitE_Balance() As Single
        Get
            VitE_Balance = _VitE_Balance
        End Get
    End Property


    Public ReadOnly Property DCAD1() As Single
        Get
            ' First of two stored DCAD figures. Neither is computed here from the Na, K, Cl or S
            ' fields, so how they differ depends entirely on the code that fills them.
            DCAD1 = _DCAD1
        End Get
    End Property


    Public ReadOnly Property DCAD2() As Single
        Get
            ' Second DCAD figure, independent of DCAD1 on read.
            DCAD2 = _DCAD2
        End Get
    End Property


    Public ReadOnly Property per_Ca_Req() As Single
        Get
            ' Percent-of-requirement group for the 17 nutrients. Each value is stored, not balance
            ' divided by total here, so a zero total causes no division on read.
            per_Ca_Req = _per_Ca_Req
        End Get
    End Property


    Public ReadOnly Property per_P_Req() As Single
        Get
            per_P_Req = _per_P_Req
        End Get
    End Property


    Public ReadOnly Property per_Mg_Req() As Single
        Get
            per_Mg_Req = _per_Mg_Req
        End Get
    End Property


    Public ReadOnly Property per_K_Req() As Single
        Get
            ' Potassium percent of requirement, returned unchanged; values above or below any
            ' threshold are not flagged here.
            per_K_Req = _per_K_Req
        End Get
    End Property


    Public ReadOnly Property per_S_Req() As Single
        Get
            per_S_Req = _per_S_Req
        End Get
    End Property


    Public ReadOnly Property per_Na_Req() As Single
        Get
            per_Na_Req = _per_Na_Req
        End Get
    End Property


    Public ReadOnly Property per_Cl_Req() As Single
        Get
            per_Cl_Req = _per_Cl_Req
        End Get
    End Property


    Public ReadOnly Property per_Fe_Req() As Single
        Get
            per_Fe_Req = _per_Fe_Req
        End Get
    End Property


    Public ReadOnly Property per_Zn_Req() As Single

        Get
            ' Zinc percent of requirement, same pattern as the rest of the group.
            per_Zn_Req = _per_Zn_Req
        End Get
    End Property


    Public ReadOnly Property per_Cu_Req() As Single
        Get
            per_Cu_Req = _per_Cu_Req
        End Get
    End Property


    Public ReadOnly Property per_Mn_Req() As Single
        Get
            per_Mn_Req = _per_Mn_Req
        End Get
    End Property


    Public ReadOnly Property per_Se_Req() As Single
        Get
            per_Se_Req = _per_Se_Req
        End Get
    End Property


    Public ReadOnly Property per_Co_Req() As Single
        Get
            per_Co_Req = _per_Co_Req
        End Get
    End Property


    Public ReadOnly Property per_I_Req() As Single
        Get
            per_I_Req = _per_I_Req
        End Get
    End Property


    Public ReadOnly Property per_VitA_Req() As Single
        Get
            per_VitA_Req = _per_VitA_Req
        End Get
    End Property


    Public ReadOnly Property per_VitD_Req() As Single
        Get
            per_VitD_Req = _per_VitD_Req
        End Get
    End Property


    Public ReadOnly Property per_VitE_Req() As Single
        Get
            per_VitE_Req = _per_VitE_Req
        End Get
    End Property

#End Region


#Region "Diet Dry Matter Intake Factors"
    'NOTE: orig BCNM DMI equations are:
    '   NP DMI = BCW ^ 0.75 * 0.102 * Brd DMI f * Lact DMI f * BCS DMI f 
    '            + Lact f + Preg f + Gain f
    '   where Gain f includes Frame, Muscle and Fat factors

    'In JALNENEX.Cattle, BCNM DMI equations are:
    '   NP DMI = StdRefWt ^ 0.75 * DMI Multiplication Factor f * Brd DMI f * Lact DMI f + BCS DMI f 
    '            + Lact f + Preg f + Gain f
    '   where Gain f includes Frame, Muscle and Fat factors
    '   StdRefWt by breed and muscle typically 1.0 (and the coef of 0.102 removed)
    'DMI Multiplication Factor increases ruminant DMI in lactating cows to above
    'BCNM potentials - 1.25 for Holstein, 1.05 for others
    'Note:f = factor

    '*/* * DMI FACTORS * */

    '/*	Predicted DMI less than 20 lb DM/d Crawford et al. (1995) and Parker
    '* et al. (1995)
    Public ReadOnly Property PredDMI_LT_20_Factor() As Single
        Get
            ' Each DMI factor is exposed on its own, and no getter multiplies or adds it into a
            ' DMI value. The formulas in the note above describe how they combine, not anything
            ' done in this region.
            PredDMI_LT_20_Factor = _PredDMI_LT_20_Factor
        End Get
    End Property


    '/*	 Predicted DMI above 20 lb DM/d w/o night cooling Fox et al. (1992)*/
    Public ReadOnly Property PredDMI_GT_20_wo_NightCooling_Factor() As Single
        Get
            ' This value and the night-cooling version below are separate fields; picking between
            ' them, and between both and the below-20 factor, is not done in these getters.
            PredDMI_GT_20_wo_NightCooling_Factor = _PredDMI_GT_20_wo_NightCooling_Factor
        End Get
    End Property


    '/*	Predicted DMI above 20 lb DM/d w/ night cooling Fox et al. (1992) */
    Public ReadOnly Property PredDMI_GT_20_w_NightCooling_Factor() As Single
        Get
            PredDMI_GT_20_w_NightCooling_Factor = _PredDMI_GT_20_w_NightCooling_Factor
        End Get
    End Property


    '/*DMI mud effect Fox et al. (1992)*/
    Public ReadOnly Property PredDMI_MudDepth_Factor() As Single

        Get
            ' Mud depth factor, returned as stored with no range applied.
            PredDMI_MudDepth_Factor = _PredDMI_MudDepth_Factor
        End Get
    End Property


    '/*DMI age effect by factor (age/peak) Ferrell and Jenkins (1985))*/
    Public ReadOnly Property PredDMI_Age_Factor() As Single

        Get
            ' Age factor as stored; no bounds are enforced on read.
            PredDMI_Age_Factor = _PredDMI_Age_Factor
        End Get
    End Property


    '/*NE lb effect on DMI (DMIprev/NEprev) Fox et al. (1992)*/
    Public ReadOnly Property PredDMI_NE_Factor() As Single

        Get
            ' NE factor as stored, returned even if its field was never assigned.
            PredDMI_NE_Factor = _PredDMI_NE_Factor
        End Get
    End Property


    '/*Lactating dairy cow effect: 12.8 lb over prev week reduction if fresh
    '* Fox et al. (1992)*/
    Public ReadOnly Property PredDMI_Lact_Dairy_Lag_Factor() As Single

        Get
            ' Lactating dairy lag factor, read unchanged. The getter does not check the animal
            ' type, so it returns its field for any animal.
            PredDMI_Lact_Dairy_Lag_Factor = _PredDMI_Lact_Dairy_Lag_Factor
        End Get
    End Property


    '/*Breed effect factor Fox et al. (1992)*/
    Public ReadOnly Property PredDMI_Breed_Factor() As Single

        Get
            ' Breed factor as stored; the note above places it among the factors multiplied into
            ' non-pregnant DMI.
            PredDMI_Breed_Factor = _PredDMI_Breed_Factor
        End Get
    End Property


    '/*Body fat factor (% weight) for implanting (0.15 to 1.5) Galyean et al.
    '* (1992)*/
    ' Not in use train until Galyean data are available
    Public ReadOnly Property PredDMI_BodyFat_Factor() As Single

        Get
            PredDMI_BodyFat_Factor = _PredDMI_BodyFat_Factor
        End Get
    End Property


    '/*Body fat factor (% weight) for implanting (0.15 to 1.5) Galyean et al.
    '* (1992)*/
    '/*Added estradiol effects as 20% reduction in DMI*/
    Public ReadOnly Property PredDMI_Implant_Factor() As Single

        Get
            ' Implant factor is read unchanged; the reduction named in the comment above is not
            ' applied by this getter.
            PredDMI_Implant_Factor = _PredDMI_Implant_Factor
        End Get
    End Property


    '/*Feedlot cattle panel size adjustment Fluharty and Loerch (1996)*/
    ' Not in use train until Fluharty data are available
    Public ReadOnly Property PredDMI_Feedlot_Factor() As Single

        Get
            ' Feedlot factor, returned as stored.
            PredDMI_Feedlot_Factor = _PredDMI_Feedlot_Factor
        End Get
    End Property

    '/* BEEF HEIFERS*/
    Public ReadOnly Property PredDMI_BeefHeifers_LT_210_Base() As Single
        Get
            ' From here each animal class has a Base and a Corrected value in separate fields, so
            ' the unadjusted and adjusted intake can both be read after one calculation.
            PredDMI_BeefHeifers_LT_210_Base = _PredDMI_BeefHeifers_LT_210_Base
        End Get
    End Property


    Public ReadOnly Property PredDMI_BeefHeifers_LT_210_Corrected() As Single
        Get
            ' Corrected heifer intake below the 210 split, stored apart from its Base; the
            ' correction is not applied again on read.
            PredDMI_BeefHeifers_LT_210_Corrected = _PredDMI_BeefHeifers_LT_210_Corrected
        End Get
    End Property


    Public ReadOnly Property PredDMI_BeefHeifers_GT_210_Base() As Single
        Get
            ' Heifer Base and Corrected values for the other side of the 210 split. The getters do
            ' not choose between LT and GT; both pairs can be read whatever the animal's age.
            PredDMI_BeefHeifers_GT_210_Base = _PredDMI_BeefHeifers_GT_210_Base
        End Get
    End Property


    Public ReadOnly Property PredDMI_BeefHeifers_GT_210_Corrected() As Single
        Get
            PredDMI_BeefHeifers_GT_210_Corrected = _PredDMI_BeefHeifers_GT_210_Corrected
        End Get
    End Property

    '/* BEEF COWS*/
    Public ReadOnly Property PredDMI_BeefCows_1stThird_Base() As Single
        Get
            ' Beef cow pairs for the first and second thirds. Which one matters for a given cow is
            ' not decided here.
            PredDMI_BeefCows_1stThird_Base = _PredDMI_BeefCows_1stThird_Base
        End Get
    End Property


    Public ReadOnly Property PredDMI_BeefCows_1stThird_Corrected() As Single
        Get
            PredDMI_BeefCows_1stThird_Corrected = _PredDMI_BeefCows_1stThird_Corrected
        End Get
    End Property


    Public ReadOnly Property PredDMI_BeefCows_2ndThird_Base() As Single
        Get
            PredDMI_BeefCows_2ndThird_Base = _PredDMI_BeefCows_2ndThird_Base
        End Get
    End Property


    Public ReadOnly Property PredDMI_BeefCows_2ndThird_Corrected() As Single
        Get
            PredDMI_BeefCows_2ndThird_Corrected = _PredDMI_BeefCows_2ndThird_Corrected
        End Get
    End Property


    '/* DAIRY HEIFERS*/
    Public ReadOnly Property PredDMI_DairyHeifers_LT_210_Base() As Single
        Get
            ' Dairy heifer Base and Corrected pairs, laid out like the beef heifer pairs.
            PredDMI_DairyHeifers_LT_210_Base = _PredDMI_DairyHeifers_LT_210_Base
        End Get
    End Property


    Public ReadOnly Property PredDMI_DairyHeifers_LT_210_Corrected() As Single
        Get
            PredDMI_DairyHeifers_LT_210_Corrected = _PredDMI_DairyHeifers_LT_210_Corrected
        End Get
    End Property


    Public ReadOnly Property PredDMI_DairyHeifers_GT_210_Base() As Single
        Get
            PredDMI_DairyHeifers_GT_210_Base = _PredDMI_DairyHeifers_GT_210_Base
        End Get
    End Property


    Public ReadOnly Property PredDMI_DairyHeifers_GT_210_Corrected() As Single
        Get
            PredDMI_DairyHeifers_GT_210_Corrected = _PredDMI_DairyHeifers_GT_210_Corrected
        End Get
    End Property

    '/* LACTATING DAIRY COWS*/
    '/* New DMI equations in Fox et al. (1998)*/
    Public ReadOnly Property PredDMI_LactDairy_Base() As Single
        Get
            ' Lactating dairy Base intake, with its Corrected value and an NRC-based pair below
            ' stored as separate fields for comparison.
            PredDMI_LactDairy_Base = _PredDMI_LactDairy_Base


        End Get
    End Property


    Public ReadOnly Property PredDMI_LactDairy_Corrected() As Single
        Get
            PredDMI_LactDairy_Corrected = _PredDMI_LactDairy_Corrected
        End Get
    End Property

    '/* LACTATING DAIRY COW DMI for comparison to NRC (2001)*/
    Public ReadOnly Property PredDMI_LactDairy_NRC_Base() As Single
        Get
            ' The NRC-based intake pair sits alongside the main lactating estimate; neither getter
            ' blends the two.
            PredDMI_LactDairy_NRC_Base = _PredDMI_LactDairy_NRC_Base
        End Get
    End Property


    Public ReadOnly Property PredDMI_LactDairy_NRC_Corrected() As Single
        Get
            PredDMI_LactDairy_NRC_Corrected = _PredDMI_LactDairy_NRC_Corrected
        End Get
    End Property

    '/* NONLACTATING DAIRY COWS*/
    Public ReadOnly Property PredDMI_LactDry_Base() As Single
        Get
            ' Non-lactating dairy pair.
            PredDMI_LactDry_Base = _PredDMI_LactDry_Base
        End Get
    End Property


    Public ReadOnly Property PredDMI_LactDry_Corrected() As Single
        Get
            PredDMI_LactDry_Corrected = _PredDMI_LactDry_Corrected
        End Get
    End Property

    '/* LACTATING DAIRY CROSSBREED COWS*/
    '/* New DMI equations in Fox et al. (1998), uses crossbreed MPR*/
    Public ReadOnly Property PredDMI_LactCross_Base() As Single
        Get
            ' Crossbreed lactating pair, stored apart from the purebred lactating values.
            PredDMI_LactCross_Base = _PredDMI_LactCross_Base
        End Get
    End Property


    Public ReadOnly Property PredDMI_LactCross_Corrected() As Single
        Get
            PredDMI_LactCross_Corrected = _PredDMI_LactCross_Corrected
        End Get
    End Property


    '/*Additional predicted DMI for different animals*/
    Public ReadOnly Property PredDMI() As Single
        Get
            ' Overall predicted intake, a field of its own. It is not chosen here from the
            ' per-class Base or Corrected properties above.
            PredDMI = _PredDMI
        End Get
    End Property


    Public ReadOnly Property PredDMI_NRC() As Single
        Get
            ' NRC-based overall intake, independent of PredDMI on read.
            PredDMI_NRC = _PredDMI_NRC
        End Get
    End Property


    Public ReadOnly Property AvgFeedlot_DMI() As Single
        Get
            ' Average feedlot intake, returned as stored.
            AvgFeedlot_DMI = _AvgFeedlot_DMI
        End Get
    End Property

#End Region


#Region "Diet Nutrients - Part 2"

    '/*Diet nitrogen balance*/
    Public ReadOnly Property Productive_N() As Single
        Get
            ' Productive nitrogen and total N intake are separate fields; any efficiency ratio
            ' between them must be worked out by the caller.
            Productive_N = _Productive_N
        End Get
    End Property


    Public ReadOnly Property Total_N_Intake() As Single
        Get
            Total_N_Intake = _Total_N_Intake
        End Get
    End Property


    Public ReadOnly Property Productive_P() As Single
        Get
            ' Productive phosphorus, paired with Total_P_Intake below the same way as the nitrogen
            ' figures.
            Productive_P = _Productive_P
        End Get
    End Property


    Public ReadOnly Property Total_P_Intake() As Single
        Get
            Total_P_Intake = _Total_P_Intake
        End Get
    End Property


    Public ReadOnly Property WetFecalProduction() As Single
        Get
            ' Wet and dry fecal output come from separate fields; the getter does not convert
            ' between them through a moisture value.
            WetFecalProduction = _WetFecalProduction
        End Get
    End Property


    Public ReadOnly Property DryFecalProduction() As Single
        Get
            DryFecalProduction = _DryFecalProduction
        End Get
    End Property


    Public ReadOnly Property au() As Single
        Get
            ' Returns _au unchanged.
            au = _au
        End Get
    End Property


    '/*N from urine from (g/d) Based on Sanchez and Connor (1996)*/

    Public ReadOnly Property Urine_DMI_au() As Single
        Get
            ' The three Urine_*_au values are separate stored parts; UrineProduction below is its
            ' own field and is not summed from them on read.
            Urine_DMI_au = _Urine_DMI_au
        End Get
    End Property


    '/*Adjust N from CP intake above maintenance*/

    Public ReadOnly Property Urine_CPI_au() As Single
        Get
            Urine_CPI_au = _Urine_CPI_au
        End Get
    End Property


    '/*Adjust N from milk production*/

    Public ReadOnly Property Urine_Milk_au() As Single
        Get
            Urine_Milk_au = _Urine_Milk_au
        End Get
    End Property


    Public ReadOnly Property UrineProduction() As Single
        Get
            ' Urine and manure output are stored separately; ManureProduction is not
            ' WetFecalProduction plus UrineProduction computed here.
            UrineProduction = _UrineProduction
        End Get
    End Property


    Public ReadOnly Property ManureProduction() As Single
        Get
            ManureProduction = _ManureProduction
        End Get
    End Property


    '/*Fecal N losses*/

    Public ReadOnly Property Fecal_Milk_N() As Single
        Get
            ' Fecal nitrogen split into milk, growth, pregnancy and reserves parts, plus the
            ' productive and total values after them, each read from its own field.
            Fecal_Milk_N = _Fecal_Milk_N
        End Get
    End Property


    Public ReadOnly Property Fecal_Growth_N() As Single
        Get
            Fecal_Growth_N = _Fecal_Growth_N
        End Get
    End Property


    Public ReadOnly Property Fecal_Preg_N() As Single
        Get
            Fecal_Preg_N = _Fecal_Preg_N
        End Get
    End Property


    Public ReadOnly Property Fecal_Reserves_N() As Single
        Get
            Fecal_Reserves_N = _Fecal_Reserves_N
        End Get
    End Property


    Public ReadOnly Property Fecal_Productive_N() As Single
        Get
            ' Productive fecal N is stored, not summed here from the four parts above, so it
            ' matches their total only as stored.
            Fecal_Productive_N = _Fecal_Productive_N
        End Get
    End Property


    Public ReadOnly Property Fecal_N() As Single
        Get
            Fecal_N = _Fecal_N
        End Get
    End Property


    Public ReadOnly Property Urinary_N() As Single
        Get
            ' Urinary N and Manure_N are read straight from their fields; Manure_N does not
            ' recompute Fecal_N plus Urinary_N.
            Urinary_N = _Urinary_N
        End Get
    End Property


    Public ReadOnly Property Manure_N() As Single
        Get
            Manure_N = _Manure_N
        End Get
    End Property


    '/*MUN assuming 4 times ruminal NH3 similar to Fox et al. (1993) */
    Public ReadOnly Property MUN() As Single
        Get
            ' MUN as stored. Milk_Urea below reads the same field directly, so both always reflect
            ' the same stored value.
            MUN = _MUN
        End Get
    End Property


    Public ReadOnly Property Milk_Urea() As Single
        Get
            ' Computed on every read from the MUN field: the product is a Double, which CSng
            ' narrows back to Single. Example: MUN 12 gives 12 × 2.14 = 25.68.
            Milk_Urea = CSng(_MUN * 2.14)
        End Get
    End Property


    '/*Crude protein*/
    Public ReadOnly Property Intake_P() As Single
        Get
            ' Returns the stored intake figure; the getter performs no conversion.
            Intake_P = _Intake_P
        End Get
    End Property


    '/*Phosphorus required*/
    Public ReadOnly Property Urine_P_Req() As Single
        Get
            ' Phosphorus requirement parts: urine, lactation, pregnancy and growth, each its own
            ' field.
            Urine_P_Req = _Urine_P_Req
        End Get
    End Property


    Public ReadOnly Property Lact_P_Req() As Single
        Get
            Lact_P_Req = _Lact_P_Req
        End Get
    End Property


    Public ReadOnly Property Preg_P_Req() As Single
        Get
            Preg_P_Req = _Preg_P_Req
        End Get
    End Property


    Public ReadOnly Property Growth_P_Req() As Single
        Get
            Growth_P_Req = _Growth_P_Req
        End Get
    End Property


    Public ReadOnly Property Net_P_Req() As Single
        Get
            ' Net P requirement is stored, not summed here from the four parts above.
            Net_P_Req = _Net_P_Req
        End Get
    End Property


    Public ReadOnly Property Fecal_P() As Single
        Get
            ' Fecal and manure phosphorus are separate fields; Manure_P is not derived from
            ' Fecal_P on read.
            Fecal_P = _Fecal_P
        End Get
    End Property


    Public ReadOnly Property Manure_P() As Single
        Get
            Manure_P = _Manure_P
        End Get
    End Property

#End Region

#Region "Group Manure N, P, K"

    Public ReadOnly Property GrpWetFeces() As Single
        Get
            ' Group totals for wet feces, urine and manure. Each is a stored field, and no
            ' multiplication by head count happens in these getters.
            GrpWetFeces = _GrpWetFeces
        End Get
    End Property


    Public ReadOnly Property GrpUrine() As Single
        Get
            GrpUrine = _GrpUrine
        End Get
    End Property


    Public ReadOnly Property GrpManure() As Single

        Get
            GrpManure = _GrpManure
        End Get
    End Property


    Public ReadOnly Property GrpFecal_N() As Single

        Get
            ' Group N, P and K follow a fecal, urine, manure layout for each element, nine values
            ' in all, each read from its own field.
            GrpFecal_N = _GrpFecal_N
        End Get
    End Property


    Public ReadOnly Property GrpUrine_N() As Single
        Get
            GrpUrine_N = _GrpUrine_N
        End Get
    End Property


    Public ReadOnly Property GrpManure_N() As Single
        Get
            ' Group manure N as stored, not GrpFecal_N plus GrpUrine_N computed here.
            GrpManure_N = _GrpManure_N
        End Get
    End Property


    Public ReadOnly Property GrpFecal_P() As Single
        Get
            GrpFecal_P = _GrpFecal_P
        End Get
    End Property


    Public ReadOnly Property GrpUrine_P() As Single
        Get
            GrpUrine_P = _GrpUrine_P
        End Get
    End Property


    Public ReadOnly Property GrpManure_P() As Single
        Get
            ' Group manure P, read from its own field like the N and K totals.
            GrpManure_P = _GrpManure_P
        End Get
    End Property


    Public ReadOnly Property GrpFecal_K() As Single
        Get
            GrpFecal_K = _GrpFecal_K
        End Get
    End Property


    Public ReadOnly Property GrpUrine_K() As Single
        Get
            GrpUrine_K = _GrpUrine_K
        End Get
    End Property


    Public ReadOnly Property GrpManure_K() As Single
        Get
            ' Last group total; the region exposes exactly N, P and K in this layout.
            GrpManure_K = _GrpManure_K
        End Get
    End Property


#End Region

#Region "Diet Nutrients - Part 3"

    Public ReadOnly Property AA_MP_Req(ByVal X As Int32) As Single
        Get
            ' Indexed by an Int32 amino acid position. X goes to the backing storage with no range
            ' check here, so an invalid index fails in that lookup. The same X must mean the same
            ' amino acid in AA_MP_Balance and AA_per_Req for the three to line up.
            AA_MP_Req = _AA_MP_Req(X)
        End Get
    End Property


    Public ReadOnly Property AA_MP_Balance(ByVal X As Int32) As Single
        Get
            ' Balance for amino acid X, from parallel storage indexed the same way as AA_MP_Req.
            AA_MP_Balance = _AA_MP_Balance(X)
        End Get
    End Property

    '/* AA balance % requirement*/
    Public ReadOnly Property AA_per_Req(ByVal X As Int32) As Single
        Get
            ' Percent of requirement for amino acid X, same indexing rules as the two properties
            ' above.
            AA_per_Req = _AA_per_Req(X)
        End Get
    End Property


    Public ReadOnly Property EAA() As Single
        Get
            ' Scalar EAA figure, separate from the indexed arrays and not summed from them on
            ' read.
            EAA = _EAA
        End Get
    End Property


    '/* Eval total EAA req*/
    Public ReadOnly Property EAA_Req() As Single
        Get
            ' Total EAA requirement as stored.
            EAA_Req = _EAA_Req
        End Get
    End Property


    '/* Eval Prod EAA req*/
    Public ReadOnly Property EAA_Balance() As Single
        Get
            ' EAA balance as stored, not EAA minus EAA_Req computed here.
            EAA_Balance = _EAA_Balance
        End Get
    End Property

#End Region

#Region "Enteric Methane"
    '/* Enteric methane losses*/
    '/* Moe and Tyrrell (1979) - Similar % losses to Dijkstra (1997) and Ellis*/

    Public ReadOnly Property CH4_MJ() As Single
        Get
            ' Methane is exposed in MJ, Mcal and litres, each from its own field. No unit
            ' conversion happens on read, so the three agree only if all were set together.
            CH4_MJ = _CH4_MJ
        End Get
    End Property


    Public ReadOnly Property CH4_Mcal() As Single

        Get
            ' Mcal form of methane, independent of CH4_MJ when read.
            CH4_Mcal = _CH4_Mcal
        End Get
    End Property


    Public ReadOnly Property CH4_L() As Single
        Get
            ' Volume form of methane, returned as stored.
            CH4_L = _CH4_L
        End Get
    End Property

#End Region

#Region "Carbon Dioxide production from fermentation"
    '/* Eqn 17 Ellis et al. (2007)*/

    Public ReadOnly Property CO2() As Single
        Get
            ' Fermentation CO2 as stored.
            CO2 = _CO2
        End Get
    End Property


    '/* Milk CO2 + CH4 correction for fermentation losses*/

    Public ReadOnly Property CO2_Milk() As Single
        Get
            ' Milk-based CO2 figure with the correction named above already in the stored value;
            ' the getter adds nothing.
            CO2_Milk = _CO2_Milk
        End Get
    End Property


    '/* Boyd et al. (2010)*/

    Public ReadOnly Property CO2_Milk_Equiv() As Single
        Get
            ' Equivalent figure read from its own field, not derived from CO2_Milk here.
            CO2_Milk_Equiv = _CO2_Milk_Equiv
        End Get
    End Property

#End Region

#Region "Milk Fever Risk"
    '/*Dairy Risk factor for milk fever if above 0.01*/
    Public ReadOnly Property Milk_Fever_Risk() As Single
        Get
            ' Risk value as stored. The 0.01 threshold in the comment above is not applied here,
            ' so callers must compare against it themselves.
            Milk_Fever_Risk = _Milk_Fever_Risk
        End Get
    End Property

#End Region

#Region "Milk Protein and Fat Yield"
    Public ReadOnly Property Pred_Milk_Protein_Yield_g() As Single
        Get
            ' Predicted and actual protein yields in grams come from separate fields, so they can
            ' be compared directly; the percent value below is stored, not computed from them.
            Pred_Milk_Protein_Yield_g = _Pred_Milk_Protein_Yield_g
        End Get
    End Property


    Public ReadOnly Property Actual_Milk_Protein_Yield_g() As Single
        Get
            ' Actual protein yield as stored, independent of the prediction.
            Actual_Milk_Protein_Yield_g = _Actual_Milk_Protein_Yield_g
        End Get
    End Property


    Public ReadOnly Property Pred_Milk_Protein_Yield_per() As Single
        Get
            ' Predicted protein percent, a field of its own.
            Pred_Milk_Protein_Yield_per = _Pred_Milk_Protein_Yield_per
        End Get
    End Property


    Public ReadOnly Property Pred_Milk_Fat_Yield_g() As Single
        Get
            ' Fat yield uses the same predicted, actual and percent layout as protein.
            Pred_Milk_Fat_Yield_g = _Pred_Milk_Fat_Yield_g
        End Get
    End Property


    Public ReadOnly Property Actual_Milk_Fat_Yield_g() As Single
        Get
            Actual_Milk_Fat_Yield_g = _Actual_Milk_Fat_Yield_g
        End Get
    End Property


    Public ReadOnly Property Pred_Milk_Fat_Yield_per() As Single
        Get
            ' Predicted fat percent as stored.
            Pred_Milk_Fat_Yield_per = _Pred_Milk_Fat_Yield_per
        End Get
    End Property


    Public ReadOnly Property Pred_Milk_Yield() As Single
        Get
            ' Predicted milk yield, stored apart from ECM and the allowable milk figures; no link
            ' between them is made here.
            Pred_Milk_Yield = _Pred_Milk_Yield
        End Get
    End Property


    Public ReadOnly Property JALNENEX_Casein_Yield_g() As Single
        Get
            ' Casein yield in grams as stored.
            JALNENEX_Casein_Yield_g = _JALNENEX_Casein_Yield_g
        End Get
    End Property


    Public ReadOnly Property JALNENEX_VS_Cheddar_Yield() As Single
        Get
            ' Cheddar yield value as stored.
            JALNENEX_VS_Cheddar_Yield = _JALNENEX_VS_Cheddar_Yield
        End Get
    End Property

#End Region

#Region "Diet Limits- Part 2"

    'Hashtable for Optimal Diet Energetics
    Public ReadOnly Property Opt_ME_Conc() As Hashtable
        Get
            ' Each Opt_ table is exposed in two forms: this parameterless one returns the
            ' Hashtable reference itself, so a caller can change entries the class holds; the
            ' String overload below reads a single entry.
            Opt_ME_Conc = _Opt_ME_Conc
        End Get
    End Property


    Public ReadOnly Property Opt_ME_Conc(ByVal X As String) As Single
        Get
            ' A missing key makes the Hashtable return Nothing, which CSng turns into 0, so a
            ' missing key looks like a stored zero. A stored value that cannot convert to Single
            ' throws InvalidCastException, and an unset table throws NullReferenceException.
            Opt_ME_Conc = CSng(_Opt_ME_Conc(X))
        End Get
    End Property


    'Hashtable for Optimal Diet Nutrients
    '/* Optimal amounts of supply nutrients if balanced*/
    Public ReadOnly Property Opt_MP_Conc() As Hashtable
        Get
            ' Optimal MP table, shared by reference like Opt_ME_Conc.
            Opt_MP_Conc = _Opt_MP_Conc
        End Get
    End Property


    Public ReadOnly Property Opt_MP_Conc(ByVal X As String) As Single
        Get
            ' Keyed MP read; same rules apply: absent key gives 0, non-numeric entry throws.
            Opt_MP_Conc = CSng(_Opt_MP_Conc(X))
        End Get
    End Property


    '/* Optimal feed composition if balance*/
    Public ReadOnly Property Opt_per_RUP_DM() As Hashtable
        Get
            ' Optimal RUP as percent of DM; the table and its keyed read follow the same pattern.
            Opt_per_RUP_DM = _Opt_per_RUP_DM
        End Get
    End Property


    Public ReadOnly Property Opt_per_RUP_DM(ByVal X As String) As Single
        Get
            ' Keyed RUP DM read, with absent keys giving 0.
            Opt_per_RUP_DM = CSng(_Opt_per_RUP_DM(X))
        End Get
    End Property


    Public ReadOnly Property Opt_per_RUP_CP() As Hashtable
        Get
            ' RUP as percent of CP, in its own table separate from the DM-based one.
            Opt_per_RUP_CP = _Opt_per_RUP_CP
        End Get
    End Property


    Public ReadOnly Property Opt_per_RUP_CP(ByVal X As String) As Single
        Get
            ' Keyed RUP CP read via CSng.
            Opt_per_RUP_CP = CSng(_Opt_per_RUP_CP(X))
        End Get
    End Property


    'Hashtable - Optimal % RDP in diet DM
    Public ReadOnly Property Opt_per_RDP_DM() As Hashtable
        Get
            ' RDP as percent of DM, returned by reference.
            Opt_per_RDP_DM = _Opt_per_RDP_DM
        End Get
    End Property


    Public ReadOnly Property Opt_per_RDP_DM(ByVal X As String) As Single
        Get
            ' Keyed RDP DM read; a caller that needs to tell a missing key from 0 must check the
            ' table with ContainsKey first.
            Opt_per_RDP_DM = CSng(_Opt_per_RDP_DM(X))
        End Get
    End Property


    'Hashtable - Optimal % RDP in diet CP
    Public ReadOnly Property Opt_per_RDP_CP() As Hashtable

        Get
            ' RDP as percent of CP, returned by reference.
            Opt_per_RDP_CP = _Opt_per_RDP_CP
        End Get
    End Property


    Public ReadOnly Property Opt_per_RDP_CP(ByVal X As String) As Single
        Get
            ' Keyed RDP CP read, using the same CSng conversion.
            Opt_per_RDP_CP = CSng(_Opt_per_RDP_CP(X))
        End Get
    End Property


    'Hashtable for Optimal Apparent Total Digestible Nutrients
    Public ReadOnly Property Opt_aTDN() As Hashtable
        Get
            ' Optimal aTDN table, returned by reference.
            Opt_aTDN = _Opt_aTDN
        End Get
    End Property


    Public ReadOnly Property Opt_aTDN(ByVal X As String) As Single
        Get
            ' Keyed aTDN read; absent key gives 0.
            Opt_aTDN = CSng(_Opt_aTDN(X))
        End Get
    End Property


    'Hashtable for Optimal Energy (calculated if no conc)
    '/* NEg Energy Balance Conc NRC (2001)*/
    Public ReadOnly Property Opt_NEg_Conc() As Hashtable
        Get
            ' Optimal NEg concentration table.
            Opt_NEg_Conc = _Opt_NEg_Conc
        End Get
    End Property


    Public ReadOnly Property Opt_NEg_Conc(ByVal X As String) As Single
        Get
            ' Keyed NEg read, following the same conversion rules.
            Opt_NEg_Conc = CSng(_Opt_NEg_Conc(X))
        End Get
    End Property


    Public ReadOnly Property Opt_NEm_Conc() As Hashtable
        Get
            ' Optimal NEm table, kept separate from the NEg and NEl tables.
            Opt_NEm_Conc = _Opt_NEm_Conc
        End Get
    End Property


    Public ReadOnly Property Opt_NEm_Conc(ByVal X As String) As Single
        Get
            ' Keyed NEm read.
            Opt_NEm_Conc = CSng(_Opt_NEm_Conc(X))
        End Get
    End Property


    Public ReadOnly Property Opt_NEl_Conc() As Hashtable
        Get
            ' NEl table returned by reference. With no String overload for this one, callers index
            ' the table themselves and get Object values that they must convert.
            Opt_NEl_Conc = _Opt_NEl_Conc
        End Get
    End Property


#End Region

End Class
