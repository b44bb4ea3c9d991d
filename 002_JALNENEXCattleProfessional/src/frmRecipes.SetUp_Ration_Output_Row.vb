' Fills one row of the recipe form's ration-output spreadsheet from the matching RationOutput in
' workingC. The row gets its label, its safe-min, min, max and safe-max limits, the snapshot value
' from snapshotC, the current value, the In Opt, Visible and Warning checkboxes, and the min/max
' color buttons. A first Select Case converts or rebuilds the limits for some outputs. When the
' stored DMI limits are flagged as unset, the rebuilt limits are saved through
' Action__Edit_Ration_Output. ValueInGreen and ValueInYellow then choose the text colors.
' Form-level state steers each call: SettingUp_RationOutputs decides whether cell types are
' replaced, ShowAllOutputs picks the visibility mode, and LastVisibleRowEven carries row striping
' from one call to the next.
Option Explicit On
Option Compare Binary

Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Preview
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Cattle.Professional.mod_Printing
Imports JALNENEX.Cattle.Professional.mod_Actions
Imports JALNENEX.Cattle.Professional.mod_LogFile
Imports JALNENEX.Cattle.Professional.mod_RationOuputFunctions
Imports JALNENEX.Cattle.Professional.mod_Main
Imports JALNENEX.Cattle.Professional.mod_Ration_UI

