' Exposes clsRumen's stored results as read-only properties: peptide and ammonia nitrogen
' balances, per-entry bacterial yield factors, rumen-undegraded and degraded fractions, bacterial
' production, lipolysis, de novo synthesis and biohydrogenation figures, and intake, degradation,
' escape and balance totals. No getter calculates anything. Each one hands back a field's current
' value, so a result only means something after the class has filled that field. Per-entry
' quantities come in overload pairs. One overload takes a String key and returns that Hashtable
' entry as a Single. The other returns the Hashtable itself for enumeration. Whole-diet and daily
' figures are plain Single scalars.
Option Strict Off
Option Explicit On
Imports System.Math

Partial Public Class clsRumen
    ''' <summary>
    ''' Like every scalar getter in this file, it assigns the backing field to the property name,
    ''' which is how a Visual Basic Get block sets its return value. It has no side effects, so
    ''' reading it repeatedly or in any order is harmless. Reading it before the class has set the
    ''' field returns the field's initial value.
    ''' </summary>
    Public ReadOnly Property DailyPepPassage() As Single
		Get
			DailyPepPassage = _DailyPepPassage
		End Get
	End Property
    ''' <summary>
    ''' Kept in its own field, apart from DailyPepPassage. This getter does not derive one from the
    ''' other, so callers that need both must read both.
    ''' </summary>
    Public ReadOnly Property DailyPepAccount() As Single
		Get
			DailyPepAccount = _DailyPepAccount
		End Get
	End Property
    ''' <summary>
    ''' The daily peptide nitrogen uptake, requirement and balance are three independent fields. No
    ''' getter here enforces any arithmetic relation among them. Whatever relation exists comes only
    ''' from how the class assigns them.
    ''' </summary>
    Public ReadOnly Property DailyPep_N_Uptake() As Single
		Get
			DailyPep_N_Uptake = _DailyPep_N_Uptake
		End Get
	End Property
    ''' <summary>
    ''' Returned as stored, with no rounding or clamping. A negative or zero value reaches the
    ''' caller unchanged.
    ''' </summary>
    Public ReadOnly Property DailyPep_N_Required() As Single
		Get
			DailyPep_N_Required = _DailyPep_N_Required
		End Get
	End Property
    ''' <summary>
    ''' The sign of this balance is passed through untouched. Any check for deficit versus surplus
    ''' has to be done by the caller on the returned Single.
    ''' </summary>
    Public ReadOnly Property DailyPep_N_Balance() As Single
		Get
			DailyPep_N_Balance = _DailyPep_N_Balance
		End Get
	End Property
    ''' <summary>
    ''' Non-daily counterparts of the DailyPep_N_* figures, held in separate fields. They are not
    ''' scaled from the daily values when read.
    ''' </summary>
    Public ReadOnly Property PepUptake() As Single
		Get
			PepUptake = _PepUptake
		End Get
	End Property
    Public ReadOnly Property PepRequired() As Single
		Get
			PepRequired = _PepRequired
		End Get
	End Property
    Public ReadOnly Property PepBalance() As Single
		Get
			PepBalance = _PepBalance
		End Get
	End Property
    ''' <summary>
    ''' Returned exactly as stored. The getter does not divide anything at read time, so a zero
    ''' denominator in the class's own calculation shows up only in the stored value, for example as
    ''' infinity or NaN for Single arithmetic.
    ''' </summary>
    Public ReadOnly Property perPepReq() As Single
		Get
			perPepReq = _perPepReq
		End Get
	End Property
    ''' <summary>
    ''' The ammonia figures from here through perNH3Req are separate scalar fields. Reading them
    ''' never triggers a recalculation of the ammonia supply.
    ''' </summary>
    Public ReadOnly Property NFCBact_NH3_Required() As Single
		Get
			NFCBact_NH3_Required = _NFCBact_NH3_Required
		End Get
	End Property
    ''' <summary>
    ''' Peptide_NH3, Diet_NH3 and Recycled_NH3 are kept as individual sources rather than one
    ''' combined figure. Comparing their sum with NH3_Supply therefore shows whether the class kept
    ''' them consistent.
    ''' </summary>
    Public ReadOnly Property Peptide_NH3() As Single
		Get
			Peptide_NH3 = _Peptide_NH3
		End Get
	End Property
    Public ReadOnly Property Diet_NH3() As Single
		Get
			Diet_NH3 = _Diet_NH3
		End Get
	End Property
    Public ReadOnly Property Recycled_NH3() As Single
		Get
			Recycled_NH3 = _Recycled_NH3
		End Get
	End Property
    Public ReadOnly Property N_Allowable_Bact() As Single
		Get
			N_Allowable_Bact = _N_Allowable_Bact
		End Get
	End Property
    ''' <summary>
    ''' Reads the stored supply directly. It is not recomputed from Peptide_NH3, Diet_NH3 and
    ''' Recycled_NH3 on access.
    ''' </summary>
    Public ReadOnly Property NH3_Supply() As Single
		Get
			NH3_Supply = _NH3_Supply
		End Get
	End Property
    Public ReadOnly Property NH3_Required() As Single
		Get
			NH3_Required = _NH3_Required
		End Get
	End Property
    ''' <summary>
    ''' Read straight from its field like perPepReq, with no division at read time. Any zero-divisor
    ''' outcome appears only as whatever Single value the class stored.
    ''' </summary>
    Public ReadOnly Property perNH3Req() As Single
		Get
			perNH3Req = _perNH3Req
		End Get
	End Property
    ''' <summary>
    ''' Available, Required and Balance for FCBact ammonia are three fields exposed side by side.
    ''' The getters keep no rule linking them.
    ''' </summary>
    Public ReadOnly Property FCBact_NH3_Available() As Single
		Get
			FCBact_NH3_Available = _FCBact_NH3_Available
		End Get
	End Property
    Public ReadOnly Property FCBact_NH3_Required() As Single
		Get
			FCBact_NH3_Required = _FCBact_NH3_Required
		End Get
	End Property
    Public ReadOnly Property FCBact_NH3_Balance() As Single
		Get
			FCBact_NH3_Balance = _FCBact_NH3_Balance
		End Get
	End Property
    ''' <summary>
    ''' The whole-rumen nitrogen totals are plain scalars. Unlike the Hashtable-backed properties
    ''' further down, they cannot fail on a missing key.
    ''' </summary>
    Public ReadOnly Property Total_N_Available() As Single
		Get
			Total_N_Available = _Total_N_Available
		End Get
	End Property
    Public ReadOnly Property Total_N_Required() As Single
		Get
			Total_N_Required = _Total_N_Required
		End Get
	End Property
    Public ReadOnly Property Total_N_Balance() As Single
		Get
			Total_N_Balance = _Total_N_Balance
		End Get
	End Property

    ''' <summary>
    ''' Has its own field, apart from Total_N_Balance. This getter does not compute any percentage
    ''' from the other totals.
    ''' </summary>
    Public ReadOnly Property Total_N_Balance_Per() As Single
        Get
            Total_N_Balance_Per = _Total_N_Balance_Per
        End Get
    End Property

    ''' <summary>
    ''' Indexed overload. Hashtable items are typed Object, so converting the looked-up entry to the
    ''' Single return type is an implicit narrowing conversion. It compiles only because Option
    ''' Strict is Off. A key absent from the table yields Nothing, which converts to 0, so a missing
    ''' entry cannot be told apart from a true zero. A Nothing key makes the Hashtable lookup throw
    ''' ArgumentNullException.
    ''' </summary>
    Public ReadOnly Property Feed_EnergyAllow_Bact_Ratio(ByVal X As String) As Single
        Get
            ' If the stored entry is a Double such as 0.1, the conversion rounds it to the nearest
            ' Single, about 0.1000000015. A Double beyond the Single range becomes infinity rather
            ' than raising an error. A String entry is parsed as a number, and non-numeric text
            ' throws InvalidCastException.
            Feed_EnergyAllow_Bact_Ratio = _Feed_EnergyAllow_Bact_Ratio(X)
        End Get
    End Property

    ''' <summary>
    ''' Parameterless overload. It returns the same Hashtable object the class holds, not a
    ''' snapshot, so later recalculation by the class is visible through a reference taken earlier.
    ''' Enumerating it gives entries in no defined order, not insertion order, so callers that need
    ''' a stable report order must sort the keys themselves.
    ''' </summary>
    Public ReadOnly Property Feed_EnergyAllow_Bact_Ratio() As Collections.Hashtable
        Get
            'Potential microbial yield as function of total and individual feed intake 
            ' taking into account the energy-allowable and ME-allowable food-specific yield
            Feed_EnergyAllow_Bact_Ratio = _Feed_EnergyAllow_Bact_Ratio
        End Get
    End Property

    ''' <summary>
    ''' Same lookup rules as the other indexed getters. An unknown key returns 0 rather than
    ''' throwing, so a misspelled key silently reads as zero microbial N.
    ''' </summary>
    Public ReadOnly Property Feed_N_Allow_Bact(ByVal X As String) As Single
        Get
            Feed_N_Allow_Bact = _Feed_N_Allow_Bact(X)
        End Get
    End Property

    ''' <summary>
    ''' Callers can enumerate this table to see every key the class has filled. That is the only way
    ''' in this file to tell which keys exist, since the indexed overload returns 0 for absent ones.
    ''' </summary>
    Public ReadOnly Property Feed_N_Allow_Bact() As Collections.Hashtable
        Get
            'Potential amount of microbial nitrogen produced from feed N
            Feed_N_Allow_Bact = _Feed_N_Allow_Bact
        End Get
    End Property

    ''' <summary>
    ''' Returns the stored reduction entry for one key, converted to Single. The getter applies no
    ''' limit to the range, so any bounds on the reduction come only from the class's own
    ''' calculation.
    ''' </summary>
    Public ReadOnly Property N_Def_Bact_Red(ByVal X As String) As Single
        Get
            N_Def_Bact_Red = _N_Def_Bact_Red(X)
        End Get
    End Property

    Public ReadOnly Property N_Def_Bact_Red() As Collections.Hashtable
        Get
            'Reduction in microbial production as a result of ME-allowable yield
            N_Def_Bact_Red = _N_Def_Bact_Red
        End Get
    End Property

    ''' <summary>
    ''' The indexed and table overloads of each pair read the same field. A value obtained through
    ''' one always matches the entry seen through the other at the same moment.
    ''' </summary>
    Public ReadOnly Property Feed_EnergyAllow_FCBact_Ratio(ByVal X As String) As Single
        Get
            Feed_EnergyAllow_FCBact_Ratio = _Feed_EnergyAllow_FCBact_Ratio(X)
        End Get
    End Property

    Public ReadOnly Property Feed_EnergyAllow_FCBact_Ratio() As Collections.Hashtable
        Get
            'Adjustement of available N for FCB production as a function of EA:FCB ratio
            Feed_EnergyAllow_FCBact_Ratio = _Feed_EnergyAllow_FCBact_Ratio
        End Get
    End Property

    ''' <summary>
    ''' A Nothing key throws ArgumentNullException here, as in every indexed getter in this file. An
    ''' unknown key returns 0.
    ''' </summary>
    Public ReadOnly Property N_Def_FCBact_Red(ByVal X As String) As Single
        Get
            N_Def_FCBact_Red = _N_Def_FCBact_Red(X)
        End Get
    End Property

    Public ReadOnly Property N_Def_FCBact_Red() As Collections.Hashtable
        Get
            'Reduction in N-available FCB production as a result of ME-allowable yield
            N_Def_FCBact_Red = _N_Def_FCBact_Red
        End Get
    End Property

    ''' <summary>
    ''' Per-entry reduction for the RDCB3 pathway. It shares the conversion and missing-key
    ''' behaviour described at Feed_EnergyAllow_Bact_Ratio.
    ''' </summary>
    Public ReadOnly Property N_Limit_RDCB3_Red(ByVal X As String) As Single
        Get
            N_Limit_RDCB3_Red = _N_Limit_RDCB3_Red(X)
        End Get
    End Property

    Public ReadOnly Property N_Limit_RDCB3_Red() As Collections.Hashtable
        Get
            'Reduction in RUP B3 as a result of ME-allowable yield
            N_Limit_RDCB3_Red = _N_Limit_RDCB3_Red
        End Get
    End Property

    ''' <summary>
    ''' Each N_Limit_* pair reads its own Hashtable. Looking up the same key in N_Limit_FCBact,
    ''' N_Limit_NFCBact and N_Limit_RDCB3 gives three independent stored values.
    ''' </summary>
    Public ReadOnly Property N_Limit_FCBact(ByVal X As String) As Single
        Get
            N_Limit_FCBact = _N_Limit_FCBact(X)
        End Get
    End Property

    Public ReadOnly Property N_Limit_FCBact() As Collections.Hashtable
        Get
            'Effect: FC bact
            'Feed that results in lowest production of FC bacteria:limiting N feed as function of 
            '   -how much feed pool limited by the N content of that feed (as reduction factor)
            '   -amount of FC bacteria produced from that feed pool
            N_Limit_FCBact = _N_Limit_FCBact
        End Get
    End Property

    ''' <summary>
    ''' Returns the stored entry as Single. If the table itself has never been created, the lookup
    ''' fails with NullReferenceException rather than returning 0.
    ''' </summary>
    Public ReadOnly Property N_Limit_NFCBact(ByVal X As String) As Single
        Get
            N_Limit_NFCBact = _N_Limit_NFCBact(X)
        End Get
    End Property

    Public ReadOnly Property N_Limit_NFCBact() As Collections.Hashtable
        Get
            'Effect: NFC bact
            'Feed that results in lowest production of NFC bacteria: limiting N feed as function of 
            '   -how much feed pool limited by the N content of that feed (as reduction factor)
            '   -amount of NFC bacteria produced from that feed pool
            N_Limit_NFCBact = _N_Limit_NFCBact
        End Get
    End Property

    ''' <summary>
    ''' Same pattern as N_Limit_FCBact and N_Limit_NFCBact. Only the backing table differs.
    ''' </summary>
    Public ReadOnly Property N_Limit_RDCB3(ByVal X As String) As Single
        Get
            N_Limit_RDCB3 = _N_Limit_RDCB3(X)
        End Get
    End Property

    Public ReadOnly Property N_Limit_RDCB3() As Collections.Hashtable
        Get
            'Effect: RUP B3
            'Feed that results in lowest production of RDC B3:limiting N feed as function of 
            '   -how much feed pool limited by the N content of that feed (as reduction factor)
            '   -amount of RDCB3 bacteria produced from that feed pool
            N_Limit_RDCB3 = _N_Limit_RDCB3
        End Get
    End Property

    ''' <summary>
    ''' Has its own field and is not recomputed from the N_Limit_RDCB3 table on each read. It agrees
    ''' with the table only as far as the class keeps them in step.
    ''' </summary>
    Public ReadOnly Property Total_N_Limit_RDCB3() As Single
        Get
            Total_N_Limit_RDCB3 = _Total_N_Limit_RDCB3
        End Get
    End Property

    ''' <summary>
    ''' Per-entry Prot_B3 value. For example, an entry stored as the Double 2.5 comes back as the
    ''' Single 2.5, and a key never added comes back as 0.
    ''' </summary>
    Public ReadOnly Property Prot_B3(ByVal X As String) As Single
        Get
            Prot_B3 = _Prot_B3(X)
        End Get
    End Property


    Public ReadOnly Property Prot_B3() As Collections.Hashtable
        Get
            'Effect: RUP B3
            'RUP B3, class limited by undegraded true protein
            'If protein is limiting factor for bacterial growth, 
            '   the microbial amino acid levels represent the same protein found in the feedstuff 
            Prot_B3 = _Prot_B3
        End Get
    End Property


    ''' <summary>
    ''' Exposes N_Limit_RDPB3 alongside N_Limit_RDCB3. The two names differ by one letter and read
    ''' different tables, so callers must pick the right one.
    ''' </summary>
    Public ReadOnly Property N_Limit_RDPB3(ByVal X As String) As Single
        Get
            N_Limit_RDPB3 = _N_Limit_RDPB3(X)
        End Get
    End Property


    Public ReadOnly Property N_Limit_RDPB3() As Collections.Hashtable
        Get
            N_Limit_RDPB3 = _N_Limit_RDPB3
        End Get
    End Property


    ''' <summary>
    ''' Per-entry RDCB3 value, using the shared conversion: a missing key gives 0, and a Double
    ''' entry is narrowed to Single.
    ''' </summary>
    Public ReadOnly Property RDCB3(ByVal X As String) As Single
        Get
            RDCB3 = _RDCB3(X)
        End Get
    End Property


    Public ReadOnly Property RDCB3() As Collections.Hashtable
        Get
            'Effect: RUP B3
            'RDP bacteria not N or energy limited: floating proteins 
            RDCB3 = _RDCB3
        End Get
    End Property

    ''' <summary>
    ''' Whole-diet figure held in its own field. It is not a live sum over the RDCB3 table.
    ''' </summary>
    Public ReadOnly Property TotalRDCB3() As Single
        Get
            TotalRDCB3 = _TotalRDCB3
        End Get
    End Property


    '**** Degradation of Rumen Undegradable Feed ************

    Public ReadOnly Property RUCA1(ByVal X As String) As Single
        Get
            ' Each RUC* and RUP* name below has an indexed overload for one key and a
            ' parameterless overload returning the whole Hashtable. Every indexed getter converts
            ' the entry to Single with the same missing-key and Nothing-key rules as
            ' Feed_EnergyAllow_Bact_Ratio.
            RUCA1 = _RUCA1(X)
        End Get
    End Property


    ''' <summary>
    ''' Gives callers the live table for the whole set of RUCA1 entries, for instance to loop over
    ''' all keys when building a report.
    ''' </summary>
    Public ReadOnly Property RUCA1() As Collections.Hashtable
        Get
            RUCA1 = _RUCA1
        End Get
    End Property


    Public ReadOnly Property RUCA2(ByVal X As String) As Single
        Get
            RUCA2 = _RUCA2(X)
        End Get
    End Property


    Public ReadOnly Property RUCA2() As Collections.Hashtable
        Get
            RUCA2 = _RUCA2
        End Get
    End Property


    Public ReadOnly Property RUCA3(ByVal X As String) As Single
        Get
            RUCA3 = _RUCA3(X)
        End Get
    End Property


    Public ReadOnly Property RUCA3() As Collections.Hashtable
        Get
            RUCA3 = _RUCA3
        End Get
    End Property


    Public ReadOnly Property RUCA4(ByVal X As String) As Single
        Get
            RUCA4 = _RUCA4(X)
        End Get
    End Property


    Public ReadOnly Property RUCA4() As Collections.Hashtable
        Get
            RUCA4 = _RUCA4
        End Get
    End Property


    Public ReadOnly Property RUCB1(ByVal X As String) As Single
        Get
            RUCB1 = _RUCB1(X)
        End Get
    End Property


    Public ReadOnly Property RUCB1() As Collections.Hashtable
        Get
            RUCB1 = _RUCB1
        End Get
    End Property


    Public ReadOnly Property RUCB2(ByVal X As String) As Single
        Get
            RUCB2 = _RUCB2(X)
        End Get
    End Property


    Public ReadOnly Property RUCB2() As Collections.Hashtable
        Get
            RUCB2 = _RUCB2
        End Get
    End Property


    ''' <summary>
    ''' Indexed RUCB3 lookup. Like the others, it never signals an unknown key. It simply returns 0.
    ''' </summary>
    Public ReadOnly Property RUCB3(ByVal X As String) As Single
        Get
            RUCB3 = _RUCB3(X)
        End Get
    End Property


    Public ReadOnly Property RUCB3() As Collections.Hashtable
        Get
            RUCB3 = _RUCB3
        End Get
    End Property


    Public ReadOnly Property RUCC(ByVal X As String) As Single
        Get
            RUCC = _RUCC(X)
        End Get
    End Property


    Public ReadOnly Property RUCC() As Collections.Hashtable
        Get
            RUCC = _RUCC
        End Get
    End Property


    ''' <summary>
    ''' The RUP* pairs follow the RUC* pairs with the same structure. Each reads a separate
    ''' Hashtable, so RUPA("k") and RUCA1("k") are unrelated lookups.
    ''' </summary>
    Public ReadOnly Property RUPA(ByVal X As String) As Single
        Get
            RUPA = _RUPA(X)
        End Get
    End Property


    Public ReadOnly Property RUPA() As Collections.Hashtable
        Get
            RUPA = _RUPA
        End Get
    End Property


    Public ReadOnly Property RUPB1(ByVal X As String) As Single
        Get
            RUPB1 = _RUPB1(X)
        End Get
    End Property


    Public ReadOnly Property RUPB1() As Collections.Hashtable
        Get
            RUPB1 = _RUPB1
        End Get
    End Property


    Public ReadOnly Property RUPB2(ByVal X As String) As Single
        Get
            RUPB2 = _RUPB2(X)
        End Get
    End Property


    Public ReadOnly Property RUPB2() As Collections.Hashtable
        Get
            RUPB2 = _RUPB2
        End Get
    End Property


    Public ReadOnly Property RUPB3(ByVal X As String) As Single
        Get
            RUPB3 = _RUPB3(X)
        End Get
    End Property


    Public ReadOnly Property RUPB3() As Collections.Hashtable
        Get
            RUPB3 = _RUPB3
        End Get
    End Property


    Public ReadOnly Property RUPC(ByVal X As String) As Single
        Get
            RUPC = _RUPC(X)
        End Get
    End Property


    Public ReadOnly Property RUPC() As Collections.Hashtable
        Get
            RUPC = _RUPC
        End Get
    End Property


    ''' <summary>
    ''' The Total* scalars from here through TotalRUPC are separate fields. None is computed from
    ''' its per-entry table at read time, so each total matches the sum of its table's entries only
    ''' if the class stored them that way.
    ''' </summary>
    Public ReadOnly Property TotalRUCA1() As Single
        Get
            TotalRUCA1 = _TotalRUCA1
        End Get
    End Property

    Public ReadOnly Property TotalRUCA2() As Single
        Get
            TotalRUCA2 = _TotalRUCA2
        End Get
    End Property

    Public ReadOnly Property TotalRUCA3() As Single
        Get
            TotalRUCA3 = _TotalRUCA3
        End Get
    End Property

    Public ReadOnly Property TotalRUCA4() As Single
        Get
            TotalRUCA4 = _TotalRUCA4
        End Get
    End Property

    Public ReadOnly Property TotalRUCB1() As Single
        Get
            TotalRUCB1 = _TotalRUCB1
        End Get
    End Property

    Public ReadOnly Property TotalRUCB2() As Single
        Get
            TotalRUCB2 = _TotalRUCB2
        End Get
    End Property

    Public ReadOnly Property TotalRUCB3() As Single
        Get
            TotalRUCB3 = _TotalRUCB3
        End Get
    End Property
    ''' <summary>
    ''' Scalar total for the RUCC group. It is read directly and cannot fail on a missing key.
    ''' </summary>
    Public ReadOnly Property TotalRUCC() As Single
        Get
            TotalRUCC = _TotalRUCC
        End Get
    End Property

    Public ReadOnly Property TotalRUPA() As Single
        Get
            TotalRUPA = _TotalRUPA
        End Get
    End Property

    Public ReadOnly Property TotalRUPB1() As Single
        Get
            TotalRUPB1 = _TotalRUPB1
        End Get
    End Property

    Public ReadOnly Property TotalRUPB2() As Single
        Get
            TotalRUPB2 = _TotalRUPB2
        End Get
    End Property

    Public ReadOnly Property TotalRUPB3() As Single
        Get
            TotalRUPB3 = _TotalRUPB3
        End Get
    End Property
    ''' <summary>
    ''' Last of the undegraded-fraction totals. Like the rest, it returns its field unchanged.
    ''' </summary>
    Public ReadOnly Property TotalRUPC() As Single
        Get
            TotalRUPC = _TotalRUPC
        End Get
    End Property


    '**** Degradation by Rumen Bacteria ************

    Public ReadOnly Property FCBact(ByVal X As String) As Single

        Get
            ' Per-entry FCBact value. A key with no entry returns 0 rather than raising an error.
            FCBact = _FCBact(X)
        End Get
    End Property

    Public ReadOnly Property FCBact() As Collections.Hashtable
        Get
            FCBact = _FCBact
        End Get
    End Property

    Public ReadOnly Property NFCBact(ByVal X As String) As Single

        Get
            NFCBact = _NFCBact(X)
        End Get
    End Property

    Public ReadOnly Property NFCBact() As Collections.Hashtable
        Get
            NFCBact = _NFCBact
        End Get
    End Property

    ''' <summary>
    ''' Bact, FCBact and NFCBact read three distinct tables. The getters do not combine FCBact and
    ''' NFCBact to produce Bact.
    ''' </summary>
    Public ReadOnly Property Bact(ByVal X As String) As Single

        Get
            Bact = _Bact(X)
        End Get
    End Property

    Public ReadOnly Property Bact() As Collections.Hashtable
        Get
            Bact = _Bact
        End Get
    End Property
    ''' <summary>
    ''' TotalFCBact, TotalNFCBact and TotalBact are independent scalar fields. The getters enforce
    ''' no sum relation among them.
    ''' </summary>
    Public ReadOnly Property TotalFCBact() As Single
        Get
            TotalFCBact = _TotalFCBact
        End Get
    End Property

    Public ReadOnly Property TotalNFCBact() As Single
        Get
            TotalNFCBact = _TotalNFCBact
        End Get
    End Property

    ''' <summary>
    ''' Returned directly from its field. It is not recomputed from the Bact table.
    ''' </summary>
    Public ReadOnly Property TotalBact() As Single
        Get
            TotalBact = _TotalBact
        End Get
    End Property
    '**** Degradation By Other Microbes ************

    Public ReadOnly Property EE_RumenDeg(ByVal X As String) As Single

        Get
            ' Per-entry EE_RumenDeg lookup, using the same Object-to-Single conversion as every
            ' indexed getter here.
            EE_RumenDeg = _EE_RumenDeg(X)
        End Get
    End Property

    Public ReadOnly Property EE_RumenDeg() As Collections.Hashtable
        Get
            EE_RumenDeg = _EE_RumenDeg
        End Get
    End Property

    ''' <summary>
    ''' Whole-diet value held apart from the EE_RumenDeg table. Reading it does not sum the table.
    ''' </summary>
    Public ReadOnly Property Total_EE_RumenDeg() As Single
        Get
            Total_EE_RumenDeg = _Total_EE_RumenDeg
        End Get
    End Property

    '**** Lipid Degradation and Biohydrogenation ************

    Public ReadOnly Property AfLip(ByVal X As String) As Single

        Get
            ' The lipid section starts here. Each per-entry quantity again has an indexed Single
            ' getter and a Hashtable getter, and each fatty-acid name has its own table.
            AfLip = _AfLip(X)
        End Get
    End Property

    Public ReadOnly Property AfLip() As Collections.Hashtable
        Get
            AfLip = _AfLip
        End Get
    End Property

    ''' <summary>
    ''' Lipolysis and the fatty-acid-specific Lipolysis_* tables are separate. Lipolysis("k") is not
    ''' derived from the per-acid entries when read.
    ''' </summary>
    Public ReadOnly Property Lipolysis(ByVal X As String) As Single

        Get
            Lipolysis = _Lipolysis(X)
        End Get
    End Property

    Public ReadOnly Property Lipolysis() As Collections.Hashtable
        Get
            Lipolysis = _Lipolysis
        End Get
    End Property

    ''' <summary>
    ''' The Lipolysis_C*_* indexed getters differ only in their backing table. A key present in one
    ''' table may be absent from another, and in that case the absent lookup returns 0.
    ''' </summary>
    Public ReadOnly Property Lipolysis_C12_0(ByVal X As String) As Single

        Get
            Lipolysis_C12_0 = _Lipolysis_C12_0(X)
        End Get
    End Property

    Public ReadOnly Property Lipolysis_C12_0() As Collections.Hashtable
        Get
            Lipolysis_C12_0 = _Lipolysis_C12_0
        End Get
    End Property

    Public ReadOnly Property Lipolysis_C14_0(ByVal X As String) As Single

        Get
            Lipolysis_C14_0 = _Lipolysis_C14_0(X)
        End Get
    End Property

    Public ReadOnly Property Lipolysis_C14_0() As Collections.Hashtable
        Get
            Lipolysis_C14_0 = _Lipolysis_C14_0
        End Get
    End Property

    Public ReadOnly Property Lipolysis_C16_0(ByVal X As String) As Single

        Get
            Lipolysis_C16_0 = _Lipolysis_C16_0(X)
        End Get
    End Property

    Public ReadOnly Property Lipolysis_C16_0() As Collections.Hashtable
        Get
            Lipolysis_C16_0 = _Lipolysis_C16_0
        End Get
    End Property

    Public ReadOnly Property Lipolysis_C16_1(ByVal X As String) As Single

        Get
            Lipolysis_C16_1 = _Lipolysis_C16_1(X)
        End Get
    End Property

    Public ReadOnly Property Lipolysis_C16_1() As Collections.Hashtable
        Get
            Lipolysis_C16_1 = _Lipolysis_C16_1
        End Get
    End Property

    Public ReadOnly Property Lipolysis_C18_0(ByVal X As String) As Single

        Get
            Lipolysis_C18_0 = _Lipolysis_C18_0(X)
        End Get
    End Property

    Public ReadOnly Property Lipolysis_C18_0() As Collections.Hashtable
        Get
            Lipolysis_C18_0 = _Lipolysis_C18_0
        End Get
    End Property

    Public ReadOnly Property Lipolysis_C18_1_Trans(ByVal X As String) As Single

        Get
            Lipolysis_C18_1_Trans = _Lipolysis_C18_1_Trans(X)
        End Get
    End Property

    Public ReadOnly Property Lipolysis_C18_1_Trans() As Collections.Hashtable
        Get
            Lipolysis_C18_1_Trans = _Lipolysis_C18_1_Trans
        End Get
    End Property

    Public ReadOnly Property Lipolysis_C18_1_Cis(ByVal X As String) As Single

        Get
            Lipolysis_C18_1_Cis = _Lipolysis_C18_1_Cis(X)
        End Get
    End Property

    Public ReadOnly Property Lipolysis_C18_1_Cis() As Collections.Hashtable
        Get
            Lipolysis_C18_1_Cis = _Lipolysis_C18_1_Cis
        End Get
    End Property

    Public ReadOnly Property Lipolysis_C18_2(ByVal X As String) As Single

        Get
            Lipolysis_C18_2 = _Lipolysis_C18_2(X)
        End Get
    End Property

    Public ReadOnly Property Lipolysis_C18_2() As Collections.Hashtable
        Get
            Lipolysis_C18_2 = _Lipolysis_C18_2
        End Get
    End Property

    Public ReadOnly Property Lipolysis_C18_3(ByVal X As String) As Single

        Get
            Lipolysis_C18_3 = _Lipolysis_C18_3(X)
        End Get
    End Property

    Public ReadOnly Property Lipolysis_C18_3() As Collections.Hashtable
        Get
            Lipolysis_C18_3 = _Lipolysis_C18_3
        End Get
    End Property

    Public ReadOnly Property Lipolysis_Other(ByVal X As String) As Single

        Get
            Lipolysis_Other = _Lipolysis_Other(X)
        End Get
    End Property

    Public ReadOnly Property Lipolysis_Other() As Collections.Hashtable
        Get
            Lipolysis_Other = _Lipolysis_Other
        End Get
    End Property

    ''' <summary>
    ''' Per-entry Lipolysis_RumenFFA lookup, with a missing key read as 0.
    ''' </summary>
    Public ReadOnly Property Lipolysis_RumenFFA(ByVal X As String) As Single

        Get
            Lipolysis_RumenFFA = _Lipolysis_RumenFFA(X)
        End Get
    End Property

    Public ReadOnly Property Lipolysis_RumenFFA() As Collections.Hashtable
        Get
            Lipolysis_RumenFFA = _Lipolysis_RumenFFA
        End Get
    End Property

    ''' <summary>
    ''' Per-entry Lipolysis_RFTC18 lookup. The name is used here as it stands.
    ''' </summary>
    Public ReadOnly Property Lipolysis_RFTC18(ByVal X As String) As Single

        Get
            Lipolysis_RFTC18 = _Lipolysis_RFTC18(X)
        End Get
    End Property

    Public ReadOnly Property Lipolysis_RFTC18() As Collections.Hashtable

        Get
            Lipolysis_RFTC18 = _Lipolysis_RFTC18
        End Get
    End Property

    ''' <summary>
    ''' Per-entry FermentableCHO lookup. It sits in the lipid section but reads its own table like
    ''' every other indexed getter.
    ''' </summary>
    Public ReadOnly Property FermentableCHO(ByVal X As String) As Single

        Get
            FermentableCHO = _FermentableCHO(X)
        End Get
    End Property

    Public ReadOnly Property FermentableCHO() As Collections.Hashtable
        Get
            FermentableCHO = _FermentableCHO
        End Get
    End Property

    ''' <summary>
    ''' The Total_Lipolysis_* scalars from here through Total_FermentableCHO each read their own
    ''' field. None sums its table on access.
    ''' </summary>
    Public ReadOnly Property Total_Lipolysis_C12_0() As Single
        Get
            Total_Lipolysis_C12_0 = _Total_Lipolysis_C12_0
        End Get
    End Property
    Public ReadOnly Property Total_Lipolysis_C14_0() As Single
        Get
            Total_Lipolysis_C14_0 = _Total_Lipolysis_C14_0
        End Get
    End Property
    Public ReadOnly Property Total_Lipolysis_C16_0() As Single
        Get
            Total_Lipolysis_C16_0 = _Total_Lipolysis_C16_0
        End Get
    End Property
    Public ReadOnly Property Total_Lipolysis_C16_1() As Single
        Get
            Total_Lipolysis_C16_1 = _Total_Lipolysis_C16_1
        End Get
    End Property
    Public ReadOnly Property Total_Lipolysis_C18_0() As Single
        Get
            Total_Lipolysis_C18_0 = _Total_Lipolysis_C18_0
        End Get
    End Property
    Public ReadOnly Property Total_Lipolysis_C18_1_Trans() As Single
        Get
            Total_Lipolysis_C18_1_Trans = _Total_Lipolysis_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property Total_Lipolysis_C18_1_Cis() As Single
        Get
            Total_Lipolysis_C18_1_Cis = _Total_Lipolysis_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property Total_Lipolysis_C18_2() As Single
        Get
            Total_Lipolysis_C18_2 = _Total_Lipolysis_C18_2
        End Get
    End Property
    Public ReadOnly Property Total_Lipolysis_C18_3() As Single
        Get
            Total_Lipolysis_C18_3 = _Total_Lipolysis_C18_3
        End Get
    End Property
    Public ReadOnly Property Total_Lipolysis_Other() As Single
        Get
            Total_Lipolysis_Other = _Total_Lipolysis_Other
        End Get
    End Property
    ''' <summary>
    ''' Returned unchanged from its field, like the other Total_Lipolysis_* values.
    ''' </summary>
    Public ReadOnly Property Total_Lipolysis_RumenFFA() As Single
        Get
            Total_Lipolysis_RumenFFA = _Total_Lipolysis_RumenFFA
        End Get
    End Property

    Public ReadOnly Property Total_Lipolysis_RFTC18() As Single
        Get
            Total_Lipolysis_RFTC18 = _Total_Lipolysis_RFTC18
        End Get
    End Property

    ''' <summary>
    ''' Scalar total kept separately from the FermentableCHO table.
    ''' </summary>
    Public ReadOnly Property Total_FermentableCHO() As Single
        Get
            Total_FermentableCHO = _Total_FermentableCHO
        End Get
    End Property

    ''' <summary>
    ''' The Af* values are single scalars, not per-entry tables. Unlike AfLip, they have no indexed
    ''' overload.
    ''' </summary>
    Public ReadOnly Property Af161() As Single
        Get
            Af161 = _Af161
        End Get
    End Property
    Public ReadOnly Property Af181_Trans() As Single
        Get
            Af181_Trans = _Af181_Trans
        End Get
    End Property
    Public ReadOnly Property Af181_Cis() As Single
        Get
            Af181_Cis = _Af181_Cis
        End Get
    End Property
    Public ReadOnly Property Af182() As Single
        Get
            Af182 = _Af182
        End Get
    End Property
    Public ReadOnly Property Af183() As Single
        Get
            Af183 = _Af183
        End Get
    End Property

    ''' <summary>
    ''' The Biohyd_Kb* values are scalar fields with no per-entry form. Each is returned exactly as
    ''' the class stored it.
    ''' </summary>
    Public ReadOnly Property Biohyd_Kb161() As Single
        Get
            Biohyd_Kb161 = _Biohyd_Kb161
        End Get
    End Property
    Public ReadOnly Property Biohyd_Kb181_Trans() As Single
        Get
            Biohyd_Kb181_Trans = _Biohyd_Kb181_Trans
        End Get
    End Property
    Public ReadOnly Property Biohyd_Kb181_Cis() As Single
        Get
            Biohyd_Kb181_Cis = _Biohyd_Kb181_Cis
        End Get
    End Property
    Public ReadOnly Property Biohyd_Kb182() As Single
        Get
            Biohyd_Kb182 = _Biohyd_Kb182
        End Get
    End Property
    Public ReadOnly Property Biohyd_Kb183() As Single
        Get
            Biohyd_Kb183 = _Biohyd_Kb183
        End Get
    End Property

    ''' <summary>
    ''' The Denovo_* and Biohyd_* pairs below follow the same indexed and table pattern. Each name
    ''' reads a distinct Hashtable.
    ''' </summary>
    Public ReadOnly Property Denovo_C16_0(ByVal X As String) As Single

        Get
            Denovo_C16_0 = _Denovo_C16_0(X)
        End Get
    End Property

    Public ReadOnly Property Denovo_C16_0() As Collections.Hashtable
        Get
            Denovo_C16_0 = _Denovo_C16_0
        End Get
    End Property

    Public ReadOnly Property Denovo_C16_1(ByVal X As String) As Single

        Get
            Denovo_C16_1 = _Denovo_C16_1(X)
        End Get
    End Property

    Public ReadOnly Property Denovo_C16_1() As Collections.Hashtable
        Get
            Denovo_C16_1 = _Denovo_C16_1
        End Get
    End Property

    Public ReadOnly Property Denovo_Other(ByVal X As String) As Single

        Get
            Denovo_Other = _Denovo_Other(X)
        End Get
    End Property

    Public ReadOnly Property Denovo_Other() As Collections.Hashtable
        Get
            Denovo_Other = _Denovo_Other
        End Get
    End Property

    ''' <summary>
    ''' Per-entry Biohyd_C12_0 lookup. An unknown key gives 0, and a Nothing key throws
    ''' ArgumentNullException.
    ''' </summary>
    Public ReadOnly Property Biohyd_C12_0(ByVal X As String) As Single

        Get
            Biohyd_C12_0 = _Biohyd_C12_0(X)
        End Get
    End Property

    Public ReadOnly Property Biohyd_C12_0() As Collections.Hashtable
        Get
            Biohyd_C12_0 = _Biohyd_C12_0
        End Get
    End Property

    Public ReadOnly Property Biohyd_C14_0(ByVal X As String) As Single

        Get
            Biohyd_C14_0 = _Biohyd_C14_0(X)
        End Get
    End Property

    Public ReadOnly Property Biohyd_C14_0() As Collections.Hashtable
        Get
            Biohyd_C14_0 = _Biohyd_C14_0
        End Get
    End Property

    Public ReadOnly Property Biohyd_C16_0(ByVal X As String) As Single

        Get
            Biohyd_C16_0 = _Biohyd_C16_0(X)
        End Get
    End Property

    Public ReadOnly Property Biohyd_C16_0() As Collections.Hashtable
        Get
            Biohyd_C16_0 = _Biohyd_C16_0
        End Get
    End Property

    Public ReadOnly Property Biohyd_C16_1(ByVal X As String) As Single

        Get
            Biohyd_C16_1 = _Biohyd_C16_1(X)
        End Get
    End Property

    Public ReadOnly Property Biohyd_C16_1() As Collections.Hashtable
        Get
            Biohyd_C16_1 = _Biohyd_C16_1
        End Get
    End Property

    Public ReadOnly Property Biohyd_C18_1_Trans(ByVal X As String) As Single

        Get
            Biohyd_C18_1_Trans = _Biohyd_C18_1_Trans(X)
        End Get
    End Property

    Public ReadOnly Property Biohyd_C18_1_Trans() As Collections.Hashtable
        Get
            Biohyd_C18_1_Trans = _Biohyd_C18_1_Trans
        End Get
    End Property

    Public ReadOnly Property Biohyd_C18_1_Cis(ByVal X As String) As Single

        Get
            Biohyd_C18_1_Cis = _Biohyd_C18_1_Cis(X)
        End Get
    End Property

    Public ReadOnly Property Biohyd_C18_1_Cis() As Collections.Hashtable
        Get
            Biohyd_C18_1_Cis = _Biohyd_C18_1_Cis
        End Get
    End Property

    Public ReadOnly Property Biohyd_C18_2(ByVal X As String) As Single

        Get
            Biohyd_C18_2 = _Biohyd_C18_2(X)
        End Get
    End Property

    Public ReadOnly Property Biohyd_C18_2() As Collections.Hashtable
        Get
            Biohyd_C18_2 = _Biohyd_C18_2
        End Get
    End Property

    Public ReadOnly Property Biohyd_C18_3(ByVal X As String) As Single

        Get
            Biohyd_C18_3 = _Biohyd_C18_3(X)
        End Get
    End Property

    Public ReadOnly Property Biohyd_C18_3() As Collections.Hashtable
        Get
            Biohyd_C18_3 = _Biohyd_C18_3
        End Get
    End Property

    Public ReadOnly Property Biohyd_Other(ByVal X As String) As Single

        Get
            Biohyd_Other = _Biohyd_Other(X)
        End Get
    End Property

    Public ReadOnly Property Biohyd_Other() As Collections.Hashtable
        Get
            Biohyd_Other = _Biohyd_Other
        End Get
    End Property

    ''' <summary>
    ''' Denovo_RFC18_0 and Denovo_C18_0 are different tables despite their similar names, so the
    ''' same key can return different values from each.
    ''' </summary>
    Public ReadOnly Property Denovo_RFC18_0(ByVal X As String) As Single

        Get
            Denovo_RFC18_0 = _Denovo_RFC18_0(X)
        End Get
    End Property

    Public ReadOnly Property Denovo_RFC18_0() As Collections.Hashtable
        Get
            Denovo_RFC18_0 = _Denovo_RFC18_0
        End Get
    End Property

    Public ReadOnly Property Denovo_C18_0(ByVal X As String) As Single

        Get
            Denovo_C18_0 = _Denovo_C18_0(X)
        End Get
    End Property

    Public ReadOnly Property Denovo_C18_0() As Collections.Hashtable
        Get
            Denovo_C18_0 = _Denovo_C18_0
        End Get
    End Property

    Public ReadOnly Property Biohyd_C18_0(ByVal X As String) As Single

        Get
            Biohyd_C18_0 = _Biohyd_C18_0(X)
        End Get
    End Property

    Public ReadOnly Property Biohyd_C18_0() As Collections.Hashtable
        Get
            Biohyd_C18_0 = _Biohyd_C18_0
        End Get
    End Property

    ''' <summary>
    ''' Per-entry Biohyd_TotalTFA lookup. It is not computed from the individual Biohyd_* tables
    ''' when read.
    ''' </summary>
    Public ReadOnly Property Biohyd_TotalTFA(ByVal X As String) As Single

        Get
            Biohyd_TotalTFA = _Biohyd_TotalTFA(X)
        End Get
    End Property

    Public ReadOnly Property Biohyd_TotalTFA() As Collections.Hashtable
        Get
            Biohyd_TotalTFA = _Biohyd_TotalTFA
        End Get
    End Property

    ''' <summary>
    ''' The Glycerol_Degraded and Pigment_Degraded pairs follow the same pattern as the lipid tables
    ''' above.
    ''' </summary>
    Public ReadOnly Property Glycerol_Degraded(ByVal X As String) As Single

        Get
            Glycerol_Degraded = _Glycerol_Degraded(X)
        End Get
    End Property

    Public ReadOnly Property Glycerol_Degraded() As Collections.Hashtable
        Get
            Glycerol_Degraded = _Glycerol_Degraded
        End Get
    End Property

    Public ReadOnly Property Pigment_Degraded(ByVal X As String) As Single

        Get
            Pigment_Degraded = _Pigment_Degraded(X)
        End Get
    End Property

    Public ReadOnly Property Pigment_Degraded() As Collections.Hashtable
        Get
            Pigment_Degraded = _Pigment_Degraded
        End Get
    End Property
    ''' <summary>
    ''' The Total_Denovo_* and Total_Biohyd_* scalars through Total_Pigment_Degraded each read their
    ''' own field. None sums its per-entry table on access.
    ''' </summary>
    Public ReadOnly Property Total_Denovo_C16_0() As Single
        Get
            Total_Denovo_C16_0 = _Total_Denovo_C16_0
        End Get
    End Property
    Public ReadOnly Property Total_Denovo_C16_1() As Single
        Get
            Total_Denovo_C16_1 = _Total_Denovo_C16_1
        End Get
    End Property
    Public ReadOnly Property Total_Denovo_Other() As Single
        Get
            Total_Denovo_Other = _Total_Denovo_Other
        End Get
    End Property
    Public ReadOnly Property Total_Biohyd_C12_0() As Single
        Get
            Total_Biohyd_C12_0 = _Total_Biohyd_C12_0
        End Get
    End Property
    Public ReadOnly Property Total_Biohyd_C14_0() As Single
        Get
            Total_Biohyd_C14_0 = _Total_Biohyd_C14_0
        End Get
    End Property
    Public ReadOnly Property Total_Biohyd_C16_0() As Single
        Get
            Total_Biohyd_C16_0 = _Total_Biohyd_C16_0
        End Get
    End Property
    Public ReadOnly Property Total_Biohyd_C16_1() As Single
        Get
            Total_Biohyd_C16_1 = _Total_Biohyd_C16_1
        End Get
    End Property
    Public ReadOnly Property Total_Biohyd_C18_1_Trans() As Single
        Get
            Total_Biohyd_C18_1_Trans = _Total_Biohyd_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property Total_Biohyd_C18_1_Cis() As Single
        Get
            Total_Biohyd_C18_1_Cis = _Total_Biohyd_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property Total_Biohyd_C18_2() As Single
        Get
            Total_Biohyd_C18_2 = _Total_Biohyd_C18_2
        End Get
    End Property
    Public ReadOnly Property Total_Biohyd_C18_3() As Single
        Get
            Total_Biohyd_C18_3 = _Total_Biohyd_C18_3
        End Get
    End Property
    Public ReadOnly Property Total_Biohyd_Other() As Single
        Get
            Total_Biohyd_Other = _Total_Biohyd_Other
        End Get
    End Property
    Public ReadOnly Property Total_Denovo_RFC18_0() As Single
        Get
            Total_Denovo_RFC18_0 = _Total_Denovo_RFC18_0
        End Get
    End Property
    Public ReadOnly Property Total_Denovo_C18_0() As Single
        Get
            Total_Denovo_C18_0 = _Total_Denovo_C18_0
        End Get
    End Property
    Public ReadOnly Property Total_Biohyd_C18_0() As Single
        Get
            Total_Biohyd_C18_0 = _Total_Biohyd_C18_0
        End Get
    End Property
    ''' <summary>
    ''' Stored separately. It is not the sum of the other Total_Biohyd_* values when read.
    ''' </summary>
    Public ReadOnly Property Total_Biohyd_TotalTFA() As Single
        Get
            Total_Biohyd_TotalTFA = _Total_Biohyd_TotalTFA
        End Get
    End Property
    Public ReadOnly Property Total_Glycerol_Degraded() As Single
        Get
            Total_Glycerol_Degraded = _Total_Glycerol_Degraded
        End Get
    End Property
    Public ReadOnly Property Total_Pigment_Degraded() As Single
        Get
            Total_Pigment_Degraded = _Total_Pigment_Degraded
        End Get
    End Property

    '**** Totals *********

    Public ReadOnly Property Ash_Intake() As Single
        Get
            ' The intake, degraded, escape and balance scalars in this section are independent
            ' fields. For example, Ash_Balance is not computed here from Ash_Intake, Ash_Degraded
            ' and Ash_Escape.
            Ash_Intake = _Ash_Intake
        End Get
    End Property

    Public ReadOnly Property EE_Intake() As Single
        Get
            EE_Intake = _EE_Intake
        End Get
    End Property

    Public ReadOnly Property CHO_Intake() As Single
        Get
            CHO_Intake = _CHO_Intake
        End Get
    End Property

    Public ReadOnly Property Protein_Intake() As Single
        Get
            Protein_Intake = _Protein_Intake
        End Get
    End Property

    ''' <summary>
    ''' Total_Mass_Intake is read from its own field. It is not summed from Ash_Intake, EE_Intake,
    ''' CHO_Intake and Protein_Intake at read time.
    ''' </summary>
    Public ReadOnly Property Total_Mass_Intake() As Single
        Get
            Total_Mass_Intake = _Total_Mass_Intake
        End Get
    End Property

    ''' <summary>
    ''' Degraded amounts for ash, ether extract, carbohydrate and protein, each returned as stored.
    ''' </summary>
    Public ReadOnly Property Ash_Degraded() As Single
        Get
            Ash_Degraded = _Ash_Degraded
        End Get
    End Property

    Public ReadOnly Property EE_Degraded() As Single
        Get
            EE_Degraded = _EE_Degraded
        End Get
    End Property

    Public ReadOnly Property CHO_Degraded() As Single
        Get
            CHO_Degraded = _CHO_Degraded
        End Get
    End Property

    Public ReadOnly Property Protein_Degraded() As Single
        Get
            Protein_Degraded = _Protein_Degraded
        End Get
    End Property


    ''' <summary>
    ''' Escape amounts, each held in its own scalar field.
    ''' </summary>
    Public ReadOnly Property Ash_Escape() As Single
        Get
            Ash_Escape = _Ash_Escape
        End Get
    End Property

    Public ReadOnly Property EE_Escape() As Single
        Get
            EE_Escape = _EE_Escape
        End Get
    End Property

    Public ReadOnly Property CHO_Escape() As Single
        Get
            CHO_Escape = _CHO_Escape
        End Get
    End Property

    Public ReadOnly Property Protein_Escape() As Single
        Get
            Protein_Escape = _Protein_Escape
        End Get
    End Property

    ''' <summary>
    ''' Balance values pass through with their sign intact, so a negative balance reaches the caller
    ''' unchanged.
    ''' </summary>
    Public ReadOnly Property Ash_Balance() As Single
        Get
            Ash_Balance = _Ash_Balance
        End Get
    End Property

    Public ReadOnly Property EE_Balance() As Single
        Get
            EE_Balance = _EE_Balance
        End Get
    End Property

    Public ReadOnly Property CHO_Balance() As Single
        Get
            CHO_Balance = _CHO_Balance
        End Get
    End Property

    Public ReadOnly Property Protein_Balance() As Single
        Get
            Protein_Balance = _Protein_Balance
        End Get
    End Property


    ''' <summary>
    ''' Diet_N_Intake, Recycled_N and N_Intake are separate fields. N_Intake is not recomputed from
    ''' the other two on read.
    ''' </summary>
    Public ReadOnly Property Diet_N_Intake() As Single
        Get
            Diet_N_Intake = _Diet_N_Intake
        End Get
    End Property

    Public ReadOnly Property Recycled_N() As Single
        Get
            Recycled_N = _Recycled_N
        End Get
    End Property

    ''' <summary>
    ''' Returned directly. Any relation to Diet_N_Intake plus Recycled_N holds only if the class
    ''' stored it that way.
    ''' </summary>
    Public ReadOnly Property N_Intake() As Single
        Get
            N_Intake = _N_Intake
        End Get
    End Property

    ''' <summary>
    ''' Nitrogen held for the FC bacteria group. It is a scalar apart from the FCBact table and
    ''' TotalFCBact.
    ''' </summary>
    Public ReadOnly Property Bact_FC_N() As Single
        Get
            Bact_FC_N = _Bact_FC_N
        End Get
    End Property

    ''' <summary>
    ''' Last getter in this part of the class. It returns the NFC bacterial nitrogen field
    ''' unchanged.
    ''' </summary>
    Public ReadOnly Property Bact_NFC_N() As Single
        Get
            Bact_NFC_N = _Bact_NFC_N
        End Get
    End Property

End Class
