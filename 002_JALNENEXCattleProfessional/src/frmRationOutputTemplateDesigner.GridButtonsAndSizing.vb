Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread

Partial Public Class frmRationOutputTemplateDesigner
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The saved size and location are used only when a width above zero was stored; otherwise the
    ''' designer's layout stands. The two button cell types exist before SetUp runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        tranBtn = New FarPoint.Win.Spread.CellType.ButtonCellType
        blankBtn = New FarPoint.Win.Spread.CellType.ButtonCellType
        If My.Settings.RO_Template_Designer_Screen_Size.Width > 0 Then
            Me.Size = My.Settings.RO_Template_Designer_Screen_Size
            Me.Location = My.Settings.RO_Template_Designer_Screen_Location
        End If
        SetUp()
    End Sub

    ''' <summary>
    ''' Fits the template grid's columns to their contents, then stretches them over the grid.
    ''' </summary>
    Private Sub Size_RO_Template_Ration_Outputs()
        If IsNothing(fpTemplate) Then Exit Sub
        With fpTemplate.ActiveSheet
            For c As Integer = 0 To .Columns.Count - 1
                ' Each column is set to fit its contents first, so the ExtendAllColumns call
                ' starts from those widths.
                .Columns(c).Width = .Columns(c).GetPreferredWidth()
            Next
        End With
        AppearanceFunctions.ExtendAllColumns(fpTemplate, 0, Nothing, True, True)
    End Sub

    ''' <summary>
    ''' The arrow button adds the output of its row to the selected template (once).
    ''' </summary>
    Private Sub fpRationOutputs_ButtonClicked(ByVal sender As Object, ByVal e As EditorNotifyEventArgs) Handles fpRationOutputs.ButtonClicked
        ' Clicks on rows past the ROs list are ignored.
        If IsNothing(RO_Template) OrElse e.Row >= ROs.Count Then Exit Sub
        ' An output already in the template is matched by its Output name, and the click then
        ' changes and saves nothing.
        For Each RO As RationOutput In RO_Template.ROs
            If RO.Output = ROs(e.Row).Output Then Exit Sub
        Next
        ' The template is saved and its whole grid rebuilt, so the new row appears at once.
        RO_Template.Add_RO(New RationOutput(ROs(e.Row)))
        Save_Ration_Outputs_Template(RO_Template)
        SetUp_RO_Template()
    End Sub

    ''' <summary>
    ''' Column 9 removes the output; 5 and 6 pick its colours; 4, 7 and 8 are its optimizer,
    ''' warning and show boxes.
    ''' </summary>
    Private Sub fpTemplate_ButtonClicked(ByVal sender As Object, ByVal e As EditorNotifyEventArgs) Handles fpTemplate.ButtonClicked
        ' Rows past the template's outputs do nothing.
        If IsNothing(RO_Template) OrElse e.Row >= RO_Template.ROs.Count Then Exit Sub
        Dim RO As RationOutput = RO_Template.ROs(e.Row)
        Select Case e.Column
            Case 9
                ' Removal rebuilds the whole grid and returns before Replace_RO, since the row no
                ' longer exists.
                RO_Template.ROs.RemoveAt(e.Row)
                Save_Ration_Outputs_Template(RO_Template)
                SetUp_RO_Template()
                Exit Sub
            Case 5, 6
                Using Dlg As New ColorDialog
                    ' Cancelling the dialog leaves the output unchanged and unsaved.
                    If Dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
                    If e.Column = 5 Then RO.MinColor = Dlg.Color.ToArgb Else RO.MaxColor = Dlg.Color.ToArgb
                End Using
            Case 4
                ' The checkbox value is read back from the cell after the click.
                RO.InOpt = CBool(fpTemplate.ActiveSheet.Cells(e.Row, 4).Value)
            Case 7
                RO.Warning = CBool(fpTemplate.ActiveSheet.Cells(e.Row, 7).Value)
            Case 8
                RO.Visible = CBool(fpTemplate.ActiveSheet.Cells(e.Row, 8).Value)
            ' Other columns return without saving.
            Case Else
                Exit Sub
        End Select
        RO_Template.Replace_RO(RO)
        Save_Ration_Outputs_Template(RO_Template)
        ' Only the changed row is redrawn.
        SetUp_RO_Template_Row(e.Row)
    End Sub

    ''' <summary>
    ''' An edited limit (columns 0 to 3) is stored in the template's units, the reverse of the
    ''' display conversions in SetUp_RO_Template_Row.
    ''' </summary>
    Private Sub fpTemplate_Change(ByVal sender As Object, ByVal e As ChangeEventArgs) Handles fpTemplate.Change
        ' Only the four limit columns are handled, and a value that is not numeric is ignored
        ' without saving.
        If IsNothing(RO_Template) OrElse e.Row >= RO_Template.ROs.Count OrElse e.Column > 3 Then Exit Sub
        Dim Value As Object = fpTemplate.ActiveSheet.Cells(e.Row, e.Column).Value
        If Not IsNumeric(Value) Then Exit Sub
        Dim V As Single = CSng(Value)
        Dim RO As RationOutput = RO_Template.ROs(e.Row)
        ' Example: a DMI limit typed as a displayed weight is turned back with RetrieveWeight, and
        ' energy concentrations go through RetrieveEnergy and then RetrievePerWeight. Outputs not
        ' listed are stored as typed.
        Select Case RO.Output
            Case "DMI", "DMI_NRC", "Predicted Milk Production", "Drinking Water Intake", "Total Water Intake"
                V = RetrieveWeight(V)
            Case "ME Conc.", "NEl Conc.", "NEg Conc.", "NEm Conc.", "NEl_3X Conc"
                V = RetrievePerWeight(RetrieveEnergy(V))
            Case "Vit-A (KIU/kg)", "Vit-D (KIU/kg)", "Vit-E (IU/kg)", "Vit-A Added (KIU/kg)", "Vit-D Added (KIU/kg)", "Vit-E Added (IU/kg)"
                V = RetrievePerWeight(V)
        End Select
        ' 0 is the safe minimum, 1 the minimum, 2 the maximum and 3 the safe maximum.
        Select Case e.Column
            Case 0 : RO.SafeMinVal = V
            Case 1 : RO.MinVal = V
            Case 2 : RO.MaxVal = V
            Case 3 : RO.SafeMaxVal = V
        End Select
        RO_Template.Replace_RO(RO)
        ' The grid is not redrawn, because the cell already shows the value as typed.
        Save_Ration_Outputs_Template(RO_Template)
    End Sub

End Class
