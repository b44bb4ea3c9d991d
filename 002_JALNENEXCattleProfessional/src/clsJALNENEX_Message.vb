''' <summary>
''' Builds one in-program notice. The constructor records the message kind and uses a Select Case to
''' call the matching *_Selected method, which fills in the title and a date, plus either localized
''' text or a PDF path under the application folder. Titles come from RM.GetString keyed by English
''' phrases, and text resources are picked by the current culture's two-letter language code. The
''' read-only properties only expose the fields afterwards. The fill methods are public, so calling
''' another one later overwrites the fields it sets, while Msg_Type keeps the constructor's value
''' and skipped fields keep their old contents.
''' </summary>
Public Class clsJALNENEX_Message

#Region "Private Variables"

    Private _Title As String
    Private _Date As Date
    Private _Text As String
    Private _PDF As Boolean
    Private _PDF_PathName As String

    Private _Msg_Type As JALNENEX_Messages_Enum

#End Region

#Region "New"

    Public Sub New(ByVal MsgType As JALNENEX_Messages_Enum)
        _Msg_Type = MsgType

        ' An enum value with no Case here leaves every field except _Msg_Type at its default:
        ' Nothing for strings, False, and the zero Date.
        Select Case MsgType
            Case JALNENEX_Messages_Enum.Updates_List
                Update_List_Selected()
            Case JALNENEX_Messages_Enum.v_3_3_New_Ration_Outputs_Msg
                v_3_3_New_Ration_Outputs_Msg_Selected()
            Case JALNENEX_Messages_Enum.Ration_Output_Templates_Intro
                Ration_Output_Templates_Intro_Selected()
            Case JALNENEX_Messages_Enum.v_3_4_Quick_Intro
                v_3_4_Quick_Intro_Selected()
            Case JALNENEX_Messages_Enum.v_3_4_3_Quick_Intro
                v_3_4_3_Quick_Intro_Selected()
            Case JALNENEX_Messages_Enum.v_3_4_4_Quick_Intro
                v_3_4_4_Quick_Intro_Selected()
            Case JALNENEX_Messages_Enum.v_3_4_7_Quick_Intro
                v_3_4_7_Quick_Intro_Selected()
            Case JALNENEX_Messages_Enum.v_3_5_Quick_Intro
                v_3_5_Quick_Intro_Selected()
            Case JALNENEX_Messages_Enum.v_4_0_Quick_Intro
                v_4_0_Quick_Intro_Selected()
            Case JALNENEX_Messages_Enum.v_4_1_Quick_Intro
                v_4_1_Quick_Intro_Selected()
            Case JALNENEX_Messages_Enum.v_4_5_Quick_Intro
                v_4_5_Quick_Intro_Selected()
            Case JALNENEX_Messages_Enum.v_4_5_1_Quick_Intro
                v_4_5_1_Quick_Intro_Selected()
            Case JALNENEX_Messages_Enum.v_4_6_Quick_Intro
                v_4_6_Quick_Intro_Selected()
            Case JALNENEX_Messages_Enum.v_4_7_Quick_Intro
                v_4_7_Quick_Intro_Selected()
            Case JALNENEX_Messages_Enum.v_4_8_Quick_Intro
                v_4_8_Quick_Intro_Selected()
            Case JALNENEX_Messages_Enum.v_4_9_Quick_Intro
                v_4_9_Quick_Intro_Selected()
            Case JALNENEX_Messages_Enum.v_4_10_Quick_Intro
                v_4_10_Quick_Intro_Selected()
            Case JALNENEX_Messages_Enum.v_4_11_Quick_Intro
                v_4_11_Quick_Intro_Selected()
            Case JALNENEX_Messages_Enum.v_4_14_Quick_Intro
                v_4_14_Quick_Intro_Selected()
        End Select
    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property Title() As String
        Get
            Title = _Title
        End Get
    End Property

    Public ReadOnly Property Text() As String
        Get
            Text = _Text
        End Get
    End Property

    Public ReadOnly Property MsgDate() As Date
        Get
            MsgDate = _Date
        End Get
    End Property

    Public ReadOnly Property PDF() As Boolean
        Get
            PDF = _PDF
        End Get
    End Property

    Public ReadOnly Property PDF_PathName() As String
        Get
            PDF_PathName = _PDF_PathName
        End Get
    End Property

    Public ReadOnly Property Msg_Type() As JALNENEX_Messages_Enum
        Get
            Msg_Type = _Msg_Type
        End Get
    End Property

#End Region

    Public Sub Update_List_Selected()
        ' Only the language part is matched, so en-US and en-GB both take the first branch. Any
        ' other language gets the title plus a translated English Only note in parentheses, for
        ' example "<translated title> (<translated English Only>)" under pt-BR.
        Select Case mod_RegionalSettingsCode.curCulture.TwoLetterISOLanguageName
            Case "en"
                _Title = mod_RegionalSettingsCode.RM.GetString("JALNENEX Updates List")
            Case Else
                _Title = mod_RegionalSettingsCode.RM.GetString("JALNENEX Updates List") & " (" & mod_RegionalSettingsCode.RM.GetString("English Only") & ")"
        End Select
        ' Built from the parts of Now, giving today at midnight, so this notice is dated on the
        ' day the object is created rather than on a fixed release day.
        _Date = New DateTime(Now.Year, Now.Month, Now.Day)
        ' One resource serves every language, which is why the title flags non-English cultures.
        ' _PDF and _PDF_PathName are not set here, so on a fresh object they stay False and
        ' Nothing.
        _Text = My.Resources.JALNENEX_Messages___Updates
    End Sub

    Public Sub Ration_Output_Templates_Intro_Selected()
        _Title = mod_RegionalSettingsCode.RM.GetString("Introducing: Ration Output Templates")
        ' VB date literals are read as month/day/year regardless of the current culture.
        _Date = #3/29/2012#
        _PDF = False
        _PDF_PathName = ""
        ' Only pt gets its own text. en and every other language share the EN resource, so the
        ' explicit en Case gives the same result as Case Else.
        Select Case mod_RegionalSettingsCode.curCulture.TwoLetterISOLanguageName
            Case "en"
                _Text = My.Resources.JALNENEX_Messages___Ration_Output_Templates_Intro__EN_
            Case "pt"
                _Text = My.Resources.JALNENEX_Messages___Ration_Output_Templates_Intro__PT_
            Case Else
                _Text = My.Resources.JALNENEX_Messages___Ration_Output_Templates_Intro__EN_
        End Select
    End Sub

    Public Sub v_3_3_New_Ration_Outputs_Msg_Selected()
        _Title = mod_RegionalSettingsCode.RM.GetString("Version 3.3 - New Ration Outputs")
        _Date = #2/1/2012#
        _PDF = False
        _PDF_PathName = ""
        ' Uses the same language choice as the templates intro: pt selects the PT resource, and
        ' all other languages fall back to EN.
        Select Case mod_RegionalSettingsCode.curCulture.TwoLetterISOLanguageName
            Case "en"
                _Text = My.Resources.JALNENEX_Messages___v_3_3_New_Ration_Outputs__EN_
            Case "pt"
                _Text = My.Resources.JALNENEX_Messages___v_3_3_New_Ration_Outputs__PT_
            Case Else
                _Text = My.Resources.JALNENEX_Messages___v_3_3_New_Ration_Outputs__EN_
        End Select
    End Sub

    ''' <summary>
    ''' Quick-intro notices carry their content in a PDF instead of text. _Text is never assigned,
    ''' so Text stays Nothing on a fresh object, and callers must use PDF_PathName when PDF is True.
    ''' </summary>
    Public Sub v_3_4_Quick_Intro_Selected()
        _Title = mod_RegionalSettingsCode.RM.GetString("Version 3.4 - Quick Introduction")
        _Date = #8/15/2012#
        ' No check is made that the file exists; PDF only marks that PDF_PathName holds where the
        ' content is.
        _PDF = True
        ' The folder path is joined with a leading backslash, giving "<program
        ' folder>\JALNENEX.Cattle.Pro v. 3.4 Quick Intro.pdf".
        _PDF_PathName = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 3.4 Quick Intro.pdf"
    End Sub

    Public Sub v_3_4_3_Quick_Intro_Selected()
        _Title = mod_RegionalSettingsCode.RM.GetString("Version 3.4.3 - Quick Introduction")
        _Date = #10/21/2012#
        _PDF = True
        ' The file name embeds the release label with spaces and dots, so it must match the
        ' installed PDF exactly, character for character.
        _PDF_PathName = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 3.4.3 Quick Intro.pdf"
    End Sub

    Public Sub v_3_4_4_Quick_Intro_Selected()
        _Title = mod_RegionalSettingsCode.RM.GetString("Version 3.4.4 - Quick Introduction")
        ' This date is the same as the preceding method's. Dates are display values only, and
        ' nothing in this class orders messages by them.
        _Date = #10/21/2012#
        _PDF = True
        _PDF_PathName = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 3.4.4 Quick Intro.pdf"
    End Sub

    Public Sub v_3_4_7_Quick_Intro_Selected()
        _Title = mod_RegionalSettingsCode.RM.GetString("Version 3.4.7 - Quick Introduction")
        _Date = #11/14/2013#
        _PDF = True
        _PDF_PathName = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 3.4.7 Quick Intro.pdf"
    End Sub

    Public Sub v_3_5_Quick_Intro_Selected()
        _Title = mod_RegionalSettingsCode.RM.GetString("Version 3.5 - Quick Introduction")
        _Date = #3/5/2014#
        _PDF = True
        _PDF_PathName = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 3.5 Quick Intro.pdf"
    End Sub

    Public Sub v_4_0_Quick_Intro_Selected()
        _Title = mod_RegionalSettingsCode.RM.GetString("Version 4.0 - Quick Introduction")
        _Date = #2/25/2015#
        _PDF = True
        _PDF_PathName = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.0 Quick Intro.pdf"
    End Sub

    Public Sub v_4_1_Quick_Intro_Selected()
        _Title = mod_RegionalSettingsCode.RM.GetString("Version 4.1 - Quick Introduction")
        _Date = #10/15/2015#
        _PDF = True
        _PDF_PathName = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.1 Quick Intro.pdf"
    End Sub

    Public Sub v_4_5_Quick_Intro_Selected()
        _Title = mod_RegionalSettingsCode.RM.GetString("Version 4.5 - Quick Introduction")
        _Date = #3/17/2016#
        _PDF = True
        _PDF_PathName = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.5 Quick Intro.pdf"
    End Sub

    Public Sub v_4_5_1_Quick_Intro_Selected()
        _Title = mod_RegionalSettingsCode.RM.GetString("Version 4.5.1 - Quick Introduction")
        _Date = #4/11/2016#
        _PDF = True
        _PDF_PathName = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.5.1 Quick Intro.pdf"
    End Sub

    Public Sub v_4_6_Quick_Intro_Selected()
        _Title = mod_RegionalSettingsCode.RM.GetString("Version 4.6 - Quick Introduction")
        _Date = #10/13/2016#
        _PDF = True
        _PDF_PathName = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.6 Quick Intro.pdf"
    End Sub

    Public Sub v_4_7_Quick_Intro_Selected()
        _Title = mod_RegionalSettingsCode.RM.GetString("Version 4.7 - Quick Introduction")
        _Date = #2/20/2017#
        _PDF = True
        _PDF_PathName = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.7 Quick Intro.pdf"
    End Sub

    Public Sub v_4_8_Quick_Intro_Selected()
        _Title = mod_RegionalSettingsCode.RM.GetString("Version 4.8 - Quick Introduction")
        _Date = #12/6/2017#
        _PDF = True
        _PDF_PathName = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.8 Quick Intro.pdf"
    End Sub

    Public Sub v_4_9_Quick_Intro_Selected()
        _Title = mod_RegionalSettingsCode.RM.GetString("Version 4.9 - Quick Introduction")
        _Date = #5/7/2018#
        _PDF = True
        _PDF_PathName = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.9 Quick Intro.pdf"
    End Sub

    Public Sub v_4_10_Quick_Intro_Selected()
        _Title = mod_RegionalSettingsCode.RM.GetString("Version 4.10 - Quick Introduction")
        _Date = #9/11/2018#
        _PDF = True
        ' Two-digit labels such as 4.10 appear verbatim in both the resource key and the file
        ' name. Adding a notice therefore means matching the key in RM, the PDF name on disk, and
        ' a new Case in the constructor.
        _PDF_PathName = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.10 Quick Intro.pdf"
    End Sub

    Public Sub v_4_11_Quick_Intro_Selected()
        _Title = mod_RegionalSettingsCode.RM.GetString("Version 4.11 - Quick Introduction")
        _Date = #4/18/2019#
        _PDF = True
        _PDF_PathName = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.11 Quick Intro.pdf"
    End Sub

    ''' <summary>
    ''' Follows the same four-field pattern. A new notice needs its own enum member and constructor
    ''' Case; otherwise its method is reached only by a direct call.
    ''' </summary>
    Public Sub v_4_14_Quick_Intro_Selected()
        _Title = mod_RegionalSettingsCode.RM.GetString("Version 4.14 - Quick Introduction")
        _Date = #1/15/2020#
        _PDF = True
        _PDF_PathName = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro v. 4.14 Quick Intro.pdf"
    End Sub

End Class
