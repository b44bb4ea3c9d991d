''' <summary>
''' Runs the startup check for JALNENEX downloads: announcements first, then four feedbanks and the
''' user's guide, each gated by its own auto-check setting and last-check date in My.Settings. For
''' each item, a missing local file leads to a yes/no prompt. On yes, a clsJALNENEX_Download_S3 is
''' built for that item's enum value and handed to frmDownload_Dialog. A file already present goes
''' to the item's own Update_..._S3 routine instead. Announcements_Check uses the last-write date of
''' the local announcements file as its schedule and shows frmAnnouncements only when freshly
''' fetched text is non-blank and differs from the copy held before.
''' </summary>
Module mod_Update_Downloads

    ''' <summary>
    ''' The five blocks run in a fixed order and are independent, so turning off one setting skips
    ''' only that block; with every setting on and nothing installed, one call can ask up to five
    ''' download questions in a row.
    ''' </summary>
    Public Sub Download_Updates()

        ' --- Available automatic downloads ---
        '   JALNENEX Feeds Feedbank
        '   JALNENEX Commercial Feedbank
        '   JALNENEX Tropical Feedbank
        '   JALNENEX EU Feeds Feedbank
        '   JALNENEX.Cattle.Professional User's Guide

        'Check for any new Announcements
        Announcements_Check()

        'JALNENEX Feeds Feedbank
        If My.Settings.Auto_Check_JALNENEX_Feeds_Feedbank = True Then
            ' Comparing date parts means this block acts at most once per calendar day: a stored
            ' date of today keeps the test false until the clock passes midnight.
            If DateTime.Now.Date > My.Settings.JALNENEX_Feeds_Feedbank_Last_Auto_Check Then
                Dim File_Exists As Boolean = False
                If System.IO.File.Exists(Feedbanks_Folder_Path & "\JALNENEX Feeds.jalnenex_feedbank") Then
                    File_Exists = True
                Else
                    File_Exists = False
                End If
                ' A missing file counts as not installed, so the user is asked rather than an
                ' update being attempted; an installed file goes straight to the update check
                ' without any prompt.
                If File_Exists = False Then
                    Dim strMessage As String = RM.GetString("The JALNENEX Feeds feedbank is not currently installed.") & "  " & RM.GetString("Would you like to download it now?")
                    Dim strTitle As String = RM.GetString("Download JALNENEX Feeds Feedbank?")
                    If MsgBox(strMessage, MsgBoxStyle.Question + MsgBoxStyle.YesNo, strTitle) = MsgBoxResult.Yes Then
                        ' The enum value picks which item the downloader fetches; the dialog
                        ' receives that downloader when it is constructed, and nothing further is
                        ' done with either here.
                        Dim clsJALNENEX_Download_S3 As New clsJALNENEX_Download_S3(JALNENEX_Downloads_Enum.JALNENEX_Feeds_Feedbank)
                        Dim frm_Download As New frmDownload_Dialog(clsJALNENEX_Download_S3)
                    Else
                        'User selected not to do automatic updates
                    End If
                Else
                    'Check for updates
                    Update_JALNENEX_Feeds_Feedbank_S3(False)
                End If
            End If
            ' This sits outside the date test, so it runs on every call while auto-check is on,
            ' and it records today whether the user answered yes or no; a declined prompt
            ' therefore comes back only on a later day.
            My.Settings.JALNENEX_Feeds_Feedbank_Last_Auto_Check = DateTime.Now.Date
            ' Saving after each block means an exception in a later block does not lose the date
            ' already recorded for this one.
            My.Settings.Save()
        End If

        'JALNENEX Commercial Feedbank
        If My.Settings.Auto_Check_JALNENEX_Commercial_Feedbank = True Then
            If DateTime.Now.Date > My.Settings.JALNENEX_Commercial_Feedbank_Last_Auto_Check Then
                Dim File_Exists As Boolean = False
                ' Same steps as the JALNENEX Feeds block, with this feedbank's file, message, enum
                ' value and settings.
                If System.IO.File.Exists(Feedbanks_Folder_Path & "\JALNENEX Commercial.jalnenex_feedbank") Then
                    File_Exists = True
                Else
                    File_Exists = False
                End If
                If File_Exists = False Then
                    Dim strMessage As String = RM.GetString("The JALNENEX Commercial feedbank is not currently installed.") & "  " & RM.GetString("Would you like to download it now?")
                    Dim strTitle As String = RM.GetString("Download JALNENEX Commercial Feedbank?")
                    If MsgBox(strMessage, MsgBoxStyle.Question + MsgBoxStyle.YesNo, strTitle) = MsgBoxResult.Yes Then
                        Dim clsJALNENEX_Download_S3 As New clsJALNENEX_Download_S3(JALNENEX_Downloads_Enum.JALNENEX_Commercial_Feedbank)
                        Dim frm_Download As New frmDownload_Dialog(clsJALNENEX_Download_S3)
                    Else
                        'User selected not to do automatic updates
                    End If
                Else
                    'Check for updates
                    Update_JALNENEX_Commercial_Feedbank_S3(False)
                End If
            End If
            My.Settings.JALNENEX_Commercial_Feedbank_Last_Auto_Check = DateTime.Now.Date
            My.Settings.Save()
        End If

        'JALNENEX Tropical Feedbank
        If My.Settings.Auto_Check_JALNENEX_Tropical_Feedbank = True Then
            If DateTime.Now.Date > My.Settings.JALNENEX_Tropical_Feedbank_Last_Auto_Check Then
                Dim File_Exists As Boolean = False
                ' Same steps as the JALNENEX Feeds block, with this feedbank's file, message, enum
                ' value and settings.
                If System.IO.File.Exists(Feedbanks_Folder_Path & "\JALNENEX Tropical.jalnenex_feedbank") Then
                    File_Exists = True
                Else
                    File_Exists = False
                End If
                If File_Exists = False Then
                    Dim strMessage As String = RM.GetString("The JALNENEX Tropical feedbank is not currently installed.") & "  " & RM.GetString("Would you like to download it now?")
                    Dim strTitle As String = RM.GetString("Download JALNENEX Tropical Feedbank?")
                    If MsgBox(strMessage, MsgBoxStyle.Question + MsgBoxStyle.YesNo, strTitle) = MsgBoxResult.Yes Then
                        Dim clsJALNENEX_Download_S3 As New clsJALNENEX_Download_S3(JALNENEX_Downloads_Enum.JALNENEX_Tropical_Feedbank)
                        Dim frm_Download As New frmDownload_Dialog(clsJALNENEX_Download_S3)
                    Else
                        'User selected not to do automatic updates
                    End If
                Else
                    'Check for updates
                    Update_JALNENEX_Tropical_Feedbank_S3(False)
                End If
            End If
            My.Settings.JALNENEX_Tropical_Feedbank_Last_Auto_Check = DateTime.Now.Date
            My.Settings.Save()
        End If

        'JALNENEX EU Feeds Feedbank
        If My.Settings.Auto_Check_JALNENEX_EU_Feeds_Feedbank = True Then
            If DateTime.Now.Date > My.Settings.JALNENEX_EU_Feeds_Feedbank_Last_Auto_Check Then
                Dim File_Exists As Boolean = False
                ' Same steps as the JALNENEX Feeds block, with this feedbank's file, message, enum
                ' value and settings.
                If System.IO.File.Exists(Feedbanks_Folder_Path & "\JALNENEX EU Feeds.jalnenex_feedbank") Then
                    File_Exists = True
                Else
                    File_Exists = False
                End If
                If File_Exists = False Then
                    Dim strMessage As String = RM.GetString("The JALNENEX EU Feeds feedbank is not currently installed.") & "  " & RM.GetString("Would you like to download it now?")
                    Dim strTitle As String = RM.GetString("Download JALNENEX EU Feeds Feedbank?")
                    If MsgBox(strMessage, MsgBoxStyle.Question + MsgBoxStyle.YesNo, strTitle) = MsgBoxResult.Yes Then
                        Dim clsJALNENEX_Download_S3 As New clsJALNENEX_Download_S3(JALNENEX_Downloads_Enum.JALNENEX_EU_Feeds_Feedbank)
                        Dim frm_Download As New frmDownload_Dialog(clsJALNENEX_Download_S3)
                    Else
                        'User selected not to do automatic updates
                    End If
                Else
                    'Check for updates
                    Update_JALNENEX_EU_Feeds_Feedbank_S3(False)
                End If
            End If
            My.Settings.JALNENEX_EU_Feeds_Feedbank_Last_Auto_Check = DateTime.Now.Date
            My.Settings.Save()
        End If

        'JALNENEX.Cattle.Professional User's Guide
        If My.Settings.Auto_Check_Users_Guide = True Then
            If DateTime.Now.Date > My.Settings.Users_Guide_Last_Auto_Check Then
                Dim File_Exists As Boolean = False
                ' Unlike the feedbanks, the guide is looked for in Documents_Folder_Path as a .chm
                ' file, so a guide moved out of that folder counts as not installed.
                If System.IO.File.Exists(Documents_Folder_Path & "\JALNENEX.Cattle.Pro Manual.chm") Then
                    File_Exists = True
                Else
                    File_Exists = False
                End If
                If File_Exists = False Then
                    Dim strMessage As String = RM.GetString("The JALNENEX.Cattle.Professional User's Guide is not currently installed.") & "  " & RM.GetString("Would you like to download it now?")
                    Dim strTitle As String = RM.GetString("Download JALNENEX.Cattle.Professional User's Guide?")
                    If MsgBox(strMessage, MsgBoxStyle.Question + MsgBoxStyle.YesNo, strTitle) = MsgBoxResult.Yes Then
                        Dim clsJALNENEX_Download_S3 As New clsJALNENEX_Download_S3(JALNENEX_Downloads_Enum.JALNENEX_Cattle_Pro_Users_Guide)
                        Dim frm_Download As New frmDownload_Dialog(clsJALNENEX_Download_S3)
                    Else
                        'User selected not to do automatic updates
                    End If
                Else
                    'Check for updates
                    Update_JALNENEX_Cattle_Professional_Users_Guide_S3(False)
                End If
            End If
            My.Settings.Users_Guide_Last_Auto_Check = DateTime.Now.Date
            My.Settings.Save()
        End If

    End Sub

    ''' <summary>
    ''' Where the latest JALNENEX announcements are kept once downloaded.
    ''' </summary>
    Public Function Announcements_File_PathName() As String
        ' The announcements check both reads this file and takes its last-write time as the date
        ' of the last fetch.
        Return Misc_Folder_Path & "\JALNENEX Announcements.txt"
    End Function

    ''' <summary>
    ''' Fetches the JALNENEX announcements as often as Announcements_Check_Rate asks (the date of
    ''' the copy kept tells when they were last fetched) and shows them when they have changed.
    ''' Nothing is shown when the server can't be reached.
    ''' </summary>
    Public Sub Announcements_Check()
        ' The stored setting is cast to the enum; Never returns before any file is touched, so no
        ' download and no dialog happen.
        Dim Rate As Announcements_Check_Rate = CType(My.Settings.Announcements_Check_Rate, Announcements_Check_Rate)
        If Rate = Announcements_Check_Rate.Never Then Exit Sub

        Dim LocalFile As String = Announcements_File_PathName()
        Dim Previous As String = ""
        ' When no copy exists, Last_Check stays Date.MinValue and Previous stays empty, so every
        ' rate below counts as due and any non-blank download is shown.
        Dim Last_Check As Date = Date.MinValue
        If IO.File.Exists(LocalFile) Then
            Previous = IO.File.ReadAllText(LocalFile)
            ' Taking .Date drops the time of day, so all the rate tests below compare whole days.
            Last_Check = IO.File.GetLastWriteTime(LocalFile).Date
        End If

        Dim Due As Boolean
        Select Case Rate
            Case Announcements_Check_Rate.Daily : Due = Now.Date > Last_Check
            ' Weekly example: a copy written on day 1 gives Last_Check.AddDays(7) = day 8, so the
            ' fetch happens on day 8 or later, not on day 7.
            Case Announcements_Check_Rate.Weekly : Due = Now.Date >= Last_Check.AddDays(7)
            Case Announcements_Check_Rate.Monthly : Due = Now.Date >= Last_Check.AddMonths(1)
            ' Any rate value other than the three named ones fetches on every call.
            Case Else : Due = True
        End Select
        If Not Due Then Exit Sub

        Try
            ' Any exception from the download ends the check silently, and no dialog is shown.
            S3_Download("Announcements", "JALNENEX Announcements.txt", LocalFile, "files.vendor.example")
        Catch ex As Exception
            Exit Sub
        End Try

        ' The file is re-read after the download call and compared with the earlier text held in
        ' Previous.
        Dim Latest As String = IO.File.ReadAllText(LocalFile)
        ' Blank or whitespace-only text never opens the dialog, and identical text is not shown
        ' twice; a changed announcement opens frmAnnouncements modally.
        If Trim(Latest) <> "" AndAlso Latest <> Previous Then
            Dim dlgA As New frmAnnouncements
            dlgA.ShowDialog()
        End If
    End Sub

End Module
