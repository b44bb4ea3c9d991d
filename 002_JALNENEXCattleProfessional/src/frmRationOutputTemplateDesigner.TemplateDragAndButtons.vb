' Handles reordering rows in the template grid and the Create, Copy and Delete buttons for ration
' output templates. When a row drag completes, the moved RationOutput is copied into a new object,
' repositioned in RO_Template.ROs, and the template is saved. Create and Copy prompt for a name
' until it passes Check_FileName_Validity and matches no existing template name, ignoring case.
' They then build the new template, save it, add it to RO_Templates and refresh the list with the
' new name. Delete asks for confirmation, deletes the template's file, then removes the matching
' entry from RO_Templates.
Option Strict On
Option Explicit On

Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win
Imports FarPoint.Win.Spread

Partial Public Class frmRationOutputTemplateDesigner
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set True by both drag handlers, when a row drag moves and when it completes.
    ''' </summary>
    Private RowDragging As Boolean
    ''' <summary>
    ''' Cleared to Nothing once a row drag completes.
    ''' </summary>
    Private templateHoldVal As Object

#Region " Drag and Drop table Subs "

    Private Sub fpTemplate_RowDragMove(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.DragMoveEventArgs) Handles fpTemplate.RowDragMove
        RowDragging = True
    End Sub

    Private Sub fpTemplate_RowDragMoveCompleted(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.DragMoveCompletedEventArgs) Handles fpTemplate.RowDragMoveCompleted

        Dim fromIndex As Integer = e.FromIndex
        Dim toIndex As Integer = e.ToIndex
        Dim MovedToLast As Boolean = False

        ' A drop past the last row is clamped to Count so Insert appends. For example, with 5
        ' outputs a drop at index 7 becomes 5, and MovedToLast is set.
        If toIndex > RO_Template.ROs.Count - 1 Then
            toIndex = RO_Template.ROs.Count
            MovedToLast = True
        End If

        ' The moved row's fields are copied into a fresh RationOutput, which is inserted in place
        ' of the original object.
        Dim RowHolder As New RationOutput

        With RO_Template.ROs.Item(fromIndex)
            RowHolder.Output = .Output
            RowHolder.SafeMinVal = .SafeMinVal
            RowHolder.MinVal = .MinVal
            RowHolder.MaxVal = .MaxVal
            RowHolder.SafeMaxVal = .SafeMaxVal
            RowHolder.InOpt = .InOpt
            RowHolder.Visible = .Visible
        End With
        ' When moving down, the insert happens first, while fromIndex still points at the
        ' original. Removing that earlier index then shifts the copy up one place: from 1 to 3
        ' leaves the copy at index 2. When moving up, the original is removed first and the copy
        ' is inserted at toIndex: from 3 to 1 leaves it at 1.
        If fromIndex < toIndex Then
            RO_Template.ROs.Insert(toIndex, RowHolder)
            RO_Template.ROs.RemoveAt(fromIndex)
        Else
            RO_Template.ROs.RemoveAt(fromIndex)
            RO_Template.ROs.Insert(toIndex, RowHolder)
        End If

        ' The new order is saved straight away, on every completed drag.
        Save_Ration_Outputs_Template(RO_Template)

        RowDragging = True
        templateHoldVal = Nothing

        ' Only a move to the end rebuilds the template grid.
        If MovedToLast = True Then
            SetUp_RO_Template()
        End If

    End Sub

#End Region

