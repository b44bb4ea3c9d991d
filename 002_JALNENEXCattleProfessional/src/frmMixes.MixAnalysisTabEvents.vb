' Handles the Mix Analysis tab's report options and the notes for the current Mix, plus setup and
' generation of the Mix Formulation report. Each analysis option handler writes the control's
' value into My.Settings, saves it, and rebuilds the report through Generate_Report_MA. Every
' option handler returns early while SettingUp is True, so setup code can load saved values into
' controls without saving them again or rebuilding reports. Saving a note checks its length and
' quote characters, then writes it to Farm, the farm database, Mix and snapMix, in that order.
' SetUp_Mix_Formulation_Report loads the formulation controls while SettingUp is set, limits
' decimal places to 0–4, and, when a Mix exists, clears the flag and builds the report.
Partial Public Class frmMixes
  Inherits System.Windows.Forms.Form

#Region "Control Event Handlers - Mix Analysis Tab"


  ''' <summary>
  ''' Nutrient weighted averages and constituent feeds cannot both be hidden: unchecking this box
  ''' while chkCF_MA is unchecked checks chkCF_MA again.
  ''' </summary>
  Private Sub chkWA_MA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWA_MA.CheckedChanged
    If (SettingUp = False) Then
      If (chkWA_MA.Checked = False) Then
        My.Settings.CompAnalysisRep_Show_Nutrient_WAs = False
        If (chkCF_MA.Checked = False) Then
          ' This assignment raises chkCF_MA_CheckedChanged, which enables the constituent-feed
          ' controls, saves and rebuilds the report before this handler saves and rebuilds it once
          ' more.
          chkCF_MA.Checked = True
          My.Settings.CompAnalysisRep_Show_ConstituentFeeds = True
        End If
      Else
        My.Settings.CompAnalysisRep_Show_Nutrient_WAs = True
      End If
      My.Settings.Save()
      Generate_Report_MA()
    End If
  End Sub


  ''' <summary>
  ''' This setting is shared with the Mix Formulation tab, because Generate_Report_MF also reads
  ''' Mix_Reports_Exclude_Zero_Inclusion_Feeds.
  ''' </summary>
  Private Sub chkExclude_Zero_Inclusion_Feeds_MA_CheckedChanged(sender As Object, e As EventArgs) _
      Handles chkExclude_Zero_Inclusion_Feeds_MA.CheckedChanged

    If SettingUp Then Exit Sub

    If Not chkExclude_Zero_Inclusion_Feeds_MA.Checked Then
      My.Settings.Mix_Reports_Exclude_Zero_Inclusion_Feeds = False
    Else
      My.Settings.Mix_Reports_Exclude_Zero_Inclusion_Feeds = True
    End If
    My.Settings.Save()

    Generate_Report_MA()

  End Sub


  ''' <summary>
  ''' Mirrors chkWA_MA's rule in the other direction. The source ID, sort, order and as-fed amount
  ''' controls are disabled while constituent feeds are hidden and enabled when they are shown.
  ''' </summary>
  Private Sub chkCF_MA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCF_MA.CheckedChanged
    If (SettingUp = False) Then
      If (chkCF_MA.Checked = False) Then
        My.Settings.CompAnalysisRep_Show_ConstituentFeeds = False
        If (chkWA_MA.Checked = False) Then
          ' Raises chkWA_MA_CheckedChanged, which stores the same True value and also saves and
          ' rebuilds.
          chkWA_MA.Checked = True
          My.Settings.CompAnalysisRep_Show_Nutrient_WAs = True
        End If
        chkShowSourceIDs_MA.Enabled = False
        cboSortBy_MA.Enabled = False
        cboOrder_MA.Enabled = False
        nudAFAmt_MA.Enabled = False
      Else
        My.Settings.CompAnalysisRep_Show_ConstituentFeeds = True
        chkShowSourceIDs_MA.Enabled = True
        cboSortBy_MA.Enabled = True
        cboOrder_MA.Enabled = True
        nudAFAmt_MA.Enabled = True
      End If
      My.Settings.Save()
      Generate_Report_MA()
    End If
  End Sub


  Private Sub chkShowSourceIDs_MA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowSourceIDs_MA.CheckedChanged
    If (SettingUp = False) Then
      My.Settings.CompAnalysisRep_Show_SourceIDs = chkShowSourceIDs_MA.Checked
      My.Settings.Save()
      Generate_Report_MA()
    End If
  End Sub


  Private Sub chkConstFeedCost_MA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConstFeedCost_MA.CheckedChanged
    If (SettingUp = False) Then
      My.Settings.CompAnalysisRep_Show_Feed_Costs = chkConstFeedCost_MA.Checked
      My.Settings.Save()
      Generate_Report_MA()
    End If
  End Sub


  Private Sub cboSortBy_MA_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSortBy_MA.SelectedIndexChanged
    If (SettingUp = False) Then
      ' Stores the index rather than the text, so the saved value depends on the order of the
      ' combo's items.
      My.Settings.CompAnalysisRep_SortBy = cboSortBy_MA.SelectedIndex
      My.Settings.Save()
      Generate_Report_MA()
    End If
  End Sub


  Private Sub cboOrder_MA_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOrder_MA.SelectedIndexChanged
    If (SettingUp = False) Then
      My.Settings.CompAnalysisRep_OrderBy = cboOrder_MA.SelectedIndex
      My.Settings.Save()
      Generate_Report_MA()
    End If
  End Sub


  Private Sub nudAFAmt_MA_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudAFAmt_MA.ValueChanged
    ' Static, so the flag keeps its value between calls and stops a second run from starting while
    ' an earlier run is still inside.
    Static Changing As Boolean = False
    If (SettingUp = False) And (Changing = False) Then
      Changing = True
      My.Settings.CompAnalysisRep_AF_Amount = nudAFAmt_MA.Value
      My.Settings.Save()
      Generate_Report_MA()
      Changing = False
    End If
  End Sub

  ''' <summary>
  ''' The decimal places also set the precision of the as-fed amount control and its smallest
  ''' allowed value.
  ''' </summary>
  Private Sub nudNumDecPlaces_MA_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudNumDecPlaces_MA.ValueChanged
    Static Changing As Boolean = False
    If (SettingUp = False) And (Changing = False) Then
      Changing = True
      My.Settings.CompAnalysisRep_Num_Decimals = nudNumDecPlaces_MA.Value
      My.Settings.Save()
      nudAFAmt_MA.DecimalPlaces = nudNumDecPlaces_MA.Value
      ' The minimum is one unit in the last shown place, so 3 places gives 0.001 and 0 places
      ' gives 1. Values outside 0–8 leave Minimum unchanged. If the new minimum is above the
      ' current amount, NumericUpDown raises the amount, which fires nudAFAmt_MA_ValueChanged to
      ' save it and rebuild.
      Select Case nudAFAmt_MA.DecimalPlaces
        Case Is = 0
          nudAFAmt_MA.Minimum = 1
        Case Is = 1
          nudAFAmt_MA.Minimum = 0.1
        Case Is = 2
          nudAFAmt_MA.Minimum = 0.01
        Case Is = 3
          nudAFAmt_MA.Minimum = 0.001
        Case Is = 4
          nudAFAmt_MA.Minimum = 0.0001
        Case Is = 5
          nudAFAmt_MA.Minimum = 0.00001
        Case Is = 6
          nudAFAmt_MA.Minimum = 0.000001
        Case Is = 7
          nudAFAmt_MA.Minimum = 0.0000001
        Case Is = 8
          nudAFAmt_MA.Minimum = 0.00000001
      End Select
      Generate_Report_MA()
      Changing = False
    End If
  End Sub

  ''' <summary>
  ''' Wired to chkMixNotes_MA whatever its name says.
  ''' </summary>
  Private Sub chkCompositeNotes_MA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMixNotes_MA.CheckedChanged
    If (SettingUp = False) Then
      My.Settings.CompAnalysisRep_Show_Notes = chkMixNotes_MA.Checked
      My.Settings.Save()
      Generate_Report_MA()
    End If
  End Sub

#End Region

  ''' <summary>
  ''' Setting Text from code also raises this event, so btnCancelNote_MA_Click disables the buttons
  ''' after it sets the text.
  ''' </summary>
  Private Sub txtNotes_MA_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtNotes_MA.TextChanged

    btnSaveNote_MA.Enabled = True
    btnCancelNote_MA.Enabled = True

  End Sub

  ''' <summary>
  ''' The Mix's name, source, source ID and mill ID are captured first so that the database row can
  ''' be found after Mix is changed.
  ''' </summary>
  Private Sub btnSaveNote_MA_Click(sender As Object, e As EventArgs) Handles btnSaveNote_MA.Click
    'Save the note on the Mix Analysis tab to the Mix
    Dim ixName As String = Mix.Name
    Dim ixSource As String = Mix.Source
    Dim ixSourceID As String = Mix.SourceID
    Dim ixMill_ID As String = Mix.Mill_ID
    Dim NewNotes As String = txtNotes_MA.Text
    Dim ErrMessage As String = ""

    If NewNotes.Length > 65535 Then
      ' Selects the first 65,535 characters to show where the limit falls. DoEvents lets the
      ' selection appear before the modal message box.
      txtNotes_MA.Select(0, 65535)
      Application.DoEvents()
      ErrMessage = RM.GetString("Feed/Mix Notes cannot exceed 65,535 characters.") & "  " &
                   RM.GetString("Please edit your note and try again.")
      MsgBox(ErrMessage, MsgBoxStyle.Information, RM.GetString("Note Too Long"))
      txtNotes_MA.Focus()
      Exit Sub
    End If

    'Reject any invalid characters
    Dim Invalid_Characters As New List(Of String)
    ' The same list builds both the check and the error text, so a character added here appears in
    ' both.
    Invalid_Characters.Add(Chr(34)) 'Double Quotation Mark
    Invalid_Characters.Add("'") 'Apostrophe
    ' An empty note skips the scan and is saved as empty.
    If NewNotes.Count > 0 Then
      For i As Integer = 0 To NewNotes.Count - 1
        ' Each character is compared as a one-character string, and the first match cancels the
        ' save.
        If Invalid_Characters.Contains(NewNotes.ElementAt(i)) Then
          ErrMessage = RM.GetString("Notes cannot contain any of the following characters:") & vbCrLf & vbCrLf & vbTab
          For c As Integer = 0 To Invalid_Characters.Count - 1
            ErrMessage = ErrMessage & Invalid_Characters.Item(c) & " "
          Next
          ErrMessage = ErrMessage & vbCrLf & vbCrLf & RM.GetString("Please edit your note and try again.")
          MsgBox(ErrMessage, MsgBoxStyle.Information, RM.GetString("Invalid Notes Text"))
          txtNotes_MA.Focus()
          Exit Sub
        End If
      Next
    End If

    Try
      ' If Farm's update fails, it is rethrown with only the message, and the database, Mix and
      ' snapMix are not updated.
      Farm.Edit_Feed(Mix.ID, "Notes", NewNotes, True, True)
    Catch ex As Exception
      Throw New ApplicationException(ex.Message)
    End Try
    FarmDB_Set_Feed_Notes(ixName, ixSource, ixSourceID, ixMill_ID, NewNotes)

    Mix.Notes = NewNotes
    ' Keeps the snapshot's note the same as the saved note.
    snapMix.Notes = NewNotes

    btnSaveNote_MA.Enabled = False
    btnCancelNote_MA.Enabled = False

    Generate_Report_MA()

  End Sub

  ''' <summary>
  ''' Reloads the note from Farm's stored copy, not from Mix. A Mix with an empty ID gets a blank
  ''' note box that is disabled.
  ''' </summary>
  Private Sub btnCancelNote_MA_Click(sender As Object, e As EventArgs) Handles btnCancelNote_MA.Click
    'Retrieve the note on the Mix Analysis tab from the Mix
    Dim ixID As String = Mix.ID
    Dim OldNotes As String
    If ixID <> "" Then
      OldNotes = Farm(ixID).Notes
      txtNotes_MA.Enabled = True
    Else
      OldNotes = ""
      txtNotes_MA.Enabled = False
    End If
    txtNotes_MA.Text = OldNotes

    btnSaveNote_MA.Enabled = False
    btnCancelNote_MA.Enabled = False
  End Sub

  Public Sub SetUp_Mix_Formulation_Report()

    ' Makes the handlers that test SettingUp return early while saved values are loaded into the
    ' controls.
    SettingUp = True

    'Show the ingredients and nutrient analysis requested by the user
    If (Display_Formula = True) Then
      chkIngredientDetail_MF.Checked = My.Settings.FormMixReport_Show_Ingredient_Detail
      chkIngredientDetail_MF.Enabled = True
    Else
      chkIngredientDetail_MF.Checked = False
      chkIngredientDetail_MF.Enabled = False
    End If
    cboSortBy_MF.SelectedIndex = My.Settings.FormMixReport_SortBy
    cboOrder_MF.SelectedIndex = My.Settings.FormMixReport_OrderBy
    chkNutrientAnalysis_MF.Checked = My.Settings.FormMixReport_Show_Nutrient_Analysis
    nudNumDecPlaces_MF.Value = My.Settings.FormMixReport_NumDecimalPlaces
    chkExclude_Zero_Inclusion_Feeds_MF.Checked = My.Settings.Mix_Reports_Exclude_Zero_Inclusion_Feeds

    chkMixNotes_MF.Checked = My.Settings.FormMixReport_Show_Notes

    ' Limits the stored value to 0–4, for example 6 becomes 4 and is saved, and then the control
    ' is loaded again from the limited value.
    If My.Settings.FormMixReport_NumDecimalPlaces > 4 Then
      My.Settings.FormMixReport_NumDecimalPlaces = 4
      My.Settings.Save()
    ElseIf My.Settings.FormMixReport_NumDecimalPlaces < 0 Then
      My.Settings.FormMixReport_NumDecimalPlaces = 0
      My.Settings.Save()
    End If

    nudNumDecPlaces_MF.Value = My.Settings.FormMixReport_NumDecimalPlaces

    chkExclude_Zero_Inclusion_Feeds_MF.Checked = My.Settings.Mix_Reports_Exclude_Zero_Inclusion_Feeds

    ' Sort and order apply only with ingredient detail, and decimal places only with nutrient
    ' analysis.
    If chkIngredientDetail_MF.Checked Then
      cboSortBy_MF.Enabled = True
      cboOrder_MF.Enabled = True
    Else
      cboSortBy_MF.Enabled = False
      cboOrder_MF.Enabled = False
    End If
    If chkNutrientAnalysis_MF.Checked = True Then
      nudNumDecPlaces_MF.Enabled = True
    Else
      nudNumDecPlaces_MF.Enabled = False
    End If

    'Retrieve the current formulation note from the Mix
    If Not IsNothing(Mix) Then

      Dim ixID As String = Mix.ID
      Dim OldNotes As String
      If ixID <> "" Then
        OldNotes = Farm(ixID).Notes
        txtNotes_MF.Enabled = True
      Else
        OldNotes = ""
        txtNotes_MF.Enabled = False
      End If
      txtNotes_MF.Text = OldNotes

      btnSaveNote_MF.Enabled = False
      btnCancelNote_MF.Enabled = False

      ' Padlocked overrides the enabled state set above, so the note is read-only whenever
      ' padlocked, even when the ID is not empty.
      If Not Padlocked Then
        txtNotes_MF.Enabled = True
      Else
        txtNotes_MF.Enabled = False
      End If

      If ProgramLogo IsNot Nothing Then
        ' If assigning the logo throws, the picture box is left empty.
        Try
          picLogo_MF.Image = ProgramLogo
        Catch ex As Exception
          picLogo_MF.Image = Nothing
        End Try
      Else
        picLogo_MF.Image = Nothing
      End If
      ' Cleared before the report is built so that later control changes are handled normally.
      SettingUp = False

      Generate_Report_MF()

    End If

  End Sub


  ''' <summary>
  ''' Hides the navigation panel even when there is no workingC or Mix and no report is shown.
  ''' </summary>
  Public Sub Generate_Report_MF()

    PrintPreview_MF.NavigationPanelVisible = False

    If IsNothing(workingC) OrElse IsNothing(Mix) Then Exit Sub

    ' Passes the sort and order texts rather than their indexes. The zero-inclusion flag is read
    ' from settings rather than from chkExclude_Zero_Inclusion_Feeds_MF, and the Mix's as-fed
    ' amount comes from workingC's ration.
    Show_Mix_Formulation_Report(workingC, Mix, workingC.Ration.AsFed(Mix.ID), chkIngredientDetail_MF.Checked, cboSortBy_MF.Text,
                                cboOrder_MF.Text, chkNutrientAnalysis_MF.Checked, nudNumDecPlaces_MF.Value,
                                chkMixNotes_MF.Checked, My.Settings.Mix_Reports_Exclude_Zero_Inclusion_Feeds)

  End Sub

End Class
