' Keeps a list of feed passwords the user has entered and uses it to lock or unlock feeds.
' Passwords are loaded from a pipe-separated program setting into FeedPasswords, changed through
' the add, remove and primary-password routines, and written back with Edit_Setting. After a
' change to the list, Check_Passwords_For_All_Feeds walks every farm feed, recursing through
' composites, and sets Locked by comparing each feed's stored hash with the hash of each known
' password. The open settings and feeds screens are then rebuilt so they show the new state.
Imports JALNENEX.Cattle_Class_Library

Module mod_FeedPasswordsCode

    Public Sub SetPrimaryFeedPassword(ByVal Pwd As String)

        ' The primary password is saved even if it is already in the list; only a new one is
        ' appended, and only then are feeds rechecked and the feeds screen rebuilt.
        Edit_Setting("PrimaryFeedPassword", Pwd)

        Dim TmpL As New List(Of String)
        Dim Found As Boolean = False
        If FeedPasswords.Count > 0 Then
            For i As Integer = 0 To FeedPasswords.Count - 1
                If FeedPasswords(i) = Pwd Then Found = True
                TmpL.Add(FeedPasswords(i))
            Next i
        End If
        If Found = False Then
            TmpL.Add(Pwd)
            Edit_Setting("FeedPasswords", TmpL)
            Check_Passwords_For_All_Feeds()
            If Farm_Feeds_Screen IsNot Nothing Then Farm_Feeds_Screen.SetUp()
        End If

        If Program_Settings_Screen IsNot Nothing Then Program_Settings_Screen.SetUp_Feeds_Settings_Tabs()

    End Sub

    Public Sub Clear_Primary_Feed_Password()

        ' Clearing the primary leaves the password itself in FeedPasswords and does not recheck
        ' feeds, so no Locked value changes here.
        Edit_Setting("PrimaryFeedPassword", "")
        Edit_Setting("UsePrimaryPasswordByDefault", False)

        If Program_Settings_Screen IsNot Nothing Then Program_Settings_Screen.SetUp_Feeds_Settings_Tabs()

    End Sub

    Public Sub Add_Feed_Password(ByVal Pwd As String)

        ' A duplicate is not stored again, but the screens and lock states are refreshed either
        ' way.
        If FeedPasswords.Contains(Pwd) = False Then
            Dim TmpL As New List(Of String)
            If FeedPasswords.Count > 0 Then
                For i As Integer = 0 To FeedPasswords.Count - 1
                    TmpL.Add(FeedPasswords(i))
                Next i
            End If
            TmpL.Add(Pwd)

            Edit_Setting("FeedPasswords", TmpL)
        End If

        If Program_Settings_Screen IsNot Nothing Then Program_Settings_Screen.SetUp_Feeds_Settings_Tabs()
        Check_Passwords_For_All_Feeds()
        If Farm_Feeds_Screen IsNot Nothing Then Farm_Feeds_Screen.SetUp()

    End Sub

    Public Sub Remove_Feed_Password(ByVal Pwd As String)

        ' Every entry equal to Pwd is dropped, duplicates included; if none match, the list is
        ' written back unchanged.
        Dim TmpL As New List(Of String)
        If FeedPasswords.Count > 0 Then
            For i As Integer = 0 To FeedPasswords.Count - 1
                If FeedPasswords(i) <> Pwd Then TmpL.Add(FeedPasswords(i))
            Next i
        End If

        Edit_Setting("FeedPasswords", TmpL)

        If Program_Settings_Screen IsNot Nothing Then Program_Settings_Screen.SetUp_Feeds_Settings_Tabs()
        Check_Passwords_For_All_Feeds()
        If Farm_Feeds_Screen IsNot Nothing Then Farm_Feeds_Screen.SetUp()

    End Sub

    Public Sub Get_Feed_Passwords()

        ' Empty segments are skipped, so an empty setting gives an empty list and "a||b" gives two
        ' passwords.
        Dim delim() As Char = {"|"c}
        Dim sList() As String = My.Settings.FeedPasswords.Split(delim)
        FeedPasswords = New List(Of String)
        If sList.Length > 0 Then
            For i As Integer = 0 To sList.Length - 1
                If sList(i) <> "" Then FeedPasswords.Add(sList(i))
            Next i
        End If

    End Sub

    Public Function Feed_Password_Present(ByVal PwdHash As String) As Boolean

        ' A feed with no stored hash needs no password, so it counts as present.
        If PwdHash = "" Then
            Return True
        Else
            If FeedPasswords.Count > 0 Then
                For i As Integer = 0 To FeedPasswords.Count - 1
                    ' The list holds passwords as entered, so each one is hashed here and compared
                    ' with the feed's stored hash; the first match returns.
                    If GetFeedPasswordHash(FeedPasswords(i)) = PwdHash Then
                        Return True
                    End If
                Next i
            End If
        End If

        Return False

    End Function

    Public Sub Check_Passwords_For_All_Feeds()

        If Farm IsNot Nothing AndAlso Farm.Feeds IsNot Nothing AndAlso Farm.Feeds.Count > 0 Then
            For i As Integer = 0 To Farm.Feeds.Count - 1
                ' A plain feed is not changed in place: a new Fd built from the entry gets the
                ' lock state and is stored back at the same index.
                If Farm(i).IsComposite = False Then
                    If Farm(i).PWD <> "" Then
                        If Feed_Password_Present(Farm(i).PWD) = True Then
                            Dim TmpF As New Fd(Farm(i), "")
                            TmpF.Locked = False
                            Farm(i) = TmpF
                        Else
                            Dim TmpF As New Fd(Farm(i), "")
                            TmpF.Locked = True
                            Farm(i) = TmpF
                        End If
                    Else
                        Dim TmpF As New Fd(Farm(i), "")
                        TmpF.Locked = False
                        Farm(i) = TmpF
                    End If
                ElseIf Farm(i).IsComposite Then
                    ' Composites go to the recursive check, which sets the composite's own lock
                    ' and then each member's.
                    Check_Password_For_Feed(Farm.Feeds(i))
                End If
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Accepts a clsFeed or a clsComposite; any other object is left untouched.
    ''' </summary>
    Public Sub Check_Password_For_Feed(ByRef Feed As Object)

        If TypeOf Feed Is clsFeed Then
            If CType(Feed, clsFeed).Password <> "" Then
                If Feed_Password_Present(CType(Feed, clsFeed).Password) = True Then
                    CType(Feed, clsFeed).Locked = False
                Else
                    CType(Feed, clsFeed).Locked = True
                End If
            Else
                CType(Feed, clsFeed).Locked = False
            End If
        ElseIf TypeOf Feed Is clsComposite Then
            If CType(Feed, clsComposite).Password <> "" Then
                If Feed_Password_Present(CType(Feed, clsComposite).Password) = True Then
                    CType(Feed, clsComposite).Locked = False
                Else
                    CType(Feed, clsComposite).Locked = True
                End If
            Else
                CType(Feed, clsComposite).Locked = False
            End If
            ' Each member is judged on its own password, so a member can stay locked inside an
            ' unlocked composite, or the reverse.
            If CType(Feed, clsComposite).Feeds.Count > 0 Then
                For i As Integer = 0 To CType(Feed, clsComposite).Feeds.Count - 1
                    Check_Password_For_Feed(CType(Feed, clsComposite).Feeds(i))
                Next i
            End If
        End If

    End Sub

End Module