#Region " Template Subs "

    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click

        Dim NewName As String = ""
        Dim ValidName As Boolean = False

        ' Repeats until the name is acceptable. Blank or whitespace-only input, including a
        ' cancelled InputBox, leaves without creating anything.
        Do Until ValidName = True
            NewName = InputBox(RM.GetString("Enter the name for the new template."), RM.GetString("Create Ration Outputs Template"))
            If Trim(NewName) = "" Then
                Exit Sub
            End If
            If Check_FileName_Validity(NewName) <> "OK" Then
                MsgBox(RM.GetString("The name you entered is invalid.") & "  " & RM.GetString("Please try again."), MsgBoxStyle.Information, RM.GetString("Invalid Template Name"))
            Else
                If RO_Templates.Count > 0 Then
                    Dim ExistingName As Boolean = False
                    For Each ROTemp In RO_Templates
                        ' Names are compared without regard to case, so "Cow" clashes with "cow".
                        If String.Equals(ROTemp.Name, NewName, StringComparison.OrdinalIgnoreCase) Then
                            MsgBox(RM.GetString("A template with this name already exists.") & "  " & RM.GetString("Please select another."), MsgBoxStyle.Information, RM.GetString("Invalid Template Name"))
                            ExistingName = True
                            Exit For
                        End If
                    Next
                    If ExistingName = False Then
                        ValidName = True
                    Else
                        ValidName = False
                    End If
                Else
                    ValidName = True
                End If
            End If
        Loop

        ' A new template starts with a single DMI output, created with the flag True.
        RO_Template = New clsRationOutputTemplate(NewName, RO_Template_Version)

        ' Added before saving, so the saved file already holds this first output.
        RO_Template.Add_RO(New RationOutput(Create_Ration_Output(Ration_Outputs_Enum.DMI, True)))

        Save_Ration_Outputs_Template(RO_Template)

        RO_Templates.Add(RO_Template)

        SetUp_Templates(NewName)

    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click

        ' Does nothing when no template is currently loaded.
        If IsNothing(RO_Template) = False Then
            Dim NewName As String = ""
            Dim ValidName As Boolean = False

            Do Until ValidName = True
                NewName = InputBox(RM.GetString("Enter the name for the new template."), RM.GetString("Copy Current Template"))
                If Trim(NewName) = "" Then
                    Exit Sub
                End If
                If Check_FileName_Validity(NewName) <> "OK" Then
                    MsgBox(RM.GetString("The name you entered is invalid.") & "  " & RM.GetString("Please try again."), MsgBoxStyle.Information, RM.GetString("Invalid Template Name"))
                Else
                    If RO_Templates.Count > 0 Then
                        Dim ExistingName As Boolean = False
                        For Each ROTemp In RO_Templates
                            If String.Equals(ROTemp.Name, NewName, StringComparison.OrdinalIgnoreCase) Then
                                MsgBox(RM.GetString("A template with this name already exists.") & "  " & RM.GetString("Please select another."), MsgBoxStyle.Information, RM.GetString("Invalid Template Name"))
                                ExistingName = True
                                Exit For
                            End If
                        Next
                        If ExistingName = False Then
                            ValidName = True
                        Else
                            ValidName = False
                        End If
                    Else
                        ValidName = True
                    End If
                End If
            Loop

            ' The new template is built from the current template's ROs list under the new name
            ' and version.
            RO_Template = New clsRationOutputTemplate(NewName, RO_Template_Version, RO_Template.ROs)

            Save_Ration_Outputs_Template(RO_Template)
            RO_Templates.Add(RO_Template)
            SetUp_Templates(NewName)
        End If
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

        If IsNothing(RO_Template) = False Then
            Dim TemplateName As String = RO_Template.Name
            ' The file path is the templates folder, the template name and the
            ' .jalnenex_ro_template extension.
            Dim TemplatePath As String = RO_Templates_Folder_Path & "\" & TemplateName & ".jalnenex_ro_template"
            ' Only a No answer cancels; DefaultButton2 makes No the preselected choice.
            If MsgBox(RM.GetString("This action will permanently delete the current Ration Outputs Template:") & "  " & RO_Template.Name & vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?"), CType(MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, MsgBoxStyle), "Delete Ration Outputs Template?") = CType(MsgBoxResult.No, MsgBoxResult) Then
                'Do NOT delete the template
            Else
                ' If the file cannot be deleted, its path is shown, and the template is still
                ' removed from the list below.
                Try
                    My.Computer.FileSystem.DeleteFile(TemplatePath)
                Catch ex As Exception
                    MsgBox(RM.GetString("The file for this template file could not be deleted:") & vbCrLf & vbCrLf & vbTab & TemplateName & vbCrLf & vbCrLf & RM.GetString("If you wish to delete it manually, it can be found at:") & vbCrLf & vbCrLf & vbTab & TemplatePath, MsgBoxStyle.Information, RM.GetString("Could Not Delete Template File"))
                End Try

                Dim t As Integer = -1
                If RO_Templates.Count > 0 Then
                    For i As Integer = 0 To RO_Templates.Count - 1
                        ' Unlike the case-insensitive check in Create and Copy, this match is
                        ' exact; only the first match is removed.
                        If RO_Templates(i).Name = TemplateName Then
                            t = i
                            Exit For
                        End If
                    Next

                    If t >= 0 Then
                        RO_Templates.RemoveAt(t)
                        ' The template list is rebuilt with an empty name after removal.
                        SetUp_Templates("")
                    End If
                End If
            End If
        End If

    End Sub

#End Region

End Class
