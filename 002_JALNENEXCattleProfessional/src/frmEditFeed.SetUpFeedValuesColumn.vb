#Region "Imports"
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Source
Imports JALNENEX.Data_Services
Imports ExpressionEvaluator
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports System.Data.SqlClient
Imports System.Text
#End Region

Partial Public Class frmEditFeed
    Inherits Form

#Region "Utilities"

    'This function updates a column with the values from the feed object
    Public Sub SetUpFeedValuesColumn(ByVal Fd As clsFeed, ByVal col As Integer)
        ' Only column 1 copies CP, SP and NDF into curCP, curSP and curNDF; filling any other
        ' column leaves those fields unchanged. Column 1 is also the only column locked as a whole
        ' at the end. Only column 2 gets the drop-down cells for feed type and purchased.
        If col = 1 Then
            ' curCP, curSP and curNDF are not declared in this method, so what is written here
            ' stays on the form after the call returns. A later fill of column 1 with another feed
            ' replaces all three before any grid cell is touched.
            curCP = Fd.CP
            curSP = Fd.SP
            curNDF = Fd.NDF
        End If

        ' i is the row cursor for the whole fill. It is set to zero only inside the With block,
        ' and every cell below is addressed through it, never by a literal row number.
        Dim i As Integer
        ' The name ends up as plain text at row 0, the first row the fill writes.
        Dim Name As String = Fd.Name
        Dim Source As String = Fd.Source
        Dim Source_ID As String = Fd.SourceID
        Dim Mill As String = Fd.Mill_ID
        ' Price is kept as a Single after DisplayPerTon, so row 5 receives a number and not text.
        ' Unlike the nutrient values, it is never turned into a string and parsed back.
        Dim Price As Single = DisplayPerTon(Fd.WorkingPrice)
        Dim LastEditedBy As String = Fd.LastEditedBy
        ' Both update dates stay typed as Date and later go into the shared dateCell at rows 7 and
        ' 8. A stored date later than this fill lies past that cell's MaximumDate.
        Dim LastUpdateDate As Date = Fd.LastUpdateDate
        Dim LastPriceUpdateDate As Date = Fd.Price_LastUpdateDate
        Dim Lab As String
        Dim LabSampID As String
        Dim LabSampSubmissionDate As Date
        ' The lab submission date goes through CDate only when a lab is named, so a feed with no
        ' lab never converts its LabSubmissionDate. The 1/1/1900 value is never shown, because the
        ' date row shows the N/A text whenever Lab is empty.
        If Fd.Lab <> "" Then
            ' When a lab is named, all three lab values come from the feed. The later branches
            ' test only Lab, so an empty Lab hides a sample ID or date that the feed may still
            ' hold.
            Lab = Fd.Lab
            LabSampID = Fd.LabSampleID
            ' CDate reads LabSubmissionDate with the current culture. A value it cannot read as a
            ' date raises InvalidCastException here, before any cell of the column has been
            ' written.
            LabSampSubmissionDate = CDate(Fd.LabSubmissionDate)
        Else
            ' These values keep Lab, LabSampID and LabSampSubmissionDate assigned on both paths.
            ' Only the empty Lab is tested later; the placeholder ID and date are never placed in
            ' a cell.
            Lab = ""
            LabSampID = ""
            LabSampSubmissionDate = #1/1/1900#
        End If
        ' FeedType is read twice. Here it goes through CultureSpecificVal for row 9, and near the
        ' end Fd.FeedType is read again, unchanged, to choose the decimal setting for the limit
        ' rows.
        Dim FeedType As String = Fd.FeedType
        ' Purchased stays a Boolean until it reaches CultureSpecificVal for row 10. That happens
        ' in both arms of the col = 2 branch.
        Dim Purchased As Boolean = Fd.Purchased
        ' Density is turned into a string and parsed back with CSng at row 11.
        ' DisplayKGPerCubicMeter is applied only at that point, so the stored value itself is
        ' never changed.
        Dim Density As String = CStr(Fd.Density)
        Dim Alt_ID_1 As String = Fd.Alt_ID_1
        Dim Alt_ID_2 As String = Fd.Alt_ID_2
        Dim Alt_ID_3 As String = Fd.Alt_ID_3
        Dim Alt_ID_4 As String = Fd.Alt_ID_4
        Dim TAG_ID As String = Fd.TAG_ID
        ' Numeric fields become strings here and are parsed back with CSng or CDbl when written.
        ' Both steps use the current culture, so the grid gets only the digits that CStr kept.
        Dim DM As String = CStr(Fd.DM)
        ' Conc goes to row 23, between DM at row 22 and Forage at row 24.
        Dim Conc As String = CStr(Fd.Conc)
        ' Forage has two uses: it is shown at row 24, and CDbl parses it again to decide the lock
        ' on Prot_B3. A Forage of 0 or less leaves that cell unlocked.
        Dim Forage As String = CStr(Fd.Forage)
        ' CP is shown at row 25. The derived rows (ADIP_protein, NDIP_protein, Total and the
        ' inputted RUP and RDP values) read Fd.CP directly, not this string.
        Dim CP As String = CStr(Fd.CP)
        Dim SP As String = CStr(Fd.SP)
        ' RDP holds Fd.EE, and the row it fills comes right after Ash. RUP, two lines below, holds
        ' Fd.uNDF.
        Dim RDP As String = CStr(Fd.EE)
        ' CHO_B1 and CHO_B3 fill rows 44 and 45, right after NDF. The other CHO and protein rate
        ' rows come much later, in the block that starts at row 163.
        Dim CHO_B1 As String = CStr(Fd.CHO_B1_kd)
        Dim CHO_B3 As String = CStr(Fd.CHO_B3_kd)
        Dim RUP As String = CStr(Fd.uNDF)
        ' dStarch2 and dStarch7 land at rows 47 and 48, right after the uNDF row.
        Dim dStarch2 As String = CStr(Fd.dStarch2)
        Dim dStarch7 As String = CStr(Fd.dStarch7)
        ' NPN is shown as stored at row 27, and scaled by SP at row 28.
        Dim NPN As String = CStr(Fd.NPN)
        ' NPN is scaled by SP taken as a fraction. With NPN 40 and SP 30 the row shows 40 * 0.30 =
        ' 12.
        Dim NPN_SP As String = CStr(Fd.NPN * (Fd.SP / 100))
        Dim ADIP As String = CStr(Fd.ADIP)
        ' This uses the same scaling as NPN_SP, with CP as the base. ADIP 10 with CP 20 gives 10 *
        ' 0.20 = 2 at row 30, below the raw ADIP at row 29.
        Dim ADIP_protein As String = CStr(Fd.ADIP * (Fd.CP / 100))
        Dim NDIP As String = CStr(Fd.NDIP)
        ' NDIP is scaled by CP in the same way: NDIP 25 with CP 16 gives 25 * 0.16 = 4 at row 32,
        ' below the raw NDIP at row 31.
        Dim NDIP_protein As String = CStr(Fd.NDIP * (Fd.CP / 100))
        Dim IUN_Ross As String = CStr(Fd.IUN_Ross)
        ' Acetic, Propionic, Butyric, Lactic and OtherOas fill rows 34 to 38, and all five also
        ' enter the Total sum.
        Dim Acetic As String = CStr(Fd.Acetic)
        Dim Propionic As String = CStr(Fd.Propionic)
        Dim Butyric As String = CStr(Fd.Butyric)
        Dim Lactic As String = CStr(Fd.Lactic)
        Dim OtherOA As String = CStr(Fd.OtherOas)
        ' Sugar, Starch and SolFiber fill rows 39 to 41 and are also terms of Total. SolFiber is
        ' the only one of the three whose cell is locked.
        Dim Sugar As String = CStr(Fd.Sugar)
        Dim Starch As String = CStr(Fd.Starch)
        Dim SolFiber As String = CStr(Fd.SolFiber)
        ' ADF is shown at row 42 but is left out of Total. NDF, at row 43, is included.
        Dim ADF As String = CStr(Fd.ADF)
        Dim NDF As String = CStr(Fd.NDF)
        ' peNDF goes to row 49, after the two dStarch rows and before the two lignin rows.
        Dim peNDF As String = CStr(Fd.peNDF)
        Dim Lignin As String = CStr(Fd.Lignin)
        ' Lignin is scaled by NDF taken as a fraction: lignin 8 with NDF 40 gives 8 * 0.40 = 3.2.
        Dim Lignin_fromNDF As String = CStr(Fd.Lignin * (Fd.NDF / 100))
        ' Ash goes to row 52 and is the last term of Total. The EE row comes right after it, at
        ' row 53.
        Dim Ash As String = CStr(Fd.Ash)
        ' NEl_3X is stored in one unit system and converted only when written at row 55. The
        ' string here holds the raw stored value.
        Dim NEl_3X As String = CStr(Fd.NEl_3X)
        Dim TSI As String = CStr(Fd.TSI)
        ' The sum is rounded to two decimals before the check at the Total row. A raw sum of
        ' 99.996 formats as "100.00" and shows black; 99.994 formats as "99.99" and shows red.
        Dim Total As String = Format(Fd.CP + Fd.EE + Fd.Acetic + Fd.Propionic + Fd.Butyric + Fd.Lactic + Fd.OtherOas + Fd.Sugar + Fd.Starch + Fd.SolFiber + Fd.NDF + Fd.Ash, "0.00")
        ' The macro minerals and trace minerals, from Ca through Iodine, fill rows 59 to 72 as
        ' two-decimal numbers with no conversion.
        Dim Ca As String = CStr(Fd.Ca)
        Dim P As String = CStr(Fd.P)
        Dim Mg As String = CStr(Fd.Mg)
        Dim K As String = CStr(Fd.K)
        Dim S As String = CStr(Fd.S)
        Dim Na As String = CStr(Fd.Na)
        Dim Cl As String = CStr(Fd.Cl)
        Dim Fe As String = CStr(Fd.Fe)
        Dim Zn As String = CStr(Fd.Zn)
        Dim Cu As String = CStr(Fd.Cu)
        Dim Mn As String = CStr(Fd.Mn)
        Dim Se As String = CStr(Fd.Se)
        Dim Co As String = CStr(Fd.Co)
        ' The Iodine variable reads Fd.I, and its row is 72, the last of the mineral block.
        Dim Iodine As String = CStr(Fd.I)
        ' Vitamins A, D and E are kept raw here. Their weight conversion happens when they are
        ' written at rows 73 to 75.
        Dim VitA As String = CStr(Fd.VitA)
        Dim Vit_D As String = CStr(Fd.VitD)
        Dim Vit_E As String = CStr(Fd.VitE)
        ' Niacin through Avail_P are 24 values that fill rows 76 to 99 in the four-decimal block.
        Dim Niacin As String = CStr(Fd.Niacin)
        Dim Biotin As String = CStr(Fd.Biotin)
        Dim Choline As String = CStr(Fd.Choline)
        Dim Chromium As String = CStr(Fd.Chromium)
        Dim Menadione As String = CStr(Fd.Menadione)
        Dim Vit_C As String = CStr(Fd.Vit_C)
        Dim Riboflavin As String = CStr(Fd.Riboflavin)
        Dim Pantothenic_Acid As String = CStr(Fd.PantothenicAcid)
        Dim Pyridoxine As String = CStr(Fd.Pyridoxine)
        Dim Folic_Acid As String = CStr(Fd.FolicAcid)
        Dim Vit_B12 As String = CStr(Fd.Vit_B12)
        Dim Org_Chromium As String = CStr(Fd.Org_Chromium)
        Dim Org_Zinc As String = CStr(Fd.Org_Zinc)
        Dim Org_Copper As String = CStr(Fd.Org_Copper)
        Dim Org_Mn As String = CStr(Fd.Org_Manganese)
        Dim Org_Selenium As String = CStr(Fd.Org_Selenium)
        Dim Org_Cobalt As String = CStr(Fd.Org_Cobalt)
        ' Org_Iron reads Fd.Organic_Fe and Org_Mn reads Fd.Org_Manganese. The property names
        ' differ from the variable names, so a search by variable name alone misses them.
        Dim Org_Iron As String = CStr(Fd.Organic_Fe)
        Dim Carotene As String = CStr(Fd.Carotene)
        Dim Beta_Carotene As String = CStr(Fd.Beta_Carotene)
        Dim Thiamine As String = CStr(Fd.Thiamine)
        Dim Natural_VitE As String = CStr(Fd.Natural_Vit_E)
        Dim Molybdenum As String = CStr(Fd.Molybdenum)
        ' Avail_P reads Fd.P_Avail, which is a different property from the P_BioAvail read further
        ' down for row 176.
        Dim Avail_P As String = CStr(Fd.P_Avail)
        ' Fd.Monensin fills two rows: 101 as stored, and 102 after Display_Weight_g_Ton.
        Dim Monensin As String = CStr(Fd.Monensin)
        Dim Monensin_g_t As String = CStr(Fd.Monensin)
        ' Lasalocid through Ractopamine fill rows 103 to 133 in this order, each as text in a
        ' four-decimal cell.
        Dim Lasalocid As String = CStr(Fd.Lasalocid)
        Dim Decoquinate As String = CStr(Fd.Decoquinate)
        Dim Yeast As String = CStr(Fd.Yeast)
        Dim Beta_Agonist As String = CStr(Fd.Beta_Agonist)
        Dim Virginiamycin As String = CStr(Fd.Virginiamycin)
        Dim Aureomycin As String = CStr(Fd.Aureomycin)
        Dim Chlortetracycline As String = CStr(Fd.Chlortetracycline)
        Dim Oxytetracycline As String = CStr(Fd.Oxytetracycline)
        Dim Salinomycin As String = CStr(Fd.Salinomycin)
        Dim Zinc_Bacitracin As String = CStr(Fd.Zinc_Bacitracin)
        Dim Enzymes As String = CStr(Fd.Enzymes)
        Dim Toxin_Binders As String = CStr(Fd.Toxin_Binders)
        Dim Flavor As String = CStr(Fd.Flavor)
        Dim Amprolium As String = CStr(Fd.Amprolium)
        Dim Bambermycin As String = CStr(Fd.Bambermycin)
        Dim Fenbendazole As String = CStr(Fd.Fenbendazole)
        Dim MGA As String = CStr(Fd.MGA)
        ' The Neomycin variable reads Fd.Neomycin_Base.
        Dim Neomycin As String = CStr(Fd.Neomycin_Base)
        Dim Rabon As String = CStr(Fd.Rabon)
        Dim Rumatel As String = CStr(Fd.Rumatel)
        Dim Tylosin As String = CStr(Fd.Tylosin)
        Dim Tilmicosin As String = CStr(Fd.Tilmicosin)
        Dim EDDI As String = CStr(Fd.EDDI)
        Dim Altosid As String = CStr(Fd.Altosid)
        Dim Clarifly As String = CStr(Fd.Clarifly)
        Dim Zilpaterol As String = CStr(Fd.Zilpaterol)
        Dim BMD As String = CStr(Fd.BMD)
        Dim Sulfamethazine As String = CStr(Fd.Sulfamethazine)
        Dim Laidlomycin As String = CStr(Fd.Laidlomycin)
        Dim Poloxalene As String = CStr(Fd.Poloxalene)
        Dim Ractopamine As String = CStr(Fd.Ractopamine)
        ' The ten amino acids from Met to Trp fill rows 135 to 144 in this order.
        Dim Met As String = CStr(Fd.Met)
        Dim Lys As String = CStr(Fd.Lys)
        Dim Arg As String = CStr(Fd.Arg)
        Dim Thr As String = CStr(Fd.Thr)
        Dim Leu As String = CStr(Fd.Leu)
        Dim Ile As String = CStr(Fd.Ile)
        Dim Val As String = CStr(Fd.Val)
        Dim His As String = CStr(Fd.His)
        Dim Phe As String = CStr(Fd.Phe)
        Dim Trp As String = CStr(Fd.Trp)
        ' TFA_EE is parsed twice with CSng, for row 54 and again for row 146. Both cells therefore
        ' show the same number.
        Dim TFA_EE As String = CStr(Fd.TFA_EE)
        Dim Glycerol As String = CStr(Fd.Glycerol)
        Dim C12_0 As String = CStr(Fd.C12_0)
        Dim C14_0 As String = CStr(Fd.C14_0)
        Dim C16_0 As String = CStr(Fd.C16_0)
        Dim C16_1 As String = CStr(Fd.C16_1)
        Dim C18_0 As String = CStr(Fd.C18_0)
        Dim C18_1_Trans As String = CStr(Fd.C18_1_Trans)
        Dim C18_1_Cis As String = CStr(Fd.C18_1_Cis)
        Dim C18_2 As String = CStr(Fd.C18_2)
        Dim C18_3 As String = CStr(Fd.C18_3)
        Dim C18_4 As String = CStr(Fd.C18_4)
        Dim DHA As String = CStr(Fd.DHA)
        Dim EPA As String = CStr(Fd.EPA)
        Dim DPA As String = CStr(Fd.DPA)
        Dim OtherLipid As String = CStr(Fd.OtherLipid)
        ' CHO_A1 through Prot_C fill rows 163 to 173. CHO_B1 and CHO_B3 are not in this block
        ' because they sit at rows 44 and 45.
        Dim CHO_A1 As String = CStr(Fd.CHO_A1_kd)
        Dim CHO_A2 As String = CStr(Fd.CHO_A2_kd)
        Dim CHO_A3 As String = CStr(Fd.CHO_A3_kd)
        Dim CHO_A4 As String = CStr(Fd.CHO_A4_kd)
        Dim CHO_B2 As String = CStr(Fd.CHO_B2_kd)
        Dim CHO_C As String = CStr(Fd.CHO_C_kd)
        Dim Prot_A As String = CStr(Fd.Prot_A_kd)
        Dim Prot_B1 As String = CStr(Fd.Prot_B1_kd)
        Dim Prot_B2 As String = CStr(Fd.Prot_B2_kd)
        Dim Prot_B3 As String = CStr(Fd.Prot_B3_kd)
        Dim Prot_C As String = CStr(Fd.Prot_C_kd)
        ' The seventeen bioavailability values from Ca to VitE fill rows 175 to 191, in the same
        ' element order as the mineral block at rows 59 to 75.
        Dim Ca_BioAvail As String = CStr(Fd.Ca_BioAvail)
        Dim P_BioAvail As String = CStr(Fd.P_BioAvail)
        Dim Mg_BioAvail As String = CStr(Fd.Mg_BioAvail)
        Dim K_BioAvail As String = CStr(Fd.K_BioAvail)
        Dim S_BioAvail As String = CStr(Fd.S_BioAvail)
        Dim Na_BioAvail As String = CStr(Fd.Na_BioAvail)
        Dim Cl_BioAvail As String = CStr(Fd.Cl_BioAvail)
        Dim Fe_BioAvail As String = CStr(Fd.Fe_BioAvail)
        Dim Zn_BioAvail As String = CStr(Fd.Zn_BioAvail)
        Dim Cu_BioAvail As String = CStr(Fd.Cu_BioAvail)
        Dim Mn_BioAvail As String = CStr(Fd.Mn_BioAvail)
        Dim Se_BioAvail As String = CStr(Fd.Se_BioAvail)
        Dim Co_BioAvail As String = CStr(Fd.Co_BioAvail)
        Dim I_BioAvail As String = CStr(Fd.I_BioAvail)
        Dim VitA_BioAvail As String = CStr(Fd.VitA_BioAvail)
        Dim VitD_BioAvail As String = CStr(Fd.VitD_BioAvail)
        Dim VitE_BioAvail As String = CStr(Fd.VitE_BioAvail)
        ' The thirteen carbohydrate and protein _ID values fill rows 193 to 205. Fat_ID follows at
        ' row 206, and the fatty-acid _ID values fill rows 207 to 220.
        Dim CHO_A1_ID As String = CStr(Fd.CHO_A1_ID)
        Dim CHO_A2_ID As String = CStr(Fd.CHO_A2_ID)
        Dim CHO_A3_ID As String = CStr(Fd.CHO_A3_ID)
        Dim CHO_A4_ID As String = CStr(Fd.CHO_A4_ID)
        Dim CHO_B1_ID As String = CStr(Fd.CHO_B1_ID)
        Dim CHO_B2_ID As String = CStr(Fd.CHO_B2_ID)
        Dim CHO_B3_ID As String = CStr(Fd.CHO_B3_ID)
        Dim CHO_C_ID As String = CStr(Fd.CHO_C_ID)
        Dim Prot_A_ID As String = CStr(Fd.Prot_A_ID)
        Dim Prot_B1_ID As String = CStr(Fd.Prot_B1_ID)
        Dim Prot_B2_ID As String = CStr(Fd.Prot_B2_ID)
        Dim Prot_B3_ID As String = CStr(Fd.Prot_B3_ID)
        Dim Prot_C_ID As String = CStr(Fd.Prot_C_ID)
        Dim Fat_ID As String = CStr(Fd.Fat_ID)
        Dim Ash_ID As String = CStr(Fd.Ash_ID)
        Dim C12_0_ID As String = CStr(Fd.C12_0_ID)
        Dim C14_0_ID As String = CStr(Fd.C14_0_ID)
        Dim C16_0_ID As String = CStr(Fd.C16_0_ID)
        Dim C16_1_ID As String = CStr(Fd.C16_1_ID)
        Dim C18_0_ID As String = CStr(Fd.C18_0_ID)
        Dim C18_1_Trans_ID As String = CStr(Fd.C18_1_Trans_ID)
        Dim C18_1_Cis_ID As String = CStr(Fd.C18_1_Cis_ID)
        Dim C18_2_ID As String = CStr(Fd.C18_2_ID)
        Dim C18_3_ID As String = CStr(Fd.C18_3_ID)
        Dim C18_4_ID As String = CStr(Fd.C18_4_ID)
        Dim DHA_ID As String = CStr(Fd.DHA_ID)
        Dim EPA_ID As String = CStr(Fd.EPA_ID)
        Dim DPA_ID As String = CStr(Fd.DPA_ID)
        Dim OtherLipid_ID As String = CStr(Fd.OtherLipid_ID)
        ' Inputted_RUP is shown at row 222, and the three derived rows after it all start from
        ' this value.
        Dim Inputted_RUP As String = CStr(Fd.Inputted_RUP)
        ' This is inputted RUP as a percent of CP: RUP 6 with CP 20 gives 6 / 0.20 = 30. CP is the
        ' divisor, so a meaningful result needs a nonzero CP.
        Dim Inputted_RUP_CP As String = If(Fd.CP <> 0, CStr(Fd.Inputted_RUP / (Fd.CP / 100)), "0")
        ' This is the CP left after RUP, in the same units as CP: 20 - 6 = 14.
        Dim Inputted_RDP As String = CStr(Fd.CP - Fd.Inputted_RUP)
        ' CDbl parses back the string built just above. RUP at 30 percent of CP gives 100 - 30 =
        ' 70. When CP is 0, Inputted_RUP_CP is "0", so this row shows 100.
        Dim Inputted_RDP_CP As String = CStr(100 - CDbl(Inputted_RUP_CP))
        ' Inputted NEg and NEm go to rows 226 and 227 through the same per-weight and energy
        ' conversion as NEl_3X. Inputted_TDN goes to row 228 unconverted.
        Dim Inputted_NEg As String = CStr(Fd.Inputted_NEg)
        Dim Inputted_NEm As String = CStr(Fd.Inputted_NEm)
        Dim Inputted_TDN As String = CStr(Fd.Inputted_TDN)
        ' The eighteen mycotoxin values from Aflatoxin_B1 to Citrinin fill rows 230 to 247. Like
        ' the four-decimal block, they reach their cells as text.
        Dim Aflatoxin_B1 As String = CStr(Fd.Aflatoxin_B1)
        Dim Aflatoxin_B2 As String = CStr(Fd.Aflatoxin_B2)
        Dim Aflatoxin_G1 As String = CStr(Fd.Aflatoxin_G1)
        Dim Aflatoxin_G2 As String = CStr(Fd.Aflatoxin_G2)
        Dim Vomitoxin As String = CStr(Fd.Vomitoxin)
        Dim DON_3_Acetyl As String = CStr(Fd.DON_3_Acetyl)
        Dim DON_15_Acetyl As String = CStr(Fd.DON_15_Acetyl)
        Dim Zearalenone As String = CStr(Fd.Zearalenone)
        Dim Ochratoxin As String = CStr(Fd.Ochratoxin)
        Dim T2 As String = CStr(Fd.T2)
        Dim Fumonisin_B1 As String = CStr(Fd.Fumonisin_B1)
        Dim Fumonisin_B2 As String = CStr(Fd.Fumonisin_B2)
        Dim Fumonisin_B3 As String = CStr(Fd.Fumonisin_B3)
        Dim Mold As String = CStr(Fd.Mold)
        Dim Ergot As String = CStr(Fd.Ergot)
        Dim Slaframine As String = CStr(Fd.Slaframine)
        Dim Patulin As String = CStr(Fd.Patulin)
        Dim Citrinin As String = CStr(Fd.Citrinin)
        ' Urea through Gosypol fill rows 249 to 254, after the locked row 248.
        Dim Urea As String = CStr(Fd.Urea)
        Dim CP_NPN As String = CStr(Fd.CP_NPN)
        Dim Vegetable_Fat As String = CStr(Fd.Vegetable_Fat)
        Dim Animal_Protein As String = CStr(Fd.Animal_Protein)
        Dim Salt As String = CStr(Fd.Salt)
        Dim Gosypol As String = CStr(Fd.Gosypol)
        ' LipolysisRate and AdjFactor fill rows 256 and 257. They are the last rows whose decimals
        ' do not depend on the feed type.
        Dim LipolysisRate As String = CStr(Fd.LipolysisRate)
        Dim AdjFactor As String = CStr(Fd.AdjFactor)

        ' Optimization limits and default amounts are converted to the user's weight unit before
        ' display. Like the other values, they pass through a string and are read back with CSng
        ' further down.
        Dim LDC_OptMin As String = CStr(DisplayWeight(Fd.LDC_Opt_Min))
        Dim LDC_OptMax As String = CStr(DisplayWeight(Fd.LDC_Opt_Max))
        Dim LBC_OptMin As String = CStr(DisplayWeight(Fd.LBC_Opt_Min))
        Dim LBC_OptMax As String = CStr(DisplayWeight(Fd.LBC_Opt_Max))
        Dim DC_OptMin As String = CStr(DisplayWeight(Fd.DC_Opt_Min))
        Dim DC_OptMax As String = CStr(DisplayWeight(Fd.DC_Opt_Max))
        Dim RH_OptMin As String = CStr(DisplayWeight(Fd.RH_Opt_Min))
        Dim RH_OptMax As String = CStr(DisplayWeight(Fd.RH_Opt_Max))
        Dim GF_OptMin As String = CStr(DisplayWeight(Fd.GF_Opt_Min))
        Dim GF_OptMax As String = CStr(DisplayWeight(Fd.GF_Opt_Max))
        Dim DP_OptMin As String = CStr(DisplayWeight(Fd.DP_Opt_Min))
        Dim DP_OptMax As String = CStr(DisplayWeight(Fd.DP_Opt_Max))

        ' The six default amounts use the same DisplayWeight conversion as the limits. They fill
        ' rows 272 to 277, in the same group order: LDC, LBC, DC, RH, GF, DP.
        Dim LDC_Def As String = CStr(DisplayWeight(Fd.LDC_DefaultAmt))
        Dim LBC_Def As String = CStr(DisplayWeight(Fd.LBC_DefaultAmt))
        Dim DC_Def As String = CStr(DisplayWeight(Fd.DC_DefaultAmt))
        Dim RH_Def As String = CStr(DisplayWeight(Fd.RH_DefaultAmt))
        Dim GF_Def As String = CStr(DisplayWeight(Fd.GF_DefaultAmt))
        Dim DP_Def As String = CStr(DisplayWeight(Fd.DP_DefaultAmt))

        ' New cell-type objects are built on every call, so the date limit set below is fixed at
        ' the moment this column is filled.
        Dim txtCell As New CellType.TextCellType
        Dim btnCell As New CellType.ButtonCellType
        Dim dateCell As New CellType.DateTimeCellType
        ' ShortDate shows only the date part, while MaximumDate is set to Now with its time of
        ' day.
        dateCell.DateTimeFormat = CellType.DateTimeFormat.ShortDate
        ' The last-update, price-update and lab submission rows all share this cell type, so none
        ' of them accepts a date later than the time of this fill.
        dateCell.MaximumDate = Now

        ' Every write below goes to the first sheet of fpFeed, and the other sheets are left
        ' untouched.
        With fpFeed.Sheets(0)
            ' A row's position comes only from the number of increments before it. Adding,
            ' removing or reordering a block shifts every later row. Both arms of each If below
            ' must advance i by the same count.
            i = 0

            ' Get values in place.
            .Cells(i, col).CellType = txtCell
            ' The Name row sets no lock of its own, so whether it can be edited follows the column
            ' setting applied at the end.
            .Cells(i, col).Value = Name
            i += 1
            ' Rows that get only a lock and an increment carry no value. They stay read-only and
            ' keep the rows below in step.
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = txtCell
            .Cells(i, col).Value = Source
            ' Source, Source_ID, Mill and LastEditedBy (rows 2, 3, 4 and 6) each carry their own
            ' lock, so they stay read-only in columns that are unlocked at the end.
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = txtCell
            .Cells(i, col).Value = Source_ID
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = txtCell
            .Cells(i, col).Value = Mill
            .Cells(i, col).Locked = True
            i += 1
            ' Price was already converted by DisplayPerTon from the working price, so this cell
            ' shows a per-ton figure.
            .Cells(i, col).CellType = Decimal2Cell
            ' Price at row 5 sets no lock of its own, so it is editable exactly when its column
            ' is.
            .Cells(i, col).Value = Price
            i += 1
            .Cells(i, col).CellType = txtCell
            .Cells(i, col).Value = LastEditedBy
            .Cells(i, col).Locked = True
            i += 1
            ' Rows 7 and 8 both use the shared dateCell and set no lock, so whether they can be
            ' edited follows the column setting applied at the end.
            .Cells(i, col).CellType = dateCell
            .Cells(i, col).Value = LastUpdateDate
            i += 1
            .Cells(i, col).CellType = dateCell
            .Cells(i, col).Value = LastPriceUpdateDate
            i += 1
            ' Column 2 gets editable drop-down cells; any other column shows the same values as
            ' locked text. Both arms advance i by two. Both pass the value through
            ' CultureSpecificVal, so the drop-down and text forms show the same text.
            If col = 2 Then
                ' cboFeedType and cboBoolean are not created in this method, so column 2 uses the
                ' same drop-down cell objects on every fill.
                .Cells(i, col).CellType = cboFeedType
                .Cells(i, col).Value = CultureSpecificVal(FeedType)
                .Cells(i, col).Locked = False
                i += 1
                .Cells(i, col).CellType = cboBoolean
                .Cells(i, col).Value = CultureSpecificVal(Purchased)
                .Cells(i, col).Locked = False
                i += 1
            Else
                .Cells(i, col).CellType = txtCell
                .Cells(i, col).Value = CultureSpecificVal(FeedType)
                .Cells(i, col).Locked = True
                i += 1
                .Cells(i, col).CellType = txtCell
                .Cells(i, col).Value = CultureSpecificVal(Purchased)
                .Cells(i, col).Locked = True
                i += 1
            End If
            .Cells(i, col).CellType = Decimal2Cell
            ' Density is converted for display only here, at row 11.
            .Cells(i, col).Value = DisplayKGPerCubicMeter(CSng(Density))
            i += 1
            .Cells(i, col).CellType = txtCell
            ' The four Alt_ID rows (12 to 15) and the TAG_ID row (16) are plain text with no lock
            ' of their own.
            .Cells(i, col).Value = Alt_ID_1
            i += 1
            .Cells(i, col).CellType = txtCell
            .Cells(i, col).Value = Alt_ID_2
            i += 1
            .Cells(i, col).CellType = txtCell
            .Cells(i, col).Value = Alt_ID_3
            i += 1
            .Cells(i, col).CellType = txtCell
            .Cells(i, col).Value = Alt_ID_4
            i += 1
            .Cells(i, col).CellType = txtCell
            .Cells(i, col).Value = TAG_ID
            i += 1
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = txtCell
            ' The Lab row (18) is text with no lock. For a feed with no lab it shows empty text,
            ' while the two rows after it show the N/A text.
            .Cells(i, col).Value = Lab
            i += 1
            ' The text cell type is set before the branch, so row 19 is a text cell in both arms.
            ' The date row below sets its cell type inside each arm instead.
            .Cells(i, col).CellType = txtCell
            ' With no lab, the sample ID and date rows show the localized N/A text and are locked;
            ' with a lab, both are unlocked. Each arm fills exactly one row, and the increment
            ' after each End If keeps the row count the same either way.
            If Lab <> "" Then
                .Cells(i, col).Value = LabSampID
                .Cells(i, col).Locked = False
            Else
                .Cells(i, col).Value = RM.GetString("N/A")
                .Cells(i, col).Locked = True
            End If

            i += 1
            If Lab <> "" Then
                ' With a lab, row 20 becomes a date cell holding the CDate result. Without a lab
                ' it becomes a text cell, so refilling the column can switch this row's type from
                ' one feed to the next.
                .Cells(i, col).CellType = dateCell
                .Cells(i, col).Value = LabSampSubmissionDate
                .Cells(i, col).Locked = False
            Else
                .Cells(i, col).CellType = txtCell
                .Cells(i, col).Value = RM.GetString("N/A")
                .Cells(i, col).Locked = True
            End If

            i += 1
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' DM at row 22 opens the two-decimal nutrient block. Each CSng here parses back a
            ' string that CStr produced from the same feed.
            .Cells(i, col).Value = CSng(DM)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Conc)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Forage)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' CP is shown at row 25. The Total, NPN_SP and inputted RUP rows are all computed from
            ' Fd.CP, not read back from this cell.
            .Cells(i, col).Value = CSng(CP)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(SP)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(NPN)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' Row 28 shows NPN_SP, which is NPN scaled by SP as a fraction.
            .Cells(i, col).Value = CSng(NPN_SP)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(ADIP)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(ADIP_protein)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(NDIP)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(NDIP_protein)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(IUN_Ross)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Acetic)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Propionic)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Butyric)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Lactic)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(OtherOA)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Sugar)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Starch)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(SolFiber)
            ' SolFiber carries its own lock, so it stays read-only even in a column unlocked at
            ' the end. The uNDF, OtherLipid and Fat_ID rows below are locked the same way.
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(ADF)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' NDF at row 43 is also the divisor base for Lignin_fromNDF at row 51.
            .Cells(i, col).Value = CSng(NDF)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(CHO_B1)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(CHO_B3)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' This row shows Fd.uNDF through the RUP variable and is locked on its own.
            .Cells(i, col).Value = CSng(RUP)
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' The two dStarch rows (47 and 48) set no lock, unlike the uNDF row just before them.
            .Cells(i, col).Value = CSng(dStarch2)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(dStarch7)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(peNDF)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Lignin)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' Row 51 shows lignin as a share of NDF. Lignin 8 with NDF 40 gives 3.2.
            .Cells(i, col).Value = CSng(Lignin_fromNDF)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Ash)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' This row shows Fd.EE through the RDP variable.
            .Cells(i, col).Value = CSng(RDP)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' TFA_EE is shown here and again as the first row of the fatty-acid block.
            .Cells(i, col).Value = CSng(TFA_EE)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' NEl_3X is first converted per weight and then to the user's energy unit. The
            ' inputted NEg and NEm rows use the same order.
            .Cells(i, col).Value = DisplayEnergy(DisplayPerWeight(CSng(NEl_3X)))
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' TSI at row 56 comes right before Total and is not one of its terms.
            .Cells(i, col).Value = CSng(TSI)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' Total at row 57 is parsed back from its "0.00" string. For example, CP 20, EE 4,
            ' acids 0, Sugar 5, Starch 30, SolFiber 6, NDF 30 and Ash 5 give exactly 100 and show
            ' black, while dropping Ash to 4 gives 99 and shows red.
            .Cells(i, col).Value = CSng(Total)
            ' The comparison uses the value already rounded to two decimals, so float residue
            ' below that does not turn it red. ForeColor is set in both arms because the cell
            ' keeps its last color when the column is refilled with another feed.
            If CSng(Total) <> 100 Then
                ' Red marks a composition whose listed fractions do not total 100.
                .Cells(i, col).ForeColor = Color.Red
            Else
                .Cells(i, col).ForeColor = Color.Black
            End If
            i += 1
            ' Row 58 separates the composition rows from the mineral block.
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' Ca opens the mineral block at row 59. The rows run in the same element order as the
            ' bioavailability rows starting at 175.
            .Cells(i, col).Value = CSng(Ca)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(P)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Mg)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(K)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(S)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Na)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Cl)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Fe)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Zn)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Cu)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Mn)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Se)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Co)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Iodine)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' Vitamins A, D and E are converted per the user's weight unit. The four-decimal rows
            ' after them are shown unconverted.
            .Cells(i, col).Value = DisplayPerWeight(CSng(VitA))
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = DisplayPerWeight(CSng(Vit_D))
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = DisplayPerWeight(CSng(Vit_E))
            i += 1
            ' From Niacin through Avail_P, the rows use four-decimal cells and receive their value
            ' as text.
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Niacin)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Biotin)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Choline)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Chromium)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Menadione)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Vit_C)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Riboflavin)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Pantothenic_Acid)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Pyridoxine)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Folic_Acid)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Vit_B12)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Org_Chromium)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Org_Zinc)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Org_Copper)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Org_Mn)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Org_Selenium)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Org_Cobalt)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Org_Iron)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Carotene)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Beta_Carotene)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Thiamine)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Natural_VitE)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Molybdenum)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Avail_P)
            i += 1
            ' Row 100 closes the four-decimal vitamin block and opens the additive block.
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            ' Row 101 shows Monensin as stored. The next row shows the same quantity in grams per
            ' ton.
            .Cells(i, col).Value = CStr(Monensin)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            ' This is the same stored Fd.Monensin as the previous row, converted to grams per ton
            ' by Display_Weight_g_Ton.
            .Cells(i, col).Value = Display_Weight_g_Ton(CSng(Monensin))
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            ' From Lasalocid on, each additive row passes its already-text value through CStr, so
            ' the cell receives the same string built above.
            .Cells(i, col).Value = CStr(Lasalocid)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Decoquinate)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Yeast)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Beta_Agonist)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Virginiamycin)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Aureomycin)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Chlortetracycline)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Oxytetracycline)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Salinomycin)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Zinc_Bacitracin)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Enzymes)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Toxin_Binders)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Flavor)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Amprolium)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Bambermycin)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Fenbendazole)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(MGA)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Neomycin)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Rabon)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Rumatel)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Tylosin)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Tilmicosin)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(EDDI)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Altosid)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Clarifly)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Zilpaterol)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(BMD)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Sulfamethazine)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Laidlomycin)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Poloxalene)
            i += 1
            .Cells(i, col).CellType = Decimal4Cell
            .Cells(i, col).Value = CStr(Ractopamine)
            i += 1
            ' Row 134 separates the additive block from the amino acids.
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' Met opens the amino acid block at rows 135 to 144. These are two-decimal numeric
            ' cells, not four-decimal text like the additives.
            .Cells(i, col).Value = CSng(Met)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Lys)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Arg)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Thr)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Leu)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Ile)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Val)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(His)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Phe)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Trp)
            i += 1
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' Row 146 repeats TFA_EE as the head of the fatty-acid block, whose rows run to
            ' OtherLipid at 161.
            .Cells(i, col).Value = CSng(TFA_EE)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Glycerol)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(C12_0)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(C14_0)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(C16_0)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(C16_1)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(C18_0)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(C18_1_Trans)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(C18_1_Cis)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(C18_2)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(C18_3)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(C18_4)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(DHA)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(EPA)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(DPA)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' OtherLipid, at row 161, closes the fatty-acid block.
            .Cells(i, col).Value = CSng(OtherLipid)
            .Cells(i, col).Locked = True
            i += 1
            ' Row 162 separates the fatty-acid block from the carbohydrate and protein rate rows.
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' CHO_A1 is row 163, the first rate row.
            .Cells(i, col).Value = CSng(CHO_A1)
            ' The CHO_A1 cell carries its own unlocked setting, so it does not follow the
            ' column-level lock in any column.
            .Cells(i, col).Locked = False
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' CHO_A2 through Prot_B2 (rows 164 to 171) set no lock, so they follow the column,
            ' unlike CHO_A1 before them.
            .Cells(i, col).Value = CSng(CHO_A2)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(CHO_A3)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(CHO_A4)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(CHO_B2)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(CHO_C)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Prot_A)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Prot_B1)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Prot_B2)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' Prot_B3 is row 172, and its lock depends on Forage.
            .Cells(i, col).Value = CSng(Prot_B3)
            ' Prot_B3 is locked for any feed with a Forage value above zero and unlocked
            ' otherwise. Both arms set the lock, so refilling the column with a non-forage feed
            ' clears a lock left by a forage.
            If CDbl(Forage) > 0 Then
                .Cells(i, col).Locked = True
            Else
                .Cells(i, col).Locked = False
            End If

            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' Prot_C at row 173 closes the rate block and sets no lock.
            .Cells(i, col).Value = CSng(Prot_C)
            i += 1
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' Ca_BioAvail opens the bioavailability block at row 175, after the locked row 174.
            .Cells(i, col).Value = CSng(Ca_BioAvail)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(P_BioAvail)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Mg_BioAvail)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(K_BioAvail)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(S_BioAvail)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Na_BioAvail)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Cl_BioAvail)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Fe_BioAvail)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Zn_BioAvail)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Cu_BioAvail)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Mn_BioAvail)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Se_BioAvail)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Co_BioAvail)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(I_BioAvail)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(VitA_BioAvail)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(VitD_BioAvail)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(VitE_BioAvail)
            i += 1
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' CHO_A1_ID opens the _ID block at row 193. The _ID values are shown as two-decimal
            ' numbers.
            .Cells(i, col).Value = CSng(CHO_A1_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(CHO_A2_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(CHO_A3_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(CHO_A4_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(CHO_B1_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(CHO_B2_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(CHO_B3_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(CHO_C_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Prot_A_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Prot_B1_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Prot_B2_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Prot_B3_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Prot_C_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' Fat_ID is row 206, between the protein _ID rows and the fatty-acid _ID rows.
            .Cells(i, col).Value = CSng(Fat_ID)
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' The fatty-acid _ID rows 207 to 220 follow the same acid order as rows 148 to 161.
            .Cells(i, col).Value = CSng(C12_0_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(C14_0_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(C16_0_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(C16_1_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(C18_0_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(C18_1_Trans_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(C18_1_Cis_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(C18_2_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(C18_3_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(C18_4_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(DHA_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(EPA_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(DPA_ID)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(OtherLipid_ID)
            i += 1
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' Row 222 shows Inputted_RUP as stored. Rows 223 to 225 hold the three values derived
            ' from it.
            .Cells(i, col).Value = CSng(Inputted_RUP)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' When CP is 0, the string "0" parses to 0 here. Row 225 then shows 100.
            .Cells(i, col).Value = CSng(Inputted_RUP_CP)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' Row 224 is computed from Fd.CP and Fd.Inputted_RUP, not from the percentage in row
            ' 223.
            .Cells(i, col).Value = CSng(Inputted_RDP)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Inputted_RDP_CP)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = DisplayEnergy(DisplayPerWeight(CSng(Inputted_NEg)))
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = DisplayEnergy(DisplayPerWeight(CSng(Inputted_NEm)))
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' Inputted_TDN at row 228 is the only value in this group shown without any conversion
            ' or derivation.
            .Cells(i, col).Value = CSng(Inputted_TDN)
            i += 1
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' The mycotoxin values are already strings, so CStr hands each cell the same text
            ' built near the top of the method.
            .Cells(i, col).Value = CStr(Aflatoxin_B1)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CStr(Aflatoxin_B2)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CStr(Aflatoxin_G1)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CStr(Aflatoxin_G2)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CStr(Vomitoxin)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CStr(DON_3_Acetyl)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CStr(DON_15_Acetyl)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CStr(Zearalenone)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CStr(Ochratoxin)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CStr(T2)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CStr(Fumonisin_B1)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CStr(Fumonisin_B2)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CStr(Fumonisin_B3)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CStr(Mold)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CStr(Ergot)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CStr(Slaframine)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CStr(Patulin)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CStr(Citrinin)
            i += 1
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' Urea opens the block at rows 249 to 254.
            .Cells(i, col).Value = CSng(Urea)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(CP_NPN)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Vegetable_Fat)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Animal_Protein)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Salt)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(Gosypol)
            i += 1
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            ' LipolysisRate at row 256 and AdjFactor at row 257 are the last rows before the limit
            ' section.
            .Cells(i, col).Value = CSng(LipolysisRate)
            i += 1
            .Cells(i, col).CellType = Decimal2Cell
            .Cells(i, col).Value = CSng(AdjFactor)
            ' After this increment i is 258, the row that carries the lock heading the limit
            ' section.
            i += 1


            ' The grouping uses the raw Fd.FeedType, not the CultureSpecificVal text, and Contains
            ' is case-sensitive. The tests run in order, so a type containing both "Forage" and
            ' "Min/Vit" counts as Forage. "Additive" types share the MinVit setting, and every
            ' other type becomes Conc.
            Dim FdType As String = Fd.FeedType

            ' For example, "Legume Forage" maps to Forage, "Min/Vit Premix" and "Feed Additive"
            ' map to MinVit, and "Grain" maps to Conc. A Nothing FeedType would make Contains
            ' raise NullReferenceException.
            If FdType.Contains("Forage") Then
                FdType = "Forage"
            ElseIf FdType.Contains("Min/Vit") Then
                FdType = "MinVit"
            ElseIf FdType.Contains("Additive") Then
                FdType = "MinVit"
            Else
                FdType = "Conc"
            End If

            ' The decimal setting chosen here applies only to the optimization limit and default
            ' amount rows below. Every earlier row keeps its fixed two- or four-decimal cell.
            Dim DecimalStr As String
            Select Case FdType
                Case "Forage"
                    ' Each feed group reads its own decimal format string from the application
                    ' settings, so changing a setting changes the limit rows on the next fill.
                    DecimalStr = My.Settings.ForagesDecimalStr

                Case "Conc"
                    DecimalStr = My.Settings.ConcDecimalStr

                Case "MinVit"
                    DecimalStr = My.Settings.MinVitDecimalStr

                Case "Composite"
                    DecimalStr = My.Settings.CompositesDecimalStr

                Case Else  ' use the MinVit display defaults
                    DecimalStr = My.Settings.MinVitDecimalStr
            End Select

            Dim DecimalCell As CellType.NumberCellType
            ' Only an exact match on one of these format strings selects its cell; "0.000", for
            ' example, gives Decimal3Cell. An empty or unrecognized setting falls through to six
            ' decimals.
            Select Case DecimalStr
                ' Each Decimal0Cell to Decimal6Cell is not declared in this method, and the one
                ' picked here is assigned to all eighteen limit and default cells.
                Case "0"
                    DecimalCell = Decimal0Cell
                Case "0.0"
                    DecimalCell = Decimal1Cell
                Case "0.00"
                    DecimalCell = Decimal2Cell
                Case "0.000"
                    DecimalCell = Decimal3Cell
                Case "0.0000"
                    DecimalCell = Decimal4Cell
                Case "0.00000"
                    DecimalCell = Decimal5Cell
                Case Else
                    ' A setting such as "0.000000" or "#.##" matches none of the cases above and
                    ' lands here.
                    DecimalCell = Decimal6Cell
            End Select

            ' The same DecimalCell is used for all twelve limit rows and all six default rows, so
            ' one feed shows every limit with the same number of decimals.
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = DecimalCell
            ' The optimization limits fill rows 259 to 270 in min/max pairs for LDC, LBC, DC, RH,
            ' GF and DP.
            .Cells(i, col).Value = CSng(LDC_OptMin)
            i += 1
            .Cells(i, col).CellType = DecimalCell
            .Cells(i, col).Value = CSng(LDC_OptMax)
            i += 1
            .Cells(i, col).CellType = DecimalCell
            .Cells(i, col).Value = CSng(LBC_OptMin)
            i += 1
            .Cells(i, col).CellType = DecimalCell
            .Cells(i, col).Value = CSng(LBC_OptMax)
            i += 1
            .Cells(i, col).CellType = DecimalCell
            .Cells(i, col).Value = CSng(DC_OptMin)
            i += 1
            .Cells(i, col).CellType = DecimalCell
            .Cells(i, col).Value = CSng(DC_OptMax)
            i += 1
            .Cells(i, col).CellType = DecimalCell
            .Cells(i, col).Value = CSng(RH_OptMin)
            i += 1
            .Cells(i, col).CellType = DecimalCell
            .Cells(i, col).Value = CSng(RH_OptMax)
            i += 1
            .Cells(i, col).CellType = DecimalCell
            .Cells(i, col).Value = CSng(GF_OptMin)
            i += 1
            .Cells(i, col).CellType = DecimalCell
            .Cells(i, col).Value = CSng(GF_OptMax)
            i += 1
            .Cells(i, col).CellType = DecimalCell
            .Cells(i, col).Value = CSng(DP_OptMin)
            i += 1
            .Cells(i, col).CellType = DecimalCell
            .Cells(i, col).Value = CSng(DP_OptMax)
            i += 1
            ' Row 271 separates the limits from the default amounts.
            .Cells(i, col).Locked = True
            i += 1
            .Cells(i, col).CellType = DecimalCell
            ' The defaults fill rows 272 to 277, one per group, in the same order as the limit
            ' pairs.
            .Cells(i, col).Value = CSng(LDC_Def)
            i += 1
            .Cells(i, col).CellType = DecimalCell
            .Cells(i, col).Value = CSng(LBC_Def)
            i += 1
            .Cells(i, col).CellType = DecimalCell
            .Cells(i, col).Value = CSng(DC_Def)
            i += 1
            .Cells(i, col).CellType = DecimalCell
            .Cells(i, col).Value = CSng(RH_Def)
            i += 1
            .Cells(i, col).CellType = DecimalCell
            .Cells(i, col).Value = CSng(GF_Def)
            i += 1
            .Cells(i, col).CellType = DecimalCell
            .Cells(i, col).Value = CSng(DP_Def)
            ' After this increment i is 278, so the fill addressed rows 0 through 277. The sheet's
            ' row layout must match that count and order.
            i += 1

            ' The width is measured after every row has its value, so it fits the widest content
            ' just written.
            .Columns(col).Width = .Columns(col).GetPreferredWidth
            ' Centering is set on the whole column, so every row of it is centered, whatever its
            ' cell type.
            .Columns(col).HorizontalAlignment = CellHorizontalAlignment.Center

            ' Column 1 is locked as a whole and every other column is unlocked. In Spread, a
            ' cell's own Locked setting takes precedence over the column's. The rows locked or
            ' unlocked one by one above keep that state, and rows left without a setting follow
            ' the column.
            If col = 1 Then
                ' A cell-level Locked = False set above, such as CHO_A1 or unlocked lab rows,
                ' still lets that cell be edited in column 1.
                .Columns(col).Locked = True
            Else
                ' Other columns are editable wherever no cell-level lock was set above.
                .Columns(col).Locked = False
            End If

        End With
    End Sub

#End Region

End Class
