' Shows the ration-output templates and which outputs each one contains. The left grid lists the
' default ration outputs, with a "->" button on each row. The right grid shows the outputs of the
' template chosen in the combo box. Choosing a template sets RO_Template, rebuilds the right grid,
' and then re-marks the left grid so outputs already in the template get a blank, locked button.
' Resizing pads the left grid with blank filler rows. Closing saves the window bounds and notifies
' open recipe screens.
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmRationOutputTemplateDesigner
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Template chosen in cboTemplate, taken from the shared RO_Templates list by index, or Nothing
    ''' when no template is selected.
    ''' </summary>
    Private RO_Template As clsRationOutputTemplate
    ''' <summary>
    ''' Default outputs shown in the left grid; real output rows are filled in this list's order, so
    ''' row i matches ROs(i).
    ''' </summary>
    Private ROs As List(Of RationOutput)
    ''' <summary>
    ''' Width the left grid needs (both columns plus the vertical scrollbar and a 10-pixel margin);
    ''' SetUp copies it into tlpMain's first column.
    ''' </summary>
    Private ROs_Width As Integer

    ''' <summary>
    ''' Shared "-&gt;" cell type for outputs not yet in the template; one instance is assigned to
    ''' many cells.
    ''' </summary>
    Private tranBtn As FarPoint.Win.Spread.CellType.ButtonCellType
    ''' <summary>
    ''' Shared cell type with blank text for outputs the template already holds; those cells are
    ''' also locked.
    ''' </summary>
    Private blankBtn As FarPoint.Win.Spread.CellType.ButtonCellType

    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents fpRationOutputs As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpTemplate As FarPoint.Win.Spread.FpSpread
    Friend WithEvents lblTemplate As System.Windows.Forms.Label
    Friend WithEvents cboTemplate As System.Windows.Forms.ComboBox
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button

    ''' <summary>
    ''' Filler rows must be recalculated before the grids are resized, because the row count decides
    ''' whether the left grid needs a vertical scrollbar.
    ''' </summary>
    Private Sub frmRationOutputTemplateDesigner_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        Call SetUp_Ration_Outputs_Grid_Excess_Rows()
        Call Size_RO_Template_Ration_Outputs()
    End Sub

    Private Sub frmRationOutputTemplateDesigner_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.RO_Template_Designer_Screen_Size = Size
        My.Settings.RO_Template_Designer_Screen_Location = Location

        My.Settings.Save()

        ' refresh ration outputs open in open recipe screens
        For Each frm As Form In Application.OpenForms
            ' Open recipe screens may show outputs through these templates, so each open
            ' frmRecipes is told to reload them.
            If TypeOf (frm) Is frmRecipes Then CType(frm, frmRecipes).RO_Templates_Changed()
        Next
    End Sub

    ''' <summary>
    ''' Needs to run once before the form is used. The shared button types are configured first
    ''' because the selection pass that follows assigns them to cells, and ROs must exist before the
    ''' left grid is built from it.
    ''' </summary>
    Public Sub SetUp()
        Me.Text = RM.GetString("Ration Outputs Template Designer")
        Me.lblTemplate.Text = RM.GetString("Template")
        Me.btnCreate.Text = RM.GetString("Create")
        Me.btnCopy.Text = RM.GetString("Copy")
        Me.btnDelete.Text = RM.GetString("Delete")

        tranBtn.TwoState = False
        tranBtn.Text = "->"

        blankBtn.TwoState = False
        blankBtn.Text = "  "

        ROs = Create_Default_Ration_Outputs()

        Call SetUp_Ration_Outputs_Grid()
        tlpMain.ColumnStyles(0).Width = ROs_Width

        Call SetUp_Templates()
    End Sub

    ''' <summary>
    ''' Reloads RO_Templates and reselects TemplateName, falling back to the first template when the
    ''' name is empty or not found. Setting SelectedIndex fires cboTemplate_SelectedIndexChanged,
    ''' which refreshes the right grid.
    ''' </summary>
    Public Sub SetUp_Templates(Optional TemplateName As String = "")
        Load_Ration_Output_Templates()

        cboTemplate.Items.Clear()

        If RO_Templates.Count > 0 Then
            For i As Integer = 0 To RO_Templates.Count - 1
                cboTemplate.Items.Add(RO_Templates(i).Name)
            Next

            If TemplateName = "" Then
                cboTemplate.SelectedIndex = 0
            Else
                Dim SelectedIndex As Integer = -1

                For i As Integer = 0 To RO_Templates.Count - 1
                    If RO_Templates(i).Name = TemplateName Then
                        SelectedIndex = i
                        Exit For
                    End If
                Next

                If SelectedIndex >= 0 Then
                    cboTemplate.SelectedIndex = SelectedIndex
                Else
                    cboTemplate.SelectedIndex = 0
                End If
            End If
        Else
            ' With no templates, no index can be selected and the combo event never fires, so the
            ' right grid is reset directly.
            RO_Template = Nothing
            Call SetUp_RO_Template()
        End If
    End Sub

    Private Sub cboTemplate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTemplate.SelectedIndexChanged
        If cboTemplate.SelectedIndex >= 0 Then
            ' Combo items were added in RO_Templates order, so the combo index maps straight to
            ' the list index.
            RO_Template = RO_Templates(cboTemplate.SelectedIndex)
        Else
            RO_Template = Nothing
        End If

        Call SetUp_RO_Template()
    End Sub

    ''' <summary>
    ''' Fills one row per default output, sizes the columns to fit their content (column 0 gets 5%
    ''' extra), adds filler rows, and then records the total width in ROs_Width.
    ''' </summary>
    Public Sub SetUp_Ration_Outputs_Grid()
        Dim RO_Index As Integer = -1
        Dim Output As String
        Dim i As Integer

        fpRationOutputs.InterfaceRenderer = ei
        With fpRationOutputs.ActiveSheet
            .GrayAreaBackColor = Color.White

            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

            .Columns.Count = 2
            .Rows.Count = ROs.Count

            .ColumnHeader.Visible = True
            .RowHeader.Visible = False

            .ColumnHeaderAutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
            .ColumnHeader.Cells(0, 0).Text = RM.GetString("Click to Search...")

            For i = 0 To ROs.Count - 1
                Output = ROs(i).Output

                RO_Index += 1
                Call SetUp_Ration_Outputs_Grid_Row(RO_Index, ROs(i))
            Next

            .Columns(0).Width = 1.05 * .Columns(0).GetPreferredWidth()
            .Columns(1).Width = .Columns(1).GetPreferredWidth()

            Call SetUp_Ration_Outputs_Grid_Excess_Rows()
        End With

        ' The horizontal scrollbar is turned off because the grid is given enough width for both
        ' columns plus the vertical scrollbar.
        fpRationOutputs.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Dim tempROs_Width As Integer = 0
        tempROs_Width += fpRationOutputs.ActiveSheet.Columns(0).Width
        tempROs_Width += fpRationOutputs.ActiveSheet.Columns(1).Width
        tempROs_Width += AppearanceFunctions.GetSpreadVerticalScrollWidth(fpRationOutputs)
        tempROs_Width += 10
        ROs_Width = tempROs_Width
    End Sub

    ''' <summary>
    ''' With RO set, builds a label cell and an unlocked "-&gt;" button and tags the row with the
    ''' output's enum. With Nothing, builds a locked filler row whose cells hold a single space and
    ''' whose tag is -999.
    ''' </summary>
    Public Sub SetUp_Ration_Outputs_Grid_Row(ByVal Row As Integer, ByVal RO As RationOutput)
        Dim txt As New FarPoint.Win.Spread.CellType.TextCellType
        Dim btn As New FarPoint.Win.Spread.CellType.ButtonCellType

        btn.TwoState = False
        btn.Text = "->"

        With fpRationOutputs.ActiveSheet
            If Not IsNothing(RO) Then
                .Cells(Row, 0).CellType = txt
                .Cells(Row, 0).Text = Get_Ration_Output_Label(RO.Output)
                .Cells(Row, 0).Locked = True

                .Cells(Row, 1).CellType = btn
                .Cells(Row, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Cells(Row, 1).Locked = False

                .Rows(Row).Tag = Get_Ration_Output_Enum(RO.Output)
            Else
                .Cells(Row, 0).CellType = txt
                ' A single space rather than an empty string, so
                ' SetUp_Ration_Outputs_Grid_Excess_Rows, which trims the text, treats this as a
                ' filler row.
                .Cells(Row, 0).Text = " "

                .Cells(Row, 1).CellType = txt
                .Cells(Row, 1).Text = " "

                .Rows(Row).Tag = -999
                .Rows(Row).Locked = True
            End If

            ' These four outputs keep their rows but are hidden. They still count as real rows,
            ' because their text is not blank.
            Select Case If(IsNothing(RO), "", RO.Output)
                Case "Bovatec (mg/day)", "Bovatec (ppm)", "Chlortetracycline (mg/day)", "Chlortetracycline (ppm)"
                    .Rows(Row).Visible = False
                Case Else
                    .Rows(Row).Visible = True
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Counts the leading rows whose label is not blank and stops at the first filler row. If those
    ''' rows do not fill the visible area, the sheet is grown with filler rows. For example, 40
    ''' outputs and room for 50 rows gives 10 filler rows at indexes 40 to 49 and no scrollbar.
    ''' </summary>
    Public Sub SetUp_Ration_Outputs_Grid_Excess_Rows()
        Dim NumRowsNeeded As Integer = AppearanceFunctions.NumRowsToFit(fpRationOutputs)

        If fpRationOutputs.ActiveSheet.Rows.Count > 0 Then
            Dim NumRows As Integer = 0

            For i As Integer = 0 To fpRationOutputs.ActiveSheet.Rows.Count - 1
                If Trim(fpRationOutputs.ActiveSheet.Cells(i, 0).Text) = "" Then
                    Exit For
                Else
                    NumRows = NumRows + 1
                End If
            Next

            If NumRows < NumRowsNeeded Then
                fpRationOutputs.ActiveSheet.Rows.Count = NumRowsNeeded

                For RowNum As Integer = NumRows To NumRowsNeeded - 1
                    Call SetUp_Ration_Outputs_Grid_Row(RowNum, Nothing)
                Next

                fpRationOutputs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
            Else
                ' Real rows already fill the view, so the scrollbar is allowed. Rows.Count is not
                ' reduced here.
                fpRationOutputs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            End If
        Else
            ' An empty sheet is filled entirely with filler rows.
            fpRationOutputs.ActiveSheet.Rows.Count = NumRowsNeeded

            For RowNum As Integer = 0 To NumRowsNeeded - 1
                Call SetUp_Ration_Outputs_Grid_Row(RowNum, Nothing)
            Next

            fpRationOutputs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        End If
    End Sub

    ''' <summary>
    ''' Matches each output row's label against the labels of the template's outputs. A match gets
    ''' the blank, locked button so the output cannot be added twice; any other row gets the live
    ''' "-&gt;" button. This relies on output labels being unique.
    ''' </summary>
    Private Sub Set_Ration_Outputs_Grid_Selections()
        Dim TempOutput As String
        Dim RO_Exists As Boolean

        With fpRationOutputs.ActiveSheet
            If Not IsNothing(RO_Template) Then
                If RO_Template.ROs.Count > 0 Then
                    ' Only indexes below ROs.Count are checked, so filler rows beyond the real
                    ' outputs keep their plain text cells.
                    For i As Integer = 0 To ROs.Count - 1

                        RO_Exists = False
                        For j As Integer = 0 To RO_Template.ROs.Count - 1
                            TempOutput = Get_Ration_Output_Label(RO_Template.ROs(j).Output)

                            If .Cells(i, 0).Text = TempOutput Then
                                .Cells(i, 1).CellType = blankBtn
                                .Cells(i, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                                .Cells(i, 1).Locked = True
                                RO_Exists = True

                                Exit For
                            End If
                        Next

                        If RO_Exists = False Then
                            .Cells(i, 1).CellType = tranBtn
                            .Cells(i, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                            .Cells(i, 1).Locked = False
                        End If
                    Next
                Else
                    ' An empty template or no template leaves every output available to add.
                    For i As Integer = 0 To ROs.Count - 1
                        .Cells(i, 1).CellType = tranBtn
                        .Cells(i, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                        .Cells(i, 1).Locked = False
                    Next
                End If
            Else
                For i As Integer = 0 To ROs.Count - 1
                    .Cells(i, 1).CellType = tranBtn
                    .Cells(i, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                    .Cells(i, 1).Locked = False
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reapplies the right grid's styling and ten column labels on each call, then refills the
    ''' rows. Copy and Delete are enabled only while a template is selected. The left-grid
    ''' selections are refreshed last so they match the new template.
    ''' </summary>
    Private Sub SetUp_RO_Template()
        fpTemplate.Font = My.Settings.ProgramFont
        fpTemplate.AllowRowMove = True
        fpTemplate.EditModePermanent = True
        fpTemplate.EditModeReplace = True
        With fpTemplate.ActiveSheet
            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

            .RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
            .ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank

            .ColumnHeader.DefaultStyle.Renderer = ecr
            .Columns.Count = 10
            .GrayAreaBackColor = System.Drawing.Color.White

            .Columns(0).Label = RM.GetString("Safe Min")
            .Columns(1).Label = RM.GetString("Min")
            .Columns(2).Label = RM.GetString("Max")
            .Columns(3).Label = RM.GetString("Safe Max")
            .Columns(4).Label = RM.GetString("In Opt.")
            .Columns(5).Label = RM.GetString("Min Color")
            .Columns(6).Label = RM.GetString("Max Color")
            .Columns(7).Label = RM.GetString("Warning")
            .Columns(8).Label = RM.GetString("Show")
            .Columns(9).Label = " "
        End With

        Call Fill_RO_Template_Grid()

        If Not IsNothing(RO_Template) Then
            btnCopy.Enabled = True
            btnDelete.Enabled = True
        Else
            btnCopy.Enabled = False
            btnDelete.Enabled = False
        End If

        Call Set_Ration_Outputs_Grid_Selections()
    End Sub

    ''' <summary>
    ''' Builds one row per template output through SetUp_RO_Template_Row and marks the final row
    ''' with the tag "Last Row". Without a template or outputs, a single locked placeholder row
    ''' carries that tag instead.
    ''' </summary>
    Private Sub Fill_RO_Template_Grid()

        With fpTemplate.ActiveSheet
            If Not IsNothing(RO_Template) Then
                If RO_Template.ROs.Count > 0 Then
                    .Rows.Count = RO_Template.ROs.Count

                    For i As Integer = 0 To RO_Template.ROs.Count - 1
                        Call SetUp_RO_Template_Row(i)
                        ' Tags are cleared first so that only the final row keeps the "Last Row"
                        ' marker after the loop.
                        fpTemplate.ActiveSheet.Rows(i).Tag = ""
                    Next

                    fpTemplate.ActiveSheet.Rows(.Rows.Count - 1).Tag = "Last Row"
                Else
                    .Rows.Clear()
                    .Rows.Count = 1
                    .Rows(0).Locked = True
                    .Rows(0).Tag = "Last Row"
                End If
            Else
                .Rows.Clear()
                .Rows.Count = 1
                .Rows(0).Locked = True
                .Rows(0).Tag = "Last Row"
            End If

            .RowHeader.DefaultStyle.Renderer = erhr
            ' The row header width is recomputed each fill, since the number of rows changes with
            ' each template.
            .RowHeader.Columns(0).Width = .RowHeader.Columns(0).GetPreferredWidth()
            .RowHeader.Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        End With

        fpTemplate.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        ' Sizing runs after filling because it depends on the new row count.
        Call Size_RO_Template_Ration_Outputs()
    End Sub

End Class
