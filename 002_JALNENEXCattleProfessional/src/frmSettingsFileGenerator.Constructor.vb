' Constructs the settings-file form: it lays out its controls, builds the settings object from
' both company IDs and their saved hashes, then runs setup.
Partial Public Class frmSettingsFileGenerator
    Inherits System.Windows.Forms.Form

    Dim SettingsFilePathName As String = ""

    Private WithEvents dlgCP As frmCreatePassword

    Public Sub New()
        InitializeComponent()
        ' Settings is assigned before SetUp is called, so SetUp already sees the new object.
        Settings = New clsCattle_Settings(CompanyID,
                                          My.Settings.CompanyID_Hash,
                                          SecondaryCompanyID,
                                          My.Settings.SecondaryCompanyID_Hash)
        SetUp()
    End Sub

End Class
