' Exposes, as read-only properties of clsGIT, the results of the intake, digestibility, energy and
' protein calculations that the rest of the class stores in private fields. Per-feed results live
' in Hashtables keyed by a feed string. Every such table can be read whole through a parameterless
' property, and many can also be read one entry at a time through an overload that takes the key.
' In the Feed Intake region that overload converts the entry to Single; in the Digestibility and
' Protein regions it returns the raw Object. Whole-diet results are Single fields returned exactly
' as stored. No getter here computes, refreshes or writes anything, so a value is only as current
' as the last calculation that filled its field, and the caller must run those calculations before
' reading.
Option Explicit On
Option Strict On

Partial Public Class clsGIT

#Region "Properties"

#Region "Feed Intake"

    ''' <summary>
    ''' Looks up feed X in the _ADIP_Intake table and narrows the stored Object to Single with CSng.
    ''' If the key is absent, the Hashtable indexer yields Nothing, and CSng turns that into 0. A
    ''' misspelt or unknown feed name therefore reads as zero instead of raising an error. A stored
    ''' value that cannot be converted, such as a non-numeric string, raises InvalidCastException
    ''' instead. For example, a stored Double of 12.5 comes back as 12.5F.
    ''' </summary>
    Public ReadOnly Property ADIP_Intake(ByVal X As String) As Single 'ADIP of feed (g/Kg)
        Get
            ' The explicit CSng is required because Option Strict On forbids implicit narrowing
            ' from the Object that the Hashtable indexer returns. If _ADIP_Intake itself is
            ' Nothing, the indexing throws NullReferenceException before CSng runs.
            Return CSng(_ADIP_Intake(X))
        End Get
    End Property

    ''' <summary>
    ''' This overloads the parameterless EE_Intake() in the next region, and both read the same
    ''' table. A call with the key inside the parentheses binds to this overload and gives a Single.
    ''' Writing EE_Intake()(X) instead gives the raw Object entry with no conversion.
    ''' </summary>
    Public ReadOnly Property EE_Intake(ByVal X As String) As Single 'EE of feed (g/Kg)
        Get
            ' The result has Single precision. A stored Double of 123.456789 comes back as roughly
            ' 123.4568, so totals built from these returned values can drift slightly from totals
            ' built from the stored Doubles.
            Return CSng(_EE_Intake(X))
        End Get
    End Property

    ''' <summary>
    ''' Uses the same lookup and conversion as ADIP_Intake. The key is matched by the comparer the
    ''' table was created with, so X must be written exactly as the feed was stored unless that
    ''' comparer ignores case.
    ''' </summary>
    Public ReadOnly Property Ash_Intake(ByVal X As String) As Single 'Ash of feed (g/Kg)
        Get
            Return CSng(_Ash_Intake(X))
        End Get
    End Property

    ''' <summary>
    ''' This value is a rate, not an amount, yet it uses the same keyed lookup. A feed with no entry
    ''' therefore reads as a rate of 0 rather than failing, and downstream code cannot tell that
    ''' case from a real zero rate by this value alone.
    ''' </summary>
    Public ReadOnly Property Fat_kd(ByVal X As String) As Single 'kd value for fat of feed (/h)
        Get
            Return CSng(_Fat_kd(X))
        End Get
    End Property

    Public ReadOnly Property Lignin_Intake(ByVal X As String) As Single 'Lignin of feed (g/kg)
        Get
            Return CSng(_Lignin_Intake(X))
        End Get
    End Property

    ''' <summary>
    ''' Unlike Lignin_Intake above, this reads its own table, _Lignin_perDM_Intake. The two getters
    ''' do not derive one value from the other, so keeping them consistent is up to the code that
    ''' fills both tables.
    ''' </summary>
    Public ReadOnly Property Lignin_perDM_Intake(ByVal X As String) As Single
        Get
            Return CSng(_Lignin_perDM_Intake(X))
        End Get
    End Property

    ''' <summary>
    ''' The acid lookups from here to Propionic_Intake, and SilAcid_Intake and OtherOAs_Intake after
    ''' them, each read a separate table. Nothing in this file adds the individual acids together,
    ''' so any relation between SilAcid_Intake and the others depends only on how the tables were
    ''' filled.
    ''' </summary>
    Public ReadOnly Property Lactic_Intake(ByVal X As String) As Single 'lactate of feed (g/kg)
        Get
            Return CSng(_Lactic_Intake(X))
        End Get
    End Property

    Public ReadOnly Property Butyric_Intake(ByVal X As String) As Single 'Butrate of feed (g/kg)
        Get
            Return CSng(_Butyric_Intake(X))
        End Get
    End Property

    Public ReadOnly Property Acetic_Intake(ByVal X As String) As Single 'Acetate of feed (g/kg)
        Get
            Return CSng(_Acetic_Intake(X))
        End Get
    End Property

    Public ReadOnly Property Propionic_Intake(ByVal X As String) As Single 'Propionate of feed (g/kg)
        Get
            Return CSng(_Propionic_Intake(X))
        End Get
    End Property

    Public ReadOnly Property SilAcid_Intake(ByVal X As String) As Single 'SilAcids of feed (g/kg)
        Get
            Return CSng(_SilAcid_Intake(X))
        End Get
    End Property

    Public ReadOnly Property OtherOAs_Intake(ByVal X As String) As Single ' OtherOAs of feed (g/kg)
        Get
            Return CSng(_OtherOAs_Intake(X))
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 for an unknown feed, like every Single lookup in this region. A caller that must
    ''' tell a missing feed from a true zero should test Sugar_Intake().ContainsKey(X) before
    ''' reading.
    ''' </summary>
    Public ReadOnly Property Sugar_Intake(ByVal X As String) As Single ' Sugar of feed (g/kg)
        Get
            Return CSng(_Sugar_Intake(X))
        End Get
    End Property

    Public ReadOnly Property Starch_Intake(ByVal X As String) As Single ' Starch of feed (g/kg)
        Get
            Return CSng(_Starch_Intake(X))
        End Get
    End Property

    Public ReadOnly Property SolFiber_Intake(ByVal X As String) As Single ' Soluble Fiber of feed (g/kg)
        Get
            Return CSng(_SolFiber_Intake(X))
        End Get
    End Property

    Public ReadOnly Property LCFA_Intake(ByVal X As String) As Single 'LCFA of feed (g/kg)
        Get
            Return CSng(_LCFA_Intake(X))
        End Get
    End Property

    ''' <summary>
    ''' The CHO fraction lookups from A1 through C share one pattern, with one backing table per
    ''' fraction. Adding a fraction means adding its field, this keyed getter and the matching table
    ''' getter in the next region together; otherwise the two access paths fall out of step.
    ''' </summary>
    Public ReadOnly Property CHO_A1_Intake(ByVal X As String) As Single 'CHO fraction A1 of feed (g/kg)
        Get
            Return CSng(_CHO_A1_Intake(X))
        End Get
    End Property

    Public ReadOnly Property CHO_A2_Intake(ByVal X As String) As Single 'CHO fraction A2 of feed (g/kg)
        Get
            Return CSng(_CHO_A2_Intake(X))
        End Get
    End Property

    Public ReadOnly Property CHO_A3_Intake(ByVal X As String) As Single 'CHO fraction A3 of feed (g/kg)
        Get
            Return CSng(_CHO_A3_Intake(X))
        End Get
    End Property

    Public ReadOnly Property CHO_A4_Intake(ByVal X As String) As Single 'CHO fraction A4 of feed (g/kg)
        Get
            Return CSng(_CHO_A4_Intake(X))
        End Get
    End Property

    Public ReadOnly Property CHO_B1_Intake(ByVal X As String) As Single 'CHO fraction B1 of feed (g/kg)
        Get
            Return CSng(_CHO_B1_Intake(X))
        End Get
    End Property

    Public ReadOnly Property CHO_B2_Intake(ByVal X As String) As Single 'CHO fraction B2 of feed (g/kg)
        Get
            Return CSng(_CHO_B2_Intake(X))
        End Get
    End Property

    Public ReadOnly Property CHO_B3_Intake(ByVal X As String) As Single 'CHO fraction B3 of feed (g/kg)
        Get
            Return CSng(_CHO_B3_Intake(X))
        End Get
    End Property

    Public ReadOnly Property CHO_C_Intake(ByVal X As String) As Single 'CHO fraction C of feed (g/kg)
        Get
            Return CSng(_CHO_C_Intake(X))
        End Get
    End Property

    ''' <summary>
    ''' The protein fractions A through C mirror the CHO fractions. Each has its own table, read by
    ''' key here and as a whole further down, with no cross-check between fractions.
    ''' </summary>
    Public ReadOnly Property Prot_A_Intake(ByVal X As String) As Single 'Protein fraction A of feed (g/kg)
        Get
            Return CSng(_Prot_A_Intake(X))
        End Get
    End Property

    Public ReadOnly Property Prot_B1_Intake(ByVal X As String) As Single 'Protein fraction B1 of feed (g/kg)
        Get
            Return CSng(_Prot_B1_Intake(X))
        End Get
    End Property

    Public ReadOnly Property Prot_B2_Intake(ByVal X As String) As Single 'Protein fraction B2 of feed (g/kg)
        Get
            Return CSng(_Prot_B2_Intake(X))
        End Get
    End Property

    Public ReadOnly Property Prot_B3_Intake(ByVal X As String) As Single 'Protein fraction B3 of feed (g/kg)
        Get
            Return CSng(_Prot_B3_Intake(X))
        End Get
    End Property

    Public ReadOnly Property Prot_C_Intake(ByVal X As String) As Single 'Protein fraction C of feed (g/kg)
        Get
            Return CSng(_Prot_C_Intake(X))
        End Get
    End Property

    ''' <summary>
    ''' The fatty acid lookups from C12:0 to C18:4 each read their own table by feed key. The trans
    ''' and cis forms of C18:1 are kept in separate tables and are never combined by these getters.
    ''' </summary>
    Public ReadOnly Property C12_0_Intake(ByVal X As String) As Single 'C12:0 of feed (g/kg)
        Get
            Return CSng(_C12_0_Intake(X))
        End Get
    End Property

    Public ReadOnly Property C14_0_Intake(ByVal X As String) As Single 'C14:0 of feed (g/kg)
        Get
            Return CSng(_C14_0_Intake(X))
        End Get
    End Property

    Public ReadOnly Property C16_0_Intake(ByVal X As String) As Single 'C16:0 of feed (g/kg)
        Get
            Return CSng(_C16_0_Intake(X))
        End Get
    End Property

    Public ReadOnly Property C16_1_Intake(ByVal X As String) As Single 'C16:1 of feed (g/kg)
        Get
            Return CSng(_C16_1_Intake(X))
        End Get
    End Property

    Public ReadOnly Property C18_0_Intake(ByVal X As String) As Single 'C18:0 of feed (g/kg)
        Get
            Return CSng(_C18_0_Intake(X))
        End Get
    End Property

    Public ReadOnly Property C18_1_Trans_Intake(ByVal X As String) As Single 'Trans C18:1 of feed (g/kg)
        Get
            Return CSng(_C18_1_Trans_Intake(X))
        End Get
    End Property

    Public ReadOnly Property C18_1_Cis_Intake(ByVal X As String) As Single 'Cis C18:1 of feed (g/kg)
        Get
            Return CSng(_C18_1_Cis_Intake(X))
        End Get
    End Property

    Public ReadOnly Property C18_2_Intake(ByVal X As String) As Single 'C18:2 of feed (g/kg)
        Get
            Return CSng(_C18_2_Intake(X))
        End Get
    End Property

    Public ReadOnly Property C18_3_Intake(ByVal X As String) As Single 'C18:3 of feed (g/kg)
        Get
            Return CSng(_C18_3_Intake(X))
        End Get
    End Property

    Public ReadOnly Property C18_4_Intake(ByVal X As String) As Single 'C18:4 of feed (g/kg)
        Get
            Return CSng(_C18_4_Intake(X))
        End Get
    End Property

    Public ReadOnly Property OtherLipid_Intake(ByVal X As String) As Single 'Other Lipid of feed (g/kg)
        Get
            Return CSng(_OtherLipid_Intake(X))
        End Get
    End Property

    ''' <summary>
    ''' Reads _IntTFA by feed key without summing the individual fatty acid lookups above. Its value
    ''' is whatever that table holds for X, or 0 when the table has no entry for X.
    ''' </summary>
    Public ReadOnly Property IntTFA(ByVal X As String) As Single 'Total Fatty Acids of feed (g/kg)
        Get
            Return CSng(_IntTFA(X))
        End Get
    End Property

    Public ReadOnly Property Glycerol_Intake(ByVal X As String) As Single ' Glycerol of feed (g/kg)
        Get
            Return CSng(_Glycerol_Intake(X))
        End Get
    End Property

    Public ReadOnly Property Pigment_Intake(ByVal X As String) As Single ' Pigment of feed (g/kg)
        Get
            Return CSng(_Pigment_Intake(X))
        End Get
    End Property

    ''' <summary>
    ''' This is the last of the keyed Single lookups; like the others, it returns 0 for a feed
    ''' absent from its table.
    ''' </summary>
    Public ReadOnly Property NEl_3X_Intake(ByVal X As String) As Single
        Get
            Return CSng(_NEl_3X_Intake(X))
        End Get
    End Property

#End Region

#Region "Feed Intake Tables"

    ''' <summary>
    ''' Returns the table object itself, not a copy. ReadOnly only stops the field from being
    ''' replaced, so any entry a caller adds, changes or removes through this reference is seen by
    ''' every later read. This table and the twelve after it, down to NDIP_Intake, have no keyed
    ''' overload in this file. Callers index them directly and convert the Object themselves.
    ''' </summary>
    Public ReadOnly Property DMFed() As Hashtable
        Get
            Return _DMFed
        End Get
    End Property

    ''' <summary>
    ''' CP_Intake()(X) yields an Object, or Nothing when X is not a key. Passing that result through
    ''' CSng gives 0 for a missing feed, which matches what the keyed overloads in the previous
    ''' region return.
    ''' </summary>
    Public ReadOnly Property CP_Intake() As Hashtable
        Get
            Return _CP_Intake
        End Get
    End Property

    Public ReadOnly Property SP_Intake() As Hashtable
        Get
            Return _SP_Intake
        End Get
    End Property

    Public ReadOnly Property CHO_Intake() As Hashtable
        Get
            Return _CHO_Intake
        End Get
    End Property

    ''' <summary>
    ''' Forage_Intake and Conc_Intake are separate tables. This getter does not ensure that a given
    ''' feed appears in only one of them.
    ''' </summary>
    Public ReadOnly Property Forage_Intake() As Hashtable
        Get
            Return _Forage_Intake
        End Get
    End Property

    Public ReadOnly Property Conc_Intake() As Hashtable
        Get
            Return _Conc_Intake
        End Get
    End Property

    Public ReadOnly Property NDF_Intake() As Hashtable
        Get
            Return _NDF_Intake
        End Get
    End Property

    Public ReadOnly Property ADF_Intake() As Hashtable
        Get
            Return _ADF_Intake
        End Get
    End Property

    Public ReadOnly Property peNDF_Intake() As Hashtable
        Get
            Return _peNDF_Intake
        End Get
    End Property

    Public ReadOnly Property peCHO_C_Intake() As Hashtable
        Get
            Return _peCHO_C_Intake
        End Get
    End Property

    Public ReadOnly Property ForageNDF_Intake() As Hashtable
        Get
            Return _ForageNDF_Intake
        End Get
    End Property

    Public ReadOnly Property ForageADF_Intake() As Hashtable
        Get
            Return _ForageADF_Intake
        End Get
    End Property

    ''' <summary>
    ''' This is the last table with no keyed overload here. The next one, ADIP_Intake(), shares its
    ''' name with the Single overload in the previous region and returns the very table that
    ''' overload indexes.
    ''' </summary>
    Public ReadOnly Property NDIP_Intake() As Hashtable
        Get
            Return _NDIP_Intake
        End Get
    End Property

    ''' <summary>
    ''' Changing an entry through this returned table immediately changes what ADIP_Intake(X)
    ''' returns for the same key, because both read _ADIP_Intake.
    ''' </summary>
    Public ReadOnly Property ADIP_Intake() As Hashtable
        Get
            Return _ADIP_Intake
        End Get
    End Property

    Public ReadOnly Property EE_Intake() As Hashtable
        Get
            Return _EE_Intake
        End Get
    End Property

    Public ReadOnly Property Ash_Intake() As Hashtable
        Get
            Return _Ash_Intake
        End Get
    End Property

    ''' <summary>
    ''' Returns the table behind Fat_kd(X). Enumerating it gives rates per feed, not intake amounts,
    ''' so it should not be summed with the intake tables around it.
    ''' </summary>
    Public ReadOnly Property Fat_kd() As Hashtable
        Get
            Return _Fat_kd
        End Get
    End Property

    Public ReadOnly Property Lignin_Intake() As Hashtable
        Get
            Return _Lignin_Intake
        End Get
    End Property

    Public ReadOnly Property Lignin_perDM_Intake() As Hashtable
        Get
            Return _Lignin_perDM_Intake
        End Get
    End Property

    Public ReadOnly Property Lactic_Intake() As Hashtable
        Get
            Return _Lactic_Intake
        End Get
    End Property

    Public ReadOnly Property Butyric_Intake() As Hashtable
        Get
            Return _Butyric_Intake
        End Get
    End Property

    Public ReadOnly Property Acetic_Intake() As Hashtable
        Get
            Return _Acetic_Intake
        End Get
    End Property

    Public ReadOnly Property Propionic_Intake() As Hashtable
        Get
            Return _Propionic_Intake
        End Get
    End Property

    Public ReadOnly Property SilAcid_Intake() As Hashtable
        Get
            Return _SilAcid_Intake
        End Get
    End Property

    Public ReadOnly Property OtherOAs_Intake() As Hashtable
        Get
            Return _OtherOAs_Intake
        End Get
    End Property

    Public ReadOnly Property Sugar_Intake() As Hashtable
        Get
            Return _Sugar_Intake
        End Get
    End Property

    Public ReadOnly Property Starch_Intake() As Hashtable
        Get
            Return _Starch_Intake
        End Get
    End Property

    Public ReadOnly Property SolFiber_Intake() As Hashtable
        Get
            Return _SolFiber_Intake
        End Get
    End Property

    Public ReadOnly Property LCFA_Intake() As Hashtable
        Get
            Return _LCFA_Intake
        End Get
    End Property

    ''' <summary>
    ''' Enumerating this table with For Each yields DictionaryEntry items in no defined order. Code
    ''' that lists fractions per feed, or compares tables feed by feed, must look up each key or
    ''' sort the keys rather than rely on iteration order.
    ''' </summary>
    Public ReadOnly Property CHO_A1_Intake() As Hashtable
        Get
            Return _CHO_A1_Intake
        End Get
    End Property

    Public ReadOnly Property CHO_A2_Intake() As Hashtable
        Get
            Return _CHO_A2_Intake
        End Get
    End Property

    Public ReadOnly Property CHO_A3_Intake() As Hashtable
        Get
            Return _CHO_A3_Intake
        End Get
    End Property

    Public ReadOnly Property CHO_A4_Intake() As Hashtable
        Get
            Return _CHO_A4_Intake
        End Get
    End Property

    Public ReadOnly Property CHO_B1_Intake() As Hashtable
        Get
            Return _CHO_B1_Intake
        End Get
    End Property

    Public ReadOnly Property CHO_B2_Intake() As Hashtable
        Get
            Return _CHO_B2_Intake
        End Get
    End Property

    Public ReadOnly Property CHO_B3_Intake() As Hashtable
        Get
            Return _CHO_B3_Intake
        End Get
    End Property

    Public ReadOnly Property CHO_C_Intake() As Hashtable
        Get
            Return _CHO_C_Intake
        End Get
    End Property

    Public ReadOnly Property Prot_A_Intake() As Hashtable
        Get
            Return _Prot_A_Intake
        End Get
    End Property

    Public ReadOnly Property Prot_B1_Intake() As Hashtable
        Get
            Return _Prot_B1_Intake
        End Get
    End Property

    Public ReadOnly Property Prot_B2_Intake() As Hashtable
        Get
            Return _Prot_B2_Intake
        End Get
    End Property

    Public ReadOnly Property Prot_B3_Intake() As Hashtable
        Get
            Return _Prot_B3_Intake
        End Get
    End Property

    Public ReadOnly Property Prot_C_Intake() As Hashtable
        Get
            Return _Prot_C_Intake
        End Get
    End Property

    Public ReadOnly Property C12_0_Intake() As Hashtable
        Get
            Return _C12_0_Intake
        End Get
    End Property

    Public ReadOnly Property C14_0_Intake() As Hashtable
        Get
            Return _C14_0_Intake
        End Get
    End Property

    Public ReadOnly Property C16_0_Intake() As Hashtable
        Get
            Return _C16_0_Intake
        End Get
    End Property

    Public ReadOnly Property C16_1_Intake() As Hashtable
        Get
            Return _C16_1_Intake
        End Get
    End Property

    Public ReadOnly Property C18_0_Intake() As Hashtable
        Get
            Return _C18_0_Intake
        End Get
    End Property

    Public ReadOnly Property C18_1_Trans_Intake() As Hashtable
        Get
            Return _C18_1_Trans_Intake
        End Get
    End Property

    Public ReadOnly Property C18_1_Cis_Intake() As Hashtable
        Get
            Return _C18_1_Cis_Intake
        End Get
    End Property

    Public ReadOnly Property C18_2_Intake() As Hashtable
        Get
            Return _C18_2_Intake
        End Get
    End Property

    Public ReadOnly Property C18_3_Intake() As Hashtable
        Get
            Return _C18_3_Intake
        End Get
    End Property

    Public ReadOnly Property C18_4_Intake() As Hashtable
        Get
            Return _C18_4_Intake
        End Get
    End Property

    Public ReadOnly Property OtherLipid_Intake() As Hashtable
        Get
            Return _OtherLipid_Intake
        End Get
    End Property

    ''' <summary>
    ''' Returns _IntTFA, the same object that IntTFA(X) indexes, so the keyed and whole-table views
    ''' always agree.
    ''' </summary>
    Public ReadOnly Property IntTFA() As Hashtable
        Get
            Return _IntTFA
        End Get
    End Property

    Public ReadOnly Property Glycerol_Intake() As Hashtable
        Get
            Return _Glycerol_Intake
        End Get
    End Property

    Public ReadOnly Property Pigment_Intake() As Hashtable
        Get
            Return _Pigment_Intake
        End Get
    End Property

    ''' <summary>
    ''' This is the last table getter of the region. If its field has not been assigned, it returns
    ''' Nothing rather than an empty table, so callers that enumerate it should allow for that.
    ''' </summary>
    Public ReadOnly Property NEl_3X_Intake() As Hashtable
        Get
            Return _NEl_3X_Intake
        End Get
    End Property

