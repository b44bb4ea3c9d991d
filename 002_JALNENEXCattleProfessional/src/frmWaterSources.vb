Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' The farm's water sources and their samples (mineral contents and dissolved solids, newest
''' first). Sources and samples are added, edited and deleted through the water source actions,
''' which also keep the water's farm feed up to date.
''' </summary>
Public Class frmWaterSources

    ' The names of the sample's fields, one column each.
    Private ReadOnly Minerals() As String = {"Cl", "S", "Ca", "Mg", "Na", "K", "Fe", "Zn", "Cu", "Mn", "Mo", "TDS"}
    ''' <summary>
    ''' True while Fill_Samples rebuilds the grid, so CellEndEdit ignores those changes.
    ''' </summary>
    Private SettingUp As Boolean = False

    Public Sub New()
        InitializeComponent()
        Me.Text = RM.GetString("Water Sources")
        lblSources.Text = RM.GetString("Water Sources")
        lblSamples.Text = RM.GetString("Samples") & " (ppm)"
        btnNewSource.Text = RM.GetString("New")
        btnDeleteSource.Text = RM.GetString("Delete")
        btnAddSample.Text = RM.GetString("Add Sample")
        btnDeleteSample.Text = RM.GetString("Delete Sample")
        btnClose.Text = RM.GetString("Close")
        ' Column 0 is the read-only date. Columns 1 to 12 follow the Minerals order, so column m+1
        ' holds Minerals(m).
        dgvSamples.Columns.Add("SampleDate", RM.GetString("Sample Date"))
        dgvSamples.Columns(0).ReadOnly = True
        For Each M As String In Minerals
            dgvSamples.Columns.Add(M, RM.GetString(M))
        Next
        ' Sorting is turned off so the rows stay newest first, as Fill_Samples orders them.
        For Each Col As DataGridViewColumn In dgvSamples.Columns
            Col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        Fill_Sources("")
    End Sub

    ''' <summary>
    ''' Setting the selection raises SelectedIndexChanged, which fills the samples. Only an empty
    ''' list needs the direct Fill_Samples call, which clears the grid and disables the source
    ''' buttons. A Selected name that isn't in the list selects the first source.
    ''' </summary>
    Private Sub Fill_Sources(ByVal Selected As String)
        lstSources.Items.Clear()
        For Each WS As clsWaterSource In Farm.WaterSources
            lstSources.Items.Add(WS.Name)
        Next
        If lstSources.Items.Contains(Selected) Then
            lstSources.SelectedItem = Selected
        ElseIf lstSources.Items.Count > 0 Then
            lstSources.SelectedIndex = 0
        Else
            Fill_Samples()
        End If
    End Sub

    Private Function Selected_Source() As clsWaterSource
        If lstSources.SelectedIndex < 0 Then Return Nothing
        ' Sources are looked up by the name shown in the list.
        Return Farm.WaterSources(CStr(lstSources.SelectedItem))
    End Function

    Private Sub Fill_Samples()
        SettingUp = True
        dgvSamples.Rows.Clear()
        Dim WS As clsWaterSource = Selected_Source()
        If Not IsNothing(WS) Then
            ' Sorts a new list, so the order of the source's own Samples is left as it was.
            Dim Samples As New List(Of clsWaterSource_Sample)(WS.Samples)
            ' Comparing b to a sorts in descending order, so a sample dated today comes before one
            ' dated yesterday.
            Samples.Sort(Function(a, b) b.SampleDate.CompareTo(a.SampleDate))
            For Each S As clsWaterSource_Sample In Samples
                Dim r As Integer = dgvSamples.Rows.Add()
                dgvSamples.Rows(r).Tag = S
                dgvSamples.Rows(r).Cells(0).Value = S.SampleDate.ToShortDateString
                For m As Integer = 0 To Minerals.Length - 1
                    ' Reads each mineral by field name, so every Minerals entry must be a field of
                    ' clsWaterSource_Sample.
                    dgvSamples.Rows(r).Cells(m + 1).Value = GetType(clsWaterSource_Sample).GetField(Minerals(m)).GetValue(S)
                Next
            Next
        End If
        btnDeleteSource.Enabled = Not IsNothing(WS)
        btnAddSample.Enabled = Not IsNothing(WS)
        btnDeleteSample.Enabled = dgvSamples.Rows.Count > 1
        SettingUp = False
    End Sub

    Private Sub lstSources_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstSources.SelectedIndexChanged
        Fill_Samples()
    End Sub

    Private Sub btnNewSource_Click(sender As Object, e As EventArgs) Handles btnNewSource.Click
        Dim Name As String = Trim(InputBox(RM.GetString("Enter the name of the new water source:"), RM.GetString("New Water Source")))
        If Name = "" Then Exit Sub
        ' A name is refused when the farm already holds a water feed with the ID built from that
        ' name, or when the list already shows it.
        If Farm.Contains_Feed(GetFeedID(Name, "JALNENEX", "WATER", DefaultMillID)) OrElse lstSources.Items.Contains(Name) Then
            MsgBox(RM.GetString("A water source with this name already exists."), MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If
        ' The new source starts with one sample dated today. Fill_Sources then selects it by name.
        Action__Create_WaterSource(New clsWaterSource_Sample(Name, Now.Date))
        Fill_Sources(Name)
    End Sub

    Private Sub btnDeleteSource_Click(sender As Object, e As EventArgs) Handles btnDeleteSource.Click
        Dim WS As clsWaterSource = Selected_Source()
        If IsNothing(WS) Then Exit Sub
        If MsgBox(RM.GetString("Delete the water source") & " " & WS.Name & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) <> MsgBoxResult.Yes Then Exit Sub
        Action__Delete_WaterSource(WS.Name)
        ' Passing an empty name selects the first remaining source, if there is one.
        Fill_Sources("")
    End Sub

    ''' <summary>
    ''' A new sample dated today, starting from the newest sample's values.
    ''' </summary>
    Private Sub btnAddSample_Click(sender As Object, e As EventArgs) Handles btnAddSample.Click
        Dim WS As clsWaterSource = Selected_Source()
        If IsNothing(WS) Then Exit Sub
        ' Allows only one sample per calendar day, because the date is what identifies a sample
        ' when it is deleted.
        For Each S As clsWaterSource_Sample In WS.Samples
            If S.SampleDate.Date = Now.Date Then
                MsgBox(RM.GetString("There is already a sample for today."), MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If
        Next
        ' The new sample takes the values of the source's latest sample and is dated today.
        Action__Add_WaterSource_Sample(New clsWaterSource_Sample(WS.Get_Latest_Sample, Now.Date))
        Fill_Samples()
    End Sub

    Private Sub btnDeleteSample_Click(sender As Object, e As EventArgs) Handles btnDeleteSample.Click
        Dim WS As clsWaterSource = Selected_Source()
        If IsNothing(WS) OrElse dgvSamples.CurrentRow Is Nothing Then Exit Sub
        ' The row's Tag holds the sample shown in that row.
        Dim S As clsWaterSource_Sample = CType(dgvSamples.CurrentRow.Tag, clsWaterSource_Sample)
        ' The sample is identified by the source name and its date.
        Action__Delete_WaterSource_Sample(WS.Name, S.SampleDate)
        Fill_Samples()
    End Sub

    Private Sub dgvSamples_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSamples.CellEndEdit
        If SettingUp OrElse e.ColumnIndex < 1 Then Exit Sub
        Dim Cell As DataGridViewCell = dgvSamples.Rows(e.RowIndex).Cells(e.ColumnIndex)
        ' Builds a sample from the row's sample, and the new value is then set on it.
        Dim S As New clsWaterSource_Sample(CType(dgvSamples.Rows(e.RowIndex).Tag, clsWaterSource_Sample))
        ' Only numbers of 0 or more are accepted. For example, "-2" or "abc" brings up the
        ' message, while "12.5" sets 12.5.
        If IsNumeric(Cell.Value) AndAlso CSng(Cell.Value) >= 0 Then
            GetType(clsWaterSource_Sample).GetField(Minerals(e.ColumnIndex - 1)).SetValue(S, CSng(Cell.Value))
            ' The water's feed values are worked out from the minerals as shares of the dissolved
            ' solids, so a value the feed can't take is refused here.
            Try
                ' If the action throws, its exception message is shown to the user unchanged.
                Action__Replace_WaterSource_Sample(S)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            End Try
        Else
            MsgBox(RM.GetString("Please enter a number of 0 or more."), MsgBoxStyle.Information, Me.Text)
        End If
        ' The grid is rebuilt only after this handler returns, because clearing rows inside the
        ' grid's own end-edit event would be a reentrant call. The refill also puts the stored
        ' value back after a refused entry.
        BeginInvoke(New MethodInvoker(AddressOf Fill_Samples))
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmWaterSources_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Size and location are saved only for a normal window, so a maximized or minimized size
        ' is not kept.
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.Water_Sources_Screen_Size = Me.Size
            My.Settings.Water_Sources_Screen_Location = Me.Location
            My.Settings.Save()
        End If
        ' Clears the shared reference to this screen once it has closed.
        Water_Sources_Screen = Nothing
    End Sub

End Class
