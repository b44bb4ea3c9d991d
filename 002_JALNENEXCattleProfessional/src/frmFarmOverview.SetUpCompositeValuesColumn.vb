' Fills one spreadsheet column with every value of a clsComposite mix so the form shows the mix
' beside its row labels. SetUpCompositeValuesColumn first reads the composite's properties into
' locals, mostly as strings, and works out a handful of derived values. It then walks down column
' index 1 of sheet 0 of fpData from row 0, giving each row a cell type and a value, with
' Locked-only rows between blocks. After the last row it sizes the column to its preferred width,
' centres it and locks it. The method also writes curCP, curSP and curNDF on the form, and it uses
' the form's Decimal2Cell, Decimal4Cell and Comp_IWP_CellType cell types.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Storage
Imports JALNENEX.Cattle_Class_Library
Imports System
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.VisualBasic.CallType

Partial Public Class frmFarmOverview
    Inherits System.Windows.Forms.Form

#Region "Feed Columns"

    ''' <summary>
    ''' Writes the whole column for the composite passed in, rows 0 through 257, in a fixed order.
    ''' Comp's properties are read right away, so Comp must not be Nothing. Each call overwrites the
    ''' same column, so a second call replaces the first composite's values instead of adding a
    ''' column. The row a value lands in depends only on how many rows come before it. Adding,
    ''' removing or reordering any block shifts every row after it, and the labels beside the column
    ''' will no longer match.
    ''' </summary>
    Public Sub SetUpCompositeValuesColumn(ByVal Comp As JALNENEX.Cattle_Class_Library.clsComposite)

        ' curRow is set back to 0 inside the With block before any cell is written. curCol never
        ' changes, so every cell this method touches is in column index 1.
        Dim curRow As Integer = 0
        Dim curCol As Integer = 1

        ' ComboType is used only for the purchased row. It is filled with its two items further
        ' down.
        Dim ComboType As New CellType.ComboBoxCellType
        Dim GeneralCell As New CellType.GeneralCellType

        Dim ComboData_TF() As String

        Dim ReadOnlyGeneral As New CellType.GeneralCellType
        Dim EditableGeneral As New CellType.GeneralCellType

        ' Oligo ends True only when Comp.Unlockable is True and the UserID setting differs from
        ' Comp.Source. For example, Unlockable True with a matching Source gives False, and
        ' Unlockable False always stays False.
        Dim Oligo As Boolean = Comp.Unlockable

        ' Feed_Password_Present gets the composite's Password, and its result is kept in
        ' ValidPassword.
        Dim ValidPassword As Boolean = Feed_Password_Present(Comp.Password)
        If Oligo = True Then
            If My.Settings.UserID = Comp.Source Then
                Oligo = False
            Else
                Oligo = True
            End If
        End If


        ' The combo's items are the two strings RM.GetString returns for "True" and "False", in
        ' that order.
        ComboData_TF = New String() {RM.GetString("True"), RM.GetString("False")}
        ComboType.Items = ComboData_TF
        ' MaxDrop is set to 2 to match the two items, so the drop-down shows both without
        ' scrolling.
        ComboType.MaxDrop = 2

        ReadOnlyGeneral.WordWrap = False

        ' curCol is always 1 at this point, so this block runs on every call. curCP, curSP and
        ' curNDF therefore always hold the values of the composite shown most recently, replacing
        ' whatever an earlier call stored.
        If curCol = 1 Then
            curCP = Comp.CP
            curSP = Comp.SP
            curNDF = Comp.NDF
        End If

        ' Most locals below are declared As String and take a composite property directly. VB
        ' turns a number into text using the current culture, and CSng later turns it back using
        ' the same culture, so the two conversions match and the number survives the trip.
        Dim Name As String = Comp.Name
        Dim Source As String = Comp.Source
        Dim SourceID As String = Comp.SourceID
        Dim Mill_ID As String = Comp.Mill_ID
        ' The price is kept as a Single after DisplayPerTon has converted it. It goes straight
        ' into the price cell without a string step.
        Dim CompPrice As Single = DisplayPerTon(Comp.WorkingPrice)
        Dim LastEditedBy As String = Comp.LastEditedBy
        Dim LastUpdateDate As DateTime = Comp.LastUpdateDate
        Dim CompPriceDate As DateTime = Comp.Price_LastUpdateDate
        ' The type row always shows the text RM.GetString returns for "Mix", whatever the
        ' composite holds. PricePer just below is likewise always the "N/A" text.
        Dim [Type] As String = RM.GetString("Mix")
        Dim CompPurchased As Boolean = Comp.Purchased
        Dim PricePer As String = RM.GetString("N/A")
        Dim Alt_ID_1 As String = Comp.Alt_ID_1
        Dim Alt_ID_2 As String = Comp.Alt_ID_2
        Dim Alt_ID_3 As String = Comp.Alt_ID_3
        Dim Alt_ID_4 As String = Comp.Alt_ID_4
        Dim TAG_ID As String = Comp.TAG_ID
        Dim DM As String = Comp.DM
        Dim Conc As String = Comp.Conc
        Dim Forage As String = Comp.Forage
        Dim CP As String = Comp.CP
        Dim SP As String = Comp.SP
        Dim EE As String = Comp.EE
        ' DIP, DIT and the other locals set to the "N/A" text take no value from the composite.
        ' Their rows are written as text cells, not numeric cells, so they never go through CSng.
        Dim DIP As String = RM.GetString("N/A")
        Dim DIT As String = RM.GetString("N/A")
        Dim uNDF As String = Comp.uNDF
        Dim Starch2 As String = Comp.dStarch2
        Dim Starch7 As String = Comp.dStarch7
        Dim NPN As String = Comp.NPN
        ' This is NPN scaled by SP taken as a fraction of 100. For example, NPN 10 with SP 30
        ' gives 10 * 0.30 = 3. When SP is 0 the result is 0.
        Dim UIP_NPN As String = Comp.NPN * (Comp.SP / 100)
        Dim ADIP As String = Comp.ADIP
        ' This is ADIP scaled by CP as a fraction of 100. For example, ADIP 8 with CP 16 gives 8 *
        ' 0.16 = 1.28.
        Dim UIP_ADIP As String = Comp.ADIP * (Comp.CP / 100)
        Dim NDIP As String = Comp.NDIP
        ' This is NDIP scaled by CP the same way. For example, NDIP 12 with CP 20 gives 12 * 0.20
        ' = 2.4.
        Dim UIP_NDIP As String = Comp.NDIP * (Comp.CP / 100)
        Dim IUN_Ross As String = Comp.IUN_Ross
        Dim Acetic As String = Comp.Acetic
        Dim Propionic As String = Comp.Propionic
        Dim Butyric As String = Comp.Butyric
        Dim Lactic As String = Comp.Lactic
        Dim OtherOas As String = Comp.OtherOas
        Dim Sugar As String = Comp.Sugar
        Dim Starch As String = Comp.Starch
        Dim SolFiber As String = Comp.SolFiber
        Dim ADF As String = Comp.ADF
        Dim NDF As String = Comp.NDF
        Dim peNDF As String = Comp.peNDF
        Dim Lignin As String = Comp.Lignin
        ' This is Lignin scaled by NDF as a fraction of 100. For example, Lignin 5 with NDF 40
        ' gives 5 * 0.40 = 2, which is shown in the row after Lignin.
        Dim uNDF_1240_uNDF As String = Comp.Lignin * (Comp.NDF / 100)
        Dim Ash As String = Comp.Ash
        Dim NEl_3X As String = Comp.NEl_3X
        ' The local named TDN is filled from Comp.TSI, and that is the value the TDN row displays.
        Dim TDN As String = Comp.TSI
        ' Twelve composite values are added and the total is formatted to two decimals. The
        ' sum-of-nutrients row later turns red when this text, read back as a number, is not
        ' exactly 100. Because of the rounding, a total of 100.004 becomes "100.00" and shows
        ' black, while 99.5 becomes "99.50" and shows red.
        Dim Sum_Nutrients As String = Strings.Format(Comp.CP + Comp.EE + Comp.Acetic + Comp.Propionic + Comp.Butyric + Comp.Lactic + Comp.OtherOas + Comp.Sugar + Comp.Starch + Comp.SolFiber + Comp.NDF + Comp.Ash, "0.00")
        Dim Ca As String = Comp.Ca
        Dim P As String = Comp.P
        Dim Mg As String = Comp.Mg
        Dim K As String = Comp.K
        Dim S As String = Comp.S
        Dim Na As String = Comp.Na
        Dim Cl As String = Comp.Cl
        Dim Fe As String = Comp.Fe
        Dim Zn As String = Comp.Zn
        Dim Cu As String = Comp.Cu
        Dim Mn As String = Comp.Mn
        Dim Se As String = Comp.Se
        Dim Co As String = Comp.Co
        Dim I As String = Comp.I
        Dim VitA As String = Comp.VitA
        Dim VitD As String = Comp.VitD
        Dim VitE As String = Comp.VitE
        Dim Niacin As String = Comp.Niacin
        Dim Biotin As String = Comp.Biotin
        Dim Choline As String = Comp.Choline
        Dim Chromium As String = Comp.Chromium
        Dim Org_Chromium As String = Comp.Org_Chromium
        Dim Org_Zinc As String = Comp.Org_Zinc
        Dim Org_Copper As String = Comp.Org_Copper
        Dim Org_Manganese As String = Comp.Org_Manganese
        Dim Org_Selenium As String = Comp.Org_Selenium
        Dim Org_Cobalt As String = Comp.Org_Cobalt
        Dim Organic_Fe As String = Comp.Organic_Fe
        Dim Carotene As String = Comp.Carotene
        Dim Beta_Carotene As String = Comp.Beta_Carotene
        Dim Thiamine As String = Comp.Thiamine
        Dim Natural_Vit_E As String = Comp.Natural_Vit_E
        Dim Molybdenum As String = Comp.Molybdenum
        Dim P_Avail As String = Comp.P_Avail
        Dim Monensin As String = Comp.Monensin
        Dim Lasalocid As String = Comp.Lasalocid
        Dim Decoquinate As String = Comp.Decoquinate
        Dim Yeast As String = Comp.Yeast
        Dim Beta_Agonist As String = Comp.Beta_Agonist
        Dim Virginiamycin As String = Comp.Virginiamycin
        Dim Aureomycin As String = Comp.Aureomycin
        Dim Chlortetracycline As String = Comp.Chlortetracycline
        Dim Oxytetracycline As String = Comp.Oxytetracycline
        Dim Salinomycin As String = Comp.Salinomycin
        Dim Zinc_Bacitracin As String = Comp.Zinc_Bacitracin
        Dim Enzymes As String = Comp.Enzymes
        Dim Toxin_Binders As String = Comp.Toxin_Binders
        Dim Flavor As String = Comp.Flavor
        Dim Amprolium As String = Comp.Amprolium
        Dim Bambermycin As String = Comp.Bambermycin
        Dim Fenbendazole As String = Comp.Fenbendazole
        Dim MGA As String = Comp.MGA
        Dim Neomycin_Base As String = Comp.Neomycin_Base
        Dim Rabon As String = Comp.Rabon
        Dim Rumatel As String = Comp.Rumatel
        Dim Tylosin As String = Comp.Tylosin
        Dim Tilmicosin As String = Comp.Tilmicosin
        Dim EDDI As String = Comp.EDDI
        Dim Altosid As String = Comp.Altosid
        Dim Clarifly As String = Comp.Clarifly
        Dim Zilpaterol As String = Comp.Zilpaterol
        Dim Met As String = Comp.Met
        Dim Lys As String = Comp.Lys
        Dim Arg As String = Comp.Arg
        Dim Thr As String = Comp.Thr
        Dim Leu As String = Comp.Leu
        Dim Ile As String = Comp.Ile
        Dim Val As String = Comp.Val
        Dim His As String = Comp.His
        Dim Phe As String = Comp.Phe
        Dim Trp As String = Comp.Trp
        Dim TFA_EE As String = Comp.TFA_EE
        Dim Glycerol As String = Comp.Glycerol
        Dim C12_0 As String = Comp.C12_0
        Dim C14_0 As String = Comp.C14_0
        Dim C16_0 As String = Comp.C16_0
        Dim C16_1 As String = Comp.C16_1
        Dim C18_0 As String = Comp.C18_0
        Dim C18_1_Trans As String = Comp.C18_1_Trans
        Dim C18_1_Cis As String = Comp.C18_1_Cis
        Dim C18_2 As String = Comp.C18_2
        Dim C18_3 As String = Comp.C18_3
        Dim OtherLipid As String = Comp.OtherLipid
        Dim DHA As String = Comp.DHA
        Dim EPA As String = Comp.EPA
        Dim Carnitine As String = RM.GetString("N/A")
        Dim Zn_Methionine_Analog As String = RM.GetString("N/A")
        Dim Mo_ME_Analog As String = RM.GetString("N/A")
        Dim CuLysine As String = RM.GetString("N/A")
        Dim T2_Toxin As String = RM.GetString("N/A")
        Dim Probiotic As String = RM.GetString("N/A")
        Dim hydroxy_vit_d3 As String = RM.GetString("N/A")
        Dim hydroxy_vit_d2 As String = RM.GetString("N/A")
        Dim Control_IV_SCC_System As String = RM.GetString("N/A")
        Dim Low_CP_System As String = RM.GetString("N/A")
        Dim Anise As String = RM.GetString("N/A")
        Dim Ca_BioAvail As String = Comp.Ca_BioAvail
        Dim P_BioAvail As String = Comp.P_BioAvail
        Dim Mg_BioAvail As String = Comp.Mg_BioAvail
        Dim K_BioAvail As String = Comp.K_BioAvail
        Dim S_BioAvail As String = Comp.S_BioAvail
        Dim Na_BioAvail As String = Comp.Na_BioAvail
        Dim Cl_BioAvail As String = Comp.Cl_BioAvail
        Dim Fe_BioAvail As String = Comp.Fe_BioAvail
        Dim Zn_BioAvail As String = Comp.Zn_BioAvail
        Dim Cu_BioAvail As String = Comp.Cu_BioAvail
        Dim Mn_BioAvail As String = Comp.Mn_BioAvail
        Dim Se_BioAvail As String = Comp.Se_BioAvail
        Dim Co_BioAvail As String = Comp.Co_BioAvail
        Dim I_BioAvail As String = Comp.I_BioAvail
        Dim VitA_BioAvail As String = Comp.VitA_BioAvail
        Dim VitD_BioAvail As String = Comp.VitD_BioAvail
        Dim VitE_BioAvail As String = Comp.VitE_BioAvail
        Dim VitK_BioAvail As String = RM.GetString("N/A")
        Dim vitB6_BioAvail As String = RM.GetString("N/A")
        Dim NDF_Digestibility_30 As String = RM.GetString("N/A")
        Dim NDF_Digestibility_120 As String = RM.GetString("N/A")
        Dim NDF_Digest_Rate_Fast As String = RM.GetString("N/A")
        Dim NDF_Digest_Rate_Slow As String = RM.GetString("N/A")
        Dim RUP_Fast As String = RM.GetString("N/A")
        Dim RUP_Intermediate As String = RM.GetString("N/A")
        Dim RUP_Slow As String = RM.GetString("N/A")
        Dim protein_digest_rate_fast As String = RM.GetString("N/A")
        Dim protein_digest_rate_int As String = RM.GetString("N/A")
        Dim protein_digest_rate_slow As String = RM.GetString("N/A")
        Dim TDN_1X As String = RM.GetString("N/A")
        Dim TDN_2X As String = RM.GetString("N/A")
        Dim TDN_3X As String = RM.GetString("N/A")
        Dim L_Arg As String = RM.GetString("N/A")
        Dim L_Lys As String = RM.GetString("N/A")
        Dim L_Met As String = RM.GetString("N/A")
        Dim L_Thr As String = RM.GetString("N/A")
        Dim Roundup_Ready As String = RM.GetString("N/A")
        Dim KP_411 As String = RM.GetString("N/A")
        Dim Bt_176 As String = RM.GetString("N/A")
        Dim USDA_Zinc As String = RM.GetString("N/A")
        Dim USDA_Manganese As String = RM.GetString("N/A")
        Dim Ergovaline As String = RM.GetString("N/A")
        ' NonProcessed_RUP is the raw Inputted_RUP value. RupCp, UiPCp and UiPTotal below are all
        ' worked out from it.
        Dim NonProcessed_RUP As String = Comp.Inputted_RUP
        ' This gives Inputted_RUP as a percent of CP. For example, RUP 6 with CP 16 gives 6 / 0.16
        ' = 37.5. A CP of zero gives 0.
        Dim RupCp As String = If(Comp.CP <> 0, Comp.Inputted_RUP / (Comp.CP / 100), 0)
        ' This is CP minus Inputted_RUP in the same units. For example, CP 16 with RUP 6 gives 10.
        ' It goes negative whenever RUP is larger than CP.
        Dim UiPCp As String = Comp.CP - Comp.Inputted_RUP
        ' RupCp is a string here, so VB reads it back as a number before subtracting it from 100.
        ' With the 37.5 from the example above this gives 62.5. A CP of zero makes RupCp 0, which
        ' gives 100.
        Dim UiPTotal As String = 100 - RupCp
        ' NEg, NEm and px_TDN take the composite's Inputted_ values. The two energies are
        ' converted only when they are written to their cells.
        Dim NEg As String = Comp.Inputted_NEg
        Dim NEm As String = Comp.Inputted_NEm
        Dim px_TDN As String = Comp.Inputted_TDN
        Dim Aflatoxin_B1 As String = Comp.Aflatoxin_B1
        Dim Aflatoxin_B2 As String = Comp.Aflatoxin_B2
        Dim Aflatoxin_G1 As String = Comp.Aflatoxin_G1
        Dim Aflatoxin_G2 As String = Comp.Aflatoxin_G2
        Dim Vomitoxin As String = Comp.Vomitoxin
        Dim DON_3_Acetyl As String = Comp.DON_3_Acetyl
        Dim DON_15_Acetyl As String = Comp.DON_15_Acetyl
        Dim Zearalenone As String = Comp.Zearalenone
        Dim Ochratoxin As String = Comp.Ochratoxin
        Dim T2 As String = Comp.T2
        Dim Fumonisin_B1 As String = Comp.Fumonisin_B1
        Dim Fumonisin_B2 As String = Comp.Fumonisin_B2
        Dim Fumonisin_B3 As String = Comp.Fumonisin_B3
        Dim Mold As String = Comp.Mold
        Dim Ergot As String = Comp.Ergot
        Dim Slaframine As String = Comp.Slaframine
        Dim Patulin As String = Comp.Patulin
        Dim Citrinin As String = Comp.Citrinin
        Dim Urea As String = Comp.Urea
        Dim Vegetable_Fat As String = Comp.Vegetable_Fat
        Dim Animal_Protein As String = Comp.Animal_Protein
        Dim Salt As String = Comp.Salt
        Dim Gosypol As String = Comp.Gosypol
        Dim Temp_Probe_Suggested As String = RM.GetString("N/A")
        Dim Hand_Mixing_Suggested As String = RM.GetString("N/A")
        ' Each minimum and maximum goes through DisplayWeight now, and the string result is turned
        ' back into a Single when it is written. The six groups are LDC, LBC, DC, RH, GF and DP,
        ' each with a minimum and a maximum.
        Dim LDC_Opt_Min As String = DisplayWeight(Comp.LDC_Opt_Min)
        Dim LDC_Opt_Max As String = DisplayWeight(Comp.LDC_Opt_Max)
        Dim LBC_Opt_Min As String = DisplayWeight(Comp.LBC_Opt_Min)
        Dim LBC_Opt_Max As String = DisplayWeight(Comp.LBC_Opt_Max)
        Dim DC_Opt_Min As String = DisplayWeight(Comp.DC_Opt_Min)
        Dim DC_Opt_Max As String = DisplayWeight(Comp.DC_Opt_Max)
        Dim RH_Opt_Min As String = DisplayWeight(Comp.RH_Opt_Min)
        Dim RH_Opt_Max As String = DisplayWeight(Comp.RH_Opt_Max)
        Dim GF_Opt_Min As String = DisplayWeight(Comp.GF_Opt_Min)
        Dim GF_Opt_Max As String = DisplayWeight(Comp.GF_Opt_Max)
        Dim DP_Opt_Min As String = DisplayWeight(Comp.DP_Opt_Min)
        Dim DP_Opt_Max As String = DisplayWeight(Comp.DP_Opt_Max)
        ' The six default amounts use the same DisplayWeight step and the same group order as the
        ' minimum and maximum pairs above.
        Dim LDC_DefaultAmt As String = DisplayWeight(Comp.LDC_DefaultAmt)
        Dim LBC_DefaultAmt As String = DisplayWeight(Comp.LBC_DefaultAmt)
        Dim DC_DefaultAmt As String = DisplayWeight(Comp.DC_DefaultAmt)
        Dim RH_DefaultAmt As String = DisplayWeight(Comp.RH_DefaultAmt)
        Dim GF_DefaultAmt As String = DisplayWeight(Comp.GF_DefaultAmt)
        Dim DP_DefaultAmt As String = DisplayWeight(Comp.DP_DefaultAmt)

        ' ReadOnlyText is a plain TextCellType. Nothing here marks it read-only, so whether one of
        ' its cells can be edited depends on that cell's Locked state.
        Dim ReadOnlyText As New CellType.TextCellType
        Dim ButtonCell As New CellType.ButtonCellType
        Dim DateType As New CellType.DateTimeCellType

        ' The date cells show short dates. MaximumDate is taken from the clock when this method
        ' runs, so these cells cannot hold a date later than that moment.
        DateType.DateTimeFormat = CellType.DateTimeFormat.ShortDate
        DateType.MaximumDate = Now


        ' All cell writes below go to sheet 0 of fpData. Each cell is reached by (curRow, curCol),
        ' and curRow is moved on by one after every row.
        With fpData.Sheets(0)

            ' From here the rows run as follows. Rows 0 to 16 are the name, identifiers, price,
            ' dates and flags. Rows 22 to 57 hold the main analysis, rows 59 to 92 minerals and
            ' vitamins, and rows 94 to 120 additives. Rows 122 to 146 are amino acids and lipids,
            ' rows 148 to 201 mostly text rows, and rows 203 to 257 the RUP, energy, mycotoxin,
            ' ingredient and amount rows.
            curRow = 0

            ' Row 0 holds the composite's name as text.
            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = Name
            curRow += 1

            ' Row 1 is a break row. Only Locked is set, no type or value is written, so whatever
            ' the cell already held stays there. Every later row that sets only Locked works the
            ' same way, separating one block from the next.
            .Cells(curRow, curCol).Locked = True
            curRow += 1

            ' Rows 2 to 4 hold Source, SourceID and Mill_ID as text cells.
            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = Source
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = SourceID
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = Mill_ID
            curRow += 1

            ' Row 5 holds the price and is explicitly unlocked so it can be edited, unlike the
            ' rows around it. Black text means the composite has an independent working price;
            ' gray means it does not.
            .Cells(curRow, curCol).CellType = Comp_IWP_CellType
            .Cells(curRow, curCol).Value = CompPrice
            .Cells(curRow, curCol).Locked = False
            If Comp.IndependentWorkingPrice Then
                .Cells(curRow, curCol).ForeColor = Color.Black
            Else
                .Cells(curRow, curCol).ForeColor = Color.Gray
            End If
            curRow += 1

            ' Row 6 holds LastEditedBy as text.
            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = LastEditedBy
            curRow += 1

            ' Rows 7 and 8 share the one DateType instance, so the last-update date and the price
            ' date follow the same format and the same latest allowed date.
            .Cells(curRow, curCol).CellType = DateType
            .Cells(curRow, curCol).Value = LastUpdateDate
            curRow += 1

            .Cells(curRow, curCol).CellType = DateType
            .Cells(curRow, curCol).Value = CompPriceDate
            curRow += 1

            ' Row 9 always shows the "Mix" text set earlier.
            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = [Type]
            curRow += 1

            ' Row 10 holds the Purchased flag in the True/False combo cell. The value written is
            ' the composite's Boolean.
            .Cells(curRow, curCol).CellType = ComboType
            .Cells(curRow, curCol).Value = CompPurchased
            curRow += 1

            ' Row 11 is the fixed "N/A" price-per text.
            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = PricePer
            curRow += 1

            ' Rows 12 to 15 hold the four alternate IDs, and row 16 holds TAG_ID, all as text.
            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = Alt_ID_1
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = Alt_ID_2
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = Alt_ID_3
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = Alt_ID_4
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = TAG_ID
            curRow += 1

            ' Row 17 is a break row before three placeholder rows.
            .Cells(curRow, curCol).Locked = True
            curRow += 1

            ' Rows 18 to 20 always show the "N/A" text, and each is locked on its own.
            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = RM.GetString("N/A")
            .Cells(curRow, curCol).Locked = True
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = RM.GetString("N/A")
            .Cells(curRow, curCol).Locked = True
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = RM.GetString("N/A")
            .Cells(curRow, curCol).Locked = True
            curRow += 1

            ' Row 21 is a break row before the main analysis block.
            .Cells(curRow, curCol).Locked = True
            curRow += 1


            ' Row 22 begins the numeric analysis rows. Each string local is turned back into a
            ' Single with CSng so Decimal2Cell gets a number. Rows 22 to 26 are DM, Conc, Forage,
            ' CP and SP.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(DM)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Conc)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Forage)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(CP)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(SP)
            curRow += 1

            ' Rows 27 to 32 pair each base value with the derived value worked out above: NPN with
            ' UIP_NPN, ADIP with UIP_ADIP, and NDIP with UIP_NDIP.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(NPN)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(UIP_NPN)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(ADIP)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(UIP_ADIP)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(NDIP)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(UIP_NDIP)
            curRow += 1

            ' Rows 33 to 40 are IUN_Ross, the four acids and OtherOas, then Sugar and Starch. Each
            ' is one of the twelve values added into Sum_Nutrients.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(IUN_Ross)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Acetic)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Propionic)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Butyric)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Lactic)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(OtherOas)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Sugar)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Starch)
            curRow += 1

            ' Row 41, SolFiber, is the only analysis row locked on its own, even though it is also
            ' one of the twelve summed values.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(SolFiber)
            .Cells(curRow, curCol).Locked = True
            curRow += 1

            ' Rows 42 and 43 hold ADF and NDF. NDF is the same value stored in curNDF earlier.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(ADF)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(NDF)
            curRow += 1

            ' Rows 44 and 45 are the "N/A" text placed inside the numeric block, so their cells
            ' hold text, not numbers.
            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = DIP
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = DIT
            curRow += 1

            ' Rows 46 to 52 are uNDF, the two starch values, peNDF, Lignin, the Lignin-by-NDF
            ' value and Ash.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(uNDF)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Starch2)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Starch7)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(peNDF)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Lignin)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(uNDF_1240_uNDF)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Ash)
            curRow += 1

            ' Rows 53 and 54 hold EE and TFA_EE. TFA_EE is written again at row 133 at the top of
            ' the lipid block.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(EE)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(TFA_EE)
            curRow += 1

            ' Row 55 converts NEl_3X twice, first with DisplayPerWeight and then with
            ' DisplayEnergy. The result goes straight in as the value, without CSng.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = DisplayEnergy(DisplayPerWeight(NEl_3X))
            curRow += 1

            ' Row 56 shows the value taken from TSI.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(TDN)
            curRow += 1

            ' Row 57 holds the rounded total of the twelve summed values. Its colour is set on
            ' each call, so a composite that now sums to 100 turns back to black after an earlier
            ' red one.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Sum_Nutrients)
            If CSng(Sum_Nutrients) <> 100 Then
                .Cells(curRow, curCol).ForeColor = Color.Red
            Else
                .Cells(curRow, curCol).ForeColor = Color.Black
            End If
            curRow += 1

            ' Row 58 is a break row before the minerals.
            .Cells(curRow, curCol).Locked = True
            curRow += 1

            ' Rows 59 to 72 are the fourteen minerals from Ca to I, each written through CSng into
            ' a two-decimal cell.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Ca)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(P)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Mg)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(K)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(S)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Na)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Cl)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Fe)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Zn)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Cu)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Mn)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Se)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Co)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(I)
            curRow += 1

            ' Rows 73 to 75 run the three vitamins through DisplayPerWeight instead of CSng.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = DisplayPerWeight(VitA)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = DisplayPerWeight(VitD)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = DisplayPerWeight(VitE)
            curRow += 1

            ' Rows 76 to 92 use the four-decimal cell type. Each string local is written as it
            ' stands, without a CSng step, from Niacin down to P_Avail.
            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Niacin
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Biotin
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Choline
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Chromium
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Org_Chromium
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Org_Zinc
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Org_Copper
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Org_Manganese
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Org_Selenium
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Org_Cobalt
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Organic_Fe
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Carotene
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Beta_Carotene
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Thiamine
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Natural_Vit_E
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Molybdenum
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = P_Avail
            curRow += 1

            ' Row 93 is a break row before the additives.
            .Cells(curRow, curCol).Locked = True
            curRow += 1

            ' Rows 94 to 120 are the additive amounts, Monensin first and Zilpaterol last. Like
            ' the block above, they use Decimal4Cell and take the string locals unconverted.
            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Monensin
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Lasalocid
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Decoquinate
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Yeast
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Beta_Agonist
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Virginiamycin
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Aureomycin
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Chlortetracycline
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Oxytetracycline
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Salinomycin
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Zinc_Bacitracin
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Enzymes
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Toxin_Binders
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Flavor
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Amprolium
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Bambermycin
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Fenbendazole
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = MGA
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Neomycin_Base
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Rabon
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Rumatel
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Tylosin
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Tilmicosin
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = EDDI
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Altosid
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Clarifly
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal4Cell
            .Cells(curRow, curCol).Value = Zilpaterol
            curRow += 1

            ' Row 121 is a break row before the amino acids.
            .Cells(curRow, curCol).Locked = True
            curRow += 1


            ' Rows 122 to 131 are the ten amino acids from Met to Trp, written through CSng into
            ' two-decimal cells.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Met)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Lys)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Arg)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Thr)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Leu)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Ile)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Val)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(His)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Phe)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Trp)
            curRow += 1

            ' Row 132 is a break row before the lipid block.
            .Cells(curRow, curCol).Locked = True
            curRow += 1

            ' Rows 133 to 146 are the lipid values. The block starts with TFA_EE, the same value
            ' as row 54, and ends with DHA and EPA.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(TFA_EE)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Glycerol)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(C12_0)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(C14_0)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(C16_0)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(C16_1)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(C18_0)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(C18_1_Trans)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(C18_1_Cis)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(C18_2)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(C18_3)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(OtherLipid)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(DHA)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(EPA)
            curRow += 1

            ' Row 147 is a break row before the text-only rows.
            .Cells(curRow, curCol).Locked = True
            curRow += 1

            ' Rows 148 to 158 show the "N/A" text. Row 148, Carnitine, is the only one here
            ' explicitly unlocked, so it stays editable.
            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = Carnitine
            .Cells(curRow, curCol).Locked = False
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = Zn_Methionine_Analog
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = Mo_ME_Analog
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = CuLysine
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = T2_Toxin
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = Probiotic
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = hydroxy_vit_d3
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = hydroxy_vit_d2
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = Control_IV_SCC_System
            curRow += 1

            ' Row 157's lock depends on Forage. Forage is a string, so VB reads it as a number for
            ' the comparison. For example, "35" locks the row and "0" leaves it unlocked.
            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = Low_CP_System
            If Forage > 0 Then
                .Cells(curRow, curCol).Locked = True
            Else
                .Cells(curRow, curCol).Locked = False
            End If
            curRow += 1

            ' Row 158, Anise, ends the text block and has no lock setting of its own.
            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = Anise
            curRow += 1

            ' Row 159 is a break row before the bioavailability values.
            .Cells(curRow, curCol).Locked = True
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Ca_BioAvail)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(P_BioAvail)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Mg_BioAvail)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(K_BioAvail)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(S_BioAvail)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Na_BioAvail)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Cl_BioAvail)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Fe_BioAvail)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Zn_BioAvail)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Cu_BioAvail)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Mn_BioAvail)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Se_BioAvail)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Co_BioAvail)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(I_BioAvail)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(VitA_BioAvail)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(VitD_BioAvail)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(VitE_BioAvail)
            curRow += 1

            ' Row 177 is a break row before a long run of "N/A" text rows.
            .Cells(curRow, curCol).Locked = True
            curRow += 1

            ' Rows 178 to 201 are all "N/A" text. They run from VitK_BioAvail to Ergovaline, in
            ' the order the locals were declared.
            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = VitK_BioAvail
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = vitB6_BioAvail
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = NDF_Digestibility_30
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = NDF_Digestibility_120
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = NDF_Digest_Rate_Fast
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = NDF_Digest_Rate_Slow
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = RUP_Fast
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = RUP_Intermediate
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = RUP_Slow
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = protein_digest_rate_fast
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = protein_digest_rate_int
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = protein_digest_rate_slow
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = TDN_1X
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = TDN_2X
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = L_Arg
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = L_Lys
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = L_Met
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = L_Thr
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = Roundup_Ready
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = KP_411
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = Bt_176
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = USDA_Zinc
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = USDA_Manganese
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = Ergovaline
            curRow += 1

            ' Row 202 is a break row before the RUP and energy block.
            .Cells(curRow, curCol).Locked = True
            curRow += 1

            ' Rows 203 to 206 hold the raw RUP, RUP as a percent of CP, CP minus RUP, and 100
            ' minus the percent. They must stay in this order because each is read against the one
            ' before it.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(NonProcessed_RUP)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(RupCp)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(UiPCp)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(UiPTotal)
            curRow += 1

            ' Rows 207 and 208 give NEg and NEm the same two-step conversion used for row 55.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = DisplayEnergy(DisplayPerWeight(NEg))
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = DisplayEnergy(DisplayPerWeight(NEm))
            curRow += 1

            ' Row 209 holds the composite's Inputted_TDN.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(px_TDN)
            curRow += 1

            ' Row 210 is a break row before the mycotoxins.
            .Cells(curRow, curCol).Locked = True
            curRow += 1


            ' Rows 211 to 228 use Decimal2Cell but are given the string locals directly, without
            ' CSng. They run from Aflatoxin_B1 to Citrinin.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = Aflatoxin_B1
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = Aflatoxin_B2
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = Aflatoxin_G1
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = Aflatoxin_G2
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = Vomitoxin
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = DON_3_Acetyl
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = DON_15_Acetyl
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = Zearalenone
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = Ochratoxin
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = T2
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = Fumonisin_B1
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = Fumonisin_B2
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = Fumonisin_B3
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = Mold
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = Ergot
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = Slaframine
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = Patulin
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = Citrinin
            curRow += 1

            ' Row 229 is a break row before the ingredient rows.
            .Cells(curRow, curCol).Locked = True
            curRow += 1

            ' Rows 230 to 234 are Urea, Vegetable_Fat, Animal_Protein, Salt and Gosypol, through
            ' CSng.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Urea)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Vegetable_Fat)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Animal_Protein)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Salt)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(Gosypol)
            curRow += 1

            ' Row 235 is a break row before the two suggestion rows.
            .Cells(curRow, curCol).Locked = True
            curRow += 1

            ' Rows 236 and 237 always show the "N/A" text.
            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = Temp_Probe_Suggested
            curRow += 1

            .Cells(curRow, curCol).CellType = ReadOnlyText
            .Cells(curRow, curCol).Value = Hand_Mixing_Suggested
            curRow += 1

            ' Row 238 is a break row before the amount ranges.
            .Cells(curRow, curCol).Locked = True
            curRow += 1

            ' Rows 239 to 250 hold a minimum and then a maximum for each group in the order LDC,
            ' LBC, DC, RH, GF, DP. Each value has already been passed through DisplayWeight.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(LDC_Opt_Min)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(LDC_Opt_Max)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(LBC_Opt_Min)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(LBC_Opt_Max)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(DC_Opt_Min)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(DC_Opt_Max)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(RH_Opt_Min)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(RH_Opt_Max)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(GF_Opt_Min)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(GF_Opt_Max)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(DP_Opt_Min)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(DP_Opt_Max)
            curRow += 1

            ' Row 251 is a break row before the default amounts.
            .Cells(curRow, curCol).Locked = True
            curRow += 1

            ' Rows 252 to 257 hold the six default amounts in the same group order. After the last
            ' row curRow is 258.
            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(LDC_DefaultAmt)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(LBC_DefaultAmt)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(DC_DefaultAmt)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(RH_DefaultAmt)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(GF_DefaultAmt)
            curRow += 1

            .Cells(curRow, curCol).CellType = Decimal2Cell
            .Cells(curRow, curCol).Value = CSng(DP_DefaultAmt)
            curRow += 1

            '************************************************************************************************
            .Columns(curCol).Width = .Columns(curCol).GetPreferredWidth
            '************************************************************************************************
            .Columns(curCol).HorizontalAlignment = CellHorizontalAlignment.Center
            ' The whole column is locked after every row is written. The price row, the Carnitine
            ' row and the Low_CP_System row were given Locked values of their own above.
            .Columns(curCol).Locked = True
            '************************************************************************************************
        End With

    End Sub

#End Region

End Class
