Partial Public Class clsLowerTract

#Region " Fatty Acid Properties "

    ''' <summary>
    ''' Each acid has a pair of overloads that differ only by parameter. The String overload reads
    ''' one feed's value from the same table that the parameterless overload returns whole.
    ''' </summary>
    Public Overloads ReadOnly Property Absorbed_C12_0(ByVal X As String) As Single
        Get
            ' A feed name that is not in the Hashtable returns Nothing, and CSng(Nothing) converts
            ' to 0. An unknown or misspelled name therefore reads as zero absorption and raises no
            ' error. A Nothing key raises ArgumentNullException from the Hashtable. A stored value
            ' that cannot convert to Single raises InvalidCastException.
            Return CSng(_Absorbed_C12_0(X))
        End Get
    End Property
    ''' <summary>
    ''' Indexing the returned table directly, as in Absorbed_C12_0()(name), gives the raw Object
    ''' entry with no conversion to Single. That is Nothing for an absent name, where the keyed
    ''' overload gives 0, and the stored type otherwise.
    ''' </summary>
    Public Overloads ReadOnly Property Absorbed_C12_0() As Hashtable
        Get
            ' This returns the live table held by this instance, not a copy. ReadOnly only stops
            ' the field from being replaced. Entries a caller adds, removes or changes are seen by
            ' the keyed overload and by every later reader.
            Return _Absorbed_C12_0
        End Get
    End Property

    ''' <summary>
    ''' Each keyed overload in this region does the C12_0 lookup on its own table. A feed can
    ''' therefore have an entry in one acid table and none in another, reading as a real value in
    ''' the first and as 0 in the second. These getters do not keep the tables in step.
    ''' </summary>
    Public Overloads ReadOnly Property Absorbed_C14_0(ByVal X As String) As Single
        Get
            ' CSng rounds a stored Double to the nearest Single. If the table holds 0.1 as a
            ' Double, this returns about 0.100000001. Comparing that result with the table's own
            ' entry using = can then give False.
            Return CSng(_Absorbed_C14_0(X))
        End Get
    End Property
    ''' <summary>
    ''' The returned table is the same object the keyed overload reads. Calling Clear on it makes
    ''' every later keyed read of C14_0 return 0 for every feed.
    ''' </summary>
    Public Overloads ReadOnly Property Absorbed_C14_0() As Hashtable
        Get
            Return _Absorbed_C14_0
        End Get
    End Property

    ''' <summary>
    ''' The keyed read matches names with the comparer of the Hashtable held in the field. A name
    ''' that differs from a stored key in any way that comparer counts, such as a trailing space,
    ''' misses and reads as 0.
    ''' </summary>
    Public Overloads ReadOnly Property Absorbed_C16_0(ByVal X As String) As Single
        Get
            ' If an entry is stored as a String rather than a number, CSng parses it with the
            ' current culture's number format. The same stored text can then read as a different
            ' number when the culture setting changes.
            Return CSng(_Absorbed_C16_0(X))
        End Get
    End Property
    Public Overloads ReadOnly Property Absorbed_C16_0() As Hashtable
        Get
            Return _Absorbed_C16_0
        End Get
    End Property

    ''' <summary>
    ''' Callers that must know whether a feed has a C16_1 entry at all should call ContainsKey on
    ''' the table from the parameterless overload. The keyed overload's result cannot show this.
    ''' </summary>
    Public Overloads ReadOnly Property Absorbed_C16_1(ByVal X As String) As Single
        Get
            Return CSng(_Absorbed_C16_1(X))
        End Get
    End Property
    Public Overloads ReadOnly Property Absorbed_C16_1() As Hashtable
        Get
            Return _Absorbed_C16_1
        End Get
    End Property

    ''' <summary>
    ''' The hash lookup and the CSng conversion run again on every read. Code that uses one feed's
    ''' value several times can read it once into a local Single and reuse that.
    ''' </summary>
    Public Overloads ReadOnly Property Absorbed_C18_0(ByVal X As String) As Single
        Get
            Return CSng(_Absorbed_C18_0(X))
        End Get
    End Property
    ''' <summary>
    ''' The parameterless overload is the way to find which feeds have a C18_0 entry. Enumerating
    ''' the Hashtable yields DictionaryEntry items in no guaranteed order, so code must not rely on
    ''' feed order from it.
    ''' </summary>
    Public Overloads ReadOnly Property Absorbed_C18_0() As Hashtable
        Get
            Return _Absorbed_C18_0
        End Get
    End Property

    ''' <summary>
    ''' C18_1_Trans and C18_1_Cis are held in two separate tables. A caller that wants both forms
    ''' together for one feed adds the two keyed reads, for example 0.2 from the Trans table and 1.3
    ''' from the Cis table give 1.5.
    ''' </summary>
    Public Overloads ReadOnly Property Absorbed_C18_1_Trans(ByVal X As String) As Single
        Get
            Return CSng(_Absorbed_C18_1_Trans(X))
        End Get
    End Property
    Public Overloads ReadOnly Property Absorbed_C18_1_Trans() As Hashtable
        Get
            Return _Absorbed_C18_1_Trans
        End Get
    End Property

    Public Overloads ReadOnly Property Absorbed_C18_1_Cis(ByVal X As String) As Single
        Get
            Return CSng(_Absorbed_C18_1_Cis(X))
        End Get
    End Property
    Public Overloads ReadOnly Property Absorbed_C18_1_Cis() As Hashtable
        Get
            Return _Absorbed_C18_1_Cis
        End Get
    End Property

    Public Overloads ReadOnly Property Absorbed_C18_2(ByVal X As String) As Single
        Get
            Return CSng(_Absorbed_C18_2(X))
        End Get
    End Property
    Public Overloads ReadOnly Property Absorbed_C18_2() As Hashtable
        Get
            Return _Absorbed_C18_2
        End Get
    End Property

    Public Overloads ReadOnly Property Absorbed_C18_3(ByVal X As String) As Single
        Get
            Return CSng(_Absorbed_C18_3(X))
        End Get
    End Property
    Public Overloads ReadOnly Property Absorbed_C18_3() As Hashtable
        Get
            Return _Absorbed_C18_3
        End Get
    End Property

    ''' <summary>
    ''' Absorbed_Other is a table of its own. Reading it does not gather values from the named acid
    ''' tables, and adding a feed to a named table leaves this table unchanged.
    ''' </summary>
    Public Overloads ReadOnly Property Absorbed_Other(ByVal X As String) As Single
        Get
            Return CSng(_Absorbed_Other(X))
        End Get
    End Property
    Public Overloads ReadOnly Property Absorbed_Other() As Hashtable
        Get
            Return _Absorbed_Other
        End Get
    End Property

    ''' <summary>
    ''' Absorbed_FA is held apart from the ten per-acid tables above. The keyed read returns this
    ''' table's own entry for the feed, not the sum of that feed's ten per-acid keyed reads.
    ''' </summary>
    Public Overloads ReadOnly Property Absorbed_FA(ByVal X As String) As Single
        Get
            Return CSng(_Absorbed_FA(X))
        End Get
    End Property
    Public Overloads ReadOnly Property Absorbed_FA() As Hashtable
        Get
            Return _Absorbed_FA
        End Get
    End Property

    ''' <summary>
    ''' All results here are Single, which holds about seven significant digits. When one large flow
    ''' is added to or subtracted from another, the low digits of the smaller term are lost.
    ''' </summary>
    Public ReadOnly Property Total_Absorbed_C12_0() As Single
        Get
            ' This returns the total as last assigned. The getter does not sum the Absorbed_C12_0
            ' table, so changing that table's entries leaves this value as it was.
            Return _Total_Absorbed_C12_0
        End Get
    End Property

    ''' <summary>
    ''' If a total like this is built by adding per-feed values one at a time, a small value added
    ''' to a large running total can vanish. Near 100000 the spacing between Single values is
    ''' 0.0078125, so 100000 plus 0.001 stays 100000.
    ''' </summary>
    Public ReadOnly Property Total_Absorbed_C14_0() As Single
        Get
            Return _Total_Absorbed_C14_0
        End Get
    End Property

    Public ReadOnly Property Total_Absorbed_C16_0() As Single
        Get
            Return _Total_Absorbed_C16_0
        End Get
    End Property

    Public ReadOnly Property Total_Absorbed_C16_1() As Single
        Get
            Return _Total_Absorbed_C16_1
        End Get
    End Property

    Public ReadOnly Property Total_Absorbed_C18_0() As Single
        Get
            Return _Total_Absorbed_C18_0
        End Get
    End Property

    Public ReadOnly Property Total_Absorbed_C18_1_Trans() As Single
        Get
            Return _Total_Absorbed_C18_1_Trans
        End Get
    End Property

    Public ReadOnly Property Total_Absorbed_C18_1_Cis() As Single
        Get
            Return _Total_Absorbed_C18_1_Cis
        End Get
    End Property

    Public ReadOnly Property Total_Absorbed_C18_2() As Single
        Get
            Return _Total_Absorbed_C18_2
        End Get
    End Property

    Public ReadOnly Property Total_Absorbed_C18_3() As Single
        Get
            Return _Total_Absorbed_C18_3
        End Get
    End Property

    Public ReadOnly Property Total_Absorbed_Other() As Single
        Get
            Return _Total_Absorbed_Other
        End Get
    End Property

    Public ReadOnly Property Total_Absorbed_FA() As Single
        Get
            ' This is a stored value, not a sum of the individual acid totals above. Any agreement
            ' between this and those totals depends only on how the fields were assigned.
            Return _Total_Absorbed_FA
        End Get
    End Property

    ''' <summary>
    ''' Glycerol and Pigment each have a per-feed table and a separate stored total, as the acid
    ''' tables have their Total_ properties. The keyed and whole overloads here follow the same
    ''' lookup rules as the acid tables.
    ''' </summary>
    Public Overloads ReadOnly Property Glycerol_Absorbed(ByVal X As String) As Single
        Get
            Return CSng(_Glycerol_Absorbed(X))
        End Get
    End Property
    Public Overloads ReadOnly Property Glycerol_Absorbed() As Hashtable
        Get
            Return _Glycerol_Absorbed
        End Get
    End Property

    Public Overloads ReadOnly Property Pigment_Absorbed(ByVal X As String) As Single
        Get
            Return CSng(_Pigment_Absorbed(X))
        End Get
    End Property
    Public Overloads ReadOnly Property Pigment_Absorbed() As Hashtable
        Get
            Return _Pigment_Absorbed
        End Get
    End Property

    Public ReadOnly Property TotalGlycerol_Absorbed() As Single
        Get
            ' This is stored separately from the Glycerol_Absorbed table and is not recomputed
            ' from it on read.
            Return _TotalGlycerol_Absorbed
        End Get
    End Property

    Public ReadOnly Property TotalPigment_Absorbed() As Single
        Get
            ' This is stored separately from the Pigment_Absorbed table and is not recomputed from
            ' it on read.
            Return _TotalPigment_Absorbed
        End Get
    End Property

    Public ReadOnly Property Apparent_Absorption_C12_0() As Single
        Get
            ' No arithmetic runs on read, so this getter cannot fail however the value was
            ' produced. Whatever was stored is passed through unchanged, including NaN or infinity
            ' from an earlier Single division.
            Return _Apparent_Absorption_C12_0
        End Get
    End Property

    Public ReadOnly Property Apparent_Absorption_C14_0() As Single
        Get
            Return _Apparent_Absorption_C14_0
        End Get
    End Property

    Public ReadOnly Property Apparent_Absorption_C16_0() As Single
        Get
            ' A NaN stored in any of these apparent absorption fields compares unequal to every
            ' value, itself included, so tests with =, < or > all give False. Single.IsNaN is the
            ' check that detects it.
            Return _Apparent_Absorption_C16_0
        End Get
    End Property

    Public ReadOnly Property Apparent_Absorption_C16_1() As Single
        Get
            Return _Apparent_Absorption_C16_1
        End Get
    End Property

    Public ReadOnly Property Apparent_Absorption_C18_0() As Single
        Get
            Return _Apparent_Absorption_C18_0
        End Get
    End Property

    Public ReadOnly Property Apparent_Absorption_C18_1_Trans() As Single
        Get
            Return _Apparent_Absorption_C18_1_Trans
        End Get
    End Property

    Public ReadOnly Property Apparent_Absorption_C18_1_Cis() As Single
        Get
            Return _Apparent_Absorption_C18_1_Cis
        End Get
    End Property

    Public ReadOnly Property Apparent_Absorption_C18_2() As Single
        Get
            Return _Apparent_Absorption_C18_2
        End Get
    End Property

    Public ReadOnly Property Apparent_Absorption_C18_3() As Single
        Get
            Return _Apparent_Absorption_C18_3
        End Get
    End Property

    Public ReadOnly Property Apparent_Absorption_Other() As Single
        Get
            Return _Apparent_Absorption_Other
        End Get
    End Property

    ''' <summary>
    ''' Apparent_Absorption_FA is stored on its own and is not derived from the ten per-acid
    ''' apparent absorption values above it.
    ''' </summary>
    Public ReadOnly Property Apparent_Absorption_FA() As Single
        Get
            Return _Apparent_Absorption_FA
        End Get
    End Property

    ''' <summary>
    ''' Glycerol and Pigment complete the apparent absorption set. Like the acid values, each is
    ''' read with no check of its range.
    ''' </summary>
    Public ReadOnly Property Apparent_Absorption_Glycerol() As Single
        Get
            Return _Apparent_Absorption_Glycerol
        End Get
    End Property

    Public ReadOnly Property Apparent_Absorption_Pigment() As Single
        Get
            Return _Apparent_Absorption_Pigment
        End Get
    End Property

#End Region

#Region "FA unabsorbed flow"

    ''' <summary>
    ''' The duodenal composition values below are read from fields and are not recomputed on access.
    ''' They reflect only the most recent assignment.
    ''' </summary>
    Public ReadOnly Property Total_EE_Flow() As Single
        Get
            ' Total_EE_Flow is not summed from the composition values below. Those composition
            ' values are also not scaled by it when read.
            Return _Total_EE_Flow
        End Get
    End Property

    ''' <summary>
    ''' There are three composition sets. The FA set has ten members, one per acid including Other.
    ''' The EE set has those ten plus Glycerol and Pigment, twelve in all. The EE_wo_Pigment set has
    ''' the ten plus Glycerol, eleven in all.
    ''' </summary>
    Public ReadOnly Property FA_Duodenal_Comp_C12_0() As Single
        Get
            Return _FA_Duodenal_Comp_C12_0
        End Get
    End Property

    Public ReadOnly Property FA_Duodenal_Comp_C14_0() As Single
        Get
            Return _FA_Duodenal_Comp_C14_0
        End Get
    End Property

    Public ReadOnly Property FA_Duodenal_Comp_C16_0() As Single
        Get
            Return _FA_Duodenal_Comp_C16_0
        End Get
    End Property

    Public ReadOnly Property FA_Duodenal_Comp_C16_1() As Single
        Get
            Return _FA_Duodenal_Comp_C16_1
        End Get
    End Property

    Public ReadOnly Property FA_Duodenal_Comp_C18_0() As Single
        Get
            Return _FA_Duodenal_Comp_C18_0
        End Get
    End Property

    Public ReadOnly Property FA_Duodenal_Comp_C18_1_Trans() As Single
        Get
            Return _FA_Duodenal_Comp_C18_1_Trans
        End Get
    End Property

    Public ReadOnly Property FA_Duodenal_Comp_C18_1_Cis() As Single
        Get
            Return _FA_Duodenal_Comp_C18_1_Cis
        End Get
    End Property

    Public ReadOnly Property FA_Duodenal_Comp_C18_2() As Single
        Get
            Return _FA_Duodenal_Comp_C18_2
        End Get
    End Property

    Public ReadOnly Property FA_Duodenal_Comp_C18_3() As Single
        Get
            Return _FA_Duodenal_Comp_C18_3
        End Get
    End Property

    Public ReadOnly Property FA_Duodenal_Comp_Other() As Single
        Get
            Return _FA_Duodenal_Comp_Other
        End Get
    End Property

    ''' <summary>
    ''' The EE set reads different fields from the FA set. The EE value for an acid therefore need
    ''' not equal FA_Duodenal_Comp for the same acid, and nothing in these getters ties the two
    ''' together.
    ''' </summary>
    Public ReadOnly Property EE_Duodenal_Comp_C12_0() As Single
        Get
            Return _EE_Duodenal_Comp_C12_0
        End Get
    End Property

    Public ReadOnly Property EE_Duodenal_Comp_C14_0() As Single
        Get
            Return _EE_Duodenal_Comp_C14_0
        End Get
    End Property

    Public ReadOnly Property EE_Duodenal_Comp_C16_0() As Single
        Get
            Return _EE_Duodenal_Comp_C16_0
        End Get
    End Property

    Public ReadOnly Property EE_Duodenal_Comp_C16_1() As Single
        Get
            Return _EE_Duodenal_Comp_C16_1
        End Get
    End Property

    Public ReadOnly Property EE_Duodenal_Comp_C18_0() As Single
        Get
            Return _EE_Duodenal_Comp_C18_0
        End Get
    End Property

    Public ReadOnly Property EE_Duodenal_Comp_C18_1_Trans() As Single
        Get
            Return _EE_Duodenal_Comp_C18_1_Trans
        End Get
    End Property

    Public ReadOnly Property EE_Duodenal_Comp_C18_1_Cis() As Single
        Get
            Return _EE_Duodenal_Comp_C18_1_Cis
        End Get
    End Property

    Public ReadOnly Property EE_Duodenal_Comp_C18_2() As Single
        Get
            Return _EE_Duodenal_Comp_C18_2
        End Get
    End Property

    Public ReadOnly Property EE_Duodenal_Comp_C18_3() As Single
        Get
            Return _EE_Duodenal_Comp_C18_3
        End Get
    End Property

    Public ReadOnly Property EE_Duodenal_Comp_Other() As Single
        Get
            Return _EE_Duodenal_Comp_Other
        End Get
    End Property

    ''' <summary>
    ''' Glycerol and Pigment appear only in the EE-based sets, not in the FA_Duodenal_Comp set. Code
    ''' that walks the acids and then these extras must treat the two sets as having different
    ''' members.
    ''' </summary>
    Public ReadOnly Property EE_Duodenal_Comp_Glycerol() As Single
        Get
            Return _EE_Duodenal_Comp_Glycerol
        End Get
    End Property

    Public ReadOnly Property EE_Duodenal_Comp_Pigment() As Single
        Get
            Return _EE_Duodenal_Comp_Pigment
        End Get
    End Property

    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_C12_0() As Single
        Get
            ' This set has no pigment member. The without-pigment composition is held in its own
            ' fields, separate from the EE_Duodenal_Comp values.
            Return _EE_wo_Pigment_Duodenal_Comp_C12_0
        End Get
    End Property

    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_C14_0() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_C14_0
        End Get
    End Property

    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_C16_0() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_C16_0
        End Get
    End Property

    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_C16_1() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_C16_1
        End Get
    End Property

    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_C18_0() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_C18_0
        End Get
    End Property

    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_C18_1_Trans() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_C18_1_Trans
        End Get
    End Property

    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_C18_1_Cis() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_C18_1_Cis
        End Get
    End Property

    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_C18_2() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_C18_2
        End Get
    End Property

    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_C18_3() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_C18_3
        End Get
    End Property

    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_Other() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_Other
        End Get
    End Property

    ''' <summary>
    ''' With Pigment absent, Glycerol is the only member of this set beyond the ten acid entries.
    ''' </summary>
    Public ReadOnly Property EE_wo_Pigment_Duodenal_Comp_Glycerol() As Single
        Get
            Return _EE_wo_Pigment_Duodenal_Comp_Glycerol
        End Get
    End Property

#End Region

#Region " Intestinal Absorption "

    Public ReadOnly Property FC_Abs_TP() As Single
        Get
            ' Each nutrient is split into three stored values, FC, NFC and Micro. No combined
            ' total is derived here, so a caller that needs the sum must add the three itself.
            Return _FC_Abs_TP
        End Get
    End Property

    ''' <summary>
    ''' For example, if FC, NFC and Micro hold 1.2, 0.3 and 0.5, the three getters return those
    ''' values unchanged. A combined figure of about 2.0 exists only once the caller adds them.
    ''' </summary>
    Public ReadOnly Property NFC_Abs_TP() As Single
        Get
            Return _NFC_Abs_TP
        End Get
    End Property

    Public ReadOnly Property Micro_Abs_TP() As Single
        Get
            Return _Micro_Abs_TP
        End Get
    End Property

    ''' <summary>
    ''' The FC, NFC and Micro triple repeats for TP, CW, NA, CHO, the three EE variants and Ash.
    ''' That gives eight triples, twenty-four stored Singles in all, none computed from another.
    ''' </summary>
    Public ReadOnly Property FC_Abs_CW() As Single
        Get
            Return _FC_Abs_CW
        End Get
    End Property

    Public ReadOnly Property NFC_Abs_CW() As Single
        Get
            Return _NFC_Abs_CW
        End Get
    End Property

    Public ReadOnly Property Micro_Abs_CW() As Single
        Get
            Return _Micro_Abs_CW
        End Get
    End Property

    Public ReadOnly Property FC_Abs_NA() As Single
        Get
            Return _FC_Abs_NA
        End Get
    End Property

    Public ReadOnly Property NFC_Abs_NA() As Single
        Get
            Return _NFC_Abs_NA
        End Get
    End Property

    Public ReadOnly Property Micro_Abs_NA() As Single
        Get
            Return _Micro_Abs_NA
        End Get
    End Property

    Public ReadOnly Property FC_Abs_CHO() As Single
        Get
            Return _FC_Abs_CHO
        End Get
    End Property

    Public ReadOnly Property NFC_Abs_CHO() As Single
        Get
            Return _NFC_Abs_CHO
        End Get
    End Property

    Public ReadOnly Property Micro_Abs_CHO() As Single
        Get
            Return _Micro_Abs_CHO
        End Get
    End Property

    ''' <summary>
    ''' The without-fat-model, with-fat-model and unqualified EE absorptions are three independent
    ''' stored fields. Reading one does not derive it from the other two.
    ''' </summary>
    Public ReadOnly Property FC_Abs_EE_wo_FatModel() As Single
        Get
            Return _FC_Abs_EE_wo_FatModel
        End Get
    End Property

    Public ReadOnly Property NFC_Abs_EE_wo_FatModel() As Single
        Get
            Return _NFC_Abs_EE_wo_FatModel
        End Get
    End Property

    Public ReadOnly Property Micro_Abs_EE_wo_FatModel() As Single
        Get
            Return _Micro_Abs_EE_wo_FatModel
        End Get
    End Property

    Public ReadOnly Property FC_Abs_EE_w_FatModel() As Single
        Get
            Return _FC_Abs_EE_w_FatModel
        End Get
    End Property

    Public ReadOnly Property NFC_Abs_EE_w_FatModel() As Single
        Get
            Return _NFC_Abs_EE_w_FatModel
        End Get
    End Property

    Public ReadOnly Property Micro_Abs_EE_w_FatModel() As Single
        Get
            Return _Micro_Abs_EE_w_FatModel
        End Get
    End Property

    Public ReadOnly Property FC_Abs_EE() As Single
        Get
            Return _FC_Abs_EE
        End Get
    End Property

    Public ReadOnly Property NFC_Abs_EE() As Single
        Get
            Return _NFC_Abs_EE
        End Get
    End Property

    Public ReadOnly Property Micro_Abs_EE() As Single
        Get
            Return _Micro_Abs_EE
        End Get
    End Property

    Public ReadOnly Property FC_Abs_Ash() As Single
        Get
            Return _FC_Abs_Ash
        End Get
    End Property

    Public ReadOnly Property NFC_Abs_Ash() As Single
        Get
            Return _NFC_Abs_Ash
        End Get
    End Property

    Public ReadOnly Property Micro_Abs_Ash() As Single
        Get
            Return _Micro_Abs_Ash
        End Get
    End Property

#End Region

#Region "EE broken down"

    ''' <summary>
    ''' The broken-down EE flows repeat the FC, NFC and Micro split for each acid and for glycerol.
    ''' Like the other values here, each one is read directly from its own field.
    ''' </summary>
    Public ReadOnly Property FC_EE_Brk_Flow_C12_0() As Single
        Get
            Return _FC_EE_Brk_Flow_C12_0
        End Get
    End Property

    Public ReadOnly Property NFC_EE_Brk_Flow_C12_0() As Single
        Get
            Return _NFC_EE_Brk_Flow_C12_0
        End Get
    End Property

    Public ReadOnly Property Micro_EE_Brk_Flow_C12_0() As Single
        Get
            Return _Micro_EE_Brk_Flow_C12_0
        End Get
    End Property

    Public ReadOnly Property FC_EE_Brk_Flow_C14_0() As Single
        Get
            Return _FC_EE_Brk_Flow_C14_0
        End Get
    End Property

    Public ReadOnly Property NFC_EE_Brk_Flow_C14_0() As Single
        Get
            Return _NFC_EE_Brk_Flow_C14_0
        End Get
    End Property

    Public ReadOnly Property Micro_EE_Brk_Flow_C14_0() As Single
        Get
            Return _Micro_EE_Brk_Flow_C14_0
        End Get
    End Property

    Public ReadOnly Property FC_EE_Brk_Flow_C16_0() As Single
        Get
            Return _FC_EE_Brk_Flow_C16_0
        End Get
    End Property

    Public ReadOnly Property NFC_EE_Brk_Flow_C16_0() As Single
        Get
            Return _NFC_EE_Brk_Flow_C16_0
        End Get
    End Property

    Public ReadOnly Property Micro_EE_Brk_Flow_C16_0() As Single
        Get
            Return _Micro_EE_Brk_Flow_C16_0
        End Get
    End Property

    Public ReadOnly Property FC_EE_Brk_Flow_C16_1() As Single
        Get
            Return _FC_EE_Brk_Flow_C16_1
        End Get
    End Property

    Public ReadOnly Property NFC_EE_Brk_Flow_C16_1() As Single
        Get
            Return _NFC_EE_Brk_Flow_C16_1
        End Get
    End Property

    Public ReadOnly Property Micro_EE_Brk_Flow_C16_1() As Single
        Get
            Return _Micro_EE_Brk_Flow_C16_1
        End Get
    End Property

    Public ReadOnly Property FC_EE_Brk_Flow_C18_0() As Single
        Get
            Return _FC_EE_Brk_Flow_C18_0
        End Get
    End Property

    Public ReadOnly Property NFC_EE_Brk_Flow_C18_0() As Single
        Get
            Return _NFC_EE_Brk_Flow_C18_0
        End Get
    End Property

    Public ReadOnly Property Micro_EE_Brk_Flow_C18_0() As Single
        Get
            Return _Micro_EE_Brk_Flow_C18_0
        End Get
    End Property

    Public ReadOnly Property FC_EE_Brk_Flow_C18_1_Trans() As Single
        Get
            Return _FC_EE_Brk_Flow_C18_1_Trans
        End Get
    End Property

    Public ReadOnly Property NFC_EE_Brk_Flow_C18_1_Trans() As Single
        Get
            Return _NFC_EE_Brk_Flow_C18_1_Trans
        End Get
    End Property

    Public ReadOnly Property Micro_EE_Brk_Flow_C18_1_Trans() As Single
        Get
            Return _Micro_EE_Brk_Flow_C18_1_Trans
        End Get
    End Property

    Public ReadOnly Property FC_EE_Brk_Flow_C18_1_Cis() As Single
        Get
            Return _FC_EE_Brk_Flow_C18_1_Cis
        End Get
    End Property

    Public ReadOnly Property NFC_EE_Brk_Flow_C18_1_Cis() As Single
        Get
            Return _NFC_EE_Brk_Flow_C18_1_Cis
        End Get
    End Property

    Public ReadOnly Property Micro_EE_Brk_Flow_C18_1_Cis() As Single
        Get
            Return _Micro_EE_Brk_Flow_C18_1_Cis
        End Get
    End Property

    Public ReadOnly Property FC_EE_Brk_Flow_C18_2() As Single
        Get
            Return _FC_EE_Brk_Flow_C18_2
        End Get
    End Property

    Public ReadOnly Property NFC_EE_Brk_Flow_C18_2() As Single
        Get
            Return _NFC_EE_Brk_Flow_C18_2
        End Get
    End Property

    Public ReadOnly Property Micro_EE_Brk_Flow_C18_2() As Single
        Get
            Return _Micro_EE_Brk_Flow_C18_2
        End Get
    End Property

    Public ReadOnly Property FC_EE_Brk_Flow_C18_3() As Single
        Get
            Return _FC_EE_Brk_Flow_C18_3
        End Get
    End Property

    Public ReadOnly Property NFC_EE_Brk_Flow_C18_3() As Single
        Get
            Return _NFC_EE_Brk_Flow_C18_3
        End Get
    End Property

    Public ReadOnly Property Micro_EE_Brk_Flow_C18_3() As Single
        Get
            Return _Micro_EE_Brk_Flow_C18_3
        End Get
    End Property

    Public ReadOnly Property FC_EE_Brk_Flow_Other() As Single
        Get
            Return _FC_EE_Brk_Flow_Other
        End Get
    End Property

    Public ReadOnly Property NFC_EE_Brk_Flow_Other() As Single
        Get
            Return _NFC_EE_Brk_Flow_Other
        End Get
    End Property

    Public ReadOnly Property Micro_EE_Brk_Flow_Other() As Single
        Get
            Return _Micro_EE_Brk_Flow_Other
        End Get
    End Property

    ''' <summary>
    ''' Glycerol closes the breakdown. There is no pigment entry among these FC, NFC and Micro
    ''' flows, so pigment appears only in the Pigment_ members elsewhere in this class.
    ''' </summary>
    Public ReadOnly Property FC_EE_Brk_Flow_Glycerol() As Single
        Get
            Return _FC_EE_Brk_Flow_Glycerol
        End Get
    End Property

    Public ReadOnly Property NFC_EE_Brk_Flow_Glycerol() As Single
        Get
            Return _NFC_EE_Brk_Flow_Glycerol
        End Get
    End Property

    Public ReadOnly Property Micro_EE_Brk_Flow_Glycerol() As Single
        Get
            Return _Micro_EE_Brk_Flow_Glycerol
        End Get
    End Property

    ''' <summary>
    ''' The absorption triples match the EE_Brk_Flow triples member for member: eleven of each, for
    ''' the ten acids and glycerol. Each Abs value is stored apart from its Brk_Flow partner, so any
    ''' per-part absorbed fraction, such as FC_Abs_C12_0 over FC_EE_Brk_Flow_C12_0, is left to the
    ''' caller.
    ''' </summary>
    Public ReadOnly Property FC_Abs_C12_0() As Single
        Get
            Return _FC_Abs_C12_0
        End Get
    End Property

    Public ReadOnly Property NFC_Abs_C12_0() As Single
        Get
            Return _NFC_Abs_C12_0
        End Get
    End Property

    Public ReadOnly Property Micro_Abs_C12_0() As Single
        Get
            Return _Micro_Abs_C12_0
        End Get
    End Property

    Public ReadOnly Property FC_Abs_C14_0() As Single
        Get
            Return _FC_Abs_C14_0
        End Get
    End Property

    Public ReadOnly Property NFC_Abs_C14_0() As Single
        Get
            Return _NFC_Abs_C14_0
        End Get
    End Property

    Public ReadOnly Property Micro_Abs_C14_0() As Single
        Get
            Return _Micro_Abs_C14_0
        End Get
    End Property

    Public ReadOnly Property FC_Abs_C16_0() As Single
        Get
            Return _FC_Abs_C16_0
        End Get
    End Property

    Public ReadOnly Property NFC_Abs_C16_0() As Single
        Get
            Return _NFC_Abs_C16_0
        End Get
    End Property

    Public ReadOnly Property Micro_Abs_C16_0() As Single
        Get
            Return _Micro_Abs_C16_0
        End Get
    End Property

    Public ReadOnly Property FC_Abs_C16_1() As Single
        Get
            Return _FC_Abs_C16_1
        End Get
    End Property

    Public ReadOnly Property NFC_Abs_C16_1() As Single
        Get
            Return _NFC_Abs_C16_1
        End Get
    End Property

    Public ReadOnly Property Micro_Abs_C16_1() As Single
        Get
            Return _Micro_Abs_C16_1
        End Get
    End Property

    Public ReadOnly Property FC_Abs_C18_0() As Single
        Get
            Return _FC_Abs_C18_0
        End Get
    End Property

    Public ReadOnly Property NFC_Abs_C18_0() As Single
        Get
            Return _NFC_Abs_C18_0
        End Get
    End Property

    Public ReadOnly Property Micro_Abs_C18_0() As Single
        Get
            Return _Micro_Abs_C18_0
        End Get
    End Property

    Public ReadOnly Property FC_Abs_C18_1_Trans() As Single
        Get
            Return _FC_Abs_C18_1_Trans
        End Get
    End Property

    Public ReadOnly Property NFC_Abs_C18_1_Trans() As Single
        Get
            Return _NFC_Abs_C18_1_Trans
        End Get
    End Property

    Public ReadOnly Property Micro_Abs_C18_1_Trans() As Single
        Get
            Return _Micro_Abs_C18_1_Trans
        End Get
    End Property

    Public ReadOnly Property FC_Abs_C18_1_Cis() As Single
        Get
            Return _FC_Abs_C18_1_Cis
        End Get
    End Property

    Public ReadOnly Property NFC_Abs_C18_1_Cis() As Single
        Get
            Return _NFC_Abs_C18_1_Cis
        End Get
    End Property

    Public ReadOnly Property Micro_Abs_C18_1_Cis() As Single
        Get
            Return _Micro_Abs_C18_1_Cis
        End Get
    End Property

    Public ReadOnly Property FC_Abs_C18_2() As Single
        Get
            Return _FC_Abs_C18_2
        End Get
    End Property

    Public ReadOnly Property NFC_Abs_C18_2() As Single
        Get
            Return _NFC_Abs_C18_2
        End Get
    End Property

    Public ReadOnly Property Micro_Abs_C18_2() As Single
        Get
            Return _Micro_Abs_C18_2
        End Get
    End Property

    Public ReadOnly Property FC_Abs_C18_3() As Single
        Get
            Return _FC_Abs_C18_3
        End Get
    End Property

    Public ReadOnly Property NFC_Abs_C18_3() As Single
        Get
            Return _NFC_Abs_C18_3
        End Get
    End Property

    Public ReadOnly Property Micro_Abs_C18_3() As Single
        Get
            Return _Micro_Abs_C18_3
        End Get
    End Property

    Public ReadOnly Property FC_Abs_Other() As Single
        Get
            Return _FC_Abs_Other
        End Get
    End Property

    Public ReadOnly Property NFC_Abs_Other() As Single
        Get
            Return _NFC_Abs_Other
        End Get
    End Property

    Public ReadOnly Property Micro_Abs_Other() As Single
        Get
            Return _Micro_Abs_Other
        End Get
    End Property

    Public ReadOnly Property FC_Abs_Glycerol() As Single
        Get
            Return _FC_Abs_Glycerol
        End Get
    End Property

    Public ReadOnly Property NFC_Abs_Glycerol() As Single
        Get
            Return _NFC_Abs_Glycerol
        End Get
    End Property

    Public ReadOnly Property Micro_Abs_Glycerol() As Single
        Get
            Return _Micro_Abs_Glycerol
        End Get
    End Property

#End Region

#Region "Fatty Acid Flow and Absorption"

    ''' <summary>
    ''' Flow and absorption for each acid are stored as separate fields. Reading one does not
    ''' compute the other.
    ''' </summary>
    Public ReadOnly Property C12_0_Flow() As Single
        Get
            ' Any ratio of a flow and its absorption is formed by the caller. For example, a flow
            ' of 2.0 and an absorption of 1.5 give 0.75. With a flow of 0, Single division gives
            ' infinity, or NaN when the absorption is also 0, and raises no exception.
            Return _C12_0_Flow
        End Get
    End Property

    Public ReadOnly Property C12_0_Abs() As Single
        Get
            Return _C12_0_Abs
        End Get
    End Property

    Public ReadOnly Property C14_0_Flow() As Single
        Get
            Return _C14_0_Flow
        End Get
    End Property

    Public ReadOnly Property C14_0_Abs() As Single
        Get
            Return _C14_0_Abs
        End Get
    End Property

    Public ReadOnly Property C16_0_Flow() As Single
        Get
            Return _C16_0_Flow
        End Get
    End Property

    Public ReadOnly Property C16_0_Abs() As Single
        Get
            Return _C16_0_Abs
        End Get
    End Property

    Public ReadOnly Property C16_1_Flow() As Single
        Get
            Return _C16_1_Flow
        End Get
    End Property

    Public ReadOnly Property C16_1_Abs() As Single
        Get
            Return _C16_1_Abs
        End Get
    End Property

    Public ReadOnly Property C18_0_Flow() As Single
        Get
            Return _C18_0_Flow
        End Get
    End Property

    Public ReadOnly Property C18_0_Abs() As Single
        Get
            Return _C18_0_Abs
        End Get
    End Property

    Public ReadOnly Property C18_1_Trans_Flow() As Single
        Get
            Return _C18_1_Trans_Flow
        End Get
    End Property

    Public ReadOnly Property C18_1_Trans_Abs() As Single
        Get
            Return _C18_1_Trans_Abs
        End Get
    End Property

    Public ReadOnly Property C18_1_Cis_Flow() As Single
        Get
            Return _C18_1_Cis_Flow
        End Get
    End Property

    Public ReadOnly Property C18_1_Cis_Abs() As Single
        Get
            Return _C18_1_Cis_Abs
        End Get
    End Property

    Public ReadOnly Property C18_2_Flow() As Single
        Get
            Return _C18_2_Flow
        End Get
    End Property

    Public ReadOnly Property C18_2_Abs() As Single
        Get
            Return _C18_2_Abs
        End Get
    End Property

    Public ReadOnly Property C18_3_Flow() As Single
        Get
            Return _C18_3_Flow
        End Get
    End Property

    Public ReadOnly Property C18_3_Abs() As Single
        Get
            Return _C18_3_Abs
        End Get
    End Property

    ''' <summary>
    ''' This pair is named C_Other_Flow and C_Other_Abs, with a C_ prefix, unlike the plain Other
    ''' suffix used by the other regions. A search for Other_Flow alone will not find it.
    ''' </summary>
    Public ReadOnly Property C_Other_Flow() As Single
        Get
            Return _C_Other_Flow
        End Get
    End Property

    Public ReadOnly Property C_Other_Abs() As Single
        Get
            Return _C_Other_Abs
        End Get
    End Property

    ''' <summary>
    ''' Glycerol_Flow and Glycerol_Abs are single stored values. They are distinct from the per-feed
    ''' Glycerol_Absorbed table, from TotalGlycerol_Absorbed and from the FC, NFC and Micro glycerol
    ''' triples. Nothing here keeps these in agreement.
    ''' </summary>
    Public ReadOnly Property Glycerol_Flow() As Single
        Get
            Return _Glycerol_Flow
        End Get
    End Property

    Public ReadOnly Property Glycerol_Abs() As Single
        Get
            Return _Glycerol_Abs
        End Get
    End Property

    ''' <summary>
    ''' Pigment has a flow and an absorption here, but no FC, NFC and Micro split anywhere in this
    ''' class's members.
    ''' </summary>
    Public ReadOnly Property Pigment_Flow() As Single
        Get
            Return _Pigment_Flow

        End Get
    End Property


    Public ReadOnly Property Pigment_Abs() As Single
        Get
            Return _Pigment_Abs
        End Get
    End Property

