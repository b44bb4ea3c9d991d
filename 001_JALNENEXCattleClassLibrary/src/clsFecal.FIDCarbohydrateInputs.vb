' Range-checks and stores numeric inputs held in Hashtables keyed by string. Each input has a
' property that replaces the whole table, and every input except RUPC also has an indexed Single
' property that reads or writes one key. Both kinds of setter compare values against the input's
' matching _MIN and _MAX members. When a value is out of range, they add a message to the shared
' BadInputs string instead of raising an error, and the stored data stays as it was. Callers learn
' what was refused by reading BadInputs after setting inputs.
Partial Public Class clsFecal

#Region "Fecal Data Members"

  ''' <summary>
  ''' RUPC has no indexed single-key form here, so its entries change only by assigning a whole new
  ''' table or by editing the table that Get returns.
  ''' </summary>
  Public Property RUPC() As Hashtable  'g/g
    Get
      Return _RUPC
    End Get
    Set(ByVal Value As Hashtable)
      ' Flag starts True and can only become False, and the loop keeps going after a failure, so
      ' every out-of-range entry gets its own message in one pass.
      Dim Flag As Boolean = True
      ' A Nothing table makes Value.Keys throw a NullReferenceException. An empty table skips the
      ' loop and replaces the stored table with an empty clone.
      For Each X As String In Value.Keys
        ' Entries are typed Object, so this comparison is late-bound. The bounds are inclusive, so
        ' a value equal to RUPC_MIN or RUPC_MAX is accepted. The minimum test runs first, so one
        ' entry never produces two messages.
        If Value(X) < RUPC_MIN Then
          ' Every message ends in ", " so that messages chain into one list. For example, if
          ' RUPC_MIN were 0, an entry "x" holding -0.1 would add "RUPC(x) = -0.1 (Minimum Value =
          ' 0), ".
          BadInputs &= "RUPC(" & X & ") = " & CStr(Value(X)) & " (Minimum Value = " & RUPC_MIN & "), "
          Flag = False
        ElseIf Value(X) > RUPC_MAX Then
          BadInputs &= "RUPC(" & X & ") = " & CStr(Value(X)) & " (Maximum Value = " & RUPC_MAX & "), "
          Flag = False
        End If
      Next X
      ' Storage is all-or-nothing: if any entry failed, the previous table is kept. Clone makes a
      ' shallow copy, so later changes to the caller's own table do not reach the stored one.
      If Flag Then _RUPC = DirectCast(Value.Clone, Hashtable)
    End Set
  End Property

  ''' <summary>
  ''' Single-key access to the same table that the Ash() overload below stores and returns.
  ''' </summary>
  Public Property Ash(ByVal X As String) As Single  'g/g
    Get
      ' A key that was never stored returns Nothing from the Hashtable, and that converts to 0 as
      ' a Single.
      Return _Ash(X)
    End Get
    Set(ByVal Value As Single)
      ' A rejected value is only reported. The existing entry for X, or its absence, is left
      ' unchanged.
      If Value < Ash_MIN Then
        BadInputs &= "Ash(" & X & ") = " & Value & " (Minimum Value = " & Ash_MIN & "), "
      ElseIf Value > Ash_MAX Then
        BadInputs &= "Ash(" & X & ") = " & Value & " (Maximum Value = " & Ash_MAX & "), "
      Else
        ' The Hashtable indexer adds X when it is new and overwrites the old value otherwise.
        _Ash(X) = Value
      End If
    End Set
  End Property
  ''' <summary>
  ''' Whole-table Ash assignment uses the same checks as RUPC, with Ash_MIN and Ash_MAX. After it
  ''' succeeds, Ash(X) reads from the clone.
  ''' </summary>
  Public Property Ash() As Hashtable  'g/g
    Get
      Return _Ash
    End Get
    Set(ByVal Value As Hashtable)
      ' One flag covers the whole table, so a single bad key blocks every other key in it.
      Dim Flag As Boolean = True
      For Each X As String In Value.Keys
        If Value(X) < Ash_MIN Then
          BadInputs &= "Ash(" & X & ") = " & CStr(Value(X)) & " (Minimum Value = " & Ash_MIN & "), "
          Flag = False
        ElseIf Value(X) > Ash_MAX Then
          BadInputs &= "Ash(" & X & ") = " & CStr(Value(X)) & " (Maximum Value = " & Ash_MAX & "), "
          Flag = False
        End If
      Next X
      If Flag Then _Ash = DirectCast(Value.Clone, Hashtable)
    End Set
  End Property

  ''' <summary>
  ''' Per-key FID_RUCA1 access enforces the same FID_RUCA1_MIN and FID_RUCA1_MAX range as the table
  ''' setter, so both paths accept the same values.
  ''' </summary>
  Public Property FID_RUCA1(ByVal X As String) As Single  'g/g
    Get
      Return _FID_RUCA1(X)
    End Get
    Set(ByVal Value As Single)
      If Value < FID_RUCA1_MIN Then
        BadInputs &= "FID_RUCA1(" & X & ") = " & Value & " (Minimum Value = " & FID_RUCA1_MIN & "), "
      ElseIf Value > FID_RUCA1_MAX Then
        BadInputs &= "FID_RUCA1(" & X & ") = " & Value & " (Maximum Value = " & FID_RUCA1_MAX & "), "
      Else
        _FID_RUCA1(X) = Value
      End If
    End Set
  End Property
  ''' <summary>
  ''' Replaces every FID_RUCA1 entry at once. Keys missing from the new table disappear, and after
  ''' that they read as 0 through FID_RUCA1(X).
  ''' </summary>
  Public Property FID_RUCA1() As Hashtable  'g/g feed intake for lactating cows
    Get
      Return _FID_RUCA1
    End Get
    Set(ByVal Value As Hashtable)
      Dim Flag As Boolean = True
      For Each X As String In Value.Keys
        If Value(X) < FID_RUCA1_MIN Then
          BadInputs &= "FID_RUCA1(" & X & ") = " & CStr(Value(X)) & " (Minimum Value = " & FID_RUCA1_MIN & "), "
          Flag = False
        ElseIf Value(X) > FID_RUCA1_MAX Then
          BadInputs &= "FID_RUCA1(" & X & ") = " & CStr(Value(X)) & " (Maximum Value = " & FID_RUCA1_MAX & "), "
          Flag = False
        End If
      Next X
      ' If validation fails, the old FID_RUCA1 table and all of its per-key values stay in place.
      If Flag Then _FID_RUCA1 = DirectCast(Value.Clone, Hashtable)
    End Set
  End Property

  ''' <summary>
  ''' Only the bound members and the label in the messages change from one input to the next, so a
  ''' change to one input's checks has to be repeated in each of them.
  ''' </summary>
  Public Property FID_RUCA2(ByVal X As String) As Single  'g/g
    Get
      Return _FID_RUCA2(X)
    End Get
    Set(ByVal Value As Single)
      If Value < FID_RUCA2_MIN Then
        BadInputs &= "FID_RUCA2(" & X & ") = " & Value & " (Minimum Value = " & FID_RUCA2_MIN & "), "
      ElseIf Value > FID_RUCA2_MAX Then
        BadInputs &= "FID_RUCA2(" & X & ") = " & Value & " (Maximum Value = " & FID_RUCA2_MAX & "), "
      Else
        _FID_RUCA2(X) = Value
      End If
    End Set
  End Property
  ''' <summary>
  ''' Any Object that compares as a number within the bounds passes the check, and the clone keeps
  ''' it exactly as it was supplied.
  ''' </summary>
  Public Property FID_RUCA2() As Hashtable  'g/g feed intake for lactating cows
    Get
      Return _FID_RUCA2
    End Get
    Set(ByVal Value As Hashtable)
      Dim Flag As Boolean = True
      For Each X As String In Value.Keys
        If Value(X) < FID_RUCA2_MIN Then
          BadInputs &= "FID_RUCA2(" & X & ") = " & CStr(Value(X)) & " (Minimum Value = " & FID_RUCA2_MIN & "), "
          Flag = False
        ElseIf Value(X) > FID_RUCA2_MAX Then
          BadInputs &= "FID_RUCA2(" & X & ") = " & CStr(Value(X)) & " (Maximum Value = " & FID_RUCA2_MAX & "), "
          Flag = False
        End If
      Next X
      If Flag Then _FID_RUCA2 = DirectCast(Value.Clone, Hashtable)
    End Set
  End Property

  ''' <summary>
  ''' A bad FID_RUCA3 value still leaves a message in BadInputs even when the key already held a
  ''' valid value.
  ''' </summary>
  Public Property FID_RUCA3(ByVal X As String) As Single  'g/g
    Get
      Return _FID_RUCA3(X)
    End Get
    Set(ByVal Value As Single)
      If Value < FID_RUCA3_MIN Then
        BadInputs &= "FID_RUCA3(" & X & ") = " & Value & " (Minimum Value = " & FID_RUCA3_MIN & "), "
      ElseIf Value > FID_RUCA3_MAX Then
        BadInputs &= "FID_RUCA3(" & X & ") = " & Value & " (Maximum Value = " & FID_RUCA3_MAX & "), "
      Else
        _FID_RUCA3(X) = Value
      End If
    End Set
  End Property
  ''' <summary>
  ''' Nothing in this setter clears BadInputs, so messages from earlier assignments remain alongside
  ''' new ones.
  ''' </summary>
  Public Property FID_RUCA3() As Hashtable  'g/g feed intake for lactating cows
    Get
      Return _FID_RUCA3
    End Get
    Set(ByVal Value As Hashtable)
      Dim Flag As Boolean = True
      For Each X As String In Value.Keys
        If Value(X) < FID_RUCA3_MIN Then
          BadInputs &= "FID_RUCA3(" & X & ") = " & CStr(Value(X)) & " (Minimum Value = " & FID_RUCA3_MIN & "), "
          Flag = False
        ElseIf Value(X) > FID_RUCA3_MAX Then
          BadInputs &= "FID_RUCA3(" & X & ") = " & CStr(Value(X)) & " (Maximum Value = " & FID_RUCA3_MAX & "), "
          Flag = False
        End If
      Next X
      ' The stored FID_RUCA3 table is replaced only after the whole loop has finished with no
      ' failures.
      If Flag Then _FID_RUCA3 = DirectCast(Value.Clone, Hashtable)
    End Set
  End Property

  ''' <summary>
  ''' Per-key FID_RUCA4 writes and whole-table FID_RUCA4 assignments update the same field, so the
  ''' one made last wins.
  ''' </summary>
  Public Property FID_RUCA4(ByVal X As String) As Single  'g/g
    Get
      Return _FID_RUCA4(X)
    End Get
    Set(ByVal Value As Single)
      If Value < FID_RUCA4_MIN Then
        BadInputs &= "FID_RUCA4(" & X & ") = " & Value & " (Minimum Value = " & FID_RUCA4_MIN & "), "
      ElseIf Value > FID_RUCA4_MAX Then
        BadInputs &= "FID_RUCA4(" & X & ") = " & Value & " (Maximum Value = " & FID_RUCA4_MAX & "), "
      Else
        _FID_RUCA4(X) = Value
      End If
    End Set
  End Property
  ''' <summary>
  ''' The FID_RUCA4 table is validated against the same inclusive bounds as the per-key form above.
  ''' </summary>
  Public Property FID_RUCA4() As Hashtable  'g/g feed intake for lactating cows
    Get
      Return _FID_RUCA4
    End Get
    Set(ByVal Value As Hashtable)
      Dim Flag As Boolean = True
      For Each X As String In Value.Keys
        If Value(X) < FID_RUCA4_MIN Then
          BadInputs &= "FID_RUCA4(" & X & ") = " & CStr(Value(X)) & " (Minimum Value = " & FID_RUCA4_MIN & "), "
          Flag = False
        ElseIf Value(X) > FID_RUCA4_MAX Then
          BadInputs &= "FID_RUCA4(" & X & ") = " & CStr(Value(X)) & " (Maximum Value = " & FID_RUCA4_MAX & "), "
          Flag = False
        End If
      Next X
      If Flag Then _FID_RUCA4 = DirectCast(Value.Clone, Hashtable)
    End Set
  End Property

  ''' <summary>
  ''' FID_RUCB1(X) works the same way as the FID_RUCA properties, using the FID_RUCB1_MIN and
  ''' FID_RUCB1_MAX bounds.
  ''' </summary>
  Public Property FID_RUCB1(ByVal X As String) As Single  'g/g
    Get
      Return _FID_RUCB1(X)
    End Get
    Set(ByVal Value As Single)
      If Value < FID_RUCB1_MIN Then
        BadInputs &= "FID_RUCB1(" & X & ") = " & Value & " (Minimum Value = " & FID_RUCB1_MIN & "), "
      ElseIf Value > FID_RUCB1_MAX Then
        BadInputs &= "FID_RUCB1(" & X & ") = " & Value & " (Maximum Value = " & FID_RUCB1_MAX & "), "
      Else
        _FID_RUCB1(X) = Value
      End If
    End Set
  End Property
  ''' <summary>
  ''' Each bad FID_RUCB1 key is listed separately in BadInputs, labelled with its key.
  ''' </summary>
  Public Property FID_RUCB1() As Hashtable  'g/g feed intake for dry cows
    Get
      Return _FID_RUCB1
    End Get
    Set(ByVal Value As Hashtable)
      Dim Flag As Boolean = True
      For Each X As String In Value.Keys
        If Value(X) < FID_RUCB1_MIN Then
          BadInputs &= "FID_RUCB1(" & X & ") = " & CStr(Value(X)) & " (Minimum Value = " & FID_RUCB1_MIN & "), "
          Flag = False
        ElseIf Value(X) > FID_RUCB1_MAX Then
          BadInputs &= "FID_RUCB1(" & X & ") = " & CStr(Value(X)) & " (Maximum Value = " & FID_RUCB1_MAX & "), "
          Flag = False
        End If
      Next X
      If Flag Then _FID_RUCB1 = DirectCast(Value.Clone, Hashtable)
    End Set
  End Property

  ''' <summary>
  ''' When an FID_RUCB2 value is rejected, an earlier valid value for that key is still what reads
  ''' back afterwards.
  ''' </summary>
  Public Property FID_RUCB2(ByVal X As String) As Single  'g/g
    Get
      Return _FID_RUCB2(X)
    End Get
    Set(ByVal Value As Single)
      If Value < FID_RUCB2_MIN Then
        BadInputs &= "FID_RUCB2(" & X & ") = " & Value & " (Minimum Value = " & FID_RUCB2_MIN & "), "
      ElseIf Value > FID_RUCB2_MAX Then
        BadInputs &= "FID_RUCB2(" & X & ") = " & Value & " (Maximum Value = " & FID_RUCB2_MAX & "), "
      Else
        _FID_RUCB2(X) = Value
      End If
    End Set
  End Property
  ''' <summary>
  ''' A partly valid FID_RUCB2 table is rejected as a whole, so callers must correct every listed
  ''' key before the table will be stored.
  ''' </summary>
  Public Property FID_RUCB2() As Hashtable  'g/g feed intake for dry cows
    Get
      Return _FID_RUCB2
    End Get
    Set(ByVal Value As Hashtable)
      Dim Flag As Boolean = True
      For Each X As String In Value.Keys
        If Value(X) < FID_RUCB2_MIN Then
          BadInputs &= "FID_RUCB2(" & X & ") = " & CStr(Value(X)) & " (Minimum Value = " & FID_RUCB2_MIN & "), "
          Flag = False
        ElseIf Value(X) > FID_RUCB2_MAX Then
          BadInputs &= "FID_RUCB2(" & X & ") = " & CStr(Value(X)) & " (Maximum Value = " & FID_RUCB2_MAX & "), "
          Flag = False
        End If
      Next X
      If Flag Then _FID_RUCB2 = DirectCast(Value.Clone, Hashtable)
    End Set
  End Property

  ''' <summary>
  ''' The value in each FID_RUCB3 message is formatted by string concatenation, so it takes the
  ''' current culture's number format.
  ''' </summary>
  Public Property FID_RUCB3(ByVal X As String) As Single  'g/g
    Get
      Return _FID_RUCB3(X)
    End Get
    Set(ByVal Value As Single)
      If Value < FID_RUCB3_MIN Then
        BadInputs &= "FID_RUCB3(" & X & ") = " & Value & " (Minimum Value = " & FID_RUCB3_MIN & "), "
      ElseIf Value > FID_RUCB3_MAX Then
        BadInputs &= "FID_RUCB3(" & X & ") = " & Value & " (Maximum Value = " & FID_RUCB3_MAX & "), "
      Else
        _FID_RUCB3(X) = Value
      End If
    End Set
  End Property
  ''' <summary>
  ''' FID_RUCB3 table assignment follows the same all-or-nothing rule as the other inputs.
  ''' </summary>
  Public Property FID_RUCB3() As Hashtable  'g/g feed intake for dry cows
    Get
      Return _FID_RUCB3
    End Get
    Set(ByVal Value As Hashtable)
      Dim Flag As Boolean = True
      For Each X As String In Value.Keys
        If Value(X) < FID_RUCB3_MIN Then
          BadInputs &= "FID_RUCB3(" & X & ") = " & CStr(Value(X)) & " (Minimum Value = " & FID_RUCB3_MIN & "), "
          Flag = False
        ElseIf Value(X) > FID_RUCB3_MAX Then
          BadInputs &= "FID_RUCB3(" & X & ") = " & CStr(Value(X)) & " (Maximum Value = " & FID_RUCB3_MAX & "), "
          Flag = False
        End If
      Next X
      If Flag Then _FID_RUCB3 = DirectCast(Value.Clone, Hashtable)
    End Set
  End Property

  ''' <summary>
  ''' Per-key FID_RUCC checks use FID_RUCC_MIN and FID_RUCC_MAX, inclusive at both ends.
  ''' </summary>
  Public Property FID_RUCC(ByVal X As String) As Single  'g/g
    Get
      Return _FID_RUCC(X)
    End Get
    Set(ByVal Value As Single)
      If Value < FID_RUCC_MIN Then
        BadInputs &= "FID_RUCC(" & X & ") = " & Value & " (Minimum Value = " & FID_RUCC_MIN & "), "
      ElseIf Value > FID_RUCC_MAX Then
        BadInputs &= "FID_RUCC(" & X & ") = " & Value & " (Maximum Value = " & FID_RUCC_MAX & "), "
      Else
        _FID_RUCC(X) = Value
      End If
    End Set
  End Property
  ''' <summary>
  ''' A Nothing FID_RUCC table throws before anything is reported or stored.
  ''' </summary>
  Public Property FID_RUCC() As Hashtable  'g/g feed intake for finishing cattle and replacement heifers
    Get
      Return _FID_RUCC
    End Get
    Set(ByVal Value As Hashtable)
      Dim Flag As Boolean = True
      For Each X As String In Value.Keys
        If Value(X) < FID_RUCC_MIN Then
          BadInputs &= "FID_RUCC(" & X & ") = " & CStr(Value(X)) & " (Minimum Value = " & FID_RUCC_MIN & "), "
          Flag = False
        ElseIf Value(X) > FID_RUCC_MAX Then
          BadInputs &= "FID_RUCC(" & X & ") = " & CStr(Value(X)) & " (Maximum Value = " & FID_RUCC_MAX & "), "
          Flag = False
        End If
      Next X
      If Flag Then _FID_RUCC = DirectCast(Value.Clone, Hashtable)
    End Set
  End Property

  ''' <summary>
  ''' For FID_RUPA(X), a value below the minimum is reported against FID_RUPA_MIN only and is never
  ''' also tested against the maximum.
  ''' </summary>
  Public Property FID_RUPA(ByVal X As String) As Single  'g/g
    Get
      Return _FID_RUPA(X)
    End Get
    Set(ByVal Value As Single)
      If Value < FID_RUPA_MIN Then
        BadInputs &= "FID_RUPA(" & X & ") = " & Value & " (Minimum Value = " & FID_RUPA_MIN & "), "
      ElseIf Value > FID_RUPA_MAX Then
        BadInputs &= "FID_RUPA(" & X & ") = " & Value & " (Maximum Value = " & FID_RUPA_MAX & "), "
      Else
        _FID_RUPA(X) = Value
      End If
    End Set
  End Property
  ''' <summary>
  ''' The FID_RUPA table replaces the stored one only if every entry lies within FID_RUPA_MIN to
  ''' FID_RUPA_MAX.
  ''' </summary>
  Public Property FID_RUPA() As Hashtable  'g/g feed intake for weaned calves
    Get
      Return _FID_RUPA
    End Get
    Set(ByVal Value As Hashtable)
      Dim Flag As Boolean = True
      For Each X As String In Value.Keys
        If Value(X) < FID_RUPA_MIN Then
          BadInputs &= "FID_RUPA(" & X & ") = " & CStr(Value(X)) & " (Minimum Value = " & FID_RUPA_MIN & "), "
          Flag = False
        ElseIf Value(X) > FID_RUPA_MAX Then
          BadInputs &= "FID_RUPA(" & X & ") = " & CStr(Value(X)) & " (Maximum Value = " & FID_RUPA_MAX & "), "
          Flag = False
        End If
      Next X
      ' Because the stored table is a clone, later edits to the caller's table do not change the
      ' FID_RUPA values.
      If Flag Then _FID_RUPA = DirectCast(Value.Clone, Hashtable)
    End Set
  End Property


#End Region

End Class
