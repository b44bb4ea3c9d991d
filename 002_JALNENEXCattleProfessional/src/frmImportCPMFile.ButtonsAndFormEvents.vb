' Runs the form that imports a session file into a new cattle group, and controls how the user
' leaves it. The constructor creates the feed and mix lists, sets the localized captions, may show
' a one-time notes dialog, and calls SetUp_CPM_Group; the Shown event then opens a file straight
' away. Importing needs the acknowledgement box to be ticked. Two flags, AA_Values_Converted and
' Exit_Confirmed, are shared by the exit buttons and FormClosing. Together they decide whether the
' user is warned about leaving without running the amino acid conversion tool, and every close
' ends by returning to the farm screen.
Imports FarPoint.Win.Spread
Imports DevComponents.DotNetBar
Imports System.IO


Partial Public Class frmImportCPMFile
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The constructor creates both lists before SetUp_CPM_Group runs, so any code that later reads
    ''' them never meets Nothing.
    ''' </summary>
    Private RationFeeds As List(Of CPM_Feed)
    Private Mixes As List(Of CPM_Composite)
    ''' <summary>
    ''' Declared WithEvents so that AA_Values_Accepted is wired up each time a new tool instance is
    ''' assigned to this field.
    ''' </summary>
    Private WithEvents Convert_AA_Values As frmAminoAcidConversion_v_6_5
    ''' <summary>
    ''' Set to True only by the tool's AA_Values_Accepted event; while True, the exit buttons and
    ''' FormClosing close without a prompt.
    ''' </summary>
    Private AA_Values_Converted As Boolean = False
    ''' <summary>
    ''' Built once in the constructor and shared by the three exit prompts so that they all read the
    ''' same.
    ''' </summary>
    Private No_AA_Conversion_Msg As String
    ''' <summary>
    ''' Set just before an exit button calls Close after the user has said OK, so FormClosing does
    ''' not ask the same question a second time.
    ''' </summary>
    Private Exit_Confirmed As Boolean = False