Partial Public Class frmRecipes
    Inherits Form

    ''' <summary>
    ''' Cached bold copy of My.Settings.ProgramFont, used for the row headers of rows shown as in
    ''' optimization. It is rebuilt only when the font name or size in settings changes, so each row
    ''' setup reuses one Font object.
    ''' </summary>
    Private RO_BoldHeaderFont As Font


#Region "   Spread Functions"

    ''' <summary>
    ''' Row serves as the index into workingC.RecipeOutputs and as the row number on sheet 0 of
    ''' fpOutputs, so the two collections must stay in the same order.
    ''' </summary>
    Public Sub SetUp_Ration_Output_Row(Row As Integer)

        ' RO supplies the stored limits, flags and colors. The locals below start from RO and may
        ' be overridden for particular outputs before anything is written to a cell.
        Dim RO As JALNENEX.Cattle_Class_Library.RationOutput =
            workingC.RecipeOutputs(Row)

        Dim Output As String = RO.Output

        Dim Output_Label As String

        Dim SL As Single
        Dim Min As Single
        Dim Max As Single
        Dim SM As Single
        ' CD_Val is the same output computed from snapshotC and is shown in column 3, beside the
        ' current value in column 4.
        Dim CD_Val As Single

        Dim CurrentVal As Single
        ' When True, Locked forces limit columns 1, 2, 5 and 6 read-only after their normal lock
        ' state is set. It is used for outputs whose limits are derived rather than typed in.
        Dim Locked As Boolean = False
        Dim InOpt As Boolean = RO.InOpt
        Dim Visible As Boolean = RO.Visible
        ' Colors are stored as ARGB integers. These two paint the row header when the current
        ' value falls below Min or rises above Max.
        Dim RowMinColor As Color = Color.FromArgb(RO.MinColor)
        Dim RowMaxColor As Color = Color.FromArgb(RO.MaxColor)
        Dim OutOfBoundVisible As Boolean = RO.Warning

        ' When True, the In Opt checkbox in column 7 is locked.
        Dim NotSublimitOutput As Boolean = False

        ' When False, the row header is kept from turning DarkCyan even if the row is in
        ' optimization.
        Dim ShowInfo As Boolean = True

        Output_Label = Get_Ration_Output_Label(workingC, Output)
        SL = RO.SafeMinVal
        Min = RO.MinVal
        Max = RO.MaxVal
        SM = RO.SafeMaxVal

        ' CurrentVal and CD_Val are computed the same way from two recipes. Some cases below
        ' replace CurrentVal only, so CD_Val keeps the generic value.
        CurrentVal = Get_Ration_Output_Value(Output, workingC)
        CD_Val = Get_Ration_Output_Value(Output, snapshotC)


        ' Adjusts limits and flags for particular outputs. Any output not listed here keeps RO's
        ' raw limits, with no unit conversion.
        Select Case Output

            ' Cost-type outputs are only marked here; their limits stay as stored.
            Case "Cost", "IOFC", "IOpurFC", "PurchasedCost"
                NotSublimitOutput = True

            Case "DMI"
                ' A SafeMinVal whose magnitude exceeds 1,000,000 is treated as unset limits. The
                ' band is rebuilt around TotalDMFed at 98/99/101/102%, so a TotalDMFed of 20 gives
                ' SL 19.6, Min 19.8, Max 20.2 and SM 20.4. CSng is needed because the percentage
                ' factors are Doubles.
                If Math.Abs(RO.SafeMinVal) > 1000000.0! Then

                    SL = CSng(0.98 * workingC.TotalDMFed)
                    Min = CSng(0.99 * workingC.TotalDMFed)
                    Max = CSng(1.01 * workingC.TotalDMFed)
                    SM = CSng(1.02 * workingC.TotalDMFed)

                    ' The rebuilt limits are saved in stored units before any display conversion,
                    ' so what gets persisted is never the converted value. The stored In Opt flag
                    ' is passed through unchanged.
                    Action__Edit_Ration_Output(LocationName, CattleName,
                        workingC.RecipeOutputs("DMI"), "DMI", SL, Min, Max, SM,
                        RO.InOpt, RO.Visible, RowMinColor.ToArgb, RowMaxColor.ToArgb,
                        OutOfBoundVisible, Action_Caller.Recipe_Screen, True)

                    ' Both branches leave the DMI limits in display units via DisplayWeight.
                    SL = DisplayWeight(SL)
                    Min = DisplayWeight(Min)
                    Max = DisplayWeight(Max)
                    SM = DisplayWeight(SM)
                Else
                    SL = DisplayWeight(RO.SafeMinVal)
                    Min = DisplayWeight(RO.MinVal)
                    Max = DisplayWeight(RO.MaxVal)
                    SM = DisplayWeight(RO.SafeMaxVal)
                End If

                ' For DMI, the displayed In Opt is forced True and the limits stay editable,
                ' whatever RO.InOpt holds.
                InOpt = True
                Locked = False

            Case "DMI_NRC"
                ' Uses the same unset-limits test and 98/99/101/102% rebuild as DMI.
                If Math.Abs(RO.SafeMinVal) > 1000000.0! Then

                    SL = CSng(0.98 * workingC.TotalDMFed)
                    Min = CSng(0.99 * workingC.TotalDMFed)
                    Max = CSng(1.01 * workingC.TotalDMFed)
                    SM = CSng(1.02 * workingC.TotalDMFed)

                    ' Unlike DMI, the rebuilt DMI_NRC limits are saved with In Opt set to False.
                    Action__Edit_Ration_Output(LocationName, CattleName,
                        workingC.RecipeOutputs("DMI_NRC"), "DMI_NRC", SL, Min, Max, SM,
                        False, RO.Visible, RowMinColor.ToArgb, RowMaxColor.ToArgb,
                        OutOfBoundVisible, Action_Caller.Recipe_Screen, True)

                    SL = DisplayWeight(SL)
                    Min = DisplayWeight(Min)
                    Max = DisplayWeight(Max)
                    SM = DisplayWeight(SM)
                Else
                    SL = DisplayWeight(RO.SafeMinVal)
                    Min = DisplayWeight(RO.MinVal)
                    Max = DisplayWeight(RO.MaxVal)
                    SM = DisplayWeight(RO.SafeMaxVal)
                End If

                ' DMI_NRC is always displayed as not in optimization.
                InOpt = False
                Locked = False

            Case "ME Prod"
                ' Contains is a case-sensitive substring test on AnimalType. Lactating animals are
                ' measured against milk, all others against gain.
                If workingC.AnimalType.Contains("Lactating") Then
                    ' The current value becomes the milk allowed by ME, replacing the generic
                    ' value from above.
                    CurrentVal = DisplayWeight(workingC.ME_AllowableMilk)

                    ' For ME Prod, the stored limits are percentages of the target. With MinVal 95
                    ' and a displayed MilkProduction of 40, Min becomes 95 / 100 * 40 = 38.
                    SL = RO.SafeMinVal / 100 * DisplayWeight(workingC.MilkProduction)
                    Min = RO.MinVal / 100 * DisplayWeight(workingC.MilkProduction)
                    Max = RO.MaxVal / 100 * DisplayWeight(workingC.MilkProduction)
                    SM = RO.SafeMaxVal / 100 * DisplayWeight(workingC.MilkProduction)

                Else
                    CurrentVal = DisplayWeight(workingC.ME_AllowableGain)

                    ' For non-lactating animals, the same percentage rule is applied to ADG.
                    SL = RO.SafeMinVal / 100 * DisplayWeight(workingC.ADG)
                    Min = RO.MinVal / 100 * DisplayWeight(workingC.ADG)
                    Max = RO.MaxVal / 100 * DisplayWeight(workingC.ADG)
                    SM = RO.SafeMaxVal / 100 * DisplayWeight(workingC.ADG)
                End If

                ' The limits are derived from the production targets, so they cannot be edited in
                ' the grid.
                Locked = True


            Case "MP Prod"
                If workingC.AnimalType.Contains("Lactating") Then
                    ' Mirrors ME Prod but uses the MP-allowable milk and gain and MP Prod's own
                    ' stored percentages.
                    CurrentVal = DisplayWeight(workingC.MP_AllowableMilk)

                    SL = RO.SafeMinVal / 100 * DisplayWeight(workingC.MilkProduction)
                    Min = RO.MinVal / 100 * DisplayWeight(workingC.MilkProduction)
                    Max = RO.MaxVal / 100 * DisplayWeight(workingC.MilkProduction)
                    SM = RO.SafeMaxVal / 100 * DisplayWeight(workingC.MilkProduction)

                Else
                    CurrentVal = DisplayWeight(workingC.MP_AllowableGain)

                    SL = RO.SafeMinVal / 100 * DisplayWeight(workingC.ADG)
                    Min = RO.MinVal / 100 * DisplayWeight(workingC.ADG)
                    Max = RO.MaxVal / 100 * DisplayWeight(workingC.ADG)
                    SM = RO.SafeMaxVal / 100 * DisplayWeight(workingC.ADG)
                End If

                Locked = True


            Case "ME Conc.", "NEl Conc.", "NEg Conc.", "NEm Conc.", "NEl_3X Conc"
                ' CurrentVal is recomputed exactly as before the Select. Only the limits change
                ' here: they are converted per weight and then to energy units.
                CurrentVal = Get_Ration_Output_Value(Output, workingC)
                SL = DisplayEnergy(DisplayPerWeight(RO.SafeMinVal))
                Min = DisplayEnergy(DisplayPerWeight(RO.MinVal))
                Max = DisplayEnergy(DisplayPerWeight(RO.MaxVal))
                SM = DisplayEnergy(DisplayPerWeight(RO.SafeMaxVal))
                ' The converted energy limits are display-only, so they are locked.
                Locked = True

        End Select

        'Set up the output label
        Select Case Output

            ' Cost outputs match this first case, so their header never turns DarkCyan.
            Case "Cost", "IOFC", "IOpurFC", "PurchasedCost"
                ShowInfo = False

            ' Every output in this list has its In Opt checkbox locked. An output named in neither
            ' case keeps NotSublimitOutput False, and its checkbox stays editable.
            Case "DM (%)", "DMI", "DMI_NRC", "NFC", "peNDF", "Lactic", "Sugar", "CP (%)", "SP",
                "SP (%CP)", "Starch", "Sol. Fiber", "EE", "NDF (%DM)", "ADF (%DM)",
                "Forage (%DM)", "Ca (%DM)", "P (%DM)", "K (%DM)", "Mg (%DM)", "S (%DM)",
                "Na (%DM)", "Cl (%DM)", "Ca (g)", "P (g)", "K (g)", "Mg (g)", "S (g)",
                "Na (g)", "Cl (g)", "Fe (mg)", "Zn (mg)", "Co (mg)", "I (mg)", "Mn (mg)",
                "Se (mg)", "Cu (mg)", "ForageNDF (%BW)", "ForageNDF (%NDF)", "Org_Zn (%Zn)",
                "Org_Se (%Se)", "Org_Co (%Co)", "Org_Mn (%Mn)", "Org_Cu (%Cu)",
                "Org_Chromium (%Chromium)", "DCAD1 (meq/kg)", "DCAD2 (meq/kg)",
                "Fe (ppm)", "Zn (ppm)", "Co (ppm)", "I (ppm)", "Mn (ppm)", "Se (ppm)",
                "Cu (ppm)", "Vit-A", "Vit-D", "Vit-E", "Monensin (mg/day)",
                "Monensin (ppm)", "ME", "MP", "Rumen NH3", "NEl_3X", "MET (%Rqd)",
                "LYS (%Rqd)", "ARG (%Rqd)", "THR (%Rqd)", "LEU (%Rqd)", "ILE (%Rqd)",
                "VAL (%Rqd)", "HIS (%Rqd)", "PHE (%Rqd)", "TRP (%Rqd)", "MET (%MP)",
                "LYS (%MP)", "ARG (%MP)", "THR (%MP)", "LEU (%MP)", "ILE (%MP)",
                "VAL (%MP)", "HIS (%MP)", "PHE (%MP)", "TRP (%MP)", "Ca (%Rqd)",
                "P (%Rqd)", "K (%Rqd)", "Mg (%Rqd)", "S (%Rqd)", "Na (%Rqd)", "Cl (%Rqd)",
                "Fe (%Rqd)", "Zn (%Rqd)", "Co (%Rqd)", "I (%Rqd)", "Mn (%Rqd)",
                "Se (%Rqd)", "Cu (%Rqd)", "Vit-A (%Rqd)", "Vit-D (%Rqd)", "Vit-E (%Rqd)",
                "Vit-A (KIU)", "Vit-D (KIU)", "Vit-E (IU)", "MET (g)",
                "LYS (g)", "ARG (g)", "THR (g)", "LEU (g)", "ILE (g)", "VAL (g)",
                "HIS (g)", "PHE (g)", "TRP (g)", "LYS:MET", "Ferm. CHO (%DM)",
                "Ferm. Fiber (%DM)", "Ferm. Starch (%DM)", "Ferm. Sugar (%DM)",
                "Ferm. Sol. Fiber (%DM)", "Predicted Milk True Protein (g)",
                "Predicted Milk True Protein (%)", "Predicted Milk Fat (g)",
                "Predicted Milk Fat (%)", "Predicted Milk Production",
                "JALNENEX Casein Yield", "JALNENEX VS Cheddar Yield", "Milk Fever Risk (%)",
                "Drinking Water Intake", "Total Water Intake", "Ca Added (g)",
                "P Added (g)", "K Added (g)", "Mg Added (g)", "S Added (g)",
                "Na Added (g)", "Cl Added (g)", "Fe Added (mg)", "Zn Added (mg)",
                "Co Added (mg)", "I Added (mg)", "Mn Added (mg)", "Se Added (mg)",
                "Cu Added (mg)", "Vit-A Added (KIU)", "Vit-D Added (KIU)",
                "Vit-E Added (IU)", "Ca Added (%DM)", "P Added (%DM)", "K Added (%DM)",
                "Mg Added (%DM)", "S Added (%DM)", "Na Added (%DM)", "Cl Added (%DM)",
                "Fe Added (ppm)", "Zn Added (ppm)", "Co Added (ppm)", "I Added (ppm)",
                "Mn Added (ppm)", "Se Added (ppm)", "Cu Added (ppm)",
                "Vit-A Added (KIU/kg)", "Vit-D Added (KIU/kg)", "Vit-E Added (IU/kg)",
                "MET:ME", "LYS:ME", "ARG:ME", "THR:ME", "LEU:ME", "ILE:ME", "VAL:ME",
                "HIS:ME", "PHE:ME", "TRP:ME", "CHO-C", "Ca Added (g)", "P Added (g)",
                "K Added (g)", "Mg Added (g)", "S Added (g)", "Na Added (g)",
                "Cl Added (g)", "Fe Added (mg)", "Zn Added (mg)", "Co Added (mg)",
                "I Added (mg)", "Mn Added (mg)", "Se Added (mg)", "Cu Added (mg)",
                "Vit-A Added (KIU)", "Vit-D Added (KIU)", "Vit-E Added (IU)",
                "Monensin (mg/day)", "Monensin (ppm)", "RUP (g)", "Inputted RUP (g)",
                "RDP (g)", "Inputted RDP (g)", "Urea (g)", "Vegetable Fat (g)",
                "Animal Protein (g)", "Inputted NEg (Mcal)", "Inputted NEm (Mcal)",
                "Inputted TDN (g)", "Organic Fe (mg)", "Carotene (mg)",
                "Beta Carotene (mg)", "Thiamine (mg)", "Amprolium (mg)",
                "Bambermycin (mg)", "Fenbendazole (mg)", "MGA (mg)",
                "Neomycin Base (mg)", "Rabon (mg)", "Rumatel (mg)", "Tylosin (mg)",
                "Tilmicosin (mg)", "EDDI (mg)", "Altosid (mg)", "Clarifly (mg)",
                "Zilpaterol (mg)", "Natural Vit E (IU)", "Gosypol (mg)", "DHA (g)",
                "EPA (g)", "Molybdenum (mg)", "Aflatoxin B1 (mg)", "Aflatoxin B2 (mg)",
                "Aflatoxin G1 (mg)", "Aflatoxin G2 (mg)", "Vomitoxin (mg)",
                "DON 3-Acetyl (mg)", "DON 15-Acetyl (mg)", "Zearalenone (mg)",
                "Ochratoxin (mg)", "T2 (mg)", "Fumonisin B1 (mg)", "Fumonisin B2 (mg)",
                "Fumonisin B3 (mg)", "Mold (CFU)", "Ergot (mg)", "Slaframine (mg)",
                "Patulin (mg)", "Citrinin (CFU)", "Inputted P Avail (g)", "uNDF (g)",
                "C18:2 Intake (g)", "C18:3 Intake (g)", "RUFAL Intake (g)", "Urea (kg)",
                "RUP (%DM)", "RUP (%CP)", "Inputted RUP (%DM)", "Inputted RUP (%CP)",
                "Forage NDF (%DM)", "Lignin (%DM)", "uNDF (%DM)", "Ash",
                "Concentrate Intake (%BW)", "ForageNDF (%BW)", "ForageNDF (%NDF)",
                "uNDF (%BW)", "CHO-C (%DM)", "dNDF-12HR (%NDF)", "dNDF-30HR (%NDF)",
                "dNDF-72HR (%NDF)", "dNDF-120HR (%NDF)", "dNDF-240HR (%NDF)",
                "uNDF-12HR (%BW)", "uNDF-30HR (%BW)", "uNDF-72HR (%BW)",
                "uNDF-120HR (%BW)", "uNDF-240HR (%BW)", "TDN (%)", "Peptides (%Rqd)",
                "Microbial MP (%MP)", "NEl-3X (Mcal)", "Inputted RDP (%CP)",
                "Inputted RDP (%DM)", "Inputted TDN (%DM)", "RDP (%CP)", "RDP (%DM)",
                "aNDFom", "C12:0 Intake (g)", "C14:0 Intake (g)", "C16:0 Intake (g)",
                "C16:1 Intake (g)", "C18:0 Intake (g)", "C18:1 Trans Intake (g)",
                "C18:1 Cis Intake (g)", "C18:4 Intake (g)", "TFA (%DM)",
                "Forage uNDF-30HR", "Forage dNDF-30HR", "Forage", "JALNENEX Rumen pH < 5.8 Hrs",
                "Ferm. CHO", "Ferm. Fiber", "Ferm. Starch", "Ferm. Sugar",
                "Ferm. Sol. Fiber", "Predicted Milk True Protein", "Predicted Milk Fat",
                "Predicted Milk Production", "DMI", "DMI_NRC", "ME Prod", "MP Prod",
                "ME Conc.", "NEl Conc.", "NEg Conc.", "NEm Conc.", "NEl_3X Conc",
                "DTC_BCS"

                NotSublimitOutput = True

        End Select

        ' ValueInGreen tests a value against Min and Max, and ValueInYellow is tried against SL
        ' and SM only when that fails. So an Under flag can be True only when its Over flag is
        ' False, and together they choose green, DarkGoldenrod or red text. The snapshot value is
        ' judged against the current limits, not the snapshot's own.
        Dim SL_Over As Boolean = ValueInGreen(CurrentVal, Min, Max)
        Dim CD_SL_Over As Boolean = ValueInGreen(CD_Val, Min, Max)
        Dim SL_Under As Boolean

        Dim CD_SL_Under As Boolean

        If SL_Over = False Then
            SL_Under = ValueInYellow(CurrentVal, SL, SM)
        End If

        If CD_SL_Over = False Then
            CD_SL_Under = ValueInYellow(CD_Val, SL, SM)
        End If


        'Setup cell types
        Dim LogOutCell As New CheckBoxCellType
        ' A two-state checkbox shared by the In Opt, Visible and Warning columns.
        LogOutCell.ThreeState = False

        Dim TextCell As New TextCellType
        ' Rebuilds the bold font only when none exists yet or when the program font's name or size
        ' has changed.
        If RO_BoldHeaderFont Is Nothing OrElse RO_BoldHeaderFont.Name <> My.Settings.ProgramFont.Name OrElse
            RO_BoldHeaderFont.Size <> My.Settings.ProgramFont.Size Then
            RO_BoldHeaderFont = New Font(My.Settings.ProgramFont.Name, My.Settings.ProgramFont.Size, FontStyle.Bold)
        End If
        Dim bBold As Font = RO_BoldHeaderFont

        ' RowBC and RowHC remember the header back color chosen below so it can be applied again
        ' after the row striping further down.
        Dim RowBC As Boolean = False
        Dim RowHC As Color

        With fpOutputs.Sheets(0)

            .Rows(Row).Label = Output_Label

            ' DarkCyan marks rows in optimization. Cost outputs are excluded through ShowInfo.
            If ShowInfo = True And InOpt = True Then
                .RowHeader.Rows(Row).ForeColor = Color.DarkCyan
            Else
                .RowHeader.Rows(Row).ForeColor = Color.Black
            End If


            If InOpt = True Then
                ' Rows in optimization get a bold header; all others use the plain program font.
                .RowHeader.Rows(Row).Font = bBold
            Else
                .RowHeader.Rows(Row).Font = My.Settings.ProgramFont
            End If


            ' With Min 19.8 and CurrentVal 19.5, the header takes RowMinColor. When Min is the
            ' -999 no-limit marker, CurrentVal is normally above it, so the header stays at the
            ' default color.
            If CurrentVal < Min Then
                .RowHeader.Rows(Row).BackColor = RowMinColor
                RowBC = True
                RowHC = RowMinColor

            ElseIf CurrentVal > Max Then
                .RowHeader.Rows(Row).BackColor = RowMaxColor
                RowBC = True
                RowHC = RowMaxColor

            Else
                .RowHeader.Rows(Row).BackColor = RO_RowHeader_Default_Color
                RowBC = False
                RowHC = RO_RowHeader_Default_Color

            End If

            'Info Button
            If Output_Has_Contributions(Output) = True Then
                ' The info button is active only for outputs that report contributions. Other rows
                ' get a blank, locked button.
                .Cells(Row, 0).CellType = infoBtn
                .Cells(Row, 0).Locked = False
            Else
                .Cells(Row, 0).CellType = blankBtn
                .Cells(Row, 0).Locked = True
            End If

            'SafeLimit
            If SettingUp_RationOutputs = True Then

                ' Cell types are replaced only while SettingUp_RationOutputs is True; later
                ' refreshes keep the existing type and lock and only rewrite the value. A limit of
                ' -999 means no limit and becomes a locked text cell showing "-".
                If SL <> -999.0! Then
                    .Cells(Row, 1).CellType = Decimal2Cell
                    .Cells(Row, 1).Locked = False
                Else
                    .Cells(Row, 1).CellType = TextCell
                    .Cells(Row, 1).Locked = True
                End If

            End If
            ' Writing Value on a text cell, or Text on a decimal cell, depends on the type set
            ' during setup. A limit that moves between -999 and a number after setup keeps its old
            ' cell type.
            If SL <> -999.0! Then
                .Cells(Row, 1).Value = SL
            Else
                .Cells(Row, 1).Text = "-"

            End If
            ' This lock is applied last, so it overrides the unlock from the setup step for
            ' derived limits.
            If Locked = True Then
                .Cells(Row, 1).Locked = True
            End If


            'Min Value
            If SettingUp_RationOutputs = True Then

                ' Follows the same -999 rule as the safe-min column, here for Min in column 2.
                If Min <> -999.0! Then
                    .Cells(Row, 2).CellType = Decimal2Cell
                    .Cells(Row, 2).Locked = False
                Else
                    .Cells(Row, 2).CellType = TextCell
                    .Cells(Row, 2).Locked = True
                End If

            End If
            If Min <> -999.0! Then
                .Cells(Row, 2).Value = Min
            Else
                .Cells(Row, 2).Text = "-"

            End If
            If Locked = True Then
                .Cells(Row, 2).Locked = True
            End If


            'CurrentVal Value
            If SettingUp_RationOutputs = True Then

                ' The value columns are always locked.
                .Cells(Row, 3).CellType = Decimal2Cell
                .Cells(Row, 3).Locked = True

            End If
            ' The type is set again on every call because the cell can switch between a number and
            ' "-". Whether column 3 shows a number depends on CurrentVal, not CD_Val.
            If CurrentVal <> -999.0! Then
                .Cells(Row, 3).CellType = Decimal2Cell
                .Cells(Row, 3).Value = CD_Val
            Else
                .Cells(Row, 3).CellType = TextCell
                .Cells(Row, 3).Text = "-"
            End If

            .Cells(Row, 3).BackColor = Color.WhiteSmoke
            ' With no lower limit (Min = -999), the value shows green whatever its size.
            If CD_SL_Over = True Or Min = -999.0! Then
                .Cells(Row, 3).ForeColor = Color.Green
            Else
                If CD_SL_Under = True Then
                    .Cells(Row, 3).ForeColor = Color.DarkGoldenrod
                Else
                    .Cells(Row, 3).ForeColor = Color.Red
                End If
            End If

            'CurrentVal Value
            If SettingUp_RationOutputs = True Then

                .Cells(Row, 4).CellType = Decimal2Cell
                .Cells(Row, 4).Locked = True

            End If
            ' Column 4 holds the current recipe's value and uses the same -999 rule.
            If CurrentVal <> -999.0! Then
                .Cells(Row, 4).CellType = Decimal2Cell
                .Cells(Row, 4).Value = CurrentVal
            Else
                .Cells(Row, 4).CellType = TextCell
                .Cells(Row, 4).Text = "-"
            End If

            ' Uses the same color choice as column 3, driven by the current value's flags.
            If SL_Over = True Or Min = -999.0! Then
                .Cells(Row, 4).ForeColor = Color.Green
            Else
                If SL_Under = True Then
                    .Cells(Row, 4).ForeColor = Color.DarkGoldenrod
                Else
                    .Cells(Row, 4).ForeColor = Color.Red
                End If
            End If


            'Max Value
            If SettingUp_RationOutputs = True Then

                ' Max in column 5 follows the same setup, -999 and Locked pattern as the other
                ' limits.
                If Max <> -999.0! Then
                    .Cells(Row, 5).CellType = Decimal2Cell
                    .Cells(Row, 5).Locked = False
                Else
                    .Cells(Row, 5).CellType = TextCell
                    .Cells(Row, 5).Locked = True
                End If

            End If
            If Max <> -999.0! Then
                .Cells(Row, 5).Value = Max
            Else
                .Cells(Row, 5).Text = "-"

            End If
            If Locked = True Then
                .Cells(Row, 5).Locked = True
            End If


            'Safe Max Value
            If SettingUp_RationOutputs = True Then

                ' Safe max in column 6 follows the same pattern.
                If SM <> -999.0! Then
                    .Cells(Row, 6).CellType = Decimal2Cell
                    .Cells(Row, 6).Locked = False
                Else
                    .Cells(Row, 6).CellType = TextCell
                    .Cells(Row, 6).Locked = True
                End If

            End If
            If SM <> -999.0! Then
                .Cells(Row, 6).Value = SM
            Else
                .Cells(Row, 6).Text = "-"

            End If
            If Locked = True Then
                .Cells(Row, 6).Locked = True
            End If

            'In Opt?
            If SettingUp_RationOutputs = True Then
                ' The In Opt checkbox type is assigned only during setup.
                .Cells(Row, 7).CellType = LogOutCell
            End If
            ' Shows the local InOpt, so the values forced for DMI and DMI_NRC appear here rather
            ' than RO.InOpt.
            .Cells(Row, 7).Value = InOpt
            If Not NotSublimitOutput Then
                .Cells(Row, 7).Locked = False
            Else
                .Cells(Row, 7).Locked = True
            End If

            'Visible?
            .Cells(Row, 8).CellType = LogOutCell
            ' Unlike In Opt, the Visible checkbox gets its cell type on every call and is always
            ' editable.
            .Cells(Row, 8).Value = Visible
            .Cells(Row, 8).Locked = False


            '-------------
            'Setup the Min and Max Color Button Cells
            Dim Min_Color_BC_Cell As New ButtonCellType
            ' New button cell types are created for each row because each one carries that row's
            ' own color. With UseVisualStyleBackColor False, ButtonColor is what gets painted.
            Min_Color_BC_Cell.TwoState = False
            Min_Color_BC_Cell.UseVisualStyleBackColor = False
            Dim Max_Color_BC_Cell As New ButtonCellType
            Max_Color_BC_Cell.TwoState = False
            Max_Color_BC_Cell.UseVisualStyleBackColor = False

            'Min Color
            If RO.MinColor <> Nothing Then
                ' RO.MinColor <> Nothing compares the integer against 0. A stored 0 gives the
                ' button FromArgb(-1), opaque white, while the row header still uses the color
                ' built from the stored 0.
                Min_Color_BC_Cell.ButtonColor = Color.FromArgb(RowMinColor.ToArgb)
            Else
                Min_Color_BC_Cell.ButtonColor = Color.FromArgb(-1)
            End If

            'Max Color
            If RO.MaxColor <> Nothing Then
                ' The max color button follows the same rule.
                Max_Color_BC_Cell.ButtonColor = Color.FromArgb(RowMaxColor.ToArgb)
            Else
                Max_Color_BC_Cell.ButtonColor = Color.FromArgb(-1)
            End If
            .Cells(Row, 9).CellType = Min_Color_BC_Cell
            .Cells(Row, 9).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(Row, 9).Locked = False

            .Cells(Row, 10).CellType = Max_Color_BC_Cell
            .Cells(Row, 10).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(Row, 10).Locked = False

            'Warning?
            .Cells(Row, 11).CellType = LogOutCell
            ' Column 11 holds the warning flag taken from RO.Warning.
            .Cells(Row, 11).Value = OutOfBoundVisible
            .Cells(Row, 11).Locked = False

            ' Milk fat rows are hidden whatever the settings say. LastVisibleRowEven is not
            ' advanced, so they take no stripe.
            If Output = "Predicted Milk Fat (g)" OrElse Output = "Predicted Milk Fat (%)" Then

                'Invisible Milk Fat Rows
                .Rows(Row).Visible = False

            ElseIf Output = "Monensin (ppm)" OrElse Output = "Monensin (mg/day)" Then
                'Invisible Monensin rows
                If workingC.Species <> "Cattle" Then
                    ' For species other than Cattle, the row is hidden and the Sub exits before
                    ' striping, which leaves the stripe sequence unchanged.
                    .Rows(Row).Visible = False
                    Exit Sub
                End If

                ' In normal mode, visibility follows the stored Visible flag. Only visible rows
                ' toggle LastVisibleRowEven: starting from False, three visible rows get Even,
                ' Odd, Even. The flag persists between calls, so setting rows up out of order
                ' breaks the alternation.
                If Not ShowAllOutputs Then
                    .Rows(Row).Visible = Visible

                    If Visible Then
                        If LastVisibleRowEven = False Then
                            .Rows(Row).BackColor = My.Settings.EvenRowColor
                            LastVisibleRowEven = True
                        Else
                            .Rows(Row).BackColor = My.Settings.OddRowColor
                            LastVisibleRowEven = False
                        End If

                        If RowBC Then
                            ' The out-of-range header color is applied again after the row back
                            ' color is set.
                            .RowHeader.Rows(Row).BackColor = RowHC
                        End If
                    End If

                Else
                    ' In show-all mode, every row is displayed and rows hidden by their setting
                    ' are tinted WhiteSmoke. Striping is skipped and the flag is not touched.
                    .Rows(Row).Visible = True
                    If Visible Then
                        .Rows(Row).BackColor = Color.White
                    Else
                        .Rows(Row).BackColor = Color.WhiteSmoke
                    End If

                    If RowBC Then
                        .RowHeader.Rows(Row).BackColor = RowHC
                    End If

                End If


            ElseIf Output = "MUN" Then
                'Invisible MUN Row
                If workingC.Species <> "Cattle" Then
                    ' MUN uses the same Cattle-only rule and visibility logic as the Monensin
                    ' rows.
                    .Rows(Row).Visible = False
                    Exit Sub
                End If

                If Not ShowAllOutputs Then
                    .Rows(Row).Visible = Visible

                    If Visible Then
                        If LastVisibleRowEven = False Then
                            .Rows(Row).BackColor = My.Settings.EvenRowColor
                            LastVisibleRowEven = True
                        Else
                            .Rows(Row).BackColor = My.Settings.OddRowColor
                            LastVisibleRowEven = False
                        End If

                        If RowBC Then
                            .RowHeader.Rows(Row).BackColor = RowHC
                        End If
                    End If

                Else
                    .Rows(Row).Visible = True
                    If Visible Then
                        .Rows(Row).BackColor = Color.White
                    Else
                        .Rows(Row).BackColor = Color.WhiteSmoke
                    End If

                    If RowBC Then
                        .RowHeader.Rows(Row).BackColor = RowHC
                    End If

                End If

            Else

                ' All other outputs use the same normal/show-all visibility and striping rules
                ' without a species check.
                If Not ShowAllOutputs Then
                    .Rows(Row).Visible = Visible

                    If Visible Then
                        If LastVisibleRowEven = False Then
                            .Rows(Row).BackColor = My.Settings.EvenRowColor
                            LastVisibleRowEven = True
                        Else
                            .Rows(Row).BackColor = My.Settings.OddRowColor
                            LastVisibleRowEven = False
                        End If

                        If RowBC Then
                            .RowHeader.Rows(Row).BackColor = RowHC
                        End If
                    End If
                Else
                    .Rows(Row).Visible = True
                    If Visible Then
                        .Rows(Row).BackColor = Color.White
                    Else
                        .Rows(Row).BackColor = Color.WhiteSmoke
                    End If

                    If RowBC Then
                        .RowHeader.Rows(Row).BackColor = RowHC
                    End If
                End If
            End If

        End With

    End Sub

#End Region

End Class