#End Region

#Region "Total Intake"

    ''' <summary>
    ''' Returns the whole-diet field as stored, with no lookup or conversion. A total that no
    ''' calculation has written reads as the field's current value: 0 for a Single with no
    ''' initializer.
    ''' </summary>
    Public ReadOnly Property Total_CP_Intake() As Single
        Get
            Return _Total_CP_Intake
        End Get
    End Property

    Public ReadOnly Property Total_SP_Intake() As Single
        Get
            Return _Total_SP_Intake
        End Get
    End Property

    Public ReadOnly Property Total_CHO_Intake() As Single
        Get
            Return _Total_CHO_Intake
        End Get
    End Property

    ''' <summary>
    ''' This total has no per-feed table among the getters in this file. Its value can only be
    ''' checked against the calculation that writes _Total_NFC_Intake.
    ''' </summary>
    Public ReadOnly Property Total_NFC_Intake() As Single
        Get
            Return _Total_NFC_Intake
        End Get
    End Property

    Public ReadOnly Property Total_Forage_Intake() As Single
        Get
            Return _Total_Forage_Intake
        End Get
    End Property

    Public ReadOnly Property Total_Conc_Intake() As Single
        Get
            Return _Total_Conc_Intake
        End Get
    End Property

    ''' <summary>
    ''' No getter in this region sums the per-feed tables. Total_NDF_Intake is not recomputed from
    ''' NDF_Intake() when that table changes through its returned reference.
    ''' </summary>
    Public ReadOnly Property Total_NDF_Intake() As Single
        Get
            Return _Total_NDF_Intake
        End Get
    End Property

    Public ReadOnly Property Total_ADF_Intake() As Single
        Get
            Return _Total_ADF_Intake
        End Get
    End Property

    Public ReadOnly Property Total_peNDF_Intake() As Single
        Get
            Return _Total_peNDF_Intake
        End Get
    End Property

    Public ReadOnly Property Total_peCHO_C_Intake() As Single
        Get
            Return _Total_peCHO_C_Intake
        End Get
    End Property

    Public ReadOnly Property Total_ForageNDF_Intake() As Single
        Get
            Return _Total_ForageNDF_Intake
        End Get
    End Property

    Public ReadOnly Property Total_ForageADF_Intake() As Single
        Get
            Return _Total_ForageADF_Intake
        End Get
    End Property

    Public ReadOnly Property Total_NDIP_Intake() As Single
        Get
            Return _Total_NDIP_Intake
        End Get
    End Property

    Public ReadOnly Property Total_ADIP_Intake() As Single
        Get
            Return _Total_ADIP_Intake
        End Get
    End Property

    Public ReadOnly Property Total_EE_Intake() As Single
        Get
            Return _Total_EE_Intake
        End Get
    End Property

    Public ReadOnly Property Total_Ash_Intake() As Single
        Get
            Return _Total_Ash_Intake
        End Get
    End Property

    Public ReadOnly Property Total_Lignin_Intake() As Single
        Get
            Return _Total_Lignin_Intake
        End Get
    End Property

    ''' <summary>
    ''' Kept apart from Total_Lignin_Intake in its own field, just as the per-feed lignin values are
    ''' kept in two tables.
    ''' </summary>
    Public ReadOnly Property Total_Lignin_perDM_Intake() As Single
        Get
            Return _Total_Lignin_perDM_Intake
        End Get
    End Property

    Public ReadOnly Property Total_Lactic_Intake() As Single
        Get
            Return _Total_Lactic_Intake
        End Get
    End Property

    Public ReadOnly Property Total_Butyric_Intake() As Single
        Get
            Return _Total_Butyric_Intake
        End Get
    End Property

    Public ReadOnly Property Total_Acetic_Intake() As Single
        Get
            Return _Total_Acetic_Intake
        End Get
    End Property

    Public ReadOnly Property Total_Propionic_Intake() As Single
        Get
            Return _Total_Propionic_Intake
        End Get
    End Property

    Public ReadOnly Property Total_SilAcid_Intake() As Single
        Get
            Return _Total_SilAcid_Intake
        End Get
    End Property

    Public ReadOnly Property Total_OtherOAs_Intake() As Single
        Get
            Return _Total_OtherOAs_Intake
        End Get
    End Property

    Public ReadOnly Property Total_Sugar_Intake() As Single
        Get
            Return _Total_Sugar_Intake
        End Get
    End Property

    Public ReadOnly Property Total_Starch_Intake() As Single
        Get
            Return _Total_Starch_Intake
        End Get
    End Property

    Public ReadOnly Property Total_SolFiber_Intake() As Single
        Get
            Return _Total_SolFiber_Intake
        End Get
    End Property

    Public ReadOnly Property Total_CHO_A1_Intake() As Single
        Get
            Return _Total_CHO_A1_Intake
        End Get
    End Property

    Public ReadOnly Property Total_CHO_A2_Intake() As Single
        Get
            Return _Total_CHO_A2_Intake
        End Get
    End Property

    Public ReadOnly Property Total_CHO_A3_Intake() As Single
        Get
            Return _Total_CHO_A3_Intake
        End Get
    End Property

    Public ReadOnly Property Total_CHO_A4_Intake() As Single
        Get
            Return _Total_CHO_A4_Intake
        End Get
    End Property

    Public ReadOnly Property Total_CHO_B1_Intake() As Single
        Get
            Return _Total_CHO_B1_Intake
        End Get
    End Property

    Public ReadOnly Property Total_CHO_B2_Intake() As Single
        Get
            Return _Total_CHO_B2_Intake
        End Get
    End Property

    Public ReadOnly Property Total_CHO_B3_Intake() As Single
        Get
            Return _Total_CHO_B3_Intake
        End Get
    End Property

    Public ReadOnly Property Total_CHO_C_Intake() As Single
        Get
            Return _Total_CHO_C_Intake
        End Get
    End Property

    Public ReadOnly Property Total_Prot_A_Intake() As Single
        Get
            Return _Total_Prot_A_Intake
        End Get
    End Property

    Public ReadOnly Property Total_Prot_B1_Intake() As Single
        Get
            Return _Total_Prot_B1_Intake
        End Get
    End Property

    Public ReadOnly Property Total_Prot_B2_Intake() As Single
        Get
            Return _Total_Prot_B2_Intake
        End Get
    End Property

    Public ReadOnly Property Total_Prot_B3_Intake() As Single
        Get
            Return _Total_Prot_B3_Intake
        End Get
    End Property

    Public ReadOnly Property Total_Prot_C_Intake() As Single
        Get
            Return _Total_Prot_C_Intake
        End Get
    End Property

    Public ReadOnly Property Total_C12_0_Intake() As Single
        Get
            Return _Total_C12_0_Intake
        End Get
    End Property

    Public ReadOnly Property Total_C14_0_Intake() As Single
        Get
            Return _Total_C14_0_Intake
        End Get
    End Property

    Public ReadOnly Property Total_C16_0_Intake() As Single
        Get
            Return _Total_C16_0_Intake
        End Get
    End Property

    Public ReadOnly Property Total_C16_1_Intake() As Single
        Get
            Return _Total_C16_1_Intake
        End Get
    End Property

    Public ReadOnly Property Total_C18_0_Intake() As Single
        Get
            Return _Total_C18_0_Intake
        End Get
    End Property

    Public ReadOnly Property Total_C18_1_Trans_Intake() As Single
        Get
            Return _Total_C18_1_Trans_Intake
        End Get
    End Property

    Public ReadOnly Property Total_C18_1_Cis_Intake() As Single
        Get
            Return _Total_C18_1_Cis_Intake
        End Get
    End Property

    Public ReadOnly Property Total_C18_2_Intake() As Single
        Get
            Return _Total_C18_2_Intake
        End Get
    End Property

    Public ReadOnly Property Total_C18_3_Intake() As Single
        Get
            Return _Total_C18_3_Intake
        End Get
    End Property

    Public ReadOnly Property Total_C18_4_Intake() As Single
        Get
            Return _Total_C18_4_Intake
        End Get
    End Property

    Public ReadOnly Property Total_OtherLipid_Intake() As Single
        Get
            Return _Total_OtherLipid_Intake
        End Get
    End Property

    ''' <summary>
    ''' Total_IntTFA and Total_LCFA_Intake are independent fields; reading one never updates the
    ''' other.
    ''' </summary>
    Public ReadOnly Property Total_IntTFA() As Single
        Get
            Return _Total_IntTFA
        End Get
    End Property

    Public ReadOnly Property Total_LCFA_Intake() As Single
        Get
            Return _Total_LCFA_Intake
        End Get
    End Property

    Public ReadOnly Property Total_Glycerol_Intake() As Single
        Get
            Return _Total_Glycerol_Intake
        End Get
    End Property

    Public ReadOnly Property Total_Pigment_Intake() As Single
        Get
            Return _Total_Pigment_Intake
        End Get
    End Property

    ''' <summary>
    ''' This is the last of the total getters, each of which returns a stored Single unchanged.
    ''' </summary>
    Public ReadOnly Property Total_NEl_3X_Intake() As Single
        Get
            Return _Total_NEl_3X_Intake
        End Get
    End Property

