' Holds one feed's composition, degradation-rate, digestibility, energy and bioavailability inputs
' as Single properties, each backed by an underscore field declared elsewhere in the partial
' class. Most setters are range guards: a value inside the inclusive band is stored unchanged, and
' anything outside it, NaN included, raises an ApplicationException before the field is touched,
' so a failed set keeps the old value. NDIP_DM, ADIP_DM, Lignin_DM and TFA_DM are second views of
' the fields behind NDIP, ADIP, Lignin and TFA_EE, scaled by CP, NDF or EE, so those parent values
' must be set first. OtherLipid, Prot_B3_kd and the Fat_ID getter work their results out on every
' read from other fields, so they change whenever those fields change. No setter checks that
' related shares add up, such as Conc plus Forage or the fatty-acid percentages.
Partial Public Class clsFeed

#Region "Feed Composition - General"

    ' +++++++ Concentrate (%DM) +++++++
    Public Property Conc() As Single
        Get
            ' The getter hands back the stored number as set; nothing is derived on read here,
            ' unlike the _DM properties and Fat_ID further down.
            Return _Conc
        End Get
        Set(ByVal value As Single)
            ' Both bounds are inclusive, so 0 and 100 are stored and 100.01 throws. A NaN input
            ' fails both comparisons, so it also lands in the exception branch rather than being
            ' stored.
            If value >= 0 And value <= 100 Then
                ' The field is written only after both comparisons pass, so a caller that catches
                ' the exception still sees the previous Conc.
                _Conc = value
            Else
                ' The message carries the property name, so a caller catching ApplicationException
                ' around a bulk load of many inputs can tell which one was rejected.
                Throw New ApplicationException("Invalid Conc Value")
            End If
        End Set
    End Property

    ' +++++++ Forage (%DM) +++++++
    Public Property Forage() As Single
        Get
            Return _Forage
        End Get
        Set(ByVal value As Single)
            ' Forage also drives Prot_B3_kd: any value above 0 makes that property read and write
            ' CHO_B3_kd instead of its own number, so changing Forage can change the protein B3
            ' rate without touching Prot_B3_kd itself.
            If value >= 0 And value <= 100 Then
                _Forage = value
            Else
                Throw New ApplicationException("Invalid Forage Value")
            End If
        End Set
    End Property

    ' +++++++ CP (%DM) +++++++
    Public Property CP() As Single
        Get
            Return _CP
        End Get
        Set(ByVal value As Single)
            ' Values from 0 through 300 are stored as given, while a negative or NaN input throws.
            ' CP is the scale NDIP_DM and ADIP_DM use, so a later change to CP changes what those
            ' two return for the same stored %CP figures.
            If value >= 0 And value <= 300 Then
                _CP = value
            ElseIf value > 100 Then
                _CP = 100
            Else
                Throw New ApplicationException("Invalid CP Value")
            End If
        End Set
    End Property

    ' +++++++ SP (%CP) +++++++
    Public Property SP() As Single
        Get
            Return _SP
        End Get
        Set(ByVal value As Single)
            ' SP is held as a share of CP, not of DM, so its 0 to 100 band does not depend on CP;
            ' turning it into a DM figure, for example 30 × 20 / 100 = 6 with CP 20, is not done
            ' by any member here.
            If value >= 0 And value <= 100 Then
                _SP = value
            Else
                Throw New ApplicationException("Invalid SP Value")
            End If
        End Set
    End Property

    ' +++++++ NPN +++++++
    Public Property NPN() As Single
        Get
            Return _NPN
        End Get
        Set(ByVal value As Single)
            ' NPN gets the same inclusive 0 to 100 guard as its neighbours and is not compared
            ' with CP or SP.
            If value >= 0 And value <= 100 Then
                _NPN = value
            Else
                Throw New ApplicationException("Invalid NPN Value")
            End If
        End Set
    End Property

    ' +++++++ ADIP (%CP) +++++++
    Public Property ADIP() As Single
        Get
            Return _ADIP
        End Get
        Set(ByVal value As Single)
            ' _ADIP is the same field ADIP_DM writes, so whichever of the two setters runs last
            ' decides the stored number; both leave a %CP figure in it.
            If value >= 0 And value <= 100 Then
                _ADIP = value
            Else
                Throw New ApplicationException("Invalid ADIP Value")
            End If
        End Set
    End Property

    ' +++++++ NDIP (%CP) +++++++
    Public Property NDIP() As Single
        Get
            Return _NDIP
        End Get
        Set(ByVal value As Single)
            ' _NDIP is shared with NDIP_DM in the same way: setting NDIP_DM afterwards replaces
            ' what is stored here with its CP-scaled equivalent.
            If value >= 0 And value <= 100 Then
                _NDIP = value
            Else
                Throw New ApplicationException("Invalid NDIP Value")
            End If
        End Set
    End Property

#End Region

#Region "Feed Composition - OAs"

    ' +++++++ OAs +++++++  

    ' +++++++ Acetic Acid (%DM) +++++++
    Public Property Acetic() As Single
        Get
            Return _Acetic
        End Get
        Set(ByVal value As Single)
            ' Each organic-acid share is checked alone against 0 to 100, so the total across
            ' Acetic, Propionic, Butyric, Lactic and OtherOas is not limited by these setters.
            If value >= 0 And value <= 100 Then
                _Acetic = value
            Else
                Throw New ApplicationException("Invalid Acetic Value")
            End If
        End Set
    End Property

    ' +++++++ Propionic Acid (%DM) +++++++
    Public Property Propionic() As Single
        Get
            Return _Propionic
        End Get
        Set(ByVal value As Single)
            ' Same inclusive band as Acetic; 0 is a valid stored value and is not treated as
            ' missing.
            If value >= 0 And value <= 100 Then
                _Propionic = value
            Else
                Throw New ApplicationException("Invalid Propionic Value")
            End If
        End Set
    End Property

    ' +++++++ Butyric Acid (%DM) +++++++
    Public Property Butyric() As Single
        Get
            Return _Butyric
        End Get
        Set(ByVal value As Single)
            ' Butyric follows the same rule; a value such as 100.5 throws and leaves the old share
            ' in place.
            If value >= 0 And value <= 100 Then
                _Butyric = value
            Else
                Throw New ApplicationException("Invalid Butyric Value")
            End If
        End Set
    End Property

    ' +++++++ Lactic Acid (%DM) +++++++
    Public Property Lactic() As Single
        Get
            Return _Lactic
        End Get
        Set(ByVal value As Single)
            ' Lactic is validated on its own and is not compared with the other acids or with DM
            ' totals.
            If value >= 0 And value <= 100 Then
                _Lactic = value
            Else
                Throw New ApplicationException("Invalid Lactic Value")
            End If
        End Set
    End Property

    ' +++++++ Other Organic Acids (%DM) +++++++
    Public Property OtherOas() As Single
        Get
            Return _OtherOas
        End Get
        Set(ByVal value As Single)
            ' OtherOas is a stored input, not a remainder: unlike OtherLipid it is not worked out
            ' from the other acids, so it must be set explicitly.
            If value >= 0 And value <= 100 Then
                _OtherOas = value
            Else
                Throw New ApplicationException("Invalid OtherOas Value")
            End If
        End Set
    End Property

#End Region

