' Part of clsRumen that holds two validated fat inputs, a free-text settings string, and a large
' set of read-only per-key result tables with their scalar totals. Nearly every quantity follows
' one shape: a private Hashtable keyed by string, an indexed accessor that reads one entry as a
' Single, and an unindexed accessor that returns the Hashtable itself. Only FA_Glycerol and
' FA_Pigment can be assigned. Out-of-range values are never thrown; they are described in
' BadInputs, so callers should check that string after assigning. Every other member only reports
' a stored value, and reading it triggers no calculation.
Imports System.Math
Partial Public Class clsRumen

#Region "Cow Settings"

    ''' <summary>
    ''' Backing table for FA_Glycerol, keyed by string. It starts empty, so any key read before it
    ''' is assigned comes back through the indexed getter as 0.
    ''' </summary>
    Private _FA_Glycerol As New Hashtable
    ''' <summary>
    ''' Gets or sets fat which is infused or dumped directly into the liquid portion of the rumen without protection in the form of glycerol fatty acids
    ''' </summary>
    ''' <value>kg</value>
    ''' <returns>kg</returns>
    ''' <remarks></remarks>
    Public Property FA_Glycerol(ByVal X As String) As Single '#v4.04
        Get
            ' Hashtable returns Nothing for an absent key, and Nothing converts to 0 as a Single,
            ' so an unset key reads as zero instead of raising an error.
            Return _FA_Glycerol.Item(X)
        End Get
        Set(ByVal Value As Single)
            ' Both bounds are strict, so a value exactly equal to FA_Glycerol_MIN or
            ' FA_Glycerol_MAX reaches Case Else and is stored. For example, with a maximum of 2,
            ' assigning 2.5 to key "A" appends "FA_Glycerol(A) = 2.5 (Maximum Value = 2), " to
            ' BadInputs and leaves any earlier value for "A" in place.
            Select Case Value
                Case Is < FA_Glycerol_MIN
                    ' Each message ends with ", ", so several rejected inputs build up in
                    ' BadInputs as one comma-separated list, in the order the assignments
                    ' happened.
                    BadInputs &= "FA_Glycerol(" & X & ") = " & Value & " (Minimum Value = " & FA_Glycerol_MIN & "), "
                Case Is > FA_Glycerol_MAX
                    BadInputs &= "FA_Glycerol(" & X & ") = " & Value & " (Maximum Value = " & FA_Glycerol_MAX & "), "
                Case Else
                    ' Item assignment adds X when it is a new key and overwrites the entry when
                    ' the key already exists.
                    _FA_Glycerol.Item(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table form. The getter returns the live backing Hashtable, not a copy, so entries
    ''' written through it are not range-checked by either setter.
    ''' </summary>
    Public Property FA_Glycerol() As Hashtable
        Get
            Return _FA_Glycerol
        End Get
        Set(ByVal Value As Hashtable)
            ' Validation is all-or-nothing. Every entry is checked and each failure is reported,
            ' but a single out-of-range entry cancels the whole replacement and keeps the old
            ' table.
            Dim AllGood As Boolean = True
            For Each Key As String In Value.Keys
                Select Case Value.Item(Key)
                    Case Is < FA_Glycerol_MIN
                        BadInputs &= "FA_Glycerol(" & Key & ") = " & Value.Item(Key) & " (Minimum Value = " & FA_Glycerol_MIN & "), "
                        AllGood = False
                    Case Is > FA_Glycerol_MAX
                        BadInputs &= "FA_Glycerol(" & Key & ") = " & Value.Item(Key) & " (Maximum Value = " & FA_Glycerol_MAX & "), "
                        AllGood = False
                End Select
            Next Key
            ' Clone makes a shallow copy, so later edits to the caller's Hashtable do not reach
            ' this class. Because the field is replaced outright, any key in the old table that is
            ' missing from Value is dropped.
            If AllGood = True Then _FA_Glycerol = DirectCast(Value.Clone, Hashtable)
        End Set
    End Property
    ''' <summary>
    ''' Declared with Dim, which at class level means Private, matching _FA_Glycerol. It starts
    ''' empty, so unset keys read as 0.
    ''' </summary>
    Dim _FA_Pigment As New Hashtable
    ''' <summary>
    ''' Gets or sets fat which is infused or dumped directly into the liquid portion of the rumen without protection in the form of pigment fatty acids
    ''' </summary>
    ''' <value>kg</value>
    ''' <returns>kg</returns>
    ''' <remarks></remarks>
    Public Property FA_Pigment(ByVal X As String) As Single '#v4.04
        Get
            ' As with FA_Glycerol, an absent key yields Nothing, which converts to 0.
            Return _FA_Pigment.Item(X)
        End Get
        Set(ByVal Value As Single)
            ' This uses the same strict-bound rule as FA_Glycerol, but checks against
            ' FA_Pigment_MIN and FA_Pigment_MAX. A rejected value only adds text to BadInputs and
            ' leaves the stored entry unchanged.
            Select Case Value
                Case Is < FA_Pigment_MIN
                    BadInputs &= "FA_Pigment(" & X & ") = " & Value & " (Minimum Value = " & FA_Pigment_MIN & "), "
                Case Is > FA_Pigment_MAX
                    BadInputs &= "FA_Pigment(" & X & ") = " & Value & " (Maximum Value = " & FA_Pigment_MAX & "), "
                Case Else
                    ' Adds X if it is new and overwrites it otherwise. A value equal to either
                    ' limit is accepted.
                    _FA_Pigment.Item(X) = Value
            End Select
        End Set
    End Property
    Public Property FA_Pigment() As Hashtable
        Get
            ' Returns the live table, so changes made through it skip the range checks.
            Return _FA_Pigment
        End Get
        Set(ByVal Value As Hashtable)
            ' One bad entry blocks the entire replacement, yet every bad entry is still listed in
            ' BadInputs, so a caller sees all problems from a single assignment.
            Dim AllGood As Boolean = True
            For Each Key As String In Value.Keys
                Select Case Value.Item(Key)
                    Case Is < FA_Pigment_MIN
                        BadInputs &= "FA_Pigment(" & Key & ") = " & Value.Item(Key) & " (Minimum Value = " & FA_Pigment_MIN & "), "
                        AllGood = False
                    Case Is > FA_Pigment_MAX
                        BadInputs &= "FA_Pigment(" & Key & ") = " & Value.Item(Key) & " (Maximum Value = " & FA_Pigment_MAX & "), "
                        AllGood = False
                End Select
            Next Key
            ' Stores a shallow copy and discards the previous table, including keys that Value
            ' does not contain.
            If AllGood = True Then _FA_Pigment = DirectCast(Value.Clone, Hashtable)
        End Set
    End Property

    '#Misc        
    ''' <summary>
    ''' Storage of miscellaneous settings for intended use with script mode
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Misc_Settings As String '#v4.01
        Get
            ' Free-form text with no validation. It returns exactly what was last assigned or
            ' built up by Misc_Settings_Append.
            Return _Misc_Settings
        End Get
        Set(ByVal value As String)
            _Misc_Settings = value
        End Set
    End Property
    ''' <summary>
    ''' Append to miscellaneous settings for intended use with script mode
    ''' </summary>
    ''' <param name="value">Text to append to miscellaneous settings</param>
    ''' <remarks>Used for structuring script mode to add each parameter</remarks>
    Public Sub Misc_Settings_Append(ByVal value As String)
        ' Concatenates with no separator, so callers must add their own delimiter between
        ' parameters. If nothing has been assigned yet, & treats Nothing as an empty string, so
        ' the first append simply becomes the whole value.
        _Misc_Settings &= value
    End Sub


#End Region

#Region "Software Adjustment Factors"
    ''' <summary>
    ''' Exact match against six AnimalType labels. Any other label, including an empty one, returns
    ''' False, so a new cattle type only counts once its exact label is added to this list.
    ''' </summary>
    Public ReadOnly Property IsCattle As Boolean '<#545>		#v2.05
        Get
            Select Case AnimalType
                Case "Lactating Dairy Cow", "Lactating Beef Cow", "Replacement Heifer", "Dry Cow", "Dual Purpose", "Growing/Finishing"
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' kpForage, kpConc and kpLiquid have no setters, so callers cannot assign them here. Each
    ''' getter returns its backing field unchanged.
    ''' </summary>
    Public ReadOnly Property kpForage As Single
        Get
            Return _kpForage
        End Get
    End Property
    Public ReadOnly Property kpConc As Single
        Get
            Return _kpConc
        End Get
    End Property
    ''' <summary>
    ''' Separate from the indexed kp table below. Nothing in these accessors links the scalar kp
    ''' values to the per-key entries.
    ''' </summary>
    Public ReadOnly Property kpLiquid As Single
        Get
            Return _kpLiquid
        End Get
    End Property
    ''' <summary>
    ''' Read-only. This returns the stored pH field as it is, with no range check or recalculation
    ''' when read.
    ''' </summary>
    Public ReadOnly Property pH As Single  '#508		#v1.04		#v2.00
        Get
            Return _pH
        End Get
    End Property
    ''' <summary>
    ''' Read-only scalar. It returns the stored field and does not derive it from AdjFactor or any
    ''' other table here.
    ''' </summary>
    Public ReadOnly Property FC_kd_Adj As Single   '#v4.04		#v4.20		#v4.27
        Get
            Return _FC_kd_Adj
        End Get
    End Property

#End Region

#Region "Fiber Carb"
    ''' <summary>
    ''' _AdjFactor and the per-key tables after it share one pattern. Each has a private Hashtable,
    ''' an indexed Single getter that gives 0 for an absent key, and a whole-table getter.
    ''' </summary>
    Dim _AdjFactor As New Hashtable
    Public ReadOnly Property AdjFactor(X As String) As Single  '#489		#v4.04		#620
        Get
            ' Each read converts the stored Object to Single, so entries must hold values that
            ' convert to Single.
            Return _AdjFactor.Item(X)
        End Get
    End Property
    ''' <summary>
    ''' ReadOnly only stops the table reference from being replaced. A caller holding the returned
    ''' Hashtable can still add, change or remove entries, and the indexed getter will then report
    ''' those changes.
    ''' </summary>
    Public ReadOnly Property AdjFactor As Hashtable  '#489		#v4.04		#620
        Get
            Return _AdjFactor
        End Get
    End Property

    ''' <summary>
    ''' Per-key kp store. It is independent of the kpForage, kpConc and kpLiquid scalars above.
    ''' </summary>
    Dim _kp As New Hashtable
    Public ReadOnly Property kp(X As String) As Single  '#590		#v2.04
        Get
            Return _kp.Item(X)
        End Get
    End Property
    Public ReadOnly Property kp As Hashtable  '#590		#v2.04
        Get
            Return _kp
        End Get
    End Property
    ''' <summary>
    ''' Per-key YldFC values. Like the other result tables, reading it never recalculates anything.
    ''' </summary>
    Dim _YldFC As New Hashtable
    Public ReadOnly Property YldFC(X As String) As Single
        Get
            Return _YldFC.Item(X)
        End Get
    End Property
    ''' <summary>
    ''' Returns the same instance every time, so two callers that read this property share one
    ''' table.
    ''' </summary>
    Public ReadOnly Property YldFC As Hashtable
        Get
            Return _YldFC
        End Get
    End Property
#End Region

#Region "Starch Carb"




#End Region

#Region "NDF Adjustment Factors"
    ''' <summary>
    ''' Per-key CHOB3 adjustments. It is a separate store from FC_kd_Adj and AdjFactor, and none is
    ''' derived from another in these accessors.
    ''' </summary>
    Dim _CHOB3_Adj As New Hashtable
    Public ReadOnly Property CHOB3_Adj(X As String) As Single  '#583		#v4.04		#v4.29	
        Get
            Return _CHOB3_Adj.Item(X)
        End Get
    End Property
    Public ReadOnly Property CHOB3_Adj As Hashtable  '#583		#v4.04		#v4.29	
        Get
            Return _CHOB3_Adj
        End Get
    End Property

#End Region

#Region "Protein Carb AS DECIMAL"

    ''' <summary>
    ''' The region title describes these tables as decimal fractions. No accessor here scales or
    ''' converts them, so any percent-to-fraction conversion must happen before the values are
    ''' stored.
    ''' </summary>
    Dim _perRDCA1 As New Hashtable
    Public ReadOnly Property perRDCA1(X As String) As Single  '<#537> 	#v1.11		#v4.04		#v4.06		#v4.23	
        Get
            Return _perRDCA1.Item(X)
        End Get
    End Property
    Public ReadOnly Property perRDCA1 As Hashtable  '#537> 	#v1.11		#v4.04		#v4.06		#v4.23	
        Get
            Return _perRDCA1
        End Get
    End Property
    ''' <summary>
    ''' Follows the perRDCA1 pattern. Unset keys read as 0.
    ''' </summary>
    Dim _perRDCA2 As New Hashtable
    Public ReadOnly Property perRDCA2(X As String) As Single  '#537		#v4.04		#v4.06		#V4.29	
        Get
            Return _perRDCA2.Item(X)
        End Get
    End Property
    Public ReadOnly Property perRDCA2 As Hashtable  '#537		#v4.04		#v4.06		#V4.29	
        Get
            Return _perRDCA2
        End Get
    End Property
    Dim _perRDCA3 As New Hashtable
    Public ReadOnly Property perRDCA3(X As String) As Single  '#537>		#v1.11		#v4.04		#v4.06
        Get
            Return _perRDCA3.Item(X)
        End Get
    End Property
    Public ReadOnly Property perRDCA3 As Hashtable  '#537>		#v1.11		#v4.04		#v4.06
        Get
            Return _perRDCA3
        End Get
    End Property
    ''' <summary>
    ''' Like the other perRDCA tables, perRDCA4 gives 0 for any key that was never stored.
    ''' </summary>
    Dim _perRDCA4 As New Hashtable
    Public ReadOnly Property perRDCA4(X As String) As Single  '#537		#v4.04		#v4.06	
        Get
            Return _perRDCA4.Item(X)
        End Get
    End Property
    Public ReadOnly Property perRDCA4 As Hashtable  '#537		#v4.04		#v4.06	
        Get
            Return _perRDCA4
        End Get
    End Property
    ''' <summary>
    ''' The perRDCB tables follow the same pattern as the perRDCA tables. Each has its own
    ''' Hashtable, so a key can exist in one and be absent from another.
    ''' </summary>
    Dim _perRDCB1 As New Hashtable
    Public ReadOnly Property perRDCB1(X As String) As Single  '<#537> 	#v1.11		#v4.04		#v4.06		#v4.23	
        Get
            Return _perRDCB1.Item(X)
        End Get
    End Property
    Public ReadOnly Property perRDCB1 As Hashtable  '#537> 	#v1.11		#v4.04		#v4.06		#v4.23	
        Get
            Return _perRDCB1
        End Get
    End Property
    Dim _perRDCB2 As New Hashtable
    Public ReadOnly Property perRDCB2(X As String) As Single  '#537		#v4.04		#v4.06		#v4.29	
        Get
            Return _perRDCB2.Item(X)
        End Get
    End Property
    Public ReadOnly Property perRDCB2 As Hashtable  '#537		#v4.04		#v4.06	
        Get
            Return _perRDCB2
        End Get
    End Property
    ''' <summary>
    ''' Fraction store for CB3. The matching kg-per-day table further down is named Pool_RDCB3, not
    ''' RDCB3.
    ''' </summary>
    Dim _perRDCB3 As New Hashtable
    Public ReadOnly Property perRDCB3(X As String) As Single  '#537>		#v1.11		#v4.04		#v4.06
        Get
            Return _perRDCB3.Item(X)
        End Get
    End Property
    Public ReadOnly Property perRDCB3 As Hashtable  '#537>		#v1.11		#v4.04		#v4.06
        Get
            Return _perRDCB3
        End Get
    End Property
    ''' <summary>
    ''' Fraction store for CC. Its kg-per-day companion is RDCC.
    ''' </summary>
    Dim _perRDCC As New Hashtable
    Public ReadOnly Property perRDCC(X As String) As Single  '<#645> 	#v1.11		#v4.04		#v4.23	
        Get
            Return _perRDCC.Item(X)
        End Get
    End Property
    Public ReadOnly Property perRDCC As Hashtable  '<#645> 	#v1.11		#v4.04		#v4.23	
        Get
            Return _perRDCC
        End Get
    End Property

    ''' <summary>
    ''' The perRDP* tables share names with the RDP* tables in the next region. No accessor converts
    ''' one into the other.
    ''' </summary>
    Dim _perRDPA As New Hashtable
    Public ReadOnly Property perRDPA(X As String) As Single  '#v4.07		#v4.19		#As Decimal
        Get
            Return _perRDPA.Item(X)
        End Get
    End Property
    Public ReadOnly Property perRDPA As Hashtable  '#v4.07		#v4.19		#As Decimal
        Get
            Return _perRDPA
        End Get
    End Property
    ''' <summary>
    ''' The perRDPB tables have matching RDPB*_UnAdj and RDPB* tables in the kg-per-day region.
    ''' </summary>
    Dim _perRDPB1 As New Hashtable
    Public ReadOnly Property perRDPB1(X As String) As Single  '#555>		#v2.00		#v4.06		#As Decimal
        Get
            Return _perRDPB1.Item(X)
        End Get
    End Property
    Public ReadOnly Property perRDPB1 As Hashtable  '#555>		#v2.00		#v4.06		#As Decimal
        Get
            Return _perRDPB1
        End Get
    End Property
    Dim _perRDPB2 As New Hashtable
    Public ReadOnly Property perRDPB2(X As String) As Single  '#v4.06
        Get
            Return _perRDPB2.Item(X)
        End Get
    End Property
    Public ReadOnly Property perRDPB2 As Hashtable  '#v4.06
        Get
            Return _perRDPB2
        End Get
    End Property
    Dim _perRDPB3 As New Hashtable
    Public ReadOnly Property perRDPB3(X As String) As Single  '		#v4.06
        Get
            Return _perRDPB3.Item(X)
        End Get
    End Property
    Public ReadOnly Property perRDPB3 As Hashtable  '		#v4.06
        Get
            Return _perRDPB3
        End Get
    End Property
    ''' <summary>
    ''' Fraction store for the RDPC group. It gives 0 for any key that was never filled.
    ''' </summary>
    Dim _perRDPC As New Hashtable
    Public ReadOnly Property perRDPC(X As String) As Single  '#675>		#v1.11		#v4.04		#v4.19	As Decimal
        Get
            Return _perRDPC.Item(X)
        End Get
    End Property
    Public ReadOnly Property perRDPC As Hashtable  '#675>		#v1.11		#v4.04		#v4.19	As Decimal
        Get
            Return _perRDPC
        End Get
    End Property
    ''' <summary>
    ''' A single read-only coefficient. It is stored separately from perPepUptake and DailyPepUptake
    ''' further down.
    ''' </summary>
    Public ReadOnly Property PepUptakeCoef As Single
        Get
            Return _PepUptakeCoef
        End Get
    End Property  '#v5.33

    ''' <summary>
    ''' The _NFC_Avail fraction tables have matching kg-per-day tables, RDPB1_NFC_Avail through
    ''' RDPB3_NFC_Avail. These accessors do not derive either from the other.
    ''' </summary>
    Dim _perRDPB1_NFC_Avail As New Hashtable
    Public ReadOnly Property perRDPB1_NFC_Avail(X As String) As Single  '#v1.07		#v4.08 		#v4.19	
        Get
            Return _perRDPB1_NFC_Avail.Item(X)
        End Get
    End Property
    Public ReadOnly Property perRDPB1_NFC_Avail As Hashtable  '#v1.07		#v4.08 		#v4.19	
        Get
            Return _perRDPB1_NFC_Avail
        End Get
    End Property
    Dim _perRDPB2_NFC_Avail As New Hashtable
    Public ReadOnly Property perRDPB2_NFC_Avail(X As String) As Single  '#v1.07		#v4.08 		#v4.19	
        Get
            Return _perRDPB2_NFC_Avail.Item(X)
        End Get
    End Property
    Public ReadOnly Property perRDPB2_NFC_Avail As Hashtable  '#v1.07		#v4.08 		#v4.19	
        Get
            Return _perRDPB2_NFC_Avail
        End Get
    End Property
    ''' <summary>
    ''' Fraction store for B3 NFC availability. It has its own Hashtable, so it can hold different
    ''' keys than perRDPB3.
    ''' </summary>
    Dim _perRDPB3_NFC_Avail As New Hashtable
    Public ReadOnly Property perRDPB3_NFC_Avail(X As String) As Single  '#v1.07		#v4.08 		#v4.19	
        Get
            Return _perRDPB3_NFC_Avail.Item(X)
        End Get
    End Property
    Public ReadOnly Property perRDPB3_NFC_Avail As Hashtable  '#v1.07		#v4.08 		#v4.19	
        Get
            Return _perRDPB3_NFC_Avail
        End Get
    End Property

#End Region  'Changed to decimal #v4.19

#Region "Protein Carbohydrate AS kg per day"
    ''' <summary>
    ''' Tables in this region hold kg per day, per the region title. Each has a Total* scalar
    ''' further down that is a stored field, not a live sum of the table.
    ''' </summary>
    Dim _RDCA1 As New Hashtable
    Public ReadOnly Property RDCA1(X As String) As Single
        Get
            Return _RDCA1.Item(X)
        End Get
    End Property
    Public ReadOnly Property RDCA1 As Hashtable
        Get
            Return _RDCA1
        End Get
    End Property
    ''' <summary>
    ''' Follows the RDCA1 pattern. Reading an absent key returns 0.
    ''' </summary>
    Dim _RDCA2 As New Hashtable
    Public ReadOnly Property RDCA2(X As String) As Single  '#537		#v4.04		#v4.06		#v4.12
        Get
            Return _RDCA2.Item(X)
        End Get
    End Property
    Public ReadOnly Property RDCA2 As Hashtable  '#537		#v4.04		#v4.06		#v4.12
        Get
            Return _RDCA2
        End Get
    End Property
    Dim _RDCA3 As New Hashtable
    Public ReadOnly Property RDCA3(X As String) As Single
        Get
            Return _RDCA3.Item(X)
        End Get
    End Property
    Public ReadOnly Property RDCA3 As Hashtable
        Get
            Return _RDCA3
        End Get
    End Property
    ''' <summary>
    ''' Per-key kg-per-day values for the CA4 group. TotalRDCA4 is kept in its own field.
    ''' </summary>
    Dim _RDCA4 As New Hashtable
    Public ReadOnly Property RDCA4(X As String) As Single  '#537		#v4.04		#v4.06
        Get
            Return _RDCA4.Item(X)
        End Get
    End Property
    Public ReadOnly Property RDCA4 As Hashtable  '#537		#v4.04		#v4.06
        Get
            Return _RDCA4
        End Get
    End Property
    ''' <summary>
    ''' Per-key kg-per-day values for CB1. It has no link to perRDCB1 within these accessors.
    ''' </summary>
    Dim _RDCB1 As New Hashtable
    Public ReadOnly Property RDCB1(X As String) As Single  '<#1386> 	#v4.04		#v4.06
        Get
            Return _RDCB1.Item(X)
        End Get
    End Property
    Public ReadOnly Property RDCB1 As Hashtable  '<#1386> 	#v4.04		#v4.06
        Get
            Return _RDCB1
        End Get
    End Property
    Dim _RDCB2 As New Hashtable
    Public ReadOnly Property RDCB2(X As String) As Single  '#537		#v4.04		#v4.06
        Get
            Return _RDCB2.Item(X)
        End Get
    End Property
    Public ReadOnly Property RDCB2 As Hashtable  '#537		#v4.04		#v4.06
        Get
            Return _RDCB2
        End Get
    End Property
    ''' <summary>
    ''' Unlike its siblings, this table has a Pool_ prefix. Its total is therefore TotalPool_RDCB3,
    ''' not TotalRDCB3.
    ''' </summary>
    Dim _Pool_RDCB3 As New Hashtable
    Public ReadOnly Property Pool_RDCB3(X As String) As Single  '<#1654> 	#v4.04		#v4.06
        Get
            Return _Pool_RDCB3.Item(X)
        End Get
    End Property
    Public ReadOnly Property Pool_RDCB3 As Hashtable  '<#1654> 	#v4.04		#v4.06
        Get
            Return _Pool_RDCB3
        End Get
    End Property
    ''' <summary>
    ''' Kg-per-day counterpart of perRDCC. Its total is TotalRDCC.
    ''' </summary>
    Dim _RDCC As New Hashtable
    Public ReadOnly Property RDCC(X As String) As Single  '#537>		#v1.11		#v4.04
        Get
            Return _RDCC.Item(X)
        End Get
    End Property
    Public ReadOnly Property RDCC As Hashtable  '#537>		#v1.11		#v4.04
        Get
            Return _RDCC
        End Get
    End Property
    ''' <summary>
    ''' Start of the RDP kg-per-day tables. Each is a separate Hashtable with its own Total* field.
    ''' </summary>
    Dim _RDPA As New Hashtable
    Public ReadOnly Property RDPA(X As String) As Single  '#v4.07		#As KG
        Get
            Return _RDPA.Item(X)
        End Get
    End Property
    Public ReadOnly Property RDPA As Hashtable  '#v4.07		#As KG
        Get
            Return _RDPA
        End Get
    End Property
    ''' <summary>
    ''' The _UnAdj tables are kept apart from RDPB1, RDPB2 and RDPB3, so both forms stay readable
    ''' side by side. Each form has its own Total* field.
    ''' </summary>
    Dim _RDPB1_UnAdj As New Hashtable
    Public ReadOnly Property RDPB1_UnAdj(X As String) As Single  '#555>		#v2.00		#v4.06		#As KG
        Get
            Return _RDPB1_UnAdj.Item(X)
        End Get
    End Property
    Public ReadOnly Property RDPB1_UnAdj As Hashtable  '#555>		#v2.00		#v4.06		#As KG
        Get
            Return _RDPB1_UnAdj
        End Get
    End Property
    Dim _RDPB2_UnAdj As New Hashtable
    Public ReadOnly Property RDPB2_UnAdj(X As String) As Single  '#555		#v4.06
        Get
            Return _RDPB2_UnAdj.Item(X)
        End Get
    End Property
    Public ReadOnly Property RDPB2_UnAdj As Hashtable  '#555		#v4.06
        Get
            Return _RDPB2_UnAdj
        End Get
    End Property
    Dim _RDPB3_UnAdj As New Hashtable
    Public ReadOnly Property RDPB3_UnAdj(X As String) As Single  '#555		#v4.06
        Get
            Return _RDPB3_UnAdj.Item(X)
        End Get
    End Property
    Public ReadOnly Property RDPB3_UnAdj As Hashtable  '#555		#v4.06
        Get
            Return _RDPB3_UnAdj
        End Get
    End Property
    ''' <summary>
    ''' The value without the _UnAdj suffix. This table is independent of RDPB1_UnAdj, and no
    ''' accessor here applies any adjustment.
    ''' </summary>
    Dim _RDPB1 As New Hashtable
    Public ReadOnly Property RDPB1(X As String) As Single
        Get
            Return _RDPB1.Item(X)
        End Get
    End Property
    Public ReadOnly Property RDPB1 As Hashtable
        Get
            Return _RDPB1
        End Get
    End Property
    Dim _RDPB2 As New Hashtable
    Public ReadOnly Property RDPB2(X As String) As Single  '#577		#v4.06
        Get
            Return _RDPB2.Item(X)
        End Get
    End Property
    Public ReadOnly Property RDPB2 As Hashtable  '#577		#v4.06
        Get
            Return _RDPB2
        End Get
    End Property
    Dim _RDPB3 As New Hashtable
    Public ReadOnly Property RDPB3(X As String) As Single  '#577		#v4.06
        Get
            Return _RDPB3.Item(X)
        End Get
    End Property
    Public ReadOnly Property RDPB3 As Hashtable  '#577		#v4.06
        Get
            Return _RDPB3
        End Get
    End Property
    ''' <summary>
    ''' Per-key kg-per-day values for RDPC. Its total is TotalRDPC.
    ''' </summary>
    Dim _RDPC As New Hashtable
    Public ReadOnly Property RDPC(X As String) As Single  '#675		#v4.07	AS KG
        Get
            Return _RDPC.Item(X)
        End Get
    End Property
    Public ReadOnly Property RDPC As Hashtable  '#675		#v4.07	AS KG
        Get
            Return _RDPC
        End Get
    End Property
    ''' <summary>
    ''' Per-key RDPEP values. TotalRDPEP, TotalRDPEP_NFC_Avail and TotalRDPEP_v5Pep are three
    ''' separate stored totals tied to this name.
    ''' </summary>
    Dim _RDPEP As New Hashtable
    Public ReadOnly Property RDPEP(X As String) As Single  '#577		#v2.00		#v2.11		#v2.12	As KG
        Get
            Return _RDPEP.Item(X)
        End Get
    End Property
    Public ReadOnly Property RDPEP As Hashtable  '#577		#v2.00		#v2.11		#v2.12	As KG
        Get
            Return _RDPEP
        End Get
    End Property
    ''' <summary>
    ''' Kg-per-day NFC-available tables. Each pairs with a perRDPB*_NFC_Avail fraction table and a
    ''' TotalRDPB*_NFC_Avail scalar.
    ''' </summary>
    Dim _RDPB1_NFC_Avail As New Hashtable
    Public ReadOnly Property RDPB1_NFC_Avail(X As String) As Single '		#v4.06	
        Get
            Return _RDPB1_NFC_Avail.Item(X)
        End Get
    End Property
    Public ReadOnly Property RDPB1_NFC_Avail As Hashtable '		#v4.06
        Get
            Return _RDPB1_NFC_Avail
        End Get
    End Property
    Dim _RDPB2_NFC_Avail As New Hashtable
    Public ReadOnly Property RDPB2_NFC_Avail(X As String) As Single '		#v4.06
        Get
            Return _RDPB2_NFC_Avail.Item(X)
        End Get
    End Property
    Public ReadOnly Property RDPB2_NFC_Avail As Hashtable '		#v4.06
        Get
            Return _RDPB2_NFC_Avail
        End Get
    End Property
    Dim _RDPB3_NFC_Avail As New Hashtable
    Public ReadOnly Property RDPB3_NFC_Avail(X As String) As Single '		#v4.06	
        Get
            Return _RDPB3_NFC_Avail.Item(X)
        End Get
    End Property
    Public ReadOnly Property RDPB3_NFC_Avail As Hashtable '		#v4.06	
        Get
            Return _RDPB3_NFC_Avail
        End Get
    End Property
    ''' <summary>
    ''' NFC-available counterpart of RDPEP. It is kept in its own Hashtable.
    ''' </summary>
    Dim _RDPEP_NFC_Avail As New Hashtable
    Public ReadOnly Property RDPEP_NFC_Avail(X As String) As Single '		#v1.03		#v1.07		#v4.12	As KG
        Get
            Return _RDPEP_NFC_Avail.Item(X)
        End Get
    End Property
    Public ReadOnly Property RDPEP_NFC_Avail As Hashtable '		#v1.03		#v1.07		#v4.12	As KG
        Get
            Return _RDPEP_NFC_Avail
        End Get
    End Property

    ''' <summary>
    ''' Each Total* getter returns a stored field and does not sum the matching table. If entries
    ''' are edited through a returned Hashtable, the total is not updated.
    ''' </summary>
    Public ReadOnly Property TotalRDCA1 As Single
        Get
            Return _TotalRDCA1
        End Get
    End Property
    Public ReadOnly Property TotalRDCA2 As Single  '#v4.04
        Get
            Return _TotalRDCA2
        End Get
    End Property
    Public ReadOnly Property TotalRDCA3 As Single '		#v4.06
        Get
            Return _TotalRDCA3
        End Get
    End Property
    Public ReadOnly Property TotalRDCA4 As Single  '#v4.04
        Get
            Return _TotalRDCA4
        End Get
    End Property
    Public ReadOnly Property TotalRDCB1 As Single
        Get
            Return _TotalRDCB1
        End Get
    End Property
    Public ReadOnly Property TotalRDCB2 As Single
        Get
            Return _TotalRDCB2
        End Get
    End Property
    Public ReadOnly Property TotalPool_RDCB3 As Single
        Get
            Return _TotalPool_RDCB3
        End Get
    End Property
    Public ReadOnly Property TotalRDCC As Single
        Get
            Return _TotalRDCC
        End Get
    End Property
    Public ReadOnly Property TotalRDPA As Single  '#v4.07	
        Get
            Return _TotalRDPA
        End Get
    End Property
    ''' <summary>
    ''' The totals for the unadjusted and adjusted RDPB values are separate fields, so both can be
    ''' compared after calculation.
    ''' </summary>
    Public ReadOnly Property TotalRDPB1_UnAdj As Single  '#v4.06	
        Get
            Return _TotalRDPB1_UnAdj
        End Get
    End Property '		#v4.06	
    Public ReadOnly Property TotalRDPB2_UnAdj As Single
        Get
            Return _TotalRDPB2_UnAdj
        End Get
    End Property
    Public ReadOnly Property TotalRDPB3_UnAdj As Single
        Get
            Return _TotalRDPB3_UnAdj
        End Get
    End Property
    Public ReadOnly Property TotalRDPB1 As Single
        Get
            Return _TotalRDPB1
        End Get
    End Property
    Public ReadOnly Property TotalRDPB2 As Single
        Get
            Return _TotalRDPB2
        End Get
    End Property
    Public ReadOnly Property TotalRDPB3 As Single
        Get
            Return _TotalRDPB3
        End Get
    End Property
    Public ReadOnly Property TotalRDPC As Single '#v4.07	
        Get
            Return _TotalRDPC
        End Get
    End Property
    Public ReadOnly Property TotalRDPEP As Single  '#577
        Get
            Return _TotalRDPEP
        End Get
    End Property  '#577
    ''' <summary>
    ''' Returns its own stored field rather than adding up TotalRDPA, TotalRDPB1 to TotalRDPB3,
    ''' TotalRDPC or TotalRDPEP.
    ''' </summary>
    Public ReadOnly Property TotalRDP As Single '#633
        Get
            Return _TotalRDP
        End Get
    End Property   '#633
    Public ReadOnly Property TotalRDPB1_NFC_Avail As Single '		#v4.06	
        Get
            Return _TotalRDPB1_NFC_Avail
        End Get
    End Property '		#v4.06	
    Public ReadOnly Property TotalRDPB2_NFC_Avail As Single '		#v4.06	
        Get
            Return _TotalRDPB2_NFC_Avail
        End Get
    End Property '		#v4.06	
    Public ReadOnly Property TotalRDPB3_NFC_Avail As Single '		#v4.06	
        Get
            Return _TotalRDPB3_NFC_Avail
        End Get
    End Property '		#v4.06	
    Public ReadOnly Property TotalRDPEP_NFC_Avail As Single  '#577
        Get
            Return _TotalRDPEP_NFC_Avail
        End Get
    End Property  '#577
    ''' <summary>
    ''' The raw and corrected ratios are kept in two separate fields, so either can be read without
    ''' the other.
    ''' </summary>
    Public ReadOnly Property PepRawRatio As Single
        Get
            Return _PepRawRatio
        End Get
    End Property
    Public ReadOnly Property PepCorrectedRatio As Single
        Get
            Return _PepCorrectedRatio
        End Get
    End Property
    ''' <summary>
    ''' Read-only scalar. It returns the stored field unchanged.
    ''' </summary>
    Public ReadOnly Property PepIMP As Single
        Get
            Return _PepIMP
        End Get
    End Property
    ''' <summary>
    ''' A single scalar adjustment, not a per-key table like AdjFactor or CHOB3_Adj.
    ''' </summary>
    Public ReadOnly Property YldNFC_Adj As Single
        Get
            Return _YldNFC_Adj
        End Get
    End Property
#End Region

#Region "Yield Adjusted Available NFC (kg per day)"
    ''' <summary>
    ''' Per-key yield-adjusted values, in kg per day per the region title. Each group, CA1 to CA4,
    ''' CB1 to CB3 and CC, has its own table, and none of these groups has a Total* scalar in this
    ''' code.
    ''' </summary>
    Dim _MicroCA1_Yld As New Hashtable
    Public ReadOnly Property MicroCA1_Yld(X As String) As Single  '#599
        Get
            Return _MicroCA1_Yld.Item(X)
        End Get
    End Property
    Public ReadOnly Property MicroCA1_Yld As Hashtable  '#599
        Get
            Return _MicroCA1_Yld
        End Get
    End Property
    Dim _MicroCA2_Yld As New Hashtable
    Public ReadOnly Property MicroCA2_Yld(X As String) As Single  '#599
        Get
            Return _MicroCA2_Yld.Item(X)
        End Get
    End Property
    Public ReadOnly Property MicroCA2_Yld As Hashtable  '#599
        Get
            Return _MicroCA2_Yld
        End Get
    End Property
    Dim _MicroCA3_Yld As New Hashtable
    Public ReadOnly Property MicroCA3_Yld(X As String) As Single  '#599
        Get
            Return _MicroCA3_Yld.Item(X)
        End Get
    End Property
    Public ReadOnly Property MicroCA3_Yld As Hashtable  '#599
        Get
            Return _MicroCA3_Yld
        End Get
    End Property
    Dim _MicroCA4_Yld As New Hashtable
    Public ReadOnly Property MicroCA4_Yld(X As String) As Single  '#599
        Get
            Return _MicroCA4_Yld.Item(X)
        End Get
    End Property
    Public ReadOnly Property MicroCA4_Yld As Hashtable  '#599
        Get
            Return _MicroCA4_Yld
        End Get
    End Property
    ''' <summary>
    ''' Yield-adjusted CB1 values. This is a separate table from RDCB1 and EnergyAllow_NFCBact_CB1.
    ''' </summary>
    Dim _MicroCB1_Yld As New Hashtable
    Public ReadOnly Property MicroCB1_Yld(X As String) As Single  '#599
        Get
            Return _MicroCB1_Yld.Item(X)
        End Get
    End Property
    Public ReadOnly Property MicroCB1_Yld As Hashtable  '#599
        Get
            Return _MicroCB1_Yld
        End Get
    End Property
    Dim _MicroCB2_Yld As New Hashtable
    Public ReadOnly Property MicroCB2_Yld(X As String) As Single  '#599
        Get
            Return _MicroCB2_Yld.Item(X)
        End Get
    End Property
    Public ReadOnly Property MicroCB2_Yld As Hashtable  '#599
        Get
            Return _MicroCB2_Yld
        End Get
    End Property
    Dim _MicroCB3_Yld As New Hashtable
    Public ReadOnly Property MicroCB3_Yld(X As String) As Single  '#599
        Get
            Return _MicroCB3_Yld.Item(X)
        End Get
    End Property
    Public ReadOnly Property MicroCB3_Yld As Hashtable  '#599
        Get
            Return _MicroCB3_Yld
        End Get
    End Property
    ''' <summary>
    ''' Yield-adjusted CC values. Unset keys read as 0.
    ''' </summary>
    Dim _MicroCC_Yld As New Hashtable
    Public ReadOnly Property MicroCC_Yld(X As String) As Single  '#688		#v4.07	
        Get
            Return _MicroCC_Yld.Item(X)
        End Get
    End Property
    Public ReadOnly Property MicroCC_Yld As Hashtable  '#688		#v4.07	
        Get
            Return _MicroCC_Yld
        End Get
    End Property
#End Region

#Region "Available Energy and Protein"
    ''' <summary>
    ''' Per-key fiber-side energy allowance for the CB3 group. It is kept separately from the CC
    ''' table and from the combined EnergyAllow_FCBact.
    ''' </summary>
    Dim _EnergyAllow_FCBact_CB3 As New Hashtable
    Public ReadOnly Property EnergyAllow_FCBact_CB3(X As String) As Single  '#599
        Get
            Return _EnergyAllow_FCBact_CB3.Item(X)
        End Get
    End Property
    Public ReadOnly Property EnergyAllow_FCBact_CB3 As Hashtable  '#599
        Get
            Return _EnergyAllow_FCBact_CB3
        End Get
    End Property
    Dim _EnergyAllow_FCBact_CC As New Hashtable
    Public ReadOnly Property EnergyAllow_FCBact_CC(X As String) As Single  '#556		#v3.06
        Get
            Return _EnergyAllow_FCBact_CC.Item(X)
        End Get
    End Property
    Public ReadOnly Property EnergyAllow_FCBact_CC As Hashtable  '#556		#v3.06
        Get
            Return _EnergyAllow_FCBact_CC
        End Get
    End Property
    ''' <summary>
    ''' The combined table is its own Hashtable. Reading it does not add up the _CB3 and _CC tables,
    ''' so its entries are whatever was stored directly.
    ''' </summary>
    Dim _EnergyAllow_FCBact As New Hashtable
    Public ReadOnly Property EnergyAllow_FCBact(X As String) As Single
        Get
            Return _EnergyAllow_FCBact.Item(X)
        End Get
    End Property
    Public ReadOnly Property EnergyAllow_FCBact As Hashtable
        Get
            Return _EnergyAllow_FCBact
        End Get
    End Property
    ''' <summary>
    ''' A stored scalar. It is not recalculated from EnergyAllow_FCBact when read.
    ''' </summary>
    Public ReadOnly Property Total_EnergyAllow_FCBact As Single
        Get
            Return _Total_EnergyAllow_FCBact
        End Get
    End Property
    ''' <summary>
    ''' Per-key NFC-side energy allowance, split into CA1 to CA4, CB1 and CB2 tables. There is no
    ''' CB3 or CC table on this side.
    ''' </summary>
    Dim _EnergyAllow_NFCBact_CA1 As New Hashtable
    Public ReadOnly Property EnergyAllow_NFCBact_CA1(X As String) As Single
        Get
            Return _EnergyAllow_NFCBact_CA1.Item(X)
        End Get
    End Property
    Public ReadOnly Property EnergyAllow_NFCBact_CA1 As Hashtable
        Get
            Return _EnergyAllow_NFCBact_CA1
        End Get
    End Property
    Dim _EnergyAllow_NFCBact_CA2 As New Hashtable
    Public ReadOnly Property EnergyAllow_NFCBact_CA2(X As String) As Single
        Get
            Return _EnergyAllow_NFCBact_CA2.Item(X)
        End Get
    End Property
    Public ReadOnly Property EnergyAllow_NFCBact_CA2 As Hashtable
        Get
            Return _EnergyAllow_NFCBact_CA2
        End Get
    End Property
    Dim _EnergyAllow_NFCBact_CA3 As New Hashtable
    Public ReadOnly Property EnergyAllow_NFCBact_CA3(X As String) As Single
        Get
            Return _EnergyAllow_NFCBact_CA3.Item(X)
        End Get
    End Property
    Public ReadOnly Property EnergyAllow_NFCBact_CA3 As Hashtable
        Get
            Return _EnergyAllow_NFCBact_CA3
        End Get
    End Property
    Dim _EnergyAllow_NFCBact_CA4 As New Hashtable
    Public ReadOnly Property EnergyAllow_NFCBact_CA4(X As String) As Single
        Get
            Return _EnergyAllow_NFCBact_CA4.Item(X)
        End Get
    End Property
    Public ReadOnly Property EnergyAllow_NFCBact_CA4 As Hashtable
        Get
            Return _EnergyAllow_NFCBact_CA4
        End Get
    End Property
    Dim _EnergyAllow_NFCBact_CB1 As New Hashtable
    Public ReadOnly Property EnergyAllow_NFCBact_CB1(X As String) As Single
        Get
            Return _EnergyAllow_NFCBact_CB1.Item(X)
        End Get
    End Property
    Public ReadOnly Property EnergyAllow_NFCBact_CB1 As Hashtable
        Get
            Return _EnergyAllow_NFCBact_CB1
        End Get
    End Property
    Dim _EnergyAllow_NFCBact_CB2 As New Hashtable
    Public ReadOnly Property EnergyAllow_NFCBact_CB2(X As String) As Single
        Get
            Return _EnergyAllow_NFCBact_CB2.Item(X)
        End Get
    End Property
    Public ReadOnly Property EnergyAllow_NFCBact_CB2 As Hashtable
        Get
            Return _EnergyAllow_NFCBact_CB2
        End Get
    End Property
    ''' <summary>
    ''' The combined NFC table is kept apart from the per-group tables above. No accessor here sums
    ''' them.
    ''' </summary>
    Dim _EnergyAllow_NFCBact As New Hashtable
    Public ReadOnly Property EnergyAllow_NFCBact(X As String) As Single
        Get
            Return _EnergyAllow_NFCBact.Item(X)
        End Get
    End Property
    Public ReadOnly Property EnergyAllow_NFCBact As Hashtable
        Get
            Return _EnergyAllow_NFCBact
        End Get
    End Property
    ''' <summary>
    ''' A stored scalar. Editing EnergyAllow_NFCBact entries does not change it.
    ''' </summary>
    Public ReadOnly Property Total_EnergyAllow_NFCBact As Single
        Get
            Return _Total_EnergyAllow_NFCBact
        End Get
    End Property
    ''' <summary>
    ''' The _v5Pep values are plain stored scalars grouped by suffix. None of them is derived from
    ''' the others or from the non-_v5Pep totals.
    ''' </summary>
    Public ReadOnly Property TotalNFCBact_v5Pep As Single
        Get
            Return _TotalNFCBact_v5Pep
        End Get
    End Property
    Public ReadOnly Property TotalNFCBactPepUptake_v5Pep As Single
        Get
            Return _TotalNFCBactPepUptake_v5Pep
        End Get
    End Property
    ''' <summary>
    ''' This is a separate field from TotalRDPEP, so the two can hold different values.
    ''' </summary>
    Public ReadOnly Property TotalRDPEP_v5Pep As Single
        Get
            Return _TotalRDPEP_v5Pep
        End Get
    End Property
    Public ReadOnly Property LiqGrowthRate_v5Pep As Single
        Get
            Return _LiqGrowthRate_v5Pep
        End Get
    End Property
    Public ReadOnly Property DisappearanceTime_v5Pep As Single
        Get
            Return _DisappearanceTime_v5Pep
        End Get
    End Property
    ''' <summary>
    ''' Per-key combined energy allowance. It is a separate Hashtable from the FC and NFC tables,
    ''' and this getter does not combine them.
    ''' </summary>
    Dim _EnergyAllow_Bact As New Hashtable
    Public ReadOnly Property EnergyAllow_Bact(X As String) As Single
        Get
            Return _EnergyAllow_Bact.Item(X)
        End Get
    End Property
    Public ReadOnly Property EnergyAllow_Bact As Hashtable
        Get
            Return _EnergyAllow_Bact
        End Get
    End Property
    ''' <summary>
    ''' A stored scalar. It does not track later edits to the EnergyAllow_Bact table.
    ''' </summary>
    Public ReadOnly Property Total_EnergyAllow_Bact As Single
        Get
            Return _Total_EnergyAllow_Bact
        End Get
    End Property
    ''' <summary>
    ''' A read-only scalar, stored separately from PepUptakeCoef and DailyPepUptake. No getter here
    ''' converts between them.
    ''' </summary>
    Public ReadOnly Property perPepUptake As Single  '#v5.33
        Get
            Return _perPepUptake
        End Get
    End Property  '#v5.33
    ''' <summary>
    ''' Returns the stored daily value. It is not computed from perPepUptake when read.
    ''' </summary>
    Public ReadOnly Property DailyPepUptake As Single '#643
        Get
            Return _DailyPepUptake
        End Get
    End Property

#End Region

#Region "Energy Balance"


#End Region
End Class
