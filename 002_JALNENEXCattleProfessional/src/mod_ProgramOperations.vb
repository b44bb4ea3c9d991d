' Manages farm files and program-wide settings for the main window. It sets user and company IDs;
' creates, loads and saves farm files; enables menus; and pushes setting changes out to open
' screens. The open farm is reached through the shared connection Sim_CN and the paths currentFarm
' and currentFarm_TempFile. With auto-save on, the connection points straight at a date-stamped
' file in the current-farms folder. With auto-save off, it points at a copy in the temp folder,
' which Save_Farm copies back over currentFarm. Create_Farm, Load_Farm and Save_Farm_As close
' child screens and release the connection before touching files. The three backup flags below
' carry backup-farm state between those calls.
Imports JALNENEX.Cattle_Class_Library
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports FarPoint.Win.Spread

Module mod_ProgramOperations
    ''' <summary>
    ''' Check-box command that Load_Farm passes into the ration-shot task dialog; it is declared
    ''' WithEvents so its events can be handled by name.
    ''' </summary>
    Friend WithEvents RationShotsWarning_CheckBox As DevComponents.DotNetBar.Command
    ''' <summary>
    ''' True while a backup farm is open. Create_Farm, Save_Farm_As and a Load_Farm that is not
    ''' opening a backup turn it off again and restore My.Settings.Auto_Save from
    ''' Previous_Auto_Save.
    ''' </summary>
    Public Backup_Opened As Boolean = False
    ''' <summary>
    ''' Holds the auto-save setting to put back when a backup is left, and is reset to False once
    ''' restored. While a backup is open, Create_Farm and Save_Farm_As treat a True value as if
    ''' auto-save were on.
    ''' </summary>
    Public Previous_Auto_Save As Boolean = False
    ''' <summary>
    ''' Set True only by the auto-save branch of Save_Farm_As. Create_Farm and Load_Farm skip their
    ''' warning that backup changes will be lost when it is True.
    ''' </summary>
    Public Backup_Saved As Boolean = False
    ''' <summary>
    ''' Asks for a new User-ID, checks it, and stores it both in My.Settings and in the shared
    ''' UserID. An empty msg is replaced by the standard localized prompt, so callers can pass their
    ''' own wording or none. Nothing happens when the entry is empty or equals the stored ID.
    ''' Rejected entries leave the stored ID as it was.
    ''' </summary>
    Public Sub SetUserID(Optional ByVal msg As String = "")
        If msg = "" Then msg = RM.GetString("Enter the User-ID for this copy of JALNENEX.Cattle.Professional") & ":"
        Dim Orig_UserID As String = My.Settings.UserID
        Dim Choice As String = InputBox(msg, RM.GetString("Set User-ID"))
        ' InputBox returns "" on Cancel, so cancelling and entering nothing both skip the whole
        ' block with no change and no message.
        If Choice <> "" AndAlso Choice <> Orig_UserID Then
            ' Called with True, checkAlphaNumeric must accept the entry, or it is refused with the
            ' naming rule shown in the message.
            If Not checkAlphaNumeric(Choice, True) Then
                msg = RM.GetString("The User-ID must start with a letter and consist of only letters and numbers.")
                MsgBox(msg, MsgBoxStyle.Information, RM.GetString("Invalid User-ID"))
                Exit Sub
            ElseIf Companies.Contains(Choice) Then
                ' A User-ID may not equal any entry in Companies, so user IDs and company IDs
                ' cannot be confused with each other.
                msg = "The User-ID you have selected: '" & Choice & "', conflicts with that of an existing Company-ID."
                msg &= vbCrLf & vbCrLf & "Please select another."
                MsgBox(msg, MsgBoxStyle.Information, RM.GetString("Invalid User-ID"))
                Exit Sub
            ElseIf Choice = "TESTUSERA" OrElse Choice = "TESTUSERB" OrElse Choice = "TESTUSERC" OrElse Choice = "TESTUSERD" OrElse
                    Choice = "TESTUSERE" OrElse Choice = "TESTUSERF" OrElse Choice = "TESTUSERG" OrElse Choice = "SHEEP_TESTING" Then
                ' Each of the eight reserved test IDs needs its own code, asked for here. A blank
                ' answer ends the sub silently, without the "incorrect" message.
                msg = "Please enter the code necessary to set you User-ID to '" & Choice & "':"
                Dim CompanyKey As String = ""
                Dim GoodCode As Boolean = False
                CompanyKey = InputBox(msg, "Code Required")
                If Trim(CompanyKey) = "" Then
                    Exit Sub
                ElseIf Choice = "TESTUSERA" Then
                    If CompanyKey = "REPLACE_WITH_CODE_A" Then
                        GoodCode = True
                    End If
                ElseIf Choice = "TESTUSERB" Then
                    If CompanyKey = "REPLACE_WITH_CODE_B" Then
                        GoodCode = True
                    End If
                ElseIf Choice = "TESTUSERC" Then
                    If CompanyKey = "REPLACE_WITH_CODE_C" Then
                        GoodCode = True
                    End If
                ElseIf Choice = "TESTUSERD" Then
                    If CompanyKey = "REPLACE_WITH_CODE_D" Then
                        GoodCode = True
                    End If
                ElseIf Choice = "TESTUSERE" Then
                    If CompanyKey = "REPLACE_WITH_CODE_E" Then
                        GoodCode = True
                    End If
                ElseIf Choice = "TESTUSERF" Then
                    If CompanyKey = "REPLACE_WITH_CODE_F" Then
                        GoodCode = True
                    End If
                ElseIf Choice = "TESTUSERG" Then
                    If CompanyKey = "REPLACE_WITH_CODE_G" Then
                        GoodCode = True
                    End If
                ElseIf Choice = "SHEEP_TESTING" Then
                    If CompanyKey = "REPLACE_WITH_CODE_H" Then
                        GoodCode = True
                    End If
                End If
                ' GoodCode stays False unless the code matches the one paired with the chosen ID,
                ' so a code belonging to another reserved ID is refused too.
                If Not GoodCode Then
                    msg = "The code you entered for this User-ID is incorrect.  Please try again."
                    MsgBox(msg, MsgBoxStyle.Critical, "Code Invalid")
                    Exit Sub
                End If
            End If
            ' With an ID already stored, the change is confirmed first and Cancel keeps the old
            ' ID. With none stored, the ID is set without asking. In both branches the setting is
            ' saved before the shared UserID is updated.
            If Orig_UserID <> "" Then
                msg = RM.GetString("This will change your User-ID from") & " '" & Orig_UserID & "' to '" & Choice & "'." & vbCrLf & vbCrLf
                msg &= RM.GetString("Do you wish to continue?")
                Dim Response As MsgBoxResult = MsgBox(msg, MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, RM.GetString("Confirm User-ID Change"))
                If Response = MsgBoxResult.Cancel Then Exit Sub
                My.Settings.UserID = Choice
                My.Settings.Save()
                UserID = Choice
                msg = RM.GetString("The User-ID has been changed to") & ": '" & Choice & "'."
                MsgBox(msg, MsgBoxStyle.Information, RM.GetString("User-ID Changed"))
            Else
                My.Settings.UserID = Choice
                My.Settings.Save()
                UserID = Choice
                msg = RM.GetString("The User-ID has been set to") & ": '" & Choice & "'."
                MsgBox(msg, MsgBoxStyle.Information, RM.GetString("User-ID Set"))
            End If
            ' Testing mode follows the stored setting only when Is_JALNENEX_User_ID accepts the
            ' ID. Any other ID forces it off.
            If Is_JALNENEX_User_ID() Then
                If My.Settings.JALNENEX_Testing_Mode Then
                    JALNENEX_TESTING_MODE = True
                Else
                    JALNENEX_TESTING_MODE = False
                End If
            Else
                JALNENEX_TESTING_MODE = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets or removes the primary company ID (Primary True) or the secondary one. The stored
    ''' encrypted key picks the mode. With no key, the user enters one, and it is decoded, confirmed
    ''' and stored. With a key present, the user must give a reset code that decodes to the current
    ''' ID plus "_RESET". Logos are refreshed at the end of either mode, but not when a step exits
    ''' early.
    ''' </summary>
    Public Sub SetRemoveCompanyID(ByVal Primary As Boolean)
        Dim msg As String = ""
        Dim FullID As String = ""
        Dim CompanyIDKey As String
        If Primary Then
            Dim temp As String = Get_CompanyID_From_Encrypted_CompanyID(My.Settings.CompanyID_Hash)
            ' FullID starts as the ID already held in memory for the chosen slot; the reset branch
            ' compares the reset code against it.
            FullID = CompanyID
            CompanyIDKey = My.Settings.CompanyID_Hash
        Else
            Dim temp As String = Get_CompanyID_From_Encrypted_CompanyID(My.Settings.SecondaryCompanyID_Hash)
            FullID = SecondaryCompanyID
            CompanyIDKey = My.Settings.SecondaryCompanyID_Hash
        End If
        ' An empty stored key means no ID is set for this slot, so this branch adds one; the Else
        ' branch removes an existing one.
        If CompanyIDKey = "" Then
            Dim CompanyKey As String = ""
            ' InputBox returns "" on Cancel, which ends the sub without a message.
            CompanyKey = InputBox(RM.GetString("Enter the Company-ID key you receieved from JALNENEX") & ":", RM.GetString("Enter New Company-ID"))
            If CompanyKey = "" Then Exit Sub
            ' The key is decoded before anything is stored. An empty result marks a key that does
            ' not decode, and nothing is saved.
            Dim Choice As String = Get_CompanyID_From_Encrypted_CompanyID(CompanyKey)
            If Choice = "" Then
                msg = RM.GetString("The Company-ID key you entered is invalid.") & "  " & RM.GetString("Please check your key and try again.")
                MsgBox(msg, MsgBoxStyle.Information, RM.GetString("Invalid Company-ID Key"))
                Exit Sub
            End If
            FullID = Choice
            ' Only the confirmation text changes. "CO1_ADMIN" is shown as "CO1 (Administrator)",
            ' while Choice, which goes into memory, keeps the "_ADMIN" suffix.
            If FullID.Contains("_ADMIN") Then
                FullID = FullID.Replace("_ADMIN", "")
                FullID &= " (Administrator)"
            End If
            If Primary Then
                msg = RM.GetString("This will set the Company-ID for this copy of JALNENEX.Cattle.Professional to")
            Else
                msg = RM.GetString("This will set the Secondary Company-ID for this copy of JALNENEX.Cattle.Professional to")
            End If
            msg &= ": '" & FullID & "'." & vbCrLf & vbCrLf
            msg &= RM.GetString("Do you wish to continue?")
            Dim Response As MsgBoxResult = MsgBox(msg, MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, RM.GetString("Confirm Company-ID Setting"))
            If Response = MsgBoxResult.Cancel Then Exit Sub
            If Primary Then
                ' The settings keep the encrypted key as entered; the decoded Choice is written
                ' only to the shared CompanyID or SecondaryCompanyID below.
                My.Settings.CompanyID_Hash = CompanyKey
            Else
                My.Settings.SecondaryCompanyID_Hash = CompanyKey
            End If
            ' The settings are saved before the in-memory ID changes, so a cancel earlier leaves
            ' both untouched.
            My.Settings.Save()
            If Primary Then
                CompanyID = Choice
            Else
                SecondaryCompanyID = Choice
            End If
            If Primary Then
                msg = RM.GetString("The Company-ID has been set to") & ": '" & Choice & "'."
                MsgBox(msg, MsgBoxStyle.Information, RM.GetString("Company-ID Set"))
            Else
                msg = RM.GetString("The Secondary Company-ID has been set to") & ": '" & Choice & "'."
                MsgBox(msg, MsgBoxStyle.Information, RM.GetString("Secondary Company-ID Set"))
            End If
        Else
            Dim ResetCode As String = ""
            ' The administrator marker is removed in either form it may take, so "CO1_ADMIN" and
            ' "CO1 (Administrator)" both become "CO1" before the comparison.
            If FullID.Contains("_ADMIN") Then
                FullID = FullID.Replace("_ADMIN", "")
            ElseIf FullID.Contains(" (Administrator)") Then
                FullID = FullID.Replace(" (Administrator)", "")
            End If
            If Primary Then
                ' The reset code is asked for under the slot being removed, but both slots use the
                ' same "_RESET" rule below.
                ResetCode = InputBox(RM.GetString("Enter the Company ID Reset Code") & ":", RM.GetString("Remove Company-ID Setting"))
            Else
                ResetCode = InputBox(RM.GetString("Enter the Secondary Company ID Reset Code") & ":", RM.GetString("Remove Secondary Company-ID Setting"))
            End If
            If ResetCode = "" Then Exit Sub
            Dim Decoded As String = Get_CompanyID_From_Encrypted_CompanyID(ResetCode)
            ' The code must decode to exactly the bare ID plus "_RESET". For the ID "CO1_ADMIN"
            ' that is "CO1_RESET". Any other result, including an empty decode, is refused.
            If Decoded <> FullID & "_RESET" Then
                msg = RM.GetString("The Reset Code you entered was not correct.") & "  " & RM.GetString("Please check the code and try again.")
                MsgBox(msg, MsgBoxStyle.Information, RM.GetString("Invalid Reset Code"))
                Exit Sub
            End If
            If Primary Then
                msg = RM.GetString("This action will reset the Company ID setting for this copy of JALNENEX.Cattle.Professional.")
            Else
                msg = RM.GetString("This action will reset the Secondary Company ID setting for this copy of JALNENEX.Cattle.Professional.")
            End If
            msg &= vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?")
            Dim Response As MsgBoxResult = MsgBox(msg, MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, RM.GetString("Confirm Reset of Company-ID Setting"))
            If Response = MsgBoxResult.Cancel Then Exit Sub
            ' Removing the primary ID also removes the secondary one, both in settings and in
            ' memory. Removing only the secondary leaves the primary as it was.
            If Primary Then
                My.Settings.CompanyID_Hash = ""
                My.Settings.SecondaryCompanyID_Hash = ""
            Else
                My.Settings.SecondaryCompanyID_Hash = ""
            End If
            My.Settings.Save()
            If Primary Then
                CompanyID = ""
                SecondaryCompanyID = ""
            Else
                SecondaryCompanyID = ""
            End If
            If Primary Then
                msg = RM.GetString("The Company-ID setting for this copy of JALNENEX.Cattle.Professional has been reset.")
                MsgBox(msg, MsgBoxStyle.Information, RM.GetString("Company-ID Reset"))
            Else
                msg = RM.GetString("The Secondary Company-ID setting for this copy of JALNENEX.Cattle.Professional has been reset.")
                MsgBox(msg, MsgBoxStyle.Information, RM.GetString("Secondary Company-ID Reset"))
            End If
        End If
        ' Reached only after a set or a reset completes; each cancel or refusal above exits before
        ' it.
        Set_Program_Logos()
    End Sub
    ''' <summary>
    ''' Same set-or-reset flow as SetRemoveCompanyID, for the access company ID kept in
    ''' My.Settings.AccessCompanyID_Hash and mod_Main.AccessCompanyID. Unlike that sub, it does not
    ''' refresh the logos. An empty key or reset code ends the call quietly instead of exiting.
    ''' </summary>
    Public Sub SetRemoveAccessCompanyID()
        Dim CompanyKey As String = ""
        Dim msg As String = ""
        ' This local CompanyID hides the module-level one of the same name, so the primary company
        ' ID is not touched here; the shared access ID is reached through mod_Main.
        Dim CompanyID As String = ""
        Dim temp As String = Get_CompanyID_From_Encrypted_CompanyID(My.Settings.AccessCompanyID_Hash)
        Dim FullID As String = mod_Main.AccessCompanyID
        If My.Settings.AccessCompanyID_Hash = "" Then
            CompanyKey = InputBox(RM.GetString("Enter the Company-ID key you receieved from JALNENEX") & ":", RM.GetString("Enter New Company-ID"))
            ' An empty key, from Cancel or no entry, skips the whole branch without a message.
            If CompanyKey <> "" Then
                CompanyID = Get_CompanyID_From_Encrypted_CompanyID(CompanyKey)
                If CompanyID = "" Then
                    msg = RM.GetString("The Company-ID key you entered is invalid.") & "  " & RM.GetString("Please check your key and try again.")
                    MsgBox(msg, MsgBoxStyle.Information, RM.GetString("Invalid Company-ID Key"))
                    Exit Sub
                End If
                FullID = CompanyID
                If FullID.Contains("_ADMIN") Then
                    FullID = FullID.Replace("_ADMIN", "")
                    FullID &= " (Administrator)"
                End If
                msg = RM.GetString("This will set the Access Company-ID for this copy of JALNENEX.Cattle.Professional to")
                msg &= ": '" & FullID & "'." & vbCrLf & vbCrLf
                msg &= RM.GetString("Do you wish to continue?")
                Dim Response As MsgBoxResult = MsgBox(msg, MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, RM.GetString("Confirm Access Company-ID Setting"))
                If Response = MsgBoxResult.Cancel Then Exit Sub
                ' As with the other IDs, the encrypted key goes into the settings and the decoded
                ' ID into mod_Main.AccessCompanyID, after the user confirms.
                My.Settings.AccessCompanyID_Hash = CompanyKey
                My.Settings.Save()
                mod_Main.AccessCompanyID = CompanyID
                msg = RM.GetString("The Access Company-ID has been set to") & ": '" & CompanyID & "'."
                MsgBox(msg, MsgBoxStyle.Information, RM.GetString("Access Company-ID Set"))
            End If
        Else
            Dim ResetCode As String = ""
            If FullID.Contains("_ADMIN") Then
                FullID = FullID.Replace("_ADMIN", "")
            ElseIf FullID.Contains(" (Administrator)") Then
                FullID = FullID.Replace(" (Administrator)", "")
            End If
            ResetCode = InputBox(RM.GetString("Enter the Company ID Reset Code") & ":", RM.GetString("Remove Access Company-ID Setting"))
            If ResetCode <> "" Then
                Dim Decoded As String = Get_CompanyID_From_Encrypted_CompanyID(ResetCode)
                ' As in SetRemoveCompanyID, the code must decode to the bare ID (administrator
                ' marker removed) plus "_RESET".
                If Decoded <> FullID & "_RESET" Then
                    msg = RM.GetString("The Reset Code you entered was not correct.") & "  " & RM.GetString("Please check the code and try again.")
                    MsgBox(msg, MsgBoxStyle.Information, RM.GetString("Invalid Reset Code"))
                    Exit Sub
                End If
                msg = RM.GetString("This action will reset the Access Company ID setting for this copy of JALNENEX.Cattle.Professional.")
                msg &= vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?")
                Dim Response As MsgBoxResult = MsgBox(msg, MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, RM.GetString("Confirm Reset of Access Company-ID Setting"))
                If Response = MsgBoxResult.Cancel Then Exit Sub
                ' A reset clears both the stored access key and the in-memory access ID; the
                ' primary and secondary IDs stay as they are.
                My.Settings.AccessCompanyID_Hash = ""
                My.Settings.Save()
                mod_Main.AccessCompanyID = ""
                msg = RM.GetString("The Access Company-ID setting for this copy of JALNENEX.Cattle.Professional has been reset.")
                MsgBox(msg, MsgBoxStyle.Information, RM.GetString("Access Company-ID Reset"))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Creates a new, empty farm file and makes it the open farm. With auto-save on, or with a
    ''' backup open whose earlier auto-save was on, the name comes from an input box and must be
    ''' unused in both the current-farms folder and the backups folder. That file is created
    ''' date-stamped and opened directly. Otherwise a save dialog picks the location, the database
    ''' is built in the temp folder, and currentFarm names the chosen path that Save_Farm writes
    ''' later. Both paths end by showing the opening and farm screens.
    ''' </summary>
    Public Sub Create_Farm()
        Dim NewFarmName As String
        Dim FarmFilePath As String = ""
        Dim response As MsgBoxResult
        Dim GoodName As Boolean = True
        'Close any open screens
        Dim MDI_Children() As System.Windows.Forms.Form = MainForm.MdiChildren
        ' Screens are closed before anything else so none keeps working on the old farm; a screen
        ' that throws while closing is skipped.
        For Each ChildForm As System.Windows.Forms.Form In MDI_Children
            Try
                ChildForm.Close()
            Catch ex As Exception
            End Try
        Next
        'Check if there is a currently opened backup farm which has already been saved
        '----------------------------------------------------------
        If Backup_Opened AndAlso Not Backup_Saved Then
            ' MsgBoxStyle.AbortRetryIgnore is 2 and OkCancel is 1, so together they give 3, the
            ' YesNoCancel style. Yes runs Save_Farm_As first, No goes on without saving, and
            ' Cancel stops. The prompt is skipped once Backup_Saved is True.
            response = MsgBox(RM.GetString("Any changes made while working with this backup farm will be lost if you continue.") & vbCrLf & vbCrLf & _
                              RM.GetString("Would you like to do a 'Save As' first?"), MsgBoxStyle.Question + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.OkCancel, RM.GetString("Save Changes in Backup?"))
            If response = MsgBoxResult.Cancel Then
                Exit Sub
            ElseIf response = MsgBoxResult.Yes Then
                Save_Farm_As()
            End If
        End If
        'Check if the auto-save is on
        '--------------------------------------------------
        If My.Settings.Auto_Save Or (Backup_Opened And Previous_Auto_Save) Then
            ' This branch runs when auto-save is on, or when a backup is open and auto-save was on
            ' before it. Or and And evaluate both sides, which here only read flags.
            Dim New_Name_OK As Boolean
            ' Repeats until the cleaned name is free. GetGoodFarmName returns "" on cancel, which
            ' ends the sub before anything is created or closed.
            Do
                New_Name_OK = True
                'Ask the user for a name for the new farm
                NewFarmName = GetGoodFarmName()
                If NewFarmName = "" Then Exit Sub
                MainForm.Refresh()
                ' Names are compared without folder, extension or date stamp, so "Herd" clashes
                ' with an existing "Herd_yyyyMMdd_HHmmss.jalnenex_cattle_pro".
                Dim CurCleanFarmName As String = GetCleanFarmName(NewFarmName)
                'Check for a non-unique name
                '----------------------------------------------------------
                'Check the Orig_Farms folder
                Dim folders() As String = System.IO.Directory.GetFiles(Current_Farms_Folder_Path)
                ' Every file in the current-farms folder is checked, whatever its extension, by
                ' its cleaned and trimmed name.
                For Each Folder As String In folders
                    If Trim(GetCleanFarmName(Folder)) = Trim(CurCleanFarmName) Then
                        New_Name_OK = False
                        Exit For
                    End If
                Next
                'Check the Backups folder
                Dim folders2() As String = System.IO.Directory.GetDirectories(Backup_Farms_Folder_Path)
                ' Backups sit in one folder per farm name, so a backup folder with the same name
                ' also makes the name taken. This second check is skipped once a clash is found.
                If New_Name_OK Then
                    For Each Folder As String In folders2
                        If GetFolderName(Folder) = CurCleanFarmName Then
                            New_Name_OK = False
                            Exit For
                        End If
                    Next
                End If
                If Not New_Name_OK Then
                    ' The message shows the cleaned name, and the loop then asks again.
                    MsgBox("'" & CurCleanFarmName & "' " & RM.GetString("is already in use.") & vbCrLf & RM.GetString("Please select another name."), _
                           MsgBoxStyle.Information, RM.GetString("Farm Name In Use"))
                End If
            Loop Until New_Name_OK
            ' The stored name is the cleaned form, the same form the uniqueness checks used.
            NewFarmName = GetCleanFarmName(NewFarmName)
            'Create the Orig_Farms folder, if necessary
            System.IO.Directory.CreateDirectory(Current_Farms_Folder_Path)
            'Determine and open the farm file
            Dim DateTimeStamp As String = AddTimeDateStampToFarmName(NewFarmName, True)
            ' For "Herd", the new file is "Herd_yyyyMMdd_HHmmss.jalnenex_cattle_pro" in the
            ' current-farms folder, stamped with the current time. No temp copy is used on this
            ' path.
            Dim OrigFarmFilePath As String = Current_Farms_Folder_Path & "\" & DateTimeStamp
            'THe following lines are to save that last backup if one is opened
            '--------------------------------------------------------
            If Backup_Opened Then
                ' Leaving a backup: auto-save returns to its value from before the backup was
                ' opened. The Save button is hidden when auto-save is on, because Save_Farm does
                ' nothing in that mode, and Save As then starts a new toolbar group.
                Backup_Opened = False
                My.Settings.Auto_Save = Previous_Auto_Save
                My.Settings.Save()
                Previous_Auto_Save = False
                'Update the Toolbar for the Autosave feature
                If My.Settings.Auto_Save Then
                    MainForm.mnuBtnSave.Visible = False
                    MainForm.mnuBtnSaveAs.BeginGroup = True
                Else
                    MainForm.mnuBtnSave.Visible = True
                    MainForm.mnuBtnSaveAs.BeginGroup = False
                End If
            End If

            ' Any failure while building the file is rethrown as an ApplicationException carrying
            ' ErrMsg's text, so the caller sees which step failed.
            Try
                'Create the new database file
                Create_Farm_DB(OrigFarmFilePath, False)
            Catch ex As Exception
                Throw New System.ApplicationException(ErrMsg(ex, "Error creating the Farm DB."))
            End Try
            'Set up the connection to the new database file.
            If OrigFarmFilePath <> "" Then
                ' The old connection is closed and finalizers are forced to run so nothing keeps a
                ' handle on the old file. A connection that is missing or already closed is
                ' ignored.
                Try
                    Sim_CN.Close()
                    GC.Collect()
                    GC.WaitForPendingFinalizers()
                Catch ex As Exception
                End Try
                Try
                    ' The new connection uses the shared provider and the farm password on the new
                    ' file; it is opened below only if it is still closed.
                    Sim_CN = New OleDb.OleDbConnection(DB_Provider & "Data Source=" & OrigFarmFilePath & ";Jet OLEDB:Database Password=" & FarmFilePwd)
                Catch ex As Exception
                    Throw New System.ApplicationException(ErrMsg(ex, "Error trying to set up the connection to the new database file."))
                End Try
                'Set the current farm object file
                currentFarm = OrigFarmFilePath
            End If
            ' FarmDB_Add_Farm writes through Sim_CN, so the connection must be open on the new
            ' file before the farm object is added.
            If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()
            'Create a new farm object
            Try
                ' The new farm object takes the cleaned name, then is written into the new
                ' database.
                Farm = New clsFarm(NewFarmName, New Date(1900, 1, 1))
            Catch ex As Exception
                Throw New System.ApplicationException(ErrMsg(ex, "Error creating Farm object."))
            End Try
            'Add the Farm object to the database
            Try
                FarmDB_Add_Farm(Farm)
            Catch ex As Exception
                Throw New System.ApplicationException(ErrMsg(ex, "Error adding Farm data to the DB."))
            End Try
        Else
            ' Manual-save branch. If a farm is open and the exit reminder is on, the user may save
            ' it first. The reminder is skipped for a backup whose earlier auto-save was on.
            If currentFarm <> "" Then
                If My.Settings.Save_Reminder_On_Program_Exit AndAlso ((Not Backup_Opened) Or (Backup_Opened And Not Previous_Auto_Save)) Then
                    'ask the user if he would like to save this farm before going to another one.
                    '-----------------------------------------------------------------------
                    response = MsgBox(RM.GetString("Would you like to save this farm before creating another?"), _
                            MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question + MsgBoxStyle.OkCancel, _
                            RM.GetString("Save Current Farm Before Creating New One?"))
                    ' Same YesNoCancel style (2 + 1) as above: Yes saves the open farm, No goes
                    ' on, and Cancel stops before anything changes.
                    If response = MsgBoxResult.Yes Then
                        Save_Farm()
                    ElseIf response = MsgBoxResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If
            'Check if either the last_farm setting or the default folder setting is set up.
            '---------------------------------------------------------------------
            If My.Settings.Last_Farm_File_Path = "" Then
                ' With no remembered folder, the dialog opens in the current-farms folder, and
                ' that choice is saved for next time.
                My.Settings.Last_Farm_File_Path = Current_Farms_Folder_Path
                My.Settings.Save()
            End If
            ' The main window's shared save dialog is reconfigured here, so every setting it needs
            ' is set again on each use.
            Dim CreateFarmFileDialog As SaveFileDialog = MainForm.SaveFileDialog
            With CreateFarmFileDialog
                .Title = RM.GetString("Create Farm")
                .InitialDirectory = My.Settings.Last_Farm_File_Path
                .FileName = ""
                .AddExtension = True
                .DefaultExt = ".jalnenex_cattle_pro"
                .Filter = RM.GetString("JALNENEX.Cattle.Pro Files") & "|*.jalnenex_cattle_pro"
                GoodName = False
                ' The dialog reopens until the name has no invalid file-name characters and passes
                ' IsNameValid. Cancel ends the sub with nothing created.
                While Not GoodName
                    If .ShowDialog <> DialogResult.OK Then
                        Exit Sub
                    End If
                    NewFarmName = System.IO.Path.GetFileNameWithoutExtension(.FileName)
                    FarmFilePath = System.IO.Path.GetDirectoryName(.FileName)
                    ' Either test failing makes the name bad; the rules message is then shown and
                    ' the dialog reopens.
                    If NewFarmName.IndexOfAny(System.IO.Path.GetInvalidFileNameChars) > -1 Or Not IsNameValid(NewFarmName, True) Then
                        GoodName = False
                    Else
                        GoodName = True
                    End If
                    If Not GoodName Then MsgBox(RM.GetString("Farm_Name_Reqs_Msg"), MsgBoxStyle.Information, RM.GetString("Invalid Farm Name"))
                End While
            End With
            If NewFarmName = "" Then
                Exit Sub
            End If
            'Check if there is a currently opened backup farm which has already been saved
            '----------------------------------------------------------
            If Backup_Opened Then
                Backup_Opened = False
                My.Settings.Auto_Save = Previous_Auto_Save
                My.Settings.Save()
                Previous_Auto_Save = False
                'Update the Toolbar for the Autosave feature
                If My.Settings.Auto_Save Then
                    MainForm.mnuBtnSave.Visible = False
                    MainForm.mnuBtnSaveAs.BeginGroup = True
                Else
                    MainForm.mnuBtnSave.Visible = True
                    MainForm.mnuBtnSaveAs.BeginGroup = False
                End If
            End If
            'Create any necessary folders.
            '----------------------------------------------------------
            Dim TempFarmFilesFolderPath As String = Temp_Farm_Files_Folder_Path
            System.IO.Directory.CreateDirectory(TempFarmFilesFolderPath)
            ' The chosen path and the temp path share the file name: "Herd" gives
            ' "Herd.jalnenex_cattle_pro" in the chosen folder and in the temp folder.
            Dim newFarmFilePath As String = FarmFilePath & "\" & NewFarmName & ".jalnenex_cattle_pro"
            Dim TempFarmFilePath As String = TempFarmFilesFolderPath & "\" & NewFarmName & ".jalnenex_cattle_pro"
            'Close any open screens
            For Each ChildForm As System.Windows.Forms.Form In MainForm.MdiChildren
                Try
                    ChildForm.Close()
                Catch ex As Exception
                End Try
            Next
            'Make sure that the existing db connection is closed because, otherwise, a copy of the db file doesn't happen.
            Try
                Sim_CN.Close()
                GC.Collect()
                GC.WaitForPendingFinalizers()
            Catch ex As Exception
            End Try
            'Set the current farm file path to the selected farm's file path
            currentFarm_TempFile = TempFarmFilePath
            ' currentFarm names the user's file, which does not exist yet. All work goes to
            ' currentFarm_TempFile until Save_Farm copies it over.
            currentFarm = newFarmFilePath
            Try
                ' The database is built in the temp folder under the new name; failures are
                ' rethrown with context as on the auto-save path.
                Create_Farm_DB(currentFarm_TempFile, False)
            Catch ex As Exception
                Throw New System.ApplicationException(ErrMsg(ex, "Error creating the Farm DB."))
            End Try
            Try
                Farm = New clsFarm(NewFarmName, New Date(1900, 1, 1))
            Catch ex As Exception
                Throw New System.ApplicationException(ErrMsg(ex, "Error creating Farm object."))
            End Try
            ' The connection is closed again, ignoring errors, before it is replaced by one on the
            ' temp file.
            Try
                Sim_CN.Close()
                GC.Collect()
                GC.WaitForPendingFinalizers()
            Catch ex As Exception
            End Try
            'Set up the connection to the new database file.
            Try
                Sim_CN = New OleDb.OleDbConnection(DB_Provider & "Data Source=" & currentFarm_TempFile & ";Jet OLEDB:Database Password=" & FarmFilePwd)
            Catch ex As Exception
                Throw New System.ApplicationException(ErrMsg(ex, "Error trying to set up the connection to the new database file."))
            End Try
            'Add the Farm object to the database
            Try
                ' The farm object is written through the new connection before ConnectTo_Farm_DB
                ' sets the farm up from that file.
                FarmDB_Add_Farm(Farm)
            Catch ex As Exception
                Throw New System.ApplicationException(ErrMsg(ex, "Error adding Farm data to the DB."))
            End Try
            'Connect to the new database file for this farm.
            Try
                ' If connecting fails, the user is told, the full error text is written to
                ' ErrorLog.txt beside the program (replacing any earlier log), and the program
                ' returns to having no farm.
                ConnectTo_Farm_DB(currentFarm_TempFile, False)
            Catch ex As Exception
                MsgBox(RM.GetString("Error") & ":  " & ex.Message & vbCrLf & vbCrLf & RM.GetString("Load Canceled.  Please contact technical support."), MsgBoxStyle.Critical, RM.GetString("Error Loading Farm File"))
                'Handle the error
                Dim ErrorText As String = ex.ToString
                ' The log path is fixed, so each logged failure overwrites the last one; a log
                ' that cannot be written is skipped.
                Dim ErrorLogFilePath As String = My.Application.Info.DirectoryPath & "\ErrorLog.txt"
                Try
                    System.IO.File.WriteAllText(ErrorLogFilePath, ErrorText)
                Catch ex2 As Exception
                End Try
                Farm = Nothing
                currentFarm = ""
                Sim_CN = Nothing
                ResetMenusToNoFarm()
                Exit Sub
            End Try
        End If
        ' Both creation paths end here. CattleOpts and FCT_FeedIDs are emptied so nothing from the
        ' previous farm carries over.
        Show_Default_Opening_Screen()
        CattleOpts = New ArrayList
        Dim WinTitle As String
        ' The Academic Version shows an extra label in the title, e.g.
        ' "JALNENEX.Cattle.Professional - Academic Version (Herd1)".
        If VersionType = "Academic Version" Then
            WinTitle = "JALNENEX.Cattle.Professional" & " - " & RM.GetString("Academic Version") & " (" & NewFarmName & ")"
        Else
            WinTitle = "JALNENEX.Cattle.Professional" & " (" & NewFarmName & ")"
        End If

        MainForm.Text = WinTitle
        MainForm.Refresh()

        CattleOpts = New ArrayList
        SetMenusToFarm()
        FCT_FeedIDs = New List(Of String)
        Show_Farm_Screen()
    End Sub
    ''' <summary>
    ''' Opens a farm file as the current farm. FarmToLoad skips the open dialog. OpeningBackup
    ''' starts the dialog in the backups folder and keeps the backup state. Importing_CNCPS_File
    ''' reaches ConnectTo_Farm_DB on the manual-save path only. With auto-save on, the chosen file
    ''' is archived to the backups folder and replaced by a new stamped working file in the
    ''' current-farms folder. With auto-save off, it is copied to the temp folder and that copy is
    ''' opened.
    ''' </summary>
    Public Sub Load_Farm(Optional ByVal FarmToLoad As String = "", Optional ByVal Importing_CNCPS_File As Boolean = False, Optional ByVal OpeningBackup As Boolean = False)
        Dim OrigFarmName As String = ""
        Dim response As MsgBoxResult
        Dim DateTimeStamp As String = ""
        Dim CreatedBackupFolder As String = ""
        Dim File_Copy_Exists As Boolean = False
        Dim EmptyString As String = ""
        'Check if there is a currently opened backup farm which has already been saved
        '----------------------------------------------------------
        If Not IsNothing(Farm) AndAlso Backup_Opened AndAlso Not Backup_Saved Then
            ' EmptyString is reused as the message text throughout. This prompt appears only when
            ' a farm object exists; its buttons are Yes, No and Cancel (2 + 1 = YesNoCancel).
            EmptyString = RM.GetString("Any changes made while working with this backup farm will be lost if you continue.") & vbCrLf & vbCrLf & _
                              RM.GetString("Would you like to do a 'Save As' first?")
            response = MsgBox(EmptyString, MsgBoxStyle.Question + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.OkCancel, RM.GetString("Save Changes in Backup?"))
            If response = MsgBoxResult.Cancel Then
                Exit Sub
            ElseIf response = MsgBoxResult.Yes Then
                Save_Farm_As()
            End If
        End If
        Dim Initial_Farm_Directory As String
        ' An open backup is left before a file is chosen, unless a backup is what is being opened.
        If Not OpeningBackup Then
            Initial_Farm_Directory = Current_Farms_Folder_Path
            If Backup_Opened Then
                Backup_Opened = False
                My.Settings.Auto_Save = Previous_Auto_Save
                My.Settings.Save()
                Previous_Auto_Save = False
                'Update the Toolbar for the Autosave feature
                If My.Settings.Auto_Save Then
                    MainForm.mnuBtnSave.Visible = False
                    MainForm.mnuBtnSaveAs.BeginGroup = True
                Else
                    MainForm.mnuBtnSave.Visible = True
                    MainForm.mnuBtnSaveAs.BeginGroup = False
                End If
            End If
        Else
            Initial_Farm_Directory = Backup_Farms_Folder_Path
        End If
        'Check if there are any open recipe screens with ration shots 
        '----------------------------------------------------------
        Dim MDI_Children() As System.Windows.Forms.Form = MainForm.MdiChildren
        ' Each open recipe screen with more than one ration shot warns, when the warning setting
        ' is on, that they will be cleared. Cancel on any of them stops the load; OK moves on to
        ' the next screen.
        For Each ChildForm As System.Windows.Forms.Form In MDI_Children
            If TypeOf (ChildForm) Is frmRecipes Then
                Dim RScreen As frmRecipes = DirectCast(ChildForm, frmRecipes)
                If Not RScreen.RationShots Is Nothing AndAlso RScreen.RationShots.Count > 1 AndAlso My.Settings.Cattle_Screen_Ration_Shots_Warning Then
                    Dim msg As String = RM.GetString("Ration Shots Loss Warning")
                    Dim dialogIcon As eTaskDialogIcon = CType(14, eTaskDialogIcon)
                    Dim text As String = ""
                    Dim instruction As String
                    Dim buttons As eTaskDialogButton = eTaskDialogButton.Ok + eTaskDialogButton.Cancel
                    Dim bgColor As eTaskDialogBackgroundColor = eTaskDialogBackgroundColor.Default
                    Dim customSymbol As String = ""
                    instruction = RM.GetString("Loading a new farm will clear your Ration Shots.") & vbCrLf &
                        RM.GetString("Do you wish to continue?") & vbCrLf & vbCrLf & vbCrLf
                    ' The dialog's check box is the module's RationShotsWarning_CheckBox command.
                    Dim SelectedOption As eTaskDialogResult = TaskDialog.Show(CreateTaskDialogInfo(msg, dialogIcon, text, instruction, buttons, bgColor, RationShotsWarning_CheckBox, customSymbol))
                    If SelectedOption = eTaskDialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
                RScreen = Nothing
            End If
        Next
        'Check if the auto-save is on
        '--------------------------------------------------
        If My.Settings.Auto_Save Then
            ' The previous path is kept so that each cancel below can put currentFarm back as it
            ' was.
            Dim OrigFarmFilePath As String = currentFarm
            ' The folder is created only when the dialog starts there, that is, when not opening a
            ' backup.
            If Initial_Farm_Directory = Current_Farms_Folder_Path Then System.IO.Directory.CreateDirectory(Current_Farms_Folder_Path)
            'Open the database (farm file)
            '------------------------------------------------
            currentFarm = ""
            ' currentFarm was cleared just above, so an empty choice is caught by the test below.
            If FarmToLoad = "" Then
                'Allows the user to choose which farm to open
                Dim FarmFileDialog As OpenFileDialog = MainForm.OpenFileDialog
                If Not OpeningBackup Then
                    FarmFileDialog.Title = RM.GetString("Open Farm")
                Else
                    FarmFileDialog.Title = RM.GetString("Open Backup Farm")
                End If
                FarmFileDialog.InitialDirectory = Initial_Farm_Directory
                FarmFileDialog.Filter = RM.GetString("JALNENEX.Cattle.Pro Files") & "|*.jalnenex_cattle_pro"
                FarmFileDialog.FileName = ""
                ' Cancel restores the old path. Nothing has been closed yet, so the open farm
                ' stays usable.
                If FarmFileDialog.ShowDialog = DialogResult.Cancel Then
                    currentFarm = OrigFarmFilePath
                    Exit Sub
                Else
                    currentFarm = FarmFileDialog.FileName
                End If
            Else
                'Opens 'FarmToLoad' farm file
                currentFarm = FarmToLoad
            End If
            ' An empty choice, or the path of the file already open, restores the old path and
            ' stops before the connection is closed.
            If currentFarm = "" Then
                currentFarm = OrigFarmFilePath
                Exit Sub
            ElseIf currentFarm = OrigFarmFilePath Then
                OrigFarmName = GetCleanFarmName(currentFarm)
                EmptyString = "'" & OrigFarmName & "' " & RM.GetString("is already open.") & "  " & _
                    RM.GetString("Please select another farm file and try again.")
                MsgBox(EmptyString, MsgBoxStyle.Information, RM.GetString("Farm Already Open"))
                currentFarm = OrigFarmFilePath
                Exit Sub
            End If
            ' The connection is released before the chosen file is compacted and copied, so the
            ' file is not held open.
            Try
                Sim_CN.Close()
                GC.Collect()
                GC.WaitForPendingFinalizers()
            Catch ex As Exception
            End Try
            '************if file is in the backup folder, copy it to the orig_farms folder and rename to current_farmfilepath
            'only if current_farmfilepath doesn't already exist.
            CompactAccessDB(currentFarm)
            ' The cleaned name, without stamp, names both the farm's backup folder and its new
            ' working file.
            OrigFarmName = GetCleanFarmName(currentFarm)
            'Create the destination folder and file paths.
            Dim DestFolder As String = Backup_Farms_Folder_Path & "\" & OrigFarmName
            ' Choosing "Herd_<old stamp>.jalnenex_cattle_pro" gives a backup copy under that same
            ' file name in "<backups>\Herd", and a new working file "<current farms>\Herd_<new
            ' stamp>.jalnenex_cattle_pro".
            Dim DestFilePath As String = Current_Farms_Folder_Path & "\" & AddTimeDateStampToFarmName(OrigFarmName, True)
            Dim FileCopy_FilePath As String = GetCleanFarmName_w_DateTime(currentFarm)
            Dim FileCopy_DestFilePath As String = DestFolder & "\" & FileCopy_FilePath
            System.IO.Directory.CreateDirectory(DestFolder)
            ' When the chosen file already is that backup copy, as when a backup is opened from
            ' its own folder, no copy is made. File_Copy_Exists then keeps the file from being
            ' deleted below.
            If currentFarm <> FileCopy_DestFilePath Then
                System.IO.File.Copy(currentFarm, FileCopy_DestFilePath, True)
            Else
                File_Copy_Exists = True
            End If
            ' The working copy is made second, so a failure here cancels the load with the backup
            ' copy already in place.
            If currentFarm <> DestFilePath Then
                Try
                    System.IO.File.Copy(currentFarm, DestFilePath, True)
                Catch ex As Exception
                    ' The chosen file is kept in its place and the load ends.
                    MsgBox(RM.GetString("Error") & ":  " & ex.Message & vbCrLf & vbCrLf & RM.GetString("Load Canceled.  Please contact technical support."), MsgBoxStyle.Critical, RM.GetString("Error Loading Farm File"))
                    currentFarm = OrigFarmFilePath
                    Exit Sub
                End Try
            End If
            'Check that the current_farmfilepath has been copied successfully to the orig_farms folder
            'If successful, then delete the current_farmfilepath and copy the new file to replace it
            If Not File_Copy_Exists Then
                ' The source is deleted only after both copies were made, and never when it
                ' is the same path as the new working file.
                If currentFarm <> DestFilePath Then
                    Try
                        System.IO.File.Delete(currentFarm)
                    Catch ex As Exception
                    End Try
                End If
                ' Compacting the new working file is skipped along with the delete when a backup
                ' was opened from its own folder, and its errors are ignored.
                Try
                    CompactAccessDB(DestFilePath)
                Catch ex As Exception
                End Try
            End If
            ' From here the stamped working file is the open farm. The connection below points
            ' straight at it, so edits land in it without a temp copy.
            currentFarm = DestFilePath
            curFarmName = OrigFarmName
            'Close any open screens
            '----------------------------------------------------
            Loading_Farm = True
            ' Loading_Farm is True only while the child screens close.
            MDI_Children = MainForm.MdiChildren
            For Each ChildForm As System.Windows.Forms.Form In MDI_Children
                Try
                    ChildForm.Close()
                Catch ex As Exception
                End Try
            Next
            Loading_Farm = False
            ' The timing log is keyed by the cleaned farm name.
            Start_Farm_Timing_Log(GetCleanFarmName(currentFarm))
            'Set up the connection to the new database file.
            Try
                ConnectTo_Farm_DB(currentFarm, False)
            Catch ex As Exception
                'an error occurred connecting to the database.
                EmptyString = RM.GetString("Error") & ":  " & ex.Message & vbCrLf & vbCrLf & RM.GetString("Load Canceled.  Please contact technical support.")
                MsgBox(EmptyString, MsgBoxStyle.Critical, RM.GetString("Error Loading Farm File"))
                'Handle the error
                Dim ErrorText As String = ex.ToString
                ' The error log is overwritten with this exception's full text; a log that cannot
                ' be written is skipped.
                Dim ErrorLogFilePath As String = My.Application.Info.DirectoryPath & "\ErrorLog.txt"
                Try
                    System.IO.File.WriteAllText(ErrorLogFilePath, ErrorText)
                Catch ex2 As Exception
                End Try
                Farm = Nothing
                currentFarm = ""
                Sim_CN = Nothing
                ResetMenusToNoFarm()
                Exit Sub
            End Try
            'Check for farm access/availability
            '--------------------------------------------------------
            Dim Has_Access As Boolean = True
            While Not Has_Access
                Has_Access = Farm_Accessible()
                If Not Has_Access Then
                    EmptyString = RM.GetString("This is a company-specific farm which you do not currently have access to.") & vbCrLf & vbCrLf & _
                        RM.GetString("If you have an access code, please enter/paste it below:")
                    Dim Access_Code As String = Trim(InputBox(EmptyString, "Enter Farm Access Code"))
                    If Access_Code = "" Then
                        Reset_To_No_Farm()
                        Exit Sub
                    Else
                        Dim Purchase_Date As Date
                        Dim Expiration_Date As Date
                        Dim Access_UserID As String
                        Dim Access_ComputerName As String
                        Dim Access_Expiration_Date As Date
                        Decrypt_Farm_Access_Code(Access_Code, Purchase_Date, Expiration_Date, Access_UserID, Access_ComputerName, Access_Expiration_Date)
                        If Access_Expiration_Date = #1/1/1000# Then
                            'Code not correct
                            EmptyString = RM.GetString("This access code is invalid.") & vbCrLf & RM.GetString("Please try again.")
                            MsgBox(EmptyString, MsgBoxStyle.Information, RM.GetString("Invalid Access Code"))
                        ElseIf Now() < Purchase_Date Then
                            'Code not correct
                            EmptyString = RM.GetString("This access code is invalid.") & vbCrLf & RM.GetString("Please try again.")
                            MsgBox(EmptyString, MsgBoxStyle.Information, RM.GetString("Invalid Access Code"))
                        ElseIf Now() > Expiration_Date Then
                            'Code not correct
                            EmptyString = RM.GetString("This access code is invalid.") & vbCrLf & RM.GetString("Please try again.")
                            MsgBox(EmptyString, MsgBoxStyle.Information, RM.GetString("Invalid Access Code"))
                        ElseIf Now() > Access_Expiration_Date Then
                            'Code not correct
                            EmptyString = RM.GetString("This access code is invalid.") & vbCrLf & RM.GetString("Please try again.")
                            MsgBox(EmptyString, MsgBoxStyle.Information, RM.GetString("Invalid Access Code"))
                        ElseIf Access_UserID <> "NONE" Then
                            'Check this computer against the registration
                            If UserID <> Access_UserID Then
                                'Code not correct
                                EmptyString = RM.GetString("This access code is invalid.") & vbCrLf & RM.GetString("Please try again.")
                                MsgBox(EmptyString, MsgBoxStyle.Information, RM.GetString("Invalid Access Code"))
                            Else
                                'Code is correct
                                Farm.Access_Expiration_Date = Access_Expiration_Date
                                FarmDB_Edit_Farm("Access_Expiration_Date", Access_Expiration_Date)
                            End If
                        Else
                            'Code is correct
                            Farm.Access_Expiration_Date = Access_Expiration_Date
                            FarmDB_Edit_Farm("Access_Expiration_Date", Access_Expiration_Date)
                        End If
                    End If
                End If
            End While
            'User has access
            'Set the Menus and toolbars
            '-------------------------------------------
            SetMenusToFarm()
            MainForm.Refresh()
            Dim WinTitle As String
            ' The title shows the cleaned farm name, with an extra "Academic Version" label in
            ' that edition.
            If VersionType = "Academic Version" Then
                WinTitle = "JALNENEX.Cattle.Professional" & " - " & RM.GetString("Academic Version") & " (" & OrigFarmName & ")"
            Else
                WinTitle = "JALNENEX.Cattle.Professional" & " (" & OrigFarmName & ")"
            End If
            MainForm.Text = WinTitle
            FCT_FeedIDs = New List(Of String)
            'Check feed prices
            '----------------------------------------------
            If Feed_Price_Reconciling_Info_Exists() Then
                ' Prices are reconciled silently when FPs_Reconcile_Type is "INVISIBLE"; any other
                ' type builds the reconcile screen with that type. Errors in this step are ignored
                ' so the load still completes.
                Try
                    Dim ReconcileFPScreen As clsFeedPrices = Get_Farm_Feeds_To_Reconcile_Prices(Company_Feed_Prices)
                    If ReconcileFPScreen.FeedPrices.Count > 0 Then
                        If My.Settings.FPs_Reconcile_Type = "INVISIBLE" Then
                            Reconcile_Farm_Feed_Prices(ReconcileFPScreen)
                        Else
                            Reconcile_Farm_Feeds_Pricing_Screen = New frmReconcileFeedPricing(ReconcileFPScreen, My.Settings.FPs_Reconcile_Type)
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
            'Reconcile feedbank feeds
            If My.Settings.Reconcile_Company_Feedbanks Then
                ' The company feedbank reconcile screen opens modally, and only when there are
                ' farm feeds to reconcile.
                Dim ReconcileScreen As List(Of clsFeedbankFeed) = Get_Reconcilable_Farm_Feeds()
                If ReconcileScreen.Count > 0 Then
                    Dim Reconciler As New frmReconcileCompanyFeedbanks(ReconcileScreen)
                    Reconciler.ShowDialog()
                End If
            End If
            'Check for needed updates in cobalt values
            '----------------------------------------------------
            If CobaltWarning Then
                ' The feeds in Cobalt_FeedIDs are named in one message. Under 20, each goes on its
                ' own indented line; at 20 or more they form one comma-separated run. With 3 IDs
                ' that is three lines; with 25, one line with 24 commas.
                If Not IsNothing(Cobalt_FeedIDs) Then
                    If Cobalt_FeedIDs.Count > 0 Then
                        EmptyString = RM.GetString("Attention:") & "  " & RM.GetString("Values for cobalt for the following farm feeds might be incorrect and should be checked:") & vbCrLf
                        If Cobalt_FeedIDs.Count < 20 Then
                            For i As Integer = 0 To Cobalt_FeedIDs.Count - 1
                                EmptyString &= vbCrLf & vbTab & GetSimplestFeedID(Cobalt_FeedIDs(i))
                            Next
                        Else
                            EmptyString &= vbCrLf
                            For i As Integer = 0 To Cobalt_FeedIDs.Count - 1
                                EmptyString &= GetSimplestFeedID(Cobalt_FeedIDs(i))
                                If i < (Cobalt_FeedIDs.Count - 1) Then EmptyString &= ", "
                            Next
                        End If
                        EmptyString &= vbCrLf & vbCrLf
                        EmptyString &= RM.GetString("Please contact JALNENEX if you have any questions.")
                        MsgBox(EmptyString, MsgBoxStyle.Information, RM.GetString("Check Feed Cobalt Values"))
                    End If
                End If
            End If
            Show_Default_Opening_Screen()
        Else
            ' Manual-save branch. The user may save the open farm first, unless it is a backup
            ' whose earlier auto-save was on. The buttons are Yes, No and Cancel, as above.
            If currentFarm <> "" Then
                If My.Settings.Save_Reminder_On_Program_Exit AndAlso ((Not OpeningBackup) Or (OpeningBackup And Not Previous_Auto_Save)) Then
                    'ask the user if he would like to save this farm before going to another one.
                    '-----------------------------------------------------------------------
                    EmptyString = RM.GetString("Would you like to save this farm before opening another?")
                    response = MsgBox(EmptyString, MsgBoxStyle.Question + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.OkCancel, RM.GetString("Save Current Farm Before Opening New One?"))
                    If response = MsgBoxResult.Yes Then
                        Save_Farm()
                    ElseIf response = MsgBoxResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If
            ' The remembered folder falls back to the current-farms folder, or to the backups
            ' folder when opening a backup; here it is set in memory without an explicit save.
            If Not OpeningBackup Then
                If My.Settings.Last_Farm_File_Path = "" Then My.Settings.Last_Farm_File_Path = Current_Farms_Folder_Path
            Else
                If My.Settings.Last_Farm_File_Path = "" Then My.Settings.Last_Farm_File_Path = Backup_Farms_Folder_Path
            End If
            ' Kept so each cancel below can restore currentFarm, exactly as on the auto-save path.
            Dim OrigFarmFilePath As String = currentFarm
            ' The temp folder must exist before the working copy is made into it.
            System.IO.Directory.CreateDirectory(Temp_Farm_Files_Folder_Path)
            'Open the database (farm file)
            '------------------------------------------------
            currentFarm = ""
            If FarmToLoad = "" Then
                'Allows the user to choose which farm to open
                Dim FarmFileDialog As OpenFileDialog = MainForm.OpenFileDialog
                If Not OpeningBackup Then
                    FarmFileDialog.Title = RM.GetString("Open Farm")
                Else
                    FarmFileDialog.Title = RM.GetString("Open Backup Farm")
                End If
                ' A normal open starts in the last folder used; a backup open starts in the
                ' backups folder.
                If Not OpeningBackup Then
                    FarmFileDialog.InitialDirectory = My.Settings.Last_Farm_File_Path
                Else
                    FarmFileDialog.InitialDirectory = Initial_Farm_Directory
                End If
                FarmFileDialog.Filter = RM.GetString("JALNENEX.Cattle.Pro Files") & "|*.jalnenex_cattle_pro"
                FarmFileDialog.FileName = ""
                ' Cancel restores the old path; the connection has not been closed yet, so the
                ' open farm stays usable.
                If FarmFileDialog.ShowDialog = DialogResult.Cancel Then
                    currentFarm = OrigFarmFilePath
                    Exit Sub
                Else
                    currentFarm = FarmFileDialog.FileName
                End If
            Else
                'Opens 'FarmToLoad' farm file
                currentFarm = FarmToLoad
            End If
            If currentFarm = "" Then
                currentFarm = OrigFarmFilePath
                Exit Sub
            ElseIf currentFarm = OrigFarmFilePath Then
                ' Here the name is the file name without extension, stamp included, unlike the
                ' auto-save path, which removes the stamp.
                OrigFarmName = System.IO.Path.GetFileNameWithoutExtension(currentFarm)
                EmptyString = "'" & OrigFarmName & "' " & RM.GetString("is already open.") & "  " & _
                    RM.GetString("Please select another farm file and try again.")
                MsgBox(EmptyString, MsgBoxStyle.Information, RM.GetString("Farm Already Open"))
                currentFarm = OrigFarmFilePath
                Exit Sub
            End If
            'Close all open screens
            MDI_Children = MainForm.MdiChildren
            For Each ChildForm As System.Windows.Forms.Form In MDI_Children
                Try
                    ChildForm.Close()
                Catch ex As Exception
                End Try
            Next
            ' DoEvents lets the closing screens finish before the connection is released.
            Application.DoEvents()
            'Make sure that the existing db connection is closed because otherwise a copy of the db file doesn't happen
            Try
                Sim_CN.Close()
                GC.Collect()
                GC.WaitForPendingFinalizers()
            Catch ex As Exception
            End Try
            'Delete all *.jalnenex_cattle_pro and *.ldb files from the temp farm folder
            DeleteFilesByExtension(Temp_Farm_Files_Folder_Path, "jalnenex_cattle_pro")
            ' Old temp farm files and their .ldb lock files are deleted, so the temp folder holds
            ' only the copy made below.
            DeleteFilesByExtension(Temp_Farm_Files_Folder_Path, "ldb")
            ' The folder of the chosen file becomes the starting folder for the next open or
            ' create.
            My.Settings.Last_Farm_File_Path = System.IO.Path.GetDirectoryName(currentFarm)
            CompactAccessDB(currentFarm)
            'set the 'Temp_Farm_Files' version of the databse to the current farm file path and copy the current farm file to the current farm path
            OrigFarmName = System.IO.Path.GetFileNameWithoutExtension(currentFarm)
            ' The temp copy keeps the chosen file's name, for example "Herd.jalnenex_cattle_pro"
            ' in the temp folder, and overwrites any file already there. The chosen file is not
            ' written until Save_Farm.
            currentFarm_TempFile = Temp_Farm_Files_Folder_Path & "\" & OrigFarmName & ".jalnenex_cattle_pro"
            System.IO.File.Copy(currentFarm, currentFarm_TempFile, True)
            Start_Farm_Timing_Log(GetCleanFarmName(currentFarm))
            'Connect to the current_farmfilepath farm db
            Try
                ' Only this path passes Importing_CNCPS_File on. Unlike the auto-save path, a
                ' failure here writes no error log.
                ConnectTo_Farm_DB(currentFarm_TempFile, Importing_CNCPS_File)
            Catch ex As Exception
                'an error occurred connecting to the database.
                EmptyString = RM.GetString("Error") & ":  " & ex.Message & vbCrLf & vbCrLf & RM.GetString("Load Canceled.  Please contact technical support.")

                MsgBox(EmptyString, MsgBoxStyle.Critical, RM.GetString("Error Loading Farm File"))
                Farm = Nothing
                currentFarm = ""
                Sim_CN = Nothing
                ResetMenusToNoFarm()
                Exit Sub
            End Try
            'Check for farm access/availability
            '--------------------------------------------------------
            Dim Has_Access As Boolean = True
            While Not Has_Access
                Has_Access = Farm_Accessible()
                If Not Has_Access Then
                    EmptyString = RM.GetString("This is a company-specific farm which you do not currently have access to.") & vbCrLf & vbCrLf & _
                        RM.GetString("If you have an access code, please enter/paste it below:")
                    Dim Access_Code As String = Trim(InputBox(EmptyString, "Enter Farm Access Code"))
                    If Access_Code = "" Then
                        Reset_To_No_Farm()
                        Exit Sub
                    Else
                        Dim Purchase_Date As Date
                        Dim Expiration_Date As Date
                        Dim Access_UserID As String
                        Dim Access_ComputerName As String
                        Dim Access_Expiration_Date As Date
                        Decrypt_Farm_Access_Code(Access_Code, Purchase_Date, Expiration_Date, Access_UserID, Access_ComputerName, Access_Expiration_Date)
                        If Access_Expiration_Date = #1/1/1000# Then
                            'Code not correct
                            EmptyString = RM.GetString("This access code is invalid.") & vbCrLf & RM.GetString("Please try again.")
                            MsgBox(EmptyString, MsgBoxStyle.Information, RM.GetString("Invalid Access Code"))
                        ElseIf Now() < Purchase_Date Then
                            'Code not correct
                            EmptyString = RM.GetString("This access code is invalid.") & vbCrLf & RM.GetString("Please try again.")
                            MsgBox(EmptyString, MsgBoxStyle.Information, RM.GetString("Invalid Access Code"))
                        ElseIf Now() > Expiration_Date Then
                            'Code not correct
                            EmptyString = RM.GetString("This access code is invalid.") & vbCrLf & RM.GetString("Please try again.")
                            MsgBox(EmptyString, MsgBoxStyle.Information, RM.GetString("Invalid Access Code"))
                        ElseIf Now() > Access_Expiration_Date Then
                            'Code not correct
                            EmptyString = RM.GetString("This access code is invalid.") & vbCrLf & RM.GetString("Please try again.")
                            MsgBox(EmptyString, MsgBoxStyle.Information, RM.GetString("Invalid Access Code"))
                        ElseIf Access_UserID <> "NONE" Then
                            'Check this computer against the registration
                            If UserID <> Access_UserID Then
                                'Code not correct
                                EmptyString = RM.GetString("This access code is invalid.") & vbCrLf & RM.GetString("Please try again.")
                                MsgBox(EmptyString, MsgBoxStyle.Information, RM.GetString("Invalid Access Code"))
                            Else
                                'Code is correct
                                Farm.Access_Expiration_Date = Access_Expiration_Date
                                FarmDB_Edit_Farm("Access_Expiration_Date", Access_Expiration_Date)
                            End If
                        Else
                            'Code is correct
                            Farm.Access_Expiration_Date = Access_Expiration_Date
                            FarmDB_Edit_Farm("Access_Expiration_Date", Access_Expiration_Date)
                        End If
                    End If
                End If
            End While
            'User has access
            'Set the Menus and toolbars
            '-------------------------------------------
            SetMenusToFarm()
            MainForm.Refresh()
            Dim WinTitle As String
            If VersionType = "Academic Version" Then
                WinTitle = "JALNENEX.Cattle.Professional" & " - " & RM.GetString("Academic Version") & " (" & OrigFarmName & ")"
            Else
                WinTitle = "JALNENEX.Cattle.Professional" & " (" & OrigFarmName & ")"
            End If
            MainForm.Text = WinTitle
            FCT_FeedIDs = New List(Of String)
            'Check feed prices
            '----------------------------------------------
            If Feed_Price_Reconciling_Info_Exists() Then
                Try
                    Dim ReconcileFPScreen As clsFeedPrices = Get_Farm_Feeds_To_Reconcile_Prices(Company_Feed_Prices)
                    If ReconcileFPScreen.FeedPrices.Count > 0 Then
                        If My.Settings.FPs_Reconcile_Type = "INVISIBLE" Then
                            Reconcile_Farm_Feed_Prices(ReconcileFPScreen)
                        Else
                            Reconcile_Farm_Feeds_Pricing_Screen = New frmReconcileFeedPricing(ReconcileFPScreen, My.Settings.FPs_Reconcile_Type)
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
            'Reconcile feedbank feeds
            If My.Settings.Reconcile_Company_Feedbanks Then
                Dim ReconcileScreen As List(Of clsFeedbankFeed) = Get_Reconcilable_Farm_Feeds()
                If ReconcileScreen.Count > 0 Then
                    ' Here the reconcile screen is kept in ReconcileCompanyFeedbanks_Screen
                    ' instead of a local variable.
                    ReconcileCompanyFeedbanks_Screen = New frmReconcileCompanyFeedbanks(ReconcileScreen)
                    ReconcileCompanyFeedbanks_Screen.ShowDialog()
                End If
            End If

            'Check for needed updates in cobalt values
            '----------------------------------------------------
            If CobaltWarning Then
                If Not IsNothing(Cobalt_FeedIDs) Then
                    If Cobalt_FeedIDs.Count > 0 Then
                        EmptyString = RM.GetString("Attention:") & "  " & RM.GetString("Values for cobalt for the following farm feeds might be incorrect and should be checked:") & vbCrLf
                        If Cobalt_FeedIDs.Count < 20 Then
                            For i As Integer = 0 To Cobalt_FeedIDs.Count - 1
                                EmptyString &= vbCrLf & vbTab & GetSimplestFeedID(Cobalt_FeedIDs(i))
                            Next
                        Else
                            EmptyString &= vbCrLf
                            For i As Integer = 0 To Cobalt_FeedIDs.Count - 1
                                EmptyString &= GetSimplestFeedID(Cobalt_FeedIDs(i))
                                If i < (Cobalt_FeedIDs.Count - 1) Then EmptyString &= ", "
                            Next
                        End If
                        EmptyString &= vbCrLf & vbCrLf
                        EmptyString &= RM.GetString("Please contact JALNENEX if you have any questions.")
                        MsgBox(EmptyString, MsgBoxStyle.Information, RM.GetString("Check Feed Cobalt Values"))
                    End If
                End If
            End If
            Show_Default_Opening_Screen()
        End If
    End Sub
    ''' <summary>
    ''' Reports every farm as accessible.
    ''' </summary>
    Public Function Farm_Accessible() As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Returns the program to having no farm: screens closed, the farm object, path and connection
    ''' cleared, and farm menus disabled. The connection is set to Nothing without being closed
    ''' here.
    ''' </summary>
    Public Sub Reset_To_No_Farm()
        Dim MDI_Children() As System.Windows.Forms.Form = MainForm.MdiChildren
        For Each ChildForm As System.Windows.Forms.Form In MDI_Children
            Try
                ChildForm.Close()
            Catch ex As Exception
            End Try
        Next
        Farm = Nothing
        currentFarm = ""
        Sim_CN = Nothing
        ResetMenusToNoFarm()
    End Sub
    ''' <summary>
    ''' Copies the working temp file over the farm file when auto-save is off. With auto-save on, or
    ''' with no farm, it does nothing, because in that mode the connection works on the farm file
    ''' itself. The overwrite is confirmed first unless Confirm_Farm_File_Save is off.
    ''' </summary>
    Public Sub Save_Farm()
        If Not IsNothing(Farm) Then
            Dim FName As String = System.IO.Path.GetFileName(currentFarm)
            ' GetFullPath gives the full path of the file itself, which is shown under "Path:".
            Dim FolderPath As String = System.IO.Path.GetFullPath(currentFarm)
            FName = FName.Replace(".jalnenex_cattle_pro", "")
            If My.Settings.Auto_Save = False Then
                ' GoTo PASS_1 skips straight to the copy when confirmation is turned off.
                If My.Settings.Confirm_Farm_File_Save = False Then GoTo PASS_1
                ' DefaultButton2 makes Cancel the default button, so pressing Enter does not
                ' overwrite the file.
                Dim response As MsgBoxResult = MsgBox("This action will overwrite the following farm file with the version you are currently working with:" & _
                                                      vbCrLf & vbCrLf & "Name:  " & FName & vbCrLf & vbCrLf & vbCrLf & "Path:" & vbCrLf & vbCrLf & FolderPath _
                                                      & vbCrLf & vbCrLf & "Do you wish to continue?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question _
                                                      + MsgBoxStyle.DefaultButton2, "Overwrite Farm File?")
                If response = MsgBoxResult.Cancel Then Exit Sub
' The bar moves in steps of 10 out of 100, reaching 50 before the copy and 90 after, and is then
' closed.
PASS_1:         MainForm.StartProgress("Saving", 100)
                MainForm.IncrementProgress(10, "Saving.")
                MainForm.IncrementProgress(10, "Saving..")
                MainForm.IncrementProgress(10, "Saving...")
                MainForm.IncrementProgress(10, "Saving....")
                MainForm.IncrementProgress(10, "Saving.....")
                ' The temp file is copied over the farm file with overwrite on; this copy is what
                ' stores the session's edits in the farm file.
                System.IO.File.Copy(currentFarm_TempFile, currentFarm, True)
                MainForm.IncrementProgress(10, "Saving......")
                MainForm.IncrementProgress(10, "Saving.......")
                MainForm.IncrementProgress(10, "Saving........")
                MainForm.IncrementProgress(10, "Saving.........")
                MainForm.EndProgress("")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Saves the open farm under a new name and makes that the open farm. With auto-save on, or a
    ''' backup whose earlier auto-save was on, the working file is copied to a new date-stamped file
    ''' in the chosen folder and reopened. Otherwise the temp copy is saved to the chosen path, a
    ''' new temp copy is made for it, and the farm is reconnected. Both paths offer to rename the
    ''' farm itself. Nothing happens when no farm is open.
    ''' </summary>
    Public Sub Save_Farm_As()
        Dim File_Save_Complete As Boolean = False
        Dim OrigFarmFilePath As String = currentFarm
        Dim FarmFilePath As String = ""
        Dim NewFarmName As String = ""
        If OrigFarmFilePath <> "" Then
            ' Same mode test as Create_Farm: auto-save on, or a backup open whose earlier
            ' auto-save was on.
            If My.Settings.Auto_Save Or (Backup_Opened And Previous_Auto_Save) Then
                'Allows the user to choose a name for the farm file to be saved.
                '----------------------------------
                Dim CreateFarmFileDialog As SaveFileDialog = MainForm.SaveFileDialog
                With CreateFarmFileDialog
                    .Title = RM.GetString("Save Farm As...")
                    ' The dialog starts in the current-farms folder, suggesting the cleaned name
                    ' without stamp.
                    .InitialDirectory = Current_Farms_Folder_Path
                    .FileName = GetCleanFarmName(currentFarm)
                    .AddExtension = True
                    .DefaultExt = ".jalnenex_cattle_pro"
                    .Filter = RM.GetString("JALNENEX.Cattle.Pro Files") & "|*.jalnenex_cattle_pro"
                    ' The dialog repeats until the name has no invalid file-name characters;
                    ' unlike Create_Farm, IsNameValid is not applied. Cancel ends the sub.
                    While Not File_Save_Complete
                        If .ShowDialog <> DialogResult.OK Then
                            Exit Sub
                        End If
                        NewFarmName = System.IO.Path.GetFileNameWithoutExtension(.FileName)
                        FarmFilePath = System.IO.Path.GetDirectoryName(.FileName)
                        If NewFarmName.IndexOfAny(System.IO.Path.GetInvalidFileNameChars) > -1 Then
                            File_Save_Complete = False
                        Else
                            File_Save_Complete = True
                        End If
                        If Not File_Save_Complete Then MsgBox(RM.GetString("Farm_Name_Reqs_Msg"), MsgBoxStyle.Information, RM.GetString("Invalid Farm Name"))
                    End While
                End With
                ' A name accepted above is not empty in practice, so the Else branch only exits.
                If NewFarmName <> "" Then
                    'Check if there is a currently opened backup farm which has already been saved
                    '----------------------------------------------------------
                    If Backup_Opened Then
                        Backup_Opened = False
                        ' This is the only place that marks the backup as saved, which stops the
                        ' "changes will be lost" prompts in Create_Farm and Load_Farm.
                        Backup_Saved = True
                        My.Settings.Auto_Save = Previous_Auto_Save
                        My.Settings.Save()
                        Previous_Auto_Save = False
                        'Update the Toolbar for the Autosave feature
                        If My.Settings.Auto_Save Then
                            MainForm.mnuBtnSave.Visible = False
                            MainForm.mnuBtnSaveAs.BeginGroup = True
                        Else
                            MainForm.mnuBtnSave.Visible = True
                            MainForm.mnuBtnSaveAs.BeginGroup = False
                        End If
                    End If
                    'Create any necessary folders.
                    '----------------------------------------------------------
                    System.IO.Directory.CreateDirectory(Current_Farms_Folder_Path)
                    ' The chosen name gets a fresh stamp: "Herd 2" becomes "Herd
                    ' 2_yyyyMMdd_HHmmss.jalnenex_cattle_pro" in the folder picked in the dialog.
                    Dim DateTimeAppend As String = AddTimeDateStampToFarmName(NewFarmName, True)
                    Dim newFarmFilePath As String = FarmFilePath & "\" & DateTimeAppend
                    'Save the farm file under the new name
                    '---------------------------------------------------
                    'close the database file that is still open
                    Sim_CN.Close()
                    ' The connection is closed and finalizers are run before copying, so the
                    ' working file is not held open.
                    GC.Collect()
                    GC.WaitForPendingFinalizers()
                    ' File.Copy without its overwrite flag throws if the target exists; the time
                    ' stamp makes the target name new on each save.
                    System.IO.File.Copy(currentFarm, newFarmFilePath)
                    currentFarm = newFarmFilePath
                    curFarmName = NewFarmName
                    'Now open the newly saved farm fine
                    '----------------------------------------------------------
                    If NewFarmName <> "" Then Sim_CN = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & currentFarm & ";Jet OLEDB:Database Password=" & FarmFilePwd)
                    ' The new connection names the Jet 4.0 provider directly and opens on the
                    ' copied file, which is now the working file.
                    If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()
                    'Ask the user if he would like the new name to be used as the Farm name for the farm itself
                    If MsgBox(RM.GetString("Would you like to change the Farm Name (on the 'Farm' screen) to this new name?") & vbCrLf & vbCrLf & vbTab & RM.GetString("New Name") & ":  " & NewFarmName, _
                              MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, RM.GetString("Change Farm Name?")) = MsgBoxResult.Yes Then
                        ' Yes renames the farm inside its data through Action__Edit_Farm; No keeps
                        ' the old farm name while the file carries the new one.
                        Action__Edit_Farm("Farm Name", "", NewFarmName, Action_Caller.Code, False)
                    End If
                    Dim WinTitle As String
                    If VersionType = "Academic Version" Then
                        WinTitle = "JALNENEX.Cattle.Professional" & " - " & RM.GetString("Academic Version") & " (" & NewFarmName & ")"
                    Else
                        WinTitle = "JALNENEX.Cattle.Professional" & " (" & NewFarmName & ")"
                    End If
                    MainForm.Text = WinTitle
                    MainForm.Refresh()
                Else
                    ' Farm file name must have been entirely invalid characters
                    '-----------------------------------------------------------------------
                    Exit Sub
                End If
            Else
                ' Manual-save branch. The dialog opens in the last farm folder, falling back to
                ' the current-farms folder.
                If My.Settings.Last_Farm_File_Path = "" Then
                    My.Settings.Last_Farm_File_Path = Current_Farms_Folder_Path
                    My.Settings.Save()
                End If
                Dim CreateFarmFileDialog As SaveFileDialog = MainForm.SaveFileDialog
                With CreateFarmFileDialog
                    .Title = RM.GetString("Save Farm As...")
                    .InitialDirectory = My.Settings.Last_Farm_File_Path
                    ' The suggestion is the current file name without extension, which on this
                    ' path carries no stamp.
                    .FileName = System.IO.Path.GetFileNameWithoutExtension(currentFarm)
                    .AddExtension = True
                    .DefaultExt = ".jalnenex_cattle_pro"
                    .Filter = RM.GetString("JALNENEX.Cattle.Pro Files") & "|*.jalnenex_cattle_pro"
                    While Not File_Save_Complete
                        If .ShowDialog <> DialogResult.OK Then
                            Exit Sub
                        End If
                        NewFarmName = System.IO.Path.GetFileNameWithoutExtension(.FileName)
                        FarmFilePath = System.IO.Path.GetDirectoryName(.FileName)
                        ' Only invalid file-name characters are refused here; the rules message is
                        ' shown and the dialog reopens.
                        If NewFarmName.IndexOfAny(System.IO.Path.GetInvalidFileNameChars) > -1 Then
                            File_Save_Complete = False
                        Else
                            File_Save_Complete = True
                        End If
                        If Not File_Save_Complete Then MsgBox(RM.GetString("Farm_Name_Reqs_Msg"), MsgBoxStyle.Information, RM.GetString("Invalid Farm Name"))
                    End While
                End With
                If NewFarmName <> "" Then
                    If Backup_Opened Then
                        Backup_Opened = False
                        My.Settings.Auto_Save = Previous_Auto_Save
                        My.Settings.Save()
                        Previous_Auto_Save = False
                        'Update the Toolbar for the Autosave feature
                        If My.Settings.Auto_Save Then
                            MainForm.mnuBtnSave.Visible = False
                            MainForm.mnuBtnSaveAs.BeginGroup = True
                        Else
                            MainForm.mnuBtnSave.Visible = True
                            MainForm.mnuBtnSaveAs.BeginGroup = False
                        End If
                    End If
                    'Make sure the appropriate folders exist
                    Dim TempFarmFilesFolderPath As String = Temp_Farm_Files_Folder_Path
                    System.IO.Directory.CreateDirectory(TempFarmFilesFolderPath)
                    ' The rename is offered before the files are copied, while the connection is
                    ' still open on the old temp copy.
                    If MsgBox(RM.GetString("Would you like to change the Farm Name (on the 'Farm' screen) to this new name?") & vbCrLf & vbCrLf & vbTab & RM.GetString("New Name") & ":  " & NewFarmName, _
                              MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, RM.GetString("Change Farm Name?")) = MsgBoxResult.Yes Then
                        Action__Edit_Farm("Farm Name", "", NewFarmName, Action_Caller.Code, False)
                    End If
                    Dim newFarmFilePath As String = FarmFilePath & "\" & NewFarmName & ".jalnenex_cattle_pro"
                    Dim TempFarmFilePath As String = TempFarmFilesFolderPath & "\" & NewFarmName & ".jalnenex_cattle_pro"
                    'Save the farm file under the new name
                    '-----------------------------------------------------------------------
                    'close the database file that is still open
                    Try
                        ' Dispose closes the connection, and finalizers run so the temp file can
                        ' be copied and deleted; errors are ignored.
                        Sim_CN.Dispose()
                        GC.Collect()
                        GC.WaitForPendingFinalizers()
                    Catch ex As Exception
                    End Try
                    Application.DoEvents()
                    'Copy this file to the new farm path
                    System.IO.File.Copy(currentFarm_TempFile, newFarmFilePath, True)
                    Application.DoEvents()
                    'Delete the 'currentFarm_TempFile' file
                    Try
                        ' The old temp copy is removed; a new one named after the new file
                        ' replaces it just below.
                        System.IO.File.Delete(currentFarm_TempFile)
                    Catch ex As Exception
                    End Try
                    'Copy the new farm file to the 'currentFarm_TempFile' file for this new farm
                    currentFarm_TempFile = TempFarmFilePath
                    ' For the new name "Herd 2", the farm is saved as "<chosen folder>\Herd
                    ' 2.jalnenex_cattle_pro", and the working copy becomes "<temp folder>\Herd
                    ' 2.jalnenex_cattle_pro", so a later Save_Farm writes to the new file.
                    currentFarm = newFarmFilePath
                    System.IO.File.Copy(currentFarm, currentFarm_TempFile, True)
                    Application.DoEvents()
                    'Set up the connection to the new database file.
                    Try
                        ' A reconnect failure clears the farm, path and connection and disables
                        ' the farm menus.
                        ConnectTo_Farm_DB(currentFarm_TempFile, False)
                    Catch ex As Exception
                        'an error occurred connecting to the database.
                        MsgBox(RM.GetString("Error") & ":  " & ex.Message & vbCrLf & vbCrLf & RM.GetString("Load Canceled.  Please contact technical support."), MsgBoxStyle.Critical, RM.GetString("Error Loading Farm File"))
                        'Handle the error
                        Farm = Nothing
                        currentFarm = ""
                        Sim_CN = Nothing
                        ResetMenusToNoFarm()
                        Exit Sub
                    End Try
                    ' Menus are set again because Save As may have left a backup, which changes
                    ' whether Save is shown.
                    SetMenusToFarm()
                    FCT_FeedIDs = New List(Of String)
                    MainForm.Refresh()
                    Dim WinTitle As String
                    If VersionType = "Academic Version" Then
                        WinTitle = "JALNENEX.Cattle.Professional" & " - " & RM.GetString("Academic Version") & " (" & NewFarmName & ")"
                    Else
                        WinTitle = "JALNENEX.Cattle.Professional" & " (" & NewFarmName & ")"
                    End If
                    MainForm.Text = WinTitle
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Puts the main window in its no-farm state: Save hidden, and the farm menus and toolbar
    ''' buttons listed here disabled. It does nothing when there is no main form.
    ''' </summary>
    Public Sub ResetMenusToNoFarm()
        If Not MainForm Is Nothing Then
            With MainForm
                .mnuBtnSave.Visible = False
                .mnuBtnSaveAs.Enabled = False
                .mnuBtnSaveAs_CNCPS.Enabled = False
                .mnuBtnFarm.Enabled = False
                .mnuBtnLocations.Enabled = False
                .mnuBtnCattle.Enabled = False
                .mnuBtnSheepGoats.Enabled = False
                .mnuBtnFeeds.Enabled = False
                .mnuBtnMixes.Enabled = False
                .mnuBtnRecipes.Enabled = False
                .tbtnTree.Enabled = False
                .tbtnFarm.Enabled = False
                .tbtnLocations.Enabled = False
                .tbtnCattle.Enabled = False
                .tbtnSheepGoats.Enabled = False
                .tbtnFeeds.Enabled = False
                .tbtnMixes.Enabled = False
                .tbtnRecipes.Enabled = False

                .mnuBtnTools.Enabled = False
            End With
        End If
    End Sub
    ''' <summary>
    ''' Enables the farm menus and toolbar buttons once a farm is open. Save shows only when
    ''' auto-save is off and no backup is open; when Save is hidden, Save As starts a new group. The
    ''' units switch follows the Metric setting, and each reconcile menu item shows only when its
    ''' reconcile info exists.
    ''' </summary>
    Public Sub SetMenusToFarm()
        If Not MainForm Is Nothing Then
            With MainForm
                If My.Settings.Auto_Save Then
                    .mnuBtnSave.Visible = False
                    .mnuBtnSaveAs.BeginGroup = True
                Else
                    ' An open backup hides Save even with auto-save off, because the backup is
                    ' saved through Save As.
                    If Not Backup_Opened Then
                        .mnuBtnSave.Visible = True
                        .mnuBtnSaveAs.BeginGroup = False
                    Else
                        .mnuBtnSave.Visible = False
                        .mnuBtnSaveAs.BeginGroup = True
                    End If
                End If
                .mnuBtnSaveAs.Enabled = True
                .mnuBtnSaveAs_CNCPS.Enabled = True
                .mnuBtnFarm.Enabled = True
                .mnuBtnLocations.Enabled = True
                .mnuBtnCattle.Enabled = True
                .mnuBtnSheepGoats.Enabled = True
                .mnuBtnFeeds.Enabled = True
                .mnuBtnMixes.Enabled = True
                .mnuBtnRecipes.Enabled = True
                .tbtnTree.Enabled = True
                .tbtnFarm.Enabled = True
                .tbtnLocations.Enabled = True
                .tbtnCattle.Enabled = True
                .tbtnSheepGoats.Enabled = True
                .tbtnFeeds.Enabled = True
                .tbtnMixes.Enabled = True
                .tbtnRecipes.Enabled = True
                ' SettingUpSwitchButtons is True only while the units switch is set from the
                ' setting here.
                .SettingUpSwitchButtons = True
                If My.Settings.Metric Then
                    .swBtnUnits.Value = True
                Else
                    .swBtnUnits.Value = False
                End If
                .SettingUpSwitchButtons = False
                .mnuBtnTools.Enabled = True
                'Check if farm feed prices need to be reconciled
                If Feed_Price_Reconciling_Info_Exists() Then
                    .mnuBtnReconcileFarmFeedPrices.Visible = True
                Else
                    .mnuBtnReconcileFarmFeedPrices.Visible = False
                End If
                'Check if farmfeeds feedbank info exists
                If Feedbanks_Reconciling_Info_Exists() Then
                    .mnuBtnReconcileFeedbanks.Visible = True
                Else
                    .mnuBtnReconcileFeedbanks.Visible = False
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Returns the stored cattle-input defaults for animal type AT as a Hashtable keyed by display
    ''' labels, units included, such as "Age (months)" or "ADG (kg/day)". The values come from
    ''' ProgramSettings.CattleInputsDefaults(AT), not from the named cattle group. Callers must use
    ''' these exact labels as keys.
    ''' </summary>
    Public Function Get_AT_CattleDefaults(ByVal LocationName As String, ByVal CattleName As String, ByVal AT As String) As Hashtable
        Dim Results As New Hashtable
        Dim LastC As Cattle_Group = Farm.Locations(LocationName).Cattle(CattleName)
        ' The defaults are looked up by AT in ProgramSettings.CattleInputsDefaults.
        Dim Last_CD As clsCattleInputsDefaults = ProgramSettings.CattleInputsDefaults(AT)
        ' Hashtable.Add throws on a duplicate key, so each label added here must stay distinct.
        Results.Add("Animal Type", AT)
        Results.Add("Age (months)", Last_CD.Age)
        Results.Add("Days Pregnant", Last_CD.DaysPreg)
        Results.Add("Days Since Calving", Last_CD.DaysSinceCalving)
        Results.Add("Calving Interval", Last_CD.CalvingInterval)
        Results.Add("Calf Birth Weight (kg)", Last_CD.CBW)
        Results.Add("Age At First Calving (months)", Last_CD.AOFC)
        Results.Add("Milk Production (kg/day)", Last_CD.MilkProduction)
        Results.Add("Milk Fat", Last_CD.MilkFat)
        Results.Add("Milk True Protein", Last_CD.MilkProtein)
        Results.Add("Milk Lactose", Last_CD.MilkLactose)
        Results.Add("Relative Milk Production", Last_CD.RelativeMilkProduction)
        Results.Add("BCS (1-5)", Last_CD.BCS5)
        Results.Add("BCS (1-9)", Last_CD.BCS9)
        Results.Add("Target BCS (1-9)", Last_CD.Target_BCS9)
        Results.Add("Target BCS (1-5)", Last_CD.Target_BCS5)
        Results.Add("Days To Reach Target BCS", Last_CD.DaysToReachTargetBCS)
        Results.Add("Breed Type", Last_CD.BreedType)
        Results.Add("Breeding System", Last_CD.BreedingSystem)
        Results.Add("Primary Breed", Last_CD.Breed_1)
        Results.Add("Secondary Breed", Last_CD.Breed_2)
        Results.Add("Tertiary Breed", Last_CD.Breed_3)
        Results.Add("Additive", Last_CD.Additive)
        Results.Add("Hair Depth (cm)", Last_CD.HairDepth)
        Results.Add("Coat Condition", Last_CD.CoatCondition)
        Results.Add("Panting", Last_CD.Panting)
        Results.Add("Scale Weight?", Last_CD.ScaleWeight)
        Results.Add("How To Compute Gain?", Last_CD.HowToComputeGain)
        Results.Add("Mean SBW (kg)", Last_CD.MeanSBW)
        Results.Add("Mean FBW (kg)", Last_CD.MeanFBW)
        Results.Add("Mature SBW (kg)", Last_CD.MatureSBW)
        Results.Add("Mature FBW (kg)", Last_CD.MatureFBW)
        Results.Add("Period-In SBW (kg)", Last_CD.PeriodInSBW)
        Results.Add("Period-Out SBW (kg)", Last_CD.PeriodOutSBW)
        Results.Add("Period-In FBW (kg)", Last_CD.PeriodInFBW)
        Results.Add("Period-Out FBW (kg)", Last_CD.PeriodOutFBW)
        Results.Add("Final SBW (kg)", Last_CD.FinalSBW)
        Results.Add("Final FBW (kg)", Last_CD.FinalFBW)
        Results.Add("Days In Period", Last_CD.DaysInPeriod)
        Results.Add("ADG (kg/day)", Last_CD.ADG)
        Results.Add("Final Body Fat (%)", Last_CD.FinalBodyFat)
        Results.Add("Solution Level", Last_CD.SolutionLevel)
        Return Results
    End Function
    ''' <summary>
    ''' Stores one program setting by name and refreshes open screens where needed. The first Select
    ''' writes Value into My.Settings and sets Reset_Tree. After saving, the second Select applies
    ''' the change to open screens for the names it lists. An unknown name changes nothing but still
    ''' saves the settings. Value is converted with CType, CBool, CInt or CStr, so it must convert
    ''' to the setting's type.
    ''' </summary>
    Public Sub Edit_Setting(ByVal Setting As String, ByVal Value As Object)
        Dim Reset_Tree As Boolean = False
        'Save the new setting
        '-----------------------------------------------------------
        Select Case Setting
            Case "User Name"
                My.Settings.UserName = CType(Value, String)
            Case "Address"
                My.Settings.UserAddress = CType(Value, String)
            ' Several cases accept more than one spelling of the same setting name, as here and
            ' for e-mail.
            Case "Address2", "Address 2"
                My.Settings.UserAddress2 = CType(Value, String)
            Case "City"
                My.Settings.UserCity = CType(Value, String)
            Case "State"
                My.Settings.UserState = CType(Value, String)
            Case "Zip"
                My.Settings.UserZip = CType(Value, String)
            Case "Country"
                My.Settings.UserCountry = CType(Value, String)
            Case "Phone"
                My.Settings.UserPhone = CType(Value, String)
            Case "Fax"
                My.Settings.UserFax = CType(Value, String)
            Case "E-Mail", "E-mail", "Email", "EMail"
                My.Settings.UserEmail = CType(Value, String)
            Case "Company Name"
                My.Settings.CompanyName = CType(Value, String)
            Case "Company Phone"
                My.Settings.CompanyPhone = CType(Value, String)
            Case "Company Fax"
                My.Settings.CompanyFax = CType(Value, String)
            ' Units settings set Reset_Tree so the screens are redrawn in the second Select.
            Case "Metric"
                My.Settings.Metric = CType(Value, Boolean)
                Reset_Tree = True
            Case "EnergyUnits"
                My.Settings.EnergyUnits = CType(Value, String)
                Reset_Tree = True
            Case "CurrencyUnits"
                My.Settings.CurrencyUnits = CType(Value, String)
                Reset_Tree = True
            Case "MinorCurrencyUnits"
                My.Settings.MinorCurrencyUnits = CType(Value, String)
                Reset_Tree = True
            Case "MilkPrice_Minor"
                My.Settings.MilkPrice_Minor_Currency = CType(Value, Boolean)
                Reset_Tree = True
            Case "MilkPrice_cwt"
                My.Settings.MilkPrice_cwt = CType(Value, Boolean)
                Reset_Tree = True
            Case "ForagesDecimalStr"
                My.Settings.ForagesDecimalStr = CType(Value, String)
                Reset_Tree = True
            Case "ConcDecimalStr"
                My.Settings.ConcDecimalStr = CType(Value, String)
                Reset_Tree = True
            Case "MinVitDecimalStr"
                My.Settings.MinVitDecimalStr = CType(Value, String)
                Reset_Tree = True
            Case "CompositesDecimalStr"
                My.Settings.CompositesDecimalStr = CType(Value, String)
                Reset_Tree = True
            Case "Show_SBW_Variables"
                My.Settings.Show_SBW_Variables = CBool(Value)
                ' The SBW and FBW display settings keep at least one of the two on: turning SBW
                ' off while FBW is off turns FBW back on.
                If Not My.Settings.Show_SBW_Variables AndAlso Not My.Settings.Show_FBW_Variables Then My.Settings.Show_FBW_Variables = True
                Reset_Tree = True
            Case "Show_FBW_Variables"
                My.Settings.Show_FBW_Variables = CBool(Value)
                ' Mirror of the SBW rule: turning FBW off while SBW is off turns SBW back on.
                If Not My.Settings.Show_FBW_Variables AndAlso Not My.Settings.Show_SBW_Variables Then My.Settings.Show_SBW_Variables = True
                Reset_Tree = True
            Case "Show_Period_Dates"
                My.Settings.CattleInputs_Show_Period_Dates = CBool(Value)
                Reset_Tree = True
            Case "Show_Sheep_and_Goats"
                My.Settings.Sheep_and_Goats_Available = CBool(Value)
                Reset_Tree = True
            Case "Show_Recipes_Amt_DM"
                My.Settings.Show_Recipes_Amt_DM = CBool(Value)
                ' The dry-matter and as-fed amount columns follow the same at-least-one rule, in
                ' both directions.
                If Not My.Settings.Show_Recipes_Amt_DM AndAlso Not My.Settings.Show_Recipes_Amt_AF Then My.Settings.Show_Recipes_Amt_AF = True
                Reset_Tree = True
            Case "Show_Recipes_Amt_AF"
                My.Settings.Show_Recipes_Amt_AF = CBool(Value)
                If Not My.Settings.Show_Recipes_Amt_AF AndAlso Not My.Settings.Show_Recipes_Amt_DM Then My.Settings.Show_Recipes_Amt_DM = True
                Reset_Tree = True
            Case "Show_Recipes_Per_DM"
                My.Settings.Show_Recipes_Per_DM = CBool(Value)
                Reset_Tree = True
            Case "Show_Recipes_Per_AF"
                My.Settings.Show_Recipes_Per_AF = CBool(Value)
                Reset_Tree = True
            Case "Show_Mixes_Per_DM"
                My.Settings.Show_Mixes_Per_DM = CBool(Value)
                Reset_Tree = True
            Case "Show_Mixes_Per_AF"
                My.Settings.Show_Mixes_Per_AF = CBool(Value)
                Reset_Tree = True
            Case "Auto_Overwrite_Existing_Feeds_On_Transfer"
                My.Settings.Auto_Overwrite_Existing_Feeds_On_Transfer = CBool(Value)
                Reset_Tree = True
            Case "Confirm_Feed_Removal"
                My.Settings.ConfirmFeedRemoval = CBool(Value)
                Reset_Tree = True
            Case "Confirm_Feed_Unlocking"
                My.Settings.ConfirmFeedUnlocking = CBool(Value)
                Reset_Tree = True
            Case "Feeds_CPM_Show_Last_Update_Date"
                My.Settings.Feeds_CPM_Show_Last_Update_Date = CBool(Value)
                Reset_Tree = True
            Case "Auto_Update_Opt_Feed_Costs"
                My.Settings.Auto_Update_Opt_Feed_Costs = CBool(Value)
                Reset_Tree = True
            Case "Auto_Compute_CHO_B3_kd_Rates"
                My.Settings.Auto_Compute_CHO_B3_kd_From_Analysis = CBool(Value)
                Reset_Tree = True
            Case "Always_Use_Dairy_Min_Req_and_Supply"
                My.Settings.Always_Use_Dairy_Min_Req_and_Supply = CBool(Value)
                Reset_Tree = True
            Case "Feeds_Show_Complete_Feed_ID"
                My.Settings.Feeds_Show_Complete_Feed_ID = CBool(Value)
                Reset_Tree = True
            Case "Use_New_Mixes_Screen"
                My.Settings.Mixes_Screen_New_Version = CBool(Value)
                Reset_Tree = True
            Case "Use_DM_Pricing"
                My.Settings.UseDMPricing = CBool(Value)
                Reset_Tree = True
            Case "ImportFeedAnalysis_Use_Sugar_WSC_If_Available"
                My.Settings.ImportFeedAnalysis_Use_Sugar_WSC_If_Available = CBool(Value)
                Reset_Tree = True
            Case "Feed_Analysis_Rename_Default"
                My.Settings.Feed_Analysis_Rename_Default = CStr(Value)
                Reset_Tree = True
            Case "Show_Ration_Shots_Loss_Warning"
                My.Settings.Recipes_RationShots_Warning = CBool(Value)
                Reset_Tree = True
            Case "Show_Ration_Shot_Dialog"
                My.Settings.Recipes_Ration_Shot_Dialog = CBool(Value)
                Reset_Tree = True
            Case "Ration_Shots_Format"
                ' A value of 0 chooses the single-grid format; any other value chooses the other
                ' format.
                If CInt(Value) = 0 Then
                    My.Settings.Ration_Shots_Single_Grid = True
                Else
                    My.Settings.Ration_Shots_Single_Grid = False
                End If
                Reset_Tree = True
            Case "Ration_Shot_Sound"
                My.Settings.Ration_Shots_Sound_Value = CInt(Value)
                Reset_Tree = True
            Case "Multiple Recipe Screens"
                My.Settings.Multiple_Recipe_Screens = CBool(Value)
                ' The recipes menu and button are rebuilt right away for the new multiple-screen
                ' choice.
                MainForm.Set_Up_Recipes_Menu_and_Button()
                Reset_Tree = True
            Case "Feeding Sheet Report - Alternate Column Shading"
                My.Settings.FeedingSheet_Report_Column_Shading = CInt(Value)
                Reset_Tree = True
            Case "Spanish_Feeding_Sheets"
                My.Settings.Print_Feeding_Sheet_In_Spanish = CBool(Value)
                Reset_Tree = True
            Case "Update_Feed_Edits_On_Ration_Shots"
                My.Settings.Update_Feed_Edits_On_Ration_Shots = CBool(Value)
                Reset_Tree = True
            Case "Recipes_Show_Cost_Column"
                My.Settings.Recipes_Show_Cost_Column = CBool(Value)
                Reset_Tree = True
            Case "Recipes_Show_Snapshot_Columns"
                My.Settings.Recipes_Show_Snapshot_Columns = CBool(Value)
                Reset_Tree = True
            Case "Recipes_Confirm_Snapshot_Working_Switch"
                My.Settings.Recipes_Confirm_Snapshot_Working_Transfer = CBool(Value)
                Reset_Tree = True
            Case "AddRationFeed_Include_Feedbanks"
                My.Settings.AddRationFeed_Include_Feedbanks = CBool(Value)
                Reset_Tree = True
            Case "Recipes_Grid_Max_Feed_Length"
                My.Settings.Recipes_Grid_Max_Feed_Length = CInt(Value)
                Reset_Tree = True
            Case "Max_Num_Recipe_Screens"
                My.Settings.Max_Num_Recipe_Screens = CInt(Value)
                Reset_Tree = True
            Case "Show_Unfed_Recipe_Feeds_On_Reports"
                My.Settings.Show_Unfed_Recipe_Feeds_On_Reports = CBool(Value)
                Reset_Tree = True
            Case "Show_Custom_Report_Grid_Lines"
                My.Settings.Show_Custom_Report_Grid_Lines = CBool(Value)
                Reset_Tree = True
            Case "Show_Feed_Price_Column_On_Custom_Report"
                My.Settings.Show_Feed_Price_Column_on_Custom_Reports = CBool(Value)
                Reset_Tree = True
            Case "Gradient_Shading"
                My.Settings.Gradient_Shading = CBool(Value)
                Reset_Tree = True
            Case "Auto_Create_First_Ration_Shot"
                My.Settings.Auto_Create_First_Ration_Shot = CBool(Value)
                Reset_Tree = True
            Case "Show_Optimizer_Shadow_Prices"
                My.Settings.Opt_Show_Shadow_Prices = CBool(Value)
                Reset_Tree = True
            Case "Show_Optimizer_Help_Buttons"
                My.Settings.Opt_Show_Optimizer_Help = CBool(Value)
                Reset_Tree = True
            Case "Adv_Opt_Show_Amt_Changes"
                My.Settings.AdvOpt_Show_Trial_Feed_Amounts = CBool(Value)
                Reset_Tree = True
            Case "ShowToolbar"
                My.Settings.ShowToolbar = CBool(Value)
                Reset_Tree = True
            Case "ShowStatusBar"
                My.Settings.ShowStatusBar = CBool(Value)
                Reset_Tree = True
            Case "ProgramFont"
                My.Settings.ProgramFont = CType(Value, Font)
                Reset_Tree = True
            Case "OddRowColor"
                My.Settings.OddRowColor = CType(Value, Color)
                Reset_Tree = True
            Case "EvenRowColor"
                My.Settings.EvenRowColor = CType(Value, Color)
                Reset_Tree = True
            Case "JALNENEX_dotCattle_FolderPath"
                Dim currentValue As String = My.Settings.JALNENEX_dotCattle_FolderPath
                ' The folder name is appended to the chosen folder, e.g. "D:\Data" becomes
                ' "D:\Data\JALNENEX.Cattle.Pro".
                Dim newValue As String = CStr(Value) & "\JALNENEX.Cattle.Pro"
                My.Settings.JALNENEX_dotCattle_FolderPath = newValue
                My.Settings.Save()
                Reset_Tree = True
                ' Set_dot_Pro_Folder_Structure runs after the new path has been saved, so it works
                ' on the new folder.
                Set_dot_Pro_Folder_Structure()
            Case "PrimaryFeedPassword"
                My.Settings.PrimaryFeedPassword = CStr(Value)
                Reset_Tree = True
            Case "UsePrimaryPasswordByDefault"
                My.Settings.UsePrimaryPasswordByDefault = CBool(Value)
                Reset_Tree = True
            Case "GlobalPassword"
                My.Settings.GlobalPassword = CStr(Value)
                Reset_Tree = True
            Case "DefaultZoom"
                My.Settings.DefaultZoom = CStr(Value)
            Case "ReportHeader"
                My.Settings.ReportHeader = CStr(Value)
            Case "ReportFooter"
                My.Settings.ReportFooter = CStr(Value)
            Case "Disclaimer"
                My.Settings.Disclaimer = CStr(Value)
            Case "UseDisclaimer"
                My.Settings.UseDisclaimer = CBool(Value)
            Case "MixesDisclaimer"
                My.Settings.MixesDisclaimer = CStr(Value)
            Case "UseMixesDisclaimer"
                My.Settings.UseMixesDisclaimer = CBool(Value)
            Case "CustomReportTags"
                My.Settings.CustomReportTags = CStr(Value)
            Case "ShowRationResultsReportStatus"
                My.Settings.ShowRationResultsReportStatus = CBool(Value)
            Case "ShowRationCostPerHead"
                My.Settings.OPS_Ration_Show_Cost_per_Head = CBool(Value)
            Case "UseProgramLogo"
                My.Settings.UseLogos = CBool(Value)
            Case "FeedPasswords"
                ' FeedPasswords is refilled from the list, and the settings keep the items joined
                ' by "||": {"a","b","c"} is stored as "a||b||c", one item has no separator, and an
                ' empty list stores "".
                Dim PasswordString As String = ""
                FeedPasswords.Clear()
                If CType(Value, List(Of String)).Count > 0 Then
                    Dim i As Integer
                    For i = 0 To CType(Value, List(Of String)).Count - 1
                        FeedPasswords.Add(CType(Value, List(Of String))(i))
                        PasswordString &= CType(Value, List(Of String))(i)
                        If i < (CType(Value, List(Of String)).Count - 1) Then PasswordString &= "||"
                    Next
                End If
                My.Settings.FeedPasswords = PasswordString
                Reset_Tree = True
            Case "LDC_Default_RO_Template"
                My.Settings.LDC_Default_RO_Template = CType(Value, String)
                Reset_Tree = True
            Case "LBC_Default_RO_Template"
                My.Settings.LBC_Default_RO_Template = CType(Value, String)
                Reset_Tree = True
            Case "DC_Default_RO_Template"
                My.Settings.DC_Default_RO_Template = CType(Value, String)
                Reset_Tree = True
            Case "RH_Default_RO_Template"
                My.Settings.RH_Default_RO_Template = CType(Value, String)
                Reset_Tree = True
            Case "GF_Default_RO_Template"
                My.Settings.GF_Default_RO_Template = CType(Value, String)
                Reset_Tree = True
            Case "DP_Default_RO_Template"
                My.Settings.DP_Default_RO_Template = CType(Value, String)
                Reset_Tree = True
            Case "LS_Default_RO_Template"
                My.Settings.LS_Default_RO_Template = CType(Value, String)
                Reset_Tree = True
            Case "DS_Default_RO_Template"
                My.Settings.DS_Default_RO_Template = CType(Value, String)
                Reset_Tree = True
            Case "GS_Default_RO_Template"
                My.Settings.GS_Default_RO_Template = CType(Value, String)
                Reset_Tree = True
            Case "LG_Default_RO_Template"
                My.Settings.LG_Default_RO_Template = CType(Value, String)
                Reset_Tree = True
            Case "DG_Default_RO_Template"
                My.Settings.DG_Default_RO_Template = CType(Value, String)
                Reset_Tree = True
            Case "GG_Default_RO_Template"
                My.Settings.GG_Default_RO_Template = CType(Value, String)
                Reset_Tree = True
            Case "Special_Version_File_Path"
                Dim temp As String = My.Settings.Special_Version_File_Path
                Dim newval As String = CStr(Value)
                ' This path setting is saved at once, before the general save below.
                My.Settings.Special_Version_File_Path = newval
                My.Settings.Save()
                Reset_Tree = True
            Case "PredDMI_Growing_Animals_Bias_Adjustment"
                My.Settings.Pred_DMI_Growing_Animal_Bias_Adjustment = CType(Value, Boolean)
                Reset_Tree = True
            Case "IOFC_Compute_with_Inputted_Milk"
                My.Settings.IOFC_Compute_with_Inputted_Milk = CType(Value, Boolean)
                Reset_Tree = True
            Case "SignatureBlock_1"
                My.Settings.Signature_Block_1 = CStr(Value)
            Case "SignatureBlock_2"
                My.Settings.Signature_Block_2 = CStr(Value)
        End Select
        ' Settings are saved on every call, including names that match no case.
        My.Settings.Save()
        ' DoEvents lets pending paints run before open screens are rebuilt.
        Application.DoEvents()
        If Reset_Tree Then
            Dim ssetting As String = Setting
            ' Screens are refreshed only for the names listed here; a flagged name with no case
            ' here saves and refreshes nothing. VB cases do not fall through, so "EnergyUnits" has
            ' no refresh of its own, while "CurrencyUnits" rebuilds the open farm, location,
            ' cattle, feed, composite and mix screens and each open recipe grid.
            Select Case ssetting
                Case "ProgramFont", "OddRowColor", "EvenRowColor"
                    ' Font and row colors are reapplied, then the settings screen is brought back
                    ' in front of the refreshed screens.
                    Apply_Font_Color_Settings()
                    If Not Program_Settings_Screen Is Nothing Then Program_Settings_Screen.BringToFront()
                Case "Metric"
                    ' ApplyMetricSetting redraws the open screens and the units switch for the new
                    ' units.
                    ApplyMetricSetting()
                Case "EnergyUnits"
                Case "CurrencyUnits"
                    ' Each screen is rebuilt only if it is open.
                    If Farm_Screen IsNot Nothing Then Farm_Screen.SetUp_Farm_Inputs()
                    If Locations_Screen IsNot Nothing Then Locations_Screen.SetUp_Locations_Spread()
                    If Cattle_Screen IsNot Nothing Then Cattle_Screen.SetUp()
                    If Farm_Feeds_Screen IsNot Nothing Then Farm_Feeds_Screen.SetUp()
                    If Composites_Screen IsNot Nothing Then Composites_Screen.SetUp("")
                    If Mixes_Screen IsNot Nothing Then Mixes_Screen.SetUp("", False)
                    For Each RScreen As System.Windows.Forms.Form In Application.OpenForms
                        If TypeOf (RScreen) Is frmRecipes Then
                            DirectCast(RScreen, frmRecipes).Update_Recipe_Grid(False)
                        End If
                    Next
                Case "Show_SBW_Variables", "Show_FBW_Variables"
                    ' Recipe grids are redrawn for the new body-weight columns; the settings
                    ' screen then comes back to the front.
                    For Each RScreen As System.Windows.Forms.Form In Application.OpenForms
                        If TypeOf (RScreen) Is frmRecipes Then
                            DirectCast(RScreen, frmRecipes).Update_Recipe_Grid(False)
                        End If
                    Next
                    If Not Program_Settings_Screen Is Nothing Then Program_Settings_Screen.BringToFront()
                Case "Recipes_Show_Snapshot_Columns"
                    ' Each recipe grid is refilled and its output rebuilt. Any open settings
                    ' screen has its snapshot check box set to the value, with Setting_Up True
                    ' around the change.
                    Dim RScreens = Application.OpenForms()
                    For Each RScreen As System.Windows.Forms.Form In RScreens
                        If TypeOf (RScreen) Is frmRecipes = True Then
                            Dim RCScreen As frmRecipes = DirectCast(RScreen, frmRecipes)
                            RCScreen.Fill_Recipe_Grid(0, True)
                            RCScreen.SetUp_Output(True)
                        ElseIf TypeOf (RScreen) Is frmSettings Then
                            Dim Set_Screen As frmSettings = DirectCast(RScreen, frmSettings)
                            ' Setting_Up is held True only while the check box is changed from
                            ' code.
                            Set_Screen.Setting_Up = True
                            Set_Screen.chkShowSnapshotColumns.Checked = CBool(Value)
                            Set_Screen.Setting_Up = False
                        End If
                    Next
                Case "Feeds_CPM_Show_Last_Update_Date"
                    If IsNothing(Farm_Feeds_Screen) = False Then Farm_Feeds_Screen.SetUp()
                Case "PredDMI_Growing_Animals_Bias_Adjustment"
                    Dim RScreens = Application.OpenForms()
                    For Each RScreen As System.Windows.Forms.Form In RScreens
                        If TypeOf (RScreen) Is frmRecipes = True Then
                            Dim RCScreen As frmRecipes = DirectCast(RScreen, frmRecipes)
                            Try
                                ' The value is pushed to both the working and snapshot
                                ' calculations. A failure there is ignored, and the grid and
                                ' output are still redrawn.
                                RCScreen.workingC.Pred_DMI_Growing_Animal_Bias_Adjustment = CBool(Value)
                                RCScreen.snapshotC.Pred_DMI_Growing_Animal_Bias_Adjustment = CBool(Value)
                            Catch ex As Exception
                            End Try
                            RCScreen.Update_Recipe_Grid(False)
                            RCScreen.SetUp_Output(True)
                            RCScreen = Nothing
                        End If
                    Next
                Case "Always_Use_Dairy_Min_Req_and_Supply"
                    Dim RScreens = Application.OpenForms()
                    For Each RScreen As System.Windows.Forms.Form In RScreens
                        If TypeOf (RScreen) Is frmRecipes = True Then
                            Dim RCScreen As frmRecipes = DirectCast(RScreen, frmRecipes)
                            Try
                                RCScreen.workingC.Always_Use_Dairy_Min_Req_and_Supply = CBool(Value)
                                RCScreen.snapshotC.Always_Use_Dairy_Min_Req_and_Supply = CBool(Value)
                                ' Both calculations are re-evaluated so the outputs reflect the
                                ' new rule before they are redrawn.
                                RCScreen.workingC.Evaluate()
                                RCScreen.snapshotC.Evaluate()
                            Catch ex As Exception
                            End Try
                            RCScreen.SetUp_Output(True)
                            RCScreen = Nothing
                        End If
                    Next
                Case "Use_DM_Pricing"
                    ' Only the farm feeds screen is rebuilt for this setting.
                    If Farm_Feeds_Screen IsNot Nothing Then Farm_Feeds_Screen.SetUp()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Applies the program font and alternating row colors to the open MDI child screens except
    ''' frmFeedPricingAnalysis. A spread placed directly on a form gets the font and both row
    ''' colors; any other control is handed to ApplySettingsToControl, which works on that control's
    ''' children.
    ''' </summary>
    Public Sub Apply_Font_Color_Settings()
        If MainForm IsNot Nothing Then
            For Each FormInstance As System.Windows.Forms.Form In MainForm.MdiChildren
                ' Feed pricing analysis screens are left with their own font and colors.
                If Not TypeOf (FormInstance) Is frmFeedPricingAnalysis Then
                    For Each cntrl As System.Windows.Forms.Control In FormInstance.Controls
                        If TypeOf (cntrl) Is FarPoint.Win.Spread.FpSpread Then
                            cntrl.Font = My.Settings.ProgramFont
                            Dim fp As FarPoint.Win.Spread.FpSpread = DirectCast(cntrl, FarPoint.Win.Spread.FpSpread)
                            For i As Integer = 0 To fp.Sheets.Count - 1
                                ' Alternating row style 0 takes the odd-row color and style 1 the
                                ' even-row color, on every sheet of the spread.
                                fp.Sheets(i).AlternatingRows(0).BackColor = My.Settings.OddRowColor
                                fp.Sheets(i).AlternatingRows(1).BackColor = My.Settings.EvenRowColor
                            Next i
                        Else
                            ' The control itself keeps its font; only its children are changed by
                            ' the recursive call.
                            ApplySettingsToControl(cntrl)
                        End If
                    Next
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Walks the child controls of C recursively. Spreads get the font and, unless named
    ''' "fpReports", the row colors. Containers are entered without their own font being changed,
    ''' and leaf controls get the font. C itself is not changed.
    ''' </summary>
    Public Sub ApplySettingsToControl(ByVal C As System.Windows.Forms.Control)
        For Each cntrl As System.Windows.Forms.Control In C.Controls
            If TypeOf (cntrl) Is FarPoint.Win.Spread.FpSpread Then
                cntrl.Font = My.Settings.ProgramFont
                ' A spread named "fpReports" takes the font but keeps its own row colors.
                If cntrl.Name <> "fpReports" Then
                    Dim fp As FarPoint.Win.Spread.FpSpread = DirectCast(cntrl, FarPoint.Win.Spread.FpSpread)
                    For i As Integer = 0 To fp.Sheets.Count - 1
                        fp.Sheets(i).AlternatingRows(0).BackColor = My.Settings.OddRowColor
                        fp.Sheets(i).AlternatingRows(1).BackColor = My.Settings.EvenRowColor
                    Next i
                End If
            ElseIf cntrl.Controls.Count > 0 Then
                ' A control with children is treated as a container: its children are handled, and
                ' its own font stays.
                ApplySettingsToControl(cntrl)
            Else
                ' A control with no children takes the program font.
                cntrl.Font = My.Settings.ProgramFont
            End If
        Next
    End Sub
    ''' <summary>
    ''' Brings open screens into line with My.Settings.Metric after it changes. That covers the
    ''' settings screen's units box (index 0 for metric, 1 otherwise); the console, tree, farm,
    ''' location, cattle, sheep/goat, feed, composite and mix screens; each recipe screen with a
    ''' working calculation; and the main window's units switch.
    ''' </summary>
    Public Sub ApplyMetricSetting()
        'Adjust the setting screen
        '----------------------------------------------------
        If Program_Settings_Screen IsNot Nothing Then
            With Program_Settings_Screen
                ' Setting_Up is True only while the units box is set from the setting.
                .Setting_Up = True
                If My.Settings.Metric Then
                    .cboUnits.SelectedIndex = 0
                Else
                    .cboUnits.SelectedIndex = 1
                End If
                .Setting_Up = False
            End With
        End If
        ' Each screen below is rebuilt only if it is open.
        If ManagementConsole IsNot Nothing Then ManagementConsole.SetUp()
        If FarmTree IsNot Nothing Then FarmTree.Reset_Output()
        If Farm_Screen IsNot Nothing Then
            Farm_Screen.SetUp_Farm_Inputs()
            Farm_Screen.SetUp_Farm_Pricing()
        End If
        If Locations_Screen IsNot Nothing Then Locations_Screen.SetUp_Locations_Spread()
        If Cattle_Screen IsNot Nothing Then Cattle_Screen.SetUp()
        If SheepGoats_Screen IsNot Nothing Then SheepGoats_Screen.SetUp()
        If Farm_Feeds_Screen IsNot Nothing Then Farm_Feeds_Screen.SetUp()
        If Composites_Screen IsNot Nothing Then Composites_Screen.SetUp("")
        If Mixes_Screen IsNot Nothing Then
            Mixes_Screen.SetUp_Mix()
            ' After the mix itself is rebuilt, only the selected tab's extra part is rebuilt,
            ' chosen by the tab's Tag; the "Mix" tab needs nothing beyond SetUp_Mix.
            Dim TabName = Mixes_Screen.tabMix.SelectedTab.Tag
            Select Case TabName
                Case "Mix"
                Case "Default Amounts"
                    Mixes_Screen.SetUp_Default_Amounts()
                Case "Notes"
                    Mixes_Screen.SetUp_Note()
                Case "Optimizer"
                    Mixes_Screen.SetUp_Mix_Optimizer()
                    Mixes_Screen.Size_Mix_Optimizer()
                Case "Mix Analysis Report"
                    Mixes_Screen.SetUp_Mix_Analysis_Report()
                Case "Mix Formulation Report"
                    Mixes_Screen.SetUp_Mix_Formulation_Report()
                Case "Preview"
                    Mixes_Screen.SetUp_Preview_Grids()
            End Select
        End If


        'Check if a recipe screen is open
        '----------------------------------------------------
        Dim RScreens = Application.OpenForms()
        For Each RScreen As System.Windows.Forms.Form In RScreens
            If TypeOf (RScreen) Is frmRecipes = True Then
                Dim RCScreen As frmRecipes = DirectCast(RScreen, frmRecipes)
                If Not IsNothing(RCScreen.workingC) Then
                    ' A recipe screen is redrawn for its working calculation's ID; screens without
                    ' a working calculation are skipped.
                    RCScreen.Update_Recipes_Screen(RCScreen.workingC.ID, True)
                End If
                RCScreen = Nothing
            End If
        Next
        ' The main window's units switch follows the setting, with SettingUpSwitchButtons True
        ' only while it is set.
        MainForm.SettingUpSwitchButtons = True
        If My.Settings.Metric Then
            MainForm.swBtnUnits.Value = True
        Else
            MainForm.swBtnUnits.Value = False
        End If
        MainForm.SettingUpSwitchButtons = False
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Moves the whole folder, overwriting any files that already exist at NewPath.
    ''' </summary>
    Public Sub MoveJALNENEXFolder(ByVal OldPath As String, ByVal NewPath As String)
        My.Computer.FileSystem.MoveDirectory(OldPath, NewPath, True)
    End Sub
    ''' <summary>
    ''' Copies the whole folder without overwriting; My.Computer.FileSystem.CopyDirectory throws if
    ''' a file already exists at NewPath.
    ''' </summary>
    Public Sub Copy_JALNENEX_Cattle_Pro_Folder(ByVal OldPath As String, ByVal NewPath As String)
        My.Computer.FileSystem.CopyDirectory(OldPath, NewPath)
    End Sub
    ''' <summary>
    ''' Fills the shared DefaultOptSettings with the default optimizer choices: minimize ration
    ''' cost, normal search, 10 solutions, exponential penalty with both constants at 100,
    ''' population 100, mutation rate 0.35, and results on a dry-matter basis.
    ''' </summary>
    Public Sub CreateDefaultOptimizerSettings()
        With DefaultOptSettings
            .OptType = "Minimize Ration Cost"
            .SearchType = "Normal"
            .NumSolutions = 10
            .PenaltyFunction = "Exponential"
            .PopulationSize = 100
            .MutationRate = 0.35
            .PenaltyFunctionC1 = 100
            .PenaltyFunctionC2 = 100
            .ResultsInDM = True
        End With
    End Sub
    ''' <summary>
    ''' Builds a RationOutput from the arguments and applies it to the working calculation of the
    ''' first open recipe screen showing this location and cattle group. It then writes the same
    ''' values to the farm database, even when no screen is open. The body matches
    ''' Edit_Recipe_Output, but this version takes CattleName before LocationName.
    ''' </summary>
    Public Sub Edit_RecipeOutput(ByVal CattleName As String, ByVal LocationName As String, ByVal OutputName As String, _
                ByVal SafeMinVal As Single, ByVal MinVal As Single, ByVal MaxVal As Single, _
                ByVal SafeMaxVal As Single, ByVal InOpt As Boolean, ByVal Visible As Boolean, _
                            ByVal MinColor As Integer, ByVal MaxColor As Integer, ByVal Warning As Boolean)
        Dim RO As RationOutput
        RO = New RationOutput
        RO.Output = OutputName
        RO.SafeMinVal = SafeMinVal
        RO.MinVal = MinVal
        RO.MaxVal = MaxVal
        RO.SafeMaxVal = SafeMaxVal
        RO.InOpt = InOpt
        RO.Visible = Visible
        RO.MinColor = MinColor
        RO.MaxColor = MaxColor
        RO.Warning = Warning
        'first, edit the screen -- search for any open screens
        '-----------------------------------------------------------------------
        For Each RScreen As System.Windows.Forms.Form In Application.OpenForms
            ' Only the first matching screen is changed, and only its working calculation, not its
            ' snapshot.
            If TypeOf (RScreen) Is frmRecipes AndAlso (DirectCast(RScreen, frmRecipes)).Cattle_In_Use(LocationName, CattleName) Then
                DirectCast(RScreen, frmRecipes).workingC.Set_Ration_Output(RO)
                Exit For
            End If
        Next
        ' The database write runs whether or not a matching screen was found.
        FarmDB_Update_Recipe_Output(LocationName, CattleName, OutputName, SafeMinVal, MinVal, MaxVal, SafeMaxVal, InOpt, Visible, MinColor, MaxColor, Warning)
    End Sub
    ''' <summary>
    ''' Applies a feed constraint to the working and snapshot calculations of the first open recipe
    ''' screen for this group. Unless UpdateRecipeGrid is False, it redraws that constraint on the
    ''' screen's grid. It then stores the constraint in the database.
    ''' </summary>
    Public Sub Set_Opt_Feed_Constraint(ByVal LocationName As String, ByVal CattleName As String, ByVal FC As OptimizerFeedConstraint, Optional ByVal UpdateRecipeGrid As Boolean = True)
        'first, edit the screen -- search for any open screens
        '-----------------------------------------------------------------------
        For Each RScreen As System.Windows.Forms.Form In Application.OpenForms
            If TypeOf (RScreen) Is frmRecipes AndAlso (DirectCast(RScreen, frmRecipes)).Cattle_In_Use(LocationName, CattleName) Then
                DirectCast(RScreen, frmRecipes).workingC.Set_Feed_Constraint(FC)
                DirectCast(RScreen, frmRecipes).snapshotC.Set_Feed_Constraint(FC)
                ' With UpdateRecipeGrid False, the loop ends without touching the grid; the
                ' database write below still runs.
                If Not UpdateRecipeGrid Then Exit For
                DirectCast(RScreen, frmRecipes).Update_Opt_FC_On_Recipe_Grid(FC)
                Exit For
            End If
        Next
        ' Stored whether or not a screen was open for the group.
        FarmDB_Set_Optimizer_Feed_Constraint(LocationName, CattleName, FC)
    End Sub
    ''' <summary>
    ''' Removes a feed's constraint from the working calculation of the first matching screen,
    ''' ignoring errors there, then from the database. The snapshot calculation is not changed here.
    ''' </summary>
    Public Sub Remove_Opt_Feed_Constraint(ByVal LocationName As String, ByVal CattleName As String, ByVal FeedID As String)
        'first, edit the screen -- search for any open screens
        '-----------------------------------------------------------------------
        For Each RScreen As System.Windows.Forms.Form In Application.OpenForms
            If TypeOf (RScreen) Is frmRecipes AndAlso (DirectCast(RScreen, frmRecipes)).Cattle_In_Use(LocationName, CattleName) Then
                Try
                    DirectCast(RScreen, frmRecipes).workingC.Remove_Opt_Feed_Constraint(FeedID)
                Catch ex As Exception
                End Try
                Exit For
            End If
        Next
        ' The database removal runs whether or not a matching screen was found.
        FarmDB_Remove_Optimizer_Feed_Constraint(LocationName, CattleName, FeedID)
    End Sub
    ''' <summary>
    ''' Same steps as Edit_RecipeOutput, with LocationName as the first argument.
    ''' </summary>
    Public Sub Edit_Recipe_Output(ByVal LocationName As String, ByVal CattleName As String, ByVal OutputName As String, ByVal SafeMinVal As Single, _
                                    ByVal MinVal As Single, ByVal MaxVal As Single, ByVal SafeMaxVal As Single, ByVal InOpt As Boolean, _
                                    ByVal Visible As Boolean, ByVal MinColor As Integer, ByVal MaxColor As Integer, ByVal Warning As Boolean)
        Dim RO As RationOutput
        RO = New RationOutput
        RO.Output = OutputName
        RO.SafeMinVal = SafeMinVal
        RO.MinVal = MinVal
        RO.MaxVal = MaxVal
        RO.SafeMaxVal = SafeMaxVal
        RO.InOpt = InOpt
        RO.Visible = Visible
        RO.MinColor = MinColor
        RO.MaxColor = MaxColor
        RO.Warning = Warning
        'first, edit the screen -- search for any open screens
        '-----------------------------------------------------------------------
        For Each RScreen As System.Windows.Forms.Form In Application.OpenForms
            If TypeOf (RScreen) Is frmRecipes AndAlso (DirectCast(RScreen, frmRecipes)).Cattle_In_Use(LocationName, CattleName) Then
                DirectCast(RScreen, frmRecipes).workingC.Set_Ration_Output(RO)
                Exit For
            End If
        Next
        FarmDB_Update_Recipe_Output(LocationName, CattleName, OutputName, SafeMinVal, MinVal, MaxVal, SafeMaxVal, InOpt, Visible, MinColor, MaxColor, Warning)
    End Sub
    ''' <summary>
    ''' Tells each open recipe screen, except one tagged "SENDER", that recipe RName is or is not
    ''' available for group CName at LName. A blank name in any argument ends the call before any
    ''' screen is updated.
    ''' </summary>
    Public Sub Update_Recipe_Screens(ByVal RName As String, ByVal LName As String, ByVal CName As String, ByVal Available As Boolean)
        If Trim(RName) = "" Then Exit Sub
        If Trim(LName) = "" Then Exit Sub
        If Trim(CName) = "" Then Exit Sub
        For Each RScreen As System.Windows.Forms.Form In Application.OpenForms
            ' The Tag test leaves out the screen marked "SENDER".
            If TypeOf (RScreen) Is frmRecipes AndAlso DirectCast(RScreen, frmRecipes).Tag <> "SENDER" Then
                DirectCast(RScreen, frmRecipes).Update_Fed_To_List(RName, LName, CName, Available)
            End If
        Next
    End Sub
    ''' <summary>
    ''' When several recipe screens are allowed, each other recipe screen refreshes its lists of
    ''' recipes and groups; the screen whose ID is Recipe_Screen_ID is left out. With multiple
    ''' screens turned off, nothing is done.
    ''' </summary>
    Public Sub Update_Recipe_Screens(ByVal Recipe_Screen_ID As String, Optional ByVal LName As String = "", Optional ByVal CName As String = "")
        If My.Settings.Multiple_Recipe_Screens Then
            For Each RScreen As System.Windows.Forms.Form In Application.OpenForms
                If TypeOf (RScreen) Is frmRecipes AndAlso DirectCast(RScreen, frmRecipes).Recipe_Screen_ID <> Recipe_Screen_ID Then
                    DirectCast(RScreen, frmRecipes).Update_Available_Recipes_and_Groups(LName, CName)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Checks that Ind holds every index from 0 to Count - 1; for a list of that length, that means
    ''' a reordering of 0 to n-1. {2, 0, 1} passes, while {0, 2, 2} fails because 1 is missing. A
    ''' list of 0 or 1 items passes without checks, whatever it holds.
    ''' </summary>
    Public Function CheckIndexes(ByVal Ind As List(Of Integer)) As Boolean
        If Ind.Count > 1 Then
            Dim i, ii As Integer
            Dim GoodC As Boolean
            ' For each expected index i, a linear search looks for it among all entries, so the
            ' cost grows with the square of the count.
            For i = 0 To Ind.Count - 1
                ii = i
                GoodC = False
                For j As Integer = 0 To Ind.Count - 1
                    If Ind(j) = ii Then
                        'Good Index
                        GoodC = True
                        Exit For
                    End If
                Next
                If Not GoodC Then
                    'Problem
                    Return False
                End If
            Next
        Else
            ' Lists with fewer than two items are accepted as they are.
            Return True
        End If
        Return True
    End Function
    ''' <summary>
    ''' Reorders farm feeds only when Ranks passes CheckIndexes. The farm object is changed first,
    ''' then the database, where errors are ignored, and then the available-feeds grid of Feed_CT if
    ''' that screen exists. Bad ranks change nothing.
    ''' </summary>
    Public Sub Reorder_Farm_Feeds(ByVal FeedIDs As List(Of String), ByVal Ranks As List(Of Integer))
        If CheckIndexes(Ranks) Then
            Farm.Reorder_Farm_Feeds(FeedIDs, Ranks)

            Try
                ' A database failure leaves the in-memory order changed while the stored order
                ' stays as it was.
                FarmDB_Change_Feed_Indices(FeedIDs, Ranks)
            Catch ex As Exception
            End Try
            If Feed_CT IsNot Nothing Then Feed_CT.SetUp_Available_Feeds_Grid()
        End If
    End Sub
    ''' <summary>
    ''' Lists the farm feed IDs that no recipe in the database uses directly. With Exclude_Mix_Feeds
    ''' True, a feed that is an ingredient of a composite used by a recipe also counts as used.
    ''' Example: a recipe feeds Hay and Mix M, M contains Corn, and the farm also has Straw. False
    ''' returns Corn and Straw; True returns Straw only.
    ''' </summary>
    Public Function Get_Unused_Farm_Feeds(ByVal Exclude_Mix_Feeds As Boolean) As List(Of String)
        Dim Unused_FeedIDs As List(Of String) = New List(Of String)
        ' Recipes are read from the database by name, not from open screens.
        Dim Rnames As List(Of String) = FarmDB_Get_RecipeNames()
        Dim UsedIDs As List(Of String) = New List(Of String)
        Dim IDs_Mixes As List(Of String) = New List(Of String)
        Dim Comps As List(Of clsComposite) = New List(Of clsComposite)
        Dim RFID As String
        If Rnames.Count > 0 Then
            For i As Integer = 0 To Rnames.Count - 1
                Dim R As clsRecipe = FarmDB_Get_Recipe(Rnames(i))
                If R.Feeds.Count > 0 Then
                    For j As Integer = 0 To R.Feeds.Count - 1
                        RFID = R.FeedID(j)
                        If Not UsedIDs.Contains(RFID) Then UsedIDs.Add(RFID)
                        ' Composites are collected only when mix ingredients must count as used.
                        If Exclude_Mix_Feeds Then
                            If TypeOf (R.Feeds(j)) Is clsComposite AndAlso Not IDs_Mixes.Contains(RFID) Then
                                IDs_Mixes.Add(RFID)
                                ' A copy of each distinct composite is kept for the ingredient
                                ' check below.
                                Comps.Add(New clsComposite(DirectCast(R.Feeds(j), clsComposite)))
                            End If
                        End If
                    Next
                End If
            Next
        End If
        If Farm.Feeds.Count > 0 Then
            For j As Integer = 0 To Farm.Feeds.Count - 1
                If Not UsedIDs.Contains(Farm(j).ID) Then
                    If Not Exclude_Mix_Feeds Then
                        Unused_FeedIDs.Add(Farm(j).ID)
                    Else
                        Dim Add_C As Boolean = False
                        If Comps.Count > 0 Then
                            For k As Integer = 0 To Comps.Count - 1
                                ' ContainsFeed is called with False; a match in any kept composite
                                ' is enough.
                                If Comps(k).ContainsFeed(Farm(j).ID, False) Then
                                    Add_C = True
                                    Exit For
                                End If
                            Next
                        End If
                        ' A feed found in no kept composite is listed as unused.
                        If Not Add_C Then Unused_FeedIDs.Add(Farm(j).ID)
                    End If
                End If
            Next
        End If
        Return Unused_FeedIDs
    End Function

