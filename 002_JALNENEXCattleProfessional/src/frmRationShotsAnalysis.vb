Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Compares ration shots: one feed amount or ration output is taken as the independent
''' variable and any number of others as dependent variables; Analyze tabulates them across the
''' shots, ordered by the independent variable (Analyze_Ration_Shots).
''' </summary>
Public Class frmRationShotsAnalysis

    ''' <summary>
    ''' Kept as given, and its Count is checked again in Analyze.
    ''' </summary>
    Private RationShots As List(Of clsCattle)
    ''' <summary>
    ''' Each entry is added together with one item in cboX and one in clbY, so index i in either
    ''' list is Variables(i).
    ''' </summary>
    Private Variables As New List(Of RSA_Variable)

    Public Sub New(ByVal RationShots As List(Of clsCattle))
        InitializeComponent()
        Me.RationShots = RationShots

        Text = RM.GetString("Ration Shots Analysis")
        lblX.Text = RM.GetString("Independent Variable") & ":"
        lblY.Text = RM.GetString("Dependent Variables") & ":"
        chkDM_Basis.Text = RM.GetString("Feed amounts on a DM basis")
        btnAnalyze.Text = RM.GetString("Analyze")
        btnClose.Text = RM.GetString("Close")
        chkDM_Basis.Checked = My.Settings.RationShots_DM_Basis

        ' With no shots the lists stay empty and nothing is selected, so Analyze only shows its
        ' prompt.
        If RationShots Is Nothing OrElse RationShots.Count = 0 Then Exit Sub
        Dim C As clsCattle = RationShots(0)
        ' The feeds of the shots, then the outputs that can be worked out for them.
        For Each RS As clsCattle In RationShots
            For i As Integer = 0 To RS.Ration.Recipe.Feeds.Count - 1
                Dim FeedID As String = RS.Ration.Recipe.FeedID(i)
                ' Feeds are listed once per full feed ID across all shots. Two IDs with the same
                ' simplest form show as two equal-looking items.
                If Not Variables.Exists(Function(v) v.Is_Feed AndAlso v.Name = FeedID) Then
                    Variables.Add(New RSA_Variable With {.Is_Feed = True, .Name = FeedID})
                    cboX.Items.Add(GetSimplestFeedID(FeedID))
                    clbY.Items.Add(GetSimplestFeedID(FeedID))
                End If
            Next
        Next
        ' The outputs offered come from the first shot's RecipeOutputs only.
        For Each RO As RationOutput In C.RecipeOutputs
            ' An output whose value for the first shot is -999 is left out of all three lists.
            If Get_Ration_Shot_Output_Value(C, RO.Output) <> -999 Then
                Variables.Add(New RSA_Variable With {.Is_Feed = False, .Name = RO.Output})
                cboX.Items.Add(Get_Ration_Output_Label(C, RO.Output))
                clbY.Items.Add(Get_Ration_Output_Label(C, RO.Output))
            End If
        Next
        If cboX.Items.Count > 0 Then cboX.SelectedIndex = 0
    End Sub

    Private Sub btnAnalyze_Click(sender As Object, e As EventArgs) Handles btnAnalyze.Click
        If cboX.SelectedIndex < 0 OrElse clbY.CheckedIndices.Count = 0 Then
            MsgBox(RM.GetString("Please select an independent variable and at least one dependent variable."), MsgBoxStyle.Information, Text)
            Exit Sub
        End If
        If RationShots.Count < 2 Then
            MsgBox(RM.GetString("At least two ration shots are needed for an analysis."), MsgBoxStyle.Information, Text)
            Exit Sub
        End If

        Dim XVar As RSA_Variable = Variables(cboX.SelectedIndex)
        ' DM_Basis is set on the variable objects themselves, and the checkbox value is also
        ' passed to Analyze_Ration_Shots.
        XVar.DM_Basis = chkDM_Basis.Checked
        Dim YVars As New List(Of RSA_Variable)
        Dim YNames As New List(Of String)
        For Each i As Integer In clbY.CheckedIndices
            Dim YVar As RSA_Variable = Variables(i)
            YVar.DM_Basis = chkDM_Basis.Checked
            YVars.Add(YVar)
            YNames.Add(CStr(clbY.Items(i)))
        Next

        Dim X_Label As String = ""
        Dim X As List(Of Single) = Nothing
        Dim Y_Labels As List(Of String) = Nothing
        Dim Ys As List(Of List(Of Single)) = Nothing
        ' This fills X and Ys, which are read below. The column headers come from the list texts.
        Analyze_Ration_Shots(RationShots, XVar, YVars, X_Label, X, Y_Labels, Ys, chkDM_Basis.Checked)

        dgvResults.Rows.Clear()
        dgvResults.Columns.Clear()
        ' The amount units go only on feed columns.
        Dim Units As String = " (" & Get_Ration_Amount_Units() & ")"
        dgvResults.Columns.Add("X", CStr(cboX.SelectedItem) & If(XVar.Is_Feed, Units, ""))
        For h As Integer = 0 To YVars.Count - 1
            dgvResults.Columns.Add("Y" & h, YNames(h) & If(YVars(h).Is_Feed, Units, ""))
        Next
        For Each Col As DataGridViewColumn In dgvResults.Columns
            ' Sorting is off, so rows stay in the order Analyze_Ration_Shots returned.
            Col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        ' One row is made for each X value, and every Ys(h) is read at the same index, so each
        ' list must be at least as long as X.
        For i As Integer = 0 To X.Count - 1
            Dim Values As New List(Of Object)
            Values.Add(X(i).ToString("0.000"))
            For h As Integer = 0 To Ys.Count - 1
                Values.Add(Ys(h)(i).ToString("0.000"))
            Next
            dgvResults.Rows.Add(Values.ToArray)
        Next
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
