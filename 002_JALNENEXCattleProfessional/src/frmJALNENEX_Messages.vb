''' <summary>
''' Lists JALNENEX messages, newest first, and shows the one selected. All lists every message;
''' any other value lists only that message. Messages held as PDF files are opened with
''' Display_PDF.
''' </summary>
Public Class frmJALNENEX_Messages

    ''' <summary>
    ''' After the constructor's sort, this list is in the same order as the items in lstMessages, so
    ''' SelectedIndex indexes it directly.
    ''' </summary>
    Private Messages As New List(Of clsJALNENEX_Message)

    Public Sub New(ByVal Message_Type As JALNENEX_Messages_Enum)
        InitializeComponent()
        ' With All, one message is built for every enum member except All itself.
        If Message_Type = JALNENEX_Messages_Enum.All Then
            For Each MsgType As JALNENEX_Messages_Enum In [Enum].GetValues(GetType(JALNENEX_Messages_Enum))
                If MsgType <> JALNENEX_Messages_Enum.All Then Messages.Add(New clsJALNENEX_Message(MsgType))
            Next
        Else
            Messages.Add(New clsJALNENEX_Message(Message_Type))
        End If
        ' Sorts newest first by comparing b to a. For example, messages dated the 1st and the 5th
        ' of a month end up with the 5th first. List.Sort is not stable, so messages with equal
        ' dates may come in either order.
        Messages.Sort(Function(a, b) b.MsgDate.CompareTo(a.MsgDate))
    End Sub

    Private Sub frmJALNENEX_Messages_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = RM.GetString("JALNENEX Messages")
        btnOpenPDF.Text = RM.GetString("Open")
        btnClose.Text = RM.GetString("Close")
        lstMessages.Items.Clear()
        For Each Msg As clsJALNENEX_Message In Messages
            lstMessages.Items.Add(Msg.MsgDate.ToShortDateString & "  " & Msg.Title)
        Next
        ' Selecting the first, newest, item raises SelectedIndexChanged, which fills rtbMessage.
        If lstMessages.Items.Count > 0 Then lstMessages.SelectedIndex = 0
    End Sub

    Private Sub lstMessages_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMessages.SelectedIndexChanged
        If lstMessages.SelectedIndex < 0 Then Exit Sub
        Dim Msg As clsJALNENEX_Message = Messages(lstMessages.SelectedIndex)
        ' The Open button is visible only for PDF messages. Those show their title and file path
        ' instead of their text.
        btnOpenPDF.Visible = Msg.PDF
        If Msg.PDF Then
            rtbMessage.Text = Msg.Title & vbCrLf & vbCrLf & Msg.PDF_PathName
        ElseIf Not IsNothing(Msg.Text) AndAlso Msg.Text.StartsWith("{\rtf") Then
            rtbMessage.Rtf = Msg.Text
        Else
            rtbMessage.Text = Msg.Text
        End If
    End Sub

    Private Sub btnOpenPDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenPDF.Click, lstMessages.DoubleClick
        If lstMessages.SelectedIndex < 0 Then Exit Sub
        Dim Msg As clsJALNENEX_Message = Messages(lstMessages.SelectedIndex)
        ' A double click also lands here; for messages that are not PDFs it does nothing.
        If Msg.PDF Then Display_PDF(Msg.Title, Msg.PDF_PathName)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