#Region "   Subs and Functions"
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        RationFeeds = New List(Of CPM_Feed)
        Mixes = New List(Of CPM_Composite)

        ' The captions are looked up by their English text, so the key strings must match the
        ' resource entries exactly.
        Me.Text = RM.GetString("Import CPM Files")

        lblCattleName.Text = RM.GetString("Cattle Group Name")
        lblRecipeName.Text = RM.GetString("Recipe Name")
        lblLocationData.Text = RM.GetString("Barn/Lot Data")
        radNewLocation.Text = RM.GetString("Create New Barn/Lot Called") & ":"
        radExistingLocation.Text = RM.GetString("Use Existing Barn/Lot") & ":"
        grpFeeds.Text = RM.GetString("Feeds")
        btnLoadCPMFile.Text = RM.GetString("Open CPM File to Import")
        btnImport.Text = RM.GetString("Add CPM Group to Farm")
        ' In WinForms button text a single & marks a keyboard shortcut, so && is needed to show
        ' one literal ampersand.
        btnExit_with_AA_ConversionTool.Text = RM.GetString("Run Amino Acid Conversion Tool && Exit")
        btnExit.Text = RM.GetString("Exit")

        fpFeeds.InterfaceRenderer = ei

        ' The notes dialog appears only while this setting is True; commandCheckBox_Executed turns
        ' it off when the user ticks the dialog's check box.
        If My.Settings.CPM_Info_Message = True Then
            DevComponents.DotNetBar.TaskDialog.Show(CreateTaskDialogInfo(RM.GetString("Import CPM Session File"), _
                                    DevComponents.DotNetBar.eTaskDialogIcon.Information, _
                                    RM.GetString("CPM Session File Import Notes"), _
                                    "1.  " & RM.GetString("If you have a mix within a mix in a CPM session, unmix them in CPM prior to importing it.") & vbCrLf & vbCrLf & _
                                        "2.  " & RM.GetString("Be sure to double-check feed component values after importing, because") & " " & _
                                                RM.GetString("several values are updated during conversion.") & "  " & _
                                                RM.GetString("This is especially relevant for") & " " & _
                                                RM.GetString("urea containing feeds and commercial feeds (including amino acids),") & " " & _
                                                RM.GetString("to ensure that predictions are correct.") & vbCrLf & vbCrLf & vbCrLf, _
                                         DevComponents.DotNetBar.eTaskDialogButton.Ok, eTaskDialogBackgroundColor.Default, _
                                         commandCheckBox, ""))
        End If

        No_AA_Conversion_Msg = RM.GetString("Due to differences in how amino acids are represented in the latest version of the CNCPS,") & " " & _
                               RM.GetString("it is strongly recommended that you run the Amino Acid Conversion Tool to ensure that all") & " " & _
                               RM.GetString("of your ingredient values are correct.") & "  " & _
                               RM.GetString("You can access this tool using this screen, or from the Feeds screen.") & vbCrLf & vbCrLf & _
                               RM.GetString("Are you sure you wish to exit this screen without running the Amino Acid Conversion Tool first?")

        chkAcknowledgement.Text = RM.GetString("I understand that, in part due to changes in the biological model between CPM and the latest version of the CNCPS,") & " " & _
                        RM.GetString("importing CPM data into JALNENEX.Cattle.Professional cannot be perfect") & " - " & _
                        RM.GetString("and that it is my responsibility to ensure that all input values are correct before formulating diets.") & "  " & _
                        RM.GetString("I also understand that, due to significant changes in how amino acids are represented in the latest biology,") & " " & _
                        RM.GetString("JALNENEX strongly recommends that the Amino Acid Conversion Tool be used to ensure that all of my ingredient values are correct.") & vbCrLf & vbCrLf & _
                        RM.GetString("I acknowledge that Agricultural Modeling and Training Systems (JALNENEX) is not responsible for any problems, damages, losses, or consequential damages, whether direct or indirect, through the use of this importation tool.")

        ' Runs last so that the lists and captions above are already in place.
        SetUp_CPM_Group()
    End Sub

    Private Sub commandCheckBox_Executed(sender As Object, e As System.EventArgs) Handles commandCheckBox.Executed
        ' A ticked box means the notes should not be shown again, so the setting becomes False,
        ' and unticking it turns them back on.
        If commandCheckBox.Checked = True Then
            My.Settings.CPM_Info_Message = False
        Else
            My.Settings.CPM_Info_Message = True
        End If
        ' Saved at once so that the choice lasts into the next session even if the form is then
        ' closed some other way.
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' FormClosing fires for every close, including the title-bar button, so an unconverted import
    ''' gets this prompt unless an exit button has already confirmed it. Choosing Cancel keeps the form open.
    ''' </summary>
    Private Sub frmImportCPMFile_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If AA_Values_Converted = False AndAlso Exit_Confirmed = False Then
            ' DefaultButton2 makes Cancel the default, so pressing Enter keeps the form open
            ' rather than closing it.
            Dim ExitChoice As MsgBoxResult = MsgBox(No_AA_Conversion_Msg, CType(MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, MsgBoxStyle), RM.GetString("Confirm Exit Without Running A.A. Conversion Tool"))
            If ExitChoice = MsgBoxResult.Cancel Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmImportCPMFile_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Runs on every close path, including Close calls from the exit buttons and the title-bar
        ' button.
        Call mod_Screen_Calls.Show_Farm_Screen()
    End Sub

    Private Sub frmImportCPMFile_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Asks for a file as soon as the form first appears; btnLoadCPMFile lets the user choose
        ' again later.
        Load_CPM_File()
    End Sub

    Private Sub btnLoadCPMFile_Click(sender As System.Object, e As System.EventArgs) Handles btnLoadCPMFile.Click
        Load_CPM_File()
    End Sub

    Private Sub btnImport_Click(sender As System.Object, e As System.EventArgs) Handles btnImport.Click
        ' A guard clause: nothing is imported until the acknowledgement is ticked.
        If chkAcknowledgement.Checked = False Then
            MsgBox(RM.GetString("You must read and indicate your acceptance of the acknowledgement above before you can continue."), CType(MsgBoxStyle.OkOnly + MsgBoxStyle.Information, MsgBoxStyle), RM.GetString("Please Accept Acknowledgement First"))
            Exit Sub
        End If

        Try
            ' Any exception is caught and reported with its message and stack trace, and the form
            ' stays open.
            Call ImportGroup()
        Catch ex As Exception
            MsgBox(RM.GetString("Message") & ":  " & ex.Message & vbCrLf & RM.GetString("Stack Trace") & ":  " & ex.StackTrace, CType(MsgBoxStyle.OkOnly + MsgBoxStyle.Information, MsgBoxStyle), RM.GetString("Error"))
        End Try

        ' Cleared after both success and failure, so each import needs a fresh acknowledgement.
        chkAcknowledgement.Checked = False
    End Sub

    Private Sub btnExit_with_AA_ConversionTool_Click(sender As System.Object, e As System.EventArgs) Handles btnExit_with_AA_ConversionTool.Click
        ' Reset first so that only an acceptance during this run of the tool lets the form close
        ' without the prompt.
        AA_Values_Converted = False
        ' The tool's set-up fetches the AA Conversion feedbank; without it the tool can't open.
        Try
            Convert_AA_Values = New frmAminoAcidConversion_v_6_5("Farm", "", False, True)
            ' If construction or SetUp throws, the error is shown and the handler returns while
            ' the form stays open.
            Convert_AA_Values.SetUp()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, RM.GetString("Amino Acid Conversion Tool"))
            Exit Sub
        End Try
        Convert_AA_Values.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' the dialog returns.
        Convert_AA_Values.Dispose()

        ' The event handler may have set the flag during ShowDialog; if the user left the tool
        ' without accepting, they are asked before the form closes.
        If AA_Values_Converted = True Then
            Me.Close()
        Else
            Dim ExitChoice As MsgBoxResult = MsgBox(No_AA_Conversion_Msg, CType(MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, MsgBoxStyle), RM.GetString("Confirm Exit Without Running A.A. Conversion Tool"))
            ' Any answer other than Cancel means OK, so the exit is confirmed and FormClosing will
            ' not ask again.
            If ExitChoice <> MsgBoxResult.Cancel Then
                Exit_Confirmed = True
                Me.Close()
            End If
        End If
    End Sub

    Private Sub Convert_AA_Values_AA_Values_Accepted(ByVal sender As Object, ByVal e As System.EventArgs) Handles Convert_AA_Values.AA_Values_Accepted
        ' This fires while the tool's dialog is still open; btnExit_with_AA_ConversionTool_Click
        ' checks the flag after ShowDialog returns.
        AA_Values_Converted = True
    End Sub

    Private Sub btnExit_Click(sender As System.Object, e As System.EventArgs) Handles btnExit.Click
        ' If the tool was accepted earlier in this session, the form closes straight away;
        ' otherwise the same confirmation as in FormClosing is asked here first.
        If AA_Values_Converted = True Then
            Me.Close()
        Else
            Dim ExitChoice As MsgBoxResult = MsgBox(No_AA_Conversion_Msg, CType(MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, MsgBoxStyle), RM.GetString("Confirm Exit Without Running A.A. Conversion Tool"))
            If ExitChoice <> MsgBoxResult.Cancel Then
                Exit_Confirmed = True
                Me.Close()
            End If
        End If
    End Sub

#End Region

End Class
