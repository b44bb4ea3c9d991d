Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports System.Array

Partial Public Class clsGIT

    ''' <summary>
    ''' Every member here is a read-only view of a stored field. Callers cannot assign through these
    ''' properties, and no getter recalculates anything, so each read returns whatever was last
    ''' stored. Option Strict Off lets the stored values convert to Single at run time. Single keeps
    ''' about seven significant digits: a Double of 0.123456789 reads back as roughly 0.1234568, so
    ''' compare results with a tolerance, not for exact equality.
    ''' </summary>
    Public ReadOnly Property per_RDP_of_DM() As Single
        Get
            ' Assigning to the property name inside Get sets the value the getter returns when it
            ' reaches End Get. Each read copies the field as it stands at that moment, so two
            ' reads separated by an assignment to _per_RDP_of_DM can return different numbers.
            per_RDP_of_DM = _per_RDP_of_DM
        End Get
    End Property

    Public ReadOnly Property Total_RUP() As Single
        Get
            ' Single widens to Double exactly, so a comparison can fail even when the value looks
            ' right. A stored 0.3 reads back as about 0.300000012, and testing Total_RUP = 0.3
            ' against the Double literal is then False. Compare with Math.Abs(Total_RUP - 0.3) < a
            ' tolerance instead.
            Total_RUP = _Total_RUP
        End Get
    End Property

    Public ReadOnly Property Total_RDP() As Single
        Get
            ' Subtracting two close Single totals leaves few correct digits. Near 1234 a Single
            ' steps by about 0.000122. So the difference between 1234.567 and 1234.561 carries
            ' only one or two reliable digits of its 0.006.
            Total_RDP = _Total_RDP
        End Get
    End Property

    ''' <summary>
    ''' MP_Feed, MP_Bact and MP_Total are three separate fields. Reading MP_Total does not add the
    ''' other two, so any agreement between them holds only if all three are assigned together.
    ''' </summary>
    Public ReadOnly Property MP_Feed() As Single
        Get
            ' The getter does no range or sign check, so a negative value or NaN in _MP_Feed comes
            ' back unchanged. NaN is unequal to every value, itself included, so test it with
            ' Single.IsNaN rather than with =.
            MP_Feed = _MP_Feed
        End Get
    End Property

    Public ReadOnly Property MP_Bact() As Single
        Get
            ' The getter only reads and has no side effect, so calling MP_Feed, MP_Bact and
            ' MP_Total in any order gives the same three numbers. The only order that matters is
            ' when their fields are assigned.
            MP_Bact = _MP_Bact
        End Get
    End Property

    Public ReadOnly Property MP_Total() As Single
        Get
            ' Suppose 400, 600 and 1000 were stored for feed, bacterial and total. If _MP_Feed
            ' later becomes 500 and _MP_Total is not assigned again, MP_Total still reads 1000,
            ' not 1100.
            MP_Total = _MP_Total
        End Get
    End Property

    ''' <summary>
    ''' These fractions are stored, not divided out of MP_Total when read. Changing MP_Feed or
    ''' MP_Bact alone leaves them describing the earlier values.
    ''' </summary>
    Public ReadOnly Property per_MP_Feed() As Single
        Get
            ' Continuing the MP_Total example, suppose the feed share was stored when feed was 400
            ' of 1000. Once feed becomes 500, the new parts would give about 0.4545 (500 / 1100),
            ' but this getter keeps returning the stored value until _per_MP_Feed is assigned.
            per_MP_Feed = _per_MP_Feed
        End Get
    End Property

    Public ReadOnly Property per_MP_Bact() As Single
        Get
            ' No code here checks that the two shares are complementary. Read per_MP_Bact directly
            ' rather than deriving it by subtracting per_MP_Feed from a whole, because the stored
            ' field is what other readers see.
            per_MP_Bact = _per_MP_Bact
        End Get
    End Property

    ''' <summary>
    ''' This overload returns the stored array itself; Array is a reference type and nothing is
    ''' copied here. ReadOnly stops a caller from replacing the array but not from writing its
    ''' elements. Such writes change what every later reader of AA_to_MP sees.
    ''' </summary>
    Public ReadOnly Property AA_to_MP() As Array
        Get
            ' A caller holding the returned Array sees later writes to its elements. It does not
            ' follow a later replacement of the field: if _AA_to_MP is pointed at a new array, the
            ' held reference still reads the old one. Elements read through Array.GetValue come
            ' back as Object, without the Single conversion the indexed overload applies.
            AA_to_MP = _AA_to_MP
        End Get
    End Property

    ''' <summary>
    ''' X must lie within the bounds the array was created with. Outside them the read throws
    ''' IndexOutOfRangeException instead of returning 0, unlike the keyed Hashtable lookups further
    ''' down.
    ''' </summary>
    Public ReadOnly Property AA_to_MP(ByVal X As Integer) As Single
        Get
            ' Under Option Strict Off the element is converted to Single at run time, the same
            ' narrowing as the keyed lookups. For an array created as New Single(19) {}, X may run
            ' from 0 through 19. X = 20 or X = -1 throws.
            AA_to_MP = _AA_to_MP(X)
        End Get
    End Property

    ''' <summary>
    ''' This follows the same rules as AA_to_MP: the whole-array form exposes the live array, and
    ''' the indexed form throws outside its bounds.
    ''' </summary>
    Public ReadOnly Property AA_to_EAA() As Array
        Get
            ' AA_to_MP and AA_to_EAA are separate arrays, and nothing here makes them the same
            ' length. A loop over one should use that array's own GetUpperBound(0), not the bound
            ' of the other.
            AA_to_EAA = _AA_to_EAA
        End Get
    End Property

    Public ReadOnly Property AA_to_EAA(ByVal X As Integer) As Single
        Get
            ' X is an Integer. Under Option Strict Off a Double argument is narrowed with banker's
            ' rounding before the index is used, so 2.5 selects element 2 and 3.5 selects element
            ' 4.
            AA_to_EAA = _AA_to_EAA(X)
        End Get
    End Property

    ''' <summary>
    ''' The String overloads look up one entry by key in a Hashtable. Item returns Nothing for a key
    ''' that is not present, and Nothing converts to 0 here, so a misspelt or unknown key reads as
    ''' zero instead of failing. A Nothing key throws ArgumentNullException. If the table itself is
    ''' Nothing, the read throws NullReferenceException.
    ''' </summary>
    Public ReadOnly Property Ca(ByVal X As String) As Single
        Get
            ' The Hashtable holds Object values, converted at run time. A Double is narrowed to
            ' Single, and a value that cannot be read as a number throws InvalidCastException at
            ' this line.
            Ca = _Ca.Item(X)
        End Get
    End Property

    ''' <summary>
    ''' Matching uses the table's comparer. With the default one, string keys must be equal exactly
    ''' and case-sensitively, so "Corn" and "corn" are two different keys, and looking up the one
    ''' not stored reads as 0.
    ''' </summary>
    Public ReadOnly Property P(ByVal X As String) As Single
        Get
            P = _P.Item(X)
        End Get
    End Property
    ''' <summary>
    ''' Every keyed lookup from here through Molybdenum follows the Ca rules: an absent key gives 0,
    ''' and a Nothing key or a Nothing table throws.
    ''' </summary>
    Public ReadOnly Property Mg(ByVal X As String) As Single
        Get
            ' Item compares keys with Equals, so the key's type matters as well as its text. If an
            ' entry was added under the Integer 1, looking it up with the String "1" finds nothing
            ' and returns 0.
            Mg = _Mg.Item(X)
        End Get
    End Property
    Public ReadOnly Property K(ByVal X As String) As Single
        Get
            ' A String stored as a value is parsed using the current culture's number format. The
            ' same stored text can therefore read as a different number on machines with different
            ' regional settings.
            K = _K.Item(X)
        End Get
    End Property
    Public ReadOnly Property S(ByVal X As String) As Single
        Get
            ' An entry that exists but holds Nothing also reads as 0. ContainsKey returns True for
            ' it, yet the keyed read cannot tell it from an absent key or from a stored zero. Use
            ' the parameterless S() table and inspect the raw value when that matters.
            S = _S.Item(X)
        End Get
    End Property
    Public ReadOnly Property Na(ByVal X As String) As Single
        Get
            ' Every read repeats the hash lookup and the run-time conversion. A loop that needs
            ' the same key many times can read it once into a local, as long as the table is not
            ' changed during the loop.
            Na = _Na.Item(X)
        End Get
    End Property
    Public ReadOnly Property Cl(ByVal X As String) As Single
        Get
            ' A DBNull value, such as one copied straight from a data row, cannot be converted to
            ' Single. It throws InvalidCastException at this line, unlike Nothing, which reads as
            ' 0.
            Cl = _Cl.Item(X)
        End Get
    End Property
    Public ReadOnly Property Fe(ByVal X As String) As Single
        Get
            ' A Decimal value is narrowed to about seven significant digits, so 12.345678901D
            ' reads back as roughly 12.34568.
            Fe = _Fe.Item(X)
        End Get
    End Property
    Public ReadOnly Property Zn(ByVal X As String) As Single
        Get
            ' Whole numbers convert exactly only up to 16777216. An Integer 16777217 stored in the
            ' table reads back as 16777216, because a Single has 24 bits of mantissa.
            Zn = _Zn.Item(X)
        End Get
    End Property
    Public ReadOnly Property Cu(ByVal X As String) As Single
        Get
            Cu = _Cu.Item(X)
        End Get
    End Property
    Public ReadOnly Property Mn(ByVal X As String) As Single
        Get
            Mn = _Mn.Item(X)
        End Get
    End Property
    Public ReadOnly Property Se(ByVal X As String) As Single
        Get
            Se = _Se.Item(X)
        End Get
    End Property
    Public ReadOnly Property Co(ByVal X As String) As Single
        Get
            Co = _Co.Item(X)
        End Get
    End Property
    Public ReadOnly Property I(ByVal X As String) As Single
        Get
            I = _I.Item(X)
        End Get
    End Property
    Public ReadOnly Property VitA(ByVal X As String) As Single
        Get
            ' The stored value is returned without scaling. A large whole number loses its low
            ' digits here: 123456789 reads as 123456792, because Singles near that size step by 8.
            VitA = _VitA.Item(X)
        End Get
    End Property
    Public ReadOnly Property VitD(ByVal X As String) As Single
        Get
            VitD = _VitD.Item(X)
        End Get
    End Property
    Public ReadOnly Property VitE(ByVal X As String) As Single
        Get
            VitE = _VitE.Item(X)
        End Get
    End Property
    ''' <summary>
    ''' Each additive has its own table, and a key present in one need not exist in another. Because
    ''' an absent key reads as 0, a sum across tables cannot tell "not listed" from "listed as
    ''' zero"; use the parameterless overloads with ContainsKey when that difference matters.
    ''' </summary>
    Public ReadOnly Property Monensin(ByVal X As String) As Single
        Get
            ' To combine additives for one key, loop over one table's keys and read the others
            ' with the keyed form, for example Lasalocid(key). Every table that lacks the key adds
            ' 0 to the sum and raises no error.
            Monensin = _Monensin.Item(X)
        End Get
    End Property
    Public ReadOnly Property Lasalocid(ByVal X As String) As Single
        Get
            Lasalocid = _Lasalocid.Item(X)
        End Get
    End Property
    Public ReadOnly Property Decoquinate(ByVal X As String) As Single
        Get
            Decoquinate = _Decoquinate.Item(X)
        End Get
    End Property
    Public ReadOnly Property Yeast(ByVal X As String) As Single
        Get
            Yeast = _Yeast.Item(X)
        End Get
    End Property
    Public ReadOnly Property Beta_Agonist(ByVal X As String) As Single
        Get
            Beta_Agonist = _Beta_Agonist.Item(X)
        End Get
    End Property
    Public ReadOnly Property Virginiamycin(ByVal X As String) As Single
        Get
            Virginiamycin = _Virginiamycin.Item(X)
        End Get
    End Property
    Public ReadOnly Property Aureomycin(ByVal X As String) As Single
        Get
            Aureomycin = _Aureomycin.Item(X)
        End Get
    End Property
    Public ReadOnly Property Chlortetracycline(ByVal X As String) As Single
        Get
            Chlortetracycline = _Chlortetracycline.Item(X)
        End Get
    End Property
    Public ReadOnly Property Oxytetracycline(ByVal X As String) As Single
        Get
            Oxytetracycline = _Oxytetracycline.Item(X)
        End Get
    End Property
    Public ReadOnly Property Salinomycin(ByVal X As String) As Single
        Get
            Salinomycin = _Salinomycin.Item(X)
        End Get
    End Property
    Public ReadOnly Property Zinc_Bacitracin(ByVal X As String) As Single
        Get
            Zinc_Bacitracin = _Zinc_Bacitracin.Item(X)
        End Get
    End Property
    Public ReadOnly Property Enzymes(ByVal X As String) As Single
        Get
            Enzymes = _Enzymes.Item(X)
        End Get
    End Property

    Public ReadOnly Property Toxin_Binders(ByVal X As String) As Single
        Get
            ' A Char stored as a value has no numeric conversion in Visual Basic, so it throws
            ' InvalidCastException here rather than giving its character code.
            Toxin_Binders = _Toxin_Binders.Item(X)
        End Get
    End Property
    Public ReadOnly Property Flavor(ByVal X As String) As Single
        Get
            Flavor = _Flavor.Item(X)
        End Get
    End Property
    Public ReadOnly Property Amprolium(ByVal X As String) As Single
        Get
            Amprolium = _Amprolium.Item(X)
        End Get
    End Property
    Public ReadOnly Property Bambermycin(ByVal X As String) As Single
        Get
            Bambermycin = _Bambermycin.Item(X)
        End Get
    End Property
    Public ReadOnly Property Fenbendazole(ByVal X As String) As Single
        Get
            Fenbendazole = _Fenbendazole.Item(X)
        End Get
    End Property
    Public ReadOnly Property MGA(ByVal X As String) As Single
        Get
            ' A Boolean value converts by Visual Basic rules, so True reads as -1 and False as 0.
            MGA = _MGA.Item(X)
        End Get
    End Property
    Public ReadOnly Property Neomycin_Base(ByVal X As String) As Single
        Get
            Neomycin_Base = _Neomycin_Base.Item(X)
        End Get
    End Property
    Public ReadOnly Property Rabon(ByVal X As String) As Single
        Get
            Rabon = _Rabon.Item(X)
        End Get
    End Property
    Public ReadOnly Property Rumatel(ByVal X As String) As Single
        Get
            Rumatel = _Rumatel.Item(X)
        End Get
    End Property
    Public ReadOnly Property Tylosin(ByVal X As String) As Single
        Get
            Tylosin = _Tylosin.Item(X)
        End Get
    End Property
    Public ReadOnly Property Tilmicosin(ByVal X As String) As Single
        Get
            Tilmicosin = _Tilmicosin.Item(X)
        End Get
    End Property
    Public ReadOnly Property EDDI(ByVal X As String) As Single
        Get
            EDDI = _EDDI.Item(X)
        End Get
    End Property
    Public ReadOnly Property Altosid(ByVal X As String) As Single
        Get
            Altosid = _Altosid.Item(X)
        End Get
    End Property
    Public ReadOnly Property Clarifly(ByVal X As String) As Single
        Get
            Clarifly = _Clarifly.Item(X)
        End Get
    End Property
    Public ReadOnly Property Zilpaterol(ByVal X As String) As Single
        Get
            Zilpaterol = _Zilpaterol.Item(X)
        End Get
    End Property
    Public ReadOnly Property Niacin(ByVal X As String) As Single
        Get
            Niacin = _Niacin.Item(X)
        End Get
    End Property
    Public ReadOnly Property Biotin(ByVal X As String) As Single
        Get
            Biotin = _Biotin.Item(X)
        End Get
    End Property
    Public ReadOnly Property Choline(ByVal X As String) As Single
        Get
            Choline = _Choline.Item(X)
        End Get
    End Property
    Public ReadOnly Property Chromium(ByVal X As String) As Single
        Get
            Chromium = _Chromium.Item(X)
        End Get
    End Property
    Public ReadOnly Property Org_Chromium(ByVal X As String) As Single
        Get
            Org_Chromium = _Org_Chromium.Item(X)
        End Get
    End Property
    Public ReadOnly Property Org_Zinc(ByVal X As String) As Single
        Get
            Org_Zinc = _Org_Zinc.Item(X)
        End Get
    End Property
    Public ReadOnly Property Org_Copper(ByVal X As String) As Single
        Get
            Org_Copper = _Org_Copper.Item(X)
        End Get
    End Property
    Public ReadOnly Property Org_Manganese(ByVal X As String) As Single
        Get
            Org_Manganese = _Org_Manganese.Item(X)
        End Get
    End Property
    Public ReadOnly Property Org_Selenium(ByVal X As String) As Single
        Get
            Org_Selenium = _Org_Selenium.Item(X)
        End Get
    End Property
    Public ReadOnly Property Org_Cobalt(ByVal X As String) As Single
        Get
            Org_Cobalt = _Org_Cobalt.Item(X)
        End Get
    End Property
    Public ReadOnly Property Salt(ByVal X As String) As Single
        Get
            Salt = _Salt.Item(X)
        End Get
    End Property
    Public ReadOnly Property Organic_Fe(ByVal X As String) As Single
        Get
            Organic_Fe = _Organic_Fe.Item(X)
        End Get
    End Property
    Public ReadOnly Property Carotene(ByVal X As String) As Single
        Get
            Carotene = _Carotene.Item(X)
        End Get
    End Property
    Public ReadOnly Property Beta_Carotene(ByVal X As String) As Single
        Get
            Beta_Carotene = _Beta_Carotene.Item(X)
        End Get
    End Property
    Public ReadOnly Property Thiamine(ByVal X As String) As Single
        Get
            Thiamine = _Thiamine.Item(X)
        End Get
    End Property
    Public ReadOnly Property Natural_Vit_E(ByVal X As String) As Single
        Get
            Natural_Vit_E = _Natural_Vit_E.Item(X)
        End Get
    End Property
    Public ReadOnly Property Molybdenum(ByVal X As String) As Single
        Get
            ' The lookup does no trimming or normalising. A key stored as "Mo " with a trailing
            ' space does not match "Mo", and the read returns 0.
            Molybdenum = _Molybdenum.Item(X)
        End Get
    End Property
    ''' <summary>
    ''' The parameterless overloads return the stored Hashtable itself, not a copy. Use them to
    ''' enumerate keys or to call ContainsKey, the only way to tell a missing entry from a stored 0.
    ''' Any Add, Remove or assignment through the returned table changes what the keyed overloads
    ''' return afterwards. Hashtable enumeration order is not defined, so do not rely on keys coming
    ''' back in insertion order.
    ''' </summary>
    Public ReadOnly Property Ca() As Hashtable
        Get
            ' Ca() returns the table itself. Ca()("x") therefore indexes the table directly and
            ' yields the raw Object with no Single conversion, whereas Ca("x") picks the String
            ' overload and converts.
            Ca = _Ca
        End Get
    End Property
    Public ReadOnly Property P() As Hashtable
        Get
            ' If any code adds or removes an entry while a caller is enumerating this table, the
            ' enumerator throws InvalidOperationException on its next step. Finish the
            ' enumeration, or copy the keys first, before changing the table.
            P = _P
        End Get
    End Property
    Public ReadOnly Property Mg() As Hashtable
        Get
            ' A held table reference follows later edits to that table. It does not follow a
            ' replacement of _Mg by a different Hashtable, after which the held reference keeps
            ' reading the old entries.
            Mg = _Mg
        End Get
    End Property
    Public ReadOnly Property K() As Hashtable
        Get
            K = _K
        End Get
    End Property
    Public ReadOnly Property S() As Hashtable
        Get
            S = _S
        End Get
    End Property
    Public ReadOnly Property Na() As Hashtable
        Get
            Na = _Na
        End Get
    End Property
    Public ReadOnly Property Cl() As Hashtable
        Get
            Cl = _Cl
        End Get
    End Property
    Public ReadOnly Property Fe() As Hashtable
        Get
            Fe = _Fe
        End Get
    End Property
    Public ReadOnly Property Zn() As Hashtable
        Get
            Zn = _Zn
        End Get
    End Property
    Public ReadOnly Property Cu() As Hashtable
        Get
            Cu = _Cu
        End Get
    End Property
    Public ReadOnly Property Mn() As Hashtable
        Get
            Mn = _Mn
        End Get
    End Property
    Public ReadOnly Property Se() As Hashtable
        Get
            Se = _Se
        End Get
    End Property
    Public ReadOnly Property Co() As Hashtable
        Get
            Co = _Co
        End Get
    End Property
    Public ReadOnly Property I() As Hashtable
        Get
            I = _I
        End Get
    End Property
    Public ReadOnly Property VitA() As Hashtable
        Get
            VitA = _VitA
        End Get
    End Property
    Public ReadOnly Property VitD() As Hashtable
        Get
            VitD = _VitD
        End Get
    End Property
    Public ReadOnly Property VitE() As Hashtable
        Get
            VitE = _VitE
        End Get
    End Property
    Public ReadOnly Property Monensin() As Hashtable
        Get
            ' For Each entry As DictionaryEntry In Monensin() yields key and value pairs. The
            ' values are the raw stored Objects, so any conversion to Single is the caller's, with
            ' the same rules as the keyed overload.
            Monensin = _Monensin
        End Get
    End Property
    Public ReadOnly Property Lasalocid() As Hashtable
        Get
            Lasalocid = _Lasalocid
        End Get
    End Property
    Public ReadOnly Property Decoquinate() As Hashtable
        Get
            Decoquinate = _Decoquinate
        End Get
    End Property
    Public ReadOnly Property Yeast() As Hashtable
        Get
            Yeast = _Yeast
        End Get
    End Property
    Public ReadOnly Property Beta_Agonist() As Hashtable
        Get
            Beta_Agonist = _Beta_Agonist
        End Get
    End Property
    Public ReadOnly Property Virginiamycin() As Hashtable
        Get
            Virginiamycin = _Virginiamycin
        End Get
    End Property
    Public ReadOnly Property Aureomycin() As Hashtable
        Get
            Aureomycin = _Aureomycin
        End Get
    End Property
    Public ReadOnly Property Chlortetracycline() As Hashtable
        Get
            Chlortetracycline = _Chlortetracycline
        End Get
    End Property
    Public ReadOnly Property Oxytetracycline() As Hashtable
        Get
            Oxytetracycline = _Oxytetracycline
        End Get
    End Property
    Public ReadOnly Property Salinomycin() As Hashtable
        Get
            Salinomycin = _Salinomycin
        End Get
    End Property
    Public ReadOnly Property Zinc_Bacitracin() As Hashtable
        Get
            Zinc_Bacitracin = _Zinc_Bacitracin
        End Get
    End Property
    Public ReadOnly Property Enzymes() As Hashtable
        Get
            Enzymes = _Enzymes
        End Get
    End Property

    Public ReadOnly Property Toxin_Binders() As Hashtable
        Get
            Toxin_Binders = _Toxin_Binders
        End Get
    End Property
    Public ReadOnly Property Flavor() As Hashtable
        Get
            Flavor = _Flavor
        End Get
    End Property
    Public ReadOnly Property Amprolium() As Hashtable
        Get
            Amprolium = _Amprolium
        End Get
    End Property
    Public ReadOnly Property Bambermycin() As Hashtable
        Get
            Bambermycin = _Bambermycin
        End Get
    End Property
    Public ReadOnly Property Fenbendazole() As Hashtable
        Get
            Fenbendazole = _Fenbendazole
        End Get
    End Property
    Public ReadOnly Property MGA() As Hashtable
        Get
            MGA = _MGA
        End Get
    End Property
    Public ReadOnly Property Neomycin_Base() As Hashtable
        Get
            Neomycin_Base = _Neomycin_Base
        End Get
    End Property
    Public ReadOnly Property Rabon() As Hashtable
        Get
            Rabon = _Rabon
        End Get
    End Property
    Public ReadOnly Property Rumatel() As Hashtable
        Get
            Rumatel = _Rumatel
        End Get
    End Property
    Public ReadOnly Property Tylosin() As Hashtable
        Get
            Tylosin = _Tylosin
        End Get
    End Property
    Public ReadOnly Property Tilmicosin() As Hashtable
        Get
            Tilmicosin = _Tilmicosin
        End Get
    End Property
    Public ReadOnly Property EDDI() As Hashtable
        Get
            EDDI = _EDDI
        End Get
    End Property
    Public ReadOnly Property Altosid() As Hashtable
        Get
            Altosid = _Altosid
        End Get
    End Property
    Public ReadOnly Property Clarifly() As Hashtable
        Get
            Clarifly = _Clarifly
        End Get
    End Property
    Public ReadOnly Property Zilpaterol() As Hashtable
        Get
            Zilpaterol = _Zilpaterol
        End Get
    End Property
    Public ReadOnly Property Niacin() As Hashtable
        Get
            Niacin = _Niacin
        End Get
    End Property
    Public ReadOnly Property Biotin() As Hashtable
        Get
            Biotin = _Biotin
        End Get
    End Property
    Public ReadOnly Property Choline() As Hashtable
        Get
            Choline = _Choline
        End Get
    End Property
    Public ReadOnly Property Chromium() As Hashtable
        Get
            Chromium = _Chromium
        End Get
    End Property
    Public ReadOnly Property Org_Chromium() As Hashtable
        Get
            Org_Chromium = _Org_Chromium
        End Get
    End Property
    Public ReadOnly Property Org_Zinc() As Hashtable
        Get
            Org_Zinc = _Org_Zinc
        End Get
    End Property
    Public ReadOnly Property Org_Copper() As Hashtable
        Get
            Org_Copper = _Org_Copper
        End Get
    End Property
    Public ReadOnly Property Org_Manganese() As Hashtable
        Get
            Org_Manganese = _Org_Manganese
        End Get
    End Property
    Public ReadOnly Property Org_Selenium() As Hashtable
        Get
            Org_Selenium = _Org_Selenium
        End Get
    End Property
    Public ReadOnly Property Org_Cobalt() As Hashtable
        Get
            Org_Cobalt = _Org_Cobalt
        End Get
    End Property
    Public ReadOnly Property Salt() As Hashtable
        Get
            Salt = _Salt
        End Get
    End Property
    Public ReadOnly Property Organic_Fe() As Hashtable
        Get
            Organic_Fe = _Organic_Fe
        End Get
    End Property
    Public ReadOnly Property Carotene() As Hashtable
        Get
            Carotene = _Carotene
        End Get
    End Property
    Public ReadOnly Property Beta_Carotene() As Hashtable
        Get
            Beta_Carotene = _Beta_Carotene
        End Get
    End Property
    Public ReadOnly Property Thiamine() As Hashtable
        Get
            Thiamine = _Thiamine
        End Get
    End Property
    Public ReadOnly Property Natural_Vit_E() As Hashtable
        Get
            Natural_Vit_E = _Natural_Vit_E
        End Get
    End Property
    Public ReadOnly Property Molybdenum() As Hashtable
        Get
            ' Count on the returned table tells an empty table apart from one that merely lacks a
            ' key. Molybdenum(X) returns 0 in both cases.
            Molybdenum = _Molybdenum
        End Get
    End Property
    ''' <summary>
    ''' Free and total water intake are separate stored values; neither getter derives one from the
    ''' other.
    ''' </summary>
    Public ReadOnly Property Predicted_Free_Water_Intake() As Single
        Get
            ' With Single division, a ratio built from these values does not throw on a zero
            ' divisor. For example, 5 / 0 gives PositiveInfinity and 0 / 0 gives NaN, so guard
            ' Total_Water_Intake before dividing by it.
            Predicted_Free_Water_Intake = _Predicted_Free_Water_Intake
        End Get
    End Property

    Public ReadOnly Property Total_Water_Intake() As Single
        Get
            Total_Water_Intake = _Total_Water_Intake
        End Get
    End Property

    ''' <summary>
    ''' The WaterSource values are single numbers with no key, unlike the keyed mineral tables
    ''' above. The _Avail variants starting at WaterSource_Cl_Avail are separate fields, not
    ''' computed from these when read.
    ''' </summary>
    Public ReadOnly Property WaterSource_Cl() As Single
        Get
            ' This getter takes no key, so there is no lookup that can miss. The same number is
            ' returned to every caller until _WaterSource_Cl is assigned again.
            WaterSource_Cl = _WaterSource_Cl
        End Get
    End Property

    Public ReadOnly Property WaterSource_S() As Single
        Get
            WaterSource_S = _WaterSource_S
        End Get
    End Property

    Public ReadOnly Property WaterSource_Ca() As Single
        Get
            WaterSource_Ca = _WaterSource_Ca
        End Get
    End Property

    Public ReadOnly Property WaterSource_Mg() As Single
        Get
            WaterSource_Mg = _WaterSource_Mg
        End Get
    End Property

    Public ReadOnly Property WaterSource_Na() As Single
        Get
            WaterSource_Na = _WaterSource_Na
        End Get
    End Property

    Public ReadOnly Property WaterSource_K() As Single
        Get
            WaterSource_K = _WaterSource_K
        End Get
    End Property

    Public ReadOnly Property WaterSource_Fe() As Single
        Get
            WaterSource_Fe = _WaterSource_Fe
        End Get
    End Property

    Public ReadOnly Property WaterSource_Zn() As Single
        Get
            WaterSource_Zn = _WaterSource_Zn
        End Get
    End Property

    Public ReadOnly Property WaterSource_Cu() As Single
        Get
            WaterSource_Cu = _WaterSource_Cu
        End Get
    End Property

    Public ReadOnly Property WaterSource_Mn() As Single
        Get
            WaterSource_Mn = _WaterSource_Mn
        End Get
    End Property

    Public ReadOnly Property WaterSource_Mo() As Single
        Get
            WaterSource_Mo = _WaterSource_Mo
        End Get
    End Property

    Public ReadOnly Property WaterSource_Cl_Avail() As Single
        Get
            WaterSource_Cl_Avail = _WaterSource_Cl_Avail
        End Get
    End Property

    ''' <summary>
    ''' The plain and _Avail values for an element are read independently. A caller that needs both
    ''' should read both, not compute one from the other.
    ''' </summary>
    Public ReadOnly Property WaterSource_S_Avail() As Single
        Get
            WaterSource_S_Avail = _WaterSource_S_Avail
        End Get
    End Property

    Public ReadOnly Property WaterSource_Ca_Avail() As Single
        Get
            WaterSource_Ca_Avail = _WaterSource_Ca_Avail
        End Get
    End Property

    Public ReadOnly Property WaterSource_Mg_Avail() As Single
        Get
            WaterSource_Mg_Avail = _WaterSource_Mg_Avail
        End Get
    End Property

    Public ReadOnly Property WaterSource_Na_Avail() As Single
        Get
            WaterSource_Na_Avail = _WaterSource_Na_Avail
        End Get
    End Property

    Public ReadOnly Property WaterSource_K_Avail() As Single
        Get
            WaterSource_K_Avail = _WaterSource_K_Avail
        End Get
    End Property

    Public ReadOnly Property WaterSource_Fe_Avail() As Single
        Get
            WaterSource_Fe_Avail = _WaterSource_Fe_Avail
        End Get
    End Property

    Public ReadOnly Property WaterSource_Zn_Avail() As Single
        Get
            WaterSource_Zn_Avail = _WaterSource_Zn_Avail
        End Get
    End Property

    Public ReadOnly Property WaterSource_Cu_Avail() As Single
        Get
            WaterSource_Cu_Avail = _WaterSource_Cu_Avail
        End Get
    End Property

    Public ReadOnly Property WaterSource_Mn_Avail() As Single
        Get
            WaterSource_Mn_Avail = _WaterSource_Mn_Avail
        End Get
    End Property

    Public ReadOnly Property WaterSource_Mo_Avail() As Single
        Get
            ' WaterSource_Mo and WaterSource_Mo_Avail have no keyed or Hashtable counterpart in
            ' the water group, so molybdenum from water is reached only through these two scalars.
            WaterSource_Mo_Avail = _WaterSource_Mo_Avail
        End Get
    End Property

    ''' <summary>
    ''' Diet_Total, _Added and _Total from Ca_Total onward are three stored sets per nutrient. No
    ''' getter here adds or compares them, so they agree only as far as the assignments that fill
    ''' them keep them in step.
    ''' </summary>
    Public ReadOnly Property Ca_Diet_Total() As Single
        Get
            ' Summing many small Single amounts onto a large running total can drop them entirely.
            ' 16777216 + 1 stays 16777216 in Single arithmetic, so rebuild totals in Double when
            ' precision matters.
            Ca_Diet_Total = _Ca_Diet_Total
        End Get
    End Property

    Public ReadOnly Property P_Diet_Total() As Single
        Get
            P_Diet_Total = _P_Diet_Total
        End Get
    End Property

    Public ReadOnly Property Mg_Diet_Total() As Single
        Get
            Mg_Diet_Total = _Mg_Diet_Total
        End Get
    End Property

    Public ReadOnly Property K_Diet_Total() As Single
        Get
            K_Diet_Total = _K_Diet_Total
        End Get
    End Property

    Public ReadOnly Property S_Diet_Total() As Single
        Get
            S_Diet_Total = _S_Diet_Total
        End Get
    End Property

    Public ReadOnly Property Na_Diet_Total() As Single
        Get
            Na_Diet_Total = _Na_Diet_Total
        End Get
    End Property

    Public ReadOnly Property Cl_Diet_Total() As Single
        Get
            Cl_Diet_Total = _Cl_Diet_Total
        End Get
    End Property

    Public ReadOnly Property Fe_Diet_Total() As Single
        Get
            Fe_Diet_Total = _Fe_Diet_Total
        End Get
    End Property

    Public ReadOnly Property Zn_Diet_Total() As Single
        Get
            Zn_Diet_Total = _Zn_Diet_Total
        End Get
    End Property

    Public ReadOnly Property Cu_Diet_Total() As Single
        Get
            Cu_Diet_Total = _Cu_Diet_Total
        End Get
    End Property

    Public ReadOnly Property Mn_Diet_Total() As Single
        Get
            Mn_Diet_Total = _Mn_Diet_Total
        End Get
    End Property

    Public ReadOnly Property Se_Diet_Total() As Single
        Get
            Se_Diet_Total = _Se_Diet_Total
        End Get
    End Property

    Public ReadOnly Property Co_Diet_Total() As Single
        Get
            Co_Diet_Total = _Co_Diet_Total
        End Get
    End Property

    Public ReadOnly Property I_Diet_Total() As Single
        Get
            I_Diet_Total = _I_Diet_Total
        End Get
    End Property

    Public ReadOnly Property VitA_Diet_Total() As Single
        Get
            VitA_Diet_Total = _VitA_Diet_Total
        End Get
    End Property

    Public ReadOnly Property VitD_Diet_Total() As Single
        Get
            VitD_Diet_Total = _VitD_Diet_Total
        End Get
    End Property

    Public ReadOnly Property VitE_Diet_Total() As Single
        Get
            VitE_Diet_Total = _VitE_Diet_Total
        End Get
    End Property

    Public ReadOnly Property Ca_Added() As Single
        Get
            ' Reading Ca_Added changes neither Ca_Diet_Total nor Ca_Total, and reading those does
            ' not change it.
            Ca_Added = _Ca_Added
        End Get
    End Property

    Public ReadOnly Property P_Added() As Single
        Get
            P_Added = _P_Added
        End Get
    End Property

    Public ReadOnly Property Mg_Added() As Single
        Get
            Mg_Added = _Mg_Added
        End Get
    End Property

    Public ReadOnly Property K_Added() As Single
        Get
            K_Added = _K_Added
        End Get
    End Property

    Public ReadOnly Property S_Added() As Single
        Get
            S_Added = _S_Added
        End Get
    End Property

    Public ReadOnly Property Na_Added() As Single
        Get
            Na_Added = _Na_Added
        End Get
    End Property

    Public ReadOnly Property Cl_Added() As Single
        Get
            Cl_Added = _Cl_Added
        End Get
    End Property

    Public ReadOnly Property Fe_Added() As Single
        Get
            Fe_Added = _Fe_Added
        End Get
    End Property

    Public ReadOnly Property Zn_Added() As Single
        Get
            Zn_Added = _Zn_Added
        End Get
    End Property

    Public ReadOnly Property Cu_Added() As Single
        Get
            Cu_Added = _Cu_Added
        End Get
    End Property

    Public ReadOnly Property Mn_Added() As Single
        Get
            Mn_Added = _Mn_Added
        End Get
    End Property

    Public ReadOnly Property Se_Added() As Single
        Get
            Se_Added = _Se_Added
        End Get
    End Property

    Public ReadOnly Property Co_Added() As Single
        Get
            Co_Added = _Co_Added
        End Get
    End Property

    Public ReadOnly Property I_Added() As Single
        Get
            I_Added = _I_Added
        End Get
    End Property

    Public ReadOnly Property VitA_Added() As Single
        Get
            VitA_Added = _VitA_Added
        End Get
    End Property

    Public ReadOnly Property VitD_Added() As Single
        Get
            VitD_Added = _VitD_Added
        End Get
    End Property

    Public ReadOnly Property VitE_Added() As Single
        Get
            VitE_Added = _VitE_Added
        End Get
    End Property

    Public ReadOnly Property Ca_Total() As Single
        Get
            ' Suppose 50 and 20 were stored as diet and added amounts. Ca_Total returns whatever
            ' was assigned to _Ca_Total, which equals 70 only if the assigning code stored that
            ' sum.
            Ca_Total = _Ca_Total
        End Get
    End Property

    Public ReadOnly Property P_Total() As Single
        Get
            P_Total = _P_Total
        End Get
    End Property

    Public ReadOnly Property Mg_Total() As Single
        Get
            Mg_Total = _Mg_Total
        End Get
    End Property

    Public ReadOnly Property K_Total() As Single
        Get
            K_Total = _K_Total
        End Get
    End Property

    Public ReadOnly Property S_Total() As Single
        Get
            S_Total = _S_Total
        End Get
    End Property

    Public ReadOnly Property Na_Total() As Single
        Get
            Na_Total = _Na_Total
        End Get
    End Property

    Public ReadOnly Property Cl_Total() As Single
        Get
            Cl_Total = _Cl_Total
        End Get
    End Property

    Public ReadOnly Property Fe_Total() As Single
        Get
            Fe_Total = _Fe_Total
        End Get
    End Property

    Public ReadOnly Property Zn_Total() As Single
        Get
            Zn_Total = _Zn_Total
        End Get
    End Property

    Public ReadOnly Property Cu_Total() As Single
        Get
            Cu_Total = _Cu_Total
        End Get
    End Property

    Public ReadOnly Property Mn_Total() As Single
        Get
            Mn_Total = _Mn_Total
        End Get
    End Property

    Public ReadOnly Property Se_Total() As Single
        Get
            Se_Total = _Se_Total
        End Get
    End Property

    Public ReadOnly Property Co_Total() As Single
        Get
            Co_Total = _Co_Total
        End Get
    End Property

    Public ReadOnly Property I_Total() As Single
        Get
            I_Total = _I_Total
        End Get
    End Property

    Public ReadOnly Property VitA_Total() As Single
        Get
            ' Vitamin totals can be large whole numbers, so Single rounding shows up in their last
            ' digits. A stored 123456789 reads back as 123456792.
            VitA_Total = _VitA_Total
        End Get
    End Property

    Public ReadOnly Property VitD_Total() As Single
        Get
            VitD_Total = _VitD_Total
        End Get
    End Property

    Public ReadOnly Property VitE_Total() As Single
        Get
            VitE_Total = _VitE_Total
        End Get
    End Property

    ''' <summary>
    ''' The per_, ppm_, KIU_kg_ and IU_kg_ figures are stored as well. They are not recomputed from
    ''' the matching _Total amounts when read, so a change to an amount does not show up here until
    ''' these fields are assigned again.
    ''' </summary>
    Public ReadOnly Property per_Ca_Total() As Single
        Get
            ' The getter applies no scaling. Whether a stored 0.5 means one half or half of one
            ' percent is fixed by the assignment, not here.
            per_Ca_Total = _per_Ca_Total
        End Get
    End Property

    Public ReadOnly Property per_P_Total() As Single
        Get
            per_P_Total = _per_P_Total
        End Get
    End Property

    Public ReadOnly Property per_Mg_Total() As Single
        Get
            per_Mg_Total = _per_Mg_Total
        End Get
    End Property

    Public ReadOnly Property per_K_Total() As Single
        Get
            per_K_Total = _per_K_Total
        End Get
    End Property

    Public ReadOnly Property per_S_Total() As Single
        Get
            per_S_Total = _per_S_Total
        End Get
    End Property

    Public ReadOnly Property per_Na_Total() As Single
        Get
            per_Na_Total = _per_Na_Total
        End Get
    End Property

    Public ReadOnly Property per_Cl_Total() As Single
        Get
            per_Cl_Total = _per_Cl_Total
        End Get
    End Property

    Public ReadOnly Property ppm_Fe_Total() As Single
        Get
            ppm_Fe_Total = _ppm_Fe_Total
        End Get
    End Property

    Public ReadOnly Property ppm_Zn_Total() As Single
        Get
            ppm_Zn_Total = _ppm_Zn_Total
        End Get
    End Property

    Public ReadOnly Property ppm_Cu_Total() As Single
        Get
            ppm_Cu_Total = _ppm_Cu_Total
        End Get
    End Property

    Public ReadOnly Property ppm_Mn_Total() As Single
        Get
            ppm_Mn_Total = _ppm_Mn_Total
        End Get
    End Property

    Public ReadOnly Property ppm_Se_Total() As Single
        Get
            ppm_Se_Total = _ppm_Se_Total
        End Get
    End Property

    Public ReadOnly Property ppm_Co_Total() As Single
        Get
            ppm_Co_Total = _ppm_Co_Total
        End Get
    End Property

    Public ReadOnly Property ppm_I_Total() As Single
        Get
            ppm_I_Total = _ppm_I_Total
        End Get
    End Property

    Public ReadOnly Property KIU_kg_VitA_Total() As Single
        Get
            ' The getters do no conversion between the KIU_kg_ and IU_kg_ figures. Any difference
            ' in scale between them is whatever the assigning code used, so do not compare them
            ' directly without knowing it.
            KIU_kg_VitA_Total = _KIU_kg_VitA_Total
        End Get
    End Property

    Public ReadOnly Property KIU_kg_VitD_Total() As Single
        Get
            KIU_kg_VitD_Total = _KIU_kg_VitD_Total
        End Get
    End Property

    ''' <summary>
    ''' IU_kg_VitE_Total is read from its own field, unrelated at read time to VitE_Total and
    ''' VitE_Avail.
    ''' </summary>
    Public ReadOnly Property IU_kg_VitE_Total() As Single
        Get
            IU_kg_VitE_Total = _IU_kg_VitE_Total
        End Get
    End Property

    ''' <summary>
    ''' The _Avail lookups use the default-property form _Ca_Avail(X); on a Hashtable this is the
    ''' same as Item(X). The same rules apply: an unknown key reads as 0, and a Nothing key throws.
    ''' </summary>
    Public ReadOnly Property Ca_Avail(ByVal X As String) As Single
        Get
            ' Hashtable accepts any non-Nothing key, so X = "" is looked up like any other string
            ' and reads 0 if absent. Only X = Nothing throws.
            Ca_Avail = _Ca_Avail(X)
        End Get
    End Property

    Public ReadOnly Property P_Avail(ByVal X As String) As Single
        Get
            ' Each _Avail table is independent of the matching base table. A key present in P may
            ' be absent from P_Avail, and P_Avail then returns 0 for it.
            P_Avail = _P_Avail(X)
        End Get
    End Property

    Public ReadOnly Property Mg_Avail(ByVal X As String) As Single
        Get
            Mg_Avail = _Mg_Avail(X)
        End Get
    End Property

    Public ReadOnly Property K_Avail(ByVal X As String) As Single
        Get
            K_Avail = _K_Avail(X)
        End Get
    End Property

    Public ReadOnly Property S_Avail(ByVal X As String) As Single
        Get
            S_Avail = _S_Avail(X)
        End Get
    End Property

    Public ReadOnly Property Na_Avail(ByVal X As String) As Single
        Get
            Na_Avail = _Na_Avail(X)
        End Get
    End Property

    Public ReadOnly Property Cl_Avail(ByVal X As String) As Single
        Get
            Cl_Avail = _Cl_Avail(X)
        End Get
    End Property

    Public ReadOnly Property Fe_Avail(ByVal X As String) As Single
        Get
            Fe_Avail = _Fe_Avail(X)
        End Get
    End Property

    Public ReadOnly Property Zn_Avail(ByVal X As String) As Single
        Get
            Zn_Avail = _Zn_Avail(X)
        End Get
    End Property

    Public ReadOnly Property Cu_Avail(ByVal X As String) As Single
        Get
            Cu_Avail = _Cu_Avail(X)
        End Get
    End Property

    Public ReadOnly Property Mn_Avail(ByVal X As String) As Single
        Get
            Mn_Avail = _Mn_Avail(X)
        End Get
    End Property

    Public ReadOnly Property Se_Avail(ByVal X As String) As Single
        Get
            Se_Avail = _Se_Avail(X)
        End Get
    End Property

    Public ReadOnly Property Co_Avail(ByVal X As String) As Single
        Get
            Co_Avail = _Co_Avail(X)
        End Get
    End Property

    Public ReadOnly Property I_Avail(ByVal X As String) As Single
        Get
            ' Because I_Avail has no whole-table overload, a caller cannot tell a missing key from
            ' a stored 0 here. A 0 result means "absent, Nothing or zero".
            I_Avail = _I_Avail(X)
        End Get
    End Property

    Public ReadOnly Property VitA_Avail(ByVal X As String) As Single
        Get
            VitA_Avail = _VitA_Avail(X)
        End Get
    End Property

    Public ReadOnly Property VitD_Avail(ByVal X As String) As Single
        Get
            VitD_Avail = _VitD_Avail(X)
        End Get
    End Property

    Public ReadOnly Property VitE_Avail(ByVal X As String) As Single
        Get
            ' The same conversion rules as the keyed tables apply here. A String value is parsed
            ' by the current culture, a DBNull or Char throws InvalidCastException, and True reads
            ' as -1.
            VitE_Avail = _VitE_Avail(X)
        End Get
    End Property

    ''' <summary>
    ''' Only calcium availability has a whole-table overload. For the other _Avail tables a caller
    ''' can read one key at a time but cannot list keys or tell a missing key from a stored 0. This
    ''' overload returns the live table, so edits through it change what Ca_Avail(X) returns.
    ''' </summary>
    Public ReadOnly Property Ca_Avail() As Hashtable
        Get
            ' For a snapshot that later edits will not affect, copy the returned table with
            ' CType(Ca_Avail().Clone(), Hashtable). Clone is shallow: the keys and values are
            ' shared, but adds and removes on either table do not reach the other.
            Ca_Avail = _Ca_Avail
        End Get
    End Property

End Class
