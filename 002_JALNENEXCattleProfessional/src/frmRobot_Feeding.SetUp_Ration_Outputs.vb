' Rebuilds the fpOutputs grid, which compares the working ration's outputs across a set of
' simulated cattle groups. It clears the grid and recreates one sheet, then sizes the columns from
' the count in fpRobotSimSettings. When workingC has dry matter fed and recipe outputs, it
' reserves eight leading rows for simulation settings and adds one row per recipe output. Column 0
' shows workingC itself. Each later column shows a group built by GetOutputCattleGroup from the
' two weights in rows 3 and 4 of that column. Each value cell is colored against a Min/Max range,
' and the SettingUp_RationOutputs flag stays raised until the rebuild finishes and resizeFpOutputs
' runs.
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmRobot_Feeding
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must run after workingC, cboPellet and fpRobotSimSettings are populated, because all three
    ''' are read here. It then calls SetUp_Simulation_Settings_FpOutputs, which must run before the
    ''' weight cells in rows 3 and 4 are read.
    ''' </summary>
    Public Sub SetUp_Ration_Outputs()

        ' Both are Object, so rw + 1, the loop bound and the comparisons on i are late bound. i is
        ' the column index, running from 0 for the working group up to rw + 1.
        Dim i, rw As Object

        ' Raised for the whole rebuild and lowered only at the end, so other code in the form can
        ' tell the grid is being rebuilt.
        SettingUp_RationOutputs = True

        'fpOutputs
        fpOutputs.Sheets.Clear()
        ' Clearing and re-adding the sheet discards every previous row, column, style and cell
        ' type, so each call starts from a blank sheet.
        fpOutputs.Sheets.Add(New SheetView())

        ' The sheet's cell font is a smaller fixed size than the control font set below, with the
        ' same typeface.
        fpOutputs.ActiveSheet.DefaultStyle.Font = New Font(My.Settings.ProgramFont.Name, 7.8, FontStyle.Regular)

        ' Assigned here on every rebuild and not read again in this method.
        RO_RowHeader_Default_Color = Color.FromArgb(245, 245, 245)
        fpOutputs.Font = My.Settings.ProgramFont
        fpOutputs.AllowRowMove = False
        ' These two spread settings keep cells in edit mode and make typing replace the cell's
        ' content.
        fpOutputs.EditModePermanent = True
        fpOutputs.EditModeReplace = True
        ' These two colors alternate by row, but the loop near the end also sets each row's
        ' BackColor directly.
        fpOutputs.Sheets(0).AlternatingRows.Count = 2
        fpOutputs.Sheets(0).AlternatingRows(0).BackColor = My.Settings.OddRowColor
        fpOutputs.Sheets(0).AlternatingRows(1).BackColor = My.Settings.EvenRowColor

        With fpOutputs.Sheets(0)
            .RowHeader.AutoText = HeaderAutoText.Blank
            .ColumnHeader.AutoText = HeaderAutoText.Blank
            ' Gives the sheet a single corner cell that matches the one header row and one header
            ' column.
            .SheetCorner.RowCount = 1
            .SheetCorner.ColumnCount = 1

            .ColumnHeader.DefaultStyle.Renderer = ecr
            ' The simulation count comes from cell (2,1) of fpRobotSimSettings. Two extra columns
            ' are added, which matches the loop bound 0 To rw + 1. For example, a value of 3 gives
            ' 5 columns, indexed 0 to 4.
            .Columns.Count = fpRobotSimSettings.ActiveSheet.Cells(2, 1).Value + 2
            .GrayAreaBackColor = Color.White

            ' The grid is filled only when there is a working group that was actually fed and that
            ' has outputs. Otherwise the Else branch leaves one locked placeholder row.
            If Not workingC Is Nothing AndAlso workingC.TotalDMFed > 0 AndAlso workingC.RecipeOutputs.Count > 0 Then
                If workingC.RecipeOutputs.Count > 0 Then

                    ' Rows 0 to 7 are reserved for simulation settings, and output j goes in row j
                    ' + 8. For example, 12 outputs give 20 rows, with outputs in rows 8 to 19.
                    .Rows.Count = workingC.RecipeOutputs.Count + 8

                    LastVisibleRowEven = False

                    SetUp_Simulation_Settings_FpOutputs()

                    ' The same count used to size the columns. It is read again here so the loop
                    ' covers exactly those columns.
                    rw = fpRobotSimSettings.ActiveSheet.Cells(2, 1).Value

                    Dim G, Min, Max As Single
                    Dim OC As clsCattle, S As String

                    ' One number cell type is shared by every output cell, so all values show two
                    ' decimals with a leading zero.
                    Dim numCT As New FarPoint.Win.Spread.CellType.NumberCellType()
                    numCT.LeadingZero = FarPoint.Win.Spread.CellType.LeadingZero.Yes
                    numCT.DecimalPlaces = 2

                    ' Without a pellet selection, no output values are written. The output rows
                    ' exist but stay empty, and only the last-row tag below is applied.
                    If cboPellet.SelectedIndex <> -1 Then

                        ' The recipe and the copied group are built once and reused for every
                        ' simulated column, not rebuilt per column.
                        Dim R = FarmDB_Get_Recipe(workingC.RecipeName)
                        Dim PA = New clsCattle(workingC, False, True)

                        For i = 0 To rw + 1

                            If i <> 0 Then

                                ' Each simulated column builds its group from the two weights
                                ' stored in rows 3 and 4 of that column. The weights are converted
                                ' back through RetrieveWeight before use, together with the chosen
                                ' pellet index.
                                OC = GetOutputCattleGroup(R, PA, RetrieveWeight(fpOutputs.ActiveSheet.Cells(3, i).Value), RetrieveWeight(fpOutputs.ActiveSheet.Cells(4, i).Value), cboPellet.SelectedIndex)

                            Else

                                ' Column 0 is the working group itself, so its values are the
                                ' baseline that the simulated columns sit beside.
                                OC = workingC

                            End If

                            Dim joOut As List(Of RationOutput) = OC.RecipeOutputs
                            ' Outputs are written in list order, so row j + 8 holds the same
                            ' output in every column as long as each group's RecipeOutputs list
                            ' has the same order.
                            For j As Integer = 0 To joOut.Count - 1
                                Dim W As RationOutput = joOut(j)

                                ' Outputs flagged InOpt get a bold row header. The same header row
                                ' is set again for each column, with the same result.
                                If W.InOpt Then fpOutputs.ActiveSheet.RowHeader.Rows(j + 8).Font = boldFont

                                S = Get_Ration_Output_Label(OC, W.Output)
                                G = Get_Ration_Output_Value(W.Output, OC)

                                ' The stored range is the default. The Select below replaces it
                                ' only for DMI, production, concentration and unlisted outputs.
                                Min = W.MinVal
                                Max = W.MaxVal

                                ' C is a short alias for the current group, used by the labeled
                                ' blocks below. It is cleared once those blocks are done.
                                Dim C = OC

                                ' Every named output jumps to one of the labels below. Only
                                ' unlisted names fall through to Case Else, and the GoTo after End
                                ' Select sends that case past the special ranges.
                                Select Case W.Output

                                    ' Each output sent to Data keeps its stored MinVal/MaxVal.
                                    ' Data sits directly on DataEnd, so the jump only skips the
                                    ' special-range blocks.
                                    Case "Cost" : GoTo Data
                                    Case "IOFC" : GoTo Data
                                    Case "IOpurFC" : GoTo Data
                                    Case "PurchasedCost" : GoTo Data
                                    Case "DM (%)" : GoTo Data
                                    Case "ForageNDF (%BW)" : GoTo Data
                                    Case "Forage (%DM)" : GoTo Data
                                    Case "ME" : GoTo Data
                                    Case "MP" : GoTo Data
                                    Case "MP Supply (g)" : GoTo Data
                                    Case "Rumen NH3" : GoTo Data
                                    Case "NFC" : GoTo Data
                                    Case "peNDF" : GoTo Data
                                    Case "NDF (%DM)" : GoTo Data
                                    Case "ADF (%DM)" : GoTo Data
                                    Case "Lactic" : GoTo Data
                                    Case "Sugar" : GoTo Data
                                    Case "Starch" : GoTo Data
                                    Case "Sol. Fiber" : GoTo Data
                                    Case "Ferm. CHO" : GoTo Data
                                    Case "Ferm. CHO (%DM)" : GoTo Data
                                    Case "Ferm. Fiber (%DM)" : GoTo Data
                                    Case "Ferm. Starch (%DM)" : GoTo Data
                                    Case "Ferm. Sugar (%DM)" : GoTo Data
                                    Case "Ferm. Sol. Fiber (%DM)" : GoTo Data
                                    Case "EE" : GoTo Data
                                    Case "LCFA" : GoTo Data
                                    Case "Total UNSAT" : GoTo Data

                                    Case "MET (%Rqd)" : GoTo Data
                                    Case "LYS (%Rqd)" : GoTo Data
                                    Case "ARG (%Rqd)" : GoTo Data
                                    Case "THR (%Rqd)" : GoTo Data
                                    Case "LEU (%Rqd)" : GoTo Data
                                    Case "ILE (%Rqd)" : GoTo Data
                                    Case "VAL (%Rqd)" : GoTo Data
                                    Case "HIS (%Rqd)" : GoTo Data
                                    Case "PHE (%Rqd)" : GoTo Data
                                    Case "TRP (%Rqd)" : GoTo Data

                                    Case "MET (%MP)" : GoTo Data
                                    Case "LYS (%MP)" : GoTo Data
                                    Case "ARG (%MP)" : GoTo Data
                                    Case "THR (%MP)" : GoTo Data
                                    Case "LEU (%MP)" : GoTo Data
                                    Case "ILE (%MP)" : GoTo Data
                                    Case "VAL (%MP)" : GoTo Data
                                    Case "HIS (%MP)" : GoTo Data
                                    Case "PHE (%MP)" : GoTo Data
                                    Case "TRP (%MP)" : GoTo Data

                                    Case "MET (g)" : GoTo Data
                                    Case "LYS (g)" : GoTo Data
                                    Case "ARG (g)" : GoTo Data
                                    Case "THR (g)" : GoTo Data
                                    Case "LEU (g)" : GoTo Data
                                    Case "ILE (g)" : GoTo Data
                                    Case "VAL (g)" : GoTo Data
                                    Case "HIS (g)" : GoTo Data
                                    Case "PHE (g)" : GoTo Data
                                    Case "TRP (g)" : GoTo Data

                                    Case "LYS:MET" : GoTo Data

                                    Case "Predicted Milk True Protein (g)" : GoTo Data

                                    Case "Actual Milk True Protein (g)" : GoTo Data

                                    Case "Predicted Milk True Protein (%)" : GoTo Data

                                    Case "Predicted Milk Fat (g)" : GoTo Data
                                    Case "Predicted Milk Fat (%)" : GoTo Data
                                    Case "Predicted Milk Production" : GoTo Data

                                    Case "JALNENEX Casein Yield" : GoTo Data
                                    Case "JALNENEX VS Cheddar Yield" : GoTo Data

                                    Case "SP" : GoTo Data
                                    Case "CP (%)" : GoTo Data
                                    Case "NEl_3X" : GoTo Data
                                    Case "Monensin (mg/day)" : GoTo Data
                                    Case "Monensin (ppm)" : GoTo Data
                                    Case "DCAD1 (meq/kg)" : GoTo Data

                                    Case "Ca (%Rqd)" : GoTo Data
                                    Case "P (%Rqd)" : GoTo Data
                                    Case "K (%Rqd)" : GoTo Data
                                    Case "Mg (%Rqd)" : GoTo Data
                                    Case "S (%Rqd)" : GoTo Data
                                    Case "Na (%Rqd)" : GoTo Data
                                    Case "Cl (%Rqd)" : GoTo Data

                                    Case "Fe (%Rqd)" : GoTo Data
                                    Case "Zn (%Rqd)" : GoTo Data
                                    Case "Co (%Rqd)" : GoTo Data
                                    Case "I (%Rqd)" : GoTo Data
                                    Case "Mn (%Rqd)" : GoTo Data
                                    Case "Se (%Rqd)" : GoTo Data
                                    Case "Cu (%Rqd)" : GoTo Data

                                    Case "Vit-A (%Rqd)" : GoTo Data
                                    Case "Vit-D (%Rqd)" : GoTo Data
                                    Case "Vit-E (%Rqd)" : GoTo Data

                                    Case "Ca (%DM)" : GoTo Data
                                    Case "P (%DM)" : GoTo Data
                                    Case "K (%DM)" : GoTo Data
                                    Case "Mg (%DM)" : GoTo Data
                                    Case "S (%DM)" : GoTo Data
                                    Case "Na (%DM)" : GoTo Data
                                    Case "Cl (%DM)" : GoTo Data

                                    Case "Fe (ppm)" : GoTo Data
                                    Case "Zn (ppm)" : GoTo Data
                                    Case "Co (ppm)" : GoTo Data
                                    Case "I (ppm)" : GoTo Data
                                    Case "Mn (ppm)" : GoTo Data
                                    Case "Se (ppm)" : GoTo Data
                                    Case "Cu (ppm)" : GoTo Data

                                    Case "Vit-A" : GoTo Data
                                    Case "Vit-D" : GoTo Data
                                    Case "Vit-E" : GoTo Data

                                    Case "Ca (g)" : GoTo Data
                                    Case "P (g)" : GoTo Data
                                    Case "K (g)" : GoTo Data
                                    Case "Mg (g)" : GoTo Data
                                    Case "S (g)" : GoTo Data
                                    Case "Na (g)" : GoTo Data
                                    Case "Cl (g)" : GoTo Data

                                    Case "Fe (mg)" : GoTo Data
                                    Case "Zn (mg)" : GoTo Data
                                    Case "Co (mg)" : GoTo Data
                                    Case "I (mg)" : GoTo Data
                                    Case "Mn (mg)" : GoTo Data
                                    Case "Se (mg)" : GoTo Data
                                    Case "Cu (mg)" : GoTo Data

                                    Case "Vit-A (KIU)" : GoTo Data
                                    Case "Vit-D (KIU)" : GoTo Data
                                    Case "Vit-E (IU)" : GoTo Data

                                    Case "Biotin (ppm)" : GoTo Data
                                    Case "Niacin (%DM)" : GoTo Data
                                    Case "Chromium (ppm)" : GoTo Data
                                    Case "Choline (ppm)" : GoTo Data

                                    Case "Bovatec (mg/day)" : GoTo Data
                                    Case "Bovatec (ppm)" : GoTo Data

                                    Case "Chlortetracycline (mg/day)" : GoTo Data
                                    Case "Chlortetracycline (ppm)" : GoTo Data

                                    Case "Salt (%DM)" : GoTo Data
                                    Case "DCAD2 (meq/kg)" : GoTo Data

                                    Case "Org_Zn (%Zn)" : GoTo Data
                                    Case "Org_Se (%Se)" : GoTo Data
                                    Case "Org_Co (%Co)" : GoTo Data
                                    Case "Org_Mn (%Mn)" : GoTo Data
                                    Case "Org_Cu (%Cu)" : GoTo Data
                                    Case "Org_Chromium (%Chromium)" : GoTo Data

                                    Case "Milk Fever Risk (%)" : GoTo Data

                                    Case "Total Manure N (g)" : GoTo Data
                                    Case "Total Manure P (g)" : GoTo Data

                                    Case "Ca Added (g)" : GoTo Data
                                    Case "P Added (g)" : GoTo Data
                                    Case "K Added (g)" : GoTo Data
                                    Case "Mg Added (g)" : GoTo Data
                                    Case "S Added (g)" : GoTo Data
                                    Case "Na Added (g)" : GoTo Data
                                    Case "Cl Added (g)" : GoTo Data

                                    Case "Fe Added (mg)" : GoTo Data
                                    Case "Zn Added (mg)" : GoTo Data
                                    Case "Co Added (mg)" : GoTo Data
                                    Case "I Added (mg)" : GoTo Data
                                    Case "Mn Added (mg)" : GoTo Data
                                    Case "Se Added (mg)" : GoTo Data
                                    Case "Cu Added (mg)" : GoTo Data

                                    Case "Vit-A Added (KIU)" : GoTo Data
                                    Case "Vit-D Added (KIU)" : GoTo Data
                                    Case "Vit-E Added (IU)" : GoTo Data

                                    Case "RUP (g)" : GoTo Data
                                    Case "Inputted RUP (g)" : GoTo Data
                                    Case "RDP (g)" : GoTo Data
                                    Case "Inputted RDP (g)" : GoTo Data
                                    Case "Urea (g)" : GoTo Data
                                    Case "Vegetable Fat (g)" : GoTo Data
                                    Case "Animal Protein (g)" : GoTo Data

                                    Case "Inputted NEg (Mcal)" : GoTo Data
                                    Case "Inputted NEm (Mcal)" : GoTo Data
                                    Case "Inputted TDN (g)" : GoTo Data

                                    Case "Organic Fe (mg)" : GoTo Data

                                    Case "Carotene (mg)" : GoTo Data
                                    Case "Beta Carotene (mg)" : GoTo Data
                                    Case "Thiamine (mg)" : GoTo Data
                                    Case "Amprolium (mg)" : GoTo Data
                                    Case "Bambermycin (mg)" : GoTo Data
                                    Case "Fenbendazole (mg)" : GoTo Data
                                    Case "MGA (mg)" : GoTo Data
                                    Case "Neomycin Base (mg)" : GoTo Data
                                    Case "Rabon (mg)" : GoTo Data
                                    Case "Rumatel (mg)" : GoTo Data
                                    Case "Tylosin (mg)" : GoTo Data
                                    Case "Tilmicosin (mg)" : GoTo Data
                                    Case "EDDI (mg)" : GoTo Data
                                    Case "Altosid (mg)" : GoTo Data
                                    Case "Clarifly (mg)" : GoTo Data
                                    Case "Zilpaterol (mg)" : GoTo Data
                                    Case "Natural Vit E (IU)" : GoTo Data
                                    Case "Gosypol (mg)" : GoTo Data

                                    Case "DHA (g)" : GoTo Data
                                    Case "EPA (g)" : GoTo Data

                                    Case "Molybdenum (mg)" : GoTo Data

                                    Case "Aflatoxin B1 (mg)" : GoTo Data
                                    Case "Aflatoxin B2 (mg)" : GoTo Data
                                    Case "Aflatoxin G1 (mg)" : GoTo Data
                                    Case "Aflatoxin G2 (mg)" : GoTo Data

                                    Case "Vomitoxin (mg)" : GoTo Data
                                    Case "DON 3-Acetyl (mg)" : GoTo Data
                                    Case "DON 15-Acetyl (mg)" : GoTo Data
                                    Case "Zearalenone (mg)" : GoTo Data
                                    Case "Ochratoxin (mg)" : GoTo Data
                                    Case "T2 (mg)" : GoTo Data
                                    Case "Fumonisin B1 (mg)" : GoTo Data
                                    Case "Fumonisin B2 (mg)" : GoTo Data
                                    Case "Fumonisin B3 (mg)" : GoTo Data
                                    Case "Mold (CFU)" : GoTo Data
                                    Case "Ergot (mg)" : GoTo Data
                                    Case "Slaframine (mg)" : GoTo Data
                                    Case "Patulin (mg)" : GoTo Data
                                    Case "Citrinin (CFU)" : GoTo Data

                                    Case "Inputted P Avail (g)" : GoTo Data
                                    Case "uNDF (g)" : GoTo Data

                                    Case "C18:2 Intake (g)" : GoTo Data
                                    Case "C18:3 Intake (g)" : GoTo Data

                                    Case "RUFAL Intake (g)" : GoTo Data

                                    Case "Urea (kg)" : GoTo Data

                                    Case "RUP (%DM)" : GoTo Data
                                    Case "RUP (%CP)" : GoTo Data

                                    Case "Inputted RUP (%DM)" : GoTo Data
                                    Case "Inputted RUP (%CP)" : GoTo Data

                                    Case "Forage NDF (%DM)" : GoTo Data
                                    Case "Lignin (%DM)" : GoTo Data

                                    Case "uNDF (%DM)" : GoTo Data

                                    Case "Ca Added (%DM)" : GoTo Data
                                    Case "P Added (%DM)" : GoTo Data
                                    Case "K Added (%DM)" : GoTo Data
                                    Case "Mg Added (%DM)" : GoTo Data
                                    Case "S Added (%DM)" : GoTo Data
                                    Case "Na Added (%DM)" : GoTo Data
                                    Case "Cl Added (%DM)" : GoTo Data

                                    Case "Fe Added (ppm)" : GoTo Data
                                    Case "Zn Added (ppm)" : GoTo Data
                                    Case "Co Added (ppm)" : GoTo Data
                                    Case "I Added (ppm)" : GoTo Data
                                    Case "Mn Added (ppm)" : GoTo Data
                                    Case "Se Added (ppm)" : GoTo Data
                                    Case "Cu Added (ppm)" : GoTo Data

                                    Case "Vit-A Added (KIU/kg)" : GoTo Data
                                    Case "Vit-D Added (KIU/kg)" : GoTo Data
                                    Case "Vit-E Added (IU/kg)" : GoTo Data

                                    Case "MET:ME" : GoTo Data
                                    Case "LYS:ME" : GoTo Data
                                    Case "ARG:ME" : GoTo Data
                                    Case "THR:ME" : GoTo Data
                                    Case "LEU:ME" : GoTo Data
                                    Case "ILE:ME" : GoTo Data
                                    Case "VAL:ME" : GoTo Data
                                    Case "HIS:ME" : GoTo Data
                                    Case "PHE:ME" : GoTo Data
                                    Case "TRP:ME" : GoTo Data

                                    Case "CHO-C" : GoTo Data

                                    Case "uNDF (%BW)" : GoTo Data
                                    Case "CHO-C (%DM)" : GoTo Data

                                    Case "dNDF-12HR (%NDF)" : GoTo Data
                                    Case "dNDF-30HR (%NDF)" : GoTo Data
                                    Case "dNDF-72HR (%NDF)" : GoTo Data
                                    Case "dNDF-120HR (%NDF)" : GoTo Data
                                    Case "dNDF-240HR (%NDF)" : GoTo Data

                                    Case "uNDF-12HR (%BW)" : GoTo Data
                                    Case "uNDF-30HR (%BW)" : GoTo Data
                                    Case "uNDF-72HR (%BW)" : GoTo Data
                                    Case "uNDF-120HR (%BW)" : GoTo Data
                                    Case "uNDF-240HR (%BW)" : GoTo Data

                                    Case "Ash" : GoTo Data
                                    Case "TDN (%)" : GoTo Data
                                    Case "DTC_BCS" : GoTo Data

                                    Case "JALNENEX Rumen pH < 5.8 Hrs" : GoTo Data

                                    Case "Concentrate Intake (%BW)" : GoTo Data
                                    Case "Peptides (%Rqd)" : GoTo Data
                                    Case "NEl-3X (Mcal)" : GoTo Data
                                    Case "Inputted RDP (%CP)" : GoTo Data
                                    Case "Inputted RDP (%DM)" : GoTo Data
                                    Case "Inputted TDN (%DM)" : GoTo Data
                                    Case "RDP (%CP)" : GoTo Data
                                    Case "RDP (%DM)" : GoTo Data
                                    Case "Allowable Milk (%BW)" : GoTo Data
                                    Case "aNDFom" : GoTo Data

                                    Case "C12:0 Intake (g)" : GoTo Data
                                    Case "C14:0 Intake (g)" : GoTo Data
                                    Case "C16:0 Intake (g)" : GoTo Data
                                    Case "C16:1 Intake (g)" : GoTo Data
                                    Case "C18:0 Intake (g)" : GoTo Data
                                    Case "C18:1 Trans Intake (g)" : GoTo Data
                                    Case "C18:1 Cis Intake (g)" : GoTo Data
                                    Case "C18:4 Intake (g)" : GoTo Data

                                    Case "TFA (%DM)" : GoTo Data

                                    Case "Forage uNDF-30HR" : GoTo Data

                                    Case "Forage dNDF-30HR" : GoTo Data

                                    Case "Forage" : GoTo Data

                                    Case "Microbial MP (%MP)" : GoTo Data

                                    ' Both intake outputs take their range from the DMI block,
                                    ' which works in displayed weight units.
                                    Case "DMI" : GoTo DMI_Data
                                    Case "DMI_NRC" : GoTo DMI_Data '3.1.43 - 4/2/20

                                    ' Production outputs have ranges stored as percentages, which
                                    ' are turned into amounts in the ME_Prod_Data or MP_Prod_Data
                                    ' block.
                                    Case "ME Prod" : GoTo ME_Prod_Data
                                    Case "MP Prod" : GoTo MP_Prod_Data

                                    ' Concentration outputs have ranges converted to displayed
                                    ' energy per displayed weight in the ME_NEmLac block.
                                    Case "ME Conc." : GoTo ME_NEmLac
                                    Case "NEl Conc." : GoTo ME_NEmLac
                                    Case "NEg Conc." : GoTo ME_NEmLac
                                    Case "NEm Conc." : GoTo ME_NEmLac
                                    Case "NEl_3X Conc" : GoTo ME_NEmLac

                                    ' Any output name not listed above is judged against a fixed 0
                                    ' to 100 range in place of its stored range.
                                    Case Else

                                        Min = 0
                                        Max = 100

                                End Select

                                ' Reached only from Case Else, because every listed case has
                                ' already jumped away.
                                GoTo DataEnd

DMI_Data:
DMI_Data_Excel:

                                ' A stored minimum beyond one million in magnitude is treated as
                                ' having no real range. The range then becomes 1% either side of
                                ' the dry matter actually fed. For example, 20 fed gives 19.8 to
                                ' 20.2 before DisplayWeight.
                                If Math.Abs(W.SafeMinVal) > 1000000.0# Then

                                    'DON'T Show Min_Max Options - Use range of 0.99 Fed to 1.01 Fed

                                    Min = 0.99 * C.TotalDMFed
                                    Max = 1.01 * C.TotalDMFed
                                    ' Converted to display units so the range matches the
                                    ' displayed value G.
                                    Min = DisplayWeight(Min)
                                    Max = DisplayWeight(Max)

                                Else

                                    ' Converts a stored range to the same display units as the
                                    ' value.
                                    Min = DisplayWeight(W.MinVal)
                                    Max = DisplayWeight(W.MaxVal)

                                End If

                                GoTo DataEnd

ME_Prod_Data:
ME_Prod_Data_Excel:

                                ' Lactating groups scale the percentage range by milk production,
                                ' and all other groups scale it by ADG. For example, MinVal 95
                                ' with a displayed milk production of 40 gives Min 38.
                                If C.AnimalType.Contains("Lactating") Then
                                    Min = W.MinVal / 100 * DisplayWeight(C.MilkProduction)
                                    Max = W.MaxVal / 100 * DisplayWeight(C.MilkProduction)
                                Else
                                    ' For non-lactating groups, ADG takes the place of milk
                                    ' production, so the range tracks gain rather than milk.
                                    Min = W.MinVal / 100 * DisplayWeight(C.ADG) '8485+ 
                                    Max = W.MaxVal / 100 * DisplayWeight(C.ADG) ' 8486+ 
                                End If

                                GoTo DataEnd

MP_Prod_Data:

                                ' Uses the same percentage scaling as ME Prod, against milk
                                ' production for lactating groups and ADG for all others.
                                If C.AnimalType.Contains("Lactating") Then
                                    Min = W.MinVal / 100 * DisplayWeight(C.MilkProduction)
                                    Max = W.MaxVal / 100 * DisplayWeight(C.MilkProduction)
                                Else
                                    Min = W.MinVal / 100 * DisplayWeight(C.ADG) '8485+ 
                                    Max = W.MaxVal / 100 * DisplayWeight(C.ADG) '8486+ 
                                End If

                                GoTo DataEnd

ME_NEmLac:
                                ' The stored per-weight range is converted to the displayed weight
                                ' basis first and then to the displayed energy unit.
                                Min = DisplayEnergy(DisplayPerWeight(W.MinVal))
                                Max = DisplayEnergy(DisplayPerWeight(W.MaxVal))

                                GoTo DataEnd

Data:
DataEnd:

                                ' Clears only the alias. OC still refers to the group for the rest
                                ' of this output.
                                C = Nothing


                                ' Row labels come from column 0 only, so each output row is named
                                ' from the working group.
                                If i = 0 Then

                                    fpOutputs.ActiveSheet.Rows(j + 8).Label = S

                                End If
                                fpOutputs.ActiveSheet.Cells(j + 8, i).CellType = numCT
                                ' -999 marks a value that could not be computed, and it is shown
                                ' as 0.
                                If G <> -999 Then
                                    fpOutputs.ActiveSheet.Cells(j + 8, i).Value = G
                                Else
                                    fpOutputs.ActiveSheet.Cells(j + 8, i).Value = 0
                                End If

                                ' Below Min is shown dark goldenrod, above Max red, and inside the
                                ' range green. For example, with a range of 16 to 18, a value of
                                ' 15.2 is goldenrod, 18.5 is red and 17 is green. The test uses G,
                                ' not the value written to the cell.
                                If G < Min Then
                                    fpOutputs.ActiveSheet.Cells(j + 8, i).ForeColor = Color.DarkGoldenrod
                                ElseIf G > Max Then
                                    fpOutputs.ActiveSheet.Cells(j + 8, i).ForeColor = Color.Red
                                Else
                                    fpOutputs.ActiveSheet.Cells(j + 8, i).ForeColor = Color.Green
                                End If

                            Next j

                        Next i

                    End If


                    '-------------------------------------------

                    .Rows(.Rows.Count - 1).Tag = "Last Row"

                End If

            Else

                ' With no usable working group, the sheet is cut down to a single locked row. It
                ' still gets the "Last Row" tag, so that tag is always on the final row.
                .Rows.Clear()
                .Rows.Count = 1
                .Rows(0).Locked = True
                .Rows(0).Tag = "Last Row"

            End If

            ' Add Column 0:

            .RowHeader.DefaultStyle.Renderer = erhr

            ' The header column is sized after all labels are set, so its preferred width fits the
            ' longest output label.
            .RowHeader.Columns(0).Width = .RowHeader.Columns(0).GetPreferredWidth
            .RowHeader.Columns(0).HorizontalAlignment = CellHorizontalAlignment.Left

            .Columns(0).Visible = True


        End With

        ' The simulated columns can be wider than the form, so a horizontal scroll bar appears
        ' when needed.
        fpOutputs.HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded

        ' Runs over every row, including the settings rows and the placeholder row, after the row
        ' count is final.
        For k As Integer = 0 To fpOutputs.ActiveSheet.RowCount - 1

            fpOutputs.ActiveSheet.Rows(k).HorizontalAlignment = CellHorizontalAlignment.Center

            ' k And 1 is a bitwise test that is nonzero for odd indexes. Row 0 therefore gets
            ' EvenRowColor, row 1 gets OddRowColor, and so on.
            If k And 1 Then
                fpOutputs.ActiveSheet.Rows(k).BackColor = My.Settings.OddRowColor
            Else
                fpOutputs.ActiveSheet.Rows(k).BackColor = My.Settings.EvenRowColor
            End If

        Next

        fpOutputs.Visible = True
        ' Lowered only after all cells, styles and colors are in place.
        SettingUp_RationOutputs = False

        ' Resizing runs last so it works from the final row and column counts.
        resizeFpOutputs()

    End Sub

End Class
