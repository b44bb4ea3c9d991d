''' <summary>
''' Shows one-time notices to the user, each gated by its own boolean user setting. Two text notices
''' open in a frmJALNENEX_Message dialog, a series of per-release quick-intro PDFs open through
''' Display_PDF, and the calf liquid-feed warning opens in a plain message box.
''' Show_Latest_Special_Message is the entry point and passes straight to the newest release's
''' intro. The text notices pick a resource string by curCulture's two-letter language code and open
''' the dialog modally. They then rely on the dialog's Closing_Screen event, handled below, to clear
''' and save their setting when its check box is ticked.
''' </summary>
Module mod_SpecialMessages
    ''' <summary>
    ''' Held at module level with WithEvents so the Closing_Screen handler can read chkValue from
    ''' the same dialog instance that was shown; each Show call replaces the instance.
    ''' </summary>
    Private WithEvents Version_3_3_SpecMsg_Dialog As frmJALNENEX_Message
    Private WithEvents Ration_Output_Templates_Intro_SpecMsg_Dialog As frmJALNENEX_Message
    Private WithEvents Calf_Liquid_Feeds_Warning_SpecMsg_Dialog As frmJALNENEX_Message
    ''' <summary>
    ''' Only the newest intro is called from here; none of the earlier Show_v_ routines is reached
    ''' through this entry point.
    ''' </summary>
    Public Sub Show_Latest_Special_Message()

        Show_v_4_11_Special_Msg()

    End Sub

    Public Sub Show_v_3_3_Special_Msg()
        ' The setting stays True until the user ticks the dialog's check box, so the notice
        ' appears on every call until then.
        If My.Settings.Show_Version_3_3_Special_Message Then

            ' Initialized to English so a language without an assignment below still gets text; an
            ' "es" culture matches an empty case and keeps this English value, while "pt" gets the
            ' Portuguese resource.
            Dim JALNENEX_Message As String = My.Resources.JALNENEX_Messages___v_3_3_New_Ration_Outputs__EN_
            Select Case curCulture.TwoLetterISOLanguageName
                Case "en"
                    JALNENEX_Message = My.Resources.JALNENEX_Messages___v_3_3_New_Ration_Outputs__EN_
                Case "es"
                Case "pt"
                    JALNENEX_Message = My.Resources.JALNENEX_Messages___v_3_3_New_Ration_Outputs__PT_
                Case Else
                    JALNENEX_Message = My.Resources.JALNENEX_Messages___v_3_3_New_Ration_Outputs__EN_
            End Select
            ' RM.GetString supplies the check-box caption in the current language, and the message
            ' is the resource chosen above.
            Version_3_3_SpecMsg_Dialog = New frmJALNENEX_Message(JALNENEX_Message, "", RM.GetString("Don't show this message again."), False)
            ' Modal; whether this notice appears again depends only on what the Closing_Screen
            ' handler below does with chkValue.
            Version_3_3_SpecMsg_Dialog.ShowDialog()

        End If
    End Sub

    Private Sub Version_3_3_SpecMsg_Dialog_Closing_Screen(sender As System.Object, e As System.EventArgs) Handles Version_3_3_SpecMsg_Dialog.Closing_Screen
        ' chkValue holds the check-box state; only a ticked box turns the notice off, and Save
        ' makes that last across program runs.
        If Version_3_3_SpecMsg_Dialog.chkValue Then
            My.Settings.Show_Version_3_3_Special_Message = False
            My.Settings.Save()
        End If
    End Sub

    Public Sub Show_Ration_Output_Templates_Intro()
        If My.Settings.Show_Ration_Output_Templates_Intro_Message Then

            ' Same culture selection as the v3.3 notice: "es" keeps this English default, "pt"
            ' gets the Portuguese resource, and any other language gets English.
            Dim JALNENEX_Message As String = My.Resources.JALNENEX_Messages___Ration_Output_Templates_Intro__EN_
            Select Case curCulture.TwoLetterISOLanguageName
                Case "en"
                    JALNENEX_Message = My.Resources.JALNENEX_Messages___Ration_Output_Templates_Intro__EN_
                Case "es"
                Case "pt"
                    JALNENEX_Message = My.Resources.JALNENEX_Messages___Ration_Output_Templates_Intro__PT_
                Case Else
                    JALNENEX_Message = My.Resources.JALNENEX_Messages___Ration_Output_Templates_Intro__EN_
            End Select
            Ration_Output_Templates_Intro_SpecMsg_Dialog = New frmJALNENEX_Message(JALNENEX_Message, "", RM.GetString("Don't show this message again."), False)
            Ration_Output_Templates_Intro_SpecMsg_Dialog.ShowDialog()

        End If
    End Sub

    Private Sub Ration_Output_Templates_Intro_SpecMsg_Dialog_Closing_Screen(sender As System.Object, e As System.EventArgs) Handles Ration_Output_Templates_Intro_SpecMsg_Dialog.Closing_Screen
        ' Same rule as the v3.3 handler: a ticked box clears this notice's own setting and saves
        ' it.
        If Ration_Output_Templates_Intro_SpecMsg_Dialog.chkValue Then
            My.Settings.Show_Ration_Output_Templates_Intro_Message = False
            My.Settings.Save()
        End If
    End Sub

    Public Sub Show_v_3_4_Special_Msg()
        ' From 3.4 through 4.5.1 the routine leaves its flag unchanged, so each call opens the PDF
        ' again while the flag is True.
        If My.Settings.Show_Version_3_4_Special_Message Then
            ' The PDF is looked for in the application's directory; the title passed first is the
            ' file name without its .pdf extension.
            Dim pdfInstallFileName As String = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 3.4 Quick Intro.pdf"
            Display_PDF("JALNENEX.Cattle.Pro v. 3.4 Quick Intro", pdfInstallFileName)
        End If
    End Sub

    Public Sub Show_v_3_4_3_Special_Msg()
        If My.Settings.Show_Version_3_4_3_0_Special_Message Then
            Dim pdfInstallFileName As String = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 3.4.3 Quick Intro.pdf"
            Display_PDF("JALNENEX.Cattle.Pro v. 3.4.3 Quick Intro", pdfInstallFileName)
        End If
    End Sub

    Public Sub Show_v_3_4_4_Special_Msg()
        If My.Settings.Show_Version_3_4_4_0_Special_Message Then
            Dim pdfInstallFileName As String = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 3.4.4 Quick Intro.pdf"
            Display_PDF("JALNENEX.Cattle.Pro v. 3.4.4 Quick Intro", pdfInstallFileName)
        End If
    End Sub

    Public Sub Show_v_3_4_7_Special_Msg()
        If My.Settings.Show_Version_3_4_7_0_Special_Message Then
            Dim pdfInstallFileName As String = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 3.4.7 Quick Intro.pdf"
            Display_PDF("JALNENEX.Cattle.Pro v. 3.4.7 Quick Intro", pdfInstallFileName)
        End If
    End Sub

    Public Sub Show_v_3_5_Special_Msg()
        If My.Settings.Show_Version_3_5_Special_Message Then
            Dim pdfInstallFileName As String = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 3.5 Quick Intro.pdf"
            Display_PDF("JALNENEX.Cattle.Pro v. 3.5 Quick Intro", pdfInstallFileName)
        End If
    End Sub

    Public Sub Show_v_4_0_Special_Msg()
        If My.Settings.Show_Version_4_0_Special_Message Then
            Dim pdfInstallFileName As String = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.0 Quick Intro.pdf"
            Display_PDF("JALNENEX.Cattle.Pro v. 4.0 Quick Intro", pdfInstallFileName)
        End If
    End Sub

    Public Sub Show_v_4_1_Special_Msg()
        If My.Settings.Show_Version_4_1_Special_Message Then
            Dim pdfInstallFileName As String = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.1 Quick Intro.pdf"
            Display_PDF("JALNENEX.Cattle.Pro v. 4.1 Quick Intro", pdfInstallFileName)
        End If
    End Sub

    Public Sub Show_v_4_5_Special_Msg()
        If My.Settings.Show_Version_4_5_Special_Message Then
            Dim pdfInstallFileName As String = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.5 Quick Intro.pdf"
            Display_PDF("JALNENEX.Cattle.Pro v. 4.5 Quick Intro", pdfInstallFileName)
        End If
    End Sub

    Public Sub Show_v_4_5_1_Special_Msg()
        If My.Settings.Show_Version_4_5_1_Special_Message Then
            Dim pdfInstallFileName As String = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.5.1 Quick Intro.pdf"
            Display_PDF("JALNENEX.Cattle.Pro v. 4.5.1 Quick Intro", pdfInstallFileName)
        End If
    End Sub

    Public Sub Show_v_4_6_Special_Msg()
        If My.Settings.Show_Version_4_6_Special_Message Then
            Dim pdfInstallFileName As String = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.6 Quick Intro.pdf"
            Display_PDF("JALNENEX.Cattle.Pro v. 4.6 Quick Intro", pdfInstallFileName)
            ' From 4.6 on, the flag is cleared and saved right after Display_PDF returns, so the
            ' intro opens once while the flag stays cleared, with no user choice involved.
            My.Settings.Show_Version_4_6_Special_Message = False
            My.Settings.Save()
        End If
    End Sub

    Public Sub Show_v_4_7_Special_Msg()
        If My.Settings.Show_Version_4_7_Special_Message Then
            Dim pdfInstallFileName As String = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.7 Quick Intro.pdf"
            Display_PDF("JALNENEX.Cattle.Pro v. 4.7 Quick Intro", pdfInstallFileName)
            My.Settings.Show_Version_4_7_Special_Message = False
            My.Settings.Save()
        End If
    End Sub

    Public Sub Show_v_4_8_Special_Msg()
        If My.Settings.Show_Version_4_8_Special_Message Then
            Dim pdfInstallFileName As String = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.8 Quick Intro.pdf"
            Display_PDF("JALNENEX.Cattle.Pro v. 4.8 Quick Intro", pdfInstallFileName)
            My.Settings.Show_Version_4_8_Special_Message = False
            My.Settings.Save()
        End If
    End Sub

    Public Sub Show_v_4_9_Special_Msg()
        If My.Settings.Show_Version_4_9_Special_Message Then
            Dim pdfInstallFileName As String = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.9 Quick Intro.pdf"
            Display_PDF("JALNENEX.Cattle.Pro v. 4.9 Quick Intro", pdfInstallFileName)
            My.Settings.Show_Version_4_9_Special_Message = False
            My.Settings.Save()
        End If
    End Sub

    Public Sub Show_v_4_10_Special_Msg()
        If My.Settings.Show_Version_4_10_Special_Message Then
            Dim pdfInstallFileName As String = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.10 Quick Intro.pdf"
            Display_PDF("JALNENEX.Cattle.Pro v. 4.10 Quick Intro", pdfInstallFileName)
            My.Settings.Show_Version_4_10_Special_Message = False
            My.Settings.Save()
        End If
    End Sub
    Public Sub Show_v_4_11_Special_Msg()
        ' Reached through Show_Latest_Special_Message; it follows the same show-once pattern as
        ' 4.6 through 4.10.
        If My.Settings.Show_Version_4_11_Special_Message Then
            Dim pdfInstallFileName As String = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.11 Quick Intro.pdf"
            Display_PDF("JALNENEX.Cattle.Pro v. 4.11 Quick Intro", pdfInstallFileName)
            My.Settings.Show_Version_4_11_Special_Message = False
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other notices, no setting is checked here, so the warning appears on every call.
    ''' </summary>
    Public Sub Show_Calf_Liquid_Feeds_Warning()

        Dim Message As String = My.Resources.JALNENEX_Messages_Calf_Liquid_Feeds_Warning__EN
        ' English, Spanish and Portuguese each get their own resource; any other language falls
        ' back to English.
        Select Case curCulture.TwoLetterISOLanguageName
            Case "en"
                Message = My.Resources.JALNENEX_Messages_Calf_Liquid_Feeds_Warning__EN
            Case "es"
                Message = My.Resources.JALNENEX_Messages_Calf_Liquid_Feeds_Warning__ES
            Case "pt"
                Message = My.Resources.JALNENEX_Messages_Calf_Liquid_Feeds_Warning__PT
            Case Else
                Message = My.Resources.JALNENEX_Messages_Calf_Liquid_Feeds_Warning__EN
        End Select
        ' The title is localized through RM, and the body is the resource chosen above.
        MsgBox(Message, MsgBoxStyle.Information, RM.GetString("For Calves Only!"))

    End Sub

    Private Sub Calf_Liquid_Feeds_Warning_Closing_Screen(sender As Object, e As EventArgs) Handles Calf_Liquid_Feeds_Warning_SpecMsg_Dialog.Closing_Screen
        If Calf_Liquid_Feeds_Warning_SpecMsg_Dialog.chkValue Then
            My.Settings.Show_Calf_Liquid_Feed_Warning = False
            My.Settings.Save()
        End If
    End Sub

End Module
