' Populates one row of the template grid fpTemplate from the RationOutput at the same index in
' RO_Template.ROs, so grid row N mirrors ROs(N). The output name drives everything: it picks the
' row label, converts stored bounds for display, decides which cells can be edited, and sets the
' row header colour and row visibility. Ten columns are laid out in fixed order: safe minimum,
' minimum, maximum, safe maximum, the InOpt check box, minimum and maximum colour buttons, the
' Warning check box, the Visible check box and an X button. A row whose entry is missing or has no
' output name is reset to ten locked, empty text cells.
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmRationOutputTemplateDesigner
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row is both the index into RO_Template.ROs and the grid row index. The method only reads the
    ''' RationOutput and writes to fpTemplate.ActiveSheet, so calling it again on the same row
    ''' simply refreshes that row from the current template.
    ''' </summary>
    Public Sub SetUp_RO_Template_Row(ByVal Row As Integer)
        Dim RO_Item_ID, Description, Output As String
        ' The bounds start as the stored values and are overwritten with converted display values
        ' for some outputs. A value of -999 in any of them marks a bound with no value and turns
        ' its cell into a locked "-".
        Dim safe_min, min_val, max_val, safe_max As Single
        Dim Visible As Boolean

        ' Create New Cell Types To These Rows
        Dim Locked As Boolean = True
        ' CustomSort and VisEnabled default to True, so the InOpt and Visible check boxes stay
        ' editable unless the output matches one of the cases below. Locked, declared just above,
        ' starts True and is cleared only for the long output list further down; it is used solely
        ' to choose the row header colour, not to lock cells.
        Dim CustomSort As Boolean = True
        Dim Warning As Boolean
        Dim InOpt As Boolean
        Dim VisEnabled As Boolean = True
        Dim MinColor, MaxColor As Integer

        Dim ro As RationOutput
        ' Any failure here, such as a Row past the end of ROs or a Nothing entry, is caught and
        ' treated as an empty output, so a bad index blanks that grid row instead of escaping as
        ' an exception.
        Try
            ro = RO_Template.ROs(Row)
            Output = ro.Output
        Catch ex As Exception
            ro = Nothing
            Output = ""
        End Try

        ' Cell types are created fresh on each call, so each row gets its own colour-button
        ' instances carrying that row's ButtonColor. The check box is two-state, so its cells hold
        ' only True or False.
        Dim CheckBoxCellType1 As New FarPoint.Win.Spread.CellType.CheckBoxCellType
        CheckBoxCellType1.ThreeState = False

        Dim CT_Result As New FarPoint.Win.Spread.CellType.TextCellType

        Dim CT_XButton As New FarPoint.Win.Spread.CellType.ButtonCellType
        CT_XButton.TwoState = False
        CT_XButton.Text = "X"

        Dim CT_MinColor As New FarPoint.Win.Spread.CellType.ButtonCellType
        CT_MinColor.TwoState = False
        CT_MinColor.UseVisualStyleBackColor = False


        Dim CT_MaxColor As New FarPoint.Win.Spread.CellType.ButtonCellType
        CT_MaxColor.TwoState = False
        CT_MaxColor.UseVisualStyleBackColor = False

        ' In VB a Nothing string compares equal to "", so both a missing name and a failed lookup
        ' fall through to the blank-row branch.
        If Not Output = "" Then

            RO_Item_ID = Get_Ration_Output_Label(Output)

            ' Raw stored bounds are read first. The Select below replaces them only for outputs
            ' whose units depend on display settings; all other outputs keep their stored values.
            safe_min = ro.SafeMinVal
            min_val = ro.MinVal
            max_val = ro.MaxVal
            safe_max = ro.SafeMaxVal
            InOpt = ro.InOpt
            ' A stored colour of 0 is treated as unset. FromArgb(-1) sets all four ARGB bytes to
            ' 0xFF, which is opaque white, so an unset colour shows as a white button rather than
            ' the transparent black that FromArgb(0) would give.
            If Not ro.MinColor = 0 Then
                CT_MinColor.ButtonColor = System.Drawing.Color.FromArgb(ro.MinColor)
            Else
                CT_MinColor.ButtonColor = System.Drawing.Color.FromArgb(-1)
            End If

            If Not ro.MaxColor = 0 Then
                CT_MaxColor.ButtonColor = System.Drawing.Color.FromArgb(ro.MaxColor)
            Else
                CT_MaxColor.ButtonColor = System.Drawing.Color.FromArgb(-1)
            End If

            Warning = ro.Warning
            Visible = ro.Visible

            ' Weight-based outputs go through DisplayWeight, energy concentrations go through
            ' DisplayPerWeight and then DisplayEnergy, and per-kg vitamins go through
            ' DisplayPerWeight alone. Only the local copies change; ro keeps its stored values.
            Select Case Output
                Case "DMI", "DMI_NRC", "Predicted Milk Production", "Drinking Water Intake", "Total Water Intake"
                    safe_min = DisplayWeight(ro.SafeMinVal)
                    min_val = DisplayWeight(ro.MinVal)
                    max_val = DisplayWeight(ro.MaxVal)
                    safe_max = DisplayWeight(ro.SafeMaxVal)
                Case "ME Conc.", "NEl Conc.", "NEg Conc.", "NEm Conc.", "NEl_3X Conc"
                    safe_min = DisplayEnergy(DisplayPerWeight(ro.SafeMinVal))
                    min_val = DisplayEnergy(DisplayPerWeight(ro.MinVal))
                    max_val = DisplayEnergy(DisplayPerWeight(ro.MaxVal))
                    safe_max = DisplayEnergy(DisplayPerWeight(ro.SafeMaxVal))
                Case "Vit-A (KIU/kg)", "Vit-D (KIU/kg)", "Vit-E (IU/kg)", "Vit-A Added (KIU/kg)", "Vit-D Added (KIU/kg)", "Vit-E Added (IU/kg)"
                    safe_min = DisplayPerWeight(ro.SafeMinVal)
                    min_val = DisplayPerWeight(ro.MinVal)
                    max_val = DisplayPerWeight(ro.MaxVal)
                    safe_max = DisplayPerWeight(ro.SafeMaxVal)
            End Select

            'Setup Resets Throughout Code
            If Output = "DMI" OrElse Output = "DMI_NRC" Then
                ' For both intake outputs the Visible check box in column 8 stays locked.
                VisEnabled = False
            End If

            Select Case Output
                Case "DMI", "DMI_NRC", "IOFC", "Cost", "DM (%)", "CHO-C", "DTC_BCS", "MUN", "Ash", "RDP", "Urea Cost",
                     "Actual Milk True Protein (g)", "Actual Milk Fat (g)", "CNCPS Rumen pH", "JALNENEX Rumen pH",
                     "JALNENEX Rumen pH < 5.8 Hrs", "ME Conc.", "NEl Conc.", "NEg Conc.", "NEm Conc.", "ForageNDF (%NDF)", "TDN (%)",
                     "NEl_3X Conc", "Monensin (ppm)", "Drinking Water Intake", "Total Water Intake"
                    ' Outputs in this list get a locked InOpt check box, while every other named
                    ' output lets InOpt be toggled. Case Else only restates the default of True.
                    CustomSort = False
                Case Else
                    CustomSort = True
            End Select

            ' For every output in this list Locked becomes False, so its row header stays black
            ' even when InOpt is set. Any other output with InOpt set gets a dark cyan header.
            If Output = "DMI" OrElse Output = "DMI_NRC" OrElse Output = "NFC" OrElse Output = "peNDF" OrElse Output = "Lactic" OrElse Output = "Sugar" OrElse Output = "CP (%)" OrElse Output = "Starch" OrElse
                Output = "Sol. Fiber" OrElse Output = "EE" OrElse Output = "NDF (%DM)" OrElse Output = "ADF (%DM)" OrElse Output = "Forage (%DM)" OrElse Output = "Ca (%DM)" OrElse Output = "P (%DM)" OrElse
                Output = "K (%DM)" OrElse Output = "Mg (%DM)" OrElse Output = "S (%DM)" OrElse Output = "Na (%DM)" OrElse Output = "Cl (%DM)" OrElse Output = "ForageNDF (%NDF)" OrElse Output = "Org_Zn (%Zn)" OrElse Output = "Org_Se (%Se)" OrElse Output = "Org_Co (%Co)" OrElse
                Output = "Org_Mn (%Mn)" OrElse Output = "Org_Cu (%Cu)" OrElse Output = "Org_Chromium (%Chromium)" OrElse Output = "DCAD1 (meq/kg)" OrElse Output = "DCAD2 (meq/kg)" OrElse
                Output = "Fe (ppm)" OrElse Output = "Zn (ppm)" OrElse Output = "Co (ppm)" OrElse Output = "I (ppm)" OrElse
                Output = "Mn (ppm)" OrElse Output = "Se (ppm)" OrElse Output = "Cu (ppm)" OrElse Output = "Vit-A" OrElse Output = "Vit-D" OrElse
                Output = "Vit-E" OrElse Output = "Monensin (mg/day)" OrElse Output = "ME" OrElse Output = "MP" OrElse Output = "Rumen NH3" OrElse
                 Output = "NEl_3X" OrElse Output = "MET (%Rqd)" OrElse Output = "LYS (%Rqd)" OrElse Output = "ARG (%Rqd)" OrElse Output = "THR (%Rqd)" OrElse
                 Output = "LEU (%Rqd)" OrElse Output = "ILE (%Rqd)" OrElse Output = "VAL (%Rqd)" OrElse Output = "HIS (%Rqd)" OrElse Output = "PHE (%Rqd)" OrElse
                 Output = "TRP (%Rqd)" OrElse Output = "MET (%MP)" OrElse Output = "LYS (%MP)" OrElse Output = "ARG (%MP)" OrElse Output = "THR (%MP)" OrElse
                 Output = "LEU (%MP)" OrElse Output = "ILE (%MP)" OrElse Output = "VAL (%MP)" OrElse Output = "HIS (%MP)" OrElse Output = "PHE (%MP)" OrElse Output = "TRP (%MP)" OrElse
                 Output = "Ca (%Rqd)" OrElse Output = "P (%Rqd)" OrElse Output = "K (%Rqd)" OrElse Output = "Mg (%Rqd)" OrElse Output = "S (%Rqd)" OrElse Output = "Na (%Rqd)" OrElse Output = "Cl (%Rqd)" OrElse
                 Output = "Fe (%Rqd)" OrElse Output = "Zn (%Rqd)" OrElse Output = "Co (%Rqd)" OrElse Output = "I (%Rqd)" OrElse Output = "Mn (%Rqd)" OrElse Output = "Se (%Rqd)" OrElse
                 Output = "Cu (%Rqd)" OrElse Output = "Vit-A (%Rqd)" OrElse
                 Output = "Vit-D (%Rqd)" OrElse Output = "Vit-E (%Rqd)" OrElse Output = "MET (g)" OrElse Output = "LYS (g)" OrElse
                 Output = "ARG (g)" OrElse Output = "THR (g)" OrElse Output = "LEU (g)" OrElse Output = "ILE (g)" OrElse Output = "VAL (g)" OrElse
                 Output = "HIS (g)" OrElse Output = "PHE (g)" OrElse Output = "TRP (g)" OrElse Output = "Ferm. CHO (%DM)" OrElse Output = "Ferm. Fiber (%DM)" OrElse Output = "Ferm. Starch (%DM)" OrElse
                 Output = "Ferm. Sugar (%DM)" OrElse Output = "Ferm. Sol. Fiber (%DM)" OrElse Output = "Predicted Milk True Protein (g)" OrElse Output = "Predicted Milk True Protein (%)" OrElse
                 Output = "Predicted Milk Fat (g)" OrElse Output = "Predicted Milk Fat (%)" OrElse Output = "Predicted Milk Production" OrElse
                 Output = "JALNENEX Casein Yield" OrElse
                 Output = "JALNENEX VS Cheddar Yield" OrElse
                 Output = "Milk Fever Risk (%)" OrElse
                 Output = "Drinking Water Intake" OrElse Output = "Total Water Intake" OrElse Output = "Ca Added (g)" OrElse Output = "P Added (g)" OrElse
                 Output = "K Added (g)" OrElse Output = "Mg Added (g)" OrElse Output = "S Added (g)" OrElse Output = "Na Added (g)" OrElse
                 Output = "Cl Added (g)" OrElse Output = "Fe Added (mg)" OrElse Output = "Zn Added (mg)" OrElse Output = "Co Added (mg)" OrElse Output = "I Added (mg)" OrElse
                 Output = "Mn Added (mg)" OrElse Output = "Se Added (mg)" OrElse Output = "Cu Added (mg)" OrElse
                 Output = "Vit-A Added (KIU)" OrElse Output = "Vit-D Added (KIU)" OrElse Output = "Vit-E Added (IU)" OrElse Output = "RUP (g)" OrElse
                 Output = "Urea (g)" OrElse Output = "Vegetable Fat (g)" OrElse Output = "Animal Protein (g)" OrElse Output = "Inputted NEg (Mcal)" OrElse
                 Output = "Inputted NEm (Mcal)" OrElse Output = "Inputted TDN (g)" OrElse Output = "Organic Fe (mg)" OrElse Output = "Carotene (mg)" OrElse
                 Output = "Beta Carotene (mg)" OrElse Output = "Thiamine (mg)" OrElse Output = "Amprolium (mg)" OrElse Output = "Bambermycin (mg)" OrElse
                 Output = "Fenbendazole (mg)" OrElse Output = "MGA (mg)" OrElse Output = "Neomycin Base (mg)" OrElse Output = "Rabon (mg)" OrElse
                 Output = "Rumatel (mg)" OrElse Output = "Tylosin (mg)" OrElse Output = "Tilmicosin (mg)" OrElse Output = "EDDI (mg)" OrElse
                 Output = "Altosid (mg)" OrElse Output = "Clarifly (mg)" OrElse Output = "Zilpaterol (mg)" OrElse Output = "Natural Vit E (IU)" OrElse
                 Output = "Gosypol (mg)" OrElse Output = "DHA (g)" OrElse Output = "EPA (g)" OrElse Output = "Molybdenum (mg)" OrElse
                 Output = "Aflatoxin B1 (mg)" OrElse Output = "Aflatoxin B2 (mg)" OrElse Output = "Aflatoxin G1 (mg)" OrElse Output = "Aflatoxin G2 (mg)" OrElse
                 Output = "Vomitoxin (mg)" OrElse Output = "DON 3-Acetyl (mg)" OrElse Output = "DON 15-Acetyl (mg)" OrElse Output = "Zearalenone (mg)" OrElse
                 Output = "Ochratoxin (mg)" OrElse Output = "T2 (mg)" OrElse Output = "Fumonisin B1 (mg)" OrElse Output = "Fumonisin B2 (mg)" OrElse
                 Output = "Fumonisin B3 (mg)" OrElse Output = "Mold (CFU)" OrElse Output = "Ergot (mg)" OrElse Output = "Slaframine (mg)" OrElse
                 Output = "Patulin (mg)" OrElse Output = "Citrinin (CFU)" OrElse Output = "Inputted P Avail (g)" OrElse Output = "uNDF (g)" Then

                Locked = False

            End If

            ' Columns are addressed by fixed indexes 0 to 9 both here and in the blank-row branch,
            ' so moving a grid column means changing both branches together.
            With fpTemplate.ActiveSheet
                .Rows(Row).Label = RO_Item_ID

                ' For example, an output outside the list above with InOpt True still has Locked
                ' True and gets a DarkCyan header. DMI with InOpt True gets Black because it is in
                ' the list.
                If Locked And InOpt Then
                    .RowHeader.Rows(Row).ForeColor = System.Drawing.Color.DarkCyan
                Else
                    .RowHeader.Rows(Row).ForeColor = System.Drawing.Color.Black
                End If

                ' Each bound column follows the same pattern: a real value gets the editable
                ' Decimal2Cell type, while -999 gets a locked text cell. For instance, safe_min =
                ' -999 leaves column 0 showing "-" and uneditable, while safe_min = 2.5 puts 2.5
                ' into an editable decimal cell.
                If Not safe_min = -999 Then
                    .Cells(Row, 0).CellType = Decimal2Cell
                    .Cells(Row, 0).Locked = False
                Else
                    .Cells(Row, 0).CellType = CT_Result
                    .Cells(Row, 0).Locked = True
                End If

                ' The content matches the cell type chosen just above: a numeric Value for a real
                ' bound, and the "-" Text for the sentinel.
                If Not safe_min = -999 Then : .Cells(Row, 0).Value = safe_min : Else : .Cells(Row, 0).Text = "-" : End If

                If Not min_val = -999 Then
                    .Cells(Row, 1).CellType = Decimal2Cell
                    .Cells(Row, 1).Locked = False
                Else
                    .Cells(Row, 1).CellType = CT_Result
                    .Cells(Row, 1).Locked = True
                End If
                If Not min_val = -999 Then : .Cells(Row, 1).Value = min_val : Else : .Cells(Row, 1).Text = "-" : End If

                If Not max_val = -999 Then
                    .Cells(Row, 2).CellType = Decimal2Cell
                    .Cells(Row, 2).Locked = False
                Else
                    .Cells(Row, 2).CellType = CT_Result
                    .Cells(Row, 2).Locked = True
                End If
                If Not max_val = -999 Then : .Cells(Row, 2).Value = max_val : Else : .Cells(Row, 2).Text = "-" : End If

                If Not safe_max = -999 Then
                    .Cells(Row, 3).CellType = Decimal2Cell
                    .Cells(Row, 3).Locked = False
                Else
                    .Cells(Row, 3).CellType = CT_Result
                    .Cells(Row, 3).Locked = True
                End If

                If Not safe_max = -999 Then : .Cells(Row, 3).Value = safe_max : Else : .Cells(Row, 3).Text = "-" : End If

                ' Column 4 shows InOpt and is editable only when CustomSort stayed True.
                .Cells(Row, 4).CellType = CheckBoxCellType1
                .Cells(Row, 4).Value = InOpt

                If CustomSort Then
                    .Cells(Row, 4).Locked = False
                Else
                    .Cells(Row, 4).Locked = True
                End If

                ' For named outputs both colour buttons are always editable. Their colours come
                ' from the per-call cell type instances set up earlier.
                .Cells(Row, 5).CellType = CT_MinColor
                .Cells(Row, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Cells(Row, 5).Locked = False

                .Cells(Row, 6).CellType = CT_MaxColor
                .Cells(Row, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Cells(Row, 6).Locked = False

                'Warning
                .Cells(Row, 7).CellType = CheckBoxCellType1
                ' Warning is editable for every named output, unlike the InOpt and Visible boxes,
                ' which can be locked.
                .Cells(Row, 7).Value = Warning
                .Cells(Row, 7).Locked = False


                'VIS
                .Cells(Row, 8).CellType = CheckBoxCellType1
                ' Visible is locked only for DMI and DMI_NRC, through VisEnabled.
                .Cells(Row, 8).Value = Visible

                If VisEnabled Then
                    .Cells(Row, 8).Locked = False
                Else
                    .Cells(Row, 8).Locked = True
                End If

                ' Column 9 holds a single-state button labelled X, which is always unlocked for
                ' named outputs.
                .Cells(Row, 9).CellType = CT_XButton
                .Cells(Row, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Cells(Row, 9).Locked = False

                ' These four outputs are laid out like any other row, but their grid row is
                ' hidden. Every other row is made visible explicitly, so a row that now holds a
                ' different output does not stay hidden.
                If Output = "Bovatec (mg/day)" OrElse Output = "Bovatec (ppm)" OrElse Output = "Chlortetracycline (mg/day)" OrElse Output = "Chlortetracycline (ppm)" Then
                    .Rows(Row).Visible = False
                Else
                    .Rows(Row).Visible = True
                End If

            End With
        Else
            ' With no output, the label is cleared and every column, including the check boxes and
            ' buttons, becomes a locked empty text cell. This removes any controls or values left
            ' in this row by an earlier output.
            With fpTemplate.ActiveSheet
                .Rows(Row).Label = ""
                .RowHeader.Rows(Row).ForeColor = System.Drawing.Color.Black
                .Cells(Row, 0).CellType = CT_Result
                .Cells(Row, 0).Locked = True
                .Cells(Row, 0).Text = ""
                .Cells(Row, 1).CellType = CT_Result
                .Cells(Row, 1).Locked = True
                .Cells(Row, 1).Text = ""
                .Cells(Row, 2).CellType = CT_Result
                .Cells(Row, 2).Locked = True
                .Cells(Row, 2).Text = ""
                .Cells(Row, 3).CellType = CT_Result
                .Cells(Row, 3).Locked = True
                .Cells(Row, 3).Text = ""
                .Cells(Row, 4).CellType = CT_Result
                .Cells(Row, 4).Locked = True
                .Cells(Row, 4).Text = ""
                .Cells(Row, 5).CellType = CT_Result
                .Cells(Row, 5).Locked = True
                .Cells(Row, 5).Text = ""
                .Cells(Row, 6).CellType = CT_Result
                .Cells(Row, 6).Locked = True
                .Cells(Row, 6).Text = ""
                .Cells(Row, 7).CellType = CT_Result
                .Cells(Row, 7).Locked = True
                .Cells(Row, 7).Text = ""
                .Cells(Row, 8).CellType = CT_Result
                .Cells(Row, 8).Locked = True
                .Cells(Row, 8).Text = ""
                .Cells(Row, 9).CellType = CT_Result
                .Cells(Row, 9).Locked = True
                .Cells(Row, 9).Text = ""
            End With
        End If


    End Sub

End Class
