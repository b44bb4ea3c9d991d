Imports JALNENEX.Cattle.Professional.mod_RegionalSettingsCode
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmFarmOverview
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills column idx of sheet 0 in fpData with feed Fd, one field per row in a fixed order. Fd
    ''' must not be Nothing, because its members are read before any cell is touched. Rows that are
    ''' parsed with CSng need numeric text.
    ''' </summary>
    Public Sub SetUpFeedValuesColumn(ByVal Fd As clsFeed)
        ' Row cursor for the whole fill. It starts at 0 inside the With block, and every row adds
        ' exactly one, whether it is a spacer or a value. After the last default amount it reaches
        ' 270, one past row index 269, the last row written. To find any row's index, count
        ' increments from the top, as the notes further down do.
        Dim intRowCount As Integer
        ' This is the target column for every Cells call and for the column settings at the end.
        ' It is fixed at 1.
        Dim idx As Integer = 1

        ' The feed is copied into these locals before any cell is written, so every Fd member
        ' these lines read is read up front. Most of them are declared As String. A numeric member
        ' or a computed product stored into one becomes text in the current culture. The CSng
        ' calls in the fill parse that text back in the same culture, so the decimal separator
        ' matches at both ends. Some rows skip CSng and hand the text straight to the cell.
        Dim name As String
        Dim source As String
        Dim source_id As String
        Dim mill_id As String
        ' price is the one amount kept as Single rather than String. The result of DisplayPerTon
        ' therefore goes into the price cell at row index 5 with no parse step in between.
        Dim price As Single
        Dim lastEditedBy As String
        ' The three Date locals go straight into the date cells at row indexes 7, 8 and 20 without
        ' passing through text. No culture parse happens for them once they are set.
        Dim lastUpdateDate As Date
        Dim priceLastUpdateDate As Date
        Dim sampleDesc As String
        Dim sampleID As String
        Dim labSubmissionDate As Date
        Dim tagID As String
        Dim FeedCategory As String
        ' purch keeps Purchased as a Boolean and becomes the value of the True/False combo at row
        ' index 10.
        Dim purch As Boolean
        ' density stays text until row index 11, where it is parsed and then converted for
        ' display. Storing it here cannot fail. Only the later parse can.
        Dim density As String
        Dim alt_id1 As String
        Dim alt_id2 As String
        Dim alt_id3 As String
        Dim alt_id4 As String
        Dim DM As String
        Dim Conc As String
        Dim Forage As String
        Dim CP As String
        Dim SP As String
        Dim EE As String
        Dim CHO_B1_kd As String
        Dim CHO_B3_kd As String
        Dim uNDF As String
        Dim dStarch2 As String
        Dim dStarch7 As String
        Dim NPN1 As String
        Dim NPN2 As String
        Dim ADIP1 As String
        Dim ADIP2 As String
        Dim NDIP1 As String
        Dim NDIP2 As String
        Dim IUN_Ross As String
        ' Acetic, Propionic, Butyric, Lactic and OtherOas fill row indexes 34 to 38. They are also
        ' five of the twelve terms of TotalCheck.
        Dim Acetic As String
        Dim Propionic As String
        Dim Butyric As String
        Dim Lactic As String
        Dim OtherOas As String
        Dim Sugar As String
        Dim Starch As String
        Dim SolFiber As String
        Dim ADF As String
        Dim NDF As String
        Dim peNDF As String
        Dim Lignin1 As String
        Dim Lignin2 As String
        Dim Ash As String
        Dim NEl_3X As String
        Dim TSI As String
        ' TotalCheck is summed from Fd members read directly, not from these String locals. The
        ' sum is therefore computed on the feed's own values, and only the final rounded result
        ' becomes text.
        Dim TotalCheck As String
        Dim Ca As String
        Dim P As String
        Dim Mg As String
        Dim K As String
        Dim S As String
        Dim Na As String
        Dim Cl As String
        Dim Fe As String
        Dim Zn As String
        Dim Cu As String
        Dim Mn As String
        Dim Se As String
        Dim Co As String
        Dim I As String
        Dim VitA As String
        Dim VitD As String
        Dim VitE As String
        Dim Niacin As String
        Dim Biotin As String
        Dim Choline As String
        Dim Chromium1 As String
        Dim Menadione As String
        Dim Vit_C As String
        Dim Riboflavin As String
        Dim PantothenicAcid As String
        Dim Pyridoxine As String
        Dim FolicAcid As String
        Dim Vit_B12 As String
        Dim Org_Chromium As String
        Dim Org_Zinc As String
        Dim Org_Copper As String
        Dim Org_Manganese As String
        Dim Org_Selenium As String
        Dim Org_Cobalt As String
        Dim Org_Fe As String
        Dim Carotene As String
        Dim Beta_Carotene As String
        Dim Thiamine As String
        Dim Natural_Vit_E As String
        Dim Molybdenum As String
        Dim P_Avail As String
        Dim Monensin As String
        Dim Lasalocid As String
        Dim Decoquinate As String
        Dim Yeast As String
        Dim Beta_Agonist As String
        Dim Virginiamycin As String
        Dim Aureomycin As String
        Dim Chlortetracycline As String
        Dim Oxytetracycline As String
        Dim Salinomycin As String
        Dim Zinc_Bacitracin As String
        Dim Enzymes As String
        Dim Toxin_Binders As String
        Dim Flavor As String
        Dim Amprolium As String
        Dim Bambermycin As String
        Dim Fenbendazole As String
        Dim MGA As String
        Dim Neomycin_Base As String
        Dim Rabon As String
        Dim Rumatel As String
        Dim Tylosin As String
        Dim Tilmicosin As String
        Dim EDDI As String
        Dim Altosid As String
        Dim Clarifly As String
        Dim Zilpaterol As String
        Dim BMD As String
        Dim Sulfamethazine As String
        Dim Laidlomycin As String
        Dim Poloxalene As String
        Dim Ractopamine As String
        Dim Met As String
        Dim Lys As String
        Dim Arg As String
        Dim Thr As String
        Dim Leu As String
        Dim Ile As String
        Dim Val As String
        Dim His As String
        Dim Phe As String
        Dim Trp As String
        Dim TFA_EE As String
        Dim Glycerol As String
        Dim C12_0 As String
        Dim C14_0 As String
        Dim C16_0 As String
        Dim C16_1 As String
        Dim C18_0 As String
        Dim C18_1_Trans As String
        Dim C18_1_Cis As String
        Dim C18_2 As String
        Dim C18_3 As String
        Dim OtherLipid As String
        Dim DHA As String
        Dim EPA As String
        Dim CHO_A1_kd As String
        Dim CHO_A2_kd As String
        Dim CHO_A3_kd As String
        Dim CHO_A4_kd As String
        Dim CHO_B2_kd As String
        Dim CHO_C_kd As String
        Dim Prot_A_kd As String
        Dim Prot_B1_kd As String
        Dim Prot_B2_kd As String
        Dim Prot_B3_kd As String
        Dim Prot_C_kd As String
        Dim Ca_BioAvail As String
        Dim P_BioAvail As String
        Dim Mg_BioAvail As String
        Dim K_BioAvail As String
        Dim S_BioAvail As String
        Dim Na_BioAvail As String
        Dim Cl_BioAvail As String
        Dim Fe_BioAvail As String
        Dim Zn_BioAvail As String
        Dim Cu_BioAvail As String
        Dim Mn_BioAvail As String
        Dim Se_BioAvail As String
        Dim Co_BioAvail As String
        Dim I_BioAvail As String
        Dim VitA_BioAvail As String
        Dim VitD_BioAvail As String
        Dim VitE_BioAvail As String
        Dim CHO_A1_ID As String
        Dim CHO_A2_ID As String
        Dim CHO_A3_ID As String
        Dim CHO_A4_ID As String
        Dim CHO_B1_ID As String
        Dim CHO_B2_ID As String
        Dim CHO_B3_ID As String
        Dim CHO_C_ID As String
        Dim Prot_A_ID As String
        Dim Prot_B1_ID As String
        Dim Prot_B2_ID As String
        Dim Prot_B3_ID As String
        Dim Prot_C_ID As String
        Dim Fat_ID As String
        Dim Ash_ID As String
        Dim C12_0_ID As String
        Dim C14_0_ID As String
        Dim C16_0_ID As String
        Dim C16_1_ID As String
        Dim C18_0_ID As String
        Dim C18_1_Trans_ID As String
        Dim C18_1_Cis_ID As String
        Dim C18_2_ID As String
        Dim C18_3_ID As String
        Dim OtherLipid_ID As String
        ' Three of these Inputted locals are derived further down from CP and Inputted_RUP instead
        ' of being read from Fd: the percentage of CP, the fermentable CP and the remaining
        ' percentage.
        Dim Inputted_RUP As String
        Dim Inputted_RUP_Percent_of_CP As String
        Dim Inputted_FermentableCP As String
        Dim Inputted_RUP_Percent_of_RUP_FermentableCP As String
        Dim Inputted_NEg As String
        Dim Inputted_NEm As String
        Dim Inputted_TDN As String
        Dim Aflatoxin_B1 As String
        Dim Aflatoxin_B2 As String
        Dim Aflatoxin_G1 As String
        Dim Aflatoxin_G2 As String
        Dim Vomitoxin As String
        Dim DON_3_Acetyl As String
        Dim DON_15_Acetyl As String
        Dim Zearalenone As String
        Dim Ochratoxin As String
        Dim T2 As String
        Dim Fumonisin_B1 As String
        Dim Fumonisin_B2 As String
        Dim Fumonisin_B3 As String
        Dim Mold As String
        Dim Ergot As String
        Dim Slaframine As String
        Dim Patulin As String
        Dim Citrinin As String
        Dim Urea As String
        Dim Vegetable_Fat As String
        Dim Animal_Protein As String
        Dim Salt As String
        Dim Gosypol As String
        Dim LipolysisRate As String
        Dim AdjFactor As String

        ' Each of the six prefixes LDC, LBC, DC, RH, GF and DP has a minimum and a maximum here
        ' and a default in the next group. All eighteen are filled through DisplayWeight. The
        ' limits are shown at row indexes 251 to 262 and the defaults at 264 to 269.
        Dim LDC_Opt_Min As String
        Dim LDC_Opt_Max As String
        Dim LBC_Opt_Min As String
        Dim LBC_Opt_Max As String
        Dim DC_Opt_Min As String
        Dim DC_Opt_Max As String
        Dim RH_Opt_Min As String
        Dim RH_Opt_Max As String
        Dim GF_Opt_Min As String
        Dim GF_Opt_Max As String
        Dim DP_Opt_Min As String
        Dim DP_Opt_Max As String

        Dim LDC_Default As String
        Dim LBC_Default As String
        Dim DC_Default As String
        Dim RH_Default As String
        Dim GF_Default As String
        Dim DP_Default As String

        'Set up combo cell type with a static list for value
        Dim listval(1) As String
        ' Both combo cell types are created with New on every call. The cells written in this call
        ' get their own objects, and a later call builds new ones instead of reusing these.
        Dim cbTypeAdd As New ComboBoxCellType

        'set up combo cell type for combo boxes
        Dim listvalCategory(16) As String
        ' cbTypeCategory is given to one cell only, the category row at index 9.
        Dim cbTypeCategory As New ComboBoxCellType

        'define general cell type
        Dim GeneralCellTypeObj As New GeneralCellType
        Dim GeneralCellTypeObj2 As New GeneralCellType
        Dim GeneralCellTypeObj3 As New GeneralCellType

        'get individual feed values
        Dim canUserEdit = Fd.Unlockable
        Dim passwordIsPresent As Boolean = Feed_Password_Present(Fd.Password)

        ' Three cases decide this flag. Unlockable with Source equal to My.Settings.UserID gives
        ' False. Unlockable with any other Source gives True. A feed that is not Unlockable always
        ' gives True, whatever its Source.
        Dim allowEditForCurrentUser As Boolean
        ' The flag only records the decision. Nothing is written to the sheet until the With block
        ' below. The flag is read once, in the final If, which locks or unlocks the whole column
        ' after every cell-level lock has been set.
        If canUserEdit = True Then
            ' The user ID must equal Source exactly for the column to end up unlocked.
            If My.Settings.UserID = Fd.Source Then
                allowEditForCurrentUser = False
            Else
                allowEditForCurrentUser = True
            End If
        Else
            allowEditForCurrentUser = True
        End If

        ' listval(1) gives two slots, True and False, and MaxDrop 2 shows both without scrolling.
        ' The cell value is set from the Boolean Purchased.
        listval(0) = RM.GetString("True")
        listval(1) = RM.GetString("False")

        cbTypeAdd.Items = listval
        cbTypeAdd.MaxDrop = 2

        ' listvalCategory(16) gives seventeen slots, 0 through 16, all filled. Adding a category
        ' needs a larger bound. The entries are RM strings, so the list follows the interface
        ' language.
        listvalCategory(0) = RM.GetString("Additive")
        ' The order of these assignments is the order of the drop-down list. Indexes 0 to 11 run
        ' alphabetically by resource key, and the calf and tropical entries follow at 12 to 16.
        listvalCategory(1) = RM.GetString("Amino Acid")
        listvalCategory(2) = RM.GetString("Animal Protein")
        listvalCategory(3) = RM.GetString("Commercial Fat")
        listvalCategory(4) = RM.GetString("Commercial Min/Vit")
        listvalCategory(5) = RM.GetString("Commercial Protein")
        listvalCategory(6) = RM.GetString("Energy")
        listvalCategory(7) = RM.GetString("Fat")
        listvalCategory(8) = RM.GetString("Grain Type Forage")
        listvalCategory(9) = RM.GetString("Hay Crop Forage")
        listvalCategory(10) = RM.GetString("Min/Vit")
        listvalCategory(11) = RM.GetString("Plant Protein")
        listvalCategory(12) = RM.GetString("Calf Liquid Feed")
        listvalCategory(13) = RM.GetString("Tropical Energy")
        listvalCategory(14) = RM.GetString("Tropical Grain Forage")
        listvalCategory(15) = RM.GetString("Tropical Hay Crop Forage")
        listvalCategory(16) = RM.GetString("Tropical Protein")

        cbTypeCategory.Items = listvalCategory
        ' Six categories show at once, and the rest scroll.
        cbTypeCategory.MaxDrop = 6

        With GeneralCellTypeObj2
            .WordWrap = False
        End With

        'set current feed values
        If idx = 1 Then
            'set to current diet values
            curCP = Fd.CP
            ' idx is fixed at 1, so the test above is always true, and curCP, curSP and curNDF are
            ' set on every call. They are not locals of this method. After the call returns they
            ' keep the CP, SP and NDF of the last feed shown, exactly as the feed stores them,
            ' with no display conversion.
            curSP = Fd.SP
            curNDF = Fd.NDF
        End If

        'set values
        name = Fd.Name

        ' Source, SourceID and Mill_ID fill row indexes 2, 3 and 4. Source serves twice: it takes
        ' part in the column-lock decision above, and it is displayed here.
        source = Fd.Source
        source_id = Fd.SourceID
        mill_id = Fd.Mill_ID

        ' The price shown is the working price converted by DisplayPerTon, not the raw stored
        ' figure.
        price = DisplayPerTon(Fd.WorkingPrice)

        ' lastEditedBy fills row index 6. The two dates fill row indexes 7 and 8. Neither date row
        ' gets a lock of its own, so both follow the column lock set at the end.
        lastEditedBy = Fd.LastEditedBy
        lastUpdateDate = Fd.LastUpdateDate
        priceLastUpdateDate = Fd.Price_LastUpdateDate

        ' A non-empty Lab string is the only test. When it passes, CDate throws if
        ' LabSubmissionDate does not convert to a date. Otherwise the 1 Jan 1900 date only gives
        ' the variable a value. It is never displayed, because the rows below test sampleDesc and
        ' show N/A instead.
        If Fd.Lab <> "" Then
            ' In this method LabSampleID and LabSubmissionDate are read only on this branch. For a
            ' feed with no Lab text those two members are never touched, so a LabSubmissionDate
            ' that would not convert cannot throw for such a feed. When this branch runs and the
            ' member is text, CDate parses it in the current culture.
            sampleDesc = Fd.Lab
            sampleID = Fd.LabSampleID
            labSubmissionDate = CDate(Fd.LabSubmissionDate)
        Else
            sampleDesc = ""
            sampleID = ""
            labSubmissionDate = New Date(1900, 1, 1)
        End If

        ' tagID fills row index 16, the last row before the spacer that precedes the lab rows.
        tagID = Fd.TAG_ID

        ' FeedType is kept as stored. The translation step runs only when the value is written to
        ' the category row at index 9, so this local never holds the translated text.
        FeedCategory = Fd.FeedType

        purch = Fd.Purchased

        density = Fd.Density

        ' The four alternate IDs fill row indexes 12 to 15 as plain text. None of those rows sets
        ' a lock, so they follow the column setting.
        alt_id1 = Fd.Alt_ID_1
        alt_id2 = Fd.Alt_ID_2
        alt_id3 = Fd.Alt_ID_3
        alt_id4 = Fd.Alt_ID_4

        ' DM opens the nutrient block at row index 22, the first row after the spacer that follows
        ' the lab rows.
        DM = Fd.DM

        ' Conc is shown at row index 23. Forage is used twice later. CSng shows it at row index
        ' 24, and CDbl tests it to decide the lock on the Prot_B3_kd row at index 169.
        Conc = Fd.Conc
        Forage = Fd.Forage
        ' CP and SP fill row indexes 25 and 26. They also act as percentages in the products
        ' below: SP scales NPN, and CP scales ADIP and NDIP. A CP of 0 makes ADIP2 and NDIP2 0,
        ' and it is the only case that the RUP percentage further down tests for.
        CP = Fd.CP
        SP = Fd.SP
        ' The copy order here does not follow the row order. EE is copied next to SP but shown at
        ' row index 53, after Ash. Only the increments in the fill decide where a value lands, so
        ' reordering these copies moves nothing on the sheet.
        EE = Fd.EE
        ' CHO_B1_kd and CHO_B3_kd are shown inside the nutrient block, between NDF and uNDF,
        ' rather than with the other rate rows at 160 to 170.
        CHO_B1_kd = Fd.CHO_B1_kd
        CHO_B3_kd = Fd.CHO_B3_kd
        ' uNDF, dStarch2 and dStarch7 fill row indexes 46, 47 and 48, and peNDF follows at 49.
        uNDF = Fd.uNDF
        dStarch2 = Fd.dStarch2
        dStarch7 = Fd.dStarch7
        ' NPN1 holds NPN as stored for row index 27, and NPN2 below fills row 28. ADIP and NDIP
        ' follow the same pattern, at 29 and 30 and at 31 and 32. The second row of each of those
        ' pairs is scaled by CP instead of SP.
        NPN1 = Fd.NPN
        ' The second NPN row scales NPN by SP as a fraction. Example: NPN 40 with SP 35 gives 40 *
        ' 0.35 = 14. The first row shows NPN as stored.
        NPN2 = Fd.NPN * (Fd.SP / 100)
        ADIP1 = Fd.ADIP
        ' Example: ADIP 10 with CP 20 gives 10 * 0.20 = 2.
        ADIP2 = Fd.ADIP * (Fd.CP / 100)
        NDIP1 = Fd.NDIP
        ' Example: NDIP 25 with CP 20 gives 25 * 0.20 = 5.
        NDIP2 = Fd.NDIP * (Fd.CP / 100)
        ' IUN_Ross fills row index 33, between the protein pairs and the five acids.
        IUN_Ross = Fd.IUN_Ross
        Acetic = Fd.Acetic
        Propionic = Fd.Propionic
        Butyric = Fd.Butyric
        Lactic = Fd.Lactic
        OtherOas = Fd.OtherOas
        ' Sugar, Starch and SolFiber fill row indexes 39, 40 and 41. All three are also terms of
        ' TotalCheck. SolFiber is the only one of them locked at cell level.
        Sugar = Fd.Sugar
        Starch = Fd.Starch
        SolFiber = Fd.SolFiber
        ' ADF fills row index 42 and NDF fills row 43. NDF is part of TotalCheck and scales
        ' Lignin2. ADF is in neither, so changing ADF never moves the total or its colour.
        ADF = Fd.ADF
        NDF = Fd.NDF
        ' peNDF is shown at row index 49, after the two starch rows, and is not part of
        ' TotalCheck.
        peNDF = Fd.peNDF
        Lignin1 = Fd.Lignin
        ' Example: Lignin 8 with NDF 40 gives 8 * 0.40 = 3.2.
        Lignin2 = Fd.Lignin * (Fd.NDF / 100)
        ' Ash fills row index 52 and is the last term of the TotalCheck sum.
        Ash = Fd.Ash
        ' NEl_3X fills row index 55 after two display conversions. TSI fills row 56 as stored.
        NEl_3X = Fd.NEl_3X
        TSI = Fd.TSI
        ' The twelve composition fractions are summed, then rounded to two decimals with Format in
        ' the current culture. The text is read back later by CSng in the same culture, so a
        ' decimal comma survives the round trip. Example: CP 18 + EE 4 + Sugar 5 + Starch 30 +
        ' SolFiber 8 + NDF 30 + Ash 5, with the acids at 0, gives "100.00".
        TotalCheck = Format((Fd.CP + Fd.EE + Fd.Acetic + Fd.Propionic + Fd.Butyric + Fd.Lactic + Fd.OtherOas + Fd.Sugar + Fd.Starch + Fd.SolFiber + Fd.NDF + Fd.Ash), "0.00")

        Ca = Fd.Ca
        P = Fd.P
        Mg = Fd.Mg
        K = Fd.K
        S = Fd.S
        Na = Fd.Na
        Cl = Fd.Cl
        Fe = Fd.Fe
        Zn = Fd.Zn
        Cu = Fd.Cu
        Mn = Fd.Mn
        Se = Fd.Se
        Co = Fd.Co
        I = Fd.I
        ' VitA, VitD and VitE fill row indexes 73, 74 and 75, and they are the only mineral or
        ' vitamin rows passed through DisplayPerWeight.
        VitA = Fd.VitA
        VitD = Fd.VitD
        VitE = Fd.VitE
        ' Niacin through P_Avail fill the 24 rows at indexes 76 to 99. No CSng runs on these rows,
        ' so the parse error that can stop a CSng row cannot come from them.
        Niacin = Fd.Niacin
        Biotin = Fd.Biotin
        Choline = Fd.Choline
        Chromium1 = Fd.Chromium
        Menadione = Fd.Menadione
        Vit_C = Fd.Vit_C
        Riboflavin = Fd.Riboflavin
        PantothenicAcid = Fd.PantothenicAcid
        Pyridoxine = Fd.Pyridoxine
        FolicAcid = Fd.FolicAcid
        Vit_B12 = Fd.Vit_B12
        Org_Chromium = Fd.Org_Chromium
        Org_Zinc = Fd.Org_Zinc
        Org_Copper = Fd.Org_Copper
        Org_Manganese = Fd.Org_Manganese
        Org_Selenium = Fd.Org_Selenium
        Org_Cobalt = Fd.Org_Cobalt
        Org_Fe = Fd.Organic_Fe
        Carotene = Fd.Carotene
        Beta_Carotene = Fd.Beta_Carotene
        Thiamine = Fd.Thiamine
        Natural_Vit_E = Fd.Natural_Vit_E
        Molybdenum = Fd.Molybdenum
        P_Avail = Fd.P_Avail
        ' Monensin through Ractopamine fill the 32 rows at indexes 101 to 132, after the spacer at
        ' 100. They also go in as text and are shown with four decimals.
        Monensin = Fd.Monensin
        Lasalocid = Fd.Lasalocid
        Decoquinate = Fd.Decoquinate
        Yeast = Fd.Yeast
        Beta_Agonist = Fd.Beta_Agonist
        Virginiamycin = Fd.Virginiamycin
        Aureomycin = Fd.Aureomycin
        Chlortetracycline = Fd.Chlortetracycline
        Oxytetracycline = Fd.Oxytetracycline
        Salinomycin = Fd.Salinomycin
        Zinc_Bacitracin = Fd.Zinc_Bacitracin
        Enzymes = Fd.Enzymes
        Toxin_Binders = Fd.Toxin_Binders
        Flavor = Fd.Flavor
        Amprolium = Fd.Amprolium
        Bambermycin = Fd.Bambermycin
        Fenbendazole = Fd.Fenbendazole
        MGA = Fd.MGA
        Neomycin_Base = Fd.Neomycin_Base
        Rabon = Fd.Rabon
        Rumatel = Fd.Rumatel
        Tylosin = Fd.Tylosin
        Tilmicosin = Fd.Tilmicosin
        EDDI = Fd.EDDI
        Altosid = Fd.Altosid
        Clarifly = Fd.Clarifly
        Zilpaterol = Fd.Zilpaterol
        BMD = Fd.BMD
        Sulfamethazine = Fd.Sulfamethazine
        Laidlomycin = Fd.Laidlomycin
        Poloxalene = Fd.Poloxalene
        Ractopamine = Fd.Ractopamine
        ' The ten amino acids fill row indexes 134 to 143. These rows return to CSng and two
        ' decimals.
        Met = Fd.Met
        Lys = Fd.Lys
        Arg = Fd.Arg
        Thr = Fd.Thr
        Leu = Fd.Leu
        Ile = Fd.Ile
        Val = Fd.Val
        His = Fd.His
        Phe = Fd.Phe
        Trp = Fd.Trp
        ' TFA_EE feeds two rows from this one local: index 54 in the nutrient block and index 145
        ' at the head of the fat block.
        TFA_EE = Fd.TFA_EE
        Glycerol = Fd.Glycerol
        ' The ten fatty acid values from C12_0 to OtherLipid fill row indexes 147 to 156, with DHA
        ' and EPA at 157 and 158.
        C12_0 = Fd.C12_0
        C14_0 = Fd.C14_0
        C16_0 = Fd.C16_0
        C16_1 = Fd.C16_1
        C18_0 = Fd.C18_0
        C18_1_Trans = Fd.C18_1_Trans
        C18_1_Cis = Fd.C18_1_Cis
        C18_2 = Fd.C18_2
        C18_3 = Fd.C18_3
        OtherLipid = Fd.OtherLipid
        DHA = Fd.DHA
        EPA = Fd.EPA
        ' These eleven rate values, CHO_A1_kd through Prot_C_kd, fill row indexes 160 to 170.
        CHO_A1_kd = Fd.CHO_A1_kd
        CHO_A2_kd = Fd.CHO_A2_kd
        CHO_A3_kd = Fd.CHO_A3_kd
        CHO_A4_kd = Fd.CHO_A4_kd
        CHO_B2_kd = Fd.CHO_B2_kd
        CHO_C_kd = Fd.CHO_C_kd
        Prot_A_kd = Fd.Prot_A_kd
        Prot_B1_kd = Fd.Prot_B1_kd
        Prot_B2_kd = Fd.Prot_B2_kd
        Prot_B3_kd = Fd.Prot_B3_kd
        Prot_C_kd = Fd.Prot_C_kd
        ' The seventeen bioavailability values fill row indexes 172 to 188. Their element order
        ' matches the mineral and vitamin rows 59 to 75.
        Ca_BioAvail = Fd.Ca_BioAvail
        P_BioAvail = Fd.P_BioAvail
        Mg_BioAvail = Fd.Mg_BioAvail
        K_BioAvail = Fd.K_BioAvail
        S_BioAvail = Fd.S_BioAvail
        Na_BioAvail = Fd.Na_BioAvail
        Cl_BioAvail = Fd.Cl_BioAvail
        Fe_BioAvail = Fd.Fe_BioAvail
        Zn_BioAvail = Fd.Zn_BioAvail
        Cu_BioAvail = Fd.Cu_BioAvail
        Mn_BioAvail = Fd.Mn_BioAvail
        Se_BioAvail = Fd.Se_BioAvail
        Co_BioAvail = Fd.Co_BioAvail
        I_BioAvail = Fd.I_BioAvail
        VitA_BioAvail = Fd.VitA_BioAvail
        VitD_BioAvail = Fd.VitD_BioAvail
        VitE_BioAvail = Fd.VitE_BioAvail
        ' The CHO, Prot and Fat ID values and the fatty acid IDs fill the 24 rows at indexes 190
        ' to 213.
        CHO_A1_ID = Fd.CHO_A1_ID
        CHO_A2_ID = Fd.CHO_A2_ID
        CHO_A3_ID = Fd.CHO_A3_ID
        CHO_A4_ID = Fd.CHO_A4_ID
        CHO_B1_ID = Fd.CHO_B1_ID
        CHO_B2_ID = Fd.CHO_B2_ID
        CHO_B3_ID = Fd.CHO_B3_ID
        CHO_C_ID = Fd.CHO_C_ID
        Prot_A_ID = Fd.Prot_A_ID
        Prot_B1_ID = Fd.Prot_B1_ID
        Prot_B2_ID = Fd.Prot_B2_ID
        Prot_B3_ID = Fd.Prot_B3_ID
        Prot_C_ID = Fd.Prot_C_ID
        Fat_ID = Fd.Fat_ID
        Ash_ID = Fd.Ash_ID
        C12_0_ID = Fd.C12_0_ID
        C14_0_ID = Fd.C14_0_ID
        C16_0_ID = Fd.C16_0_ID
        C16_1_ID = Fd.C16_1_ID
        C18_0_ID = Fd.C18_0_ID
        C18_1_Trans_ID = Fd.C18_1_Trans_ID
        C18_1_Cis_ID = Fd.C18_1_Cis_ID
        C18_2_ID = Fd.C18_2_ID
        C18_3_ID = Fd.C18_3_ID
        OtherLipid_ID = Fd.OtherLipid_ID
        ' Inputted_RUP fills row index 215. The three values derived from it follow at 216, 217
        ' and 218.
        Inputted_RUP = Fd.Inputted_RUP
        ' This is RUP as a percentage of CP. Example: RUP 6 with CP 20 gives 6 / 0.2 = 30. With CP
        ' of zero there is no usable percentage, so the result is set to 0.
        Inputted_RUP_Percent_of_CP = If(Fd.CP <> 0, Fd.Inputted_RUP / (Fd.CP / 100), 0)
        ' Example: CP 20 minus RUP 6 gives 14, in the same units as CP.
        Inputted_FermentableCP = Fd.CP - Fd.Inputted_RUP
        ' This reads back the text percentage just stored two lines up and converts it to a number
        ' for the subtraction, so it must stay after that line. Example: 100 - 30 = 70.
        Inputted_RUP_Percent_of_RUP_FermentableCP = 100 - Inputted_RUP_Percent_of_CP
        ' NEg and NEm fill row indexes 219 and 220 through the same two conversions as NEl_3X. TDN
        ' fills row 221 as stored.
        Inputted_NEg = Fd.Inputted_NEg
        Inputted_NEm = Fd.Inputted_NEm
        Inputted_TDN = Fd.Inputted_TDN
        ' The eighteen toxin values fill row indexes 223 to 240.
        Aflatoxin_B1 = Fd.Aflatoxin_B1
        Aflatoxin_B2 = Fd.Aflatoxin_B2
        Aflatoxin_G1 = Fd.Aflatoxin_G1
        Aflatoxin_G2 = Fd.Aflatoxin_G2
        Vomitoxin = Fd.Vomitoxin
        DON_3_Acetyl = Fd.DON_3_Acetyl
        DON_15_Acetyl = Fd.DON_15_Acetyl
        Zearalenone = Fd.Zearalenone
        Ochratoxin = Fd.Ochratoxin
        T2 = Fd.T2
        Fumonisin_B1 = Fd.Fumonisin_B1
        Fumonisin_B2 = Fd.Fumonisin_B2
        Fumonisin_B3 = Fd.Fumonisin_B3
        Mold = Fd.Mold
        Ergot = Fd.Ergot
        Slaframine = Fd.Slaframine
        Patulin = Fd.Patulin
        Citrinin = Fd.Citrinin
        ' Urea, Vegetable_Fat, Animal_Protein, Salt and Gosypol fill row indexes 242 to 246.
        Urea = Fd.Urea
        Vegetable_Fat = Fd.Vegetable_Fat
        Animal_Protein = Fd.Animal_Protein
        Salt = Fd.Salt
        Gosypol = Fd.Gosypol
        ' LipolysisRate and AdjFactor fill row indexes 248 and 249, between two spacer rows.
        LipolysisRate = Fd.LipolysisRate
        AdjFactor = Fd.AdjFactor

        ' The limits and default amounts are converted by DisplayWeight and kept as text. They are
        ' read back by CSng in the rows at the end of the column.
        LDC_Opt_Min = DisplayWeight(Fd.LDC_Opt_Min)
        LDC_Opt_Max = DisplayWeight(Fd.LDC_Opt_Max)
        LBC_Opt_Min = DisplayWeight(Fd.LBC_Opt_Min)
        LBC_Opt_Max = DisplayWeight(Fd.LBC_Opt_Max)
        DC_Opt_Min = DisplayWeight(Fd.DC_Opt_Min)
        DC_Opt_Max = DisplayWeight(Fd.DC_Opt_Max)
        RH_Opt_Min = DisplayWeight(Fd.RH_Opt_Min)
        RH_Opt_Max = DisplayWeight(Fd.RH_Opt_Max)
        GF_Opt_Min = DisplayWeight(Fd.GF_Opt_Min)
        GF_Opt_Max = DisplayWeight(Fd.GF_Opt_Max)
        DP_Opt_Min = DisplayWeight(Fd.DP_Opt_Min)
        DP_Opt_Max = DisplayWeight(Fd.DP_Opt_Max)

        ' The defaults go through the same DisplayWeight call as the limits above, so each default
        ' shows in the same unit as its min and max.
        LDC_Default = DisplayWeight(Fd.LDC_DefaultAmt)
        LBC_Default = DisplayWeight(Fd.LBC_DefaultAmt)
        DC_Default = DisplayWeight(Fd.DC_DefaultAmt)
        RH_Default = DisplayWeight(Fd.RH_DefaultAmt)
        GF_Default = DisplayWeight(Fd.GF_DefaultAmt)
        DP_Default = DisplayWeight(Fd.DP_DefaultAmt)

        'next lines populate feed values into column
        'Define text cell type
        Dim TextCellTypeObj As New TextCellType
        Dim ButtonCellTypeObj As New ButtonCellType

        'define date/time cell type
        Dim dtmDateTimeCellTypeObj As New DateTimeCellType

        'set date properties
        With dtmDateTimeCellTypeObj
            ' ShortDate formats the three date cells as a short date. MaximumDate, set next, is
            ' the only bound given to them here.
            .DateTimeFormat = DateTimeFormat.ShortDate
            ' Now is read once, when the column is filled. This one cell type object is shared by
            ' the last update, price update and lab date cells. All three therefore reject dates
            ' later than that moment, and changing a property on it changes all three.
            .MaximumDate = Now
        End With

        'now set values into column
        With fpData.Sheets(0)
            ' Rows are positional. Each value lands in the row reached by counting increments from
            ' 0, and only this order ties a value to its row label. Every row takes exactly one
            ' increment, including spacer rows that receive only a lock. Adding, removing or
            ' swapping one step moves every later value by a row, so the sheet's labels have to
            ' change with it.
            intRowCount = 0

            ' Row index 0, the feed name. Every text row in this call uses the one TextCellTypeObj
            ' created above.
            .Cells(intRowCount, idx).CellType = TextCellTypeObj
            ' The name row has no lock of its own and follows the column setting at the end.
            .Cells(intRowCount, idx).Value = name
            intRowCount = intRowCount + 1
            ' This row gets only a lock and no value. Spacer rows like it still count toward the
            ' row positions.
            .Cells(intRowCount, idx).Locked = True
            ' The spacer above, at row index 1, sets only Locked. No spacer in this method writes
            ' a CellType or a Value, so whatever a spacer cell held before the call stays there
            ' through every refill.
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = TextCellTypeObj
            .Cells(intRowCount, idx).Value = source
            ' Source, source ID, mill ID and last edited by are each locked at cell level. They
            ' are read-only in every case.
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = TextCellTypeObj
            .Cells(intRowCount, idx).Value = source_id
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = TextCellTypeObj
            .Cells(intRowCount, idx).Value = mill_id
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1
            ' Row index 5. Decimal2Cell and Decimal4Cell are not created in this method, unlike
            ' the text, combo and date cell types above.
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = price
            ' The price row is unlocked at cell level, so it stays editable even when the column
            ' is locked at the end.
            .Cells(intRowCount, idx).Locked = False
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = TextCellTypeObj
            .Cells(intRowCount, idx).Value = lastEditedBy
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = dtmDateTimeCellTypeObj
            .Cells(intRowCount, idx).Value = lastUpdateDate
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = dtmDateTimeCellTypeObj
            .Cells(intRowCount, idx).Value = priceLastUpdateDate
            intRowCount = intRowCount + 1
            ' Row index 9 uses the seventeen-entry combo built above.
            .Cells(intRowCount, idx).CellType = cbTypeCategory
            ' The combo entries are RM strings, and FeedType is passed through CultureSpecificVal
            ' here rather than set as stored.
            .Cells(intRowCount, idx).Value = CultureSpecificVal(FeedCategory)
            intRowCount = intRowCount + 1
            ' Row index 10. The cell value is the Boolean itself, while the combo's two entries
            ' are the RM.GetString texts for True and False.
            .Cells(intRowCount, idx).CellType = cbTypeAdd
            .Cells(intRowCount, idx).Value = purch
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            ' Density is parsed before conversion, so empty or non-numeric text throws here. The
            ' cell shows the value after DisplayKGPerCubicMeter, not the stored one.
            .Cells(intRowCount, idx).Value = DisplayKGPerCubicMeter(CSng(density))
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = TextCellTypeObj
            .Cells(intRowCount, idx).Value = alt_id1
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = TextCellTypeObj
            .Cells(intRowCount, idx).Value = alt_id2
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = TextCellTypeObj
            .Cells(intRowCount, idx).Value = alt_id3
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = TextCellTypeObj
            .Cells(intRowCount, idx).Value = alt_id4
            intRowCount = intRowCount + 1

            ' Row index 16. Unlike the sample description row two rows down, the tag ID row sets
            ' no lock and follows the column.
            .Cells(intRowCount, idx).CellType = TextCellTypeObj
            .Cells(intRowCount, idx).Value = tagID
            intRowCount = intRowCount + 1

            ' This spacer row sits between the tag ID and the lab sample rows. It takes one
            ' position like any value row.
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1

            ' Row index 18, the first of the three lab rows at 18, 19 and 20.
            .Cells(intRowCount, idx).CellType = TextCellTypeObj
            .Cells(intRowCount, idx).Value = sampleDesc
            ' The sample description row is always unlocked at cell level, so a sample can be
            ' added to a feed that has none.
            .Cells(intRowCount, idx).Locked = False
            intRowCount = intRowCount + 1

            ' Row index 19. Both branches set a value and a lock, so this cell's previous content
            ' and lock are overwritten either way.
            .Cells(intRowCount, idx).CellType = TextCellTypeObj
            ' sampleDesc holds the same text as Fd.Lab here, so it decides the branch. Without a
            ' lab sample the ID row shows the translated N/A and is locked at cell level. This
            ' keeps an ID from being typed in while no sample description exists.
            If sampleDesc <> "" Then
                .Cells(intRowCount, idx).Value = sampleID
                .Cells(intRowCount, idx).Locked = False
            Else
                .Cells(intRowCount, idx).Value = RM.GetString("N/A")
                .Cells(intRowCount, idx).Locked = True
            End If
            intRowCount = intRowCount + 1

            ' The cell type follows the branch. A lab sample gives a date cell, otherwise the cell
            ' is text holding N/A. Code reading this row back can therefore meet either a date or
            ' text.
            If sampleDesc <> "" Then
                ' Row index 20. Both branches set the cell type along with the value. Refilling
                ' the column for a feed in the other lab state switches the type as well as the
                ' value.
                .Cells(intRowCount, idx).CellType = dtmDateTimeCellTypeObj
                .Cells(intRowCount, idx).Value = labSubmissionDate
                .Cells(intRowCount, idx).Locked = False
            Else
                .Cells(intRowCount, idx).CellType = TextCellTypeObj
                .Cells(intRowCount, idx).Value = RM.GetString("N/A")
                .Cells(intRowCount, idx).Locked = True
            End If
            intRowCount = intRowCount + 1

            ' This spacer row sits between the lab rows and DM. Dropping it would move every
            ' nutrient up by one row.
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1

            ' Each number text formed above is read back with CSng in the same culture. Text that
            ' is empty or not numeric makes CSng throw. The fill then stops partway, and later
            ' rows keep whatever they held before.
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(DM)
            intRowCount = intRowCount + 1

            ' Conc, Forage, CP and SP fill row indexes 23 to 26, and the three protein pairs
            ' follow at 27 to 32.
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Conc)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Forage)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(CP)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(SP)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(NPN1)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            ' NPN2 was computed as a product and stored as text, so this parse reads back the
            ' figure that was formed in the current culture.
            .Cells(intRowCount, idx).Value = CSng(NPN2)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(ADIP1)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(ADIP2)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(NDIP1)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(NDIP2)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(IUN_Ross)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            ' The five acids fill row indexes 34 to 38.
            .Cells(intRowCount, idx).Value = CSng(Acetic)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Propionic)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Butyric)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Lactic)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(OtherOas)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Sugar)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Starch)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(SolFiber)
            ' SolFiber is locked at cell level, so it stays read-only even when the column is
            ' unlocked at the end.
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(ADF)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(NDF)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            ' CHO_B1_kd and CHO_B3_kd, at row indexes 44 and 45, carry no cell-level lock, unlike
            ' CHO_A1_kd at row 160. They take the column setting.
            .Cells(intRowCount, idx).Value = CSng(CHO_B1_kd)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(CHO_B3_kd)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(uNDF)
            ' uNDF is locked at cell level, so it stays read-only even when the column is unlocked
            ' at the end.
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(dStarch2)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(dStarch7)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(peNDF)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Lignin1)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Lignin2)
            intRowCount = intRowCount + 1
            ' Ash, EE and TFA_EE fill row indexes 52, 53 and 54.
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Ash)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(EE)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(TFA_EE)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            ' The per-weight conversion runs first, then the energy unit conversion. NEg and NEm
            ' further down use the same chain.
            .Cells(intRowCount, idx).Value = DisplayEnergy(DisplayPerWeight(CSng(NEl_3X)))
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(TSI)
            intRowCount = intRowCount + 1
            ' Row index 57. The text is parsed twice, once for the value and once for the colour
            ' test. Both parses read the same two-decimal text.
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(TotalCheck)
            ' The compare is exact, but it runs on the two-decimal rounded value. A sum of 99.996
            ' formats as 100.00 and stays black, while 99.994 becomes 99.99 and turns red. Totals
            ' above 100 turn red too.
            If CSng(TotalCheck) <> 100 Then
                .Cells(intRowCount, idx).ForeColor = Color.Red
            Else
                ' Black is set explicitly so a cell that was red for an earlier feed does not stay
                ' red when this column is filled again.
                .Cells(intRowCount, idx).ForeColor = Color.Black
            End If
            intRowCount = intRowCount + 1

            ' Spacer at row index 58, between TotalCheck and the minerals.
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1

            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Ca)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(P)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Mg)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(K)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(S)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Na)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Cl)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Fe)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Zn)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Cu)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Mn)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Se)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Co)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(I)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            ' Only vitamins A, D and E go through DisplayPerWeight. The rows after them are shown
            ' as stored.
            .Cells(intRowCount, idx).Value = DisplayPerWeight(CSng(VitA))
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = DisplayPerWeight(CSng(VitD))
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = DisplayPerWeight(CSng(VitE))
            intRowCount = intRowCount + 1
            ' From Niacin through Ractopamine the values go in as the text formed above, without
            ' CSng. They are shown with four decimals.
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Niacin
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Biotin
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Choline
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Chromium1
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Menadione
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Vit_C
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Riboflavin
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = PantothenicAcid
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Pyridoxine
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = FolicAcid
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Vit_B12
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Org_Chromium
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Org_Zinc
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Org_Copper
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Org_Manganese
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Org_Selenium
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Org_Cobalt
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Org_Fe
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Carotene
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Beta_Carotene
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Thiamine
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Natural_Vit_E
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Molybdenum
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = P_Avail
            intRowCount = intRowCount + 1

            ' Spacer at row index 100, after P_Avail and before the Monensin rows.
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1

            ' Row index 101 starts the rows from Monensin to Ractopamine, which end at 132.
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Monensin
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Lasalocid
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Decoquinate
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Yeast
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Beta_Agonist
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Virginiamycin
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Aureomycin
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Chlortetracycline
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Oxytetracycline
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Salinomycin
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Zinc_Bacitracin
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Enzymes
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Toxin_Binders
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Flavor
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Amprolium
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Bambermycin
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Fenbendazole
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = MGA
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Neomycin_Base
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Rabon
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Rumatel
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Tylosin
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Tilmicosin
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = EDDI
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Altosid
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Clarifly
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Zilpaterol
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = BMD
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Sulfamethazine
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Laidlomycin
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Poloxalene
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal4Cell
            .Cells(intRowCount, idx).Value = Ractopamine
            intRowCount = intRowCount + 1

            ' Spacer at row index 133.
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1

            ' Row index 134 starts the amino acids. From here the rows use Decimal2Cell and CSng
            ' again.
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Met)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Lys)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Arg)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Thr)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Leu)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Ile)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Val)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(His)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Phe)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Trp)
            intRowCount = intRowCount + 1

            ' Spacer at row index 144, before the fat block.
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1

            ' Row index 145 starts the fat block, which runs to EPA at 158.
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            ' TFA_EE also fills a row in the nutrient block above. The two rows are separate cells
            ' holding the same value.
            .Cells(intRowCount, idx).Value = CSng(TFA_EE)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Glycerol)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(C12_0)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(C14_0)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(C16_0)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(C16_1)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(C18_0)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(C18_1_Trans)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(C18_1_Cis)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(C18_2)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(C18_3)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(OtherLipid)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(DHA)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(EPA)
            intRowCount = intRowCount + 1

            ' Spacer at row index 159.
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1

            ' Row index 160 starts the rate rows, which end with Prot_C_kd at 170.
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(CHO_A1_kd)
            ' Only this first rate row is unlocked at cell level. The other rate rows carry no
            ' lock of their own, so they follow the column setting at the end.
            .Cells(intRowCount, idx).Locked = False
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(CHO_A2_kd)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(CHO_A3_kd)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(CHO_A4_kd)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(CHO_B2_kd)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(CHO_C_kd)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Prot_A_kd)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Prot_B1_kd)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Prot_B2_kd)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Prot_B3_kd)
            ' Any Forage value above zero counts, even 0.01, and zero or a negative value leaves
            ' the row editable. CDbl throws if Forage is not numeric text. Prot_C_kd below has no
            ' lock of its own.
            If CDbl(Forage) > 0 Then 'make it read only if a forage
                .Cells(intRowCount, idx).Locked = True
            Else
                .Cells(intRowCount, idx).Locked = False
            End If
            intRowCount = intRowCount + 1
            ' Row index 170, the last rate row. It sets no lock of its own.
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Prot_C_kd)
            intRowCount = intRowCount + 1

            ' Spacer at row index 171.
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1

            ' Row index 172 starts the bioavailability rows, ending with VitE_BioAvail at 188.
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Ca_BioAvail)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(P_BioAvail)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Mg_BioAvail)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(K_BioAvail)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(S_BioAvail)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Na_BioAvail)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Cl_BioAvail)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Fe_BioAvail)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Zn_BioAvail)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Cu_BioAvail)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Mn_BioAvail)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Se_BioAvail)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Co_BioAvail)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(I_BioAvail)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(VitA_BioAvail)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(VitD_BioAvail)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(VitE_BioAvail)
            intRowCount = intRowCount + 1
            ' This spacer row follows the bioavailability rows.
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1

            ' Row index 190 starts the ID rows, ending with OtherLipid_ID at 213.
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(CHO_A1_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(CHO_A2_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(CHO_A3_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(CHO_A4_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(CHO_B1_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(CHO_B2_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(CHO_B3_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(CHO_C_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Prot_A_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Prot_B1_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Prot_B2_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Prot_B3_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Prot_C_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            ' Fat_ID at row index 203 sits between Prot_C_ID and the fatty acid IDs.
            .Cells(intRowCount, idx).Value = CSng(Fat_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(C12_0_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(C14_0_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(C16_0_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(C16_1_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(C18_0_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(C18_1_Trans_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(C18_1_Cis_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(C18_2_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(C18_3_ID)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(OtherLipid_ID)
            intRowCount = intRowCount + 1
            ' Spacer at row index 214.
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1

            ' Row index 215 starts the inputted values, which run to TDN at 221.
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Inputted_RUP)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            ' Row index 216. With CP 0 and RUP 3 this row shows 0, and the fermentable CP row
            ' shows 0 - 3 = -3. Row 218 then shows 100 - 0 = 100. Nothing in this method limits
            ' those results to a range.
            .Cells(intRowCount, idx).Value = CSng(Inputted_RUP_Percent_of_CP)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Inputted_FermentableCP)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Inputted_RUP_Percent_of_RUP_FermentableCP)
            intRowCount = intRowCount + 1

            ' Row indexes 219 and 220 use the same DisplayPerWeight then DisplayEnergy chain as
            ' NEl_3X at row 55.
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = DisplayEnergy(DisplayPerWeight(CSng(Inputted_NEg)))
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = DisplayEnergy(DisplayPerWeight(CSng(Inputted_NEm)))
            intRowCount = intRowCount + 1
            ' Row index 221, TDN, parsed with no unit conversion.
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Inputted_TDN)
            intRowCount = intRowCount + 1

            ' Spacer at row index 222.
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1

            ' Row index 223 starts the toxin rows, ending with Citrinin at 240.
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            ' The toxin values also go in as text without CSng, shown with two decimals.
            .Cells(intRowCount, idx).Value = Aflatoxin_B1
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = Aflatoxin_B2
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = Aflatoxin_G1
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = Aflatoxin_G2
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = Vomitoxin
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = DON_3_Acetyl
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = DON_15_Acetyl
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = Zearalenone
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = Ochratoxin
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = T2
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = Fumonisin_B1
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = Fumonisin_B2
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = Fumonisin_B3
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = Mold
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = Ergot
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = Slaframine
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = Patulin
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = Citrinin
            intRowCount = intRowCount + 1

            ' Spacer at row index 241.
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1

            ' Row index 242 starts five CSng rows that end with Gosypol at 246.
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Urea)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Vegetable_Fat)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Animal_Protein)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Salt)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(Gosypol)
            intRowCount = intRowCount + 1

            ' Spacer at row index 247.
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1

            ' Row indexes 248 and 249.
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(LipolysisRate)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(AdjFactor)
            intRowCount = intRowCount + 1

            ' Spacer at row index 250.
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1

            ' Row indexes 251 to 262 hold the limits, min then max for each prefix: LDC at 251 and
            ' 252, LBC at 253 and 254, DC at 255 and 256, RH at 257 and 258, GF at 259 and 260,
            ' and DP at 261 and 262.
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(LDC_Opt_Min)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(LDC_Opt_Max)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(LBC_Opt_Min)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(LBC_Opt_Max)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(DC_Opt_Min)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(DC_Opt_Max)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(RH_Opt_Min)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(RH_Opt_Max)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(GF_Opt_Min)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(GF_Opt_Max)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(DP_Opt_Min)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(DP_Opt_Max)
            intRowCount = intRowCount + 1

            ' Spacer at row index 263.
            .Cells(intRowCount, idx).Locked = True
            intRowCount = intRowCount + 1

            ' Row indexes 264 to 269 hold the defaults in the same prefix order as the limits, LDC
            ' first and DP last.
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(LDC_Default)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(LBC_Default)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(DC_Default)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(RH_Default)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(GF_Default)
            intRowCount = intRowCount + 1
            .Cells(intRowCount, idx).CellType = Decimal2Cell
            .Cells(intRowCount, idx).Value = CSng(DP_Default)
            ' After this increment intRowCount is 270, one past the last row written.
            intRowCount = intRowCount + 1

            ' The width is taken after every row is filled, so it fits the widest value. Moved
            ' earlier, it would size the column to part of the content.
            .Columns(idx).Width = .Columns(idx).GetPreferredWidth

            ' Centring is set once for the whole column, text and number rows alike.
            .Columns(idx).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

            ' allowEditForCurrentUser is False only when the feed is Unlockable and its Source
            ' matches the current user, and that is the one case that unlocks the column here.
            ' Every other feed leaves the column locked. In Spread a Locked value set on a single
            ' cell takes precedence over the column's value. So the rows given their own Locked
            ' above keep it whichever branch runs: price, sample description, sample ID, lab date,
            ' SolFiber, uNDF, CHO_A1_kd, Prot_B3_kd and the spacer rows.
            If allowEditForCurrentUser = False Then
                .Columns(idx).Locked = False
            Else
                .Columns(idx).Locked = True
            End If
        End With
    End Sub

End Class
