''' <summary>
''' Exports the rations of the chosen animal groups in LMI format to the LMI export folder.
''' </summary>
Public Class frmExport_LMI_Data
    Inherits frmExport_Group_Rations

    Public Sub New()
        MyBase.New("Export Data in LMI Format", LMI_Export_Files_FolderPath, "LMI Export Files (*.csv)|*.csv")
    End Sub

End Class
