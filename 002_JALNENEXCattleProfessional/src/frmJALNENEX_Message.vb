''' <summary>
''' Shows one JALNENEX message (plain or rich text) with a check box under it, such as "Don't show
''' this message again.". Closing_Screen is raised as the dialog closes, and the caller reads
''' chkValue in its handler.
''' </summary>
Public Class frmJALNENEX_Message

    Public Event Closing_Screen As EventHandler

    Public Sub New(ByVal Message As String, ByVal Title As String, ByVal CheckBoxText As String, ByVal Checked As Boolean)
        InitializeComponent()
        If Title <> "" Then Me.Text = Title Else Me.Text = RM.GetString("JALNENEX Message")
        If Not IsNothing(Message) AndAlso Message.StartsWith("{\rtf") Then
            rtbMessage.Rtf = Message
        Else
            rtbMessage.Text = Message
        End If
        chkOption.Text = CheckBoxText
        chkOption.Visible = CheckBoxText <> ""
        chkOption.Checked = Checked
        btnClose.Text = RM.GetString("Close")
    End Sub

    Public ReadOnly Property chkValue As Boolean
        Get
            Return chkOption.Checked
        End Get
    End Property

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmJALNENEX_Message_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RaiseEvent Closing_Screen(Me, EventArgs.Empty)
    End Sub

End Class
