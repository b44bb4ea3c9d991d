Imports JALNENEX.Cattle.Business
Imports JALNENEX.Utilities
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Partial Public Class frmSettingsFileGenerator
    Inherits System.Windows.Forms.Form

#Region "Save/Load Files"

    Sub Save_Settings_File_As()
        Dim HaveFilePath As Boolean = False
        Dim CleanFileName As String = ""

        ' The first time a path is needed, it is built under the configured folder, and the folder
        ' is created. CreateDirectory does nothing if the folder already exists.
        If Settings_Files_Folder_Path = "" Then
            Settings_Files_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Settings Files"
            Directory.CreateDirectory(Settings_Files_Folder_Path)
        End If
        With MainForm.SaveFileDialog
            .Title = "Create JALNENEX.Cattle.Professional Settings File"
            .InitialDirectory = Settings_Files_Folder_Path
            .FileName = ""
            .AddExtension = True
            .DefaultExt = ".jalnenex_cattle_settings"
            .Filter = "JALNENEX.Cattle.Professional Settings Files|*.jalnenex_cattle_settings"
            .OverwritePrompt = True
            ' The dialog reopens until the chosen name passes checkAlphaNumeric. Cancelling leaves
            ' the method before anything is saved.
            Do While HaveFilePath = False
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    CleanFileName = GetCleanFileName(.FileName)
                    CleanFileName = CleanFileName.Replace(".jalnenex_ctf", "")
                    ' The path is stored even when the name is then rejected, but the loop only
                    ' ends once a name is accepted.
                    SettingsFilePathName = .FileName
                    HaveFilePath = checkAlphaNumeric(CleanFileName, True)
                    If HaveFilePath = False Then
                        MsgBox("The name you have given this file is invalid.  Please select another.", MsgBoxStyle.Information, "Invalid File Name")
                    End If
                Else
                    Exit Sub
                End If
            Loop

        End With
        If SettingsFilePathName <> "" Then
            Settings.Name = CleanFileName
            ' This runs before serialization so the Settings object is written in the state this
            ' call leaves it.
            Retrieve_Settings_Values()
            If Me.Save_dotCattle_Settings_File(SettingsFilePathName) = "OK" Then
                MsgBox("The JALNENEX.Cattle.Professional Settings File has been created successfully.", MsgBoxStyle.Information, "Create JALNENEX.Cattle.Professional Settings File")
            Else
                MsgBox("The JALNENEX.Cattle.Professional Settings File has not been created successfully.", MsgBoxStyle.Information, "JALNENEX.Cattle.Professional Settings File")
            End If
            If SettingsFilePathName <> "" Then
                btnSaveSettingsFile.Visible = True
            Else
                btnSaveSettingsFile.Visible = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes the entire Settings object with BinaryFormatter, replacing any existing file, then
    ''' calls SetUp_Settings. It returns "EMPTY" when there is nothing to save and "OK" otherwise.
    ''' Exceptions from opening the file or serializing reach the caller instead of producing a
    ''' status string.
    ''' </summary>
    Function Save_dotCattle_Settings_File(ByVal ExportFile_PathName As String) As String
        If IsNothing(Settings) Then Return "EMPTY"

        Dim stream As New FileStream(ExportFile_PathName, FileMode.Create, FileAccess.Write, FileShare.None)
        Dim formatter As New BinaryFormatter
        formatter.Serialize(stream, Settings)

        stream.Close()
        SetUp_Settings()
        Return "OK"
    End Function

    ''' <summary>
    ''' Settings is replaced whatever the outcome, so a failed read leaves Settings as Nothing and
    ''' reports "ERROR".
    ''' </summary>
    Function Load_dotCattle_Settings_File(ByVal SettingsFile_PathName As String) As String
        Settings = Get_dotCattle_Settings(SettingsFile_PathName)
        If Not IsNothing(Settings) Then
            Return "OK"
        Else
            Return "ERROR"
        End If
    End Function

#End Region

#Region "Utility Functions"

    ''' <summary>
    ''' Expiration is only checked when No_Expiration is off. SelectionStart is compared with the
    ''' current moment, so choosing today's date (midnight) already counts as past once the day has
    ''' begun.
    ''' </summary>
    Public Function Get_Warnings() As List(Of String)
        Dim result As New List(Of String)
        If Not Settings.No_Expiration AndAlso calExpirationDate.SelectionStart < Now Then
            result.Add("Expiration Date Invalid")
        End If
        Return result
    End Function


#End Region

#Region "EVENTS"

    ''' <summary>
    ''' Location and size are restored on Shown. Size is saved at every ResizeEnd, but location is
    ''' saved only when the form closes.
    ''' </summary>
    Private Sub frmSettingsFileGenerator_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Me.Location = My.Settings.SettingsFileGenerator_Location
        Me.Size = My.Settings.SettingsFileGenerator_Size
    End Sub
    Private Sub frmSettingsFileGenerator_ResizeEnd(sender As Object, e As System.EventArgs) Handles Me.ResizeEnd
        My.Settings.SettingsFileGenerator_Size = New Size(Me.Width, Me.Height)
        My.Settings.Save()
    End Sub

    Private Sub frmSettingsFileGenerator_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.SettingsFileGenerator_Location = New Point(Me.Left, Me.Top)
        My.Settings.Save()
    End Sub


#End Region

End Class