#End Region

    Public ReadOnly Property Total_Bact_Ash() As Single
        Get
            ' This and the ash values below are stored results. None of them is recomputed from
            ' the Ash absorption values when read.
            Return _Total_Bact_Ash
        End Get
    End Property

    ''' <summary>
    ''' Feed_Available_Ash and Feed_Digested_Ash are read from independent fields. No relation
    ''' between them, such as one bounding the other, is applied when they are read.
    ''' </summary>
    Public ReadOnly Property Feed_Available_Ash() As Single
        Get
            Return _Feed_Available_Ash
        End Get
    End Property

    Public ReadOnly Property Feed_Digested_Ash() As Single
        Get
            Return _Feed_Digested_Ash
        End Get
    End Property

    Public ReadOnly Property Micro_Digested_Ash() As Single
        Get
            Return _Micro_Digested_Ash
        End Get
    End Property

#Region "Amino Acid ARRAY"

    Public Overloads ReadOnly Property AA_CW_Flow() As System.Array
        Get
            ' This exposes the stored array object itself, typed only as System.Array. Callers
            ' must cast it to index it with normal syntax. Writes through that reference change
            ' what the Integer overload returns.
            Return _AA_CW_Flow
        End Get
    End Property
    ''' <summary>
    ''' The Integer overload selects one element by position. The Feed_*_Flow members select by feed
    ''' name instead, so the two kinds of lookup are not interchangeable.
    ''' </summary>
    Public Overloads ReadOnly Property AA_CW_Flow(ByVal X As Integer) As Single
        Get
            ' This indexes the stored array directly. An index outside its bounds raises
            ' IndexOutOfRangeException, unlike the feed-keyed Hashtable lookups, which fall back
            ' to 0.
            Return _AA_CW_Flow(X)
        End Get
    End Property

    ''' <summary>
    ''' A caller holding the System.Array from a parameterless overload can read an element with
    ''' GetValue(i), which returns Object, and no cast is needed. Length and GetLowerBound(0) give
    ''' the range that the Integer overload accepts.
    ''' </summary>
    Public Overloads ReadOnly Property AA_NCW_Flow() As System.Array
        Get
            Return _AA_NCW_Flow
        End Get
    End Property
    Public Overloads ReadOnly Property AA_NCW_Flow(ByVal X As Integer) As Single
        Get
            Return _AA_NCW_Flow(X)
        End Get
    End Property

    ''' <summary>
    ''' These getters do not check that the CW, NCW and Bact arrays have the same length. A loop
    ''' bounded by one array's Length can therefore raise IndexOutOfRangeException when it indexes
    ''' another.
    ''' </summary>
    Public Overloads ReadOnly Property AA_Bact_Flow() As System.Array
        Get
            Return _AA_Bact_Flow
        End Get
    End Property
    Public Overloads ReadOnly Property AA_Bact_Flow(ByVal X As Integer) As Single
        Get
            Return _AA_Bact_Flow(X)
        End Get
    End Property

    Public Overloads ReadOnly Property Feed_MET_Flow(ByVal X As String) As Single
        Get
            ' This uses the same lookup rule as the fatty acid tables. A missing feed name or a
            ' Nothing entry both read as 0, so absence cannot be told apart from a true zero flow.
            Return CSng(_Feed_MET_Flow(X))
        End Get
    End Property
    Public Overloads ReadOnly Property Feed_MET_Flow() As Hashtable
        Get
            ' This returns the live table. Changes made through it are visible through the keyed
            ' overload.
            Return _Feed_MET_Flow
        End Get
    End Property

    ''' <summary>
    ''' There are ten Feed_*_Flow pairs, for MET, LYS, ARG, THR, LEU, ILE, VAL, HIS, PHE and TRP,
    ''' and each wraps its own Hashtable. A feed listed in one table can be absent from another and
    ''' reads as 0 there.
    ''' </summary>
    Public Overloads ReadOnly Property Feed_LYS_Flow(ByVal X As String) As Single
        Get
            Return CSng(_Feed_LYS_Flow(X))
        End Get
    End Property
    Public Overloads ReadOnly Property Feed_LYS_Flow() As Hashtable
        Get
            Return _Feed_LYS_Flow
        End Get
    End Property

    Public Overloads ReadOnly Property Feed_ARG_Flow(ByVal X As String) As Single
        Get
            Return CSng(_Feed_ARG_Flow(X))
        End Get
    End Property
    Public Overloads ReadOnly Property Feed_ARG_Flow() As Hashtable
        Get
            Return _Feed_ARG_Flow
        End Get
    End Property

    Public Overloads ReadOnly Property Feed_THR_Flow(ByVal X As String) As Single
        Get
            Return CSng(_Feed_THR_Flow(X))
        End Get
    End Property
    Public Overloads ReadOnly Property Feed_THR_Flow() As Hashtable
        Get
            Return _Feed_THR_Flow
        End Get
    End Property

    Public Overloads ReadOnly Property Feed_LEU_Flow(ByVal X As String) As Single
        Get
            Return CSng(_Feed_LEU_Flow(X))
        End Get
    End Property
    Public Overloads ReadOnly Property Feed_LEU_Flow() As Hashtable
        Get
            Return _Feed_LEU_Flow
        End Get
    End Property

    Public Overloads ReadOnly Property Feed_ILE_Flow(ByVal X As String) As Single
        Get
            Return CSng(_Feed_ILE_Flow(X))
        End Get
    End Property
    Public Overloads ReadOnly Property Feed_ILE_Flow() As Hashtable
        Get
            Return _Feed_ILE_Flow
        End Get
    End Property

    Public Overloads ReadOnly Property Feed_VAL_Flow(ByVal X As String) As Single
        Get
            Return CSng(_Feed_VAL_Flow(X))
        End Get
    End Property
    Public Overloads ReadOnly Property Feed_VAL_Flow() As Hashtable
        Get
            Return _Feed_VAL_Flow
        End Get
    End Property

    Public Overloads ReadOnly Property Feed_HIS_Flow(ByVal X As String) As Single
        Get
            Return CSng(_Feed_HIS_Flow(X))
        End Get
    End Property
    Public Overloads ReadOnly Property Feed_HIS_Flow() As Hashtable
        Get
            Return _Feed_HIS_Flow
        End Get
    End Property

    Public Overloads ReadOnly Property Feed_PHE_Flow(ByVal X As String) As Single
        Get
            Return CSng(_Feed_PHE_Flow(X))
        End Get
    End Property
    Public Overloads ReadOnly Property Feed_PHE_Flow() As Hashtable
        Get
            Return _Feed_PHE_Flow
        End Get
    End Property

    Public Overloads ReadOnly Property Feed_TRP_Flow(ByVal X As String) As Single
        Get
            Return CSng(_Feed_TRP_Flow(X))
        End Get
    End Property
    Public Overloads ReadOnly Property Feed_TRP_Flow() As Hashtable
        Get
            Return _Feed_TRP_Flow
        End Get
    End Property

    Public Overloads ReadOnly Property AA_Feed_Flow() As System.Array
        Get
            ' The per-feed amino acid flows are held in Hashtables keyed by feed name. This
            ' combined feed flow is a separate array, indexed by position, and reading it does not
            ' rebuild it from those tables.
            Return _AA_Feed_Flow
        End Get
    End Property
    ''' <summary>
    ''' These getters offer no way to turn a feed name into a position in AA_Feed_Flow. A per-feed
    ''' value from Feed_MET_Flow and an element here cannot be matched through these members.
    ''' </summary>
    Public Overloads ReadOnly Property AA_Feed_Flow(ByVal X As Integer) As Single
        Get
            Return _AA_Feed_Flow(X)
        End Get
    End Property

    Public Overloads ReadOnly Property AA_Flow() As System.Array
        Get
            ' AA_Flow is its own stored array. Reading it does not add together the CW, NCW, Bact
            ' or Feed arrays.
            Return _AA_Flow
        End Get
    End Property
    ''' <summary>
    ''' For example, if the elements of AA_Flow are 1.0, 2.0 and 3.0, AA_Total_Flow reads 6.0 only
    ''' if 6.0 was assigned to it.
    ''' </summary>
    Public Overloads ReadOnly Property AA_Flow(ByVal X As Integer) As Single
        Get
            Return _AA_Flow(X)
        End Get
    End Property

    Public ReadOnly Property AA_Total_Flow() As Single
        Get
            ' This is a single stored value. It is not summed from AA_Flow when read.
            Return _AA_Total_Flow
        End Get
    End Property

    Public Overloads ReadOnly Property AA_CW_Abs() As System.Array
        Get
            ' The absorption arrays follow the same pattern as the flow arrays. The parameterless
            ' overload returns the live array, and the Integer overload raises
            ' IndexOutOfRangeException outside its bounds.
            Return _AA_CW_Abs
        End Get
    End Property
    Public Overloads ReadOnly Property AA_CW_Abs(ByVal X As Integer) As Single
        Get
            Return _AA_CW_Abs(X)
        End Get
    End Property

    Public Overloads ReadOnly Property AA_NCW_Abs() As System.Array
        Get
            Return _AA_NCW_Abs
        End Get
    End Property
    Public Overloads ReadOnly Property AA_NCW_Abs(ByVal X As Integer) As Single
        Get
            Return _AA_NCW_Abs(X)
        End Get
    End Property

    ''' <summary>
    ''' On the absorption side there are only the CW, NCW and Bact arrays. There is no Feed array
    ''' and no combined array or total like AA_Flow and AA_Total_Flow on the flow side.
    ''' </summary>
    Public Overloads ReadOnly Property AA_Bact_Abs() As System.Array
        Get
            Return _AA_Bact_Abs
        End Get
    End Property
    ''' <summary>
    ''' This reads _AA_Bact_Abs by position alone. X is not checked against AA_Bact_Flow, so the
    ''' same index can be valid in one array and out of range in the other.
    ''' </summary>
    Public Overloads ReadOnly Property AA_Bact_Abs(ByVal X As Integer) As Single
        Get
            Return _AA_Bact_Abs(X)
        End Get
    End Property

#End Region

End Class