#Region "Feed Composition - CHOs"

    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '                   CHO Fractions
    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++

    ' +++++++ Sugar (%DM) +++++++
    Public Property Sugar() As Single
        Get
            Return _Sugar
        End Get
        Set(ByVal value As Single)
            ' Sugar, Starch, ADF and NDF are validated independently, so a combination whose total
            ' goes past 100 %DM is still accepted.
            If value >= 0 And value <= 100 Then
                _Sugar = value
            Else
                Throw New ApplicationException("Invalid Sugar Value")
            End If
        End Set
    End Property

    ' +++++++ Starch (%DM) +++++++
    Public Property Starch() As Single
        Get
            Return _Starch
        End Get
        Set(ByVal value As Single)
            ' Starch uses the same 0 to 100 band; no check ties it to Sugar or to the non-fibre
            ' part of the feed.
            If value >= 0 And value <= 100 Then
                _Starch = value
            Else
                Throw New ApplicationException("Invalid Starch Value")
            End If
        End Set
    End Property

    ' +++++++ ADF (%DM) +++++++
    Public Property ADF() As Single
        Get
            Return _ADF
        End Get
        Set(ByVal value As Single)
            ' ADF is not checked against NDF, so an ADF above NDF is accepted by these setters.
            If value >= 0 And value <= 100 Then
                _ADF = value
            Else
                Throw New ApplicationException("Invalid ADF Value")
            End If
        End Set
    End Property

    ' +++++++ NDF (%DM) +++++++
    Public Property NDF() As Single
        Get
            Return _NDF
        End Get
        Set(ByVal value As Single)
            ' NDF is the divisor Lignin_DM's setter uses and the multiplier its getter uses, so
            ' set NDF before Lignin_DM; changing NDF later changes what Lignin_DM returns while
            ' Lignin stays put. An NDF of 0 makes Lignin_DM both store and return 0.
            If value >= 0 And value <= 100 Then
                _NDF = value
            Else
                Throw New ApplicationException("Invalid NDF Value")
            End If
        End Set
    End Property

    ' +++++++ peNDF (%DM) +++++++
    Public Property peNDF() As Single
        Get
            Return _peNDF
        End Get
        Set(ByVal value As Single)
            ' peNDF is not compared with NDF, so a value above NDF passes the guard.
            If value >= 0 And value <= 100 Then
                _peNDF = value
            Else
                Throw New ApplicationException("Invalid peNDF Value")
            End If
        End Set
    End Property

#End Region

#Region "Feed Composition - Prot fracs"

    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '                   Prot Fractions
    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++

    '++++++++Lignin (%DM) +++++++
    Public Property Lignin() As Single
        Get
            Return _Lignin
        End Get
        Set(ByVal value As Single)
            ' _Lignin is the same field Lignin_DM scales by NDF / 100, so this property and
            ' Lignin_DM are two views of one number: with NDF 40, Lignin 10 reads back as
            ' Lignin_DM 4.
            If value >= 0 And value <= 100 Then
                _Lignin = value
            Else
                Throw New ApplicationException("Invalid Lignin Value")
            End If
        End Set
    End Property

    '++++++++Ash (%DM) +++++++
    Public Property Ash() As Single
        Get
            Return _Ash
        End Get
        Set(ByVal value As Single)
            ' Ash and Ash_ID are separate fields; neither setter reads or adjusts the other.
            If value >= 0 And value <= 100 Then
                _Ash = value
            Else
                Throw New ApplicationException("Invalid Ash Value")
            End If
        End Set
    End Property

    '+++++++ NDIP (%DM) +++++++
    ' This variable can be set using NDIP either as %CP or as %DM
    Public Property NDIP_DM() As Single
        Get
            ' Converts the stored %CP back to %DM on each read: NDIP 20 with CP 15 returns 20 ×
            ' 0.15 = 3. Nothing is cached, so a later CP change shows up here at once, and CP 0
            ' yields 0 whatever is stored.
            Return _NDIP * (_CP / 100)
        End Get
        Set(ByVal value As Single)
            ' An out-of-band or NaN input throws before _NDIP is touched, so the previous %CP
            ' value survives a failed set.
            If value >= 0 And value <= 100 Then
                ' CP must already be set, because the stored %CP is derived from the current CP.
                ' With CP 20, passing 4 stores 4 / 0.2 = 20 %CP. With CP zero, 0 is stored.
                If _CP > 0 Then
                    _NDIP = value / (_CP / 100)
                Else
                    _NDIP = 0
                End If
            Else
                Throw New ApplicationException("Invalid NDIP Value")
            End If
        End Set
    End Property

    '+++++++ ADIP (%DM) +++++++
    ' This variable can be set using ADIP either as %CP or as %DM
    Public Property ADIP_DM() As Single
        Get
            ' Same conversion as NDIP_DM: ADIP 10 with CP 20 returns 10 × 0.2 = 2; with CP 0 the
            ' result is 0 whatever _ADIP holds.
            Return _ADIP * (_CP / 100)
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                ' With CP 20, an input of 2 stores 2 / 0.2 = 10 %CP; with CP 0 the else branch
                ' stores 0 rather than dividing by zero, so CP must be set before this setter
                ' runs.
                If _CP > 0 Then
                    _ADIP = value / (_CP / 100)
                Else
                    _ADIP = 0
                End If
            Else
                Throw New ApplicationException("Invalid ADIP Value")
            End If
        End Set
    End Property

#End Region

#Region "Feed Composition - Lign Fracs"

    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '                   NDF Fractions
    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++

    ' +++++++ Lignin (%DM) +++++++
    ' This variable can be set using Lign either as %NDF or as %DM
    Public Property Lignin_DM() As Single
        Get
            ' Lignin 10 with NDF 40 returns 10 × 0.4 = 4; an NDF of 0 returns 0 however much
            ' lignin is stored.
            Return _Lignin * (_NDF / 100)
        End Get
        Set(ByVal value As Single)
            If value >= 0 And value <= 100 Then
                ' NDF must be set before this. With NDF 40, passing 4 stores 4 / 0.4 = 10 in the
                ' shared lignin field. With NDF zero, 0 is stored.
                If _NDF > 0 Then
                    _Lignin = value / (_NDF / 100)
                Else
                    _Lignin = 0
                End If
            Else
                Throw New ApplicationException("Invalid Lignin Value")
            End If
        End Set
    End Property

#End Region

#Region "Feed Composition - Strctrl Fracs"

    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '                   Structural Fractions
    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++

#End Region

