Partial Public Class clsFecal

    ' output variables
    Public Property FID_RUPB1(ByVal X As String) As Single
        Get
            ' A key with no entry yields Nothing from the table, which reads as 0 here.
            Return _FID_RUPB1(X)
        End Get
        Set(ByVal Value As Single)
            ' Both bounds are inclusive, so a value equal to FID_RUPB1_MIN or FID_RUPB1_MAX is
            ' stored. An out-of-range value is only logged and raises no error. The entry for X
            ' keeps its earlier value, or stays absent if it had none.
            Select Case Value
                ' Select Case tries the branches from the top and runs only the first that
                ' matches, so a value below the minimum is logged once and never reaches the
                ' maximum test. A NaN value compares False with both bounds, so it falls through
                ' to Case Else and is stored.
                Case Is < FID_RUPB1_MIN
                    ' Each message ends with ", ", so BadInputs reads as a comma-separated list
                    ' with a trailing separator. For example, key "a", value 5 and maximum 4 add
                    ' "FID_RUPB1(a) = 5 (Maximum Value = 4), ". Numbers become text in the current
                    ' culture, so 0.5 may show as "0,5".
                    BadInputs += "FID_RUPB1(" & X & ") = " & Value & " (Minimum Value = " & FID_RUPB1_MIN & "), "
                ' This branch is reached only for values at or above the minimum. With bounds 0
                ' and 1, for example, a value of 1 goes to Case Else and is stored, while 1.01
                ' lands here and is logged.
                Case Is > FID_RUPB1_MAX
                    BadInputs += "FID_RUPB1(" & X & ") = " & Value & " (Maximum Value = " & FID_RUPB1_MAX & "), "
                Case Else
                    ' Setting a key that is not yet in the table adds it.
                    _FID_RUPB1(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Whole-table form of FID_RUPB1: it replaces all per-feed values at once, all or nothing.
    ''' </summary>
    Public Property FID_RUPB1() As Hashtable
        Get
            ' Hands back the stored table itself, not a copy, so entries written through it are
            ' not range checked.
            Return _FID_RUPB1
        End Get
        Set(ByVal Value As Hashtable)
            ' Flag turns False on any rejected entry and decides, after the loop, whether the new
            ' table is taken.
            Dim Flag As Boolean = True
            ' The loop does not stop at the first bad entry, so every out-of-range key is written
            ' to BadInputs in one pass. An empty table has nothing to check and replaces the
            ' stored one. A table of Nothing throws here before anything is stored.
            For Each X As String In Value.Keys
                ' Value(X) is an Object, so each comparison with the bounds converts the entry at
                ' run time. An entry that cannot be read as a number, such as non-numeric text,
                ' throws inside the loop, and nothing is stored. A key that is not a String throws
                ' when For Each casts it to X.
                Select Case Value(X)
                    Case Is < FID_RUPB1_MIN
                        ' CStr turns the Object entry into text for the message. The stored clone
                        ' keeps each entry at its own type, so an Integer or Double placed here
                        ' becomes a Single only when it is read back through the keyed getter.
                        BadInputs += "FID_RUPB1(" & X & ") = " & CStr(Value(X)) & " (Minimum Value = " & FID_RUPB1_MIN & "), "
                        ' Nothing in the loop sets Flag back to True, so one failure decides the
                        ' outcome even if every later entry passes.
                        Flag = False
                    ' An entry equal to FID_RUPB1_MAX is not greater than it, so it passes this
                    ' test.
                    Case Is > FID_RUPB1_MAX
                        BadInputs += "FID_RUPB1(" & X & ") = " & CStr(Value(X)) & " (Maximum Value = " & FID_RUPB1_MAX & "), "
                        Flag = False
                    ' In-range entries need no action here. They are kept only through the copy
                    ' taken after the loop.
                    Case Else

                End Select
            Next X
            ' The table is stored only if every entry passed. One bad entry rejects the whole
            ' table and the old one stays in place. A shallow copy is kept, so keys the caller
            ' later adds to or removes from its own table do not reach the stored one.
            If Flag Then _FID_RUPB1 = Value.Clone()
        End Set
    End Property
    ''' <summary>
    ''' The same rules as FID_RUPB1 hold for FID_RUPB2, FID_RUPB3, FID_RUPC, FID_Ash, EE_Escape and
    ''' EE_Absorbed, each checked against its own _MIN and _MAX.
    ''' </summary>
    Public Property FID_RUPB2(ByVal X As String) As Single
        Get
            ' A feed that was never set and a feed set to 0 both read as 0 here. Callers that must
            ' tell them apart can check for the key with Contains on the table from the
            ' whole-table getter.
            Return _FID_RUPB2(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FID_RUPB2_MIN
                    BadInputs += "FID_RUPB2(" & X & ") = " & Value & " (Minimum Value = " & FID_RUPB2_MIN & "), "
                Case Is > FID_RUPB2_MAX
                    BadInputs += "FID_RUPB2(" & X & ") = " & Value & " (Maximum Value = " & FID_RUPB2_MAX & "), "
                Case Else
                    ' Writes go into whichever table is stored at the moment. After a successful
                    ' whole-table set, that table is the clone, so later keyed writes do not
                    ' change the caller's own table.
                    _FID_RUPB2(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Keyed writes and the table returned here are the same object, so a reference taken earlier
    ''' sees those writes. That holds only until a whole-table set swaps in a new clone; the old
    ''' reference then points at a table the class no longer reads.
    ''' </summary>
    Public Property FID_RUPB2() As Hashtable
        Get
            Return _FID_RUPB2
        End Get
        Set(ByVal Value As Hashtable)
            Dim Flag As Boolean = True
            ' Hashtable keys come back in no set order, so when several entries fail, their
            ' messages in BadInputs need not follow the order in which the caller added them.
            For Each X As String In Value.Keys
                Select Case Value(X)
                    Case Is < FID_RUPB2_MIN
                        BadInputs += "FID_RUPB2(" & X & ") = " & CStr(Value(X)) & " (Minimum Value = " & FID_RUPB2_MIN & "), "
                        Flag = False
                    Case Is > FID_RUPB2_MAX
                        BadInputs += "FID_RUPB2(" & X & ") = " & CStr(Value(X)) & " (Maximum Value = " & FID_RUPB2_MAX & "), "
                        Flag = False
                    Case Else

                End Select
            Next X
            ' A successful set replaces the table rather than merging into it, so keys present
            ' only in the old table are gone. For example, a stored table with keys a and b,
            ' replaced by a valid table holding only c, leaves just c.
            If Flag Then _FID_RUPB2 = Value.Clone
        End Set
    End Property
    Public Property FID_RUPB3(ByVal X As String) As Single
        Get
            Return _FID_RUPB3(X)
        End Get
        Set(ByVal Value As Single)
            ' Each keyed setter judges only its one value. It never looks at the other entries of
            ' FID_RUPB3 or at any total.
            Select Case Value
                Case Is < FID_RUPB3_MIN
                    BadInputs += "FID_RUPB3(" & X & ") = " & Value & " (Minimum Value = " & FID_RUPB3_MIN & "), "
                Case Is > FID_RUPB3_MAX
                    BadInputs += "FID_RUPB3(" & X & ") = " & Value & " (Maximum Value = " & FID_RUPB3_MAX & "), "
                Case Else
                    ' Assigning to an existing key overwrites it with no message, so setting the
                    ' same feed twice keeps the last in-range value.
                    _FID_RUPB3(X) = Value
            End Select
        End Set
    End Property
    Public Property FID_RUPB3() As Hashtable
        Get
            Return _FID_RUPB3
        End Get
        Set(ByVal Value As Hashtable)
            Dim Flag As Boolean = True
            ' Good entries in a rejected table are not kept. To store them anyway, they have to be
            ' set one by one through the keyed form, which checks each entry on its own.
            For Each X As String In Value.Keys
                Select Case Value(X)
                    Case Is < FID_RUPB3_MIN
                        BadInputs += "FID_RUPB3(" & X & ") = " & CStr(Value(X)) & " (Minimum Value = " & FID_RUPB3_MIN & "), "
                        Flag = False
                    Case Is > FID_RUPB3_MAX
                        BadInputs += "FID_RUPB3(" & X & ") = " & CStr(Value(X)) & " (Maximum Value = " & FID_RUPB3_MAX & "), "
                        Flag = False
                    Case Else

                End Select
            Next X
            If Flag Then _FID_RUPB3 = Value.Clone
        End Set
    End Property
    ''' <summary>
    ''' Keys are matched by the Hashtable's default string equality, which is case-sensitive, so "A"
    ''' and "a" are separate entries.
    ''' </summary>
    Public Property FID_RUPC(ByVal X As String) As Single
        Get
            Return _FID_RUPC(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FID_RUPC_MIN
                    BadInputs += "FID_RUPC(" & X & ") = " & Value & " (Minimum Value = " & FID_RUPC_MIN & "), "
                Case Is > FID_RUPC_MAX
                    BadInputs += "FID_RUPC(" & X & ") = " & Value & " (Maximum Value = " & FID_RUPC_MAX & "), "
                Case Else
                    _FID_RUPC(X) = Value
            End Select
        End Set
    End Property
    Public Property FID_RUPC() As Hashtable
        Get
            Return _FID_RUPC
        End Get
        Set(ByVal Value As Hashtable)
            Dim Flag As Boolean = True
            For Each X As String In Value.Keys
                Select Case Value(X)
                    Case Is < FID_RUPC_MIN
                        BadInputs += "FID_RUPC(" & X & ") = " & CStr(Value(X)) & " (Minimum Value = " & FID_RUPC_MIN & "), "
                        Flag = False
                    Case Is > FID_RUPC_MAX
                        BadInputs += "FID_RUPC(" & X & ") = " & CStr(Value(X)) & " (Maximum Value = " & FID_RUPC_MAX & "), "
                        Flag = False
                    Case Else

                End Select
            Next X
            If Flag Then _FID_RUPC = Value.Clone
        End Set
    End Property
    Public Property FID_Ash(ByVal X As String) As Single
        Get
            Return _FID_Ash(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < FID_Ash_MIN
                    BadInputs += "FID_Ash(" & X & ") = " & Value & " (Minimum Value = " & FID_Ash_MIN & "), "
                Case Is > FID_Ash_MAX
                    BadInputs += "FID_Ash(" & X & ") = " & Value & " (Maximum Value = " & FID_Ash_MAX & "), "
                Case Else
                    ' A key of Nothing goes into the message as empty text when the value is out
                    ' of range. An in-range value throws here instead, because a Hashtable does
                    ' not accept a null key. The keyed getter also throws for a key of Nothing.
                    _FID_Ash(X) = Value
            End Select
        End Set
    End Property
    Public Property FID_Ash() As Hashtable
        Get
            Return _FID_Ash
        End Get
        Set(ByVal Value As Hashtable)
            Dim Flag As Boolean = True
            For Each X As String In Value.Keys
                Select Case Value(X)
                    Case Is < FID_Ash_MIN
                        BadInputs += "FID_Ash(" & X & ") = " & CStr(Value(X)) & " (Minimum Value = " & FID_Ash_MIN & "), "
                        Flag = False
                    Case Is > FID_Ash_MAX
                        BadInputs += "FID_Ash(" & X & ") = " & CStr(Value(X)) & " (Maximum Value = " & FID_Ash_MAX & "), "
                        Flag = False
                    Case Else

                End Select
            Next X
            ' Value.Clone returns an Object, which is converted to a Hashtable when it is assigned
            ' to _FID_Ash.
            If Flag Then _FID_Ash = Value.Clone
        End Set
    End Property
    Public Property EE_Escape(ByVal X As String) As Single
        Get
            Return _EE_Escape(X)
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < EE_Escape_MIN
                    ' BadInputs is only ever appended to in this file and never cleared, so
                    ' rejecting the same value twice leaves two identical messages.
                    BadInputs += "EE_Escape(" & X & ") = " & Value & " (Minimum Value = " & EE_Escape_MIN & "), "
                Case Is > EE_Escape_MAX
                    BadInputs += "EE_Escape(" & X & ") = " & Value & " (Maximum Value = " & EE_Escape_MAX & "), "
                Case Else
                    _EE_Escape(X) = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Replacing this table touches only _EE_Escape. The other tables and the totals keep their
    ''' contents.
    ''' </summary>
    Public Property EE_Escape() As Hashtable
        Get
            Return _EE_Escape
        End Get
        Set(ByVal Value As Hashtable)
            Dim Flag As Boolean = True
            For Each X As String In Value.Keys
                Select Case Value(X)
                    Case Is < EE_Escape_MIN
                        BadInputs += "EE_Escape(" & X & ") = " & CStr(Value(X)) & " (Minimum Value = " & EE_Escape_MIN & "), "
                        Flag = False
                    Case Is > EE_Escape_MAX
                        BadInputs += "EE_Escape(" & X & ") = " & CStr(Value(X)) & " (Maximum Value = " & EE_Escape_MAX & "), "
                        Flag = False
                    Case Else

                End Select
            Next X
            If Flag Then _EE_Escape = Value.Clone
        End Set
    End Property
    Public Property EE_Absorbed(ByVal X As String) As Single
        Get
            Return _EE_Absorbed(X)
        End Get
        Set(ByVal Value As Single)
            ' Value arrives already rounded to Single precision, so a Double argument just past a
            ' bound can round onto the bound and pass.
            Select Case Value
                Case Is < EE_Absorbed_MIN
                    BadInputs += "EE_Absorbed(" & X & ") = " & Value & " (Minimum Value = " & EE_Absorbed_MIN & "), "
                Case Is > EE_Absorbed_MAX
                    BadInputs += "EE_Absorbed(" & X & ") = " & Value & " (Maximum Value = " & EE_Absorbed_MAX & "), "
                Case Else
                    _EE_Absorbed(X) = Value
            End Select
        End Set
    End Property
    Public Property EE_Absorbed() As Hashtable
        Get
            Return _EE_Absorbed
        End Get
        Set(ByVal Value As Hashtable)
            Dim Flag As Boolean = True
            ' Here each entry is compared at its own type, with no rounding to Single first. The
            ' same Double can therefore be rejected by this setter yet accepted by the keyed one.
            For Each X As String In Value.Keys
                Select Case Value(X)
                    Case Is < EE_Absorbed_MIN
                        BadInputs += "EE_Absorbed(" & X & ") = " & CStr(Value(X)) & " (Minimum Value = " & EE_Absorbed_MIN & "), "
                        Flag = False
                    Case Is > EE_Absorbed_MAX
                        BadInputs += "EE_Absorbed(" & X & ") = " & CStr(Value(X)) & " (Maximum Value = " & EE_Absorbed_MAX & "), "
                        Flag = False
                    Case Else

                End Select
            Next X
            If Flag Then _EE_Absorbed = Value.Clone
        End Set
    End Property

    ''' <summary>
    ''' Totals are single numbers with the same inclusive range check. A rejected value is logged
    ''' and the previous total stays in effect.
    ''' </summary>
    Public Property Total_FID_RUCA1() As Single
        Get
            ' Nothing here derives a total from the per-feed tables or checks that the two agree.
            ' Each total is set on its own.
            Return _Total_FID_RUCA1
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Total_FID_RUCA1_MIN
                    ' These messages carry no key. For example, a value of 7 against a minimum of
                    ' 8 adds "Total_FID_RUCA1 = 7 (Minimum Value = 8), ".
                    BadInputs += "Total_FID_RUCA1 = " & Value & " (Minimum Value = " & Total_FID_RUCA1_MIN & "), "
                Case Is > Total_FID_RUCA1_MAX
                    BadInputs += "Total_FID_RUCA1 = " & Value & " (Maximum Value = " & Total_FID_RUCA1_MAX & "), "
                Case Else
                    _Total_FID_RUCA1 = Value
            End Select
        End Set
    End Property
    ''' <summary>
    ''' A rejected value leaves the field as it was, so the getter alone cannot show whether the
    ''' last set took effect. Only BadInputs records that.
    ''' </summary>
    Public Property Total_FID_RUCA2() As Single
        Get
            Return _Total_FID_RUCA2
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Total_FID_RUCA2_MIN
                    BadInputs += "Total_FID_RUCA2 = " & Value & " (Minimum Value = " & Total_FID_RUCA2_MIN & "), "
                Case Is > Total_FID_RUCA2_MAX
                    BadInputs += "Total_FID_RUCA2 = " & Value & " (Maximum Value = " & Total_FID_RUCA2_MAX & "), "
                Case Else
                    _Total_FID_RUCA2 = Value
            End Select
        End Set
    End Property
    Public Property Total_FID_RUCA3() As Single
        Get
            Return _Total_FID_RUCA3
        End Get
        Set(ByVal Value As Single)
            ' With bounds 0 and 1, a set of 0 is stored, while -0.1 is logged against the minimum
            ' and the field keeps its prior value.
            Select Case Value
                Case Is < Total_FID_RUCA3_MIN
                    BadInputs += "Total_FID_RUCA3 = " & Value & " (Minimum Value = " & Total_FID_RUCA3_MIN & "), "
                Case Is > Total_FID_RUCA3_MAX
                    BadInputs += "Total_FID_RUCA3 = " & Value & " (Maximum Value = " & Total_FID_RUCA3_MAX & "), "
                Case Else
                    _Total_FID_RUCA3 = Value
            End Select
        End Set
    End Property
    Public Property Total_FID_RUCA4() As Single
        Get
            Return _Total_FID_RUCA4
        End Get
        Set(ByVal Value As Single)
            ' As with the keyed setters, a NaN passes both comparisons and is stored.
            Select Case Value
                Case Is < Total_FID_RUCA4_MIN
                    BadInputs += "Total_FID_RUCA4 = " & Value & " (Minimum Value = " & Total_FID_RUCA4_MIN & "), "
                Case Is > Total_FID_RUCA4_MAX
                    BadInputs += "Total_FID_RUCA4 = " & Value & " (Maximum Value = " & Total_FID_RUCA4_MAX & "), "
                Case Else
                    _Total_FID_RUCA4 = Value
            End Select
        End Set
    End Property
    Public Property Total_FID_RUCB1() As Single
        Get
            Return _Total_FID_RUCB1
        End Get
        Set(ByVal Value As Single)
            ' Setting the same in-range value again overwrites the field with no message. Only
            ' out-of-range sets leave a trace.
            Select Case Value
                Case Is < Total_FID_RUCB1_MIN
                    BadInputs += "Total_FID_RUCB1 = " & Value & " (Minimum Value = " & Total_FID_RUCB1_MIN & "), "
                Case Is > Total_FID_RUCB1_MAX
                    BadInputs += "Total_FID_RUCB1 = " & Value & " (Maximum Value = " & Total_FID_RUCB1_MAX & "), "
                Case Else
                    _Total_FID_RUCB1 = Value
            End Select
        End Set
    End Property
    Public Property Total_FID_RUCB2() As Single
        Get
            Return _Total_FID_RUCB2
        End Get
        Set(ByVal Value As Single)
            ' The check uses only this total's own _MIN and _MAX, so a value valid for
            ' Total_FID_RUCB1 can still be rejected here.
            Select Case Value
                Case Is < Total_FID_RUCB2_MIN
                    BadInputs += "Total_FID_RUCB2 = " & Value & " (Minimum Value = " & Total_FID_RUCB2_MIN & "), "
                Case Is > Total_FID_RUCB2_MAX
                    BadInputs += "Total_FID_RUCB2 = " & Value & " (Maximum Value = " & Total_FID_RUCB2_MAX & "), "
                Case Else
                    _Total_FID_RUCB2 = Value
            End Select
        End Set
    End Property
    Public Property Total_FID_RUCB3() As Single
        Get
            Return _Total_FID_RUCB3
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Total_FID_RUCB3_MIN
                    BadInputs += "Total_FID_RUCB3 = " & Value & " (Minimum Value = " & Total_FID_RUCB3_MIN & "), "
                Case Is > Total_FID_RUCB3_MAX
                    BadInputs += "Total_FID_RUCB3 = " & Value & " (Maximum Value = " & Total_FID_RUCB3_MAX & "), "
                Case Else
                    _Total_FID_RUCB3 = Value
            End Select
        End Set
    End Property
    Public Property Total_FID_RUCC() As Single
        Get
            Return _Total_FID_RUCC
        End Get
        Set(ByVal Value As Single)
            ' The value is a Single before it is compared, so any rounding from a wider caller
            ' type happens before the bounds are tested.
            Select Case Value
                Case Is < Total_FID_RUCC_MIN
                    BadInputs += "Total_FID_RUCC = " & Value & " (Minimum Value = " & Total_FID_RUCC_MIN & "), "
                Case Is > Total_FID_RUCC_MAX
                    BadInputs += "Total_FID_RUCC = " & Value & " (Maximum Value = " & Total_FID_RUCC_MAX & "), "
                Case Else
                    _Total_FID_RUCC = Value
            End Select
        End Set
    End Property
    Public Property Total_FID_RUPA() As Single
        Get
            Return _Total_FID_RUPA
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Total_FID_RUPA_MIN
                    BadInputs += "Total_FID_RUPA = " & Value & " (Minimum Value = " & Total_FID_RUPA_MIN & "), "
                Case Is > Total_FID_RUPA_MAX
                    BadInputs += "Total_FID_RUPA = " & Value & " (Maximum Value = " & Total_FID_RUPA_MAX & "), "
                Case Else
                    ' An accepted value is stored as given, with no rounding or clamping toward
                    ' the bounds.
                    _Total_FID_RUPA = Value
            End Select
        End Set
    End Property
    Public Property Total_FID_RUPB1() As Single
        Get
            Return _Total_FID_RUPB1
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Total_FID_RUPB1_MIN
                    BadInputs += "Total_FID_RUPB1 = " & Value & " (Minimum Value = " & Total_FID_RUPB1_MIN & "), "
                Case Is > Total_FID_RUPB1_MAX
                    BadInputs += "Total_FID_RUPB1 = " & Value & " (Maximum Value = " & Total_FID_RUPB1_MAX & "), "
                Case Else
                    _Total_FID_RUPB1 = Value
            End Select
        End Set
    End Property
    Public Property Total_FID_RUPB2() As Single
        Get
            Return _Total_FID_RUPB2
        End Get
        Set(ByVal Value As Single)
            Select Case Value
                Case Is < Total_FID_RUPB2_MIN
                    BadInputs += "Total_FID_RUPB2 = " & Value & " (Minimum Value = " & Total_FID_RUPB2_MIN & "), "
                Case Is > Total_FID_RUPB2_MAX
                    BadInputs += "Total_FID_RUPB2 = " & Value & " (Maximum Value = " & Total_FID_RUPB2_MAX & "), "
                Case Else
                    ' Like the other totals, an accepted value stays in place until a later
                    ' in-range set replaces it. An out-of-range set never resets it.
                    _Total_FID_RUPB2 = Value
            End Select
        End Set
    End Property
End Class
