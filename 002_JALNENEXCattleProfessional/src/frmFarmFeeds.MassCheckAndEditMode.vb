' Runs a composition "mass check" on one row of the expanded feeds grid and guards cell edits on
' that grid. ComputeMassCheck finds twelve nutrient columns on the first sheet by column Tag, adds
' their percentages for the row and shows the total in lblMassCheck, in red when it falls outside
' 98 to 102. The edit-mode-on handler saves the active cell's value and sets a flag. The
' edit-mode-off handler acts only while that flag is set: it runs Feeds_Input_Check on the cell,
' puts the saved value back when the result is not "OK", and then clears both fields. Editing_Feed
' is raised around the check so that both handlers return at once while it runs.
#Region "Imports"
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
#End Region

Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Value of the active cell when editing began, written back if the edited value is rejected,
    ''' and reset to Nothing after each completed check.
    ''' </summary>
    Dim Feeds_Expanded_holdVal As Object
    ''' <summary>
    ''' Set by the edit-mode-on handler; the edit-mode-off handler checks input only while this is
    ''' True.
    ''' </summary>
    Dim Feeds_Expanded_editStarted As Boolean


#Region " Mass Check "

    ''' <summary>
    ''' The feed name is read from the active sheet, but the nutrient values come from Sheets(0).
    ''' With IsComposite True no columns are read and the label shows N/A.
    ''' </summary>
    Private Sub ComputeMassCheck(ByVal row As Integer, Optional ByVal IsComposite As Boolean = False)
        'IDs values in Feeds_Expanded spread that sum to 100% component, then put the composition total into MassCheck var.'
        Dim iCompanion As Integer
        Dim feedName As String

        feedName = fpFeeds_Expanded.ActiveSheet.Cells(row, 3).Text

        Dim MassCheck As Single
        ' Each nutrient starts at -1 and keeps that value in the sum when no column carries its
        ' Tag.
        Dim crudeProtein As Single = -1
        Dim ether_Extract As Single = -1
        Dim acetic As Single = -1
        Dim propionic As Single = -1
        Dim butyric As Single = -1
        Dim lactic As Single = -1
        Dim other_OAs As Single = -1
        Dim sugar As Single = -1
        Dim starch As Single = -1
        Dim soluble_Fiber As Single = -1
        Dim ndf As Single = -1
        Dim ash As Single = -1
        ' Counts matched columns. It is tested only in the Case Else branch, to leave the scan
        ' once 12 have been counted.
        Dim cnt As Integer = 0
        ' Turned False when an NDF or Ash cell cannot be converted to Single, which makes the
        ' label show N/A instead of a total.
        Dim fiberSim As Boolean = True

        '9 13 09'
        If Trim(fpFeeds_Expanded.ActiveSheet.Cells(row, 3).Text) = "" Then
            lblMassCheck.Text = ""
            lblMassCheck.Visible = False
            Exit Sub
        End If

        If IsComposite = False Then
            With fpFeeds_Expanded.Sheets(0)
                For iCompanion = 0 To .Columns.Count - 1
                    Select Case CStr(.Columns(iCompanion).Tag)
                        Case "CP (%DM)"
                            crudeProtein = .Cells(row, iCompanion).Value
                            cnt = cnt + 1
                        Case "Ether Extract (%DM)"
                            ether_Extract = .Cells(row, iCompanion).Value
                            cnt = cnt + 1
                        Case "Acetic (%DM)"
                            Try
                                ' If the acetic value cannot be read as a number, the label shows
                                ' N/A and the sub ends early, after the label is made visible.
                                acetic = CSng(.Cells(row, iCompanion).Value)
                            Catch ex As Exception
                                lblMassCheck.Text = RM.GetString("Mass Check") & " = " & RM.GetString("N/A")
                                lblMassCheck.Visible = True
                                Exit Sub
                            End Try
                            cnt = cnt + 1
                        Case "Propionic (%DM)"
                            propionic = .Cells(row, iCompanion).Value
                            cnt = cnt + 1
                        Case "Butyric (%DM)"
                            butyric = .Cells(row, iCompanion).Value
                            cnt = cnt + 1
                        Case "Lactic (%DM)"
                            lactic = .Cells(row, iCompanion).Value
                            cnt = cnt + 1
                        Case "Other OAs (%DM)"
                            other_OAs = .Cells(row, iCompanion).Value
                            cnt = cnt + 1
                        Case "Sugar (%DM)"
                            sugar = .Cells(row, iCompanion).Value
                            cnt = cnt + 1
                        Case "Starch (%DM)"
                            starch = .Cells(row, iCompanion).Value
                            cnt = cnt + 1
                        Case "Soluble Fiber (%DM)"
                            soluble_Fiber = .Cells(row, iCompanion).Value
                            cnt = cnt + 1
                        Case Else
                            ' NDF and Ash are matched here inside Try blocks, so a failed CSng is
                            ' caught. A failure still adds to cnt, and a match skips the
                            ' early-exit test through Continue For.
                            Try
                                If CStr(.Columns(iCompanion).Tag) = "NDF (%DM)" Then
                                    ndf = CSng(.Cells(row, iCompanion).Value)
                                    cnt = cnt + 1
                                    Continue For
                                End If
                            Catch ex As Exception
                                fiberSim = False
                                cnt = cnt + 1
                            End Try
                            Try
                                If CStr(.Columns(iCompanion).Tag) = "Ash (%DM)" Then
                                    ash = CSng(.Cells(row, iCompanion).Value)
                                    cnt = cnt + 1
                                    Continue For
                                End If
                            Catch ex As Exception
                                fiberSim = False
                                cnt = cnt + 1
                            End Try
                            ' Reached only for columns whose Tag matches none of the twelve
                            ' nutrients.
                            If cnt >= 12 Then Exit For
                    End Select
                Next iCompanion
            End With

            If fiberSim = True Then
                ' Example: CP 16, EE 3, the five acids 0, sugar 5, starch 30, soluble fiber 6, NDF
                ' 32 and ash 7 sum to 99, so the label reads 99.00% in black.
                MassCheck = crudeProtein + ether_Extract + acetic + propionic + butyric + lactic + other_OAs + sugar + starch + soluble_Fiber + ndf + ash
                lblMassCheck.Text = "'" & feedName & "' " & " " & RM.GetString("Mass Check") & " = " & Format(MassCheck, "0.00") & "%"

                ' The bounds are inclusive on the passing side: exactly 98 or exactly 102 shows in
                ' black.
                If MassCheck < 98 Or MassCheck > 102 Then
                    lblMassCheck.ForeColor = Color.Red
                Else
                    lblMassCheck.ForeColor = Color.Black
                End If
            Else
                ' Neither N/A path sets ForeColor, so the label keeps the colour from the previous
                ' check.
                lblMassCheck.Text = RM.GetString("Mass Check") & " = " & RM.GetString("N/A")
            End If
        Else
            lblMassCheck.Text = RM.GetString("Mass Check") & " = " & RM.GetString("N/A")
        End If

        lblMassCheck.Visible = True

    End Sub


    ''' <summary>
    ''' Acts only when the active sheet's name equals the localized "Fat". It writes OtherLipid into
    ''' the first column whose header text equals the localized "Other", and does nothing if no such
    ''' column exists.
    ''' </summary>
    Private Sub Compute_OtherLipid(ByVal row As Integer, ByVal OtherLipid As Single)

        '4 13 09 wtf is this sub.'

        If fpFeeds_Expanded.ActiveSheet.SheetName = RM.GetString("Fat") Then
            With fpFeeds_Expanded.ActiveSheet
                For iCompanion As Integer = 0 To .Columns.Count - 1
                    If .ColumnHeader.Cells(0, iCompanion).Text = RM.GetString("Other") Then
                        .Cells(row, iCompanion).Value = OtherLipid
                        Exit For
                    End If
                Next iCompanion
            End With
        End If

    End Sub

#End Region

#Region " Edit Mode On "

    Private Sub fpFeeds_Expanded_EditModeOn(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fpFeeds_Expanded.EditModeOn

        Dim row As Integer
        Dim col As Integer

        ' While a check is running in the edit-mode-off handler, no new value is saved.
        If Editing_Feed = True Then Exit Sub
        row = fpFeeds_Expanded.ActiveSheet.ActiveCell.Row.Index
        col = fpFeeds_Expanded.ActiveSheet.ActiveCell.Column.Index

        ' This is the value that the edit-mode-off handler writes back on EXIT, CANCEL, a
        ' duplicate name or any other rejection.
        Feeds_Expanded_holdVal = fpFeeds_Expanded.ActiveSheet.ActiveCell.Value
        Feeds_Expanded_editStarted = True

    End Sub

#End Region

#Region  "Edit Mode Off"

    Private Sub fpFeeds_Expanded_EditModeOff(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fpFeeds_Expanded.EditModeOff

        Dim RetMsg As String
        Dim row, col As Integer

        If Editing_Feed = True Then Exit Sub
        ' Without a matching edit-mode-on there is nothing to check here.
        If Not Feeds_Expanded_editStarted Then Exit Sub

        ' If the active cell or its value is Nothing, the handler leaves without clearing the
        ' flag. The saved value then stays until the next edit-mode-on overwrites it.
        If Not IsNothing(fpFeeds_Expanded.ActiveSheet.ActiveCell) Then
            If Not IsNothing(fpFeeds_Expanded.ActiveSheet.ActiveCell.Value) Then
                row = fpFeeds_Expanded.ActiveSheet.ActiveCell.Row.Index
                col = fpFeeds_Expanded.ActiveSheet.ActiveCell.Column.Index
                ' When noEditing is set, the handler also leaves before clearing the flag.
                If noEditing Then Exit Sub
                RetMsg = "OK"
                ' Away from the Farm Feeds screen the edit is left unchecked, and the saved value
                ' and flag are discarded.
                If curScreen <> "Farm Feeds" Then
                    Feeds_Expanded_holdVal = Nothing
                    Feeds_Expanded_editStarted = False
                    Exit Sub
                End If
                ' Raising Editing_Feed makes any edit-mode event fired during Feeds_Input_Check
                ' return at once. It is lowered straight after the call.
                Editing_Feed = True
                RetMsg = Feeds_Input_Check(fpFeeds_Expanded.ActiveSheet.ActiveCell)
                Editing_Feed = False
                If RetMsg <> "OK" Then
                    ' EXIT and CANCEL restore the old value silently. FEED IN USE restores it and
                    ' reports a duplicate feed name. Any other result string is shown to the user
                    ' as the reason the entry was rejected.
                    If RetMsg = "EXIT" Or RetMsg = "CANCEL" Then
                        fpFeeds_Expanded.ActiveSheet.ActiveCell.Value = Feeds_Expanded_holdVal
                    ElseIf RetMsg = "FEED IN USE" Then
                        Dim msgString As String = RM.GetString("A feed with this name already exists.") + "  " & RM.GetString("Please select another name.")
                        fpFeeds_Expanded.ActiveSheet.ActiveCell.Value = Feeds_Expanded_holdVal
                        MsgBox(msgString, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))
                    Else
                        fpFeeds_Expanded.ActiveSheet.ActiveCell.Value = Feeds_Expanded_holdVal
                        MsgBox(RetMsg, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))
                    End If
                End If
                ' Clearing the edit flag means a later edit-mode-off with no matching
                ' edit-mode-on does nothing.
                Feeds_Expanded_holdVal = Nothing
                Feeds_Expanded_editStarted = False
            End If
        End If

    End Sub


#End Region

End Class
