' Runs maintenance actions that are unlocked by an encrypted operation code. Process_Special_Op
' first has Special_Op_Process_Code decrypt the code and split it into a request code and an
' expiry month, day and year. That check compares the request code with the caller's and the
' expiry with the current time. Process_Special_Op then dispatches on the upper-cased operation
' name. Each action either resets settings, license data or both after confirmation, or flips a
' feature setting, and saves My.Settings. The returned string is a localized message for the user,
' "CANCEL", or a check result such as "INVALID" passed straight through.
Imports SprightlySoftAWS.SimpleEmailService
Imports SprightlySoftAWS.Email


Module mod_SpecialOperations
    ''' <summary>
    ''' OperationName is compared upper-cased, so any casing of a name picks the same case; an
    ''' unknown name returns "CANCEL" once the code check has passed.
    ''' </summary>
    Public Function Process_Special_Op(OperationName As String, OpRequestCode As String, Special_Op_Code As String) As String

        Dim Result As String = Special_Op_Process_Code(OpRequestCode, Special_Op_Code)
        ' RESET SETTINGS goes ahead whatever the check returns; any other operation stops here and
        ' hands back "INVALID" or "INVALID DATE" unchanged.
        If OperationName.ToUpper <> "RESET SETTINGS" AndAlso Result <> "OK" Then Return Result

        Select Case OperationName.ToUpper
            ' Both reset confirmations use DefaultButton2, so pressing Enter picks Cancel and only
            ' an explicit OK changes anything.
            Case "RESET ALL"
                '**  Reset Program Settings AND Delete License Info
                If MsgBox(RM.GetString("This action will reset all of your program settings and your license.") & "  " &
                          RM.GetString("Do you wish to continue?"), MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.DefaultButton2,
                          RM.GetString("Confirm Reset Settings & License")) = MsgBoxResult.Ok Then
                    Reset_dotPro_License()
                    My.Settings.Reset()
                    My.Settings.Save()
                    Return RM.GetString("Your program settings and license have been reset.")
                Else
                    Return "CANCEL"
                End If
            Case "RESET SETTINGS"
                '**  Reset Program Settings BUT NOT Delete License Info
                If MsgBox(RM.GetString("This action will reset all of your program settings.") & "  " &
                          RM.GetString("Do you wish to continue?"), MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.DefaultButton2,
                          RM.GetString("Confirm Reset Settings")) = MsgBoxResult.Ok Then
                    ' The three license identifiers are read before Reset returns every setting to
                    ' its default, then written back afterwards so the license survives the reset.
                    Dim _Machine_ID As String = My.Settings.Machine_ID
                    Dim _Expiration_Code As String = My.Settings.Expiration_ID
                    Dim _Last_Opened__Code As String = My.Settings.Last_Opened_ID
                    My.Settings.Reset()
                    My.Settings.Save()
                    My.Settings.Machine_ID = _Machine_ID
                    My.Settings.Expiration_ID = _Expiration_Code
                    My.Settings.Last_Opened_ID = _Last_Opened__Code
                    ' This second Save writes the restored identifiers; the first one saved only
                    ' the defaults.
                    My.Settings.Save()
                    Return RM.GetString("Your program settings have been reset.")
                Else
                    Return "CANCEL"
                End If
            Case "RESET LICENSE"
                '**  Delete License Info
                Delete_License_Info()
                With My.Settings
                    Dim License_Form As New frmLicense(.UserName, .UserAddress, .UserAddress2, .UserCity, .UserState, .UserZip, .UserCountry,
                                                       .UserEmail, .UserPhone, .CompanyName, .CompanyPhone, .Email_Host_Name, .Email_Port_Number,
                                                       .Email_User_Name, .Email_Pwd, .Email_From_Address, .Email_Enable_SSL, .Email_Use_Default_Credentials)
                    License_Form.CheckLicense(False, True)
                    License_Form.SetUp()
                    License_Form.ShowDialog()
                End With
                ' Returns "CANCEL" whatever happens in the license dialog.
                Return "CANCEL"
            Case "SFG"
                My.Settings.SFG_Access = True
                My.Settings.Save()
                Try
                    ' The empty Catch lets the saved setting stand when MainForm or its menu
                    ' button can't be reached.
                    MainForm.mnuBtnSettingsFileGenerator.Visible = True
                Catch ex As Exception
                End Try
                Return RM.GetString("The Settings File Generator for this copy of JALNENEX.Cattle.Professional has been opened.")
            Case "CUSTOM_REPORT_DESIGNER"
                '** Needed for Report Designer
                My.Settings.Reports_Zoom_2 = CInt(Math.Ceiling(Rnd() * 98)) + 1
                My.Settings.Save()
                Return RM.GetString("The Custom Report Designer for this copy of JALNENEX.Cattle.Professional has been opened.")
            Case "SHEEP/GOATS"
                '**  Toggle the Sheep/Goats enable/disable setting
                If Not My.Settings.Sheep_and_Goats_Available Then
                    My.Settings.Sheep_and_Goats_Available = True
                Else
                    My.Settings.Sheep_and_Goats_Available = False
                End If
                My.Settings.Save()
                ' The message is chosen from the new value, so it reports the state after the
                ' toggle.
                If My.Settings.Sheep_and_Goats_Available Then
                    Return RM.GetString("Sheep and Goat animal types are now available.")
                Else
                    Return RM.GetString("Sheep and Goat animal types are now unavailable.")
                End If
            Case Else
                Return "CANCEL"
        End Select
    End Function
    ''' <summary>
    ''' Expects the decrypted text as request code, month, day and year separated by hyphens; any
    ''' parts past the fourth are ignored.
    ''' </summary>
    Public Function Special_Op_Process_Code(OpRequestCode As String, Special_Op_Code As String) As String
        Dim Decrypted_Special_Op_Code As String = StringDecrypt(Special_Op_Code, "")
        Dim Op_Code_Parts As String() = Split(Decrypted_Special_Op_Code, "-")
        Dim Op_Request_Code As String
        Dim Op_Die_Day As Integer, Op_Die_Month As Integer, Op_Die_Year As Integer
        Dim Op_Code_Die_Date As DateTime
        ' Each part is read in its own Try, so a missing part (index out of range) or a
        ' non-numeric month, day or year returns "INVALID".
        Try
            Op_Request_Code = Op_Code_Parts(0)
        Catch ex As Exception
            Return "INVALID"
        End Try
        Try
            Op_Die_Month = CInt(Op_Code_Parts(1))
        Catch ex As Exception
            Return "INVALID"
        End Try
        Try
            Op_Die_Day = CInt(Op_Code_Parts(2))
        Catch ex As Exception
            Return "INVALID"
        End Try
        Try
            Op_Die_Year = CInt(Op_Code_Parts(3))
        Catch ex As Exception
            Return "INVALID"
        End Try
        Op_Code_Die_Date = New Date(Op_Die_Year, Op_Die_Month, Op_Die_Day)
        ' The request code must equal OpRequestCode exactly, case included, before the date is
        ' checked.
        If Op_Request_Code <> OpRequestCode Then
            Return "INVALID"
        ElseIf Now <= Op_Code_Die_Date Then
            Return "OK"
        Else
            Return "INVALID DATE"
        End If
    End Function
End Module
