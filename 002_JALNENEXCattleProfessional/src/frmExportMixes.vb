Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Exports the mixes the user ticks to an XML file (Export_Composites_To_XML), by default in
''' the mix exports folder.
''' </summary>
Public Class frmExportMixes

    ''' <summary>
    ''' Lets the user tick composite feeds (mixes) on the farm and writes the ticked ones to one XML
    ''' file. The constructor fills the checklist with one entry per composite and stores each feed
    ''' ID in MixIDs at the same position, so a checked index maps straight back to its ID. The two
    ''' bulk buttons set every tick at once. Export checks that something is ticked, prepares the
    ''' export folder, asks for a file name, loads each ticked mix and passes the list to
    ''' Export_Composites_To_XML.
    ''' </summary>
    Private MixIDs As New List(Of String)

    Public Sub New()
        InitializeComponent()

        Text = RM.GetString("Export Mixes")
        lblMixes.Text = RM.GetString("Tick the mixes to export") & ":"
        btnSelectAll.Text = RM.GetString("Select All")
        btnClearAll.Text = RM.GetString("Clear All")
        btnExport.Text = RM.GetString("Export")
        btnClose.Text = RM.GetString("Close")

        ' The checklist shows the short form from GetSimplestFeedID, but MixIDs keeps the full ID,
        ' so both lists must be added in step; adding to only one would make the export pick the
        ' wrong feed.
        For Each ID As String In Farm.FeedIDs
            If Farm(ID).IsComposite Then
                MixIDs.Add(ID)
                clbMixes.Items.Add(GetSimplestFeedID(ID))
            End If
        Next
    End Sub

    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        For i As Integer = 0 To clbMixes.Items.Count - 1
            clbMixes.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub btnClearAll_Click(sender As Object, e As EventArgs) Handles btnClearAll.Click
        For i As Integer = 0 To clbMixes.Items.Count - 1
            clbMixes.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        ' Stops before the save dialog opens, so an empty XML file is never offered.
        If clbMixes.CheckedIndices.Count = 0 Then
            MsgBox(RM.GetString("Please tick at least one mix to export."), MsgBoxStyle.Information, Text)
            Exit Sub
        End If

        ' A failure to create the folder is ignored. The dialog then simply opens at its own
        ' default location.
        If Mixes_Export_Folder_Path <> "" AndAlso Not IO.Directory.Exists(Mixes_Export_Folder_Path) Then
            Try
                IO.Directory.CreateDirectory(Mixes_Export_Folder_Path)
            Catch ex As Exception
            End Try
        End If
        sfdExport.Title = Text
        sfdExport.Filter = RM.GetString("XML Files") & " (*.xml)|*.xml"
        sfdExport.InitialDirectory = Mixes_Export_Folder_Path
        sfdExport.FileName = Farm.Name & " " & RM.GetString("Mixes") & ".xml"
        If sfdExport.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        Dim Comps As New List(Of clsComposite)
        ' Mixes are loaded in checklist order. The index i works in MixIDs only because both lists
        ' were filled together in the constructor.
        For Each i As Integer In clbMixes.CheckedIndices
            Comps.Add(FarmDB_Get_Composite(Farm(MixIDs(i)), Nothing))
        Next

        Dim Result As String = Export_Composites_To_XML(sfdExport.FileName, Comps, True)
        ' Any returned text other than "OK" is treated as an error description and shown to the
        ' user.
        If Result = "OK" Then
            MsgBox(RM.GetString("The mixes were exported to:") & vbCrLf & vbCrLf & sfdExport.FileName, MsgBoxStyle.Information, Text)
        Else
            MsgBox(RM.GetString("The mixes could not be exported.") & "  (" & Result & ")", MsgBoxStyle.Information, Text)
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