#Region "Feed Composition - AAs"

    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '                   Amino Acids
    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' Major AAs are tracked in g/100 g of RDP

    ' +++++++ L1_RUP_1X (% of RUP_1X) +++++++
    Public Property L1_RUP_1X() As Single
        Get
            Return _L1_RUP_1X
        End Get
        Set(ByVal value As Single)
            ' L1_RUP_1X and the amino-acid entries from Met to Trp share the inclusive 0 to 100
            ' band; none of them is checked against the others or against CP.
            If value >= 0 And value <= 100 Then
                _L1_RUP_1X = value
            Else
                Throw New ApplicationException("Invalid L1_RUP_1X Value")
            End If
        End Set
    End Property

    ' +++++++ Met (% of RUP_1X) +++++++
    Public Property Met() As Single
        Get
            Return _Met
        End Get
        Set(ByVal value As Single)
            ' Met uses the same guard; a value of 0 is stored as a real zero.
            If value >= 0 And value <= 100 Then
                _Met = value
            Else
                Throw New ApplicationException("Invalid Met Value")
            End If
        End Set
    End Property

    ' +++++++ Lys (% of RUP_1X) +++++++
    Public Property Lys() As Single
        Get
            Return _Lys
        End Get
        Set(ByVal value As Single)
            ' Lys is validated alone; the amino-acid shares are not required to sum to any total.
            If value >= 0 And value <= 100 Then
                _Lys = value
            Else
                Throw New ApplicationException("Invalid Lys Value")
            End If
        End Set
    End Property

    ' +++++++ Arg (% of RUP_1X) +++++++
    Public Property Arg() As Single
        Get
            Return _Arg
        End Get
        Set(ByVal value As Single)
            ' Arg follows the same 0 to 100 rule and throws outside it.
            If value >= 0 And value <= 100 Then
                _Arg = value
            Else
                Throw New ApplicationException("Invalid Arg Value")
            End If
        End Set
    End Property

    ' +++++++ Thr (% of RUP_1X) +++++++
    Public Property Thr() As Single
        Get
            Return _Thr
        End Get
        Set(ByVal value As Single)
            ' Thr follows the same 0 to 100 rule and throws outside it.
            If value >= 0 And value <= 100 Then
                _Thr = value
            Else
                Throw New ApplicationException("Invalid Thr Value")
            End If
        End Set
    End Property

    ' +++++++ Leu (% of RUP_1X) +++++++
    Public Property Leu() As Single
        Get
            Return _Leu
        End Get
        Set(ByVal value As Single)
            ' Leu and Leucine are different fields on different scales: Leu accepts 0 to 100,
            ' Leucine only 0 to 1, so a value such as 7 is valid here but throws on Leucine.
            If value >= 0 And value <= 100 Then
                _Leu = value
            Else
                Throw New ApplicationException("Invalid Leu Value")
            End If
        End Set
    End Property

    ' +++++++ Ile (% of RUP_1X) +++++++
    Public Property Ile() As Single
        Get
            Return _Ile
        End Get
        Set(ByVal value As Single)
            ' Ile is separate from Isoleucine below and keeps the 0 to 100 scale.
            If value >= 0 And value <= 100 Then
                _Ile = value
            Else
                Throw New ApplicationException("Invalid Ile Value")
            End If
        End Set
    End Property

    ' +++++++ Val (% of RUP_1X) +++++++
    Public Property Val() As Single
        Get
            Return _Val
        End Get
        Set(ByVal value As Single)
            ' Val is separate from Valine below and keeps the 0 to 100 scale.
            If value >= 0 And value <= 100 Then
                _Val = value
            Else
                Throw New ApplicationException("Invalid Val Value")
            End If
        End Set
    End Property

    ' +++++++ His (% of RUP_1X) +++++++
    Public Property His() As Single
        Get
            Return _His
        End Get
        Set(ByVal value As Single)
            ' His uses the same inclusive band as the other amino acids.
            If value >= 0 And value <= 100 Then
                _His = value
            Else
                Throw New ApplicationException("Invalid His Value")
            End If
        End Set
    End Property

    ' +++++++ Phe (% of RUP_1X) +++++++
    Public Property Phe() As Single
        Get
            Return _Phe
        End Get
        Set(ByVal value As Single)
            ' Phe uses the same inclusive band as the other amino acids.
            If value >= 0 And value <= 100 Then
                _Phe = value
            Else
                Throw New ApplicationException("Invalid Phe Value")
            End If
        End Set
    End Property

    ' +++++++ Trp (% of RUP_1X) +++++++
    Public Property Trp() As Single
        Get
            Return _Trp
        End Get
        Set(ByVal value As Single)
            ' Trp closes the 0 to 100 group; the three entries after it switch to fractions.
            If value >= 0 And value <= 100 Then
                _Trp = value
            Else
                Throw New ApplicationException("Invalid Trp Value")
            End If
        End Set
    End Property

    ' ++++++++++++++++++++++++++++
    '    Branched chain AAs
    ' ++++++++++++++++++++++++++++
    ' BCAAs are tracked as g/g of MP (RUP + Mic)
    Public Property Leucine() As Single
        Get
            Return _Leucine
        End Get
        Set(ByVal value As Single)
            ' The 0.0! and 1.0! literals are Single constants matching the property type; a
            ' percentage such as 8 entered here throws, while the fraction 0.08 is stored.
            If value >= 0.0! And value <= 1.0! Then
                _Leucine = value
            Else
                Throw New ApplicationException("Invalid Leucine Value")
            End If
        End Set
    End Property

    ' +++++++ Isoleucine (% of RUP_1X) +++++++
    Public Property Isoleucine() As Single
        Get
            Return _Isoleucine
        End Get
        Set(ByVal value As Single)
            ' Uses the 0 to 1 fraction scale of Leucine, not the 0 to 100 scale of Ile, so 0.05 is
            ' stored and 5 throws.
            If value >= 0.0! And value <= 1.0! Then
                _Isoleucine = value
            Else
                Throw New ApplicationException("Invalid Isoleucine Value")
            End If
        End Set
    End Property

    ' +++++++ Valine (% of RUP_1X) +++++++
    Public Property Valine() As Single
        Get
            Return _Valine
        End Get
        Set(ByVal value As Single)
            ' Like Isoleucine, only 0 to 1 passes; Val above holds its own separate value on the 0
            ' to 100 scale.
            If value >= 0.0! And value <= 1.0! Then
                _Valine = value
            Else
                Throw New ApplicationException("Invalid Valine Value")
            End If
        End Set
    End Property

#End Region

#Region "Feed Composition - Fat Fractions"

    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '                   Fat Fractions
    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++

    ' +++++++ EE (%DM) +++++++
    Public Property EE() As Single
        Get
            Return _EE
        End Get
        Set(ByVal value As Single)
            ' EE is the divisor TFA_DM's setter uses and the multiplier its getter uses, so set EE
            ' before TFA_DM; changing EE later changes TFA_DM while TFA_EE stays the same.
            If value >= 0 And value <= 100 Then
                _EE = value
            Else
                Throw New ApplicationException("Invalid EE Value")
            End If
        End Set
    End Property

    ' +++++++ TFA (%EE) & TFA (%DM) +++++++
    Public Property TFA_EE() As Single
        Get
            Return _TFA_EE
        End Get
        Set(ByVal value As Single)
            ' The value stored here is what TFA_DM reads and writes: with EE 5 and TFA_EE 60,
            ' TFA_DM reads 3.
            If value >= 0 And value <= 100 Then
                _TFA_EE = value
            Else
                Throw New ApplicationException("Invalid TFA_EE Value")
            End If
        End Set
    End Property

    Public Property TFA_DM() As Single
        Get
            ' Worked out on each read as EE × TFA_EE / 100, with Math.Max keeping the result at 0
            ' or above: EE 5 and TFA_EE 60 give 3. Nothing is cached, so a later EE change shows
            ' up here.
            Return Math.Max(_EE * _TFA_EE / 100, 0)
        End Get
        Set(ByVal value As Single)
            ' Converts a %DM input to %EE: with EE 5, setting 3 stores 3 / 0.05 = 60. EE 0 stores
            ' 0 instead of dividing by zero. This setter has no range check of its own and never
            ' throws.
            If _EE > 0 Then
                _TFA_EE = value / (_EE / 100)
            Else
                _TFA_EE = 0
            End If
        End Set
    End Property

    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '                   Fatty Acid Components
    '
    ' All %s of fatty acid components are based on %TFA, and
    ' then converted to %EE and %DM for calculation (outside
    ' this sub).
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++

    ' +++++++ Glycerol (%TFA) +++++++
    Public Property Glycerol() As Single
        Get
            Return _Glycerol
        End Get
        Set(ByVal value As Single)
            ' Glycerol is not part of OtherLipid's sum; Fat_ID adds it unscaled to its denominator
            ' and, multiplied by 0.98, to its numerator.
            If value >= 0 And value <= 100 Then
                _Glycerol = value
            Else
                Throw New ApplicationException("Invalid Glycerol Value")
            End If
        End Set
    End Property

