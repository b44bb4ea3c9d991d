' Per-lactation-month tables of Lipolysis and fatty acid intake values are kept in Hashtables
' keyed by month strings such as "Lact_Month_1", and every write to them passes a range check.
' Each value except FAI_Other has two properties: an indexed one that reads or writes one month,
' and a parameterless one that returns the stored table or replaces it. Writes are checked against
' that value's _MIN and _MAX members. An out-of-range value is not stored. Instead, a message is
' appended to the shared BadInputs string and no exception is raised. The whole-table setters are
' all-or-nothing: a single bad entry keeps the old table, though every bad entry is still logged.
Partial Public Class clsLowerTract

#Region " Variable Declarations "

#End Region

#Region " Properties "

    '''<summary>
    '''<para>Value: The new value of the Lipolysis for the specified month.</para>
    '''<para>X: The Lipolysis to change (e.g.,"Lact_Month_1").</para>
    '''</summary>
    Public Property Lipolysis(ByVal X As String) As Single
        Get
            ' Unlike the other indexed getters, this returns the entry without CType, so the
            ' stored Object is converted to Single implicitly. A month key that is not in the
            ' table yields Nothing from the Hashtable indexer, and Nothing converts to 0.
            Return _Lipolysis(X)
        End Get
        Set(ByVal Value As Single)
            ' The bounds are inclusive. A value equal to Lipolysis_MIN or Lipolysis_MAX matches
            ' neither Is case and is stored. Select Case stops at the first match, so one call
            ' adds at most one message.
            Select Case Value
                Case Is < Lipolysis_MIN
                    ' A rejected value is not stored, and the previous entry for X stays as it
                    ' was. For example, with a minimum of 0, setting "Lact_Month_1" to -0.5
                    ' appends "Lipolysis(Lact_Month_1) = -0.5 (Minimum Value = 0), " to BadInputs.
                    ' The trailing comma and space let further messages follow.
                    BadInputs = BadInputs & "Lipolysis(" & X & ") = " & Value & " (Minimum Value = " & Lipolysis_MIN & "), "
                Case Is > Lipolysis_MAX
                    BadInputs = BadInputs & "Lipolysis(" & X & ") = " & Value & " (Maximum Value = " & Lipolysis_MAX & "), "
                Case Else
                    ' Assigning through the Hashtable indexer adds the key when it is missing, so
                    ' an unseen month name creates a new entry rather than failing.
                    _Lipolysis(X) = Value
            End Select
        End Set
    End Property
    '''<summary>
    ''' The Lipolysis associated with each Lactation Month.
    '''</summary>
    Public Property Lipolysis() As Hashtable
        Get
            ' The stored table itself is returned, so entries changed through it skip the range
            ' checks.
            Return _Lipolysis
        End Get
        Set(ByVal Value As Hashtable)
            ' ReplaceIt starts True and is only ever cleared, so one out-of-range entry is enough
            ' to reject the whole table.
            Dim ReplaceIt As Boolean = True
            ' The loop does not stop at the first bad entry, so every out-of-range month is
            ' reported. Passing Nothing fails at Value.Keys before anything is logged or replaced.
            For Each mStr As String In Value.Keys
                ' Each entry is an Object, so its comparison with the bounds is late-bound.
                ' In-range entries match no case and pass through with no effect.
                Select Case Value(mStr)
                    Case Is < Lipolysis_MIN
                        BadInputs = BadInputs & "Lipolysis(" & mStr & ") = " & Value(mStr) & " (Minimum Value = " & _
                                   Lipolysis_MIN & "), "
                        ReplaceIt = False
                    Case Is > Lipolysis_MAX
                        BadInputs = BadInputs & "Lipolysis(" & mStr & ") = " & Value(mStr) & " (Maximum Value = " & _
                                   Lipolysis_MAX & "), "
                        ReplaceIt = False
                End Select
            Next
            ' Worked case: a three-month table with one entry above Lipolysis_MAX appends one
            ' message and keeps the old table, so its two valid months are not applied either. An
            ' empty table passes the loop and replaces the stored table with an empty copy.
            ' Storing a clone keeps later edits to the caller's table from reaching this class.
            If ReplaceIt Then _Lipolysis = CType(Value.Clone, Hashtable)
        End Set
    End Property

    '''<summary>
    '''<para>Value: The new value of the FAI_C12_0 for the specified month.</para>
    '''<para>X: The FAI_C12_0 to change (e.g.,"Lact_Month_1").</para>
    '''</summary>
    Public Property FAI_C12_0(ByVal X As String) As Single
        Get
            ' CType is needed because entries are held as Object. The whole-table setter keeps
            ' whatever numeric type the caller supplied, and the conversion happens here on read.
            ' An absent month reads as 0.
            Return CType(_FAI_C12_0(X), Single)
        End Get
        Set(ByVal Value As Single)
            ' Uses the same inclusive check and log-instead-of-store rule as Lipolysis, against
            ' FAI_C12_0_MIN and FAI_C12_0_MAX.
            Select Case Value
                Case Is < FAI_C12_0_MIN
                    BadInputs = BadInputs & "FAI_C12_0(" & X & ") = " & Value & " (Minimum Value = " & FAI_C12_0_MIN & "), "
                Case Is > FAI_C12_0_MAX
                    BadInputs = BadInputs & "FAI_C12_0(" & X & ") = " & Value & " (Maximum Value = " & FAI_C12_0_MAX & "), "
                Case Else
                    ' Only month X changes. Every other month in the table is left as it was.
                    _FAI_C12_0(X) = Value
            End Select
        End Set
    End Property
    '''<summary>
    ''' The FAI_C12_0 associated with each Lactation Month.
    '''</summary>
    Public Property FAI_C12_0() As Hashtable
        Get
            ' A reference taken here still sees later single-month writes. After a whole-table
            ' set, though, it points to the replaced table, which this class no longer uses.
            Return _FAI_C12_0
        End Get
        Set(ByVal Value As Hashtable)
            ' Applies the same all-or-nothing validation as the Lipolysis table setter, against
            ' the FAI_C12_0 bounds.
            Dim ReplaceIt As Boolean = True
            For Each mStr As String In Value.Keys
                Select Case Value(mStr)
                    Case Is < FAI_C12_0_MIN
                        BadInputs = BadInputs & "FAI_C12_0(" & mStr & ") = " & Value(mStr) & " (Minimum Value = " & _
                                   FAI_C12_0_MIN & "), "
                        ReplaceIt = False
                    Case Is > FAI_C12_0_MAX
                        BadInputs = BadInputs & "FAI_C12_0(" & mStr & ") = " & Value(mStr) & " (Maximum Value = " & _
                                   FAI_C12_0_MAX & "), "
                        ReplaceIt = False
                End Select
            Next
            ' The clone holds the caller's values as given. They are not converted to Single until
            ' the indexed getter reads them.
            If ReplaceIt Then _FAI_C12_0 = CType(Value.Clone, Hashtable)
        End Set
    End Property

    '''<summary>
    '''<para>Value: The new value of the FAI_C14_0 for the specified month.</para>
    '''<para>X: The FAI_C14_0 to change (e.g.,"Lact_Month_1").</para>
    '''</summary>
    Public Property FAI_C14_0(ByVal X As String) As Single
        Get
            ' Reads month X of _FAI_C14_0 as Single. A month that is not present reads as 0, which
            ' looks the same as a stored zero.
            Return CType(_FAI_C14_0(X), Single)
        End Get
        Set(ByVal Value As Single)
            ' The setter never throws on a bad value. Callers must inspect BadInputs to learn that
            ' a write was refused, because the table is unchanged.
            Select Case Value
                Case Is < FAI_C14_0_MIN
                    BadInputs = BadInputs & "FAI_C14_0(" & X & ") = " & Value & " (Minimum Value = " & FAI_C14_0_MIN & "), "
                Case Is > FAI_C14_0_MAX
                    BadInputs = BadInputs & "FAI_C14_0(" & X & ") = " & Value & " (Maximum Value = " & FAI_C14_0_MAX & "), "
                Case Else
                    _FAI_C14_0(X) = Value
            End Select
        End Set
    End Property
    '''<summary>
    ''' The FAI_C14_0 associated with each Lactation Month.
    '''</summary>
    Public Property FAI_C14_0() As Hashtable
        Get
            ' Writes made directly into the returned table bypass the FAI_C14_0 bounds, just as
            ' for Lipolysis.
            Return _FAI_C14_0
        End Get
        Set(ByVal Value As Hashtable)
            Dim ReplaceIt As Boolean = True
            For Each mStr As String In Value.Keys
                Select Case Value(mStr)
                    Case Is < FAI_C14_0_MIN
                        BadInputs = BadInputs & "FAI_C14_0(" & mStr & ") = " & Value(mStr) & " (Minimum Value = " & _
                                   FAI_C14_0_MIN & "), "
                        ReplaceIt = False
                    Case Is > FAI_C14_0_MAX
                        BadInputs = BadInputs & "FAI_C14_0(" & mStr & ") = " & Value(mStr) & " (Maximum Value = " & _
                                   FAI_C14_0_MAX & "), "
                        ReplaceIt = False
                End Select
            Next
            ' If any month failed the check, _FAI_C14_0 still refers to the previous table, with
            ' all of its old entries intact.
            If ReplaceIt Then _FAI_C14_0 = CType(Value.Clone, Hashtable)
        End Set
    End Property

    '''<summary>
    '''<para>Value: The new value of the FAI_C16_0 for the specified month.</para>
    '''<para>X: The FAI_C16_0 to change (e.g.,"Lact_Month_1").</para>
    '''</summary>
    Public Property FAI_C16_0(ByVal X As String) As Single
        Get
            Return CType(_FAI_C16_0(X), Single)
        End Get
        Set(ByVal Value As Single)
            ' Values below the minimum and above the maximum both go to BadInputs. Each message
            ' names the property, the month key, the rejected value and the bound it broke.
            Select Case Value
                Case Is < FAI_C16_0_MIN
                    BadInputs = BadInputs & "FAI_C16_0(" & X & ") = " & Value & " (Minimum Value = " & FAI_C16_0_MIN & "), "
                Case Is > FAI_C16_0_MAX
                    BadInputs = BadInputs & "FAI_C16_0(" & X & ") = " & Value & " (Maximum Value = " & FAI_C16_0_MAX & "), "
                Case Else
                    _FAI_C16_0(X) = Value
            End Select
        End Set
    End Property
    '''<summary>
    ''' The FAI_C16_0 associated with each Lactation Month.
    '''</summary>
    Public Property FAI_C16_0() As Hashtable
        Get
            Return _FAI_C16_0
        End Get
        Set(ByVal Value As Hashtable)
            Dim ReplaceIt As Boolean = True
            ' Every key in the incoming table is checked, including months the stored table never
            ' had.
            For Each mStr As String In Value.Keys
                Select Case Value(mStr)
                    Case Is < FAI_C16_0_MIN
                        BadInputs = BadInputs & "FAI_C16_0(" & mStr & ") = " & Value(mStr) & " (Minimum Value = " & _
                                   FAI_C16_0_MIN & "), "
                        ReplaceIt = False
                    Case Is > FAI_C16_0_MAX
                        BadInputs = BadInputs & "FAI_C16_0(" & mStr & ") = " & Value(mStr) & " (Maximum Value = " & _
                                   FAI_C16_0_MAX & "), "
                        ReplaceIt = False
                End Select
            Next
            ' Hashtable.Clone is a shallow copy. That is enough here because the values are boxed
            ' numbers, which cannot be changed in place.
            If ReplaceIt Then _FAI_C16_0 = CType(Value.Clone, Hashtable)
        End Set
    End Property

    '''<summary>
    '''<para>Value: The new value of the FAI_C16_1 for the specified month.</para>
    '''<para>X: The FAI_C16_1 to change (e.g.,"Lact_Month_1").</para>
    '''</summary>
    Public Property FAI_C16_1(ByVal X As String) As Single
        Get
            Return CType(_FAI_C16_1(X), Single)
        End Get
        Set(ByVal Value As Single)
            ' Uses the same inclusive range check for FAI_C16_1. Messages accumulate in BadInputs
            ' across calls, and this setter never clears them.
            Select Case Value
                Case Is < FAI_C16_1_MIN
                    BadInputs = BadInputs & "FAI_C16_1(" & X & ") = " & Value & " (Minimum Value = " & FAI_C16_1_MIN & "), "
                Case Is > FAI_C16_1_MAX
                    BadInputs = BadInputs & "FAI_C16_1(" & X & ") = " & Value & " (Maximum Value = " & FAI_C16_1_MAX & "), "
                Case Else
                    _FAI_C16_1(X) = Value
            End Select
        End Set
    End Property
    '''<summary>
    ''' The FAI_C16_1 associated with each Lactation Month.
    '''</summary>
    Public Property FAI_C16_1() As Hashtable
        Get
            Return _FAI_C16_1
        End Get
        Set(ByVal Value As Hashtable)
            Dim ReplaceIt As Boolean = True
            ' Hashtable enumeration order is not defined, so the messages added for one table may
            ' not follow month order.
            For Each mStr As String In Value.Keys
                Select Case Value(mStr)
                    Case Is < FAI_C16_1_MIN
                        BadInputs = BadInputs & "FAI_C16_1(" & mStr & ") = " & Value(mStr) & " (Minimum Value = " & _
                                   FAI_C16_1_MIN & "), "
                        ReplaceIt = False
                    Case Is > FAI_C16_1_MAX
                        BadInputs = BadInputs & "FAI_C16_1(" & mStr & ") = " & Value(mStr) & " (Maximum Value = " & _
                                   FAI_C16_1_MAX & "), "
                        ReplaceIt = False
                End Select
            Next
            ' On success, the new table replaces the old one entirely, so months absent from the
            ' incoming table disappear from _FAI_C16_1.
            If ReplaceIt Then _FAI_C16_1 = CType(Value.Clone, Hashtable)
        End Set
    End Property

    '''<summary>
    '''<para>Value: The new value of the FAI_C18_0 for the specified month.</para>
    '''<para>X: The FAI_C18_0 to change (e.g.,"Lact_Month_1").</para>
    '''</summary>
    Public Property FAI_C18_0(ByVal X As String) As Single
        Get
            ' Converts the stored Object for month X to Single. An absent month yields 0.
            Return CType(_FAI_C18_0(X), Single)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FAI_C18_0_MIN
                    BadInputs = BadInputs & "FAI_C18_0(" & X & ") = " & Value & " (Minimum Value = " & FAI_C18_0_MIN & "), "
                Case Is > FAI_C18_0_MAX
                    BadInputs = BadInputs & "FAI_C18_0(" & X & ") = " & Value & " (Maximum Value = " & FAI_C18_0_MAX & "), "
                Case Else
                    _FAI_C18_0(X) = Value
            End Select
        End Set
    End Property
    '''<summary>
    ''' The FAI_C18_0 associated with each Lactation Month.
    '''</summary>
    Public Property FAI_C18_0() As Hashtable
        Get
            ' Returns the live table, so its entries can be changed without the FAI_C18_0 bounds
            ' being checked.
            Return _FAI_C18_0
        End Get
        Set(ByVal Value As Hashtable)
            Dim ReplaceIt As Boolean = True
            For Each mStr As String In Value.Keys
                Select Case Value(mStr)
                    Case Is < FAI_C18_0_MIN
                        BadInputs = BadInputs & "FAI_C18_0(" & mStr & ") = " & Value(mStr) & " (Minimum Value = " & _
                                   FAI_C18_0_MIN & "), "
                        ReplaceIt = False
                    Case Is > FAI_C18_0_MAX
                        BadInputs = BadInputs & "FAI_C18_0(" & mStr & ") = " & Value(mStr) & " (Maximum Value = " & _
                                   FAI_C18_0_MAX & "), "
                        ReplaceIt = False
                End Select
            Next
            ' A single rejected month keeps the whole previous _FAI_C18_0 table, even if every
            ' other month in Value was valid.
            If ReplaceIt Then _FAI_C18_0 = CType(Value.Clone, Hashtable)
        End Set
    End Property

    '''<summary>
    '''<para>Value: The new value of the FAI_C18_1_Trans for the specified month.</para>
    '''<para>X: The FAI_C18_1_Trans to change (e.g.,"Lact_Month_1").</para>
    '''</summary>
    Public Property FAI_C18_1_Trans(ByVal X As String) As Single
        Get
            ' Reads month X of the trans table. An absent key reads as 0.
            Return CType(_FAI_C18_1_Trans(X), Single)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FAI_C18_1_Trans_MIN
                    BadInputs = BadInputs & "FAI_C18_1_Trans(" & X & ") = " & Value & " (Minimum Value = " & FAI_C18_1_Trans_MIN & "), "
                Case Is > FAI_C18_1_Trans_MAX
                    BadInputs = BadInputs & "FAI_C18_1_Trans(" & X & ") = " & Value & " (Maximum Value = " & FAI_C18_1_Trans_MAX & "), "
                Case Else
                    ' A value inside the bounds overwrites month X, or adds it if missing, without
                    ' touching the other months.
                    _FAI_C18_1_Trans(X) = Value
            End Select
        End Set
    End Property
    '''<summary>
    ''' The FAI_C18_1_Trans associated with each Lactation Month.
    '''</summary>
    Public Property FAI_C18_1_Trans() As Hashtable
        Get
            Return _FAI_C18_1_Trans
        End Get
        Set(ByVal Value As Hashtable)
            Dim ReplaceIt As Boolean = True
            For Each mStr As String In Value.Keys
                Select Case Value(mStr)
                    Case Is < FAI_C18_1_Trans_MIN
                        BadInputs = BadInputs & "FAI_C18_1_Trans(" & mStr & ") = " & Value(mStr) & " (Minimum Value = " & _
                                   FAI_C18_1_Trans_MIN & "), "
                        ReplaceIt = False
                    Case Is > FAI_C18_1_Trans_MAX
                        BadInputs = BadInputs & "FAI_C18_1_Trans(" & mStr & ") = " & Value(mStr) & " (Maximum Value = " & _
                                   FAI_C18_1_Trans_MAX & "), "
                        ReplaceIt = False
                End Select
            Next
            ' A rejected table leaves _FAI_C18_1_Trans unchanged and adds one BadInputs message
            ' per failing month.
            If ReplaceIt Then _FAI_C18_1_Trans = CType(Value.Clone, Hashtable)
        End Set
    End Property

    '''<summary>
    '''<para>Value: The new value of the FAI_C18_1_Cis for the specified month.</para>
    '''<para>X: The FAI_C18_1_Cis to change (e.g.,"Lact_Month_1").</para>
    '''</summary>
    Public Property FAI_C18_1_Cis(ByVal X As String) As Single
        Get
            ' Reads month X of the cis table through CType, so non-Single numbers stored by the
            ' table setter are converted here.
            Return CType(_FAI_C18_1_Cis(X), Single)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FAI_C18_1_Cis_MIN
                    BadInputs = BadInputs & "FAI_C18_1_Cis(" & X & ") = " & Value & " (Minimum Value = " & FAI_C18_1_Cis_MIN & "), "
                Case Is > FAI_C18_1_Cis_MAX
                    BadInputs = BadInputs & "FAI_C18_1_Cis(" & X & ") = " & Value & " (Maximum Value = " & FAI_C18_1_Cis_MAX & "), "
                Case Else
                    ' Only in-range values reach this assignment. Equal-to-bound values count as
                    ' in range.
                    _FAI_C18_1_Cis(X) = Value
            End Select
        End Set
    End Property
    '''<summary>
    ''' The FAI_C18_1_Cis associated with each Lactation Month.
    '''</summary>
    Public Property FAI_C18_1_Cis() As Hashtable
        Get
            Return _FAI_C18_1_Cis
        End Get
        Set(ByVal Value As Hashtable)
            Dim ReplaceIt As Boolean = True
            For Each mStr As String In Value.Keys
                Select Case Value(mStr)
                    Case Is < FAI_C18_1_Cis_MIN
                        BadInputs = BadInputs & "FAI_C18_1_Cis(" & mStr & ") = " & Value(mStr) & " (Minimum Value = " & _
                                   FAI_C18_1_Cis_MIN & "), "
                        ReplaceIt = False
                    Case Is > FAI_C18_1_Cis_MAX
                        BadInputs = BadInputs & "FAI_C18_1_Cis(" & mStr & ") = " & Value(mStr) & " (Maximum Value = " & _
                                   FAI_C18_1_Cis_MAX & "), "
                        ReplaceIt = False
                End Select
            Next
            ' The stored table becomes a separate instance, so the caller can reuse or clear Value
            ' afterwards without affecting FAI_C18_1_Cis.
            If ReplaceIt Then _FAI_C18_1_Cis = CType(Value.Clone, Hashtable)
        End Set
    End Property

    '''<summary>
    '''<para>Value: The new value of the FAI_C18_2 for the specified month.</para>
    '''<para>X: The FAI_C18_2 to change (e.g.,"Lact_Month_1").</para>
    '''</summary>
    Public Property FAI_C18_2(ByVal X As String) As Single
        Get
            ' Returns 0 for a month that has no entry.
            Return CType(_FAI_C18_2(X), Single)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FAI_C18_2_MIN
                    BadInputs = BadInputs & "FAI_C18_2(" & X & ") = " & Value & " (Minimum Value = " & FAI_C18_2_MIN & "), "
                Case Is > FAI_C18_2_MAX
                    BadInputs = BadInputs & "FAI_C18_2(" & X & ") = " & Value & " (Maximum Value = " & FAI_C18_2_MAX & "), "
                Case Else
                    ' Stores the Single for month X once it has passed both bound checks.
                    _FAI_C18_2(X) = Value
            End Select
        End Set
    End Property
    '''<summary>
    ''' The FAI_C18_2 associated with each Lactation Month.
    '''</summary>
    Public Property FAI_C18_2() As Hashtable
        Get
            Return _FAI_C18_2
        End Get
        Set(ByVal Value As Hashtable)
            Dim ReplaceIt As Boolean = True
            For Each mStr As String In Value.Keys
                Select Case Value(mStr)
                    Case Is < FAI_C18_2_MIN
                        BadInputs = BadInputs & "FAI_C18_2(" & mStr & ") = " & Value(mStr) & " (Minimum Value = " & _
                                   FAI_C18_2_MIN & "), "
                        ReplaceIt = False
                    Case Is > FAI_C18_2_MAX
                        BadInputs = BadInputs & "FAI_C18_2(" & mStr & ") = " & Value(mStr) & " (Maximum Value = " & _
                                   FAI_C18_2_MAX & "), "
                        ReplaceIt = False
                End Select
            Next
            ' If ReplaceIt stayed True, every entry lay within the FAI_C18_2 bounds, and the clone
            ' replaces the stored table.
            If ReplaceIt Then _FAI_C18_2 = CType(Value.Clone, Hashtable)
        End Set
    End Property

    '''<summary>
    '''<para>Value: The new value of the FAI_C18_3 for the specified month.</para>
    '''<para>X: The FAI_C18_3 to change (e.g.,"Lact_Month_1").</para>
    '''</summary>
    Public Property FAI_C18_3(ByVal X As String) As Single
        Get
            ' Reads month X of _FAI_C18_3 as Single, or 0 when the month is absent.
            Return CType(_FAI_C18_3(X), Single)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FAI_C18_3_MIN
                    BadInputs = BadInputs & "FAI_C18_3(" & X & ") = " & Value & " (Minimum Value = " & FAI_C18_3_MIN & "), "
                Case Is > FAI_C18_3_MAX
                    BadInputs = BadInputs & "FAI_C18_3(" & X & ") = " & Value & " (Maximum Value = " & FAI_C18_3_MAX & "), "
                Case Else
                    _FAI_C18_3(X) = Value
            End Select
        End Set
    End Property
    '''<summary>
    ''' The FAI_C18_3 associated with each Lactation Month.
    '''</summary>
    Public Property FAI_C18_3() As Hashtable
        Get
            Return _FAI_C18_3
        End Get
        Set(ByVal Value As Hashtable)
            Dim ReplaceIt As Boolean = True
            ' Every month is compared with both FAI_C18_3 bounds before any replacement, so a
            ' failure is never half applied.
            For Each mStr As String In Value.Keys
                Select Case Value(mStr)
                    Case Is < FAI_C18_3_MIN
                        BadInputs = BadInputs & "FAI_C18_3(" & mStr & ") = " & Value(mStr) & " (Minimum Value = " & _
                                   FAI_C18_3_MIN & "), "
                        ReplaceIt = False
                    Case Is > FAI_C18_3_MAX
                        BadInputs = BadInputs & "FAI_C18_3(" & mStr & ") = " & Value(mStr) & " (Maximum Value = " & _
                                   FAI_C18_3_MAX & "), "
                        ReplaceIt = False
                End Select
            Next
            ' On rejection, callers still hold their own table, and the stored one is the table
            ' that was there before.
            If ReplaceIt Then _FAI_C18_3 = CType(Value.Clone, Hashtable)
        End Set
    End Property

    '''<summary>
    '''<para>Value: The new value of the FAI_Other for the specified month.</para>
    '''<para>X: The FAI_Other to change (e.g.,"Lact_Month_1").</para>
    '''</summary>
    Public Property FAI_Other(ByVal X As String) As Single
        Get
            ' Reads month X of _FAI_Other as Single. A missing month reads as 0.
            Return CType(_FAI_Other(X), Single)
        End Get
        Set(ByVal Value As Single)
            ' Each call is checked on its own. When a table is filled month by month, valid months
            ' are stored even if others were rejected, unlike the all-or-nothing table setters.
            Select Case Value
                Case Is < FAI_Other_MIN
                    BadInputs = BadInputs & "FAI_Other(" & X & ") = " & Value & " (Minimum Value = " & FAI_Other_MIN & "), "
                Case Is > FAI_Other_MAX
                    BadInputs = BadInputs & "FAI_Other(" & X & ") = " & Value & " (Maximum Value = " & FAI_Other_MAX & "), "
                Case Else
                    ' Writing a new month key adds it to _FAI_Other, and writing an existing key
                    ' overwrites it.
                    _FAI_Other(X) = Value
            End Select
        End Set
    End Property

#End Region


End Class