#Region " Farm File Names "

    ''' <summary>
    ''' The date and time stamp that farm file names carry after the farm name, for example
    ''' "Home Farm_20240131_154502.jalnenex_cattle_pro".
    ''' </summary>
    Private ReadOnly FarmFileStamp As New System.Text.RegularExpressions.Regex("_\d{8}_\d{6}$")

    ''' <summary>
    ''' Appends the current date and time to a farm name, with the farm file extension when
    ''' AddExtension is True.
    ''' </summary>
    Public Function AddTimeDateStampToFarmName(ByVal FarmName As String, Optional ByVal AddExtension As Boolean = True) As String
        ' The stamp is local time to the second in 24-hour form, so two names made within the same
        ' second are equal.
        Dim Stamped As String = FarmName & "_" & Now.ToString("yyyyMMdd_HHmmss")
        If AddExtension Then Stamped &= ".jalnenex_cattle_pro"
        Return Stamped
    End Function

    ''' <summary>
    ''' The farm name alone from a farm file path or name: no folder, extension or date and time
    ''' stamp.
    ''' </summary>
    Public Function GetCleanFarmName(ByVal FarmFilePathName As String) As String
        If String.IsNullOrEmpty(FarmFilePathName) Then Return ""
        Dim Name As String = System.IO.Path.GetFileName(FarmFilePathName.Replace("\", System.IO.Path.DirectorySeparatorChar))
        ' The extension test ignores case, and the stamp is removed only where it ends the name,
        ' as FarmFileStamp requires.
        If Name.ToLower.EndsWith(".jalnenex_cattle_pro") Then Name = Name.Substring(0, Name.Length - ".jalnenex_cattle_pro".Length)
        ' A name with no stamp comes back unchanged: "Herd.jalnenex_cattle_pro" gives "Herd", as
        ' does "Herd_yyyyMMdd_HHmmss.jalnenex_cattle_pro".
        Return FarmFileStamp.Replace(Name, "")
    End Function

    ''' <summary>
    ''' The farm file name with its date and time stamp and extension, without the folder.
    ''' </summary>
    Public Function GetCleanFarmName_w_DateTime(ByVal FarmFilePathName As String) As String
        ' Backslashes are turned into the platform separator before the file name is taken.
        Return System.IO.Path.GetFileName(FarmFilePathName.Replace("\", System.IO.Path.DirectorySeparatorChar))
    End Function

    ''' <summary>
    ''' The last folder name of a folder path.
    ''' </summary>
    Public Function GetFolderName(ByVal FolderPath As String) As String
        ' A trailing separator is trimmed first, so "...\Backups\Herd\" gives "Herd" instead of
        ' "".
        Return System.IO.Path.GetFileName(FolderPath.Replace("\", System.IO.Path.DirectorySeparatorChar).TrimEnd(System.IO.Path.DirectorySeparatorChar))
    End Function

    ''' <summary>
    ''' A farm name holds letters, digits, spaces and underscores only, and starts with a letter
    ''' when FirstCharMustBeLetter is True.
    ''' </summary>
    Public Function IsNameValid(ByVal Name As String, Optional ByVal FirstCharMustBeLetter As Boolean = True) As Boolean
        ' An empty or all-space name fails before checkAlphaNumeric is called.
        Return Trim(Name) <> "" AndAlso checkAlphaNumeric(Name, FirstCharMustBeLetter)
    End Function

    ''' <summary>
    ''' Asks for the name of a new farm until a valid one is entered. Returns "" when the user
    ''' cancels.
    ''' </summary>
    Public Function GetGoodFarmName() As String
        ' The entry is trimmed. An empty entry, which Cancel also gives, returns ""; an invalid
        ' one shows the naming rules and asks again.
        Do
            Dim FarmName As String = Trim(InputBox(RM.GetString("Please enter a name for the new farm:"), RM.GetString("Create Farm")))
            If FarmName = "" Then Return ""
            If IsNameValid(FarmName, True) Then Return FarmName
            MsgBox(RM.GetString("Farm_Name_Reqs_Msg"), MsgBoxStyle.Information, RM.GetString("Invalid Farm Name"))
        Loop
    End Function

#End Region

    ''' <summary>
    ''' The task dialog description that TaskDialog.Show displays: title, icon, heading, text,
    ''' buttons, background, the command of its check box and the footer.
    ''' </summary>
    Public Function CreateTaskDialogInfo(ByVal Title As String, ByVal DialogIcon As eTaskDialogIcon, ByVal Header As String, ByVal Text As String,
                                         ByVal Buttons As eTaskDialogButton, ByVal BackgroundColor As eTaskDialogBackgroundColor,
                                         ByVal CheckBoxCommand As Command, ByVal FooterText As String) As TaskDialogInfo
        Return New TaskDialogInfo(Title, DialogIcon, Header, Text, Buttons, BackgroundColor, CheckBoxCommand, FooterText)
    End Function

    ''' <summary>
    ''' The file name alone, without its folder or extension.
    ''' </summary>
    Public Function GetCleanFileName(ByVal FilePathName As String) As String
        Return System.IO.Path.GetFileNameWithoutExtension(FilePathName.Replace("\", System.IO.Path.DirectorySeparatorChar))
    End Function

    ''' <summary>
    ''' Plays the ration shot sound chosen in the settings (Ration_Shots_Sound_Value). None plays
    ''' nothing, and a sound that can't be played is skipped.
    ''' </summary>
    Public Sub Play_Ration_Shot()
        Dim Sound As System.IO.Stream
        ' The stored integer is cast to RationShotSound and mapped to its resource stream.
        Select Case CType(My.Settings.Ration_Shots_Sound_Value, RationShotSound)
            Case RationShotSound.ShutterClick : Sound = My.Resources.ShutterClick
            Case RationShotSound.Cow : Sound = My.Resources.Cow
            Case RationShotSound.ToyCow : Sound = My.Resources.ToyCow
            Case RationShotSound.BusHorn : Sound = My.Resources.BusHorn
            Case RationShotSound.Chimp : Sound = My.Resources.Chimp
            Case RationShotSound.HandClap : Sound = My.Resources.HandClap
            Case RationShotSound.CorkPop : Sound = My.Resources.CorkPop
            Case RationShotSound.Laser : Sound = My.Resources.Laser
            Case RationShotSound.Mechanical : Sound = My.Resources.Mechanical
            Case RationShotSound.SyntheticBeep : Sound = My.Resources.SyntheticBeep
            Case RationShotSound.Gun357 : Sound = My.Resources.Gun357
            Case RationShotSound.Gun38 : Sound = My.Resources.Gun38
            ' None, and any value with no case of its own, ends the sub without sound.
            Case Else : Exit Sub
        End Select
        Try
            ' Background mode returns at once while the sound plays; playback errors are ignored.
            My.Computer.Audio.Play(Sound, AudioPlayMode.Background)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the settings that "JALNENEX Background Updating.exe" reads into its configuration
    ''' file beside the program, as appSettings entries. A file that can't be written is skipped.
    ''' </summary>
    Public Sub Save_Background_App_Info()
        ' Each key is the name of the setting it carries; a Nothing value is written below as an
        ' empty string.
        Dim Values As New Dictionary(Of String, String) From {
            {"JALNENEX_dotCattle_FolderPath", My.Settings.JALNENEX_dotCattle_FolderPath},
            {"Feedbanks_Folder_Path", Feedbanks_Folder_Path},
            {"UserID", My.Settings.UserID},
            {"CompanyID_Hash", My.Settings.CompanyID_Hash},
            {"Auto_Check_JALNENEX_Feeds_Feedbank", CStr(My.Settings.Auto_Check_JALNENEX_Feeds_Feedbank)},
            {"Auto_Check_JALNENEX_Commercial_Feedbank", CStr(My.Settings.Auto_Check_JALNENEX_Commercial_Feedbank)},
            {"Auto_Check_JALNENEX_Tropical_Feedbank", CStr(My.Settings.Auto_Check_JALNENEX_Tropical_Feedbank)},
            {"Auto_Check_JALNENEX_EU_Feeds_Feedbank", CStr(My.Settings.Auto_Check_JALNENEX_EU_Feeds_Feedbank)},
            {"Auto_Check_Users_Guide", CStr(My.Settings.Auto_Check_Users_Guide)}}
        ' The first Catch filter calls Log_Message before a handler is chosen. Whatever it
        ' returns, the exception lands in one of the two empty handlers, so a failed write does
        ' not reach the caller.
        Try
            ' The config file beside the program is created or overwritten in full on each call,
            ' with indented output.
            Using Writer As Xml.XmlWriter = Xml.XmlWriter.Create(My.Application.Info.DirectoryPath & "\JALNENEX Background Updating.exe.config", New Xml.XmlWriterSettings With {.Indent = True})
                Writer.WriteStartElement("configuration")
                Writer.WriteStartElement("appSettings")
                For Each Value As KeyValuePair(Of String, String) In Values
                    Writer.WriteStartElement("add")
                    Writer.WriteAttributeString("key", Value.Key)
                    ' If() turns a Nothing value into "" so the attribute is always written.
                    Writer.WriteAttributeString("value", If(Value.Value, ""))
                    Writer.WriteEndElement()
                Next
                Writer.WriteEndElement()
                Writer.WriteEndElement()
            End Using
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception
        End Try
    End Sub

End Module