#Region "Long Chain FAs"

    ' +++++++ C12_0 (%TFA) +++++++
    Public Property C12_0() As Single
        Get
            Return _C12_0
        End Get
        Set(ByVal value As Single)
            ' Each fatty-acid share is validated alone; OtherLipid takes whatever the listed
            ' shares leave below 100, and a total above 100 is still accepted here.
            If value >= 0 And value <= 100 Then
                _C12_0 = value
            Else
                Throw New ApplicationException("Invalid C12_0 Value")
            End If
        End Set
    End Property

    ' +++++++ C14_0 (%TFA) +++++++
    Public Property C14_0() As Single
        Get
            Return _C14_0
        End Get
        Set(ByVal value As Single)
            ' C14_0 follows the same inclusive 0 to 100 rule; its share also lowers OtherLipid and
            ' weights C14_0_ID in Fat_ID.
            If value >= 0 And value <= 100 Then
                _C14_0 = value
            Else
                Throw New ApplicationException("Invalid C14_0 Value")
            End If
        End Set
    End Property

    ' +++++++ C16_0 (%TFA) +++++++
    Public Property C16_0() As Single
        Get
            Return _C16_0
        End Get
        Set(ByVal value As Single)
            ' C16_0 uses the same guard; like the other shares it counts toward OtherLipid's
            ' subtraction and Fat_ID's weighting.
            If value >= 0 And value <= 100 Then
                _C16_0 = value
            Else
                Throw New ApplicationException("Invalid C16_0 Value")
            End If
        End Set
    End Property

    ' +++++++ C16_1 (%TFA) +++++++
    Public Property C16_1() As Single
        Get
            Return _C16_1
        End Get
        Set(ByVal value As Single)
            ' C16_1 uses the same guard and enters the same two sums.
            If value >= 0 And value <= 100 Then
                _C16_1 = value
            Else
                Throw New ApplicationException("Invalid C16_1 Value")
            End If
        End Set
    End Property

    ' +++++++ C18_0 (%TFA) +++++++
    Public Property C18_0() As Single
        Get
            Return _C18_0
        End Get
        Set(ByVal value As Single)
            ' C18_0 uses the same guard and enters the same two sums.
            If value >= 0 And value <= 100 Then
                _C18_0 = value
            Else
                Throw New ApplicationException("Invalid C18_0 Value")
            End If
        End Set
    End Property

    ' +++++++ C18_1 Trans (%TFA) +++++++
    Public Property C18_1_Trans() As Single
        Get
            Return _C18_1_Trans
        End Get
        Set(ByVal value As Single)
            ' The trans and cis C18_1 shares are separate fields with separate ID values in
            ' Fat_ID.
            If value >= 0 And value <= 100 Then
                _C18_1_Trans = value
            Else
                Throw New ApplicationException("Invalid C18_1_Trans Value")
            End If
        End Set
    End Property

    ' +++++++ C18_1 Cis (%TFA) +++++++
    Public Property C18_1_Cis() As Single
        Get
            Return _C18_1_Cis
        End Get
        Set(ByVal value As Single)
            ' C18_1_Cis is validated alone, not against C18_1_Trans.
            If value >= 0 And value <= 100 Then
                _C18_1_Cis = value
            Else
                Throw New ApplicationException("Invalid C18_1_Cis Value")
            End If
        End Set
    End Property

    ' +++++++ C18_2 (%TFA) +++++++
    Public Property C18_2() As Single
        Get
            Return _C18_2
        End Get
        Set(ByVal value As Single)
            ' C18_2 uses the same inclusive band as the other shares.
            If value >= 0 And value <= 100 Then
                _C18_2 = value
            Else
                Throw New ApplicationException("Invalid C18_2 Value")
            End If
        End Set
    End Property

    ' +++++++ C18_3 (%TFA) +++++++
    Public Property C18_3() As Single
        Get
            Return _C18_3
        End Get
        Set(ByVal value As Single)
            ' C18_3 uses the same inclusive band as the other shares.
            If value >= 0 And value <= 100 Then
                _C18_3 = value
            Else
                Throw New ApplicationException("Invalid C18_3 Value")
            End If
        End Set
    End Property

    ' +++++++ C18_4 (%TFA) +++++++
    Public Property C18_4() As Single
        Get
            Return _C18_4
        End Get
        Set(ByVal value As Single)
            ' C18_4 is the last named share with a property here; _DHA, _EPA and _DPA are also
            ' summed by OtherLipid.
            If value >= 0 And value <= 100 Then
                _C18_4 = value
            Else
                Throw New ApplicationException("Invalid C18_4 Value")
            End If
        End Set
    End Property

    ' +++++++ Other Lipids (%TFA) +++++++
    ' NOTE - OtherLipids is read-only and not settable
    Public ReadOnly Property OtherLipid() As Single
        Get
            ' A local Single is used so the whole sum is done in one precision before the
            ' subtraction.
            Dim SumC As Single
            ' Adds the ten listed shares plus the _DHA, _EPA and _DPA fields, thirteen in all.
            SumC = (_C12_0 + _C14_0 + _C16_0 + _C16_1 + _C18_0 + _C18_1_Trans + _C18_1_Cis + _
                _C18_2 + _C18_3 + _C18_4 + _DHA + _EPA + _DPA)
            ' Returns the remainder up to 100 %TFA, never below zero: shares summing to 85 give
            ' 15, and a sum of 104 gives 0. Because it is recomputed on every read, it changes
            ' whenever any of the thirteen fields changes.
            Return Math.Max(100 - SumC, 0)
        End Get
    End Property

#End Region

#End Region

#Region "Feed Composition - Mins"

    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '                   Minerals
    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++


    ' +++++++ Calcium (%DM) +++++++
    Public Property Ca() As Single
        Get
            Return _Ca
        End Get
        Set(ByVal value As Single)
            ' Ca through Cl are held as %DM and share the 0 to 100 band; Fe onward switch to mg/kg
            ' and a much wider bound.
            If value >= 0 And value <= 100 Then
                _Ca = value
            Else
                Throw New ApplicationException("Invalid Ca Value")
            End If
        End Set
    End Property

    ' +++++++ Phosphorous (%DM) +++++++
    Public Property P() As Single
        Get
            Return _P
        End Get
        Set(ByVal value As Single)
            ' P and P_BioAvail are separate fields; neither setter reads the other.
            If value >= 0 And value <= 100 Then
                _P = value
            Else
                Throw New ApplicationException("Invalid P Value")
            End If
        End Set
    End Property

    ' +++++++ Magnesium (%DM) +++++++
    Public Property Mg() As Single
        Get
            Return _Mg
        End Get
        Set(ByVal value As Single)
            ' Mg uses the %DM band; Mg_BioAvail is stored separately.
            If value >= 0 And value <= 100 Then
                _Mg = value
            Else
                Throw New ApplicationException("Invalid Mg Value")
            End If
        End Set
    End Property

    ' +++++++ Potassium (%DM) +++++++
    Public Property K() As Single
        Get
            Return _K
        End Get
        Set(ByVal value As Single)
            ' K uses the same inclusive %DM band.
            If value >= 0 And value <= 100 Then
                _K = value
            Else
                Throw New ApplicationException("Invalid K Value")
            End If
        End Set
    End Property

    ' +++++++ Sulfur (%DM) +++++++
    Public Property S() As Single
        Get
            Return _S
        End Get
        Set(ByVal value As Single)
            ' S uses the same inclusive %DM band.
            If value >= 0 And value <= 100 Then
                _S = value
            Else
                Throw New ApplicationException("Invalid S Value")
            End If
        End Set
    End Property

    ' +++++++ Sodium (%DM) +++++++
    Public Property Na() As Single
        Get
            Return _Na
        End Get
        Set(ByVal value As Single)
            ' Na uses the same inclusive %DM band.
            If value >= 0 And value <= 100 Then
                _Na = value
            Else
                Throw New ApplicationException("Invalid Na Value")
            End If
        End Set
    End Property

    ' +++++++ Chloride (%DM) +++++++
    Public Property Cl() As Single
        Get
            Return _Cl
        End Get
        Set(ByVal value As Single)
            ' Cl is the last %DM mineral; the next ones are in mg/kg.
            If value >= 0 And value <= 100 Then
                _Cl = value
            Else
                Throw New ApplicationException("Invalid Cl Value")
            End If
        End Set
    End Property

    ' +++++++ Iron (mg/kg DM) +++++++
    Public Property Fe() As Single
        Get
            Return _Fe
        End Get
        Set(ByVal value As Single)
            ' Accepts 0 through 999999 inclusive, so 999999 is stored and 1000000 throws;
            ' negatives and NaN throw as elsewhere.
            If value >= 0 And value <= 999999 Then
                _Fe = value
            Else
                Throw New ApplicationException("Invalid Fe Value")
            End If
        End Set
    End Property

    ' +++++++ Zinc (mg/kg DM) +++++++
    Public Property Zn() As Single
        Get
            Return _Zn
        End Get
        Set(ByVal value As Single)
            ' Same 0 to 999999 band as Fe.
            If value >= 0 And value <= 999999 Then
                _Zn = value
            Else
                Throw New ApplicationException("Invalid Zn Value")
            End If
        End Set
    End Property

    ' +++++++ Copper (mg/kg DM) +++++++
    Public Property Cu() As Single
        Get
            Return _Cu
        End Get
        Set(ByVal value As Single)
            ' Same 0 to 999999 band as Fe.
            If value >= 0 And value <= 999999 Then
                _Cu = value
            Else
                Throw New ApplicationException("Invalid Cu Value")
            End If
        End Set
    End Property

    ' +++++++ Manganese (mg/kg DM) +++++++
    Public Property Mn() As Single
        Get
            Return _Mn
        End Get
        Set(ByVal value As Single)
            ' Same 0 to 999999 band as Fe.
            If value >= 0 And value <= 999999 Then
                _Mn = value
            Else
                Throw New ApplicationException("Invalid Mn Value")
            End If
        End Set
    End Property

    ' +++++++ Selenium (mg/kg DM) +++++++
    Public Property Se() As Single
        Get
            Return _Se
        End Get
        Set(ByVal value As Single)
            ' Same 0 to 999999 band as Fe; small values such as 0.3 are stored unchanged.
            If value >= 0 And value <= 999999 Then
                _Se = value
            Else
                Throw New ApplicationException("Invalid Se Value")
            End If
        End Set
    End Property

    ' +++++++ Cobalt (mg/kg DM) +++++++
    Public Property Co() As Single
        Get
            Return _Co
        End Get
        Set(ByVal value As Single)
            ' Same 0 to 999999 band as Fe.
            If value >= 0 And value <= 999999 Then
                _Co = value
            Else
                Throw New ApplicationException("Invalid Co Value")
            End If
        End Set
    End Property

    ' +++++++ Iodine (mg/kg DM) +++++++
    Public Property I() As Single
        Get
            Return _I
        End Get
        Set(ByVal value As Single)
            ' Same 0 to 999999 band as Fe.
            If value >= 0 And value <= 999999 Then
                _I = value
            Else
                Throw New ApplicationException("Invalid I Value")
            End If
        End Set
    End Property


