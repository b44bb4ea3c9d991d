Partial Module mod_RegionalSettingsCode

    Public ResMgr As System.Resources.ResourceManager
    Public UseRegionalSettings As Boolean = True
    Public LanguageSetting As String = "en-US"
    Public curCulture As System.Globalization.CultureInfo
    Public orgCulture As System.Globalization.CultureInfo
    Public RM As clsResMgr

    Public Function Get_Available_Languages() As List(Of String)

        Dim Language_List As New List(Of String)
        Dim CultureFileList As New List(Of String)
        Dim El As Integer
        Dim LanS As String
        Dim foundindex As Integer = -1
        Dim i As Integer

        'First, get the available resource files for the language from the directory (none when
        'no language file has been installed or downloaded and the folder is missing).
        If My.Computer.FileSystem.DirectoryExists(Resources_Folder_Path) Then
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(Resources_Folder_Path, FileIO.SearchOption.SearchTopLevelOnly, "*.resources")
                ' Only the bare file name is kept, and it must match a Case in Get_Language_Name
                ' exactly or that file is left out of the list.
                CultureFileList.Add(IO.Path.GetFileName(foundFile))
            Next
        End If

        'next, convert the file name into the full language name
        If CultureFileList.Count > 0 Then
            For El = 0 To CultureFileList.Count - 1
                LanS = Get_Language_Name(CultureFileList.Item(El))
                If LanS <> "" Then Language_List.Add(LanS)
            Next

            'now find where English is in the list
            foundindex = -1
            For i = 0 To Language_List.Count - 1
                ' Both sides come from RM in its current language, so the names compare equal
                ' whatever language is active.
                If Language_List.Item(i) = RM.GetString("English") Then
                    foundindex = i
                    Exit For
                End If
            Next i

        End If

        'the following code removes English from the language list, then moves it to the beginning. 
        'This causes English to always be first in the list. While not strictly necessary, it simplifies the final installers, 
        'so that English is always the default language and localized languages are added to the installer.
        If foundindex >= 0 Then
            Language_List.RemoveAt(foundindex)
            Language_List.Insert(0, RM.GetString("English"))
        Else
            Language_List.Insert(0, RM.GetString("English"))
        End If

        ' The returned list always has at least one entry, with English at index 0.
        Return Language_List

    End Function

    Public Function Get_Language_Name(ByVal Language_FileName As String) As String
        'This function accepts a file name for the translation resource file and returns the language name
        'If an unknown file is sent, the function will return an empty string.

        Get_Language_Name = ""

        Select Case Language_FileName
            ' The resource file with no culture suffix holds the English strings.
            Case "AMTSdotCattle.resources"
                Get_Language_Name = RM.GetString("English")

            Case "AMTSdotCattle.es.resources"
                Get_Language_Name = RM.GetString("Spanish")

            Case "AMTSdotCattle.es-MX.resources"
                Get_Language_Name = RM.GetString("Spanish (Mexican)")

            Case "AMTSdotCattle.pt.resources"
                Get_Language_Name = RM.GetString("Portuguese")

            Case "AMTSdotCattle.de.resources"
                Get_Language_Name = RM.GetString("German")

            Case "AMTSdotCattle.it.resources"
                Get_Language_Name = RM.GetString("Italian")

            Case "AMTSdotCattle.fr.resources"
                Get_Language_Name = RM.GetString("French (Canadian)")

            Case "AMTSdotCattle.ja.resources"
                Get_Language_Name = RM.GetString("Japanese")

            Case "AMTSdotCattle.pl.resources"
                Get_Language_Name = RM.GetString("Polish")

            Case "AMTSdotCattle.zh-Hans.resources"
                Get_Language_Name = RM.GetString("Chinese")

            Case "AMTSdotCattle.ru.resources"
                Get_Language_Name = RM.GetString("Russian")

            Case "AMTSdotCattle.sk.resources"
                Get_Language_Name = RM.GetString("Slovak")

            Case "AMTSdotCattle.cs.resources"
                Get_Language_Name = RM.GetString("Czech")

            Case Else
                Get_Language_Name = ""

        End Select

    End Function

    Public Sub SetRegionalData()

        ' This keeps the thread culture as it was before any language change is applied.
        orgCulture = New System.Globalization.CultureInfo(System.Threading.Thread.CurrentThread.CurrentCulture.Name, False)

        If My.Settings.UseRegionalSettings = True Then
            curCulture = New System.Globalization.CultureInfo(System.Threading.Thread.CurrentThread.CurrentCulture.Name, False)
            ' For Chinese, only the saved language depends on the company; curCulture stays the
            ' system culture either way.
            If curCulture.Parent.EnglishName.Contains("Chinese") Then
                If CompanyID = "Contoso Asia" OrElse SecondaryCompanyID = "Contoso Asia" Then
                    My.Settings.Language = "Chinese"
                    My.Settings.Save()
                Else
                    My.Settings.Language = "English"
                    My.Settings.Save()
                End If
            Else
                ' This saves the parent culture's English name, so en-US is saved as "English".
                My.Settings.Language = curCulture.Parent.EnglishName
                My.Settings.Save()
            End If
        Else
            ' A saved name with no Case here leaves LanguageSetting at its earlier value, which is
            ' "en-US" unless it was changed before.
            Select Case My.Settings.Language
                Case "English"
                    LanguageSetting = "en-US"

                Case "Spanish"
                    LanguageSetting = "es"

                Case "Spanish (Mexican)"
                    LanguageSetting = "es-MX"

                Case "Portuguese"
                    LanguageSetting = "pt"

                Case "German"
                    LanguageSetting = "de"

                Case "Italian"
                    LanguageSetting = "it"

                Case "Portuguese (Brazil)"
                    LanguageSetting = "pt-BR"

                Case "French (Canadian)"
                    LanguageSetting = "fr"

                Case "Polish"
                    LanguageSetting = "pl"

                Case "Russian"
                    LanguageSetting = "ru"

                Case "Ukrainian"
                    LanguageSetting = "uk"

                Case "Japanese"
                    LanguageSetting = "ja-JP"

                Case "Chinese"
                    LanguageSetting = "zh-Hans"

                Case "Czech"
                    LanguageSetting = "cs"

                Case "Slovak"
                    LanguageSetting = "sk"

            End Select
            Try
                ' Passing False ignores the user's Control Panel overrides. An unknown culture
                ' name throws, which leads to the English fallback.
                curCulture = New System.Globalization.CultureInfo(LanguageSetting, False)
            Catch ex As Exception
                MsgBox(RM.GetString("Your system does not support the selected language, so the default language, English, will be used instead.") & vbCrLf & vbCrLf & RM.GetString("Please contact JALNENEX for assistance."), MsgBoxStyle.Information, RM.GetString("Language Not Supported"))
                ' English is saved so the same message does not appear again at the next start.
                My.Settings.Language = "English"
                My.Settings.Save()
                LanguageSetting = "en-US"
                curCulture = New System.Globalization.CultureInfo(LanguageSetting, False)
            End Try

        End If

        ' Only the UI culture changes, so dates and numbers keep following CurrentCulture.
        System.Threading.Thread.CurrentThread.CurrentUICulture = curCulture
        ' RM is rebuilt after the UI culture is set so that it loads strings for the new language.
        RM = New clsResMgr("AMTSdotCattle", Resources_Folder_Path)

    End Sub

    ''' <summary>
    ''' This overload only handles English and Spanish; any other name returns with nothing changed,
    ''' and nothing is saved to My.Settings.
    ''' </summary>
    Public Sub SetRegionalData(ByVal Language As String)

        ' This local hides the module field, so the module's LanguageSetting stays unchanged.
        Dim LanguageSetting As String = ""
        Select Case Language

            Case "English"
                LanguageSetting = "en-US"

            Case "Spanish"
                LanguageSetting = "es"

            Case Else
                Exit Sub

        End Select

        If (LanguageSetting <> "") Then
            curCulture = New System.Globalization.CultureInfo(LanguageSetting, False)
            System.Threading.Thread.CurrentThread.CurrentUICulture = curCulture
            RM = New clsResMgr("AMTSdotCattle", Resources_Folder_Path)
        End If

    End Sub

    ''' <summary>
    ''' The text shown in the current language for a stored (English) value or a true/false value,
    ''' as the lists of the screens' list cells hold them; anything else is returned as it is.
    ''' CultureNeutralVal turns text back.
    ''' </summary>
    Public Function CultureSpecificVal(ByVal Value As Object) As Object
        If (TypeOf Value Is String OrElse TypeOf Value Is Boolean) AndAlso Not IsNothing(RM) Then Return RM.GetString(CStr(Value))
        Return Value
    End Function

    ''' <summary>
    ''' The neutral (English) key of a text shown in the current language: the name whose
    ''' translation in the loaded language file is Value. A value that is no translation, or is
    ''' not text, is returned as it is.
    ''' </summary>
    Public Function CultureNeutralVal(ByVal Value As Object) As Object
        If Not TypeOf Value Is String OrElse IsNothing(RM) OrElse IsNothing(RM.mgr) Then Return Value
        Try
            Dim Translations As System.Resources.ResourceSet = RM.mgr.GetResourceSet(Threading.Thread.CurrentThread.CurrentUICulture, True, True)
            If Not IsNothing(Translations) Then
                For Each Entry As DictionaryEntry In Translations
                    If TypeOf Entry.Value Is String AndAlso CStr(Entry.Value) = CStr(Value) Then Return CStr(Entry.Key)
                Next
            End If
        Catch ex As Exception
        End Try
        Return Value
    End Function

End Module
