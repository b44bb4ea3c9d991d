Option Strict On

Partial Public Class clsFecal

#Region " Properties, Intermediate, Fecal "

    ' Required Inputs
    ''' <summary>
    ''' Protein_Degraded is the one input in this region that has a range check. The figures after
    ''' it are outputs with no setter.
    ''' </summary>
    Public Property Protein_Degraded() As Single
        Get
            ' Reads the last accepted value. A rejected set throws nothing and leaves this field
            ' as it was, so a read cannot tell an accepted value from one kept after a rejection.
            ' Only a new entry in BadInputs shows that the set failed.
            Return _Protein_Degraded
        End Get
        Set(ByVal value As Single)
            ' Out-of-range values are rejected, not clamped. The stored value stays as it was, and
            ' a note is appended to BadInputs. Both bounds are inclusive, so a value equal to
            ' Protein_Degraded_MIN or Protein_Degraded_MAX is stored. For example, with bounds 0
            ' and 5, setting 5 stores 5, while setting 5.1 keeps the earlier value and adds one
            ' message.
            Select Case value
                ' Select Case tests its branches in order and runs only the first match. So a
                ' value below the minimum gets the minimum message and is never compared with the
                ' maximum. With bounds 0 and 5, setting -1 appends "Protein_Degraded = -1 (Minimum
                ' Value = 0), ".
                Case Is < Protein_Degraded_MIN
                    ' Each message ends with ", ", so several rejected inputs run together in one
                    ' string with a trailing separator, and anything that shows BadInputs must
                    ' trim it. If BadInputs is still Nothing, the & operator treats it as an empty
                    ' string, so the first append works without setting it up. CStr formats the
                    ' number with the current culture, so the decimal separator in the message can
                    ' differ between machines.
                    BadInputs &= "Protein_Degraded = " & CStr(value) & " (Minimum Value = " & CStr(Protein_Degraded_MIN) & "), "
                ' This branch is reached only when the value is not below the minimum. Each
                ' rejected assignment appends its own message. With a maximum of 5, assigning 7
                ' twice puts the same text into BadInputs twice.
                Case Is > Protein_Degraded_MAX
                    BadInputs &= "Protein_Degraded = " & CStr(value) & " (Maximum Value = " & CStr(Protein_Degraded_MAX) & "), "
                Case Else
                    ' This is the only branch that stores a value. An accepted value adds nothing
                    ' to BadInputs and also removes nothing from it, so messages from earlier
                    ' rejected sets remain after a later valid set.
                    _Protein_Degraded = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' See clsMisc_Settings and the User Guide for information about what you can store in here
    ''' Note that you can use multiple programs to populate Misc_Settings
    ''' </summary>
    ''' <remarks>ie: reset the diet before the AA setup</remarks>
    Public Property Misc_Settings() As String
        Get
            ' Returns the text from the last assignment followed by everything appended since. No
            ' parsing or splitting happens here.
            Return _Misc_Settings
        End Get
        Set(ByVal value As String)
            ' Nothing is checked or parsed on assignment. The text is stored exactly as given,
            ' including Nothing or an empty string.
            _Misc_Settings = value
        End Set
    End Property
    ''' <summary>
    ''' See clsMisc_Settings and the User Guide for information about what you can store in here
    ''' Note that you can use multiple programs to populate Misc_Settings
    ''' In this case, the input is Appended to any existing Misc_Settings
    ''' </summary>
    ''' <remarks> </remarks>
    Public Sub Misc_Settings_Append(ByVal value As String)
        ' No separator is inserted, so value must carry any delimiter it needs. For example,
        ' appending "A;" and then "B;" gives "A;B;". Because & treats Nothing as an empty string,
        ' appending works before Misc_Settings has ever been set. A later assignment to
        ' Misc_Settings replaces everything appended so far.
        _Misc_Settings &= value
    End Sub


        '''' Feed Properties
    'The Feed Fractions will be divided by Fecal production to obtain the fecal fractions
    ' A key with MilkX is replaced with a key for AnmlX

    ''' <summary>
    ''' A key that is not in the table returns Nothing, and CSng turns Nothing into 0. So an unknown
    ''' or misspelled feed key reads as zero and raises no error. A stored value that cannot convert
    ''' to Single throws InvalidCastException, and the lookup throws if the table itself has not
    ''' been created. The same holds for every keyed property below.
    ''' </summary>
    Public ReadOnly Property FF_RUCA1(ByVal X As String) As Single
        Get
            ' X is used as the Hashtable key exactly as given, with no trimming, so "Corn" and
            ' "Corn " are different keys. A Nothing key makes the Hashtable indexer throw
            ' ArgumentNullException. If the table holds a Double, CSng narrows it to Single
            ' precision.
            Return CSng(_FF_RUCA1(X))
        End Get
    End Property
    ''' <summary>
    ''' Each keyed overload reads only its own table. A feed can be present in FF_RUCA1 and absent
    ''' from FF_RUCA2, where it reads 0. A zero in one table therefore says nothing about whether
    ''' the other tables know that feed.
    ''' </summary>
    Public ReadOnly Property FF_RUCA2(ByVal X As String) As Single
        Get
            Return CSng(_FF_RUCA2(X))
        End Get
    End Property
    Public ReadOnly Property FF_RUCA3(ByVal X As String) As Single
        Get
            Return CSng(_FF_RUCA3(X))
        End Get
    End Property
    Public ReadOnly Property FF_RUCA4(ByVal X As String) As Single
        Get
            Return CSng(_FF_RUCA4(X))
        End Get
    End Property
    Public ReadOnly Property FF_RUCB1(ByVal X As String) As Single
        Get
            Return CSng(_FF_RUCB1(X))
        End Get
    End Property
    Public ReadOnly Property FF_RUCB2(ByVal X As String) As Single
        Get
            Return CSng(_FF_RUCB2(X))
        End Get
    End Property
    Public ReadOnly Property FF_RUCB3(ByVal X As String) As Single
        Get
            Return CSng(_FF_RUCB3(X))
        End Get
    End Property
    Public ReadOnly Property FF_RUCC(ByVal X As String) As Single
        Get
            Return CSng(_FF_RUCC(X))
        End Get
    End Property
    ''' <summary>
    ''' The RUP tables follow the same lookup rules as the RUC tables above. Nothing here links an
    ''' RUP entry to the RUC entry with the same key.
    ''' </summary>
    Public ReadOnly Property FF_RUPA(ByVal X As String) As Single
        Get
            Return CSng(_FF_RUPA(X))
        End Get
    End Property
    Public ReadOnly Property FF_RUPB1(ByVal X As String) As Single
        Get
            Return CSng(_FF_RUPB1(X))
        End Get
    End Property
    Public ReadOnly Property FF_RUPB2(ByVal X As String) As Single
        Get
            Return CSng(_FF_RUPB2(X))
        End Get
    End Property
    Public ReadOnly Property FF_RUPB3(ByVal X As String) As Single
        Get
            Return CSng(_FF_RUPB3(X))
        End Get
    End Property
    Public ReadOnly Property FF_RUPC(ByVal X As String) As Single
        Get
            Return CSng(_FF_RUPC(X))
        End Get
    End Property
    Public ReadOnly Property FF_Ash(ByVal X As String) As Single
        Get
            Return CSng(_FF_Ash(X))
        End Get
    End Property
    Public ReadOnly Property Feed_EE_wo_FatModel(ByVal X As String) As Single
        Get
            ' Feed_EE_wo_FatModel uses the same keyed lookup as the FF_ tables even though its
            ' name lacks the FF_ prefix. Its total is stored with theirs below.
            Return CSng(_Feed_EE_wo_FatModel(X))
        End Get
    End Property

    ''' <summary>
    ''' These return the live Hashtable, not a copy. ReadOnly only stops the reference from being
    ''' replaced; callers can still add, change or remove entries, and those changes show through
    ''' the keyed overloads above.
    ''' </summary>
    Public ReadOnly Property FF_RUCA1() As Hashtable
        Get
            ' VB chooses between this overload and the keyed one by the argument list.
            ' FF_RUCA1("key") calls the keyed overload and yields a Single. FF_RUCA1()("key")
            ' indexes the returned table directly and yields the raw Object with no CSng, so a
            ' missing key gives Nothing rather than 0.
            Return _FF_RUCA1
        End Get
    End Property
    Public ReadOnly Property FF_RUCA2() As Hashtable
        Get
            ' If the field has never been given a table, this returns Nothing. A caller that
            ' enumerates the result without checking then gets a NullReferenceException.
            Return _FF_RUCA2
        End Get
    End Property
    Public ReadOnly Property FF_RUCA3() As Hashtable
        Get
            Return _FF_RUCA3
        End Get
    End Property
    Public ReadOnly Property FF_RUCA4() As Hashtable
        Get
            Return _FF_RUCA4
        End Get
    End Property
    Public ReadOnly Property FF_RUCB1() As Hashtable
        Get
            Return _FF_RUCB1
        End Get
    End Property
    Public ReadOnly Property FF_RUCB2() As Hashtable
        Get
            Return _FF_RUCB2
        End Get
    End Property
    Public ReadOnly Property FF_RUCB3() As Hashtable
        Get
            Return _FF_RUCB3
        End Get
    End Property
    Public ReadOnly Property FF_RUCC() As Hashtable
        Get
            Return _FF_RUCC
        End Get
    End Property
    Public ReadOnly Property FF_RUPA() As Hashtable
        Get
            ' The RUP getters return the same table objects that back the RUP keyed overloads. A
            ' change made through either route is seen at once by the other.
            Return _FF_RUPA
        End Get
    End Property
    Public ReadOnly Property FF_RUPB1() As Hashtable
        Get
            Return _FF_RUPB1
        End Get
    End Property
    Public ReadOnly Property FF_RUPB2() As Hashtable
        Get
            Return _FF_RUPB2
        End Get
    End Property
    Public ReadOnly Property FF_RUPB3() As Hashtable
        Get
            Return _FF_RUPB3
        End Get
    End Property
    Public ReadOnly Property FF_RUPC() As Hashtable
        Get
            Return _FF_RUPC
        End Get
    End Property
    Public ReadOnly Property FF_Ash() As Hashtable
        Get
            Return _FF_Ash
        End Get
    End Property
    Public ReadOnly Property Feed_EE_wo_FatModel() As Hashtable
        Get
            ' Like the FF_ getters, this returns the live table behind the keyed
            ' Feed_EE_wo_FatModel overload.
            Return _Feed_EE_wo_FatModel
        End Get
    End Property

    ''' <summary>
    ''' The totals are separate stored fields and are not summed from the per-feed tables when read.
    ''' Editing a table through its returned reference therefore leaves the matching total as it
    ''' was.
    ''' </summary>
    Public ReadOnly Property Total_FF_RUCA1() As Single
        Get
            Return _Total_FF_RUCA1
        End Get
    End Property
    Public ReadOnly Property Total_FF_RUCA2() As Single
        Get
            Return _Total_FF_RUCA2
        End Get
    End Property
    Public ReadOnly Property Total_FF_RUCA3() As Single
        Get
            Return _Total_FF_RUCA3
        End Get
    End Property
    Public ReadOnly Property Total_FF_RUCA4() As Single
        Get
            Return _Total_FF_RUCA4
        End Get
    End Property
    Public ReadOnly Property Total_FF_RUCB1() As Single
        Get
            Return _Total_FF_RUCB1
        End Get
    End Property
    Public ReadOnly Property Total_FF_RUCB2() As Single
        Get
            Return _Total_FF_RUCB2
        End Get
    End Property
    Public ReadOnly Property Total_FF_RUCB3() As Single
        Get
            Return _Total_FF_RUCB3
        End Get
    End Property
    Public ReadOnly Property Total_FF_RUCC() As Single
        Get
            Return _Total_FF_RUCC
        End Get
    End Property
    Public ReadOnly Property Total_FF_RUPA() As Single
        Get
            Return _Total_FF_RUPA
        End Get
    End Property
    Public ReadOnly Property Total_FF_RUPB1() As Single
        Get
            Return _Total_FF_RUPB1
        End Get
    End Property
    Public ReadOnly Property Total_FF_RUPB2() As Single
        Get
            Return _Total_FF_RUPB2
        End Get
    End Property
    Public ReadOnly Property Total_FF_RUPB3() As Single
        Get
            Return _Total_FF_RUPB3
        End Get
    End Property
    Public ReadOnly Property Total_FF_RUPC() As Single
        Get
            Return _Total_FF_RUPC
        End Get
    End Property
    Public ReadOnly Property Total_FF_Ash() As Single
        Get
            Return _Total_FF_Ash
        End Get
    End Property
    Public ReadOnly Property Total_Feed_EE_wo_FatModel() As Single
        Get
            ' This is the only total here whose name lacks FF_. It still pairs with the
            ' Feed_EE_wo_FatModel table the same way the FF_ totals pair with theirs.
            Return _Total_Feed_EE_wo_FatModel
        End Get
    End Property
    Public ReadOnly Property Total_Bact_EE_wo_FatModel() As Single
        Get
            ' Unlike every other total in this block, Total_Bact_EE_wo_FatModel has no per-feed
            ' table or keyed overload in this region. This single figure is the only view of that
            ' quantity here.
            Return _Total_Bact_EE_wo_FatModel
        End Get
    End Property


    ''' <summary>
    ''' These outputs have no setter, and their fields are Private, so only code inside clsFecal can
    ''' change them. Each one reads as 0 until that code writes it, so a zero here can also mean the
    ''' figure was never calculated.
    ''' </summary>
    Public ReadOnly Property FC_Fecal_TP() As Single
        Get
            ' The FC_, NFC_ and Micro_ fecal outputs each come as the same six parts in the same
            ' order: TP, CW, NA, CHO, EE and Ash. Code that reads or fills one group can mirror
            ' the others. Each part is its own field, and none is derived from the others on read.
            Return _FC_Fecal_TP
        End Get
    End Property
    Public ReadOnly Property FC_Fecal_CW() As Single
        Get
            Return _FC_Fecal_CW
        End Get
    End Property
    Public ReadOnly Property FC_Fecal_NA() As Single
        Get
            Return _FC_Fecal_NA
        End Get
    End Property
    Public ReadOnly Property FC_Fecal_CHO() As Single
        Get
            Return _FC_Fecal_CHO
        End Get
    End Property
    Public ReadOnly Property FC_Fecal_EE() As Single
        Get
            Return _FC_Fecal_EE
        End Get
    End Property
    Public ReadOnly Property FC_Fecal_Ash() As Single
        Get
            Return _FC_Fecal_Ash
        End Get
    End Property
    Public ReadOnly Property NFC_Fecal_TP() As Single
        Get
            Return _NFC_Fecal_TP
        End Get
    End Property
    Public ReadOnly Property NFC_Fecal_CW() As Single
        Get
            Return _NFC_Fecal_CW
        End Get
    End Property
    Public ReadOnly Property NFC_Fecal_NA() As Single
        Get
            Return _NFC_Fecal_NA
        End Get
    End Property
    Public ReadOnly Property NFC_Fecal_CHO() As Single
        Get
            Return _NFC_Fecal_CHO
        End Get
    End Property
    Public ReadOnly Property NFC_Fecal_EE() As Single
        Get
            Return _NFC_Fecal_EE
        End Get
    End Property
    Public ReadOnly Property NFC_Fecal_Ash() As Single
        Get
            Return _NFC_Fecal_Ash
        End Get
    End Property
    Public ReadOnly Property Micro_Fecal_TP() As Single
        Get
            Return _Micro_Fecal_TP
        End Get
    End Property
    Public ReadOnly Property Micro_Fecal_CW() As Single
        Get
            Return _Micro_Fecal_CW
        End Get
    End Property
    Public ReadOnly Property Micro_Fecal_NA() As Single
        Get
            Return _Micro_Fecal_NA
        End Get
    End Property
    Public ReadOnly Property Micro_Fecal_CHO() As Single
        Get
            Return _Micro_Fecal_CHO
        End Get
    End Property
    Public ReadOnly Property Micro_Fecal_EE() As Single
        Get
            Return _Micro_Fecal_EE
        End Get
    End Property
    Public ReadOnly Property Micro_Fecal_Ash() As Single
        Get
            ' Micro_Fecal_Ash and MicroFecalAsh further down are two separate fields despite their
            ' near-identical names. Reading one never returns the other's value.
            Return _Micro_Fecal_Ash
        End Get
    End Property
    Public ReadOnly Property Feed_Fecal_Ash() As Single
        Get
            ' Feed_Fecal_Ash, Bacterial_Fecal_Ash and Total_Fecal_Ash are three stored fields, and
            ' the total is not summed from the other two when read. Total_Fecal_Ash is also a
            ' different field from TotalFecalAsh below.
            Return _Feed_Fecal_Ash
        End Get
    End Property
    Public ReadOnly Property Bacterial_Fecal_Ash() As Single
        Get
            Return _Bacterial_Fecal_Ash
        End Get
    End Property
    Public ReadOnly Property Total_Fecal_Ash() As Single
        Get
            Return _Total_Fecal_Ash
        End Get
    End Property

    Public ReadOnly Property Feed_Fecal_C12_0() As Single
        Get
            ' The Feed_Fecal_, Micro_Fecal_ and Fecal_ fatty acid sets each hold the same twelve
            ' entries, from C12_0 to Pigment, in the same order. The Fecal_ values are stored
            ' figures and are not added up from the Feed_ and Micro_ ones on read.
            Return _Feed_Fecal_C12_0
        End Get
    End Property
    Public ReadOnly Property Feed_Fecal_C14_0() As Single
        Get
            Return _Feed_Fecal_C14_0
        End Get
    End Property
    Public ReadOnly Property Feed_Fecal_C16_0() As Single
        Get
            Return _Feed_Fecal_C16_0
        End Get
    End Property
    Public ReadOnly Property Feed_Fecal_C16_1() As Single
        Get
            Return _Feed_Fecal_C16_1
        End Get
    End Property
    Public ReadOnly Property Feed_Fecal_C18_0() As Single
        Get
            Return _Feed_Fecal_C18_0
        End Get
    End Property
    Public ReadOnly Property Feed_Fecal_C18_1_Trans() As Single
        Get
            Return _Feed_Fecal_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property Feed_Fecal_C18_1_Cis() As Single
        Get
            ' C18_1 is split into Trans and Cis fields, and this region has no combined C18_1
            ' property. Any C18_1 sum must read both.
            Return _Feed_Fecal_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property Feed_Fecal_C18_2() As Single
        Get
            Return _Feed_Fecal_C18_2
        End Get
    End Property
    Public ReadOnly Property Feed_Fecal_C18_3() As Single
        Get
            Return _Feed_Fecal_C18_3
        End Get
    End Property
    Public ReadOnly Property Feed_Fecal_Other() As Single
        Get
            ' Other, Glycerol and Pigment sit beside the chain-length entries in each set. This
            ' region provides no total over a set's twelve entries.
            Return _Feed_Fecal_Other
        End Get
    End Property
    Public ReadOnly Property Feed_Fecal_Glycerol() As Single
        Get
            ' Feed_Fecal_Glycerol and Feed_Fecal_Pigment are separate fields from
            ' FeedFecalGlycerol and FeedFecalPigment further down. Changing how one is set does
            ' not affect the other.
            Return _Feed_Fecal_Glycerol
        End Get
    End Property
    Public ReadOnly Property Feed_Fecal_Pigment() As Single
        Get
            Return _Feed_Fecal_Pigment
        End Get
    End Property
    Public ReadOnly Property Micro_Fecal_C12_0() As Single
        Get
            ' Micro_Fecal_C12_0 starts the microbial set. Its twelve entries match the feed set
            ' above one for one.
            Return _Micro_Fecal_C12_0
        End Get
    End Property
    Public ReadOnly Property Micro_Fecal_C14_0() As Single
        Get
            Return _Micro_Fecal_C14_0
        End Get
    End Property
    Public ReadOnly Property Micro_Fecal_C16_0() As Single
        Get
            Return _Micro_Fecal_C16_0
        End Get
    End Property
    Public ReadOnly Property Micro_Fecal_C16_1() As Single
        Get
            Return _Micro_Fecal_C16_1
        End Get
    End Property
    Public ReadOnly Property Micro_Fecal_C18_0() As Single
        Get
            Return _Micro_Fecal_C18_0
        End Get
    End Property
    Public ReadOnly Property Micro_Fecal_C18_1_Trans() As Single
        Get
            Return _Micro_Fecal_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property Micro_Fecal_C18_1_Cis() As Single
        Get
            Return _Micro_Fecal_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property Micro_Fecal_C18_2() As Single
        Get
            Return _Micro_Fecal_C18_2
        End Get
    End Property
    Public ReadOnly Property Micro_Fecal_C18_3() As Single
        Get
            Return _Micro_Fecal_C18_3
        End Get
    End Property
    Public ReadOnly Property Micro_Fecal_Other() As Single
        Get
            Return _Micro_Fecal_Other
        End Get
    End Property
    Public ReadOnly Property Micro_Fecal_Glycerol() As Single
        Get
            Return _Micro_Fecal_Glycerol
        End Get
    End Property
    Public ReadOnly Property Micro_Fecal_Pigment() As Single
        Get
            Return _Micro_Fecal_Pigment
        End Get
    End Property
    Public ReadOnly Property Fecal_C12_0() As Single
        Get
            ' Fecal_C12_0 starts the third set, which has the same twelve names with no Feed_ or
            ' Micro_ prefix.
            Return _Fecal_C12_0
        End Get
    End Property
    Public ReadOnly Property Fecal_C14_0() As Single
        Get
            Return _Fecal_C14_0
        End Get
    End Property
    Public ReadOnly Property Fecal_C16_0() As Single
        Get
            Return _Fecal_C16_0
        End Get
    End Property
    Public ReadOnly Property Fecal_C16_1() As Single
        Get
            Return _Fecal_C16_1
        End Get
    End Property
    Public ReadOnly Property Fecal_C18_0() As Single
        Get
            Return _Fecal_C18_0
        End Get
    End Property
    Public ReadOnly Property Fecal_C18_1_Trans() As Single
        Get
            Return _Fecal_C18_1_Trans
        End Get
    End Property
    Public ReadOnly Property Fecal_C18_1_Cis() As Single
        Get
            Return _Fecal_C18_1_Cis
        End Get
    End Property
    Public ReadOnly Property Fecal_C18_2() As Single
        Get
            Return _Fecal_C18_2
        End Get
    End Property
    Public ReadOnly Property Fecal_C18_3() As Single
        Get
            Return _Fecal_C18_3
        End Get
    End Property
    Public ReadOnly Property Fecal_Other() As Single
        Get
            Return _Fecal_Other
        End Get
    End Property
    Public ReadOnly Property Fecal_Glycerol() As Single
        Get
            Return _Fecal_Glycerol
        End Get
    End Property
    Public ReadOnly Property Fecal_Pigment() As Single
        Get
            Return _Fecal_Pigment
        End Get
    End Property

    Public ReadOnly Property FeedAbsCHO() As Single
        Get
            ' The Abs outputs come in Feed and Micro pairs over four parts: CHO, Protein, EE and
            ' Ash. They are distinct fields from CHO_FeedAbs, Prt_FeedAbs, EE_FeedAbs, Ash_FeedAbs
            ' and their MicroAbs partners in the balance block below. Nothing here keeps the two
            ' families equal.
            Return _FeedAbsCHO
        End Get
    End Property
    Public ReadOnly Property FeedAbsProtein() As Single
        Get
            Return _FeedAbsProtein
        End Get
    End Property
    Public ReadOnly Property FeedAbsEE() As Single
        Get
            Return _FeedAbsEE
        End Get
    End Property
    Public ReadOnly Property FeedAbsAsh() As Single
        Get
            Return _FeedAbsAsh
        End Get
    End Property
    Public ReadOnly Property MicroAbsCHO() As Single
        Get
            Return _MicroAbsCHO
        End Get
    End Property
    Public ReadOnly Property MicroAbsProtein() As Single
        Get
            Return _MicroAbsProtein
        End Get
    End Property
    Public ReadOnly Property MicroAbsEE() As Single
        Get
            Return _MicroAbsEE
        End Get
    End Property
    Public ReadOnly Property MicroAbsAsh() As Single
        Get
            Return _MicroAbsAsh
        End Get
    End Property
    Public ReadOnly Property FeedFecalCHO() As Single
        Get
            ' FeedFecal has seven parts and MicroFecal has four. FA, Glycerol and Pigment exist
            ' only on the feed side, so code that pairs feed and microbial fecal parts cannot loop
            ' over one shared list.
            Return _FeedFecalCHO
        End Get
    End Property
    Public ReadOnly Property FeedFecalProtein() As Single
        Get
            Return _FeedFecalProtein
        End Get
    End Property
    Public ReadOnly Property FeedFecalEE() As Single
        Get
            Return _FeedFecalEE
        End Get
    End Property
    Public ReadOnly Property FeedFecalFA() As Single
        Get
            Return _FeedFecalFA
        End Get
    End Property
    Public ReadOnly Property FeedFecalGlycerol() As Single
        Get
            Return _FeedFecalGlycerol
        End Get
    End Property
    Public ReadOnly Property FeedFecalPigment() As Single
        Get
            Return _FeedFecalPigment
        End Get
    End Property
    Public ReadOnly Property FeedFecalAsh() As Single
        Get
            Return _FeedFecalAsh
        End Get
    End Property
    Public ReadOnly Property MicroFecalCHO() As Single
        Get
            ' The four MicroFecal parts line up with the CHO, Protein, EE and Ash entries of
            ' FeedFecal.
            Return _MicroFecalCHO
        End Get
    End Property
    Public ReadOnly Property MicroFecalProtein() As Single
        Get
            Return _MicroFecalProtein
        End Get
    End Property
    Public ReadOnly Property MicroFecalEE() As Single
        Get
            Return _MicroFecalEE
        End Get
    End Property
    Public ReadOnly Property MicroFecalAsh() As Single
        Get
            Return _MicroFecalAsh
        End Get
    End Property


    Public ReadOnly Property Micro_and_Feed_FecalCHO() As Single
        Get
            ' Each Micro_and_Feed_ value is its own stored field, and nothing here adds
            ' FeedFecalCHO and MicroFecalCHO to produce it. They agree only if the code that sets
            ' them keeps them in step.
            Return _Micro_and_Feed_FecalCHO
        End Get
    End Property
    Public ReadOnly Property Micro_and_Feed_FecalProtein() As Single
        Get
            Return _Micro_and_Feed_FecalProtein
        End Get
    End Property
    Public ReadOnly Property Micro_and_Feed_FecalEE() As Single
        Get
            Return _Micro_and_Feed_FecalEE
        End Get
    End Property
    Public ReadOnly Property Micro_and_Feed_FecalAsh() As Single
        Get
            Return _Micro_and_Feed_FecalAsh
        End Get
    End Property
    Public ReadOnly Property EndoFecalFat() As Single
        Get
            ' EndoFecalFat, EndoFecalAsh and EndoFecalProtein are stored apart from the feed and
            ' microbial fecal figures. IDM sits among them in this list but is a separate field.
            Return _EndoFecalFat
        End Get
    End Property
    Public ReadOnly Property EndoFecalAsh() As Single
        Get
            Return _EndoFecalAsh
        End Get
    End Property
    Public ReadOnly Property IDM() As Single
        Get
            Return _IDM
        End Get
    End Property
    Public ReadOnly Property EndoFecalProtein() As Single
        Get
            Return _EndoFecalProtein
        End Get
    End Property
    Public ReadOnly Property TotalFecalProtein() As Single
        Get
            ' TotalFecalProtein, TotalFecalCHO, TotalFecalFat and TotalFecalAsh are stored fields.
            ' The feed and microbial parts above use EE where these use Fat, so matching them by
            ' name takes care.
            Return _TotalFecalProtein
        End Get
    End Property
    Public ReadOnly Property TotalFecalCHO() As Single
        Get
            Return _TotalFecalCHO
        End Get
    End Property
    Public ReadOnly Property TotalFecalFat() As Single
        Get
            Return _TotalFecalFat
        End Get
    End Property
    Public ReadOnly Property TotalFecalAsh() As Single
        Get
            Return _TotalFecalAsh
        End Get
    End Property
    Public ReadOnly Property TotalFecalDM() As Single
        Get
            ' TotalFecalDM is not summed from the four totals above when read. While it is still
            ' 0, a caller dividing by it gets Infinity (2 / 0) or NaN (0 / 0) rather than an
            ' exception, because Single division does not throw.
            Return _TotalFecalDM
        End Get
    End Property


    Public ReadOnly Property CHO_RumDegFeed() As Single
        Get
            ' The CHO, Prt, EE and Ash balance rows each hold RumDegFeed, FeedAbs, MicroAbs,
            ' FeedFecal, MicroFecal, Balance_w_Micro, Balance_wo_Micro and Micro_Eff. CHO also has
            ' Micro_Eff_w_MicroEE, and Prt also has Intake, so the four rows do not line up
            ' exactly.
            Return _CHO_RumDegFeed
        End Get
    End Property
    Public ReadOnly Property CHO_FeedAbs() As Single
        Get
            Return _CHO_FeedAbs
        End Get
    End Property
    Public ReadOnly Property CHO_MicroAbs() As Single
        Get
            Return _CHO_MicroAbs
        End Get
    End Property
    Public ReadOnly Property CHO_FeedFecal() As Single
        Get
            Return _CHO_FeedFecal
        End Get
    End Property
    Public ReadOnly Property CHO_MicroFecal() As Single
        Get
            Return _CHO_MicroFecal
        End Get
    End Property
    Public ReadOnly Property CHO_Balance_w_Micro() As Single
        Get
            ' Balance_w_Micro and Balance_wo_Micro are both stored. Neither is derived from the
            ' other or from the terms above when read, so each shows only what was last written.
            Return _CHO_Balance_w_Micro
        End Get
    End Property
    Public ReadOnly Property CHO_Balance_wo_Micro() As Single
        Get
            Return _CHO_Balance_wo_Micro
        End Get
    End Property
    Public ReadOnly Property CHO_Micro_Eff() As Single
        Get
            Return _CHO_Micro_Eff
        End Get
    End Property
    Public ReadOnly Property CHO_Micro_Eff_w_MicroEE() As Single
        Get
            ' CHO_Micro_Eff_w_MicroEE has no counterpart in the Prt, EE or Ash rows.
            Return _CHO_Micro_Eff_w_MicroEE
        End Get
    End Property
    Public ReadOnly Property Prt_Intake() As Single
        Get
            ' Among the four main balance rows, only Prt has an intake figure. Ash_BAA_Intake is
            ' the only other intake in this region.
            Return _Prt_Intake
        End Get
    End Property
    Public ReadOnly Property Prt_RumDegFeed() As Single
        Get
            Return _Prt_RumDegFeed
        End Get
    End Property
    Public ReadOnly Property Prt_FeedAbs() As Single
        Get
            Return _Prt_FeedAbs
        End Get
    End Property
    Public ReadOnly Property Prt_MicroAbs() As Single
        Get
            Return _Prt_MicroAbs
        End Get
    End Property
    Public ReadOnly Property Prt_FeedFecal() As Single
        Get
            Return _Prt_FeedFecal
        End Get
    End Property
    Public ReadOnly Property Prt_MicroFecal() As Single
        Get
            Return _Prt_MicroFecal
        End Get
    End Property
    Public ReadOnly Property Prt_Balance_w_Micro() As Single
        Get
            Return _Prt_Balance_w_Micro
        End Get
    End Property
    Public ReadOnly Property Prt_Balance_wo_Micro() As Single
        Get
            Return _Prt_Balance_wo_Micro
        End Get
    End Property
    Public ReadOnly Property Prt_Micro_Eff() As Single
        Get
            Return _Prt_Micro_Eff
        End Get
    End Property
    Public ReadOnly Property EE_RumDegFeed() As Single
        Get
            ' The EE row has the same eight figures as the Ash row, with no intake and no extra
            ' efficiency variant.
            Return _EE_RumDegFeed
        End Get
    End Property
    Public ReadOnly Property EE_FeedAbs() As Single
        Get
            Return _EE_FeedAbs
        End Get
    End Property
    Public ReadOnly Property EE_MicroAbs() As Single
        Get
            Return _EE_MicroAbs
        End Get
    End Property
    Public ReadOnly Property EE_FeedFecal() As Single
        Get
            Return _EE_FeedFecal
        End Get
    End Property
    Public ReadOnly Property EE_MicroFecal() As Single
        Get
            Return _EE_MicroFecal
        End Get
    End Property
    Public ReadOnly Property EE_Balance_w_Micro() As Single
        Get
            Return _EE_Balance_w_Micro
        End Get
    End Property
    Public ReadOnly Property EE_Balance_wo_Micro() As Single
        Get
            Return _EE_Balance_wo_Micro
        End Get
    End Property
    Public ReadOnly Property EE_Micro_Eff() As Single
        Get
            Return _EE_Micro_Eff
        End Get
    End Property
    Public ReadOnly Property Ash_RumDegFeed() As Single
        Get
            ' Ash and Ash_BAA are parallel rows with fully separate fields. A figure in one is
            ' never read from the other.
            Return _Ash_RumDegFeed
        End Get
    End Property
    Public ReadOnly Property Ash_FeedAbs() As Single
        Get
            Return _Ash_FeedAbs
        End Get
    End Property
    Public ReadOnly Property Ash_MicroAbs() As Single
        Get
            Return _Ash_MicroAbs
        End Get
    End Property
    Public ReadOnly Property Ash_FeedFecal() As Single
        Get
            Return _Ash_FeedFecal
        End Get
    End Property
    Public ReadOnly Property Ash_MicroFecal() As Single
        Get
            Return _Ash_MicroFecal
        End Get
    End Property
    Public ReadOnly Property Ash_Balance_w_Micro() As Single
        Get
            Return _Ash_Balance_w_Micro
        End Get
    End Property
    Public ReadOnly Property Ash_Balance_wo_Micro() As Single
        Get
            Return _Ash_Balance_wo_Micro
        End Get
    End Property
    Public ReadOnly Property Ash_Micro_Eff() As Single
        Get
            Return _Ash_Micro_Eff
        End Get
    End Property
    Public ReadOnly Property Ash_BAA_Intake() As Single
        Get
            ' The Ash_BAA row has Intake, like Prt, but no Micro_Eff. It holds eight figures, from
            ' Intake through Balance_wo_Micro.
            Return _Ash_BAA_Intake
        End Get
    End Property
    Public ReadOnly Property Ash_BAA_RumDegFeed() As Single
        Get
            Return _Ash_BAA_RumDegFeed
        End Get
    End Property
    Public ReadOnly Property Ash_BAA_FeedAbs() As Single
        Get
            Return _Ash_BAA_FeedAbs
        End Get
    End Property
    Public ReadOnly Property Ash_BAA_MicroAbs() As Single
        Get
            Return _Ash_BAA_MicroAbs
        End Get
    End Property
    Public ReadOnly Property Ash_BAA_FeedFecal() As Single
        Get
            Return _Ash_BAA_FeedFecal
        End Get
    End Property
    Public ReadOnly Property Ash_BAA_MicroFecal() As Single
        Get
            Return _Ash_BAA_MicroFecal
        End Get
    End Property
    Public ReadOnly Property Ash_BAA_Balance_w_Micro() As Single
        Get
            Return _Ash_BAA_Balance_w_Micro
        End Get
    End Property
    Public ReadOnly Property Ash_BAA_Balance_wo_Micro() As Single
        Get
            ' This closes the region. No balance figure here is computed in its getter, so adding
            ' one means adding both a Private field and a getter that returns it.
            Return _Ash_BAA_Balance_wo_Micro
        End Get
    End Property



#End Region

End Class