#End Region

#Region "Feed Composition - Vitamins"

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '   Vit A (IU/kg DM), Vit D (IU/kg DM), & Vit E (IU/kg DM)
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    ' +++++++ Vit A (kIU/kg DM) +++++++
    Public Property VitA() As Single
        Get
            Return _VitA
        End Get
        Set(ByVal value As Single)
            ' VitA allows up to 2,500,000 while VitD and VitE stop at 1,000,000; Single holds
            ' these whole numbers exactly, so the bound is compared without rounding.
            If value >= 0 And value <= 2500000.0! Then
                _VitA = value
            Else
                Throw New ApplicationException("Invalid VitA Value")
            End If
        End Set
    End Property

    ' +++++++ Vit D (kIU/kg DM) +++++++
    Public Property VitD() As Single
        Get
            Return _VitD
        End Get
        Set(ByVal value As Single)
            ' Upper bound 1,000,000 inclusive; 1000001 throws.
            If value >= 0 And value <= 1000000.0! Then
                _VitD = value
            Else
                Throw New ApplicationException("Invalid VitD Value")
            End If
        End Set
    End Property

    ' +++++++ Vit E (kIU/kg DM) +++++++
    Public Property VitE() As Single
        Get
            Return _VitE
        End Get
        Set(ByVal value As Single)
            ' Same bounds as VitD, written with Single literals on both sides.
            If value >= 0.0! And value <= 1000000.0! Then
                _VitE = value
            Else
                Throw New ApplicationException("Invalid VitE Value")
            End If
        End Set
    End Property

#End Region

#Region "Deg-Kds"

    ' ++++++++ CHO kd (/h) +++++++
    ' CHO A1
    Public Property CHO_A1_kd() As Single
        Get
            Return _CHO_A1_kd
        End Get
        Set(ByVal value As Single)
            ' The band 0 to 0 lets only exactly 0 through; any other rate, even 0.01, throws.
            If value >= 0.0! And value <= 0.0! Then
                _CHO_A1_kd = value
            Else
                Throw New ApplicationException("Invalid CHO_A1_kd Value")
            End If
        End Set
    End Property

    ' CHO A2
    Public Property CHO_A2_kd() As Single
        Get
            Return _CHO_A2_kd
        End Get
        Set(ByVal value As Single)
            ' A2 rates from 0 to 10 per hour are accepted.
            If value >= 0.0! And value <= 10.0! Then
                _CHO_A2_kd = value
            Else
                Throw New ApplicationException("Invalid CHO_A2_kd Value")
            End If
        End Set
    End Property

    ' CHO A3
    Public Property CHO_A3_kd() As Single
        Get
            Return _CHO_A3_kd
        End Get
        Set(ByVal value As Single)
            ' A3 shares the 0 to 10 per hour band with A2.
            If value >= 0.0! And value <= 10.0! Then
                _CHO_A3_kd = value
            Else
                Throw New ApplicationException("Invalid CHO_A3_kd Value")
            End If
        End Set
    End Property

    ' CHO A4
    Public Property CHO_A4_kd() As Single
        Get
            Return _CHO_A4_kd
        End Get
        Set(ByVal value As Single)
            ' A4 allows up to 500 per hour, the widest of the CHO rates.
            If value >= 0.0! And value <= 500.0! Then
                _CHO_A4_kd = value
            Else
                Throw New ApplicationException("Invalid CHO_A4_kd Value")
            End If
        End Set
    End Property

    ' CHO B1
    Public Property CHO_B1_kd() As Single
        Get
            Return _CHO_B1_kd
        End Get
        Set(ByVal value As Single)
            ' B1 allows up to 150 per hour.
            If value >= 0.0! And value <= 150.0! Then
                _CHO_B1_kd = value
            Else
                Throw New ApplicationException("Invalid CHO_B1_kd Value")
            End If
        End Set
    End Property

    ' CHO B2
    Public Property CHO_B2_kd() As Single
        Get
            Return _CHO_B2_kd
        End Get
        Set(ByVal value As Single)
            ' B2 allows up to 75 per hour.
            If value >= 0.0! And value <= 75.0! Then
                _CHO_B2_kd = value
            Else
                Throw New ApplicationException("Invalid CHO_B2_kd Value")
            End If
        End Set
    End Property

    ' CHO B3
    Public Property CHO_B3_kd() As Single
        Get
            Return _CHO_B3_kd
        End Get
        Set(ByVal value As Single)
            ' B3 allows up to 50 per hour; _CHO_B3_kd also becomes Prot_B3_kd whenever Forage is
            ' above 0.
            If value >= 0.0! And value <= 50.0! Then
                _CHO_B3_kd = value
            Else
                Throw New ApplicationException("Invalid CHO_B3_kd Value")
            End If
        End Set
    End Property

    ' CHO C
    Public Property CHO_C_kd() As Single
        Get
            Return _CHO_C_kd
        End Get
        Set(ByVal value As Single)
            ' As with A1, only exactly 0 is accepted for the C fraction.
            If value >= 0.0! And value <= 0.0! Then
                _CHO_C_kd = value
            Else
                Throw New ApplicationException("Invalid CHO_C_kd Value")
            End If
        End Set
    End Property

    ' Prot A degradability rate (/h)
    Public Property Prot_A_kd() As Single
        Get
            Return _Prot_A_kd
        End Get
        Set(ByVal value As Single)
            ' Prot A accepts rates up to 100000 per hour, far above the other fractions.
            If value >= 0.0! And value <= 100000.0! Then
                _Prot_A_kd = value
            Else
                Throw New ApplicationException("Invalid Prot_A_kd Value")
            End If
        End Set
    End Property

    ' Prot B1 degradability rate (/h)
    Public Property Prot_B1_kd() As Single
        Get
            Return _Prot_B1_kd
        End Get
        Set(ByVal value As Single)
            ' Prot B1 accepts up to 500 per hour.
            If value >= 0.0! And value <= 500.0! Then
                _Prot_B1_kd = value
            Else
                Throw New ApplicationException("Invalid Prot_B1_kd Value")
            End If
        End Set
    End Property

    ' Prot B2 degradability rate (/h)
    Public Property Prot_B2_kd() As Single
        Get
            Return _Prot_B2_kd
        End Get
        Set(ByVal value As Single)
            ' Prot B2 accepts up to 100 per hour.
            If value >= 0.0! And value <= 100.0! Then
                _Prot_B2_kd = value
            Else
                Throw New ApplicationException("Invalid Prot_B2_kd Value")
            End If
        End Set
    End Property

    ' Prot B3 degradability rate (/h)
    Public Property Prot_B3_kd() As Single
        Get
            ' Which field is returned is decided at read time by Forage: with Forage 40 and
            ' CHO_B3_kd 0.05 this returns 0.05 whatever _Prot_B3_kd holds; with Forage 0 it
            ' returns the stored _Prot_B3_kd.
            If _Forage > 0 Then
                Return _CHO_B3_kd
            Else
                Return _Prot_B3_kd
            End If
        End Get
        Set(ByVal value As Single)
            ' When Forage is above 0 the argument is ignored and not range-checked, and the
            ' current CHO_B3_kd is copied instead, so set Forage and CHO_B3_kd first. Only with
            ' Forage 0 or below is the value checked against 0 to 50 and stored.
            If _Forage > 0 Then
                _Prot_B3_kd = _CHO_B3_kd
            Else
                If value >= 0.0! And value <= 50.0! Then
                    _Prot_B3_kd = value
                Else
                    Throw New ApplicationException("Invalid Prot_B3_kd Value")
                End If
            End If
        End Set
    End Property

    ' Prot C degradability rate (/h)
    Public Property Prot_C_kd() As Single
        Get
            Return _Prot_C_kd
        End Get
        Set(ByVal value As Single)
            ' Only exactly 0 passes, matching CHO_C_kd.
            If value >= 0.0! And value <= 0.0! Then
                _Prot_C_kd = value
            Else
                Throw New ApplicationException("Invalid Prot_C_kd Value")
            End If
        End Set
    End Property

    'Lipolysis rate (1/h)
    Public Property LipolysisRate() As Single
        Get
            Return _LipolysisRate
        End Get
        Set(ByVal value As Single)
            ' Lipolysis rates from 0 to 1000 per hour are accepted.
            If value >= 0.0! And value <= 1000.0! Then
                _LipolysisRate = value
            Else
                Throw New ApplicationException("Invalid LipolysisRate Value")
            End If
        End Set
    End Property

