' Stores and checks per-feed inputs for a feed record: nutrient availability fractions, additive
' and drug amounts, digestibility percentages and lab overrides. It also derives carbohydrate and
' protein fractions, starch and fiber digestibility, and "added" mineral amounts from composition
' members of the same class. Every setter either stores its value directly or first checks an
' inclusive range and throws ApplicationException on a miss, leaving the old value in place. A few
' pieces of state are shared: `uNDF_For_CHO_C` switches both `uNDF` and `CHO_C` to a
' digestibility-based formula, `dStarch2` and `dStarch7` both read and write the one rate field
' `_CHO_B1_kd`, and setting `IUN_Ross` changes `Prot_C` and can overwrite `_Prot_B2_ID`. Derived
' properties are computed on every read, so they always reflect the current inputs, whatever order
' those were set in.
Option Strict Off
Option Explicit On

Partial Public Class clsFeed
    ''' <summary>
    ''' Each availability setter below, through `VitE_BioAvail`, accepts a fraction from 0 to 1
    ''' inclusive. A NaN fails both comparisons and is rejected. Because `And` does not
    ''' short-circuit, both bounds are always evaluated, which is harmless here.
    ''' </summary>
    Public Property K_BioAvail() As Single
        Get
            K_BioAvail = _K_BioAvail
        End Get
        Set(ByVal Value As Single)
            ' A value of 1.0001 or -0.1 lands in the Else branch. The throw happens before any
            ' assignment, so a rejected write leaves `_K_BioAvail` holding its previous value.
            If Value >= 0 And Value <= 1 Then
                _K_BioAvail = Value
            Else
                Throw New ApplicationException("Invalid K_BioAvail Value")
            End If
        End Set
    End Property
    Public Property S_BioAvail() As Single
        Get
            S_BioAvail = _S_BioAvail
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1 Then
                _S_BioAvail = Value
            Else
                Throw New ApplicationException("Invalid S_BioAvail Value")
            End If
        End Set
    End Property
    Public Property Na_BioAvail() As Single
        Get
            Na_BioAvail = _Na_BioAvail
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1 Then
                _Na_BioAvail = Value
            Else
                Throw New ApplicationException("Invalid Na_BioAvail Value")
            End If
        End Set
    End Property
    Public Property Cl_BioAvail() As Single
        Get
            Cl_BioAvail = _Cl_BioAvail
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1 Then
                _Cl_BioAvail = Value
            Else
                Throw New ApplicationException("Invalid Cl_BioAvail Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The trace-mineral fractions use the same 0-to-1 rule as the macro minerals above, so 0.5 is
    ''' accepted and 50 is rejected.
    ''' </summary>
    Public Property Fe_BioAvail() As Single
        Get
            Fe_BioAvail = _Fe_BioAvail
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1 Then
                _Fe_BioAvail = Value
            Else
                Throw New ApplicationException("Invalid Fe_BioAvail Value")
            End If
        End Set
    End Property
    Public Property Zn_BioAvail() As Single
        Get
            Zn_BioAvail = _Zn_BioAvail
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1 Then
                _Zn_BioAvail = Value
            Else
                Throw New ApplicationException("Invalid Zn_BioAvail Value")
            End If
        End Set
    End Property
    Public Property Cu_BioAvail() As Single
        Get
            Cu_BioAvail = _Cu_BioAvail
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1 Then
                _Cu_BioAvail = Value
            Else
                Throw New ApplicationException("Invalid Cu_BioAvail Value")
            End If
        End Set
    End Property
    Public Property Mn_BioAvail() As Single
        Get
            Mn_BioAvail = _Mn_BioAvail
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1 Then
                _Mn_BioAvail = Value
            Else
                Throw New ApplicationException("Invalid Mn_BioAvail Value")
            End If
        End Set
    End Property
    Public Property Se_BioAvail() As Single
        Get
            Se_BioAvail = _Se_BioAvail
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1 Then
                _Se_BioAvail = Value
            Else
                Throw New ApplicationException("Invalid Se_BioAvail Value")
            End If
        End Set
    End Property
    Public Property Co_BioAvail() As Single
        Get
            Co_BioAvail = _Co_BioAvail
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1 Then
                _Co_BioAvail = Value
            Else
                Throw New ApplicationException("Invalid Co_BioAvail Value")
            End If
        End Set
    End Property
    Public Property I_BioAvail() As Single
        Get
            I_BioAvail = _I_BioAvail
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1 Then
                _I_BioAvail = Value
            Else
                Throw New ApplicationException("Invalid I_BioAvail Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The vitamin fractions follow the same inclusive 0-to-1 check as the minerals. A caller that
    ''' works in percent must divide by 100 first.
    ''' </summary>
    Public Property VitA_BioAvail() As Single
        Get
            VitA_BioAvail = _VitA_BioAvail
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1 Then
                _VitA_BioAvail = Value
            Else
                Throw New ApplicationException("Invalid VitA_BioAvail Value")
            End If
        End Set
    End Property
    Public Property VitD_BioAvail() As Single
        Get
            VitD_BioAvail = _VitD_BioAvail
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1 Then
                _VitD_BioAvail = Value
            Else
                Throw New ApplicationException("Invalid VitD_BioAvail Value")
            End If
        End Set
    End Property
    Public Property VitE_BioAvail() As Single
        Get
            VitE_BioAvail = _VitE_BioAvail
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1 Then
                _VitE_BioAvail = Value
            Else
                Throw New ApplicationException("Invalid VitE_BioAvail Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The additive setters from here to `Zinc_Bacitracin` share an upper bound of 1,000,000. The
    ''' Single value is widened to Double for the comparison with the `#` literal, so 1000000 itself
    ''' passes.
    ''' </summary>
    Public Property Monensin() As Single
        Get
            Monensin = _Monensin
        End Get
        Set(ByVal Value As Single)
            ' Negative amounts and NaN are rejected. Anything from 0 up to the million cap is
            ' stored as given, with no unit check.
            If Value >= 0 And Value <= 1000000.0# Then
                _Monensin = Value
            Else
                Throw New ApplicationException("Invalid Monensin Value")
            End If
        End Set
    End Property
    Public Property Lasalocid() As Single
        Get
            Lasalocid = _Lasalocid
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1000000.0# Then
                _Lasalocid = Value
            Else
                Throw New ApplicationException("Invalid Lasalocid Value")
            End If
        End Set
    End Property
    Public Property Decoquinate() As Single
        Get
            Decoquinate = _Decoquinate
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1000000.0# Then
                _Decoquinate = Value
            Else
                Throw New ApplicationException("Invalid Decoquinate Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' `Yeast` and `Beta_Agonist` use the same 0-to-1,000,000 range as the drug additives around
    ''' them.
    ''' </summary>
    Public Property Yeast() As Single
        Get
            Yeast = _Yeast
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1000000.0# Then
                _Yeast = Value
            Else
                Throw New ApplicationException("Invalid Yeast Value")
            End If
        End Set
    End Property
    Public Property Beta_Agonist() As Single
        Get
            Beta_Agonist = _Beta_Agonist
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1000000.0# Then
                _Beta_Agonist = Value
            Else
                Throw New ApplicationException("Invalid Beta_Agonist Value")
            End If
        End Set
    End Property
    Public Property Virginiamycin() As Single
        Get
            Virginiamycin = _Virginiamycin
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1000000.0# Then
                _Virginiamycin = Value
            Else
                Throw New ApplicationException("Invalid Virginiamycin Value")
            End If
        End Set
    End Property
    Public Property Aureomycin() As Single
        Get
            Aureomycin = _Aureomycin
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1000000.0# Then
                _Aureomycin = Value
            Else
                Throw New ApplicationException("Invalid Aureomycin Value")
            End If
        End Set
    End Property
    Public Property Chlortetracycline() As Single
        Get
            Chlortetracycline = _Chlortetracycline
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1000000.0# Then
                _Chlortetracycline = Value
            Else
                Throw New ApplicationException("Invalid Chlortetracycline Value")
            End If
        End Set
    End Property
    Public Property Oxytetracycline() As Single
        Get
            Oxytetracycline = _Oxytetracycline
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1000000.0# Then
                _Oxytetracycline = Value
            Else
                Throw New ApplicationException("Invalid Oxytetracycline Value")
            End If
        End Set
    End Property
    Public Property Salinomycin() As Single
        Get
            Salinomycin = _Salinomycin
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1000000.0# Then
                _Salinomycin = Value
            Else
                Throw New ApplicationException("Invalid Salinomycin Value")
            End If
        End Set
    End Property
    Public Property Zinc_Bacitracin() As Single
        Get
            Zinc_Bacitracin = _Zinc_Bacitracin
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1000000.0# Then
                _Zinc_Bacitracin = Value
            Else
                Throw New ApplicationException("Invalid Zinc_Bacitracin Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' `Niacin` is capped at 100, not at the million used by its neighbours, so 150 throws here but
    ''' would pass `Biotin` or `Choline`.
    ''' </summary>
    Public Property Niacin() As Single
        Get
            Niacin = _Niacin
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 100.0# Then
                _Niacin = Value
            Else
                Throw New ApplicationException("Invalid Niacin Value")
            End If
        End Set
    End Property
    Public Property Biotin() As Single
        Get
            Biotin = _Biotin
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1000000.0# Then
                _Biotin = Value
            Else
                Throw New ApplicationException("Invalid Biotin Value")
            End If
        End Set
    End Property
    Public Property Choline() As Single
        Get
            Choline = _Choline
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1000000.0# Then
                _Choline = Value
            Else
                Throw New ApplicationException("Invalid Choline Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' `Chromium` takes the wide 0-to-1,000,000 range, while `Org_Chromium` just below is limited
    ''' to 0-100.
    ''' </summary>
    Public Property Chromium() As Single
        Get
            Chromium = _Chromium
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1000000.0# Then
                _Chromium = Value
            Else
                Throw New ApplicationException("Invalid Chromium Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The `Org_` setters from here through `Org_Cobalt` all cap at 100 inclusive. A value of 100.5
    ''' throws.
    ''' </summary>
    Public Property Org_Chromium() As Single
        Get
            Org_Chromium = _Org_Chromium
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 100.0# Then
                _Org_Chromium = Value
            Else
                Throw New ApplicationException("Invalid Org_Chromium Value")
            End If
        End Set
    End Property
    Public Property Org_Zinc() As Single
        Get
            Org_Zinc = _Org_Zinc
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 100.0# Then
                _Org_Zinc = Value
            Else
                Throw New ApplicationException("Invalid Org_Zinc Value")
            End If
        End Set
    End Property
    Public Property Org_Copper() As Single
        Get
            Org_Copper = _Org_Copper
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 100.0# Then
                _Org_Copper = Value
            Else
                Throw New ApplicationException("Invalid Org_Copper Value")
            End If
        End Set
    End Property
    Public Property Org_Manganese() As Single
        Get
            Org_Manganese = _Org_Manganese
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 100.0# Then
                _Org_Manganese = Value
            Else
                Throw New ApplicationException("Invalid Org_Manganese Value")
            End If
        End Set
    End Property
    Public Property Org_Selenium() As Single
        Get
            Org_Selenium = _Org_Selenium
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 100.0# Then
                _Org_Selenium = Value
            Else
                Throw New ApplicationException("Invalid Org_Selenium Value")
            End If
        End Set
    End Property
    Public Property Org_Cobalt() As Single
        Get
            Org_Cobalt = _Org_Cobalt
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 100.0# Then
                _Org_Cobalt = Value
            Else
                Throw New ApplicationException("Invalid Org_Cobalt Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' `Enzymes` and `Toxin_Binders` go back to the million cap.
    ''' </summary>
    Public Property Enzymes() As Single
        Get
            Enzymes = _Enzymes
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1000000.0# Then
                _Enzymes = Value
            Else
                Throw New ApplicationException("Invalid Enzymes Value")
            End If
        End Set
    End Property
    Public Property Toxin_Binders() As Single
        Get
            Toxin_Binders = _Toxin_Binders
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1000000.0# Then
                _Toxin_Binders = Value
            Else
                Throw New ApplicationException("Invalid Toxin_Binders Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' `Flavor` is limited to 0-100, like the `Org_` entries.
    ''' </summary>
    Public Property Flavor() As Single
        Get
            Flavor = _Flavor
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 100.0# Then
                _Flavor = Value
            Else
                Throw New ApplicationException("Invalid Flavor Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Both DCAD inputs accept only 0 to 1,000,000. A negative entry throws rather than being
    ''' stored.
    ''' </summary>
    Public Property Inputted_DCAD1() As Single
        Get
            Inputted_DCAD1 = _Inputted_DCAD1
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1000000.0# Then
                _Inputted_DCAD1 = Value
            Else
                Throw New ApplicationException("Invalid Inputted_DCAD1 Value")
            End If
        End Set
    End Property
    Public Property Inputted_DCAD2() As Single
        Get
            Inputted_DCAD2 = _Inputted_DCAD2
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 1000000.0# Then
                _Inputted_DCAD2 = Value
            Else
                Throw New ApplicationException("Invalid Inputted_DCAD2 Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' No range check is made here. The stored value feeds the three derived RDP/RUP properties
    ''' that follow, which read `_CP` from elsewhere in the class.
    ''' </summary>
    Public Property Inputted_RUP() As Single
        Get
            Inputted_RUP = _Inputted_RUP
        End Get
        Set(ByVal Value As Single)
            _Inputted_RUP = Value
        End Set
    End Property
    ''' <summary>
    ''' The result is crude protein minus the entered RUP, with no clamp. For CP 20 and RUP 8 it
    ''' returns 12, and an RUP above CP gives a negative result.
    ''' </summary>
    Public ReadOnly Property Inputted_RDP() As Single
        Get
            Inputted_RDP = _CP - _Inputted_RUP
        End Get
    End Property
    ''' <summary>
    ''' This expresses RUP as a percent of CP. For CP 20 and RUP 8 it computes 8 / 0.2 = 40.
    ''' Floating division by a zero CP does not throw; it yields Infinity, or NaN when RUP is also
    ''' 0.
    ''' </summary>
    Public ReadOnly Property Inputted_RUP_CP() As Single
        Get
            Inputted_RUP_CP = _Inputted_RUP / (_CP / 100)
        End Get
    End Property
    ''' <summary>
    ''' This is the complement of `Inputted_RUP_CP`, recomputed rather than read from that property.
    ''' With CP 20 and RUP 8 it gives 100 - 40 = 60, and it inherits the same Infinity/NaN behaviour
    ''' when CP is 0.
    ''' </summary>
    Public ReadOnly Property Inputted_RDP_CP() As Single
        Get
            Inputted_RDP_CP = 100 - _Inputted_RUP / (_CP / 100)
        End Get
    End Property
    ''' <summary>
    ''' From `Urea` onward, most setters store the caller's value without any range check, so
    ''' negatives and NaN are kept as entered.
    ''' </summary>
    Public Property Urea() As Single
        Get
            Urea = _Urea
        End Get
        Set(ByVal Value As Single)
            _Urea = Value
        End Set
    End Property
    Public Property Vegetable_Fat() As Single
        Get
            Vegetable_Fat = _Vegetable_Fat
        End Get
        Set(ByVal Value As Single)
            _Vegetable_Fat = Value
        End Set
    End Property
    Public Property Animal_Protein() As Single
        Get
            Animal_Protein = _Animal_Protein
        End Get
        Set(ByVal Value As Single)
            _Animal_Protein = Value
        End Set
    End Property
    ''' <summary>
    ''' The entered energy values (`NEg`, `NEm`, `TDN`) are plain stored inputs. Nothing in this
    ''' code derives them.
    ''' </summary>
    Public Property Inputted_NEg() As Single
        Get
            Inputted_NEg = _Inputted_NEg
        End Get
        Set(ByVal Value As Single)
            _Inputted_NEg = Value
        End Set
    End Property
    Public Property Inputted_NEm() As Single
        Get
            Inputted_NEm = _Inputted_NEm
        End Get
        Set(ByVal Value As Single)
            _Inputted_NEm = Value
        End Set
    End Property
    Public Property Inputted_TDN() As Single
        Get
            Inputted_TDN = _Inputted_TDN
        End Get
        Set(ByVal Value As Single)
            _Inputted_TDN = Value
        End Set
    End Property
    Public Property Salt() As Single
        Get
            Salt = _Salt
        End Get
        Set(ByVal Value As Single)
            _Salt = Value
        End Set
    End Property
    Public Property Organic_Fe() As Single
        Get
            Organic_Fe = _Organic_Fe
        End Get
        Set(ByVal Value As Single)
            _Organic_Fe = Value
        End Set
    End Property
    Public Property Carotene() As Single
        Get
            Carotene = _Carotene
        End Get
        Set(ByVal Value As Single)
            _Carotene = Value
        End Set
    End Property
    Public Property Beta_Carotene() As Single
        Get
            Beta_Carotene = _Beta_Carotene
        End Get
        Set(ByVal Value As Single)
            _Beta_Carotene = Value
        End Set
    End Property
    Public Property Thiamine() As Single
        Get
            Thiamine = _Thiamine
        End Get
        Set(ByVal Value As Single)
            _Thiamine = Value
        End Set
    End Property
    Public Property Amprolium() As Single
        Get
            Amprolium = _Amprolium
        End Get
        Set(ByVal Value As Single)
            _Amprolium = Value
        End Set
    End Property
    Public Property Bambermycin() As Single
        Get
            Bambermycin = _Bambermycin
        End Get
        Set(ByVal Value As Single)
            _Bambermycin = Value
        End Set
    End Property
    Public Property Fenbendazole() As Single
        Get
            Fenbendazole = _Fenbendazole
        End Get
        Set(ByVal Value As Single)
            _Fenbendazole = Value
        End Set
    End Property
    Public Property MGA() As Single
        Get
            MGA = _MGA
        End Get
        Set(ByVal Value As Single)
            _MGA = Value
        End Set
    End Property
    Public Property Neomycin_Base() As Single
        Get
            Neomycin_Base = _Neomycin_Base
        End Get
        Set(ByVal Value As Single)
            _Neomycin_Base = Value
        End Set
    End Property
    Public Property Rabon() As Single
        Get
            Rabon = _Rabon
        End Get
        Set(ByVal Value As Single)
            _Rabon = Value
        End Set
    End Property
    Public Property Rumatel() As Single
        Get
            Rumatel = _Rumatel
        End Get
        Set(ByVal Value As Single)
            _Rumatel = Value
        End Set
    End Property
    Public Property Tylosin() As Single
        Get
            Tylosin = _Tylosin
        End Get
        Set(ByVal Value As Single)
            _Tylosin = Value
        End Set
    End Property
    Public Property Tilmicosin() As Single
        Get
            Tilmicosin = _Tilmicosin
        End Get
        Set(ByVal Value As Single)
            _Tilmicosin = Value
        End Set
    End Property
    Public Property EDDI() As Single
        Get
            EDDI = _EDDI
        End Get
        Set(ByVal Value As Single)
            _EDDI = Value
        End Set
    End Property
    Public Property Altosid() As Single
        Get
            Altosid = _Altosid
        End Get
        Set(ByVal Value As Single)
            _Altosid = Value
        End Set
    End Property
    Public Property Clarifly() As Single
        Get
            Clarifly = _Clarifly
        End Get
        Set(ByVal Value As Single)
            _Clarifly = Value
        End Set
    End Property
    Public Property Zilpaterol() As Single
        Get
            Zilpaterol = _Zilpaterol
        End Get
        Set(ByVal Value As Single)
            _Zilpaterol = Value
        End Set
    End Property
    Public Property Natural_Vit_E() As Single
        Get
            Natural_Vit_E = _Natural_Vit_E
        End Get
        Set(ByVal Value As Single)
            _Natural_Vit_E = Value
        End Set
    End Property
    Public Property TSI() As Single
        Get
            TSI = _TSI
        End Get
        Set(ByVal Value As Single)
            _TSI = Value
        End Set
    End Property
    Public Property Gosypol() As Single
        Get
            Gosypol = _Gosypol
        End Get
        Set(ByVal Value As Single)
            _Gosypol = Value
        End Set
    End Property
    Public Property DHA() As Single
        Get
            DHA = _DHA
        End Get
        Set(ByVal Value As Single)
            _DHA = Value
        End Set
    End Property
    Public Property EPA() As Single
        Get
            EPA = _EPA
        End Get
        Set(ByVal Value As Single)
            _EPA = Value
        End Set
    End Property
    Public Property DPA() As Single
        Get
            DPA = _DPA
        End Get
        Set(ByVal Value As Single)
            _DPA = Value
        End Set
    End Property
    Public Property Molybdenum() As Single
        Get
            Molybdenum = _Molybdenum
        End Get
        Set(ByVal Value As Single)
            _Molybdenum = Value
        End Set
    End Property
    ''' <summary>
    ''' The mycotoxin concentrations from here through `Citrinin` are stored exactly as given, with
    ''' no bounds.
    ''' </summary>
    Public Property Aflatoxin_B1() As Single
        Get
            Aflatoxin_B1 = _Aflatoxin_B1
        End Get
        Set(ByVal Value As Single)
            _Aflatoxin_B1 = Value
        End Set
    End Property
    Public Property Aflatoxin_B2() As Single
        Get
            Aflatoxin_B2 = _Aflatoxin_B2
        End Get
        Set(ByVal Value As Single)
            _Aflatoxin_B2 = Value
        End Set
    End Property
    Public Property Aflatoxin_G1() As Single
        Get
            Aflatoxin_G1 = _Aflatoxin_G1
        End Get
        Set(ByVal Value As Single)
            _Aflatoxin_G1 = Value
        End Set
    End Property
    Public Property Aflatoxin_G2() As Single
        Get
            Aflatoxin_G2 = _Aflatoxin_G2
        End Get
        Set(ByVal Value As Single)
            _Aflatoxin_G2 = Value
        End Set
    End Property
    Public Property Vomitoxin() As Single
        Get
            Vomitoxin = _Vomitoxin
        End Get
        Set(ByVal Value As Single)
            _Vomitoxin = Value
        End Set
    End Property
    Public Property DON_3_Acetyl() As Single
        Get
            DON_3_Acetyl = _DON_3_Acetyl
        End Get
        Set(ByVal Value As Single)
            _DON_3_Acetyl = Value
        End Set
    End Property
    Public Property DON_15_Acetyl() As Single
        Get
            DON_15_Acetyl = _DON_15_Acetyl
        End Get
        Set(ByVal Value As Single)
            _DON_15_Acetyl = Value
        End Set
    End Property
    Public Property Zearalenone() As Single
        Get
            Zearalenone = _Zearalenone
        End Get
        Set(ByVal Value As Single)
            _Zearalenone = Value
        End Set
    End Property
    Public Property Ochratoxin() As Single
        Get
            Ochratoxin = _Ochratoxin
        End Get
        Set(ByVal Value As Single)
            _Ochratoxin = Value
        End Set
    End Property
    Public Property T2() As Single
        Get
            T2 = _T2
        End Get
        Set(ByVal Value As Single)
            _T2 = Value
        End Set
    End Property
    Public Property Fumonisin_B1() As Single
        Get
            Fumonisin_B1 = _Fumonisin_B1
        End Get
        Set(ByVal Value As Single)
            _Fumonisin_B1 = Value
        End Set
    End Property
    Public Property Fumonisin_B2() As Single
        Get
            Fumonisin_B2 = _Fumonisin_B2
        End Get
        Set(ByVal Value As Single)
            _Fumonisin_B2 = Value
        End Set
    End Property
    Public Property Fumonisin_B3() As Single
        Get
            Fumonisin_B3 = _Fumonisin_B3
        End Get
        Set(ByVal Value As Single)
            _Fumonisin_B3 = Value
        End Set
    End Property
    Public Property Mold() As Single
        Get
            Mold = _Mold
        End Get
        Set(ByVal Value As Single)
            _Mold = Value
        End Set
    End Property
    Public Property Ergot() As Single
        Get
            Ergot = _Ergot
        End Get
        Set(ByVal Value As Single)
            _Ergot = Value
        End Set
    End Property
    Public Property Slaframine() As Single
        Get
            Slaframine = _Slaframine
        End Get
        Set(ByVal Value As Single)
            _Slaframine = Value
        End Set
    End Property
    Public Property Patulin() As Single
        Get
            Patulin = _Patulin
        End Get
        Set(ByVal Value As Single)
            _Patulin = Value
        End Set
    End Property
    Public Property Citrinin() As Single
        Get
            Citrinin = _Citrinin
        End Get
        Set(ByVal Value As Single)
            _Citrinin = Value
        End Set
    End Property
    ''' <summary>
    ''' `P_Avail` is not range-checked, unlike the `*_BioAvail` fractions earlier in the class.
    ''' </summary>
    Public Property P_Avail() As Single
        Get
            P_Avail = _P_Avail
        End Get
        Set(ByVal Value As Single)
            _P_Avail = Value
        End Set
    End Property
    ''' <summary>
    ''' With the flag off, the getter returns whatever was last stored. With the flag on, it ignores
    ''' `_uNDF` and computes undigested fiber from `NDF`. Feeds with `Forage &gt; 0` use the
    ''' 240-hour digestibility and all others the 120-hour value. For example, NDF 40 with
    ''' dNDF_240HR 60 gives 40 - 0.6 * 40 = 16.
    ''' </summary>
    Public Property uNDF() As Single
        Get
            If Not uNDF_For_CHO_C Then
                uNDF = _uNDF
            Else
                If Forage > 0 Then
                    uNDF = NDF - dNDF_240HR / 100 * NDF
                Else
                    uNDF = NDF - dNDF_120HR / 100 * NDF
                End If
            End If
        End Get
        Set(ByVal Value As Single)
            ' The setter always writes the field, even while the flag is on and the getter is not
            ' reading it, so the stored value reappears once the flag is cleared.
            _uNDF = Value
        End Set
    End Property
    Public Property dNDF_x() As Single
        Get
            dNDF_x = _dNDF_x
        End Get
        Set(ByVal Value As Single)
            _dNDF_x = Value
        End Set
    End Property
    ''' <summary>
    ''' Starch is treated as disappearing at a first-order rate of `_CHO_B1_kd` percent per time
    ''' unit. The getter returns the percent gone after 2 units, and the setter solves for the rate
    ''' that would produce a given percent.
    ''' </summary>
    Public Property dStarch2() As Single
        Get
            Dim Starchd2 As Single, Temp_dStarch2 As Single
            ' The Log/Exp round trip reduces to 100 - 100 * exp(-kd * 2 / 100). With kd 20 this is
            ' 100 - 67.03 = 32.97. If `_Starch` is 0, Log gives negative infinity, Exp gives 0,
            ' and 0 / 0 gives NaN. A negative starch gives NaN from Log.
            Temp_dStarch2 = 100 - Math.Exp(Math.Log(_Starch) - _CHO_B1_kd / 100 * 2) / _Starch * 100
            ' The NaN from a zero or negative starch is reported as 0% digested instead of being
            ' passed to callers.
            If Not Single.IsNaN(Temp_dStarch2) Then
                Starchd2 = Temp_dStarch2
            Else
                Starchd2 = 0
            End If
            dStarch2 = Starchd2
        End Get
        Set(ByVal Value As Single)
            Dim Temp_CHO_B1_kd As Single
            ' This inverts the getter: kd = -ln((100 - V) / 100) / 2 * 100. V = 32.97 gives
            ' ln(0.6703) = -0.4, then 0.4 / 2 * 100 = 20. Under Option Strict Off, the Double
            ' result narrows to Single implicitly.
            Temp_CHO_B1_kd = (Math.Log(_Starch) - Math.Log((100 - Value) / 100 * _Starch)) / 2 * 100
            ' A zero starch (-Inf minus -Inf) or V above 100 (log of a negative) produces NaN and
            ' leaves the rate unchanged. V = 100 gives log(0) = -Infinity, an infinite but non-NaN
            ' rate, which is stored.
            If Not Single.IsNaN(Temp_CHO_B1_kd) Then _CHO_B1_kd = Temp_CHO_B1_kd
        End Set
    End Property
    ''' <summary>
    ''' This uses the same first-order model as `dStarch2` but evaluated at 7 time units. Both
    ''' properties share `_CHO_B1_kd`, so setting either one changes what the other returns, and the
    ''' last write wins.
    ''' </summary>
    Public Property dStarch7() As Single
        Get
            Dim Starchd7 As Single, Temp_dStarch7 As Single
            ' With kd 20 this is 100 - 100 * exp(-1.4) = 100 - 24.66 = 75.34. A zero starch again
            ' yields NaN, which is turned into 0 below.
            Temp_dStarch7 = 100 - Math.Exp(Math.Log(_Starch) - _CHO_B1_kd / 100 * 7) / _Starch * 100
            If Not Single.IsNaN(Temp_dStarch7) Then
                Starchd7 = Temp_dStarch7
            Else
                Starchd7 = 0
            End If
            dStarch7 = Starchd7
        End Get
        Set(ByVal Value As Single)
            Dim Temp_CHO_B1_kd As Single
            ' The inversion divides by 7 instead of 2. V = 75.34 gives -ln(0.2466) / 7 * 100 = 20,
            ' the same rate the 2-unit example produced.
            Temp_CHO_B1_kd = (Math.Log(_Starch) - Math.Log((100 - Value) / 100 * _Starch)) / 7 * 100
            If Not Single.IsNaN(Temp_CHO_B1_kd) Then _CHO_B1_kd = Temp_CHO_B1_kd
        End Set
    End Property
    Public Property dNDF_In_Vitro_Hours() As Single
        Get
            dNDF_In_Vitro_Hours = _dNDF_In_Vitro_Hours
        End Get
        Set(ByVal Value As Single)
            _dNDF_In_Vitro_Hours = Value
        End Set
    End Property
    ''' <summary>
    ''' This flag selects the formula for both `uNDF` and `CHO_C`, and through `CHO_C` it also
    ''' affects `CHO_B3`. Toggling it changes all three on their next read.
    ''' </summary>
    Public Property uNDF_For_CHO_C() As Boolean
        Get
            uNDF_For_CHO_C = _uNDF_For_CHO_C
        End Get
        Set(ByVal Value As Boolean)
            _uNDF_For_CHO_C = Value
        End Set
    End Property
    ''' <summary>
    ''' The digestibility percentages from here through `dNDF_240HR` accept 0 to 100 inclusive.
    ''' Anything else, including NaN, throws and keeps the old value.
    ''' </summary>
    Public Property dNDF_12HR() As Single
        Get
            dNDF_12HR = _dNDF_12HR
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 100 Then
                _dNDF_12HR = Value
            Else
                Throw New ApplicationException("Invalid dNDF_12HR Value")
            End If
        End Set
    End Property
    Public Property dNDF_30HR() As Single
        Get
            dNDF_30HR = _dNDF_30HR
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 100 Then
                _dNDF_30HR = Value
            Else
                Throw New ApplicationException("Invalid dNDF_30HR Value")
            End If
        End Set
    End Property
    Public Property dNDF_72HR() As Single
        Get
            dNDF_72HR = _dNDF_72HR
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 100 Then
                _dNDF_72HR = Value
            Else
                Throw New ApplicationException("Invalid dNDF_72HR Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The 120-hour value is what `uNDF` and `CHO_C` use for non-forage feeds when `uNDF_For_CHO_C`
    ''' is on.
    ''' </summary>
    Public Property dNDF_120HR() As Single
        Get
            dNDF_120HR = _dNDF_120HR
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 100 Then
                _dNDF_120HR = Value
            Else
                Throw New ApplicationException("Invalid dNDF_120HR Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The 240-hour value drives `uNDF` and `CHO_C` for feeds with `Forage &gt; 0` when the flag is
    ''' on.
    ''' </summary>
    Public Property dNDF_240HR() As Single
        Get
            dNDF_240HR = _dNDF_240HR
        End Get
        Set(ByVal Value As Single)
            If Value >= 0 And Value <= 100 Then
                _dNDF_240HR = Value
            Else
                Throw New ApplicationException("Invalid dNDF_240HR Value")
            End If
        End Set
    End Property
    ''' <summary>
    ''' This is the undigested share as the plain complement of the stored percent, read from the
    ''' backing field. A dNDF_12HR of 35 gives 65. Because the setter keeps the input in 0-100, the
    ''' result stays within 0-100.
    ''' </summary>
    Public ReadOnly Property uNDF_12HR() As Single
        Get
            uNDF_12HR = 100 - _dNDF_12HR
        End Get
    End Property
    Public ReadOnly Property uNDF_30HR() As Single
        Get
            uNDF_30HR = 100 - _dNDF_30HR
        End Get
    End Property
    Public ReadOnly Property uNDF_72HR() As Single
        Get
            uNDF_72HR = 100 - _dNDF_72HR
        End Get
    End Property
    Public ReadOnly Property uNDF_120HR() As Single
        Get
            uNDF_120HR = 100 - _dNDF_120HR
        End Get
    End Property
    Public ReadOnly Property uNDF_240HR() As Single
        Get
            uNDF_240HR = 100 - _dNDF_240HR
        End Get
    End Property


    ''' <summary>
    ''' When true, `Prot_B3` reports 0 instead of its NDIP-based value.
    ''' </summary>
    Public Property Use_UN_Ross() As Boolean
        Get
            Use_UN_Ross = _Use_UN_Ross
        End Get
        Set(ByVal Value As Boolean)
            _Use_UN_Ross = Value
        End Set
    End Property
    Public Property RUN_Ross() As Single
        Get
            RUN_Ross = _RUN_Ross
        End Get
        Set(ByVal Value As Single)
            _RUN_Ross = Value
        End Set
    End Property
    ''' <summary>
    ''' A nonzero value here replaces the ADIP-based formula in `Prot_C` with `IUN_Ross / 100 * CP`.
    ''' </summary>
    Public Property IUN_Ross() As Single
        Get
            IUN_Ross = _IUN_Ross
        End Get
        Set(ByVal Value As Single)
            _IUN_Ross = Value
            ' Any positive value forces `_Prot_B2_ID` to 100. Setting zero or a negative value
            ' later does not restore whatever `_Prot_B2_ID` held before.
            If _IUN_Ross > 0 Then _Prot_B2_ID = 100
        End Set
    End Property
    Public Property CP_NPN() As Single
        Get
            CP_NPN = _CP_NPN
        End Get
        Set(ByVal Value As Single)
            _CP_NPN = Value
        End Set
    End Property
    ''' <summary>
    ''' The setters from here through `MinPercentageUsed` store values as given, with no range
    ''' check.
    ''' </summary>
    Public Property BMD() As Single
        Get
            BMD = _BMD
        End Get
        Set(ByVal Value As Single)
            _BMD = Value
        End Set
    End Property
    Public Property Sulfamethazine() As Single
        Get
            Sulfamethazine = _Sulfamethazine
        End Get
        Set(ByVal Value As Single)
            _Sulfamethazine = Value
        End Set
    End Property
    Public Property Laidlomycin() As Single
        Get
            Laidlomycin = _Laidlomycin
        End Get
        Set(ByVal Value As Single)
            _Laidlomycin = Value
        End Set
    End Property
    Public Property Poloxalene() As Single
        Get
            Poloxalene = _Poloxalene
        End Get
        Set(ByVal Value As Single)
            _Poloxalene = Value
        End Set
    End Property
    Public Property Ractopamine() As Single
        Get
            Ractopamine = _Ractopamine
        End Get
        Set(ByVal Value As Single)
            _Ractopamine = Value
        End Set
    End Property
    Public Property Menadione() As Single
        Get
            Menadione = _Menadione
        End Get
        Set(ByVal Value As Single)
            _Menadione = Value
        End Set
    End Property
    Public Property Vit_C() As Single
        Get
            Vit_C = _Vit_C
        End Get
        Set(ByVal Value As Single)
            _Vit_C = Value
        End Set
    End Property
    Public Property Riboflavin() As Single
        Get
            Riboflavin = _Riboflavin
        End Get
        Set(ByVal Value As Single)
            _Riboflavin = Value
        End Set
    End Property
    Public Property PantothenicAcid() As Single
        Get
            PantothenicAcid = _PantothenicAcid
        End Get
        Set(ByVal Value As Single)
            _PantothenicAcid = Value
        End Set
    End Property
    Public Property Pyridoxine() As Single
        Get
            Pyridoxine = _Pyridoxine
        End Get
        Set(ByVal Value As Single)
            _Pyridoxine = Value
        End Set
    End Property
    Public Property FolicAcid() As Single
        Get
            FolicAcid = _FolicAcid
        End Get
        Set(ByVal Value As Single)
            _FolicAcid = Value
        End Set
    End Property
    Public Property Vit_B12() As Single
        Get
            Vit_B12 = _Vit_B12
        End Get
        Set(ByVal Value As Single)
            _Vit_B12 = Value
        End Set
    End Property
    Public Property Calibrate_Starch() As Single
        Get
            Calibrate_Starch = _Calibrate_Starch
        End Get
        Set(ByVal Value As Single)
            _Calibrate_Starch = Value
        End Set
    End Property
    Public Property Calibrate_Fiber() As Single
        Get
            Calibrate_Fiber = _Calibrate_Fiber
        End Get
        Set(ByVal Value As Single)
            _Calibrate_Fiber = Value
        End Set
    End Property
    Public Property GPN() As Single
        Get
            GPN = _GPN
        End Get
        Set(ByVal Value As Single)
            _GPN = Value
        End Set
    End Property
    Public Property FPN() As Single
        Get
            FPN = _FPN
        End Get
        Set(ByVal Value As Single)
            _FPN = Value
        End Set
    End Property
    Public Property InventoryAmount() As Single
        Get
            InventoryAmount = _InventoryAmount
        End Get
        Set(ByVal Value As Single)
            _InventoryAmount = Value
        End Set
    End Property
    ''' <summary>
    ''' `InventoryDays` is the only Integer among these inputs. Under Option Strict Off, a
    ''' fractional value from a caller is rounded on conversion.
    ''' </summary>
    Public Property InventoryDays() As Integer
        Get
            InventoryDays = _InventoryDays
        End Get
        Set(ByVal Value As Integer)
            _InventoryDays = Value
        End Set
    End Property
    Public Property ShrinkPercentage() As Single
        Get
            ShrinkPercentage = _ShrinkPercentage
        End Get
        Set(ByVal Value As Single)
            _ShrinkPercentage = Value
        End Set
    End Property
    Public Property MinPercentageUsed() As Single
        Get
            MinPercentageUsed = _MinPercentageUsed
        End Get
        Set(ByVal Value As Single)
            _MinPercentageUsed = Value
        End Set
    End Property
    ''' <summary>
    ''' This joins four fields with hyphens on each read. For example, Name "Corn", Source "Lab",
    ''' SourceID 12 and Mill_ID 3 give "Corn-Lab-12-3". A Nothing component becomes an empty
    ''' segment, as in "Corn--12-3".
    ''' </summary>
    Public ReadOnly Property ID() As String
        Get
            ID = _Name & "-" & _Source & "-" & _SourceID & "-" & _Mill_ID
        End Get
    End Property
    ''' <summary>
    ''' Total carbohydrate is whatever is left after fat, ash and protein, floored at 0. EE 4, Ash 6
    ''' and CP 20 give 70, and inputs summing above 100 give 0 rather than a negative number.
    ''' </summary>
    Public ReadOnly Property CHO() As Single
        Get
            CHO = Math.Max(100 - EE - Ash - CP, 0)
        End Get
    End Property
    Public ReadOnly Property CHO_A1() As Single 'Acetic, Butyric, and Propionic acids
        Get
            CHO_A1 = Acetic + Propionic + Butyric
        End Get
    End Property
    Public ReadOnly Property CHO_A2() As Single 'Lactic Acid
        Get
            CHO_A2 = Lactic
        End Get
    End Property
    Public ReadOnly Property CHO_A3() As Single 'Other organic acids
        Get
            CHO_A3 = OtherOas
        End Get
    End Property
    Public ReadOnly Property CHO_A4() As Single 'Sugar
        Get
            CHO_A4 = Sugar
        End Get
    End Property
    Public ReadOnly Property CHO_B1() As Single
        Get
            CHO_B1 = Starch
        End Get
    End Property
    Public ReadOnly Property CHO_B2() As Single
        Get
            CHO_B2 = SolFiber
        End Get
    End Property
    ''' <summary>
    ''' Available fiber is NDF minus the unavailable part `CHO_C`, floored at 0. It therefore
    ''' follows whichever `CHO_C` formula the `uNDF_For_CHO_C` flag selects.
    ''' </summary>
    Public ReadOnly Property CHO_B3() As Single
        Get
            CHO_B3 = Math.Max(NDF - CHO_C, 0)
        End Get
    End Property
    ''' <summary>
    ''' With the flag off, the unavailable fiber is estimated as lignin times 2.4, taken as a
    ''' percent of NDF: Lignin 5 and NDF 40 give 5 * 2.4 / 100 * 40 = 4.8. With the flag on, it
    ''' repeats the computed branch of `uNDF` without a floor, so both formulas must be changed
    ''' together.
    ''' </summary>
    Public ReadOnly Property CHO_C() As Single
        Get
            If Not uNDF_For_CHO_C Then
                CHO_C = Math.Max(Lignin * 2.4 / 100 * NDF, 0)
            Else
                If Forage > 0 Then
                    CHO_C = NDF - dNDF_240HR / 100 * NDF
                Else
                    CHO_C = NDF - dNDF_120HR / 100 * NDF
                End If
            End If
        End Get
    End Property
    ''' <summary>
    ''' This is the non-protein-nitrogen part of the soluble protein: CP times the SP share times
    ''' the NPN share. CP 20, SP 30 and NPN 50 give 20 * 0.3 * 0.5 = 3.
    ''' </summary>
    Public ReadOnly Property Prot_A() As Single
        Get
            Prot_A = Math.Max(CP * (SP / 100) * (NPN / 100), 0)
        End Get
    End Property
    ''' <summary>
    ''' The rest of the soluble protein after `Prot_A`. With the same inputs, 20 * 0.3 - 3 = 3.
    ''' </summary>
    Public ReadOnly Property Prot_B1() As Single
        Get
            Prot_B1 = Math.Max(CP * (SP / 100) - Prot_A, 0)
        End Get
    End Property
    ''' <summary>
    ''' This fraction is the remainder of CP after the other four, so it reads all of them on each
    ''' call. CP 20 with A 3, B1 3, B3 3 and C 1 gives 10. The 0 floor means the five fractions can
    ''' add up to more than CP when the others already exceed it.
    ''' </summary>
    Public ReadOnly Property Prot_B2() As Single
        Get
            Prot_B2 = Math.Max(CP - Prot_A - Prot_B1 - Prot_B3 - Prot_C, 0)
        End Get
    End Property
    ''' <summary>
    ''' The NDIP share of CP minus `Prot_C`, floored at 0, or 0 whenever `Use_UN_Ross` is set. NDIP
    ''' 20 on CP 20 with `Prot_C` 1 gives 4 - 1 = 3.
    ''' </summary>
    Public ReadOnly Property Prot_B3() As Single
        Get
            If Not Use_UN_Ross Then
                Prot_B3 = Math.Max(CP * (NDIP / 100) - Prot_C, 0)
            Else
                Prot_B3 = 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' The ADIP formula is used only when `IUN_Ross` is exactly 0. ADIP 5 on CP 20 gives 1. The
    ''' `IUN_Ross` branch has no floor, so a negative `IUN_Ross` yields a negative `Prot_C`.
    ''' </summary>
    Public ReadOnly Property Prot_C() As Single
        Get
            If IUN_Ross = 0 Then
                Prot_C = Math.Max(ADIP / 100 * CP, 0)
            Else
                Prot_C = IUN_Ross / 100 * CP
            End If
        End Get
    End Property
    ''' <summary>
    ''' Non-fiber carbohydrate is the remainder after NDF, protein, fat and ash, floored at 0. NDF
    ''' 40, CP 20, EE 4 and Ash 6 give 30.
    ''' </summary>
    Public ReadOnly Property NFC() As Single
        Get
            NFC = Math.Max(100 - (NDF + CP + EE + Ash), 0)
        End Get
    End Property
    ''' <summary>
    ''' Soluble fiber is the part of NFC not accounted for by the acids, sugar and starch. NFC 30
    ''' with Starch 20, Sugar 5 and no acids gives 5, and a total above NFC gives 0.
    ''' </summary>
    Public ReadOnly Property SolFiber() As Single
        Get
            SolFiber = Math.Max(NFC - (Acetic + Propionic + Butyric + Lactic + OtherOas + Sugar + Starch), 0)
        End Get
    End Property
    ''' <summary>
    ''' The ether extract not explained by total fatty acids or glycerol, floored at 0. EE 4, TFA_DM
    ''' 3 and Glycerol 0.5 give 0.5.
    ''' </summary>
    Public ReadOnly Property Pigment() As Single
        Get
            Pigment = Math.Max(EE - TFA_DM - Glycerol, 0)
        End Get
    End Property

    ''' <summary>
    ''' Returns True for every instance without consulting any state.
    ''' </summary>
    Public ReadOnly Property IndependentWorkingPrice() As Boolean
        Get
            IndependentWorkingPrice = True
        End Get
    End Property
    ''' <summary>
    ''' Returns True for every instance, as a constant.
    ''' </summary>
    Public ReadOnly Property Display_Formula() As Boolean
        Get
            Display_Formula = True
        End Get
    End Property


    ''' <summary>
    ''' The full calcium value is reported as "added" only when `_FeedType` equals one of the two
    ''' mineral/vitamin labels. Any other type, including Nothing, gives 0.
    ''' </summary>
    Public ReadOnly Property Ca_Added() As Single
        Get
            Ca_Added = 0
            Select Case _FeedType
                Case "Min/Vit", "Commercial Min/Vit"
                    Ca_Added = Ca
            End Select
        End Get
    End Property
    ''' <summary>
    ''' This uses the same feed-type test as `Ca_Added`. A phosphorus source labelled with any other
    ''' type contributes nothing here.
    ''' </summary>
    Public ReadOnly Property P_Added() As Single
        Get
            P_Added = 0
            Select Case _FeedType
                Case "Min/Vit", "Commercial Min/Vit"
                    P_Added = P
            End Select
        End Get
    End Property
    Public ReadOnly Property Mg_Added() As Single
        Get
            Mg_Added = 0
            Select Case _FeedType
                Case "Min/Vit", "Commercial Min/Vit"
                    Mg_Added = Mg
            End Select
        End Get
    End Property
    Public ReadOnly Property K_Added() As Single
        Get
            K_Added = 0
            Select Case _FeedType
                Case "Min/Vit", "Commercial Min/Vit"
                    K_Added = K
            End Select
        End Get
    End Property
    ''' <summary>
    ''' The sulfur counted as added follows the same two-label rule. Otherwise the result is 0.
    ''' </summary>
    Public ReadOnly Property S_Added() As Single
        Get
            S_Added = 0
            Select Case _FeedType
                Case "Min/Vit", "Commercial Min/Vit"
                    S_Added = S
            End Select
        End Get
    End Property
    Public ReadOnly Property Na_Added() As Single
        Get
            Na_Added = 0
            Select Case _FeedType
                Case "Min/Vit", "Commercial Min/Vit"
                    Na_Added = Na
            End Select
        End Get
    End Property
    Public ReadOnly Property Cl_Added() As Single
        Get
            Cl_Added = 0
            Select Case _FeedType
                Case "Min/Vit", "Commercial Min/Vit"
                    Cl_Added = Cl
            End Select
        End Get
    End Property
    ''' <summary>
    ''' The trace minerals from here to `Mn_Added` use the same rule. The whole mineral value counts
    ''' as added for the two mineral/vitamin feed types and nothing for the others.
    ''' </summary>
    Public ReadOnly Property Fe_Added() As Single
        Get
            Fe_Added = 0
            Select Case _FeedType
                Case "Min/Vit", "Commercial Min/Vit"
                    Fe_Added = Fe
            End Select
        End Get
    End Property
    Public ReadOnly Property Zn_Added() As Single
        Get
            Zn_Added = 0
            Select Case _FeedType
                Case "Min/Vit", "Commercial Min/Vit"
                    Zn_Added = Zn
            End Select
        End Get
    End Property
    Public ReadOnly Property Cu_Added() As Single
        Get
            Cu_Added = 0
            Select Case _FeedType
                Case "Min/Vit", "Commercial Min/Vit"
                    Cu_Added = Cu
            End Select
        End Get
    End Property
    ''' <summary>
    ''' This is the last of the added-mineral properties. It returns `Mn` for the two
    ''' mineral/vitamin labels and 0 for every other feed type.
    ''' </summary>
    Public ReadOnly Property Mn_Added() As Single
        Get
            Mn_Added = 0
            Select Case _FeedType
                Case "Min/Vit", "Commercial Min/Vit"
                    Mn_Added = Mn
            End Select
        End Get
    End Property

End Class
