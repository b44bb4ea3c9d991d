''' <summary>
''' Exports the rations of the chosen animal groups for the Feedsheets program.
''' </summary>
Public Class frmCreate_CTF_ExportFile
    Inherits frmExport_Group_Rations

    Public Sub New()
        MyBase.New("Export Data to Feedsheets Program", Output_Files_Folder_Path, "Feedsheets Export Files (*.csv)|*.csv")
    End Sub

End Class
