' Exposes a cattle-model lower-tract object's validated microbial input and a free-text settings
' string, plus read-only views of stored per-feed results. The results cover feed fraction intake,
' ether extract that escapes or is absorbed, fatty acids reaching the duodenum, glycerol and
' pigment, and absorbed feed and free fatty acids. Most result families come as three accessors:
' one looks up a single string-keyed entry in a Hashtable, one hands back that whole Hashtable,
' and one returns a separately stored Single total. In this file, only Micro_RE_CW, Misc_Settings
' and Misc_Settings_Append write state; each result getter just reads its backing field at the
' moment of the call, so it shows whatever was last stored there.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Partial Public Class clsLowerTract

    'Something else from another model that needs to be initialized.
    ' The value for Micro_RE changes with the forage to concentrate ratio.
    Public Property Micro_RE_CW() As Single
        Get
            ' Returns the last value the setter accepted, so an out-of-range assignment leaves the
            ' earlier value in place rather than clearing it.
            Micro_RE_CW = _Micro_RE_CW
        End Get
        Set(ByVal Value As Single)
            ' The bounds are inclusive, because only strictly smaller or strictly larger values
            ' are rejected: a Value exactly equal to Micro_RE_CW_MIN or Micro_RE_CW_MAX falls to
            ' Case Else and is stored.
            Select Case Value
                Case Is < Micro_RE_CW_MIN
                    ' A rejected value raises no exception; the setter appends a message to
                    ' BadInputs instead. For example, if Micro_RE_CW_MIN were 0 and the caller
                    ' assigned -1, the text "Micro_RE_CW = -1 (Minimum Value = 0), " would be
                    ' added, ending in a comma and space so the next message can follow directly.
                    BadInputs = BadInputs & "Micro_RE_CW = " & Value & " (Minimum Value = " & Micro_RE_CW_MIN & "), "
                Case Is > Micro_RE_CW_MAX
                    ' The same pattern applies to the upper bound. Callers that need to know
                    ' whether the assignment took effect must inspect BadInputs afterwards,
                    ' because the property itself gives no other signal. Each rejected assignment
                    ' adds one more message, so repeated bad values pile up in BadInputs.
                    BadInputs = BadInputs & "Micro_RE_CW = " & Value & " (Maximum Value = " & Micro_RE_CW_MAX & "), "
                Case Else
                    ' Only this branch changes the stored value, so _Micro_RE_CW always holds
                    ' either its initial value or a value within the two bounds.
                    _Micro_RE_CW = Value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Unlike Micro_RE_CW, this property has no validation. Any string, including Nothing, replaces
    ''' the whole stored text.
    ''' </summary>
    Public Property Misc_Settings() As String
        Get
            Misc_Settings = _Misc_Settings
        End Get
        Set(ByVal Value As String)
            _Misc_Settings = Value
        End Set
    End Property
    ''' <summary>
    ''' Concatenates onto the existing text with no separator, so appending "A" and then "B" yields
    ''' "AB"; callers must supply their own delimiters. The VB &amp; operator treats a Nothing
    ''' string as empty, so appending before any assignment simply starts the text with value.
    ''' </summary>
    Public Sub Misc_Settings_Append(ByVal value As String)
        _Misc_Settings &= value
    End Sub

#Region " Microbial Protein "

    'FID Intake by type of FID (g/day)
    Public ReadOnly Property FID_RUCA1(ByVal X As String) As Single
        Get
            ' Hashtable's indexer returns Object, and Option Strict Off lets it convert implicitly
            ' to Single. A key that is not present yields Nothing, which converts to 0, so a
            ' missing feed reads the same as a stored zero. A Nothing key makes the Hashtable
            ' indexer throw ArgumentNullException, and a stored value that cannot convert to
            ' Single raises an exception here rather than where it was stored.
            FID_RUCA1 = _FID_RUCA1(X)
        End Get
    End Property
    ''' <summary>
    ''' This parameterless overload returns the same Hashtable object the keyed getter reads, not a
    ''' copy, so any change a caller makes through it is seen by later keyed reads. VB chooses the
    ''' overload by argument count: FID_RUCA1("k") gives a Single, while FID_RUCA1()("k") gives the
    ''' raw Object.
    ''' </summary>
    Public ReadOnly Property FID_RUCA1() As Hashtable
        Get
            FID_RUCA1 = _FID_RUCA1
        End Get
    End Property
    ''' <summary>
    ''' Identical in shape to FID_RUCA1, but it reads its own table. A key present in one FID table
    ''' may be absent from another, and then this getter reports 0 for that key.
    ''' </summary>
    Public ReadOnly Property FID_RUCA2(ByVal X As String) As Single
        Get
            FID_RUCA2 = _FID_RUCA2(X)
        End Get
    End Property
    Public ReadOnly Property FID_RUCA2() As Hashtable
        Get
            FID_RUCA2 = _FID_RUCA2
        End Get
    End Property
    ''' <summary>
    ''' Keyed read from its own table, with the same missing-key-gives-zero behaviour; nothing here
    ''' checks that the key exists in the sibling FID tables.
    ''' </summary>
    Public ReadOnly Property FID_RUCA3(ByVal X As String) As Single
        Get
            FID_RUCA3 = _FID_RUCA3(X)
        End Get
    End Property
    Public ReadOnly Property FID_RUCA3() As Hashtable
        Get
            FID_RUCA3 = _FID_RUCA3
        End Get
    End Property
    ''' <summary>
    ''' Last of the four A-suffixed carbohydrate-named tables. Its keyed and whole-table overloads
    ''' share one backing Hashtable, so the two always agree.
    ''' </summary>
    Public ReadOnly Property FID_RUCA4(ByVal X As String) As Single
        Get
            FID_RUCA4 = _FID_RUCA4(X)
        End Get
    End Property
    Public ReadOnly Property FID_RUCA4() As Hashtable
        Get
            FID_RUCA4 = _FID_RUCA4
        End Get
    End Property
    ''' <summary>
    ''' The B-suffixed carbohydrate tables repeat the same lookup pattern, so every conversion and
    ''' missing-key rule given above for FID_RUCA1 applies to each of them unchanged.
    ''' </summary>
    Public ReadOnly Property FID_RUCB1(ByVal X As String) As Single
        Get
            FID_RUCB1 = _FID_RUCB1(X)
        End Get
    End Property
    Public ReadOnly Property FID_RUCB1() As Hashtable
        Get
            FID_RUCB1 = _FID_RUCB1
        End Get
    End Property
    Public ReadOnly Property FID_RUCB2(ByVal X As String) As Single
        Get
            FID_RUCB2 = _FID_RUCB2(X)
        End Get
    End Property
    Public ReadOnly Property FID_RUCB2() As Hashtable
        Get
            FID_RUCB2 = _FID_RUCB2
        End Get
    End Property
    Public ReadOnly Property FID_RUCB3(ByVal X As String) As Single
        Get
            FID_RUCB3 = _FID_RUCB3(X)
        End Get
    End Property
    Public ReadOnly Property FID_RUCB3() As Hashtable
        Get
            FID_RUCB3 = _FID_RUCB3
        End Get
    End Property
    ''' <summary>
    ''' Single C table for this group; the keyed read converts the stored Object to Single on every
    ''' call, so repeated reads of a large table pay that conversion each time.
    ''' </summary>
    Public ReadOnly Property FID_RUCC(ByVal X As String) As Single
        Get
            FID_RUCC = _FID_RUCC(X)
        End Get
    End Property
    Public ReadOnly Property FID_RUCC() As Hashtable
        Get
            FID_RUCC = _FID_RUCC
        End Get
    End Property
    ''' <summary>
    ''' The RUP-prefixed tables mirror the RUC-prefixed ones accessor for accessor. They are
    ''' separate Hashtables, so the same key can hold unrelated values in each.
    ''' </summary>
    Public ReadOnly Property FID_RUPA(ByVal X As String) As Single
        Get
            FID_RUPA = _FID_RUPA(X)
        End Get
    End Property
    Public ReadOnly Property FID_RUPA() As Hashtable
        Get
            FID_RUPA = _FID_RUPA
        End Get
    End Property
    ''' <summary>
    ''' Keyed read with implicit Object-to-Single conversion; if the value was stored as Double, the
    ''' conversion rounds it to Single precision.
    ''' </summary>
    Public ReadOnly Property FID_RUPB1(ByVal X As String) As Single
        Get
            FID_RUPB1 = _FID_RUPB1(X)
        End Get
    End Property
    Public ReadOnly Property FID_RUPB1() As Hashtable
        Get
            FID_RUPB1 = _FID_RUPB1
        End Get
    End Property
    Public ReadOnly Property FID_RUPB2(ByVal X As String) As Single
        Get
            FID_RUPB2 = _FID_RUPB2(X)
        End Get
    End Property
    Public ReadOnly Property FID_RUPB2() As Hashtable
        Get
            FID_RUPB2 = _FID_RUPB2
        End Get
    End Property
    Public ReadOnly Property FID_RUPB3(ByVal X As String) As Single
        Get
            FID_RUPB3 = _FID_RUPB3(X)
        End Get
    End Property
    Public ReadOnly Property FID_RUPB3() As Hashtable
        Get
            FID_RUPB3 = _FID_RUPB3
        End Get
    End Property
    ''' <summary>
    ''' Last RUP table; like the others, the whole-table overload exposes the live Hashtable.
    ''' </summary>
    Public ReadOnly Property FID_RUPC(ByVal X As String) As Single
        Get
            FID_RUPC = _FID_RUPC(X)
        End Get
    End Property
    Public ReadOnly Property FID_RUPC() As Hashtable
        Get
            FID_RUPC = _FID_RUPC
        End Get
    End Property
    ''' <summary>
    ''' The ash table follows the same keyed-and-whole pattern as the FID fraction tables above.
    ''' </summary>
    Public ReadOnly Property FID_Ash(ByVal X As String) As Single
        Get
            FID_Ash = _FID_Ash(X)
        End Get
    End Property
    ''' <summary>
    ''' Returns the live Hashtable; enumerating it while another caller adds or removes keys would
    ''' make the Hashtable enumerator throw.
    ''' </summary>
    Public ReadOnly Property FID_Ash() As Hashtable
        Get
            FID_Ash = _FID_Ash
        End Get
    End Property
    'Total amount of feed by FID type (g/day)
    Public ReadOnly Property Total_FID_RUCA1() As Single
        Get
            ' Totals are kept in their own Single fields and simply returned. The getter does not
            ' add up the matching Hashtable, so a total equals the sum of its table only when
            ' whatever stores the values keeps the two in step.
            Total_FID_RUCA1 = _Total_FID_RUCA1
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUCA2() As Single
        Get
            Total_FID_RUCA2 = _Total_FID_RUCA2
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUCA3() As Single
        Get
            Total_FID_RUCA3 = _Total_FID_RUCA3
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUCA4() As Single
        Get
            Total_FID_RUCA4 = _Total_FID_RUCA4
        End Get
    End Property
    ''' <summary>
    ''' Like the A totals, these are plain reads of stored Single fields, with no recomputation and
    ''' no validation.
    ''' </summary>
    Public ReadOnly Property Total_FID_RUCB1() As Single
        Get
            Total_FID_RUCB1 = _Total_FID_RUCB1
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUCB2() As Single
        Get
            Total_FID_RUCB2 = _Total_FID_RUCB2
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUCB3() As Single
        Get
            Total_FID_RUCB3 = _Total_FID_RUCB3
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUCC() As Single
        Get
            Total_FID_RUCC = _Total_FID_RUCC
        End Get
    End Property
    ''' <summary>
    ''' The RUP totals are independent of the RUC totals; none of these getters derives one figure
    ''' from another.
    ''' </summary>
    Public ReadOnly Property Total_FID_RUPA() As Single
        Get
            Total_FID_RUPA = _Total_FID_RUPA
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUPB1() As Single
        Get
            Total_FID_RUPB1 = _Total_FID_RUPB1
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUPB2() As Single
        Get
            Total_FID_RUPB2 = _Total_FID_RUPB2
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUPB3() As Single
        Get
            Total_FID_RUPB3 = _Total_FID_RUPB3
        End Get
    End Property
    Public ReadOnly Property Total_FID_RUPC() As Single
        Get
            Total_FID_RUPC = _Total_FID_RUPC
        End Get
    End Property
    ''' <summary>
    ''' Stored ash total, read as is; it has no link in this file to FID_Ash's table.
    ''' </summary>
    Public ReadOnly Property Total_FID_Ash() As Single
        Get
            Total_FID_Ash = _Total_FID_Ash
        End Get
    End Property

    'Escaped EE - g per day
    Public ReadOnly Property EE_Escape(ByVal X As String) As Single
        Get
            ' Keyed lookup into the escaped ether extract table; a key that is not present reads
            ' as 0 through the same implicit conversion.
            EE_Escape = _EE_Escape(X)
        End Get
    End Property
    ''' <summary>
    ''' Returns the live escape table, so a caller can enumerate every key that has an escaped
    ''' amount stored.
    ''' </summary>
    Public ReadOnly Property EE_Escape() As Hashtable
        Get
            EE_Escape = _EE_Escape
        End Get
    End Property
    'Absorbed EE - g per day
    Public ReadOnly Property EE_Absorbed(ByVal X As String) As Single
        Get
            ' Separate table from EE_Escape. Reading one never affects the other, and the two may
            ' hold different key sets.
            EE_Absorbed = _EE_Absorbed(X)
        End Get
    End Property
    Public ReadOnly Property EE_Absorbed() As Hashtable
        Get
            EE_Absorbed = _EE_Absorbed
        End Get
    End Property
    'Total amount of escaping and absorbing EE
    Public ReadOnly Property Total_EE_Escape() As Single
        Get
            ' Stored total, not a sum computed at read time; an escaped total and an absorbed
            ' total are kept in separate fields.
            Total_EE_Escape = _Total_EE_Escape
        End Get
    End Property
    Public ReadOnly Property Total_EE_Absorbed() As Single
        Get
            Total_EE_Absorbed = _Total_EE_Absorbed
        End Get
    End Property

    'Escaped fatty acid (g/d)
    Public ReadOnly Property FeedDuodenal_C12_0(ByVal X As String) As Single
        Get
            ' The FeedDuodenal family holds fatty acid amounts per key, one table per fatty acid.
            ' Each keyed read converts the Hashtable value to Single, and a key that is not
            ' present gives 0.
            FeedDuodenal_C12_0 = _FeedDuodenal_C12_0(X)
        End Get
    End Property
    Public ReadOnly Property FeedDuodenal_C12_0() As Hashtable
        Get
            FeedDuodenal_C12_0 = _FeedDuodenal_C12_0
        End Get
    End Property
    Public ReadOnly Property FeedDuodenal_C14_0(ByVal X As String) As Single
        Get
            FeedDuodenal_C14_0 = _FeedDuodenal_C14_0(X)
        End Get
    End Property
    Public ReadOnly Property FeedDuodenal_C14_0() As Hashtable
        Get
            FeedDuodenal_C14_0 = _FeedDuodenal_C14_0
        End Get
    End Property
    Public ReadOnly Property FeedDuodenal_C16_0(ByVal X As String) As Single
        Get
            FeedDuodenal_C16_0 = _FeedDuodenal_C16_0(X)
        End Get
    End Property
    Public ReadOnly Property FeedDuodenal_C16_0() As Hashtable
        Get
            FeedDuodenal_C16_0 = _FeedDuodenal_C16_0
        End Get
    End Property
    Public ReadOnly Property FeedDuodenal_C16_1(ByVal X As String) As Single
        Get
            FeedDuodenal_C16_1 = _FeedDuodenal_C16_1(X)
        End Get
    End Property
    Public ReadOnly Property FeedDuodenal_C16_1() As Hashtable
        Get
            FeedDuodenal_C16_1 = _FeedDuodenal_C16_1
        End Get
    End Property
    Public ReadOnly Property FeedDuodenal_C18_0(ByVal X As String) As Single
        Get
            FeedDuodenal_C18_0 = _FeedDuodenal_C18_0(X)
        End Get
    End Property
    Public ReadOnly Property FeedDuodenal_C18_0() As Hashtable
        Get
            FeedDuodenal_C18_0 = _FeedDuodenal_C18_0
        End Get
    End Property
    ''' <summary>
    ''' The trans and cis C18:1 forms have separate tables, so a caller that wants all C18:1 must
    ''' read both and add them.
    ''' </summary>
    Public ReadOnly Property FeedDuodenal_C18_1_Trans(ByVal X As String) As Single
        Get
            FeedDuodenal_C18_1_Trans = _FeedDuodenal_C18_1_Trans(X)
        End Get
    End Property
    Public ReadOnly Property FeedDuodenal_C18_1_Trans() As Hashtable
        Get
            FeedDuodenal_C18_1_Trans = _FeedDuodenal_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property FeedDuodenal_C18_1_Cis(ByVal X As String) As Single
        Get
            FeedDuodenal_C18_1_Cis = _FeedDuodenal_C18_1_Cis(X)
        End Get
    End Property
    Public ReadOnly Property FeedDuodenal_C18_1_Cis() As Hashtable
        Get
            FeedDuodenal_C18_1_Cis = _FeedDuodenal_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property FeedDuodenal_C18_2(ByVal X As String) As Single
        Get
            FeedDuodenal_C18_2 = _FeedDuodenal_C18_2(X)
        End Get
    End Property
    Public ReadOnly Property FeedDuodenal_C18_2() As Hashtable
        Get
            FeedDuodenal_C18_2 = _FeedDuodenal_C18_2
        End Get
    End Property
    Public ReadOnly Property FeedDuodenal_C18_3(ByVal X As String) As Single
        Get
            FeedDuodenal_C18_3 = _FeedDuodenal_C18_3(X)
        End Get
    End Property
    Public ReadOnly Property FeedDuodenal_C18_3() As Hashtable
        Get
            FeedDuodenal_C18_3 = _FeedDuodenal_C18_3
        End Get
    End Property
    ''' <summary>
    ''' Catch-all table for fatty acids other than the named chain lengths, read with the same keyed
    ''' pattern.
    ''' </summary>
    Public ReadOnly Property FeedDuodenal_Other(ByVal X As String) As Single
        Get
            FeedDuodenal_Other = _FeedDuodenal_Other(X)
        End Get
    End Property
    Public ReadOnly Property FeedDuodenal_Other() As Hashtable
        Get
            FeedDuodenal_Other = _FeedDuodenal_Other
        End Get
    End Property
    ''' <summary>
    ''' Per-key TFA is stored in its own table. This getter does not add up the nine per-acid tables
    ''' for the key, so any agreement with that sum depends on how the values were stored.
    ''' </summary>
    Public ReadOnly Property FeedDuodenal_TFA(ByVal X As String) As Single
        Get
            FeedDuodenal_TFA = _FeedDuodenal_TFA(X)
        End Get
    End Property
    Public ReadOnly Property FeedDuodenal_TFA() As Hashtable
        Get
            FeedDuodenal_TFA = _FeedDuodenal_TFA
        End Get
    End Property
    'Totals for feed FA entering the duodenum (g/d)
    Public ReadOnly Property Total_FeedDuodenal_C12_0() As Single
        Get
            ' Totals for the FeedDuodenal family are read from stored fields, with no summing over
            ' keys at read time.
            Total_FeedDuodenal_C12_0 = _Total_FeedDuodenal_C12_0
        End Get
    End Property
    Public ReadOnly Property Total_FeedDuodenal_C14_0() As Single
        Get
            Total_FeedDuodenal_C14_0 = _Total_FeedDuodenal_C14_0
        End Get
    End Property
    Public ReadOnly Property Total_FeedDuodenal_C16_0() As Single
        Get
            Total_FeedDuodenal_C16_0 = _Total_FeedDuodenal_C16_0
        End Get
    End Property
    Public ReadOnly Property Total_FeedDuodenal_C16_1() As Single
        Get
            Total_FeedDuodenal_C16_1 = _Total_FeedDuodenal_C16_1
        End Get
    End Property
    Public ReadOnly Property Total_FeedDuodenal_C18_0() As Single
        Get
            Total_FeedDuodenal_C18_0 = _Total_FeedDuodenal_C18_0
        End Get
    End Property
    ''' <summary>
    ''' Trans and cis C18:1 totals stay separate, as their per-key tables do.
    ''' </summary>
    Public ReadOnly Property Total_FeedDuodenal_C18_1_Trans() As Single
        Get
            Total_FeedDuodenal_C18_1_Trans = _Total_FeedDuodenal_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property Total_FeedDuodenal_C18_1_Cis() As Single
        Get
            Total_FeedDuodenal_C18_1_Cis = _Total_FeedDuodenal_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property Total_FeedDuodenal_C18_2() As Single
        Get
            Total_FeedDuodenal_C18_2 = _Total_FeedDuodenal_C18_2
        End Get
    End Property
    Public ReadOnly Property Total_FeedDuodenal_C18_3() As Single
        Get
            Total_FeedDuodenal_C18_3 = _Total_FeedDuodenal_C18_3
        End Get
    End Property
    Public ReadOnly Property Total_FeedDuodenal_Other() As Single
        Get
            Total_FeedDuodenal_Other = _Total_FeedDuodenal_Other
        End Get
    End Property
    Public ReadOnly Property Total_FeedDuodenal_TFA() As Single
        Get
            ' The stored total TFA figure for this family; the getter does no check against the
            ' per-acid totals.
            Total_FeedDuodenal_TFA = _Total_FeedDuodenal_TFA
        End Get
    End Property

    'Escaped fatty acid (g/d)
    Public ReadOnly Property Duodenal_C12_0(ByVal X As String) As Single
        Get
            ' The Duodenal family uses tables distinct from the FeedDuodenal family, even where
            ' the fatty acid is the same. A value read here never comes from a FeedDuodenal table.
            Duodenal_C12_0 = _Duodenal_C12_0(X)
        End Get
    End Property
    Public ReadOnly Property Duodenal_C12_0() As Hashtable
        Get
            Duodenal_C12_0 = _Duodenal_C12_0
        End Get
    End Property
    Public ReadOnly Property Duodenal_C14_0(ByVal X As String) As Single
        Get
            Duodenal_C14_0 = _Duodenal_C14_0(X)
        End Get
    End Property
    Public ReadOnly Property Duodenal_C14_0() As Hashtable
        Get
            Duodenal_C14_0 = _Duodenal_C14_0
        End Get
    End Property
    Public ReadOnly Property Duodenal_C16_0(ByVal X As String) As Single
        Get
            Duodenal_C16_0 = _Duodenal_C16_0(X)
        End Get
    End Property
    Public ReadOnly Property Duodenal_C16_0() As Hashtable
        Get
            Duodenal_C16_0 = _Duodenal_C16_0
        End Get
    End Property
    Public ReadOnly Property Duodenal_C16_1(ByVal X As String) As Single
        Get
            Duodenal_C16_1 = _Duodenal_C16_1(X)
        End Get
    End Property
    Public ReadOnly Property Duodenal_C16_1() As Hashtable
        Get
            Duodenal_C16_1 = _Duodenal_C16_1
        End Get
    End Property
    Public ReadOnly Property Duodenal_C18_0(ByVal X As String) As Single
        Get
            Duodenal_C18_0 = _Duodenal_C18_0(X)
        End Get
    End Property
    Public ReadOnly Property Duodenal_C18_0() As Hashtable
        Get
            Duodenal_C18_0 = _Duodenal_C18_0
        End Get
    End Property
    ''' <summary>
    ''' Trans C18:1 for this family; as above, cis is held in a separate table.
    ''' </summary>
    Public ReadOnly Property Duodenal_C18_1_Trans(ByVal X As String) As Single
        Get
            Duodenal_C18_1_Trans = _Duodenal_C18_1_Trans(X)
        End Get
    End Property
    Public ReadOnly Property Duodenal_C18_1_Trans() As Hashtable
        Get
            Duodenal_C18_1_Trans = _Duodenal_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property Duodenal_C18_1_Cis(ByVal X As String) As Single
        Get
            Duodenal_C18_1_Cis = _Duodenal_C18_1_Cis(X)
        End Get
    End Property
    Public ReadOnly Property Duodenal_C18_1_Cis() As Hashtable
        Get
            Duodenal_C18_1_Cis = _Duodenal_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property Duodenal_C18_2(ByVal X As String) As Single
        Get
            Duodenal_C18_2 = _Duodenal_C18_2(X)
        End Get
    End Property
    Public ReadOnly Property Duodenal_C18_2() As Hashtable
        Get
            Duodenal_C18_2 = _Duodenal_C18_2
        End Get
    End Property
    Public ReadOnly Property Duodenal_C18_3(ByVal X As String) As Single
        Get
            Duodenal_C18_3 = _Duodenal_C18_3(X)
        End Get
    End Property
    Public ReadOnly Property Duodenal_C18_3() As Hashtable
        Get
            Duodenal_C18_3 = _Duodenal_C18_3
        End Get
    End Property
    ''' <summary>
    ''' Catch-all for fatty acids outside the named chain lengths in this family, read the same way
    ''' as the named ones.
    ''' </summary>
    Public ReadOnly Property Duodenal_Other(ByVal X As String) As Single
        Get
            Duodenal_Other = _Duodenal_Other(X)
        End Get
    End Property
    Public ReadOnly Property Duodenal_Other() As Hashtable
        Get
            Duodenal_Other = _Duodenal_Other
        End Get
    End Property

    ''' <summary>
    ''' This family's per-key total is named FA, not TFA as in the FeedDuodenal family, so code that
    ''' loops over both families cannot reuse one suffix for both.
    ''' </summary>
    Public ReadOnly Property Duodenal_FA(ByVal X As String) As Single
        Get
            Duodenal_FA = _Duodenal_FA(X)
        End Get
    End Property
    ''' <summary>
    ''' Live Hashtable for the per-key totals; changes made through it show up in later
    ''' Duodenal_FA(key) reads.
    ''' </summary>
    Public ReadOnly Property Duodenal_FA() As Hashtable
        Get
            Duodenal_FA = _Duodenal_FA
        End Get
    End Property
    'Totals for FA entering the duodenum (g/d)
    Public ReadOnly Property Total_Duodenal_C12_0() As Single
        Get
            ' Stored totals for the Duodenal family, each kept separate from its FeedDuodenal
            ' counterpart.
            Total_Duodenal_C12_0 = _Total_Duodenal_C12_0
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C14_0() As Single
        Get
            Total_Duodenal_C14_0 = _Total_Duodenal_C14_0
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C16_0() As Single
        Get
            Total_Duodenal_C16_0 = _Total_Duodenal_C16_0
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C16_1() As Single
        Get
            Total_Duodenal_C16_1 = _Total_Duodenal_C16_1
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C18_0() As Single
        Get
            Total_Duodenal_C18_0 = _Total_Duodenal_C18_0
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C18_1_Trans() As Single
        Get
            Total_Duodenal_C18_1_Trans = _Total_Duodenal_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C18_1_Cis() As Single
        Get
            Total_Duodenal_C18_1_Cis = _Total_Duodenal_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C18_2() As Single
        Get
            Total_Duodenal_C18_2 = _Total_Duodenal_C18_2
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_C18_3() As Single
        Get
            Total_Duodenal_C18_3 = _Total_Duodenal_C18_3
        End Get
    End Property
    Public ReadOnly Property Total_Duodenal_Other() As Single
        Get
            Total_Duodenal_Other = _Total_Duodenal_Other
        End Get
    End Property
    ''' <summary>
    ''' Returns the stored total for the family-wide FA figure, exactly as stored, with no rounding
    ''' or recomputation.
    ''' </summary>
    Public ReadOnly Property Total_Duodenal_FA() As Single
        Get
            Total_Duodenal_FA = _Total_Duodenal_FA
        End Get
    End Property

    'Escaped glycerol (g/d)
    Public ReadOnly Property Glycerol(ByVal X As String) As Single
        Get
            ' Keyed glycerol lookup; a key that is not present yields 0 through the
            ' Nothing-to-Single conversion.
            Glycerol = _Glycerol(X)
        End Get
    End Property
    Public ReadOnly Property Glycerol() As Hashtable
        Get
            Glycerol = _Glycerol
        End Get
    End Property
    'Escaped pigment (g/d)
    Public ReadOnly Property Pigment(ByVal X As String) As Single
        Get
            ' The pigment table is separate from the glycerol table, and the two can hold
            ' different keys.
            Pigment = _Pigment(X)
        End Get
    End Property
    Public ReadOnly Property Pigment() As Hashtable
        Get
            Pigment = _Pigment
        End Get
    End Property
    ''' <summary>
    ''' Unlike the other totals, this one and TotalPigment have no underscore after Total in their
    ''' names, which matters to any code that builds property names from a pattern.
    ''' </summary>
    Public ReadOnly Property TotalGlycerol() As Single
        Get
            TotalGlycerol = _TotalGlycerol
        End Get
    End Property
    ''' <summary>
    ''' Stored pigment total, returned unchanged.
    ''' </summary>
    Public ReadOnly Property TotalPigment() As Single
        Get
            TotalPigment = _TotalPigment
        End Get
    End Property

    'Absorbed FA (g/d)
    Public ReadOnly Property FeedAbsorbed_C12_0(ByVal X As String) As Single
        Get
            ' The FeedAbsorbed family holds absorbed amounts per key and per fatty acid, with the
            ' same accessor trio and conversion rules as the duodenal families.
            FeedAbsorbed_C12_0 = _FeedAbsorbed_C12_0(X)
        End Get
    End Property
    Public ReadOnly Property FeedAbsorbed_C12_0() As Hashtable
        Get
            FeedAbsorbed_C12_0 = _FeedAbsorbed_C12_0
        End Get
    End Property
    Public ReadOnly Property FeedAbsorbed_C14_0(ByVal X As String) As Single
        Get
            FeedAbsorbed_C14_0 = _FeedAbsorbed_C14_0(X)
        End Get
    End Property
    Public ReadOnly Property FeedAbsorbed_C14_0() As Hashtable
        Get
            FeedAbsorbed_C14_0 = _FeedAbsorbed_C14_0
        End Get
    End Property
    Public ReadOnly Property FeedAbsorbed_C16_0(ByVal X As String) As Single
        Get
            FeedAbsorbed_C16_0 = _FeedAbsorbed_C16_0(X)
        End Get
    End Property
    Public ReadOnly Property FeedAbsorbed_C16_0() As Hashtable
        Get
            FeedAbsorbed_C16_0 = _FeedAbsorbed_C16_0
        End Get
    End Property
    Public ReadOnly Property FeedAbsorbed_C16_1(ByVal X As String) As Single
        Get
            FeedAbsorbed_C16_1 = _FeedAbsorbed_C16_1(X)
        End Get
    End Property
    Public ReadOnly Property FeedAbsorbed_C16_1() As Hashtable
        Get
            FeedAbsorbed_C16_1 = _FeedAbsorbed_C16_1
        End Get
    End Property
    Public ReadOnly Property FeedAbsorbed_C18_0(ByVal X As String) As Single
        Get
            FeedAbsorbed_C18_0 = _FeedAbsorbed_C18_0(X)
        End Get
    End Property
    Public ReadOnly Property FeedAbsorbed_C18_0() As Hashtable
        Get
            FeedAbsorbed_C18_0 = _FeedAbsorbed_C18_0
        End Get
    End Property
    ''' <summary>
    ''' Trans and cis C18:1 absorption are tracked in separate tables, matching the duodenal
    ''' families.
    ''' </summary>
    Public ReadOnly Property FeedAbsorbed_C18_1_Trans(ByVal X As String) As Single
        Get
            FeedAbsorbed_C18_1_Trans = _FeedAbsorbed_C18_1_Trans(X)
        End Get
    End Property
    Public ReadOnly Property FeedAbsorbed_C18_1_Trans() As Hashtable
        Get
            FeedAbsorbed_C18_1_Trans = _FeedAbsorbed_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property FeedAbsorbed_C18_1_Cis(ByVal X As String) As Single
        Get
            FeedAbsorbed_C18_1_Cis = _FeedAbsorbed_C18_1_Cis(X)
        End Get
    End Property
    Public ReadOnly Property FeedAbsorbed_C18_1_Cis() As Hashtable
        Get
            FeedAbsorbed_C18_1_Cis = _FeedAbsorbed_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property FeedAbsorbed_C18_2(ByVal X As String) As Single
        Get
            FeedAbsorbed_C18_2 = _FeedAbsorbed_C18_2(X)
        End Get
    End Property
    Public ReadOnly Property FeedAbsorbed_C18_2() As Hashtable
        Get
            FeedAbsorbed_C18_2 = _FeedAbsorbed_C18_2
        End Get
    End Property
    Public ReadOnly Property FeedAbsorbed_C18_3(ByVal X As String) As Single
        Get
            FeedAbsorbed_C18_3 = _FeedAbsorbed_C18_3(X)
        End Get
    End Property
    Public ReadOnly Property FeedAbsorbed_C18_3() As Hashtable
        Get
            FeedAbsorbed_C18_3 = _FeedAbsorbed_C18_3
        End Get
    End Property
    Public ReadOnly Property FeedAbsorbed_Other(ByVal X As String) As Single
        Get
            FeedAbsorbed_Other = _FeedAbsorbed_Other(X)
        End Get
    End Property
    Public ReadOnly Property FeedAbsorbed_Other() As Hashtable
        Get
            FeedAbsorbed_Other = _FeedAbsorbed_Other
        End Get
    End Property

    ''' <summary>
    ''' Per-key absorbed total uses the FA suffix, like the Duodenal family. It is read from its own
    ''' table, not summed from the per-acid tables.
    ''' </summary>
    Public ReadOnly Property FeedAbsorbed_FA(ByVal X As String) As Single
        Get
            FeedAbsorbed_FA = _FeedAbsorbed_FA(X)
        End Get
    End Property
    ''' <summary>
    ''' Live table of per-key absorbed totals, shared with the keyed overload.
    ''' </summary>
    Public ReadOnly Property FeedAbsorbed_FA() As Hashtable
        Get
            FeedAbsorbed_FA = _FeedAbsorbed_FA
        End Get
    End Property
    'Total absorbed feed/total FA (g/d)
    Public ReadOnly Property Total_FeedAbsorbed_C12_0() As Single
        Get
            ' Stored absorbed totals, one field per fatty acid, each read independently.
            Total_FeedAbsorbed_C12_0 = _Total_FeedAbsorbed_C12_0
        End Get
    End Property
    Public ReadOnly Property Total_FeedAbsorbed_C14_0() As Single
        Get
            Total_FeedAbsorbed_C14_0 = _Total_FeedAbsorbed_C14_0
        End Get
    End Property
    Public ReadOnly Property Total_FeedAbsorbed_C16_0() As Single
        Get
            Total_FeedAbsorbed_C16_0 = _Total_FeedAbsorbed_C16_0
        End Get
    End Property
    Public ReadOnly Property Total_FeedAbsorbed_C16_1() As Single
        Get
            Total_FeedAbsorbed_C16_1 = _Total_FeedAbsorbed_C16_1
        End Get
    End Property
    Public ReadOnly Property Total_FeedAbsorbed_C18_0() As Single
        Get
            Total_FeedAbsorbed_C18_0 = _Total_FeedAbsorbed_C18_0
        End Get
    End Property
    Public ReadOnly Property Total_FeedAbsorbed_C18_1_Trans() As Single
        Get
            Total_FeedAbsorbed_C18_1_Trans = _Total_FeedAbsorbed_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property Total_FeedAbsorbed_C18_1_Cis() As Single
        Get
            Total_FeedAbsorbed_C18_1_Cis = _Total_FeedAbsorbed_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property Total_FeedAbsorbed_C18_2() As Single
        Get
            Total_FeedAbsorbed_C18_2 = _Total_FeedAbsorbed_C18_2
        End Get
    End Property
    Public ReadOnly Property Total_FeedAbsorbed_C18_3() As Single
        Get
            Total_FeedAbsorbed_C18_3 = _Total_FeedAbsorbed_C18_3
        End Get
    End Property
    Public ReadOnly Property Total_FeedAbsorbed_Other() As Single
        Get
            Total_FeedAbsorbed_Other = _Total_FeedAbsorbed_Other
        End Get
    End Property
    ''' <summary>
    ''' Stored absorbed total across fatty acids; the getter does not recompute it from the per-acid
    ''' totals.
    ''' </summary>
    Public ReadOnly Property Total_FeedAbsorbed_FA() As Single
        Get
            Total_FeedAbsorbed_FA = _Total_FeedAbsorbed_FA
        End Get
    End Property

    'amounts of absorbed FFA (g/d)
    Public ReadOnly Property FFA_Absorbed_C12_0(ByVal X As String) As Single
        Get
            ' The FFA_Absorbed family repeats the FeedAbsorbed layout in a separate set of tables,
            ' so the same key can carry different values in the two families.
            FFA_Absorbed_C12_0 = _FFA_Absorbed_C12_0(X)
        End Get
    End Property
    Public ReadOnly Property FFA_Absorbed_C12_0() As Hashtable
        Get
            FFA_Absorbed_C12_0 = _FFA_Absorbed_C12_0
        End Get
    End Property
    Public ReadOnly Property FFA_Absorbed_C14_0(ByVal X As String) As Single
        Get
            FFA_Absorbed_C14_0 = _FFA_Absorbed_C14_0(X)
        End Get
    End Property
    Public ReadOnly Property FFA_Absorbed_C14_0() As Hashtable
        Get
            FFA_Absorbed_C14_0 = _FFA_Absorbed_C14_0
        End Get
    End Property
    Public ReadOnly Property FFA_Absorbed_C16_0(ByVal X As String) As Single
        Get
            FFA_Absorbed_C16_0 = _FFA_Absorbed_C16_0(X)
        End Get
    End Property
    Public ReadOnly Property FFA_Absorbed_C16_0() As Hashtable
        Get
            FFA_Absorbed_C16_0 = _FFA_Absorbed_C16_0
        End Get
    End Property
    Public ReadOnly Property FFA_Absorbed_C16_1(ByVal X As String) As Single
        Get
            FFA_Absorbed_C16_1 = _FFA_Absorbed_C16_1(X)
        End Get
    End Property
    Public ReadOnly Property FFA_Absorbed_C16_1() As Hashtable
        Get
            FFA_Absorbed_C16_1 = _FFA_Absorbed_C16_1
        End Get
    End Property
    Public ReadOnly Property FFA_Absorbed_C18_0(ByVal X As String) As Single
        Get
            FFA_Absorbed_C18_0 = _FFA_Absorbed_C18_0(X)
        End Get
    End Property
    Public ReadOnly Property FFA_Absorbed_C18_0() As Hashtable
        Get
            FFA_Absorbed_C18_0 = _FFA_Absorbed_C18_0
        End Get
    End Property
    ''' <summary>
    ''' Trans C18:1 again has its own table apart from cis.
    ''' </summary>
    Public ReadOnly Property FFA_Absorbed_C18_1_Trans(ByVal X As String) As Single
        Get
            FFA_Absorbed_C18_1_Trans = _FFA_Absorbed_C18_1_Trans(X)
        End Get
    End Property
    Public ReadOnly Property FFA_Absorbed_C18_1_Trans() As Hashtable
        Get
            FFA_Absorbed_C18_1_Trans = _FFA_Absorbed_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property FFA_Absorbed_C18_1_Cis(ByVal X As String) As Single
        Get
            FFA_Absorbed_C18_1_Cis = _FFA_Absorbed_C18_1_Cis(X)
        End Get
    End Property
    Public ReadOnly Property FFA_Absorbed_C18_1_Cis() As Hashtable
        Get
            FFA_Absorbed_C18_1_Cis = _FFA_Absorbed_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property FFA_Absorbed_C18_2(ByVal X As String) As Single
        Get
            FFA_Absorbed_C18_2 = _FFA_Absorbed_C18_2(X)
        End Get
    End Property
    Public ReadOnly Property FFA_Absorbed_C18_2() As Hashtable
        Get
            FFA_Absorbed_C18_2 = _FFA_Absorbed_C18_2
        End Get
    End Property
    Public ReadOnly Property FFA_Absorbed_C18_3(ByVal X As String) As Single
        Get
            FFA_Absorbed_C18_3 = _FFA_Absorbed_C18_3(X)
        End Get
    End Property
    Public ReadOnly Property FFA_Absorbed_C18_3() As Hashtable
        Get
            FFA_Absorbed_C18_3 = _FFA_Absorbed_C18_3
        End Get
    End Property
    ''' <summary>
    ''' Catch-all table for fatty acids outside the named ones, with the same missing-key-gives-zero
    ''' behaviour.
    ''' </summary>
    Public ReadOnly Property FFA_Absorbed_Other(ByVal X As String) As Single
        Get
            FFA_Absorbed_Other = _FFA_Absorbed_Other(X)
        End Get
    End Property
    Public ReadOnly Property FFA_Absorbed_Other() As Hashtable
        Get
            FFA_Absorbed_Other = _FFA_Absorbed_Other
        End Get
    End Property

    ''' <summary>
    ''' Per-key total for this family, named with the FA suffix and stored in its own table.
    ''' </summary>
    Public ReadOnly Property FFA_Absorbed_FA(ByVal X As String) As Single
        Get
            FFA_Absorbed_FA = _FFA_Absorbed_FA(X)
        End Get
    End Property
    ''' <summary>
    ''' Returns the live per-key total table for this family; the keyed overload reads the same
    ''' object.
    ''' </summary>
    Public ReadOnly Property FFA_Absorbed_FA() As Hashtable
        Get
            FFA_Absorbed_FA = _FFA_Absorbed_FA
        End Get
    End Property
    ''' <summary>
    ''' These totals have no heading comment of their own, but they follow the same rule: each
    ''' getter returns one stored Single field and computes nothing.
    ''' </summary>
    Public ReadOnly Property Total_FFA_Absorbed_C12_0() As Single
        Get
            Total_FFA_Absorbed_C12_0 = _Total_FFA_Absorbed_C12_0
        End Get
    End Property
    Public ReadOnly Property Total_FFA_Absorbed_C14_0() As Single
        Get
            Total_FFA_Absorbed_C14_0 = _Total_FFA_Absorbed_C14_0
        End Get
    End Property
    Public ReadOnly Property Total_FFA_Absorbed_C16_0() As Single
        Get
            Total_FFA_Absorbed_C16_0 = _Total_FFA_Absorbed_C16_0
        End Get
    End Property
    Public ReadOnly Property Total_FFA_Absorbed_C16_1() As Single
        Get
            Total_FFA_Absorbed_C16_1 = _Total_FFA_Absorbed_C16_1
        End Get
    End Property
    Public ReadOnly Property Total_FFA_Absorbed_C18_0() As Single
        Get
            Total_FFA_Absorbed_C18_0 = _Total_FFA_Absorbed_C18_0
        End Get
    End Property
    ''' <summary>
    ''' Stored trans C18:1 total; as in the other families, it is not combined with the cis total.
    ''' </summary>
    Public ReadOnly Property Total_FFA_Absorbed_C18_1_Trans() As Single
        Get
            Total_FFA_Absorbed_C18_1_Trans = _Total_FFA_Absorbed_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property Total_FFA_Absorbed_C18_1_Cis() As Single
        Get
            Total_FFA_Absorbed_C18_1_Cis = _Total_FFA_Absorbed_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property Total_FFA_Absorbed_C18_2() As Single
        Get
            Total_FFA_Absorbed_C18_2 = _Total_FFA_Absorbed_C18_2
        End Get
    End Property
    Public ReadOnly Property Total_FFA_Absorbed_C18_3() As Single
        Get
            Total_FFA_Absorbed_C18_3 = _Total_FFA_Absorbed_C18_3
        End Get
    End Property
    Public ReadOnly Property Total_FFA_Absorbed_Other() As Single
        Get
            Total_FFA_Absorbed_Other = _Total_FFA_Absorbed_Other
        End Get
    End Property
    ''' <summary>
    ''' Stored total for the whole FFA_Absorbed family, returned as is. Agreement with the per-acid
    ''' totals or with the per-key table depends only on how the values were stored.
    ''' </summary>
    Public ReadOnly Property Total_FFA_Absorbed_FA() As Single
        Get
            Total_FFA_Absorbed_FA = _Total_FFA_Absorbed_FA
        End Get
    End Property
#End Region

End Class