#End Region

#Region "Diet Concentration"

    ''' <summary>
    ''' The Diet Concentration getters return stored Singles and do no division. A zero dry-matter
    ''' total therefore cannot raise an error at read time; a NaN or Infinity that a calculation
    ''' stored after dividing Singles by zero is passed through unchanged.
    ''' </summary>
    Public ReadOnly Property peNDFConc() As Single
        Get
            Return _peNDFConc
        End Get
    End Property

    Public ReadOnly Property ForageConc() As Single
        Get
            Return _ForageConc
        End Get
    End Property

    Public ReadOnly Property ConcConc() As Single
        Get
            Return _ConcConc
        End Get
    End Property

    Public ReadOnly Property DietCPConc() As Single
        Get
            Return _DietCPConc
        End Get
    End Property

    Public ReadOnly Property DietSPConc() As Single
        Get
            Return _DietSPConc
        End Get
    End Property

    ''' <summary>
    ''' Returns _per_SP_of_CP as stored. Whether it is a fraction or a percentage is set by the code
    ''' that writes the field, not here.
    ''' </summary>
    Public ReadOnly Property per_SP_of_CP() As Single
        Get
            Return _per_SP_of_CP
        End Get
    End Property

    Public ReadOnly Property DietEEConc() As Single
        Get
            Return _DietEEConc
        End Get
    End Property

    Public ReadOnly Property DietNFCConc() As Single
        Get
            Return _DietNFCConc
        End Get
    End Property

    Public ReadOnly Property ADFConc() As Single
        Get
            Return _ADFConc
        End Get
    End Property

    Public ReadOnly Property NDFConc() As Single
        Get
            Return _NDFConc
        End Get
    End Property

    ''' <summary>
    ''' ForageNDFConc and per_Forage_of_NDF are separate fields, and this getter does not derive
    ''' either one from the other.
    ''' </summary>
    Public ReadOnly Property ForageNDFConc() As Single
        Get
            Return _ForageNDFConc
        End Get
    End Property

    Public ReadOnly Property ForageADFConc() As Single
        Get
            Return _ForageADFConc
        End Get
    End Property

    Public ReadOnly Property per_Forage_of_NDF() As Single
        Get
            Return _per_Forage_of_NDF
        End Get
    End Property

    ''' <summary>
    ''' Returns the stored Single; this getter reads no body weight and does no scaling.
    ''' </summary>
    Public ReadOnly Property per_Forage_of_BW() As Single
        Get
            Return _per_Forage_of_BW
        End Get
    End Property

    Public ReadOnly Property LigninConc() As Single
        Get
            Return _LigninConc
        End Get
    End Property

    Public ReadOnly Property Lignin_perDM_Conc() As Single
        Get
            Return _Lignin_perDM_Conc
        End Get
    End Property

    Public ReadOnly Property LacticConc() As Single
        Get
            Return _LacticConc
        End Get
    End Property

    Public ReadOnly Property ButyricConc() As Single
        Get
            Return _ButyricConc
        End Get
    End Property

    Public ReadOnly Property SilAcidConc() As Single
        Get
            Return _SilAcidConc
        End Get
    End Property

    Public ReadOnly Property OtherOAsConc() As Single
        Get
            Return _OtherOAsConc
        End Get
    End Property

    Public ReadOnly Property SugarConc() As Single
        Get
            Return _SugarConc
        End Get
    End Property

    Public ReadOnly Property StarchConc() As Single
        Get
            Return _StarchConc
        End Get
    End Property

    Public ReadOnly Property SolFiberConc() As Single
        Get
            Return _SolFiberConc
        End Get
    End Property

    Public ReadOnly Property LCFAConc() As Single
        Get
            Return _LCFAConc
        End Get
    End Property

    Public ReadOnly Property AshConc() As Single
        Get
            Return _AshConc
        End Get
    End Property

    ''' <summary>
    ''' This is the whole-diet counterpart of the CHO_A1 table. It reads only _CHO_A1_Conc and does
    ''' not consult the per-feed entries.
    ''' </summary>
    Public ReadOnly Property CHO_A1_Conc() As Single
        Get
            Return _CHO_A1_Conc
        End Get
    End Property

    Public ReadOnly Property CHO_A2_Conc() As Single
        Get
            Return _CHO_A2_Conc
        End Get
    End Property

    Public ReadOnly Property CHO_A3_Conc() As Single
        Get
            Return _CHO_A3_Conc
        End Get
    End Property

    Public ReadOnly Property CHO_A4_Conc() As Single
        Get
            Return _CHO_A4_Conc
        End Get
    End Property

    Public ReadOnly Property CHO_B1_Conc() As Single
        Get
            Return _CHO_B1_Conc
        End Get
    End Property

    Public ReadOnly Property CHO_B2_Conc() As Single
        Get
            Return _CHO_B2_Conc
        End Get
    End Property

    Public ReadOnly Property CHO_B3_Conc() As Single
        Get
            Return _CHO_B3_Conc
        End Get
    End Property

    Public ReadOnly Property CHO_C_Conc() As Single
        Get
            Return _CHO_C_Conc
        End Get
    End Property

    ''' <summary>
    ''' Like the CHO concentrations, each protein fraction concentration is an independent stored
    ''' field.
    ''' </summary>
    Public ReadOnly Property Prot_A_Conc() As Single
        Get
            Return _Prot_A_Conc
        End Get
    End Property

    Public ReadOnly Property Prot_B1_Conc() As Single
        Get
            Return _Prot_B1_Conc
        End Get
    End Property

    Public ReadOnly Property Prot_B2_Conc() As Single
        Get
            Return _Prot_B2_Conc
        End Get
    End Property

    Public ReadOnly Property Prot_B3_Conc() As Single
        Get
            Return _Prot_B3_Conc
        End Get
    End Property

    Public ReadOnly Property Prot_C_Conc() As Single
        Get
            Return _Prot_C_Conc
        End Get
    End Property

    ''' <summary>
    ''' This is the last concentration getter, returned as stored.
    ''' </summary>
    Public ReadOnly Property NEl_3X_Conc() As Single
        Get
            Return _NEl_3X_Conc
        End Get
    End Property

#End Region

#Region "Digestibility"

    ''' <summary>
    ''' Returns the entry for feed X as an Object with no conversion, unlike the Feed Intake
    ''' lookups. A missing key gives Nothing. Under Option Strict On, the caller must convert
    ''' explicitly before doing arithmetic, and CSng maps Nothing to 0.
    ''' </summary>
    Public ReadOnly Property Lig(ByVal X As String) As Object
        Get
            Return _Lig(X)
        End Get
    End Property

    ''' <summary>
    ''' Uses the same raw lookup as Lig(X). Because no conversion happens, the caller receives
    ''' whatever numeric type the calculation stored, and a non-numeric value fails only when the
    ''' caller converts it.
    ''' </summary>
    Public ReadOnly Property NDFICP(ByVal X As String) As Object
        Get
            Return _NDFICP(X)
        End Get
    End Property

    Public ReadOnly Property IADICP(ByVal X As String) As Object
        Get
            Return _IADICP(X)
        End Get
    End Property

    ''' <summary>
    ''' A feed missing from _KDcp returns Nothing, not 0, so comparisons such as Is Nothing work
    ''' here, unlike with the Single lookups.
    ''' </summary>
    Public ReadOnly Property KDcp(ByVal X As String) As Object
        Get
            Return _KDcp(X)
        End Get
    End Property

    Public ReadOnly Property NDFn(ByVal X As String) As Object
        Get
            Return _NDFn(X)
        End Get
    End Property

    ''' <summary>
    ''' This is the last raw keyed lookup in the region. Like the others, it throws
    ''' NullReferenceException if _TDN_1X has not been assigned.
    ''' </summary>
    Public ReadOnly Property TDN_1X(ByVal X As String) As Object
        Get
            Return _TDN_1X(X)
        End Get
    End Property

    ''' <summary>
    ''' The whole-table form is the only way to tell a missing feed from a stored Nothing value,
    ''' since Lig(X) returns Nothing in both cases; use Lig().ContainsKey(X).
    ''' </summary>
    Public ReadOnly Property Lig() As Hashtable
        Get
            Return _Lig
        End Get
    End Property

    Public ReadOnly Property NDFICP() As Hashtable
        Get
            Return _NDFICP
        End Get
    End Property

    Public ReadOnly Property IADICP() As Hashtable
        Get
            Return _IADICP
        End Get
    End Property

    Public ReadOnly Property KDcp() As Hashtable
        Get
            Return _KDcp
        End Get
    End Property

    Public ReadOnly Property NDFn() As Hashtable
        Get
            Return _NDFn
        End Get
    End Property

    ''' <summary>
    ''' Returns the live _TDN_1X table; entries changed through it are what TDN_1X(X) returns
    ''' afterwards.
    ''' </summary>
    Public ReadOnly Property TDN_1X() As Hashtable
        Get
            Return _TDN_1X
        End Get
    End Property

    ''' <summary>
    ''' The whole-diet scalars from here to perTotalAppTDN are returned as stored. These getters
    ''' keep no link between the intake, fecal and difference values, so their consistency depends
    ''' entirely on the calculation that writes the fields.
    ''' </summary>
    Public ReadOnly Property ProteinIntake() As Single
        Get
            Return _ProteinIntake
        End Get
    End Property

    Public ReadOnly Property CHOIntake() As Single
        Get
            Return _CHOIntake
        End Get
    End Property

    Public ReadOnly Property Fat_Intake() As Single
        Get
            Return _Fat_Intake
        End Get
    End Property

    Public ReadOnly Property FecalProtein() As Single
        Get
            Return _FecalProtein
        End Get
    End Property

    Public ReadOnly Property FecalCHO() As Single
        Get
            Return _FecalCHO
        End Get
    End Property

    Public ReadOnly Property FecalFat() As Single
        Get
            Return _FecalFat
        End Get
    End Property

    ''' <summary>
    ''' ProteinDiff is read from its own field rather than computed from ProteinIntake and
    ''' FecalProtein at read time. Changing either of those fields alone therefore leaves this value
    ''' unchanged.
    ''' </summary>
    Public ReadOnly Property ProteinDiff() As Single
        Get
            Return _ProteinDiff
        End Get
    End Property

    Public ReadOnly Property CHODiff() As Single
        Get
            Return _CHODiff
        End Get
    End Property

    Public ReadOnly Property FatDiff() As Single
        Get
            Return _FatDiff
        End Get
    End Property

    ''' <summary>
    ''' AdjustedFatDiff is kept in a field separate from _FatDiff; reading one never changes or
    ''' recomputes the other.
    ''' </summary>
    Public ReadOnly Property AdjustedFatDiff() As Single
        Get
            Return _AdjustedFatDiff
        End Get
    End Property

    Public ReadOnly Property TotalAppTDN() As Single
        Get
            Return _TotalAppTDN
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored, like TotalAppTDN, with no scaling applied here.
    ''' </summary>
    Public ReadOnly Property perTotalAppTDN() As Single
        Get
            Return _perTotalAppTDN
        End Get
    End Property

