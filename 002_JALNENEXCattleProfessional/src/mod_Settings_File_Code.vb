#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

''' <summary>
''' Loads a saved cattle settings file and applies it to the running program's user settings.
''' Get_dotCattle_Settings is the entry point for reading: it tries the current settings class and
''' then three older layouts through the PRE_ loader functions, and turns any older object into a
''' current clsCattle_Settings. Import_dotCattle_Settings takes that object, checks its expiry and
''' password, then copies its values into My.Settings. It also merges in its feed passwords,
''' templates and custom reports, saves, and closes the open child forms. Reset_Application_Settings
''' restores the screen-limiting settings to defaults and restarts the application, and
''' Convert_Value_To_Bit_Positions splits an integer into a Boolean array of its bits.
''' </summary>
Module mod_Settings_File_Code

#Region " Constants "

    Public Const Settings_File_Num As Integer = 1

#End Region

#Region " Get Cattel Settings Functions "

    ''' <summary>
    ''' Returns Nothing when no known layout can read the file, so callers must check for Nothing
    ''' before passing the result to Import_dotCattle_Settings.
    ''' </summary>
    Public Function Get_dotCattle_Settings(ByVal SettingsFile_PathName As String) As clsCattle_Settings

        Dim Cattle_Settings As clsCattle_Settings = Nothing
        Dim Version As Integer = -1

        ' The current layout is tried first so the usual case returns at once without entering the
        ' fallback loop.
        Cattle_Settings = Get_Current_dotCattle_Settings(SettingsFile_PathName)
        If Not IsNothing(Cattle_Settings) Then Return Cattle_Settings

        Do While IsNothing(Cattle_Settings)

            ' Version starts at -1, so the first pass is case 0, then 1, 2 and 3. The older
            ' layouts are tried in the order the Select lists them, and the first one that
            ' deserializes wins. For example, a file readable only as the third older type fails
            ' at 0, 1 and 2 and is returned, converted, at 3.
            Version += 1
            Select Case Version
                Case 0
                    Cattle_Settings = Get_Current_dotCattle_Settings(SettingsFile_PathName)
                Case 1
                    ' Each older object is passed to a clsCattle_Settings constructor overload
                    ' that takes that type, so every success path returns the current class.
                    Dim Feed_Data As clsCattle_Settings_PRE_05_31_2014 = Get_PRE_05_31_2014_dotCattle_Settings(SettingsFile_PathName)
                    If Not IsNothing(Feed_Data) Then Cattle_Settings = New clsCattle_Settings(Feed_Data)
                Case 2
                    Dim Feed_Data As clsCattle_Settings_PRE_03_15_2015 = Get_PRE_03_15_2015_dotCattle_Settings(SettingsFile_PathName)
                    If Not IsNothing(Feed_Data) Then Cattle_Settings = New clsCattle_Settings(Feed_Data)
                Case 3
                    Dim Feed_Data As clsCattle_Settings_PRE_08_24_2015 = Get_PRE_08_24_2015_dotCattle_Settings(SettingsFile_PathName)
                    If Not IsNothing(Feed_Data) Then Cattle_Settings = New clsCattle_Settings(Feed_Data)
                ' Once every layout has been tried, the negative sentinel makes the check below
                ' return Nothing instead of looping again.
                Case Else
                    Version = -999
            End Select

            ' A result ends the search at once. A non-negative Version means more layouts remain,
            ' and only the sentinel from Case Else reaches Return Nothing.
            If Not IsNothing(Cattle_Settings) Then
                Return Cattle_Settings
            ElseIf Version >= 0 Then
                Continue Do
            Else
                Return Nothing
            End If

        Loop

        Return Cattle_Settings

    End Function
    ''' <summary>
    ''' Reads the file as a serialized clsCattle_Settings and returns a new copy built from it. A
    ''' missing file, a read error, or a stream holding a different type all give Nothing rather
    ''' than an exception.
    ''' </summary>
    Public Function Get_Current_dotCattle_Settings(ByVal SettingsFile_PathName As String) As clsCattle_Settings

        Dim fs As IO.FileStream = Nothing

        ' A missing file returns Nothing without opening anything, which lets
        ' Get_dotCattle_Settings move on to the next layout.
        If IO.File.Exists(SettingsFile_PathName) Then
            Try
                fs = IO.File.OpenRead(SettingsFile_PathName)
                Dim binaryFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' The binder is consulted by BinaryFormatter to resolve the type names recorded in
                ' the stream. All four loaders set the same binder, so changes to it affect every
                ' layout.
                binaryFormatter.Binder = New ProgramFileTypeBinder()
                ' CType throws InvalidCastException when the stream holds another settings type,
                ' and the Catch turns that into Nothing. That is how the caller learns to try the
                ' next layout.
                Dim Out_Data As New clsCattle_Settings(CType(binaryFormatter.Deserialize(fs), clsCattle_Settings))
                fs.Close()
                Return Out_Data
            Catch ex As System.Exception
                ' Closing is attempted on the failure path as well, and whether or not the close
                ' succeeds the function returns Nothing.
                Try
                    fs.Close()
                Catch ex2 As System.Exception
                    Return Nothing
                End Try

                Return Nothing
            End Try
        Else
            Return Nothing
        End If

    End Function
    ''' <summary>
    ''' Identical in flow to Get_Current_dotCattle_Settings, but it casts to and copies the older
    ''' type. Any failure, including a type mismatch, returns Nothing.
    ''' </summary>
    Public Function Get_PRE_05_31_2014_dotCattle_Settings(ByVal SettingsFile_PathName As String) As clsCattle_Settings_PRE_05_31_2014

        Dim fs As IO.FileStream = Nothing

        If IO.File.Exists(SettingsFile_PathName) Then
            Try
                fs = IO.File.OpenRead(SettingsFile_PathName)
                Dim binaryFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                binaryFormatter.Binder = New ProgramFileTypeBinder()
                Dim Out_Data As New clsCattle_Settings_PRE_05_31_2014(CType(binaryFormatter.Deserialize(fs), clsCattle_Settings_PRE_05_31_2014))
                fs.Close()
                Return Out_Data
            Catch ex As System.Exception
                Try
                    fs.Close()
                Catch ex2 As System.Exception
                    Return Nothing
                End Try

                Return Nothing
            End Try
        Else
            Return Nothing
        End If

    End Function
    ''' <summary>
    ''' Same open, deserialize, cast and copy sequence for the second older layout. Any exception or
    ''' a missing file returns Nothing.
    ''' </summary>
    Public Function Get_PRE_03_15_2015_dotCattle_Settings(ByVal SettingsFile_PathName As String) As clsCattle_Settings_PRE_03_15_2015

        Dim fs As IO.FileStream = Nothing

        If IO.File.Exists(SettingsFile_PathName) Then
            Try
                fs = IO.File.OpenRead(SettingsFile_PathName)
                Dim binaryFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                binaryFormatter.Binder = New ProgramFileTypeBinder()
                Dim Out_Data As New clsCattle_Settings_PRE_03_15_2015(CType(binaryFormatter.Deserialize(fs), clsCattle_Settings_PRE_03_15_2015))
                fs.Close()
                Return Out_Data
            Catch ex As System.Exception
                Try
                    fs.Close()
                Catch ex2 As System.Exception
                    Return Nothing
                End Try

                Return Nothing
            End Try
        Else
            Return Nothing
        End If

    End Function
    ''' <summary>
    ''' Same sequence for the third older layout, the last one Get_dotCattle_Settings tries before
    ''' giving up.
    ''' </summary>
    Public Function Get_PRE_08_24_2015_dotCattle_Settings(ByVal SettingsFile_PathName As String) As clsCattle_Settings_PRE_08_24_2015

        Dim fs As IO.FileStream = Nothing

        If IO.File.Exists(SettingsFile_PathName) Then
            Try
                fs = IO.File.OpenRead(SettingsFile_PathName)
                Dim binaryFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                binaryFormatter.Binder = New ProgramFileTypeBinder()
                Dim Out_Data As New clsCattle_Settings_PRE_08_24_2015(CType(binaryFormatter.Deserialize(fs), clsCattle_Settings_PRE_08_24_2015))
                fs.Close()
                Return Out_Data
            Catch ex As System.Exception
                Try
                    fs.Close()
                Catch ex2 As System.Exception
                    Return Nothing
                End Try

                Return Nothing
            End Try
        Else
            Return Nothing
        End If

    End Function

#End Region

#Region " Import Cattel Settings Functions "

    ''' <summary>
    ''' Settings is read with no Nothing check, so the caller must pass the non-Nothing result of
    ''' Get_dotCattle_Settings. The expiry and password checks can end the routine before any
    ''' setting is written.
    ''' </summary>
    Public Sub Import_dotCattle_Settings(Settings As clsCattle_Settings)

        ' Check if the file has expired.
        ' ------------------------------
        Dim Serial_Number As String = ""
        With Settings
            ' Expiry is checked only when No_Expiration is False. A date earlier than the current
            ' local time stops the import with nothing changed.
            If .No_Expiration = False Then
                If .ExpirationDate < Now Then
                    MsgBox("This JALNENEX.Cattle.Professional Settings File has expired.  Please contact your company's JALNENEX administrator for a current version.", MsgBoxStyle.Information, "Settings File Expired")
                    Exit Sub
                End If
            End If
        End With

        ' Check for a valid password.
        ' ---------------------------
        Dim Password_Entered As String
        Dim Password_Valid As Boolean
        ' An empty stored password skips the prompt entirely. Otherwise the user is asked
        ' repeatedly until the entry matches.
        If Settings.Password <> "" Then
            Password_Valid = False
            Do While Not Password_Valid
                Password_Entered = InputBox("Please enter the password to access this JALNENEX.Cattle.Professional Settings File:")
                ' InputBox returns an empty string when cancelled, so a cancel or an all-blank
                ' entry leaves the routine without applying anything.
                If Trim(Password_Entered) = "" Then Exit Sub
                ' Both sides are trimmed, so leading or trailing spaces in either the entry or the
                ' stored password do not cause a mismatch.
                If Trim(Password_Entered) <> Trim(Settings.Password) Then
                    MsgBox("The entered password is incorrect.  Please try again.", MsgBoxStyle.Information, "Invalid Password")
                    Password_Valid = False
                Else
                    Password_Valid = True
                End If
            Loop
        End If

        ' Set the user's settings.
        ' ------------------------

        With Settings
            ' The stored hash is replaced only when the file asks for it. The decode below still
            ' runs on whatever hash is already stored, so CompanyID is refreshed even when the
            ' file leaves the hash alone.
            If .SetCompany_ID Then My.Settings.CompanyID_Hash = .Company_ID_Hash
            If My.Settings.CompanyID_Hash <> "" Then
                CompanyID = Get_CompanyID_From_Encrypted_CompanyID(My.Settings.CompanyID_Hash)
            End If

            ' Set Company Information
            ' -----------------------
            My.Settings.CompanyName = .Company_Name
            My.Settings.CompanyPhone = .Company_Phone
            My.Settings.CompanyFax = .Company_Fax

            ' Set the language
            ' ----------------
            My.Settings.UseRegionalSettings = .UseRegionalSettings
            My.Settings.Language = .Language

            ' Set the metric
            ' --------------
            My.Settings.Metric = .Metric
            ' The switch change and toolbar refresh happen while SettingUpSwitchButtons is True
            ' and before it is reset. Keep any new switch updates between these two flag
            ' assignments.
            MainForm.SettingUpSwitchButtons = True
            If My.Settings.Metric Then
                MainForm.swBtnUnits.Value = True
            Else
                MainForm.swBtnUnits.Value = False
            End If
            MainForm.Toolbar.Refresh()
            MainForm.SettingUpSwitchButtons = False

            ' Set the energy units
            ' --------------------
            My.Settings.EnergyUnits = .EnergyUnits

            ' Set the currency units
            ' ----------------------
            My.Settings.CurrencyUnits = .CurrencyUnits
            My.Settings.MinorCurrencyUnits = .MinorCurrencyUnits
            My.Settings.MilkPrice_Minor_Currency = .MilkPrice_Minor_Currency
            My.Settings.MilkPrice_cwt = .MilkPrice_cwt

            ' Set the feed information
            ' ------------------------
            My.Settings.ForagesDecimalStr = .Feed_Decimals_Forages
            My.Settings.ConcDecimalStr = .Feed_Decimals_Concentrates
            My.Settings.MinVitDecimalStr = .Feed_Decimals_Minerals
            My.Settings.CompositesDecimalStr = .Feed_Decimals_Composites
            My.Settings.Show_FBW_Variables = .Show_FBW_Variables
            My.Settings.Show_SBW_Variables = .Show_SBW_Variables

            ' Set the default font
            ' --------------------
            My.Settings.ProgramFont = .ProgramFont

            ' Set the default grid colors
            ' ---------------------------
            My.Settings.OddRowColor = .OddRowColor
            My.Settings.EvenRowColor = .EvenRowColor

            ' Set the default zoom
            ' --------------------
            My.Settings.DefaultZoom = .DefaultZoom

            ' Set the default report header and footer
            ' ----------------------------------------
            My.Settings.ReportHeader = .ReportHeader
            My.Settings.ReportFooter = .ReportFooter

            ' Set Show Report Status
            ' ----------------------
            My.Settings.ShowRationResultsReportStatus = .ShowRationResultsReportStatus

            ' Set Ration Cost Per Head Calculation
            ' ------------------------------------
            My.Settings.OPS_Ration_Show_Cost_per_Head = .OPS_Ration_Show_Cost_per_Head

            ' Show the unfed recipe feeds on the reports
            ' ------------------------------------------
            My.Settings.Show_Unfed_Recipe_Feeds_On_Reports = .Show_Unfed_Recipe_Feeds_On_Reports

            ' Show the lines around the custom reports
            ' ----------------------------------------
            My.Settings.Show_Custom_Report_Grid_Lines = .Show_Custom_Report_Grid_Lines

            ' Set the reports disclaimer
            ' --------------------------
            My.Settings.Disclaimer = .Disclaimer

            ' Set the reports disclaimer use
            ' ------------------------------
            My.Settings.UseDisclaimer = .UseDisclaimer

            ' Set the reports logo use
            ' ------------------------
            My.Settings.UseLogos = .UseLogo

            ' Set confirmation when unlocking feeds
            ' -------------------------------------
            My.Settings.ConfirmFeedUnlocking = .ConfirmFeedUnlocking

            ' Set confirmation when removing feeds
            ' ------------------------------------
            My.Settings.ConfirmFeedRemoval = .ConfirmFeedRemoval

            ' Set the default for Auto Overwrite Existing Feeds when transfering Feeds
            ' ------------------------------------------------------------------------
            My.Settings.Auto_Overwrite_Existing_Feeds_On_Transfer = .Auto_Overwrite_Existing_Feeds_On_Transfer

            ' Set the default for Show Last Update Date when viewing Feeds CPM details
            ' ------------------------------------------------------------------------
            My.Settings.Feeds_CPM_Show_Last_Update_Date = .Feeds_CPM_Show_Last_Update_Date

            ' Set the default for Automatically Update Opt Feed Costs
            ' -------------------------------------------------------
            My.Settings.Auto_Update_Opt_Feed_Costs = .Auto_Update_Opt_Feed_Costs

            ' Set the settings file feed passwords into the Feed Passwords Key
            ' ----------------------------------------------------------------
            Dim New_Password As String
            Dim New_Passwords As List(Of String)
            ' Feed passwords are merged, not replaced. The current list is copied, and only
            ' entries not already present are appended, keeping their order. For example, current
            ' {a, b} plus file {b, c} gives {a, b, c}. Edit_Setting then stores the merged list.
            ' An empty file list leaves the existing passwords untouched.
            If .FeedPwds.Count > 0 Then

                ' Initialize the New Password List with the current passwords
                ' ------------------------------------------------------------
                New_Passwords = New List(Of String)(mod_Main.FeedPasswords)

                ' Check the Settings file passwords
                ' ---------------------------------
                For Each New_Password In .FeedPwds
                    ' List.Contains compares whole strings, so a duplicate is skipped only when it
                    ' matches an existing password exactly.
                    If Not New_Passwords.Contains(New_Password) Then
                        ' Add the new password in
                        ' -----------------------
                        New_Passwords.Add(New_Password)
                    End If
                Next

                ' Set the completed passwords list into the Key and the global variable
                ' ---------------------------------------------------------------------
                mod_ProgramOperations.Edit_Setting("FeedPasswords", New_Passwords)

            End If

            ' Set the multiple recipe screens settings
            ' ----------------------------------------
            My.Settings.Multiple_Recipe_Screens = .Multiple_Recipe_Screens
            My.Settings.Ration_Shots_Sound_Value = .Ration_Shots_Sound_Value
            My.Settings.Auto_Create_First_Ration_Shot = .Auto_Create_First_Ration_Shot
            My.Settings.Recipes_RationShots_Warning = .Recipes_RationShots_Warning

            ' Set Predicted DMI Equation to use
            ' ---------------------------------
            My.Settings.Pred_DMI_Equation = .Pred_DMI_Equation

            ' Set Feedsheet report column shading
            ' -----------------------------------
            My.Settings.FeedingSheet_Report_Column_Shading = .FeedingSheet_Report_Column_Shading

            ' Set Printing Spanish Feed Sheets
            ' --------------------------------
            My.Settings.Print_Feeding_Sheet_In_Spanish = .Print_Feeding_Sheet_In_Spanish

            ' Set Automatically updating the Ration Shot Feed Edits
            ' -----------------------------------------------------
            My.Settings.Update_Feed_Edits_On_Ration_Shots = .Update_Feed_Edits_On_Ration_Shots

            ' Set Showing the Snapshot columns on the Recipes Feeds Screen
            ' ------------------------------------------------------------
            My.Settings.Recipes_Show_Snapshot_Columns = .Recipes_Show_Snapshot_Columns

            ' Set Confirming the Snapshot to Working transfer on the Recipes Feeds Screen
            ' ---------------------------------------------------------------------------
            My.Settings.Recipes_Confirm_Snapshot_Working_Transfer = .Recipes_Confirm_Snapshot_Working_Transfer

            ' Farm Exculded Reports
            ' ---------------------
            My.Settings.Farm_Excluded_Reports = .Farm_Excluded_Reports

            ' Locations Screen Inputs
            ' ----------------------
            My.Settings.Locations_Full_Inputs = .Locations_Full_Inputs

            ' Cattle Screen Inputs
            ' --------------------
            My.Settings.Cattle_Full_Inputs = .Cattle_Full_Inputs

            ' Farm Feeds
            ' ----------
            My.Settings.Feeds_Show_Expanded_Option = .Feeds_Show_Expanded_Option
            My.Settings.Feeds_Expanded_Excluded_Tabs = .Feeds_Expanded_Excluded_Tabs
            My.Settings.Feeds_Edit_Dialog_Excluded_Sections = .Feeds_Edit_Dialog_Excluded_Sections

            ' MyFeedbanks
            ' -----------
            My.Settings.MyFeedbanks_Show_Non_Company_Feedbanks = .MyFeedbanks_Show_Non_Company_Feedbanks
            My.Settings.MyFeedbanks_Show_JALNENEX_Feedbank = .MyFeedbanks_Show_JALNENEX_Feedbank

            ' Recipes Screen
            ' --------------
            My.Settings.Recipes_Screen_Excluded_Tabs = .Recipes_Screen_Excluded_Tabs

            ' Recipes Screen Toolbar
            ' ----------------------
            My.Settings.Recipes_Toolbar_Excluded_Buttons = .Recipes_Toolbar_Excluded_Buttons

            ' Ration Tab
            ' ----------
            My.Settings.Ration_Tab_Excluded_Tabs = .Ration_Tab_Excluded_Tabs

            ' Reports
            ' -------
            My.Settings.Reports_Excluded = .Reports_Excluded

            ' Custom Reports
            ' --------------
            My.Settings.Custom_Reports_Label = .Custom_Reports_Label
            My.Settings.Show_Custom_Reports_Button = .Show_Custom_Reports_Button

            ' Set the Ration Output Templates into the program
            ' ------------------------------------------------
            Dim RO_Template_Name As String
            Dim New_RO_Template As Boolean
            ' A template is saved only when no loaded template has the same name, so existing
            ' templates of that name are never overwritten. The lookup uses RO_Templates as it was
            ' before this loop, so two file templates sharing a new name would both reach Save.
            If .ROTs.Count > 0 Then
                For x = 0 To .ROTs.Count - 1

                    RO_Template_Name = .ROTs(x).Name
                    New_RO_Template = True
                    If RO_Templates.Count > 0 Then
                        For Each Template In RO_Templates
                            If Template.Name = RO_Template_Name Then
                                New_RO_Template = False
                                Exit For
                            End If
                        Next
                    End If

                    ' Each file template is wrapped in a new clsRationOutputTemplate before
                    ' saving, so the saved object is separate from the one held by Settings.
                    If New_RO_Template Then mod_RationOuputFunctions.Save_Ration_Outputs_Template(New clsRationOutputTemplate(.ROTs(x)))

                Next
                ' Reloading after all saves refreshes RO_Templates so the program sees the newly
                ' added templates.
                mod_RationOuputFunctions.Load_Ration_Output_Templates()
            End If

            ' Set the Environmental Templates into the program
            ' ----------------------------------------------------
            Dim ENV_Template_Name As String
            Dim New_ENV_Template As Boolean
            ' Environmental templates follow the same rule: match by name against Env_Templates,
            ' save only unmatched ones, then reload once after the loop.
            If .ENV_Templates.Count > 0 Then
                For x = 0 To .ENV_Templates.Count - 1

                    ENV_Template_Name = .ENV_Templates(x).Name
                    New_ENV_Template = True
                    If Env_Templates.Count > 0 Then
                        For Each Template In Env_Templates
                            If Template.Name = ENV_Template_Name Then
                                New_ENV_Template = False
                                Exit For
                            End If
                        Next
                    End If

                    ' Save this new template to the program
                    ' -------------------------------------
                    If New_ENV_Template Then mod_Monthly_Template_Functions.Save_Monthly_Environmental_Template(New clsMonthly_ENV_Template(.ENV_Templates(x), ""))

                Next
                ' The reload runs only when the file carried at least one environmental template,
                ' even if none of them turned out to be new.
                mod_Monthly_Template_Functions.Load_Monthly_Environmental_Templates()
            End If

            ' Set the Activity Templates into the program
            ' ----------------------------------------------------
            Dim ACT_Template_Name As String
            Dim New_ACT_Template As Boolean
            ' Activity templates follow the same name-match, save and reload pattern against
            ' Act_Templates.
            If .ACT_Templates.Count > 0 Then
                For x = 0 To .ACT_Templates.Count - 1

                    ACT_Template_Name = .ACT_Templates(x).Name
                    New_ACT_Template = True
                    If Act_Templates.Count > 0 Then
                        For Each Template In Act_Templates
                            If Template.Name = ACT_Template_Name Then
                                New_ACT_Template = False
                                Exit For
                            End If
                        Next
                    End If

                    ' Save this new template to the program
                    ' -------------------------------------
                    If New_ACT_Template Then mod_Monthly_Template_Functions.Save_Monthly_Activity_Template(New clsMonthly_ACT_Template(.ACT_Templates(x), ""))

                Next
                mod_Monthly_Template_Functions.Load_Monthly_Activity_Templates()
            End If

            ' LactDriver Settings
            ' -------------------
            My.Settings.LDC_Default_RO_Template = .LDC_Default_RO_Template

            ' Lactbeef Settings
            ' -----------------
            My.Settings.LBC_Default_RO_Template = .LBC_Default_RO_Template

            ' Disease Cost Settings
            ' -----------------
            My.Settings.DC_Default_RO_Template = .DC_Default_RO_Template

            ' Reproductive Health Cost Settings
            ' ---------------------------------
            My.Settings.RH_Default_RO_Template = .RH_Default_RO_Template

            ' Grazing Feeds Settings
            ' ----------------------
            My.Settings.GF_Default_RO_Template = .GF_Default_RO_Template

            ' Daiy Processing Settings
            ' ----------------------
            My.Settings.DP_Default_RO_Template = .DP_Default_RO_Template

            ' Save the User Settings
            ' ----------------------
            My.Settings.Save()

            ' Set the custom reports into the program
            ' ---------------------------------------------
            Dim CR_Name As String
            Dim New_CR As Boolean
            ' Custom reports are saved through CustomReport_Functions rather than My.Settings,
            ' which is why this block can sit after the first Save.
            If .CRs.Count > 0 Then
                ' The existing report names are fetched once before the loop. A report is skipped
                ' when its name is already in that list, so existing reports keep their current
                ' content.
                Dim Current_Custom_Reports As List(Of String) = CustomReport_Functions.Get_Custom_Reports()
                For x = 0 To .CRs.Count - 1

                    CR_Name = .CRs(x).Name
                    New_CR = True
                    If Current_Custom_Reports.Contains(CR_Name) Then New_CR = False

                    ' A new clsCustomReport is built from the name, outputs and Show_Ration flag
                    ' of each file report before it is saved.
                    If New_CR Then CustomReport_Functions.Save_Custom_Report(New clsCustomReport(.CRs(x).Name, .CRs(x).Outputs, .CRs(x).Show_Ration))

                Next
            End If

            ' FPs
            ' ------------------
            My.Settings.FPs_Server_Address = .FPs_ServerAddress
            My.Settings.FPs_Directory = .FPs_Directory
            My.Settings.FPs_User_Name = .FPs_UserName
            My.Settings.FPs_Password = .FPs_Password
            My.Settings.FPs_File_Name = .FPs_FileName
            My.Settings.FPs_Reconcile_Type = .FPs_Reconcile_Type

            ' Feedbanks
            ' ---------
            My.Settings.Feedbanks_Server_Address = .Feedbanks_ServerAddress
            My.Settings.Feedbanks_Directory = .Feedbanks_Directory
            My.Settings.Feedbanks_User_Name = .Feedbanks_UserName
            My.Settings.Feedbanks_Password = .Feedbanks_Password

            ' The FTP list is joined into one string with "|||" between entries and no trailing
            ' separator. For example, three entries x, y, z become "x|||y|||z", and an empty list
            ' stores an empty string.
            Dim Feedbanks As String = ""
            If .Feedbanks_FTP_List.Count > 0 Then
                For x = 0 To .Feedbanks_FTP_List.Count - 1
                    Feedbanks += .Feedbanks_FTP_List(x)
                    ' The separator is skipped after the last index (Count - 1), so no separator
                    ' is added after the final entry.
                    If x < .Feedbanks_FTP_List.Count - 1 Then Feedbanks += "|||"
                Next
            End If
            My.Settings.Feedbanks_FTP_List = Feedbanks

            ' Save the User Settings
            ' ----------------------
            My.Settings.Save()

        End With

        ' Adjust for Simple Feeds View
        ' ----------------------------
        If Not My.Settings.Feeds_Show_Expanded_Option Then
            ' Hiding the expanded feeds option also forces the simple feeds view, so the user
            ' cannot be left in a view the file disables.
            My.Settings.FarmFeeds_View_Option_Simple = True
            My.Settings.Save()
        End If

        ' Tell the user the settings were updated.
        ' ----------------------------------------
        MsgBox("Your application settings have now been set.", MsgBoxStyle.Information, "User Settings Set")

        ' Close all currently opened forms
        ' --------------------------------
        For Each frmChild As Form In MainForm.MdiChildren
            ' Each close has its own Try, so an exception from one child form does not stop the
            ' remaining forms from closing.
            Try
                frmChild.Close()
            Catch ex As System.Exception
            End Try
        Next

    End Sub
    ''' <summary>
    ''' Only the screen, tab and report limiting settings are reset here. Company data, units,
    ''' passwords, templates and server settings written by Import_dotCattle_Settings are left as
    ''' they are.
    ''' </summary>
    Public Sub Reset_Application_Settings()

        ' Zero is written to each Excluded, Excluded_Tabs and Excluded_Sections setting, and True
        ' to each Show and Full_Inputs flag.
        My.Settings.Farm_Excluded_Reports = 0
        My.Settings.Locations_Full_Inputs = True
        My.Settings.Cattle_Full_Inputs = True
        My.Settings.Feeds_Show_Expanded_Option = True
        My.Settings.Feeds_Expanded_Excluded_Tabs = 0
        My.Settings.Feeds_Edit_Dialog_Excluded_Sections = 0
        My.Settings.MyFeedbanks_Show_Non_Company_Feedbanks = True
        My.Settings.MyFeedbanks_Show_JALNENEX_Feedbank = True
        My.Settings.Recipes_Screen_Excluded_Tabs = 0
        My.Settings.Ration_Tab_Excluded_Tabs = 0
        My.Settings.Reports_Excluded = 0
        My.Settings.Custom_Reports_Label = "Custom Report"
        My.Settings.Show_Custom_Reports_Button = True
        My.Settings.Save()

        ' Tell the user the settings were updated.
        ' ----------------------------------------
        MsgBox("Your application settings have now been set.  The program will now restart.", MsgBoxStyle.Information, "User Settings Set")
        ' Save runs before the restart so the new values are on disk when the application starts
        ' again.
        Application.Restart()

    End Sub

#End Region

#Region " Functions "
    ''' <summary>
    ''' Decomposes Value greedily from the highest power of two down, marking each power that fits.
    ''' For example, 13 at x=3 is 13 &gt;= 8, so bit 3 is set and 5 remains; 5 sets bit 2 and leaves
    ''' 1; 1 fails at x=1 and sets bit 0, giving True at indexes 0, 2 and 3.
    ''' </summary>
    Public Function Convert_Value_To_Bit_Positions(Value As Integer) As Array

        ' The array has indexes 0 to 30, but the loop starts at 29, so index 30 is always False. A
        ' zero or negative Value leaves every entry False.
        Dim Positions(30) As Boolean

        For x = 29 To 0 Step -1
            If Value >= 2 ^ x Then
                Positions(x) = True
                ' 2 ^ x is a Double in Visual Basic, so the subtraction is converted back to
                ' Integer with CInt, as Option Strict requires.
                Value = CInt(Value - 2 ^ x)
            Else
                Positions(x) = False
            End If
        Next

        ' The Boolean array is returned as a plain Array, so callers must cast or index it as
        ' Boolean values.
        Return Positions

    End Function
#End Region

End Module
