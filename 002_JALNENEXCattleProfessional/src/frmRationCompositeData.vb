Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Shows how a mix fed in a ration is made up: each ingredient's share of the mix's dry matter
''' and its dry matter and as-fed amounts at the amount of the mix fed. When editing is allowed
''' the ingredient dry matter amounts can be changed; Apply (or closing with changes pending)
''' puts them into Comp, sets DMFed to their total and raises CompDefChanged. Closing tells the
''' handler whether the change came with the window closing.
''' </summary>
Public Class frmRationCompositeData

    ''' <summary>
    ''' Raised only from Apply_Edits, after Comp and DMFed already hold the new values, so a handler
    ''' can read them from the sender; the Closing field tells it whether the window is closing.
    ''' </summary>
    Public Event CompDefChanged(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Built in New from the composite passed in; Apply_Edits changes this object, and handlers
    ''' read it after CompDefChanged.
    ''' </summary>
    Public Comp As clsComposite
    ''' <summary>
    ''' Dry matter amount of the mix fed, in stored units; it is converted with DisplayWeight for
    ''' the grid and rebuilt from RetrieveWeight values in Apply_Edits.
    ''' </summary>
    Public DMFed As Single
    ''' <summary>
    ''' Shadows hides the Form member of this name. It is set True only in FormClosing before
    ''' pending edits are applied, and False on Apply, so a failed close leaves it True until Apply
    ''' is clicked.
    ''' </summary>
    Public Shadows Closing As Boolean = False

    Private Allow_Editing As Boolean
    Private Edits_Pending As Boolean = False

    ''' <summary>
    ''' Grid column indexes. Only ciDMamt can ever be editable.
    ''' </summary>
    Private Const ciFeed As Integer = 0
    Private Const ciDMper As Integer = 1
    Private Const ciDMamt As Integer = 2
    Private Const ciAFamt As Integer = 3

    Public Sub New(ByVal Owner_Form As Form, ByVal Comp As clsComposite, ByVal DMFed As Single, ByVal Current As Boolean,
                   ByVal X As Integer, ByVal Y As Integer, ByVal Allow_Editing As Boolean)
        InitializeComponent()
        If Owner_Form IsNot Nothing Then Owner = Owner_Form
        Me.Comp = New clsComposite(Comp)
        Me.DMFed = DMFed
        Me.Allow_Editing = Allow_Editing
        Location = New Point(X, Y)

        Text = GetSimplestFeedID(Comp.ID) & If(Current, "", "  (" & RM.GetString("Snapshot") & ")")
        dgvFeeds.Columns(ciFeed).HeaderText = RM.GetString("Feed")
        dgvFeeds.Columns(ciDMper).HeaderText = RM.GetString("DM (% of Mix)")
        dgvFeeds.Columns(ciDMamt).HeaderText = RM.GetString("DM") & " (" & kgORlbs() & ")"
        dgvFeeds.Columns(ciAFamt).HeaderText = RM.GetString("As Fed") & " (" & kgORlbs() & ")"
        ' CellValidating checks this ReadOnly flag, so the amount check is skipped when editing is
        ' off.
        dgvFeeds.Columns(ciDMamt).ReadOnly = Not Allow_Editing
        btnApply.Text = RM.GetString("Apply")
        btnApply.Visible = Allow_Editing
        ' Apply stays disabled until CellValueChanged sees an edited amount.
        btnApply.Enabled = False
        btnClose.Text = RM.GetString("Close")

        Fill_Grid()
    End Sub

    Private Sub Fill_Grid()
        dgvFeeds.Rows.Clear()
        For i As Integer = 0 To Comp.Feeds.Count - 1
            ' Example: a DMper of 25 with DMFed 20 gives 5. For as-fed, DMFed/(DM/100) is the
            ' whole mix as fed: DM 50 and DMFed 20 give 40, so an AFper of 30 gives 12.
            Dim DMamt As Single = Comp.DMper(i) / 100 * DMFed
            Dim AFamt As Single = Comp.AFper(i) / 100 * (DMFed / (Comp.DM / 100))
            dgvFeeds.Rows.Add(GetSimplestFeedID(Comp.FeedID(i)), Comp.DMper(i).ToString("0.00"),
                              DisplayWeight(DMamt).ToString("0.000"), DisplayWeight(AFamt).ToString("0.000"))
        Next
        lblTotal.Text = RM.GetString("Total") & ":  " & DisplayWeight(DMFed).ToString("0.000") & " " & kgORlbs() & " DM"
        ' Reset after the rows are rebuilt, so a freshly filled grid has no pending edits and
        ' Apply is off.
        Edits_Pending = False
        btnApply.Enabled = False
    End Sub

    Private Sub dgvFeeds_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgvFeeds.CellValidating
        If e.ColumnIndex <> ciDMamt OrElse dgvFeeds.Columns(ciDMamt).ReadOnly Then Exit Sub
        Dim v As Single
        ' Zero passes here. Only a total of zero is refused, in Apply_Edits.
        If Not Single.TryParse(CStr(e.FormattedValue), v) OrElse v < 0 Then
            MsgBox(RM.GetString("Please enter an amount of zero or more."), MsgBoxStyle.Information, Text)
            e.Cancel = True
        End If
    End Sub

    Private Sub dgvFeeds_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvFeeds.CellValueChanged
        ' A RowIndex of -1 is a header change and is ignored.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = ciDMamt Then
            Edits_Pending = True
            btnApply.Enabled = True
        End If
    End Sub

    Private Function Apply_Edits() As Boolean
        ' EndEdit commits the cell being edited. If validation refuses it, nothing is applied.
        If Not dgvFeeds.EndEdit() Then Return False
        Dim DMamts As New List(Of Single)
        Dim Total As Single = 0
        For Each Row As DataGridViewRow In dgvFeeds.Rows
            ' Rows were added in Comp.Feeds order, so DMamts lines up with the feed list passed to
            ' SetFeeds_DM.
            Dim Amt As Single = RetrieveWeight(CSng(Row.Cells(ciDMamt).Value))
            DMamts.Add(Amt)
            Total += Amt
        Next
        ' Example: amounts 0, 0 give a total of 0 and are refused; 0 and 5 are accepted.
        If Total <= 0 Then
            MsgBox(RM.GetString("A mix fed in a ration must have an amount above zero."), MsgBoxStyle.Information, Text)
            Return False
        End If
        ' The new amounts set the mix's make-up and the amount of it fed.
        Comp.SetFeeds_DM(New ArrayList(Comp.Feeds), DMamts)
        ' Example: amounts 5 and 15 make DMFed 20.
        DMFed = Total
        RaiseEvent CompDefChanged(Me, EventArgs.Empty)
        Return True
    End Function

    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        ' Fill_Grid then redraws the shares from the updated Comp and turns Apply off again.
        Closing = False
        If Apply_Edits() Then Fill_Grid()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub frmRationCompositeData_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' With no pending edits the window closes without raising CompDefChanged. If the apply
        ' fails, the flag is restored and the close is cancelled, so the edits stay in the grid.
        If Edits_Pending Then
            Edits_Pending = False
            Closing = True
            If Not Apply_Edits() Then
                Edits_Pending = True
                e.Cancel = True
            End If
        End If
    End Sub

End Class