#End Region

#Region "Energy"

    ''' <summary>
    ''' The Energy getters return stored Singles with no arithmetic. Total_DE_Conc is therefore not
    ''' rebuilt from the protein, CHO and fatty acid components when those fields change.
    ''' </summary>
    Public ReadOnly Property Protein_DE_Conc() As Single
        Get
            Return _Protein_DE_Conc
        End Get
    End Property

    Public ReadOnly Property CHO_DE_Conc() As Single
        Get
            Return _CHO_DE_Conc
        End Get
    End Property

    Public ReadOnly Property FA_DE_Conc() As Single
        Get
            Return _FA_DE_Conc
        End Get
    End Property

    Public ReadOnly Property Total_DE_Conc() As Single
        Get
            Return _Total_DE_Conc
        End Get
    End Property

    ''' <summary>
    ''' Held in its own field beside Total_DE_Conc, so both values can be read after one calculation
    ''' without recomputing either.
    ''' </summary>
    Public ReadOnly Property Total_DE_wo_FatModel() As Single
        Get
            Return _Total_DE_wo_FatModel
        End Get
    End Property

    ''' <summary>
    ''' Each energy form has separate LactCows and Other fields, each with its own _Conc field. No
    ''' getter here chooses between them, so the caller must read the pair that fits the animal.
    ''' </summary>
    Public ReadOnly Property ME_LactCows() As Single
        Get
            Return _ME_LactCows
        End Get
    End Property

    Public ReadOnly Property ME_LactCows_Conc() As Single
        Get
            Return _ME_LactCows_Conc
        End Get
    End Property

    Public ReadOnly Property ME_Other() As Single
        Get
            Return _ME_Other
        End Get
    End Property

    Public ReadOnly Property ME_Other_Conc() As Single
        Get
            Return _ME_Other_Conc
        End Get
    End Property

    ''' <summary>
    ''' NEl has the same four-field layout as ME: an amount and a concentration for each of the two
    ''' variants.
    ''' </summary>
    Public ReadOnly Property NEl_LactCows() As Single
        Get
            Return _NEl_LactCows
        End Get
    End Property

    Public ReadOnly Property NEl_LactCows_Conc() As Single
        Get
            Return _NEl_LactCows_Conc
        End Get
    End Property

    Public ReadOnly Property NEl_Other() As Single
        Get
            Return _NEl_Other
        End Get
    End Property

    Public ReadOnly Property NEl_Other_Conc() As Single
        Get
            Return _NEl_Other_Conc
        End Get
    End Property

    Public ReadOnly Property NEg_LactCows() As Single
        Get
            Return _NEg_LactCows
        End Get
    End Property

    Public ReadOnly Property NEg_LactCows_Conc() As Single
        Get
            Return _NEg_LactCows_Conc
        End Get
    End Property

    Public ReadOnly Property NEg_Other() As Single
        Get
            Return _NEg_Other
        End Get
    End Property

    Public ReadOnly Property NEg_Other_Conc() As Single
        Get
            Return _NEg_Other_Conc
        End Get
    End Property

    Public ReadOnly Property NEm_LactCows() As Single
        Get
            Return _NEm_LactCows
        End Get
    End Property

    Public ReadOnly Property NEm_LactCows_Conc() As Single
        Get
            Return _NEm_LactCows_Conc
        End Get
    End Property

    Public ReadOnly Property NEm_Other() As Single
        Get
            Return _NEm_Other
        End Get
    End Property

    Public ReadOnly Property NEm_Other_Conc() As Single
        Get
            Return _NEm_Other_Conc
        End Get
    End Property

    ''' <summary>
    ''' The totals and the concentrations at the end of this region are separate fields too.
    ''' Total_ME is not derived from ME_LactCows or ME_Other by this getter.
    ''' </summary>
    Public ReadOnly Property Total_ME() As Single
        Get
            Return _Total_ME
        End Get
    End Property

    Public ReadOnly Property Total_NEl() As Single
        Get
            Return _Total_NEl
        End Get
    End Property

    Public ReadOnly Property Total_NEg() As Single
        Get
            Return _Total_NEg
        End Get
    End Property

    Public ReadOnly Property Total_NEm() As Single
        Get
            Return _Total_NEm
        End Get
    End Property

    ''' <summary>
    ''' Returned as stored; nothing here divides Total_ME by intake.
    ''' </summary>
    Public ReadOnly Property ME_Conc() As Single
        Get
            Return _ME_Conc
        End Get
    End Property

    Public ReadOnly Property NEl_Conc() As Single
        Get
            Return _NEl_Conc
        End Get
    End Property

    Public ReadOnly Property NEg_Conc() As Single
        Get
            Return _NEg_Conc
        End Get
    End Property

    Public ReadOnly Property NEm_Conc() As Single
        Get
            Return _NEm_Conc
        End Get
    End Property

#End Region

#Region "Protein"

    ''' <summary>
    ''' Uses the same raw Object lookup as the Digestibility region: Nothing for an unknown feed and
    ''' no conversion applied.
    ''' </summary>
    Public ReadOnly Property RUP(ByVal X As String) As Object
        Get
            Return _RUP(X)
        End Get
    End Property

    Public ReadOnly Property RUP_g(ByVal X As String) As Object
        Get
            Return _RUP_g(X)
        End Get
    End Property

    ''' <summary>
    ''' RUP_g and RDP_g read separate tables. Nothing in this file makes their sum for a feed match
    ''' CP_Intake()(X).
    ''' </summary>
    Public ReadOnly Property RDP_g(ByVal X As String) As Object
        Get
            Return _RDP_g(X)
        End Get
    End Property

    ''' <summary>
    ''' This is the last keyed lookup in the file. It throws NullReferenceException if _MP has not
    ''' been assigned, and it returns Nothing for a feed absent from the table.
    ''' </summary>
    Public ReadOnly Property MP(ByVal X As String) As Object
        Get
            Return _MP(X)
        End Get
    End Property

    ''' <summary>
    ''' Returns the live _RUP table, so entries set through it are what RUP(X) returns afterwards.
    ''' </summary>
    Public ReadOnly Property RUP() As Hashtable
        Get
            Return _RUP
        End Get
    End Property

    Public ReadOnly Property RUP_g() As Hashtable
        Get
            Return _RUP_g
        End Get
    End Property

    Public ReadOnly Property RDP_g() As Hashtable
        Get
            Return _RDP_g
        End Get
    End Property

    Public ReadOnly Property MP() As Hashtable
        Get
            Return _MP
        End Get
    End Property

    ''' <summary>
    ''' per_RUP_of_CP and per_RDP_of_CP are separate fields, so nothing here keeps them summing to a
    ''' fixed total.
    ''' </summary>
    Public ReadOnly Property per_RUP_of_CP() As Single
        Get
            Return _per_RUP_of_CP
        End Get
    End Property

    Public ReadOnly Property per_RUP_of_DM() As Single
        Get
            Return _per_RUP_of_DM
        End Get
    End Property

    ''' <summary>
    ''' This is the last getter in the class section; like the others, it returns a stored Single
    ''' unchanged.
    ''' </summary>
    Public ReadOnly Property per_RDP_of_CP() As Single
        Get
            Return _per_RDP_of_CP
        End Get
    End Property

#End Region

#End Region

End Class