#End Region

#Region "ID's"

    ' Adjustment factor (%)
    Public Property AdjFactor() As Single
        Get
            Return _AdjFactor
        End Get
        Set(ByVal value As Single)
            ' AdjFactor accepts 0 to 100 inclusive and is stored unchanged.
            If value >= 0.0! And value <= 100.0! Then
                _AdjFactor = value
            Else
                Throw New ApplicationException("Invalid AdjFactor Value")
            End If
        End Set
    End Property

    ' ++++++++ CHO ID Fractions (%) +++++++
    ' CHO A1
    Public Property CHO_A1_ID() As Single
        Get
            Return _CHO_A1_ID
        End Get
        Set(ByVal value As Single)
            ' Each CHO ID fraction is a percent from 0 to 100 checked on its own; the fractions
            ' are not required to sum to anything.
            If value >= 0.0! And value <= 100.0! Then
                _CHO_A1_ID = value
            Else
                Throw New ApplicationException("Invalid CHO_A1_ID Value")
            End If
        End Set
    End Property

    ' CHO A2
    Public Property CHO_A2_ID() As Single
        Get
            Return _CHO_A2_ID
        End Get
        Set(ByVal value As Single)
            ' A2 uses the same 0 to 100 band as A1.
            If value >= 0.0! And value <= 100.0! Then
                _CHO_A2_ID = value
            Else
                Throw New ApplicationException("Invalid CHO_A2_ID Value")
            End If
        End Set
    End Property

    ' CHO A3
    Public Property CHO_A3_ID() As Single
        Get
            Return _CHO_A3_ID
        End Get
        Set(ByVal value As Single)
            ' A3 uses the same 0 to 100 band as A1.
            If value >= 0.0! And value <= 100.0! Then
                _CHO_A3_ID = value
            Else
                Throw New ApplicationException("Invalid CHO_A3_ID Value")
            End If
        End Set
    End Property

    ' CHO A4
    Public Property CHO_A4_ID() As Single
        Get
            Return _CHO_A4_ID
        End Get
        Set(ByVal value As Single)
            ' A4 uses the same 0 to 100 band as A1.
            If value >= 0.0! And value <= 100.0! Then
                _CHO_A4_ID = value
            Else
                Throw New ApplicationException("Invalid CHO_A4_ID Value")
            End If
        End Set
    End Property

    ' CHO B1
    Public Property CHO_B1_ID() As Single
        Get
            Return _CHO_B1_ID
        End Get
        Set(ByVal value As Single)
            ' B1 uses the same 0 to 100 band as A1.
            If value >= 0.0! And value <= 100.0! Then
                _CHO_B1_ID = value
            Else
                Throw New ApplicationException("Invalid CHO_B1_ID Value")
            End If
        End Set
    End Property

    ' CHO B2
    Public Property CHO_B2_ID() As Single
        Get
            Return _CHO_B2_ID
        End Get
        Set(ByVal value As Single)
            ' B2 uses the same 0 to 100 band as A1.
            If value >= 0.0! And value <= 100.0! Then
                _CHO_B2_ID = value
            Else
                Throw New ApplicationException("Invalid CHO_B2_ID Value")
            End If
        End Set
    End Property

    ' CHO B3
    Public Property CHO_B3_ID() As Single
        Get
            Return _CHO_B3_ID
        End Get
        Set(ByVal value As Single)
            ' B3 uses the same 0 to 100 band as A1.
            If value >= 0.0! And value <= 100.0! Then
                _CHO_B3_ID = value
            Else
                Throw New ApplicationException("Invalid CHO_B3_ID Value")
            End If
        End Set
    End Property

    ' CHO C
    Public Property CHO_C_ID() As Single
        Get
            Return _CHO_C_ID
        End Get
        Set(ByVal value As Single)
            ' Only 0 passes, matching CHO_C_kd.
            If value >= 0.0! And value <= 0.0! Then
                _CHO_C_ID = value
            Else
                Throw New ApplicationException("Invalid CHO_C_ID Value")
            End If
        End Set
    End Property

    ' +++++++ ID Prot A (%DM) +++++++
    Public Property Prot_A_ID() As Single
        Get
            Return _Prot_A_ID
        End Get
        Set(ByVal value As Single)
            ' Protein ID fractions from A to B3 each accept 0 to 100 inclusive.
            If value >= 0.0! And value <= 100.0! Then
                _Prot_A_ID = value
            Else
                Throw New ApplicationException("Invalid Prot_A_ID Value")
            End If
        End Set
    End Property

    ' +++++++ ID Prot B1 (%DM) +++++++
    Public Property Prot_B1_ID() As Single
        Get
            Return _Prot_B1_ID
        End Get
        Set(ByVal value As Single)
            ' B1 uses the same 0 to 100 band.
            If value >= 0.0! And value <= 100.0! Then
                _Prot_B1_ID = value
            Else
                Throw New ApplicationException("Invalid Prot_B1_ID Value")
            End If
        End Set
    End Property

    ' +++++++ ID Prot B2 (%DM) +++++++
    Public Property Prot_B2_ID() As Single
        Get
            Return _Prot_B2_ID
        End Get
        Set(ByVal value As Single)
            ' B2 uses the same 0 to 100 band.
            If value >= 0.0! And value <= 100.0! Then
                _Prot_B2_ID = value
            Else
                Throw New ApplicationException("Invalid Prot_B2_ID Value")
            End If
        End Set
    End Property

    ' +++++++ ID Prot B3 (%DM) +++++++
    Public Property Prot_B3_ID() As Single
        Get
            Return _Prot_B3_ID
        End Get
        Set(ByVal value As Single)
            ' B3 uses the same 0 to 100 band.
            If value >= 0.0! And value <= 100.0! Then
                _Prot_B3_ID = value
            Else
                Throw New ApplicationException("Invalid Prot_B3_ID Value")
            End If
        End Set
    End Property

    ' +++++++ ID Prot C (%DM) +++++++
    Public Property Prot_C_ID() As Single
        Get
            Return _Prot_C_ID
        End Get
        Set(ByVal value As Single)
            ' Only 0 passes, matching Prot_C_kd.
            If value >= 0.0! And value <= 0.0! Then
                _Prot_C_ID = value
            Else
                Throw New ApplicationException("Invalid Prot_C_ID Value")
            End If
        End Set
    End Property

    ' +++++++ ID Fat (%DM) +++++++
    ' The fat deposition code expects %FA components in a grams basis
    '   (%DM basis would penalize ADs with high EE concs)
    Public Property Fat_ID() As Single
        Get
            ' Computed on each read as a weighted average of the fatty-acid ID values, each
            ' weighted by its grams (share × _TFA_DM / 100), with Glycerol and Pigment added as
            ' extra mass at fixed factors.
            Dim numerator As Single
            ' The denominator uses the same weights without the ID factor; when the named shares
            ' total 100 or less, OtherLipid tops them up to 100, so the fatty-acid part of the
            ' denominator equals _TFA_DM exactly.
            Dim denominator As Single
            'C12_0
            numerator = (_C12_0 * (_TFA_DM / 100) * (_C12_0_ID / 100))
            'C14_0
            numerator = numerator + (_C14_0 * (_TFA_DM / 100) * (_C14_0_ID / 100))
            'C16_0
            numerator = numerator + (_C16_0 * (_TFA_DM / 100) * (_C16_0_ID / 100))
            'C16_1
            numerator = numerator + (_C16_1 * (_TFA_DM / 100) * (_C16_1_ID / 100))
            'C18_0
            numerator = numerator + (_C18_0 * (_TFA_DM / 100) * (_C18_0_ID / 100))
            'C18_1_Trans
            numerator = numerator + (_C18_1_Trans * (_TFA_DM / 100) * (_C18_1_Trans_ID / 100))
            'C18_1_Cis
            numerator = numerator + (_C18_1_Cis * (_TFA_DM / 100) * (_C18_1_Cis_ID / 100))
            'C18_2
            numerator = numerator + (_C18_2 * (_TFA_DM / 100) * (_C18_2_ID / 100))
            'C18_3
            numerator = numerator + (_C18_3 * (_TFA_DM / 100) * (_C18_3_ID / 100))
            'C18_4
            numerator = numerator + (_C18_4 * (_TFA_DM / 100) * (_C18_4_ID / 100))
            'DHA
            numerator = numerator + (_DHA * (_TFA_DM / 100) * (_DHA_ID / 100))
            'EPA
            numerator = numerator + (_EPA * (_TFA_DM / 100) * (_EPA_ID / 100))
            'DPA
            numerator = numerator + (_DPA * (_TFA_DM / 100) * (_DPA_ID / 100))
            'OtherLipid
            numerator = numerator + (OtherLipid * (_TFA_DM / 100) * (_OtherLipid_ID / 100))
            'Glycerol
            numerator = numerator + _Glycerol * 0.98
            'Pigment
            numerator = numerator + _Pigment * 0.0
            'denominator 
            'C12_0
            denominator = _C12_0 * (_TFA_DM / 100)
            'C14_0
            denominator = denominator + (_C14_0 * (_TFA_DM / 100))
            'C16_0
            denominator = denominator + (_C16_0 * (_TFA_DM / 100))
            'C16_1
            denominator = denominator + (_C16_1 * (_TFA_DM / 100))
            'C18_0
            denominator = denominator + (_C18_0 * (_TFA_DM / 100))
            'C18_1_Trans
            denominator = denominator + (_C18_1_Trans * (_TFA_DM / 100))
            'C18_1_Cis
            denominator = denominator + (_C18_1_Cis * (_TFA_DM / 100))
            'C18_2
            denominator = denominator + (_C18_2 * (_TFA_DM / 100))
            'C18_3
            denominator = denominator + (_C18_3 * (_TFA_DM / 100))
            'C18_4
            denominator = denominator + (_C18_4 * (_TFA_DM / 100))
            'DHA
            denominator = denominator + (_DHA * (_TFA_DM / 100))
            'EPA
            denominator = denominator + (_EPA * (_TFA_DM / 100))
            'DPA
            denominator = denominator + (_DPA * (_TFA_DM / 100))
            'OtherLipid
            denominator = denominator + (OtherLipid * (_TFA_DM / 100))
            'Glycerol
            denominator = denominator + _Glycerol
            'Pigment
            denominator = denominator + _Pigment
            ' Example: only C16_0 = 100, _TFA_DM 4, C16_0_ID 80, Glycerol and Pigment 0 give
            ' numerator 3.2 and denominator 4, so 80; adding Glycerol 1 gives 4.18 / 5 = 83.6.
            ' Pigment adds to the denominator only, since its numerator factor is 0.
            If denominator > 0 Then
                Return (numerator / denominator) * 100
            Else
                ' A zero denominator, such as _TFA_DM 0 with no Glycerol or Pigment, returns 0
                ' instead of dividing.
                Return 0
            End If
        End Get
        Set(ByVal value As Single)
            If value >= 0.0! And value <= 100.0! Then
                _Fat_ID = value
            Else
                Throw New ApplicationException("Invalid Fat_ID Value")
            End If
        End Set
    End Property

    ' +++++++ ID Ash (%DM) +++++++
    Public Property Ash_ID() As Single
        Get
            Return _Ash_ID
        End Get
        Set(ByVal value As Single)
            ' Ash_ID accepts 0 to 100 inclusive and is stored unchanged.
            If value >= 0.0! And value <= 100.0! Then
                _Ash_ID = value
            Else
                Throw New ApplicationException("Invalid Ash_ID Value")
            End If
        End Set
    End Property

    ' FA ID fractions (%)
    ' +++++++ ID C12_0 +++++++
    Public Property C12_0_ID() As Single
        Get
            Return _C12_0_ID
        End Get
        Set(ByVal value As Single)
            ' Each fatty-acid ID is a percent from 0 to 100 that Fat_ID divides by 100 and applies
            ' to its share's grams; a share with ID 0 adds mass to Fat_ID's denominator but
            ' nothing to its numerator.
            If value >= 0.0! And value <= 100.0! Then
                _C12_0_ID = value
            Else
                Throw New ApplicationException("Invalid C12_0_ID Value")
            End If
        End Set
    End Property

    ' +++++++ ID C14_0 +++++++
    Public Property C14_0_ID() As Single
        Get
            Return _C14_0_ID
        End Get
        Set(ByVal value As Single)
            ' Same 0 to 100 band, applied to the C14_0 share in Fat_ID.
            If value >= 0.0! And value <= 100.0! Then
                _C14_0_ID = value
            Else
                Throw New ApplicationException("Invalid C14_0_ID Value")
            End If
        End Set
    End Property

    ' +++++++ ID C16_0 +++++++
    Public Property C16_0_ID() As Single
        Get
            Return _C16_0_ID
        End Get
        Set(ByVal value As Single)
            ' Same 0 to 100 band, applied to the C16_0 share in Fat_ID.
            If value >= 0.0! And value <= 100.0! Then
                _C16_0_ID = value
            Else
                Throw New ApplicationException("Invalid C16_0_ID Value")
            End If
        End Set
    End Property

    ' +++++++ ID C16_1 +++++++
    Public Property C16_1_ID() As Single
        Get
            Return _C16_1_ID
        End Get
        Set(ByVal value As Single)
            ' Same 0 to 100 band, applied to the C16_1 share in Fat_ID.
            If value >= 0.0! And value <= 100.0! Then
                _C16_1_ID = value
            Else
                Throw New ApplicationException("Invalid C16_1_ID Value")
            End If
        End Set
    End Property
    ' +++++++ ID C18_0 +++++++
    Public Property C18_0_ID() As Single
        Get
            Return _C18_0_ID
        End Get
        Set(ByVal value As Single)
            ' Same 0 to 100 band, applied to the C18_0 share in Fat_ID.
            If value >= 0.0! And value <= 100.0! Then
                _C18_0_ID = value
            Else
                Throw New ApplicationException("Invalid C18_0_ID Value")
            End If
        End Set
    End Property

    ' +++++++ ID C18_1_Trans +++++++
    Public Property C18_1_Trans_ID() As Single
        Get
            Return _C18_1_Trans_ID
        End Get
        Set(ByVal value As Single)
            ' Pairs with the C18_1_Trans share only; the cis share has its own ID.
            If value >= 0.0! And value <= 100.0! Then
                _C18_1_Trans_ID = value
            Else
                Throw New ApplicationException("Invalid C18_1_Trans_ID Value")
            End If
        End Set
    End Property

    ' +++++++ ID C18_1_Cis +++++++
    Public Property C18_1_Cis_ID() As Single
        Get
            Return _C18_1_Cis_ID
        End Get
        Set(ByVal value As Single)
            ' Pairs with the C18_1_Cis share in Fat_ID.
            If value >= 0.0! And value <= 100.0! Then
                _C18_1_Cis_ID = value
            Else
                Throw New ApplicationException("Invalid C18_1_Cis_ID Value")
            End If
        End Set
    End Property

    ' +++++++ ID C18_2 +++++++
    Public Property C18_2_ID() As Single
        Get
            Return _C18_2_ID
        End Get
        Set(ByVal value As Single)
            ' Same 0 to 100 band, applied to the C18_2 share.
            If value >= 0.0! And value <= 100.0! Then
                _C18_2_ID = value
            Else
                Throw New ApplicationException("Invalid C18_2_ID Value")
            End If
        End Set
    End Property

    ' +++++++ ID C18_3 +++++++
    Public Property C18_3_ID() As Single
        Get
            Return _C18_3_ID
        End Get
        Set(ByVal value As Single)
            ' Same 0 to 100 band, applied to the C18_3 share.
            If value >= 0.0! And value <= 100.0! Then
                _C18_3_ID = value
            Else
                Throw New ApplicationException("Invalid C18_3_ID Value")
            End If
        End Set
    End Property

    ' +++++++ ID C18_4 +++++++
    Public Property C18_4_ID() As Single
        Get
            Return _C18_4_ID
        End Get
        Set(ByVal value As Single)
            ' Same 0 to 100 band, applied to the C18_4 share.
            If value >= 0.0! And value <= 100.0! Then
                _C18_4_ID = value
            Else
                Throw New ApplicationException("Invalid C18_4_ID Value")
            End If
        End Set
    End Property

    ' +++++++ ID Other Lipids (%TFA) +++++++
    Public Property OtherLipid_ID() As Single
        Get
            Return _OtherLipid_ID
        End Get
        Set(ByVal value As Single)
            ' Weighted in Fat_ID by the computed OtherLipid remainder, so it has no effect once
            ' the named shares reach 100 or more and OtherLipid is 0.
            If value >= 0.0! And value <= 100.0! Then
                _OtherLipid_ID = value
            Else
                Throw New ApplicationException("Invalid OtherLipid_ID Value")
            End If
        End Set
    End Property

    ' +++++++ ID DHA +++++++
    Public Property DHA_ID() As Single
        Get
            Return _DHA_ID
        End Get
        Set(ByVal value As Single)
            ' DHA, EPA and DPA IDs enter Fat_ID through the _DHA, _EPA and _DPA shares, which also
            ' reduce OtherLipid.
            If value >= 0.0! And value <= 100.0! Then
                _DHA_ID = value
            Else
                Throw New ApplicationException("Invalid DHA_ID Value")
            End If
        End Set
    End Property

    ' +++++++ ID EPA +++++++
    Public Property EPA_ID() As Single
        Get
            Return _EPA_ID
        End Get
        Set(ByVal value As Single)
            ' Same 0 to 100 band, paired with the _EPA share.
            If value >= 0.0! And value <= 100.0! Then
                _EPA_ID = value
            Else
                Throw New ApplicationException("Invalid EPA_ID Value")
            End If
        End Set
    End Property

    ' +++++++ ID DPA +++++++
    Public Property DPA_ID() As Single
        Get
            Return _DPA_ID
        End Get
        Set(ByVal value As Single)
            ' Same 0 to 100 band, paired with the _DPA share.
            If value >= 0.0! And value <= 100.0! Then
                _DPA_ID = value
            Else
                Throw New ApplicationException("Invalid DPA_ID Value")
            End If
        End Set
    End Property

