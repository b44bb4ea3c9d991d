' Stands in for DevComponents DotNetBar: commands, and the task dialog (a modal message box with a
' heading, text, buttons and a check box bound to a command).

Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace DevComponents.DotNetBar

    ''' <summary>
    ''' An action shared by the items bound to it. A check box bound to the command shows its Text and
    ''' Checked state; ticking it sets Checked and runs the Executed handlers.
    ''' </summary>
    Public Class Command
        Inherits Component

        Public Event Executed As EventHandler

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property Checked As Boolean

        Friend Sub Execute()
            RaiseEvent Executed(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>What a task dialog shows.</summary>
    Public Class TaskDialogInfo

        ''' <summary>
        ''' The dialogColor argument is not kept, so this stub shows every dialog in the default
        ''' form colours. DotNetBar keeps it and colours the dialog with it.
        ''' </summary>
        Public Sub New(title As String, taskDialogIcon As eTaskDialogIcon, header As String, text As String,
                       dialogButtons As eTaskDialogButton, dialogColor As eTaskDialogBackgroundColor,
                       checkBoxCommand As Command, footerText As String)
            Me.Title = If(title, "")
            Me.TaskDialogIcon = taskDialogIcon
            Me.Header = If(header, "")
            Me.Text = If(text, "")
            Me.DialogButtons = dialogButtons
            Me.CheckBoxCommand = checkBoxCommand
            Me.FooterText = If(footerText, "")
        End Sub

        Public ReadOnly Property Title As String
        Public ReadOnly Property TaskDialogIcon As eTaskDialogIcon
        Public ReadOnly Property Header As String
        Public ReadOnly Property Text As String
        Public ReadOnly Property DialogButtons As eTaskDialogButton
        ''' <summary>When set, the dialog shows a check box bound to this command.</summary>
        Public ReadOnly Property CheckBoxCommand As Command
        Public ReadOnly Property FooterText As String
    End Class

    Public NotInheritable Class TaskDialog

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Shows the dialog modally over the active form and returns the button pressed. Closing it
        ''' without a button answers Cancel, else No, when the dialog offers one.
        ''' </summary>
        Public Shared Function Show(info As TaskDialogInfo) As eTaskDialogResult
            Dim result As eTaskDialogResult = eTaskDialogResult.None
            Dim buttons As eTaskDialogButton = info.DialogButtons
            If buttons = 0 Then buttons = eTaskDialogButton.Ok

            Using dlg As New Form()
                dlg.Text = info.Title
                dlg.FormBorderStyle = FormBorderStyle.FixedDialog
                dlg.MinimizeBox = False
                dlg.MaximizeBox = False
                dlg.ShowInTaskbar = False
                dlg.StartPosition = FormStartPosition.CenterParent
                dlg.AutoSize = True
                dlg.AutoSizeMode = AutoSizeMode.GrowAndShrink
                dlg.Padding = New Padding(10)

                Dim layout As New TableLayoutPanel With {.AutoSize = True, .ColumnCount = 2, .Dock = DockStyle.Fill}
                layout.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
                layout.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))

                ' Only Question and SecurityQuestion get their own icon in this stub, and every
                ' other eTaskDialogIcon shows the information icon. DotNetBar draws the icon that
                ' was asked for.
                Dim icon As Icon = If(info.TaskDialogIcon = eTaskDialogIcon.Question OrElse info.TaskDialogIcon = eTaskDialogIcon.SecurityQuestion,
                                      SystemIcons.Question, SystemIcons.Information)
                Dim pic As New PictureBox With {.Image = icon.ToBitmap(), .SizeMode = PictureBoxSizeMode.AutoSize, .Margin = New Padding(0, 0, 10, 0)}
                layout.Controls.Add(pic, 0, 0)
                layout.SetRowSpan(pic, 3)

                Dim row As Integer = 0
                If info.Header <> "" Then
                    Dim head As New Label With {.Text = info.Header, .AutoSize = True, .MaximumSize = New Size(460, 0),
                                                .Font = New Font(dlg.Font.FontFamily, dlg.Font.Size + 3, FontStyle.Bold),
                                                .ForeColor = Color.Navy, .Margin = New Padding(0, 0, 0, 8)}
                    layout.Controls.Add(head, 1, row)
                    row += 1
                End If
                If info.Text <> "" Then
                    layout.Controls.Add(New Label With {.Text = info.Text, .AutoSize = True, .MaximumSize = New Size(460, 0)}, 1, row)
                    row += 1
                End If
                If info.FooterText <> "" Then
                    layout.Controls.Add(New Label With {.Text = info.FooterText, .AutoSize = True, .MaximumSize = New Size(460, 0)}, 1, row)
                    row += 1
                End If

                Dim bottom As New FlowLayoutPanel With {.AutoSize = True, .FlowDirection = FlowDirection.RightToLeft, .Dock = DockStyle.Fill,
                                                        .Margin = New Padding(0, 10, 0, 0)}
                Dim addButton = Sub(flag As eTaskDialogButton, caption As String, answer As eTaskDialogResult)
                                    If (buttons And flag) = 0 Then Return
                                    Dim b As New Button With {.Text = caption, .AutoSize = True}
                                    AddHandler b.Click, Sub(s, e)
                                                            result = answer
                                                            dlg.Close()
                                                        End Sub
                                    bottom.Controls.Add(b)
                                End Sub
                addButton(eTaskDialogButton.Cancel, "Cancel", eTaskDialogResult.Cancel)
                addButton(eTaskDialogButton.No, "No", eTaskDialogResult.No)
                addButton(eTaskDialogButton.Yes, "Yes", eTaskDialogResult.Yes)
                addButton(eTaskDialogButton.Ok, "OK", eTaskDialogResult.Ok)

                Dim cmd As Command = info.CheckBoxCommand
                If cmd IsNot Nothing Then
                    Dim cb As New CheckBox With {.Text = cmd.Text, .Checked = cmd.Checked, .AutoSize = True, .Anchor = AnchorStyles.Left}
                    AddHandler cb.CheckedChanged, Sub(s, e)
                                                      cmd.Checked = cb.Checked
                                                      cmd.Execute()
                                                  End Sub
                    bottom.Controls.Add(cb)
                End If

                layout.Controls.Add(bottom, 0, Math.Max(row, 3))
                layout.SetColumnSpan(bottom, 2)
                dlg.Controls.Add(layout)

                Dim owner As Form = Form.ActiveForm
                If owner IsNot Nothing Then dlg.ShowDialog(owner) Else dlg.ShowDialog()
            End Using

            If result = eTaskDialogResult.None Then
                If (buttons And eTaskDialogButton.Cancel) <> 0 Then
                    result = eTaskDialogResult.Cancel
                ElseIf (buttons And eTaskDialogButton.No) <> 0 Then
                    result = eTaskDialogResult.No
                End If
            End If
            Return result
        End Function

    End Class

End Namespace
