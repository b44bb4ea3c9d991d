' Fills one row of the ration outputs grid (fpOutputs) from a ration output record of the working
' cattle group, and compares the group's current value and the snapshot group's value against that
' record's limits. The method reads the record at the given index and converts some limits to
' display units, with special handling for dry matter intake, production allowances and energy
' concentrations. It then grades each value as inside the inner limits, inside the critical
' limits, or outside both, and writes the label, header colours, cell types, values, locks,
' checkboxes and colour buttons into spreadsheet row Row + 7. Form-level state
' (SettingUp_RationOutputs, ShowAllOutputs, LastVisibleRowEven) controls which cell types are
' assigned and how rows are striped, so each call depends on the calls made before it.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Cattle_Class_Library
Imports System.Math

Partial Public Class frmRobot_Feeding
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row is used both as the index into workingC.RecipeOutputs and, offset by 7, as the
    ''' spreadsheet row, so record 0 lands on grid row 7 and record order must match grid order. The
    ''' result is built in two phases: first the limits and values are resolved and graded, then
    ''' every column of the row is written.
    ''' </summary>
    Public Sub SetUp_Ration_Output_Row(ByVal Row As Integer)

        'This Subroutine will take the Ration Output information from the RecipeOutputs Table
        'of the workingC (working Cattle group) and put the information in the
        'Ration Outputs spreadsheet

        Dim InYellow, SnapInYellow As Boolean
        ' Every later read of limits, colours, visibility and the warning flag comes from this one
        ' record, so a Row outside the RecipeOutputs range fails here before anything is drawn.
        Dim RO As JALNENEX.Cattle_Class_Library.RationOutput = workingC.RecipeOutputs(Row)

        'get the ration output name first and convert it to the spreadsheet name
        Dim RationOutputName As String = RO.Output
        Dim SpreadsheetRowLabel As String
        ' All four limits hold raw record values at first; some Select cases below overwrite them
        ' with display-unit values, and the others leave them as stored.
        Dim LowCriticalValue, LowValue, HighValue, HighCriticalValue, ValueFromSnapshot, ValueFromGroup As Single
        ' UserDefinedRO only decides whether the optimization checkbox in column 7 can be edited;
        ' it starts False and the first Select turns it on for the listed names.
        Dim UserDefinedRO As Boolean = False 'check to see if it was user defined
        Dim InOpt As Boolean = RO.InOpt
        Dim Visible As Boolean = RO.Visible
        ' The colour is kept twice: as a Color for the row header, and as the raw Integer for the
        ' edit call and the button cells further down.
        Dim MinColor As Color = Color.FromArgb(RO.MinColor)
        Dim MaxColor As Color = Color.FromArgb(RO.MaxColor)
        Dim iMinColor As Integer = RO.MinColor
        Dim iMaxColor As Integer = RO.MaxColor
        Dim RO_Warning As Boolean = RO.Warning
        Dim InGreen As Boolean
        ' UserDefinedIntake is fixed at False here, so the lock overrides that test it on the
        ' limit columns take no effect.
        Dim UserDefinedIntake As Boolean = False
        ' UserDefinedOutput starts True and is cleared only for the standard names in the second
        ' Select; it decides whether an optimized row header is drawn DarkCyan.
        Dim UserDefinedOutput As Boolean = True

        'get row label and values and visibility
        SpreadsheetRowLabel = Get_Ration_Output_Label(workingC, RationOutputName)
        LowCriticalValue = RO.SafeMinVal
        LowValue = RO.MinVal
        HighValue = RO.MaxVal
        HighCriticalValue = RO.SafeMaxVal
        ' Both values come from the same lookup, one on the working group and one on the snapshot
        ' group, so the snapshot is graded against the working group's limits, not its own.
        ValueFromGroup = Get_Ration_Output_Value(RationOutputName, workingC)
        ValueFromSnapshot = Get_Ration_Output_Value(RationOutputName, snapshotC)

        ' Inside this block, members starting with a dot (TotalDMFed, AnimalType, MilkProduction,
        ' ADG and the allowance members) belong to the working group, never the snapshot.
        With workingC

            'convert to the target display units
            Select Case RationOutputName

                ' Names in this list keep the values and limits read above without unit
                ' conversion; the only effect of this case is to unlock the optimization toggle.
                ' Names that match no case also keep their raw limits, but their toggle stays
                ' locked.
                Case "Cost", "IOFC", "IOpurFC", "PurchasedCost", "DM (%)", "ForageNDF (%BW)", "Forage (%DM)", "ME", "MP", "MP Supply (g)",
                     "Rumen NH3", "NFC", "peNDF", "NDF (%DM)", "ADF (%DM)", "Lactic", "Sugar", "Starch", "Sol. Fiber",
                     "Ferm. CHO", "Ferm. CHO (%DM)", "Ferm. Fiber (%DM)", "Ferm. Starch (%DM)", "Ferm. Sugar (%DM)", "Ferm. Sol. Fiber (%DM)",
                     "EE", "LCFA", "Total UNSAT",
                     "MET (%Rqd)", "LYS (%Rqd)", "ARG (%Rqd)", "THR (%Rqd)", "LEU (%Rqd)", "ILE (%Rqd)", "VAL (%Rqd)", "HIS (%Rqd)", "PHE (%Rqd)", "TRP (%Rqd)",
                     "MET (%MP)", "LYS (%MP)", "ARG (%MP)", "THR (%MP)", "LEU (%MP)", "ILE (%MP)", "VAL (%MP)", "HIS (%MP)", "PHE (%MP)", "TRP (%MP)",
                     "MET (g)", "LYS (g)", "ARG (g)", "THR (g)", "LEU (g)", "ILE (g)", "VAL (g)", "HIS (g)", "PHE (g)", "TRP (g)", "LYS:MET",
                     "Predicted Milk True Protein (g)", "Actual Milk True Protein (g)", "Predicted Milk True Protein (%)",
                     "Predicted Milk Fat (g)", "Predicted Milk Fat (%)", "Predicted Milk Production",
                     "JALNENEX Casein Yield", "JALNENEX VS Cheddar Yield", "SP", "CP (%)", "NEl_3X",
                     "Monensin (mg/day)", "Monensin (ppm)", "DCAD1 (meq/kg)", "Ca (%Rqd)", "P (%Rqd)", "K (%Rqd)", "Mg (%Rqd)", "S (%Rqd)", "Na (%Rqd)", "Cl (%Rqd)",
                     "Fe (%Rqd)", "Zn (%Rqd)", "Co (%Rqd)", "I (%Rqd)", "Mn (%Rqd)", "Se (%Rqd)", "Cu (%Rqd)", "Vit-A (%Rqd)", "Vit-D (%Rqd)", "Vit-E (%Rqd)",
                     "Ca (%DM)", "P (%DM)", "K (%DM)", "Mg (%DM)", "S (%DM)", "Na (%DM)", "Cl (%DM)",
                     "Fe (ppm)", "Zn (ppm)", "Co (ppm)", "I (ppm)", "Mn (ppm)", "Se (ppm)", "Cu (ppm)", "Vit-A", "Vit-D", "Vit-E",
                     "Ca (g)", "P (g)", "K (g)", "Mg (g)", "S (g)", "Na (g)", "Cl (g)",
                     "Fe (mg)", "Zn (mg)", "Co (mg)", "I (mg)", "Mn (mg)", "Se (mg)", "Cu (mg)", "Vit-A (KIU)", "Vit-D (KIU)", "Vit-E (IU)",
                     "Biotin (ppm)", "Niacin (%DM)", "Chromium (ppm)", "Choline (ppm)", "Bovatec (mg/day)", "Bovatec (ppm)",
                     "Chlortetracycline (mg/day)", "Chlortetracycline (ppm)", "Salt (%DM)", "DCAD2 (meq/kg)",
                     "Org_Zn (%Zn)", "Org_Se (%Se)", "Org_Co (%Co)", "Org_Mn (%Mn)", "Org_Cu (%Cu)", "Org_Chromium (%Chromium)",
                     "Milk Fever Risk (%)", "Total Manure N (g)", "Total Manure P (g)",
                     "Ca Added (g)", "P Added (g)", "K Added (g)", "Mg Added (g)", "S Added (g)", "Na Added (g)", "Cl Added (g)",
                     "Fe Added (mg)", "Zn Added (mg)", "Co Added (mg)", "I Added (mg)", "Mn Added (mg)", "Se Added (mg)", "Cu Added (mg)",
                     "Vit-A Added (KIU)", "Vit-D Added (KIU)", "Vit-E Added (IU)",
                     "RUP (g)", "Inputted RUP (g)", "RDP (g)", "Inputted RDP (g)", "Urea (g)", "Vegetable Fat (g)", "Animal Protein (g)",
                     "Inputted NEg (Mcal)", "Inputted NEm (Mcal)", "Inputted TDN (g)", "Organic Fe (mg)", "Carotene (mg)", "Beta Carotene (mg)", "Thiamine (mg)",
                     "Amprolium (mg)", "Bambermycin (mg)", "Fenbendazole (mg)", "MGA (mg)", "Neomycin Base (mg)", "Rabon (mg)", "Rumatel (mg)", "Tylosin (mg)",
                     "Tilmicosin (mg)", "EDDI (mg)", "Altosid (mg)", "Clarifly (mg)", "Zilpaterol (mg)",
                     "Natural Vit E (IU)", "Gosypol (mg)", "DHA (g)", "EPA (g)", "Molybdenum (mg)", "Aflatoxin B1 (mg)", "Aflatoxin B2 (mg)", "Aflatoxin G1 (mg)", "Aflatoxin G2 (mg)",
                     "Vomitoxin (mg)", "DON 3-Acetyl (mg)", "DON 15-Acetyl (mg)", "Zearalenone (mg)", "Ochratoxin (mg)", "T2 (mg)",
                     "Fumonisin B1 (mg)", "Fumonisin B2 (mg)", "Fumonisin B3 (mg)", "Mold (CFU)", "Ergot (mg)", "Slaframine (mg)", "Patulin (mg)", "Citrinin (CFU)",
                     "Inputted P Avail (g)", "uNDF (g)", "C18:2 Intake (g)", "C18:3 Intake (g)", "RUFAL Intake (g)", "Urea (kg)",
                     "RUP (%DM)", "RUP (%CP)", "Inputted RUP (%DM)", "Inputted RUP (%CP)", "Forage NDF (%DM)", "Lignin (%DM)", "uNDF (%DM)",
                     "Ca Added (%DM)", "P Added (%DM)", "K Added (%DM)", "Mg Added (%DM)", "S Added (%DM)", "Na Added (%DM)", "Cl Added (%DM)",
                     "Fe Added (ppm)", "Zn Added (ppm)", "Co Added (ppm)", "I Added (ppm)", "Mn Added (ppm)", "Se Added (ppm)", "Cu Added (ppm)",
                     "Vit-A Added (KIU/kg)", "Vit-D Added (KIU/kg)", "Vit-E Added (IU/kg)",
                     "MET:ME", "LYS:ME", "ARG:ME", "THR:ME", "LEU:ME", "ILE:ME", "VAL:ME", "HIS:ME", "PHE:ME", "TRP:ME",
                     "CHO-C", "uNDF (%BW)", "CHO-C (%DM)",
                     "dNDF-12HR (%NDF)", "dNDF-30HR (%NDF)", "dNDF-72HR (%NDF)", "dNDF-120HR (%NDF)", "dNDF-240HR (%NDF)",
                     "uNDF-12HR (%BW)", "uNDF-30HR (%BW)", "uNDF-72HR (%BW)", "uNDF-120HR (%BW)", "uNDF-240HR (%BW)",
                     "Ash", "TDN (%)", "DTC_BCS", "JALNENEX Rumen pH < 5.8 Hrs", "Concentrate Intake (%BW)", "Peptides (%Rqd)", "NEl-3X (Mcal)",
                     "Inputted RDP (%CP)", "Inputted RDP (%DM)", "Inputted TDN (%DM)", "RDP (%CP)", "RDP (%DM)", "Allowable Milk (%BW)", "aNDFom",
                     "C12:0 Intake (g)", "C14:0 Intake (g)", "C16:0 Intake (g)", "C16:1 Intake (g)", "C18:0 Intake (g)", "C18:1 Trans Intake (g)", "C18:1 Cis Intake (g)", "C18:4 Intake (g)",
                     "TFA (%DM)", "Forage uNDF-30HR", "Forage dNDF-30HR", "Forage", "Microbial MP (%MP)"
                    UserDefinedRO = True

                Case "DMI"
                    ' A SafeMinVal whose magnitude is above one million makes the code rebuild all
                    ' four limits around the dry matter fed. Example: TotalDMFed = 20 gives 19.6,
                    ' 19.8, 20.2 and 20.4.
                    If Abs(RO.SafeMinVal) > 1000000 Then
                        LowCriticalValue = 0.98 * .TotalDMFed
                        LowValue = 0.99 * .TotalDMFed
                        HighValue = 1.01 * .TotalDMFed
                        HighCriticalValue = 1.02 * .TotalDMFed
                        Dim DMI_Visible As Boolean = RO.Visible
                        Dim DMI_InOpt As Boolean = RO.InOpt
                        ' The rebuilt limits are passed to the edit action for the DMI record
                        ' before they are converted, so the action receives the values in stored
                        ' weight units. Only afterwards are the local copies changed with
                        ' DisplayWeight for the grid.
                        Action__Edit_Ration_Output(LocationName, CattleName, workingC.RecipeOutputs("DMI"), "DMI", LowCriticalValue, LowValue, HighValue, HighCriticalValue, DMI_InOpt, DMI_Visible, iMinColor, iMaxColor, RO_Warning, Action_Caller.Recipe_Screen, True)
                        LowCriticalValue = DisplayWeight(LowCriticalValue)
                        LowValue = DisplayWeight(LowValue)
                        HighValue = DisplayWeight(HighValue)
                        HighCriticalValue = DisplayWeight(HighCriticalValue)
                    Else
                        ' When the stored limits are usable, they are only converted to display
                        ' weight units, and nothing is passed to the edit action.
                        LowCriticalValue = DisplayWeight(RO.SafeMinVal)
                        LowValue = DisplayWeight(RO.MinVal)
                        HighValue = DisplayWeight(RO.MaxVal)
                        HighCriticalValue = DisplayWeight(RO.SafeMaxVal)
                    End If
                    ' DMI is always shown as included in optimization, and UserDefinedRO = False
                    ' locks the checkbox, so the user cannot turn it off from this grid.
                    InOpt = True
                    UserDefinedRO = False

                ' Same rebuild as DMI, except that False is passed to the edit action in place of
                ' the record's InOpt, and no InOpt variable is read.
                Case "DMI_NRC"
                    If Abs(RO.SafeMinVal) > 1000000 Then
                        LowCriticalValue = 0.98 * .TotalDMFed
                        LowValue = 0.99 * .TotalDMFed
                        HighValue = 1.01 * .TotalDMFed
                        HighCriticalValue = 1.02 * .TotalDMFed
                        Dim DMI_NRC_Visible As Boolean = RO.Visible
                        Action__Edit_Ration_Output(LocationName, CattleName, workingC.RecipeOutputs("DMI_NRC"), "DMI_NRC", LowCriticalValue, LowValue, HighValue, HighCriticalValue, False, DMI_NRC_Visible, iMinColor, iMaxColor, RO_Warning, Action_Caller.Recipe_Screen, True)
                        LowCriticalValue = DisplayWeight(LowCriticalValue)
                        LowValue = DisplayWeight(LowValue)
                        HighValue = DisplayWeight(HighValue)
                        HighCriticalValue = DisplayWeight(HighCriticalValue)
                    Else
                        LowCriticalValue = DisplayWeight(RO.SafeMinVal)
                        LowValue = DisplayWeight(RO.MinVal)
                        HighValue = DisplayWeight(RO.MaxVal)
                        HighCriticalValue = DisplayWeight(RO.SafeMaxVal)
                    End If
                    ' DMI_NRC is always shown as not optimized, and its checkbox is locked.
                    InOpt = False
                    UserDefinedRO = False

                ' The current value is replaced by an allowance: milk for animal types containing
                ' "Lactating", gain for all other types. The record's limits are read as
                ' percentages of milk production or ADG. Example: SafeMinVal = 90 and a displayed
                ' MilkProduction of 40 give a low critical limit of 0.9 × 40 = 36.
                Case "ME Prod"
                    If .AnimalType.Contains("Lactating") Then
                        ValueFromGroup = DisplayWeight(.ME_AllowableMilk)
                        LowCriticalValue = (RO.SafeMinVal / 100) * DisplayWeight(.MilkProduction)
                        LowValue = (RO.MinVal / 100) * DisplayWeight(.MilkProduction)
                        HighValue = (RO.MaxVal / 100) * DisplayWeight(.MilkProduction)
                        HighCriticalValue = (RO.SafeMaxVal / 100) * DisplayWeight(.MilkProduction)
                    Else
                        ValueFromGroup = DisplayWeight(.ME_AllowableGain)
                        LowCriticalValue = (RO.SafeMinVal / 100) * DisplayWeight(.ADG)
                        LowValue = (RO.MinVal / 100) * DisplayWeight(.ADG)
                        HighValue = (RO.MaxVal / 100) * DisplayWeight(.ADG)
                        HighCriticalValue = (RO.SafeMaxVal / 100) * DisplayWeight(.ADG)
                    End If
                    UserDefinedRO = True

                ' Built the same way as ME Prod, but with the MP allowances. The limits still
                ' scale with MilkProduction or ADG, so a zero production makes all four limits
                ' zero.
                Case "MP Prod"
                    If .AnimalType.Contains("Lactating") Then
                        ValueFromGroup = DisplayWeight(.MP_AllowableMilk)
                        LowCriticalValue = (RO.SafeMinVal / 100) * DisplayWeight(.MilkProduction)
                        LowValue = (RO.MinVal / 100) * DisplayWeight(.MilkProduction)
                        HighValue = (RO.MaxVal / 100) * DisplayWeight(.MilkProduction)
                        HighCriticalValue = (RO.SafeMaxVal / 100) * DisplayWeight(.MilkProduction)
                    Else
                        ValueFromGroup = DisplayWeight(.MP_AllowableGain)
                        LowCriticalValue = (RO.SafeMinVal / 100) * DisplayWeight(.ADG)
                        LowValue = (RO.MinVal / 100) * DisplayWeight(.ADG)
                        HighValue = (RO.MaxVal / 100) * DisplayWeight(.ADG)
                        HighCriticalValue = (RO.SafeMaxVal / 100) * DisplayWeight(.ADG)
                    End If
                    UserDefinedRO = True

                ' Each energy concentration limit is first run through DisplayPerWeight and then
                ' through DisplayEnergy; the current value comes from the ration output lookup,
                ' not from these conversions.
                Case "ME Conc.", "NEl Conc.", "NEg Conc.", "NEm Conc.", "NEl_3X Conc"
                    'convert unit
                    ValueFromGroup = Get_Ration_Output_Value(RationOutputName, workingC)
                    LowCriticalValue = DisplayEnergy(DisplayPerWeight(RO.SafeMinVal))
                    LowValue = DisplayEnergy(DisplayPerWeight(RO.MinVal))
                    HighValue = DisplayEnergy(DisplayPerWeight(RO.MaxVal))
                    HighCriticalValue = DisplayEnergy(DisplayPerWeight(RO.SafeMaxVal))
                    UserDefinedRO = True

            End Select

            'standard outputs are not shown as user defined
            Select Case RationOutputName
                ' This list is separate from the first one and does not match it: for example, DMI
                ' is here but not there, and "Drinking Water Intake" appears only here. Changing
                ' one list does not change the other.
                Case "DM (%)", "DMI", "DMI_NRC", "NFC", "peNDF", "Lactic", "Sugar", "CP (%)", "SP", "SP (%CP)", "Starch", "Sol. Fiber", "EE",
                     "NDF (%DM)", "ADF (%DM)", "Forage (%DM)",
                     "Ca (%DM)", "P (%DM)", "K (%DM)", "Mg (%DM)", "S (%DM)", "Na (%DM)", "Cl (%DM)",
                     "Ca (g)", "P (g)", "K (g)", "Mg (g)", "S (g)", "Na (g)", "Cl (g)",
                     "Fe (mg)", "Zn (mg)", "Co (mg)", "I (mg)", "Mn (mg)", "Se (mg)", "Cu (mg)",
                     "ForageNDF (%BW)", "ForageNDF (%NDF)",
                     "Org_Zn (%Zn)", "Org_Se (%Se)", "Org_Co (%Co)", "Org_Mn (%Mn)", "Org_Cu (%Cu)", "Org_Chromium (%Chromium)",
                     "DCAD1 (meq/kg)", "DCAD2 (meq/kg)",
                     "Fe (ppm)", "Zn (ppm)", "Co (ppm)", "I (ppm)", "Mn (ppm)", "Se (ppm)", "Cu (ppm)", "Vit-A", "Vit-D", "Vit-E",
                     "Monensin (mg/day)", "Monensin (ppm)", "ME", "MP", "Rumen NH3", "NEl_3X",
                     "MET (%Rqd)", "LYS (%Rqd)", "ARG (%Rqd)", "THR (%Rqd)", "LEU (%Rqd)", "ILE (%Rqd)", "VAL (%Rqd)", "HIS (%Rqd)", "PHE (%Rqd)", "TRP (%Rqd)",
                     "MET (%MP)", "LYS (%MP)", "ARG (%MP)", "THR (%MP)", "LEU (%MP)", "ILE (%MP)", "VAL (%MP)", "HIS (%MP)", "PHE (%MP)", "TRP (%MP)",
                     "Ca (%Rqd)", "P (%Rqd)", "K (%Rqd)", "Mg (%Rqd)", "S (%Rqd)", "Na (%Rqd)", "Cl (%Rqd)",
                     "Fe (%Rqd)", "Zn (%Rqd)", "Co (%Rqd)", "I (%Rqd)", "Mn (%Rqd)", "Se (%Rqd)", "Cu (%Rqd)", "Vit-A (%Rqd)", "Vit-D (%Rqd)", "Vit-E (%Rqd)",
                     "Vit-A (KIU)", "Vit-D (KIU)", "Vit-E (IU)",
                     "MET (g)", "LYS (g)", "ARG (g)", "THR (g)", "LEU (g)", "ILE (g)", "VAL (g)", "HIS (g)", "PHE (g)", "TRP (g)", "LYS:MET",
                     "Ferm. CHO (%DM)", "Ferm. Fiber (%DM)", "Ferm. Starch (%DM)", "Ferm. Sugar (%DM)", "Ferm. Sol. Fiber (%DM)",
                     "Predicted Milk True Protein (g)", "Predicted Milk True Protein (%)", "Predicted Milk Fat (g)", "Predicted Milk Fat (%)", "Predicted Milk Production",
                     "JALNENEX Casein Yield", "JALNENEX VS Cheddar Yield", "Milk Fever Risk (%)", "Drinking Water Intake", "Total Water Intake",
                     "Ca Added (g)", "P Added (g)", "K Added (g)", "Mg Added (g)", "S Added (g)", "Na Added (g)", "Cl Added (g)",
                     "Fe Added (mg)", "Zn Added (mg)", "Co Added (mg)", "I Added (mg)", "Mn Added (mg)", "Se Added (mg)", "Cu Added (mg)",
                     "Vit-A Added (KIU)", "Vit-D Added (KIU)", "Vit-E Added (IU)",
                     "RUP (g)", "RDP (g)", "Inputted RUP (g)", "Inputted RDP (g)", "Urea (g)", "Vegetable Fat (g)", "Animal Protein (g)",
                     "Inputted NEg (Mcal)", "Inputted NEm (Mcal)", "Inputted TDN (g)", "Organic Fe (mg)", "Carotene (mg)", "Beta Carotene (mg)", "Thiamine (mg)",
                     "Amprolium (mg)", "Bambermycin (mg)", "Fenbendazole (mg)", "MGA (mg)", "Neomycin Base (mg)", "Rabon (mg)", "Rumatel (mg)", "Tylosin (mg)",
                     "Tilmicosin (mg)", "EDDI (mg)", "Altosid (mg)", "Clarifly (mg)", "Zilpaterol (mg)",
                     "Natural Vit E (IU)", "Gosypol (mg)", "DHA (g)", "EPA (g)", "Molybdenum (mg)", "Aflatoxin B1 (mg)", "Aflatoxin B2 (mg)", "Aflatoxin G1 (mg)", "Aflatoxin G2 (mg)",
                     "Vomitoxin (mg)", "DON 3-Acetyl (mg)", "DON 15-Acetyl (mg)", "Zearalenone (mg)", "Ochratoxin (mg)", "T2 (mg)",
                     "Fumonisin B1 (mg)", "Fumonisin B2 (mg)", "Fumonisin B3 (mg)", "Mold (CFU)", "Ergot (mg)", "Slaframine (mg)", "Patulin (mg)", "Citrinin (CFU)",
                     "Inputted P Avail (g)", "uNDF (g)", "C18:2 Intake (g)", "C18:3 Intake (g)", "RUFAL Intake (g)", "Urea (kg)",
                     "RUP (%DM)", "RDP (%DM)", "Forage NDF (%DM)", "Lignin (%DM)", "uNDF (%DM)",
                     "Ca Added (%DM)", "P Added (%DM)", "K Added (%DM)", "Mg Added (%DM)", "S Added (%DM)", "Na Added (%DM)", "Cl Added (%DM)",
                     "Fe Added (ppm)", "Zn Added (ppm)", "Co Added (ppm)", "I Added (ppm)", "Mn Added (ppm)", "Se Added (ppm)", "Cu Added (ppm)",
                     "Vit-A Added (KIU/kg)", "Vit-D Added (KIU/kg)", "Vit-E Added (IU/kg)", "Salt (%DM)",
                     "MET:ME", "LYS:ME", "ARG:ME", "THR:ME", "LEU:ME", "ILE:ME", "VAL:ME", "HIS:ME", "PHE:ME", "TRP:ME",
                     "CHO-C", "Allowable Milk (%BW)", "aNDFom", "C16:0 Intake (g)", "Forage uNDF-30HR", "Forage dNDF-30HR", "Forage", "Microbial MP (%MP)"
                    UserDefinedOutput = False
            End Select

        End With

        ' A value is first checked against the inner limits; the critical limits are checked only
        ' when that fails. InYellow and SnapInYellow therefore stay at their default False
        ' whenever the matching value is inside the inner limits.
        InGreen = ValueInGreen(ValueFromGroup, LowValue, HighValue)
        Dim SnapInGreen As Boolean = ValueInGreen(ValueFromSnapshot, LowValue, HighValue)

        If InGreen = False Then
            InYellow = ValueInYellow(ValueFromGroup, LowCriticalValue, HighCriticalValue)
        End If

        If SnapInGreen = False Then
            SnapInYellow = ValueInYellow(ValueFromSnapshot, LowCriticalValue, HighCriticalValue)
        End If

        ' One checkbox cell type is shared by the optimization, visibility and warning columns,
        ' and VT is used wherever a dash is shown in place of a number.
        Dim ck As New CheckBoxCellType
        ck.ThreeState = False

        Dim VT As New CellType.TextCellType

        ' CustomColor and backgound remember the header colour chosen from the limits, so it can
        ' be applied again after the row striping further down.
        Dim CustomColor As Boolean = False
        Dim backgound As Drawing.Color

        'put the row information into the spreadsheet
        With fpOutputs.Sheets(0)

            ' All writes below use the grid row Row + 7, so changing that offset means changing
            ' every use of it.
            .Rows(Row + 7).Label = SpreadsheetRowLabel

            ' DarkCyan appears only when both conditions hold. Example: "DMI" is in the standard
            ' list, so even though it is optimized its header stays black.
            If UserDefinedOutput And InOpt Then
                .RowHeader.Rows(Row + 7).ForeColor = Drawing.Color.DarkCyan
            Else
                .RowHeader.Rows(Row + 7).ForeColor = Drawing.Color.Black
            End If

            If InOpt Then
                ' A new bold font is built from the name and size of the program font, so
                ' optimized rows differ from the rest only by weight.
                .RowHeader.Rows(Row + 7).Font = New Font(My.Settings.ProgramFont.Name, My.Settings.ProgramFont.Size, FontStyle.Bold)
            Else
                .RowHeader.Rows(Row + 7).Font = My.Settings.ProgramFont
            End If

            ' Header colouring uses only the inner limits, not the critical ones. Example:
            ' LowValue = 3 and a current value of 2.5 give MinColor; a value between the limits
            ' gives the default header colour.
            If ValueFromGroup < LowValue Then
                .RowHeader.Rows(Row + 7).BackColor = MinColor
                CustomColor = True
                backgound = MinColor
            ElseIf ValueFromGroup > HighValue Then
                .RowHeader.Rows(Row + 7).BackColor = MaxColor
                CustomColor = True
                backgound = MaxColor
            Else
                .RowHeader.Rows(Row + 7).BackColor = RO_RowHeader_Default_Color
                CustomColor = False
                backgound = RO_RowHeader_Default_Color
            End If

            ' Column 0 shows an info button that can be clicked only for outputs with
            ' contributions; every other output gets a locked blank button.
            If Output_Has_Contributions(RationOutputName) Then
                .Cells(Row + 7, 0).CellType = infoBtn
                .Cells(Row + 7, 0).Locked = False
            Else
                .Cells(Row + 7, 0).CellType = blankBtn
                .Cells(Row + 7, 0).Locked = True
            End If

            'Low Critical Value
            If SettingUp_RationOutputs Then

                ' Cell types and edit locks for the limit columns are set only while
                ' SettingUp_RationOutputs is True. Later calls write only the values and rely on
                ' the cell types set during that pass.
                If Not LowCriticalValue = -999 Then
                    .Cells(Row + 7, 1).CellType = Decimal2Cell
                    .Cells(Row + 7, 1).Locked = False
                Else
                    .Cells(Row + 7, 1).CellType = VT
                    .Cells(Row + 7, 1).Locked = True
                End If
            End If

            ' A limit equal to -999 is shown as a dash in place of a number; this test matches
            ' only that exact value.
            If Not LowCriticalValue = -999 Then
                .Cells(Row + 7, 1).Value = LowCriticalValue
            Else
                .Cells(Row + 7, 1).Text = "-"
            End If

            If UserDefinedIntake Then
                .Cells(Row + 7, 1).Locked = True
            End If

            'Low Value
            If SettingUp_RationOutputs Then
                ' Same setup rule as the low critical column: a -999 limit gets a locked text
                ' cell, any other value gets an editable decimal cell.
                If Not LowValue = -999 Then
                    .Cells(Row + 7, 2).CellType = Decimal2Cell
                    .Cells(Row + 7, 2).Locked = False
                Else
                    .Cells(Row + 7, 2).CellType = VT
                    .Cells(Row + 7, 2).Locked = True
                End If
            End If

            ' The value or dash is written on every call, whatever the setup flag.
            If Not LowValue = -999 Then
                .Cells(Row + 7, 2).Value = LowValue
            Else
                .Cells(Row + 7, 2).Text = "-"
            End If

            If UserDefinedIntake Then
                .Cells(Row + 7, 2).Locked = True
            End If

            'Snapshot Value
            If SettingUp_RationOutputs Then

                ' During setup the snapshot column is locked, so it is never edited from the grid.
                .Cells(Row + 7, 3).CellType = Decimal2Cell
                .Cells(Row + 7, 3).Locked = True
            End If

            ' The snapshot column shows a dash when the snapshot group's value is unset, and
            ' reassigns its cell type on every call so a switch between number and dash displays
            ' correctly.
            If Not ValueFromSnapshot = -999 Then
                .Cells(Row + 7, 3).CellType = Decimal2Cell
                .Cells(Row + 7, 3).Value = ValueFromSnapshot
            Else
                .Cells(Row + 7, 3).CellType = VT
                .Cells(Row + 7, 3).Text = "-"
            End If

            ' The grey background marks the snapshot column apart from the editable limit columns.
            .Cells(Row + 7, 3).BackColor = Color.WhiteSmoke

            ' A LowValue of -999 forces green, so an output with no low limit is never shown as
            ' out of range. Otherwise the colour is green, dark goldenrod or red, following the
            ' grading done above.
            If SnapInGreen OrElse LowValue = -999 Then
                .Cells(Row + 7, 3).ForeColor = Color.Green
            ElseIf SnapInYellow Then
                .Cells(Row + 7, 3).ForeColor = Color.DarkGoldenrod
            Else
                .Cells(Row + 7, 3).ForeColor = Color.Red
            End If

            'Current Value
            If SettingUp_RationOutputs Then
                ' The current-value column is locked during setup, just like the snapshot column.
                .Cells(Row + 7, 4).CellType = Decimal2Cell
                .Cells(Row + 7, 4).Locked = True
            End If

            ' Like the snapshot column, the cell type is reassigned on every call, so a value that
            ' changes between a number and -999 switches between decimal display and a dash.
            If Not ValueFromGroup = -999 Then
                .Cells(Row + 7, 4).CellType = Decimal2Cell
                .Cells(Row + 7, 4).Value = ValueFromGroup
            Else
                .Cells(Row + 7, 4).CellType = VT
                .Cells(Row + 7, 4).Text = "-"

            End If

            ' Same colour rule as the snapshot column, but driven by the working group's grading.
            If InGreen OrElse LowValue = -999 Then
                .Cells(Row + 7, 4).ForeColor = Color.Green
            ElseIf InYellow Then
                .Cells(Row + 7, 4).ForeColor = Color.DarkGoldenrod
            Else
                .Cells(Row + 7, 4).ForeColor = Color.Red
            End If

            'High Value
            If SettingUp_RationOutputs Then
                ' The high limit columns follow the same setup rule: a -999 limit becomes a locked
                ' text cell.
                If Not HighValue = -999 Then
                    .Cells(Row + 7, 5).CellType = Decimal2Cell
                    .Cells(Row + 7, 5).Locked = False
                Else
                    .Cells(Row + 7, 5).CellType = VT
                    .Cells(Row + 7, 5).Locked = True
                End If

            End If

            ' The high limit is written on every call, as a decimal value or a dash.
            If Not HighValue = -999 Then
                .Cells(Row + 7, 5).Value = HighValue
            Else
                .Cells(Row + 7, 5).Text = "-"
            End If

            If UserDefinedIntake Then
                .Cells(Row + 7, 5).Locked = True
            End If

            'High Critical Value
            If SettingUp_RationOutputs Then
                ' The high critical limit uses the same setup rule as the other limits.
                If Not HighCriticalValue = -999 Then
                    .Cells(Row + 7, 6).CellType = Decimal2Cell
                    .Cells(Row + 7, 6).Locked = False
                Else
                    .Cells(Row + 7, 6).CellType = VT
                    .Cells(Row + 7, 6).Locked = True
                End If
            End If

            ' The high critical limit is likewise written on every call.
            If Not HighCriticalValue = -999 Then
                .Cells(Row + 7, 6).Value = HighCriticalValue
            Else
                .Cells(Row + 7, 6).Text = "-"
            End If

            If UserDefinedIntake Then
                .Cells(Row + 7, 6).Locked = True
            End If

            'Optimization Toggle
            If SettingUp_RationOutputs Then
                ' The checkbox type is assigned only during setup, but the checked state is
                ' refreshed on every call from InOpt. InOpt may have been forced by the DMI or
                ' DMI_NRC cases.
                .Cells(Row + 7, 7).CellType = ck
            End If

            .Cells(Row + 7, 7).Value = InOpt

            ' Only outputs that set UserDefinedRO can be toggled here. DMI, DMI_NRC and any name
            ' outside the first Select keep a locked checkbox.
            If UserDefinedRO Then
                .Cells(Row + 7, 7).Locked = False
            Else
                .Cells(Row + 7, 7).Locked = True
            End If

            'Visible
            .Cells(Row + 7, 8).CellType = ck
            ' Unlike the optimization column, the visibility checkbox gets its type on every call
            ' and is always editable.
            .Cells(Row + 7, 8).Value = Visible
            .Cells(Row + 7, 8).Locked = False

            'Min and Max color buttons
            Dim btn2 As New ButtonCellType
            ' New button cell types are created for each row so that each row's buttons keep their
            ' own colours; shared instances would show one colour on every row.
            btn2.TwoState = False
            btn2.UseVisualStyleBackColor = False
            Dim btn3 As New ButtonCellType
            btn3.TwoState = False
            btn3.UseVisualStyleBackColor = False

            ' A stored colour of 0 is drawn as Color.FromArgb(-1), which is opaque white. The row
            ' header, by contrast, still uses FromArgb(0), a transparent black.
            If RO.MinColor <> 0 Then
                btn2.ButtonColor = Color.FromArgb(iMinColor)
            Else
                btn2.ButtonColor = Color.FromArgb(-1)
            End If

            If RO.MaxColor <> 0 Then
                btn3.ButtonColor = Color.FromArgb(iMaxColor)
            Else
                btn3.ButtonColor = Color.FromArgb(-1)
            End If

            ' Columns 9 and 10 hold the min and max colour buttons, and column 11 holds the
            ' warning checkbox; all three stay editable.
            .Cells(Row + 7, 9).CellType = btn2
            .Cells(Row + 7, 9).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(Row + 7, 9).Locked = False
            .Cells(Row + 7, 10).CellType = btn3
            .Cells(Row + 7, 10).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(Row + 7, 10).Locked = False
            .Cells(Row + 7, 11).CellType = ck
            .Cells(Row + 7, 11).Value = RO_Warning
            .Cells(Row + 7, 11).Locked = False

            ' The two predicted milk fat rows are always hidden, whatever RO.Visible or
            ' ShowAllOutputs say, and they do not take part in the row striping.
            If RationOutputName = "Predicted Milk Fat (g)" OrElse RationOutputName = "Predicted Milk Fat (%)" Then
                .Rows(Row + 7).Visible = False
            Else
                ' In normal mode a row is shown only if its record is visible. The stripe colour
                ' comes from LastVisibleRowEven, which persists across calls and changes only on
                ' visible rows. Example: rows A and C visible, B hidden; A gets the even colour
                ' and sets the flag, B changes nothing, and C gets the odd colour.
                If Not ShowAllOutputs Then
                    .Rows(Row + 7).Visible = RO.Visible

                    'Color
                    If RO.Visible Then
                        If Not LastVisibleRowEven Then
                            .Rows(Row + 7).BackColor = My.Settings.EvenRowColor
                            LastVisibleRowEven = True
                        Else
                            .Rows(Row + 7).BackColor = My.Settings.OddRowColor
                            LastVisibleRowEven = False
                        End If

                        ' The header colour chosen from the limits is applied again after the row
                        ' stripe is set, so an out-of-range header keeps MinColor or MaxColor.
                        If CustomColor Then
                            .RowHeader.Rows(Row + 7).BackColor = backgound
                        End If
                    End If

                Else
                    ' When all outputs are shown, every row is displayed and hidden records are
                    ' marked with a grey background. The stripe flag is left unchanged in this
                    ' mode.
                    .Rows(Row + 7).Visible = True
                    If RO.Visible Then
                        .Rows(Row + 7).BackColor = Color.White
                    Else
                        .Rows(Row + 7).BackColor = Color.WhiteSmoke
                    End If
                    If CustomColor Then
                        .RowHeader.Rows(Row + 7).BackColor = backgound
                    End If
                End If
            End If

        End With

    End Sub

End Class
