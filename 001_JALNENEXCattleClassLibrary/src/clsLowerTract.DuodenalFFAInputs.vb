' Holds range-checked, string-keyed tables of Single values: FAI_Other and nine FFA_Duodenal
' groups, each with its own MIN and MAX constants. Every group has a whole-table setter that
' checks each entry and stores a clone only if all entries pass. The nine FFA_Duodenal groups also
' have a keyed setter that checks one value and writes it into whichever table is currently
' stored. Out-of-range input never throws here and leaves stored data unchanged; it only appends a
' message to the shared BadInputs string, which callers must read to learn that a set was ignored.
Partial Public Class clsLowerTract

    ''' <summary>
    ''' FAI_Other has only this whole-table form, so single entries can be changed only by replacing
    ''' the table or by editing the one returned from the getter.
    ''' </summary>
    Public Property FAI_Other() As Hashtable
        Get
            ' Returns the stored table itself, not a copy, so changes made through the returned
            ' reference go straight into the stored data without passing the MIN and MAX checks.
            Return _FAI_Other
        End Get
        Set(ByVal Value As Hashtable)
            ' All-or-nothing flag: one bad entry is enough to reject the whole table and keep the
            ' previous one.
            Dim inputOK As Boolean = True
            Dim key As String
            ' The loop does not stop at the first failure, so one call can append several messages
            ' to BadInputs, one per bad key. A Nothing table throws here before anything is
            ' stored.
            For Each key In Value.Keys
                ' Items come out of the Hashtable as Object and are compared late-bound with the
                ' numeric bound. The tests are strict, so a value exactly equal to FAI_Other_MIN
                ' or FAI_Other_MAX passes.
                If Value.Item(key) < FAI_Other_MIN Then
                    ' Each message has the form Name(key) = value (Minimum Value = bound) and ends
                    ' with a comma and space, so BadInputs reads as one comma-separated list.
                    BadInputs &= "FAI_Other(" & key & ") = " & Value.Item(key) & " (Minimum Value = " & FAI_Other_MIN & "), "
                    inputOK = False
                ElseIf Value.Item(key) > FAI_Other_MAX Then
                    BadInputs &= "FAI_Other(" & key & ") = " & Value.Item(key) & " (Maximum Value = " & FAI_Other_MAX & "), "
                    inputOK = False
                End If
            Next

            ' A shallow clone is stored, so later adds or removes on the caller's table do not
            ' reach this class. An empty table passes the loop untouched and replaces the stored
            ' one with an empty clone.
            If inputOK Then _FAI_Other = Value.Clone
        End Set
    End Property

    ''' <summary>
    ''' Keyed form of the C12_0 group: reads or writes one entry of the table exposed by the
    ''' property of the same name without an index.
    ''' </summary>
    Public Property FFA_Duodenal_C12_0(X As String) As Single
        Get
            ' A Hashtable returns Nothing for a missing key, and VB converts Nothing to 0 for a
            ' Single, so an unknown key reads as 0 rather than throwing.
            Return _FFA_Duodenal_C12_0(X)
        End Get
        Set(ByVal Value As Single)
            ' The minimum is tested first, then the maximum. With bounds 0 and 1, a value of 1
            ' falls through to Case Else and is stored, while 1.5 only adds a Maximum Value
            ' message.
            Select Case Value
                Case Is < FFA_Duodenal_C12_0_MIN
                    BadInputs &= "FFA_Duodenal_C12_0(" & X & ") = " & Value & " (Minimum Value = " & FFA_Duodenal_C12_0_MIN & "), "
                Case Is > FFA_Duodenal_C12_0_MAX
                    BadInputs &= "FFA_Duodenal_C12_0(" & X & ") = " & Value & " (Maximum Value = " & FFA_Duodenal_C12_0_MAX & "), "
                Case Else
                    ' Setting Item adds the key if it is absent or replaces its value, and this
                    ' writes into the table the whole-table setter last accepted.
                    _FFA_Duodenal_C12_0.Item(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' A rejected table leaves earlier values in place, including any that the keyed setter wrote
    ''' into the stored table.
    ''' </summary>
    Public Property FFA_Duodenal_C12_0() As Hashtable
        Get
            Return _FFA_Duodenal_C12_0
        End Get
        Set(ByVal Value As Hashtable)
            ' Same all-or-nothing check as FAI_Other, against the C12_0 bounds.
            Dim inputOK As Boolean = True
            Dim key As String
            For Each key In Value.Keys
                If Value.Item(key) < FFA_Duodenal_C12_0_MIN Then
                    BadInputs &= "FFA_Duodenal_C12_0(" & key & ") = " & Value.Item(key) & " (Minimum Value = " & FFA_Duodenal_C12_0_MIN & "), "
                    inputOK = False
                ElseIf Value.Item(key) > FFA_Duodenal_C12_0_MAX Then
                    BadInputs &= "FFA_Duodenal_C12_0(" & key & ") = " & Value.Item(key) & " (Maximum Value = " & FFA_Duodenal_C12_0_MAX & "), "
                    inputOK = False
                End If
            Next

            ' After this swap, keyed writes go into the new clone, and references obtained earlier
            ' from the getter point at the old table.
            If inputOK Then _FFA_Duodenal_C12_0 = Value.Clone
        End Set
    End Property
    ''' <summary>
    ''' Keyed read and write for the C14_0 group, following the same rules as C12_0.
    ''' </summary>
    Public Property FFA_Duodenal_C14_0(X As String) As Single
        Get
            Return _FFA_Duodenal_C14_0(X)
        End Get
        Set(ByVal Value As Single)
            ' A rejected value only produces a message, and the entry keeps whatever it held
            ' before.
            Select Case Value
                Case Is < FFA_Duodenal_C14_0_MIN
                    BadInputs &= "FFA_Duodenal_C14_0(" & X & ") = " & Value & " (Minimum Value = " & FFA_Duodenal_C14_0_MIN & "), "
                Case Is > FFA_Duodenal_C14_0_MAX
                    BadInputs &= "FFA_Duodenal_C14_0(" & X & ") = " & Value & " (Maximum Value = " & FFA_Duodenal_C14_0_MAX & "), "
                Case Else
                    _FFA_Duodenal_C14_0.Item(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table form for C14_0. The getter returns the live table, while the setter stores a
    ''' clone.
    ''' </summary>
    Public Property FFA_Duodenal_C14_0() As Hashtable
        Get
            Return _FFA_Duodenal_C14_0
        End Get
        Set(ByVal Value As Hashtable)
            Dim inputOK As Boolean = True
            Dim key As String
            ' Every key is checked so that all out-of-range C14_0 entries appear in BadInputs
            ' together.
            For Each key In Value.Keys
                If Value.Item(key) < FFA_Duodenal_C14_0_MIN Then
                    BadInputs &= "FFA_Duodenal_C14_0(" & key & ") = " & Value.Item(key) & " (Minimum Value = " & FFA_Duodenal_C14_0_MIN & "), "
                    inputOK = False
                ElseIf Value.Item(key) > FFA_Duodenal_C14_0_MAX Then
                    BadInputs &= "FFA_Duodenal_C14_0(" & key & ") = " & Value.Item(key) & " (Maximum Value = " & FFA_Duodenal_C14_0_MAX & "), "
                    inputOK = False
                End If
            Next

            ' Stores the clone only when every entry lies within the C14_0 bounds, inclusive at
            ' both ends.
            If inputOK Then _FFA_Duodenal_C14_0 = Value.Clone
        End Set
    End Property
    ''' <summary>
    ''' Keyed form of the C16_0 group. It checks its own C16_0 bounds, which are separate from those
    ''' of C16_1.
    ''' </summary>
    Public Property FFA_Duodenal_C16_0(X As String) As Single
        Get
            Return _FFA_Duodenal_C16_0(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FFA_Duodenal_C16_0_MIN
                    BadInputs &= "FFA_Duodenal_C16_0(" & X & ") = " & Value & " (Minimum Value = " & FFA_Duodenal_C16_0_MIN & "), "
                Case Is > FFA_Duodenal_C16_0_MAX
                    BadInputs &= "FFA_Duodenal_C16_0(" & X & ") = " & Value & " (Maximum Value = " & FFA_Duodenal_C16_0_MAX & "), "
                Case Else
                    ' Adds a new key if needed, so calling this with a key the table lacks makes
                    ' the table grow.
                    _FFA_Duodenal_C16_0.Item(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table form for C16_0, with the same all-or-nothing rule.
    ''' </summary>
    Public Property FFA_Duodenal_C16_0() As Hashtable
        Get
            Return _FFA_Duodenal_C16_0
        End Get
        Set(ByVal Value As Hashtable)
            Dim inputOK As Boolean = True
            Dim key As String
            For Each key In Value.Keys
                If Value.Item(key) < FFA_Duodenal_C16_0_MIN Then
                    BadInputs &= "FFA_Duodenal_C16_0(" & key & ") = " & Value.Item(key) & " (Minimum Value = " & FFA_Duodenal_C16_0_MIN & "), "
                    inputOK = False
                ElseIf Value.Item(key) > FFA_Duodenal_C16_0_MAX Then
                    BadInputs &= "FFA_Duodenal_C16_0(" & key & ") = " & Value.Item(key) & " (Maximum Value = " & FFA_Duodenal_C16_0_MAX & "), "
                    inputOK = False
                End If
            Next

            ' An out-of-range entry anywhere leaves _FFA_Duodenal_C16_0 pointing at its previous
            ' table.
            If inputOK Then _FFA_Duodenal_C16_0 = Value.Clone
        End Set
    End Property
    ''' <summary>
    ''' Keyed form of the C16_1 group, which has its own table and bounds.
    ''' </summary>
    Public Property FFA_Duodenal_C16_1(X As String) As Single
        Get
            Return _FFA_Duodenal_C16_1(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FFA_Duodenal_C16_1_MIN
                    BadInputs &= "FFA_Duodenal_C16_1(" & X & ") = " & Value & " (Minimum Value = " & FFA_Duodenal_C16_1_MIN & "), "
                Case Is > FFA_Duodenal_C16_1_MAX
                    BadInputs &= "FFA_Duodenal_C16_1(" & X & ") = " & Value & " (Maximum Value = " & FFA_Duodenal_C16_1_MAX & "), "
                Case Else
                    ' Stored only when the value lies between C16_1_MIN and C16_1_MAX inclusive.
                    _FFA_Duodenal_C16_1.Item(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table form for C16_1.
    ''' </summary>
    Public Property FFA_Duodenal_C16_1() As Hashtable
        Get
            Return _FFA_Duodenal_C16_1
        End Get
        Set(ByVal Value As Hashtable)
            Dim inputOK As Boolean = True
            Dim key As String
            For Each key In Value.Keys
                If Value.Item(key) < FFA_Duodenal_C16_1_MIN Then
                    BadInputs &= "FFA_Duodenal_C16_1(" & key & ") = " & Value.Item(key) & " (Minimum Value = " & FFA_Duodenal_C16_1_MIN & "), "
                    inputOK = False
                ElseIf Value.Item(key) > FFA_Duodenal_C16_1_MAX Then
                    BadInputs &= "FFA_Duodenal_C16_1(" & key & ") = " & Value.Item(key) & " (Maximum Value = " & FFA_Duodenal_C16_1_MAX & "), "
                    inputOK = False
                End If
            Next

            ' The clone isolates the stored table from the caller's table, but the getter still
            ' hands out the stored one.
            If inputOK Then _FFA_Duodenal_C16_1 = Value.Clone
        End Set
    End Property
    ''' <summary>
    ''' Keyed form of the C18_0 group.
    ''' </summary>
    Public Property FFA_Duodenal_C18_0(X As String) As Single
        Get
            Return _FFA_Duodenal_C18_0(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FFA_Duodenal_C18_0_MIN
                    BadInputs &= "FFA_Duodenal_C18_0(" & X & ") = " & Value & " (Minimum Value = " & FFA_Duodenal_C18_0_MIN & "), "
                Case Is > FFA_Duodenal_C18_0_MAX
                    BadInputs &= "FFA_Duodenal_C18_0(" & X & ") = " & Value & " (Maximum Value = " & FFA_Duodenal_C18_0_MAX & "), "
                Case Else
                    ' Writes into the current C18_0 table, replacing any earlier value under the
                    ' same key.
                    _FFA_Duodenal_C18_0.Item(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table form for C18_0.
    ''' </summary>
    Public Property FFA_Duodenal_C18_0() As Hashtable
        Get
            Return _FFA_Duodenal_C18_0
        End Get
        Set(ByVal Value As Hashtable)
            Dim inputOK As Boolean = True
            Dim key As String
            For Each key In Value.Keys
                If Value.Item(key) < FFA_Duodenal_C18_0_MIN Then
                    BadInputs &= "FFA_Duodenal_C18_0(" & key & ") = " & Value.Item(key) & " (Minimum Value = " & FFA_Duodenal_C18_0_MIN & "), "
                    inputOK = False
                ElseIf Value.Item(key) > FFA_Duodenal_C18_0_MAX Then
                    BadInputs &= "FFA_Duodenal_C18_0(" & key & ") = " & Value.Item(key) & " (Maximum Value = " & FFA_Duodenal_C18_0_MAX & "), "
                    inputOK = False
                End If
            Next

            ' An empty input table is accepted and clears all C18_0 entries.
            If inputOK Then _FFA_Duodenal_C18_0 = Value.Clone
        End Set
    End Property
    ''' <summary>
    ''' The Trans and Cis C18_1 values are held in separate tables with separate bounds, so setting
    ''' one never affects the other.
    ''' </summary>
    Public Property FFA_Duodenal_C18_1_Trans(X As String) As Single
        Get
            Return _FFA_Duodenal_C18_1_Trans(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FFA_Duodenal_C18_1_Trans_MIN
                    BadInputs &= "FFA_Duodenal_C18_1_Trans(" & X & ") = " & Value & " (Minimum Value = " & FFA_Duodenal_C18_1_Trans_MIN & "), "
                Case Is > FFA_Duodenal_C18_1_Trans_MAX
                    BadInputs &= "FFA_Duodenal_C18_1_Trans(" & X & ") = " & Value & " (Maximum Value = " & FFA_Duodenal_C18_1_Trans_MAX & "), "
                Case Else
                    ' Stored only when the value lies between the Trans bounds inclusive.
                    _FFA_Duodenal_C18_1_Trans.Item(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table form for C18_1_Trans.
    ''' </summary>
    Public Property FFA_Duodenal_C18_1_Trans() As Hashtable
        Get
            Return _FFA_Duodenal_C18_1_Trans
        End Get
        Set(ByVal Value As Hashtable)
            Dim inputOK As Boolean = True
            Dim key As String
            For Each key In Value.Keys
                If Value.Item(key) < FFA_Duodenal_C18_1_Trans_MIN Then
                    BadInputs &= "FFA_Duodenal_C18_1_Trans(" & key & ") = " & Value.Item(key) & " (Minimum Value = " & FFA_Duodenal_C18_1_Trans_MIN & "), "
                    inputOK = False
                ElseIf Value.Item(key) > FFA_Duodenal_C18_1_Trans_MAX Then
                    BadInputs &= "FFA_Duodenal_C18_1_Trans(" & key & ") = " & Value.Item(key) & " (Maximum Value = " & FFA_Duodenal_C18_1_Trans_MAX & "), "
                    inputOK = False
                End If
            Next

            ' All or nothing: one bad key rejects the whole Trans table.
            If inputOK Then _FFA_Duodenal_C18_1_Trans = Value.Clone
        End Set
    End Property
    ''' <summary>
    ''' Keyed form of the C18_1_Cis group, independent of the Trans table.
    ''' </summary>
    Public Property FFA_Duodenal_C18_1_Cis(X As String) As Single
        Get
            Return _FFA_Duodenal_C18_1_Cis(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FFA_Duodenal_C18_1_Cis_MIN
                    BadInputs &= "FFA_Duodenal_C18_1_Cis(" & X & ") = " & Value & " (Minimum Value = " & FFA_Duodenal_C18_1_Cis_MIN & "), "
                Case Is > FFA_Duodenal_C18_1_Cis_MAX
                    BadInputs &= "FFA_Duodenal_C18_1_Cis(" & X & ") = " & Value & " (Maximum Value = " & FFA_Duodenal_C18_1_Cis_MAX & "), "
                Case Else
                    ' Adds or replaces the key in the Cis table only.
                    _FFA_Duodenal_C18_1_Cis.Item(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table form for C18_1_Cis.
    ''' </summary>
    Public Property FFA_Duodenal_C18_1_Cis() As Hashtable
        Get
            Return _FFA_Duodenal_C18_1_Cis
        End Get
        Set(ByVal Value As Hashtable)
            Dim inputOK As Boolean = True
            Dim key As String
            For Each key In Value.Keys
                If Value.Item(key) < FFA_Duodenal_C18_1_Cis_MIN Then
                    BadInputs &= "FFA_Duodenal_C18_1_Cis(" & key & ") = " & Value.Item(key) & " (Minimum Value = " & FFA_Duodenal_C18_1_Cis_MIN & "), "
                    inputOK = False
                ElseIf Value.Item(key) > FFA_Duodenal_C18_1_Cis_MAX Then
                    BadInputs &= "FFA_Duodenal_C18_1_Cis(" & key & ") = " & Value.Item(key) & " (Maximum Value = " & FFA_Duodenal_C18_1_Cis_MAX & "), "
                    inputOK = False
                End If
            Next

            ' Stores the clone only if no entry was reported.
            If inputOK Then _FFA_Duodenal_C18_1_Cis = Value.Clone
        End Set
    End Property
    ''' <summary>
    ''' Keyed form of the C18_2 group.
    ''' </summary>
    Public Property FFA_Duodenal_C18_2(X As String) As Single
        Get
            Return _FFA_Duodenal_C18_2(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FFA_Duodenal_C18_2_MIN
                    BadInputs &= "FFA_Duodenal_C18_2(" & X & ") = " & Value & " (Minimum Value = " & FFA_Duodenal_C18_2_MIN & "), "
                Case Is > FFA_Duodenal_C18_2_MAX
                    BadInputs &= "FFA_Duodenal_C18_2(" & X & ") = " & Value & " (Maximum Value = " & FFA_Duodenal_C18_2_MAX & "), "
                Case Else
                    ' Reached only when the value is within both C18_2 bounds.
                    _FFA_Duodenal_C18_2.Item(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table form for C18_2.
    ''' </summary>
    Public Property FFA_Duodenal_C18_2() As Hashtable
        Get
            Return _FFA_Duodenal_C18_2
        End Get
        Set(ByVal Value As Hashtable)
            Dim inputOK As Boolean = True
            Dim key As String
            For Each key In Value.Keys
                If Value.Item(key) < FFA_Duodenal_C18_2_MIN Then
                    BadInputs &= "FFA_Duodenal_C18_2(" & key & ") = " & Value.Item(key) & " (Minimum Value = " & FFA_Duodenal_C18_2_MIN & "), "
                    inputOK = False
                ElseIf Value.Item(key) > FFA_Duodenal_C18_2_MAX Then
                    BadInputs &= "FFA_Duodenal_C18_2(" & key & ") = " & Value.Item(key) & " (Maximum Value = " & FFA_Duodenal_C18_2_MAX & "), "
                    inputOK = False
                End If
            Next

            ' Replaces the stored C18_2 table with a clone when every entry passes.
            If inputOK Then _FFA_Duodenal_C18_2 = Value.Clone
        End Set
    End Property
    ''' <summary>
    ''' Keyed form of the C18_3 group, the last group in this part of the class.
    ''' </summary>
    Public Property FFA_Duodenal_C18_3(X As String) As Single
        Get
            Return _FFA_Duodenal_C18_3(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FFA_Duodenal_C18_3_MIN
                    BadInputs &= "FFA_Duodenal_C18_3(" & X & ") = " & Value & " (Minimum Value = " & FFA_Duodenal_C18_3_MIN & "), "
                Case Is > FFA_Duodenal_C18_3_MAX
                    BadInputs &= "FFA_Duodenal_C18_3(" & X & ") = " & Value & " (Maximum Value = " & FFA_Duodenal_C18_3_MAX & "), "
                Case Else
                    ' Adds or replaces the key in the current C18_3 table.
                    _FFA_Duodenal_C18_3.Item(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table form for C18_3, with the same validate-then-clone sequence as the other groups.
    ''' </summary>
    Public Property FFA_Duodenal_C18_3() As Hashtable
        Get
            Return _FFA_Duodenal_C18_3
        End Get
        Set(ByVal Value As Hashtable)
            Dim inputOK As Boolean = True
            Dim key As String
            For Each key In Value.Keys
                If Value.Item(key) < FFA_Duodenal_C18_3_MIN Then
                    BadInputs &= "FFA_Duodenal_C18_3(" & key & ") = " & Value.Item(key) & " (Minimum Value = " & FFA_Duodenal_C18_3_MIN & "), "
                    inputOK = False
                ElseIf Value.Item(key) > FFA_Duodenal_C18_3_MAX Then
                    BadInputs &= "FFA_Duodenal_C18_3(" & key & ") = " & Value.Item(key) & " (Maximum Value = " & FFA_Duodenal_C18_3_MAX & "), "
                    inputOK = False
                End If
            Next

            ' A rejected C18_3 table leaves the previous one and its keyed edits in place; only
            ' BadInputs records the attempt.
            If inputOK Then _FFA_Duodenal_C18_3 = Value.Clone
        End Set
    End Property


End Class