#End Region

#Region "Set-ups"

#Region "Energy"
    ' ------------------------------------------------------------------------
    '                        Feed Energies
    ' ------------------------------------------------------------------------

    ' +++++++ Net Energy for Lactation at 3X maintenance (Mcal/kg DM) +++++++
    Public Property NEl_3X() As Single
        Get
            Return _NEl_3X
        End Get
        Set(ByVal value As Single)
            ' Accepts 0 through 1,000,000 inclusive; no property here derives anything from it.
            If value >= 0.0! And value <= 1000000.0! Then
                _NEl_3X = value
            Else
                Throw New ApplicationException("Invalid NEl_3X Value")
            End If
        End Set
    End Property

#End Region

#Region "Minerals"
    ' ------------------------------------------------------------------------
    '                    Mineral Bioavailabilities
    ' ------------------------------------------------------------------------

    ' Bio-availability (%/100; i.e. a value of 0.5 would be 50%), used for generating unavailability
    ' values.

    ' +++++++ Ca +++++++
    Public Property Ca_BioAvail() As Single
        Get
            Return _Ca_BioAvail
        End Get
        Set(ByVal value As Single)
            ' Per the note above, a fraction: 0.5 is stored while 50 throws.
            If value >= 0.0! And value <= 1.0! Then
                _Ca_BioAvail = value
            Else
                Throw New ApplicationException("Invalid Ca_BioAvail Value")
            End If
        End Set
    End Property

    ' +++++++ P +++++++
    Public Property P_BioAvail() As Single
        Get
            Return _P_BioAvail
        End Get
        Set(ByVal value As Single)
            ' Same 0 to 1 fraction rule as Ca_BioAvail.
            If value >= 0.0! And value <= 1.0! Then
                _P_BioAvail = value
            Else
                Throw New ApplicationException("Invalid P_BioAvail Value")
            End If
        End Set
    End Property

    ' +++++++ Mg +++++++
    Public Property Mg_BioAvail() As Single
        Get
            Return _Mg_BioAvail
        End Get
        Set(ByVal value As Single)
            ' Same 0 to 1 fraction rule as Ca_BioAvail.
            If value >= 0.0! And value <= 1.0! Then
                _Mg_BioAvail = value
            Else
                Throw New ApplicationException("Invalid Mg_BioAvail Value")
            End If
        End Set
    End Property

#End Region

#End Region

End Class
