Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Data
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.Providers

Partial Public Class frmFeedComparisonTool
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills column col of sheet 0 of fpFeeds with one composite, writing rows 0 to 168 in a
    ''' fixed order. No row labels are set here, so a value's meaning comes only from its row
    ''' index. Both branches below must write the same rows in the same sequence; a row added or
    ''' dropped in one branch shifts every later value under the wrong label.
    ''' </summary>
    Public Sub SetUpFeedValuesColumn(ByVal Comp As clsComposite, ByVal col As Integer)

        ' row is the one cursor for every write below. The straight-line code writes at row and
        ' then adds one, while the loops in the second branch add one first and then write. Both
        ' patterns end with row at 169, one past the last dash at 168, so any row added in one
        ' branch must be matched in the other or every later value moves under the wrong label.
        Dim row As Integer

        ' NA alone decides which branch fills rows 10 to 168. It holds the inverse of the password
        ' check, starts False, and is set once before any cell is touched. Nothing below reads the
        ' password again.
        Dim NA As Boolean = False

        ' These five hold text that is shown as it is: the column header and rows 0, 1, 2 and 4.
        ' None of them passes through CSng, so non-numeric content in them cannot raise a cast
        ' error.
        Dim NameA, SourceA, SourceIDA, Mill_IDA, LastEditedByA As String

        ' This one TextCellType instance is shared by every dash row in the column. Changing
        ' its settings changes all of those rows at once.
        Dim TextCell As New TextCellType

        '  These are the values for the composite

        NameA = Comp.Name
        ' Source, SourceID and Mill_ID go to rows 0, 1 and 2 in that order, each with the shared
        ' InfoCell.
        SourceA = Comp.Source
        SourceIDA = Comp.SourceID
        Mill_IDA = Comp.Mill_ID
        ' PriceA is already a Single when it reaches row 3, so it skips the string round trip that
        ' most numeric rows take. It is written before the branch, so the price stays visible
        ' whatever the password check returns.
        Dim PriceA As Single = DisplayPerTon(Comp.WorkingPrice)
        ' LastEditedBy fills row 4, the last row before the first separator at row 5.
        LastEditedByA = Comp.LastEditedBy
        Dim WetMatterA As String = RM.GetString("Mix")
        ' Purchased stays a Boolean so the two-state check box at row 7 can show it as ticked or
        ' clear.
        Dim PurchasedA As Boolean = Comp.Purchased
        ' Each String local here takes a composite property. Where the property is numeric, the
        ' implicit conversion formats it in the current culture, and CSng later parses it back in
        ' the same culture. For example, 88.5 becomes "88.5", or "88,5" where the comma is the
        ' decimal mark, and comes back as 88.5 either way.
        Dim DMA As String = Comp.DM
        ' Conc and Forage fill rows 11 and 12 in the first branch. The second branch puts dashes
        ' in those two rows.
        Dim ConcA As String = Comp.Conc
        Dim ForageA As String = Comp.Forage
        ' CP is used four times: for row 13, as the scale for both ADIP and NDIP below, and as the
        ' first term of the balance sum.
        Dim CPA As String = Comp.CP
        Dim SPA As String = Comp.SP
        ' EE fills row 35, after Ash and away from CP. It is one of the five values the second
        ' branch still shows.
        Dim EEA As String = Comp.EE
        ' The "-" in row 30 appears in both branches. In the other branch it is written as a
        ' literal at the same row.
        Dim NotAvailableA As String = "-"
        ' NPN, ADIP and NDIP fill rows 15, 16 and 18. The scaled forms sit right after ADIP and
        ' NDIP, at rows 17 and 19.
        Dim NPNA As String = Comp.NPN
        Dim ADIPA As String = Comp.ADIP
        ' Gives ADIP as a share of the whole feed rather than of CP. For example, ADIP 10 with
        ' CP 20 gives 10 * 0.20 = 2.
        Dim ADIPCPA As String = Comp.ADIP * (Comp.CP / 100)
        ' The NDIP pair comes right after the ADIP pair. Both scaled values are numbers turned
        ' into strings here, and CSng reads them back for the cell.
        Dim NDIPA As String = Comp.NDIP
        ' Same scaling as ADIP. For example, NDIP 30 with CP 20 gives 6.
        Dim NDIPCPA As String = Comp.NDIP * (Comp.CP / 100)
        ' The five acid values fill rows 20 to 24 in this order. The same five are also terms of
        ' the balance sum at row 36.
        Dim AceticA As String = Comp.Acetic
        Dim PropionicA As String = Comp.Propionic
        Dim ButyricA As String = Comp.Butyric
        Dim LacticA As String = Comp.Lactic
        Dim OtherOASA As String = Comp.OtherOas
        ' Sugar, Starch and SolFiber fill rows 25, 26 and 27. Row 27 is also locked while it holds
        ' SolFiber.
        Dim SugarA As String = Comp.Sugar
        Dim StarchA As String = Comp.Starch
        Dim SolFiberA As String = Comp.SolFiber
        ' ADF fills row 28. It is left out of the balance sum even though it is shown.
        Dim ADFA As String = Comp.ADF
        ' NDF fills row 29. It is also the base that LigninNDF scales by, and one of the five
        ' values kept in the second branch.
        Dim NDFA As String = Comp.NDF
        Dim peNDFA As String = Comp.peNDF
        Dim LigninA As String = Comp.Lignin
        ' Gives lignin as a share of the whole feed. For example, Lignin 8 with NDF 40 gives
        ' 3.2.
        Dim LigninNDFA As String = Comp.Lignin * (Comp.NDF / 100)
        ' Ash fills row 34 and is the last term of the balance sum. Like DM, CP, NDF and EE, it
        ' still shows when the rest of the column is dashed.
        Dim AshA As String = Comp.Ash
        ' The balance sums CP, EE, the five acid fields, Sugar, Starch, SolFiber, NDF and Ash.
        ' ADF, peNDF and Lignin are left out. Format rounds the sum to two decimals in the
        ' current culture, and CSng later reads it back in the same culture.
        Dim TotBalA As String = Format((Comp.CP + Comp.EE + Comp.Acetic + Comp.Propionic + Comp.Butyric + Comp.Lactic + Comp.OtherOas + Comp.Sugar + Comp.Starch + Comp.SolFiber + Comp.NDF + Comp.Ash), "0.00")
        ' The fourteen mineral values, Ca through I, fill rows 38 to 51 in the first branch. In
        ' the other branch those rows are the start of the 27-dash loop.
        Dim CaA As String = Comp.Ca
        Dim PA As String = Comp.P
        Dim MgA As String = Comp.Mg
        Dim KA As String = Comp.K
        Dim SA As String = Comp.S
        Dim NaA As String = Comp.Na
        Dim ClA As String = Comp.Cl
        Dim FeA As String = Comp.Fe
        Dim ZnA As String = Comp.Zn
        Dim CuA As String = Comp.Cu
        Dim MnA As String = Comp.Mn
        Dim SeA As String = Comp.Se
        Dim CoA As String = Comp.Co
        Dim IA As String = Comp.I
        ' Vitamins A, D and E fill rows 52, 53 and 54. Each passes through CSng and then
        ' DisplayPerWeight before it reaches its cell.
        Dim VitAA As String = Comp.VitA
        Dim VitDA As String = Comp.VitD
        Dim VitEA As String = Comp.VitE
        ' From Niacin onward, rows 55 to 64 and the additive rows 66 to 79 receive these strings
        ' with no CSng call. A non-numeric entry therefore raises no cast error at those rows,
        ' unlike the rows around them.
        Dim NiacinA As String = Comp.Niacin
        Dim BiotinA As String = Comp.Biotin
        Dim CholineA As String = Comp.Choline
        Dim CrA As String = Comp.Chromium
        Dim OrgCrA As String = Comp.Org_Chromium
        Dim OrgZnA As String = Comp.Org_Zinc
        Dim OrgCuA As String = Comp.Org_Copper
        Dim OrgMnA As String = Comp.Org_Manganese
        Dim OrgSeA As String = Comp.Org_Selenium
        Dim OrgCoA As String = Comp.Org_Cobalt
        ' The fourteen additive values, Monensin through Flavor, fill rows 66 to 79. They match
        ' the 14-row loop of the second branch.
        Dim MonensinA As String = Comp.Monensin
        Dim LasalocidA As String = Comp.Lasalocid
        Dim DecoquinateA As String = Comp.Decoquinate
        Dim YeastA As String = Comp.Yeast
        Dim Beta_AgonistA As String = Comp.Beta_Agonist
        Dim VirginiamycinA As String = Comp.Virginiamycin
        Dim AureomycinA As String = Comp.Aureomycin
        Dim ChlortetracyclineA As String = Comp.Chlortetracycline
        Dim OxytetracyclineA As String = Comp.Oxytetracycline
        Dim SalinomycinA As String = Comp.Salinomycin
        Dim Zinc_BacitracinA As String = Comp.Zinc_Bacitracin
        Dim EnzymesA As String = Comp.Enzymes
        Dim Toxin_BindersA As String = Comp.Toxin_Binders
        Dim FlavorA As String = Comp.Flavor
        ' The ten amino acid values fill rows 81 to 90 in the order Met, Lys, Arg, Thr, Leu, Ile,
        ' Val, His, Phe, Trp. They match the 10-row loop of the second branch.
        Dim MetA As String = Comp.Met
        Dim LysA As String = Comp.Lys
        Dim ArgA As String = Comp.Arg
        Dim ThrA As String = Comp.Thr
        Dim LeuA As String = Comp.Leu
        Dim IleA As String = Comp.Ile
        Dim ValA As String = Comp.Val
        Dim HisA As String = Comp.His
        Dim PheA As String = Comp.Phe
        Dim TrpA As String = Comp.Trp
        ' The twelve fat values, TFA_EE through OtherLipid, fill rows 92 to 103. They match the
        ' first 12-row loop of the second branch.
        Dim TFA_EEA As String = Comp.TFA_EE
        Dim GlycerolA As String = Comp.Glycerol
        Dim C12_0A As String = Comp.C12_0
        Dim C14_0A As String = Comp.C14_0
        Dim C16_0A As String = Comp.C16_0
        Dim C16_1A As String = Comp.C16_1
        Dim C18_0A As String = Comp.C18_0
        Dim C18_1_TransA As String = Comp.C18_1_Trans
        Dim C18_1_CisA As String = Comp.C18_1_Cis
        Dim C18_2A As String = Comp.C18_2
        Dim C18_3A As String = Comp.C18_3
        Dim OtherLipidA As String = Comp.OtherLipid
        ' These fields are fixed to "-", so their rows show a dash in both branches.
        Dim CP_AA_NRCA As String = "-"
        Dim CP_AA_NRCOtherA As String = "-"
        Dim Arg_CPA As String = "-"
        Dim His_CPA As String = "-"
        Dim Ile_CPA As String = "-"
        Dim Leu_CPA As String = "-"
        Dim Lys_CPA As String = "-"
        Dim Met_CPA As String = "-"
        Dim Phe_CPA As String = "-"
        Dim Thr_CPA As String = "-"
        Dim Trp_CPA As String = "-"
        Dim Val_CPA As String = "-"
        ' The seventeen bioavailability values fill rows 118 to 134. They follow the same element
        ' order as the mineral and vitamin rows, Ca through VitE, and match the 17-row loop.
        Dim Ca_BioAvailA As String = Comp.Ca_BioAvail
        Dim P_BioAvailA As String = Comp.P_BioAvail
        Dim Mg_BioAvailA As String = Comp.Mg_BioAvail
        Dim K_BioAvailA As String = Comp.K_BioAvail
        Dim S_BioAvailA As String = Comp.S_BioAvail
        Dim Na_BioAvailA As String = Comp.Na_BioAvail
        Dim Cl_BioAvailA As String = Comp.Cl_BioAvail
        Dim Fe_BioAvailA As String = Comp.Fe_BioAvail
        Dim Zn_BioAvailA As String = Comp.Zn_BioAvail
        Dim Cu_BioAvailA As String = Comp.Cu_BioAvail
        Dim Mn_BioAvailA As String = Comp.Mn_BioAvail
        Dim Se_BioAvailA As String = Comp.Se_BioAvail
        Dim Co_BioAvailA As String = Comp.Co_BioAvail
        Dim I_BioAvailA As String = Comp.I_BioAvail
        Dim VitA_BioAvailA As String = Comp.VitA_BioAvail
        Dim VitD_BioAvailA As String = Comp.VitD_BioAvail
        Dim VitE_BioAvailA As String = Comp.VitE_BioAvail
        ' The 24 dash values from here to Forage_EE_UnDg fill rows 136 to 159 in the first branch.
        Dim W3Fat_percentA As String = "-"
        Dim W6Fat_percentA As String = "-"
        Dim W3FatA As String = "-"
        Dim W6FatA As String = "-"
        Dim W3_W6_ratioA As String = "-"
        Dim ForageNDFDA As String = "-"
        Dim ForageKdA As String = "-"
        Dim ForageDigNDFA As String = "-"
        Dim ForageIndigNDFA As String = "-"
        Dim ForageUnavailCPA As String = "-"
        Dim ForageAvailCPA As String = "-"
        Dim ForageDigCPA As String = "-"
        Dim ForageNFCA As String = "-"
        Dim ForageNFCK_dA As String = "-"
        Dim ForageDigNFCA As String = "-"
        Dim ForageCNCP_PoolA As String = "-"
        Dim Forage_CP_DegA As String = "-"
        Dim Forage_CP_DP_DegA As String = "-"
        Dim Forage_CP_DP_UnDgA As String = "-"
        Dim Forage_CP_DP_TC_DgA As String = "-"
        Dim Forage_CP_DP_TC_IndgA As String = "-"
        Dim Forage_CP_DP_MCP_DegA As String = "-"
        Dim Forage_EE_DgA As String = "-"
        Dim Forage_EE_UnDgA As String = "-"
        ' Extra1A and Extra2A are the dashes written to rows 161 and 162 in the first branch.
        Dim Extra1A As String = "-"
        Dim Extra2A As String = "-"
        Dim Extra3A As String = "-"

        ' Full values are written only when FeedPasswordPresent returns True. Otherwise the
        ' column shows the header rows plus DM, CP, NDF, Ash and EE, with a dash everywhere
        ' else.
        If Feed_Password_Present(Comp.Password) Then
            NA = False
        Else
            NA = True
        End If

        '  now list all the fields

        Dim InfoCell As New TextCellType
        Dim bc As New ButtonCellType
        Dim DateTimeCell As New DateTimeCellType
        Dim ChBox As New CheckBoxCellType

        ' Purchased is a Boolean, so the check box only needs two states.
        ChBox.ThreeState = False
        DateTimeCell.DateTimeFormat = CellType.DateTimeFormat.ShortDate
        DateTimeCell.MaximumDate = Now

        ' Rows 0 to 9 are written the same way whatever the result of the password check.
        With fpFeeds.Sheets(0)
            ' The column carries the composite ID in Tag and the composite name as its header.
            .Columns(col).Tag = Comp.ID
            ' The ID in Tag stays separate from the header text. Two composites with the same name
            ' therefore still carry different values in Tag.
            .Columns(col).Label = NameA
            ' Writing always starts again from row 0. Every row up to 168 is set on each call, but
            ' any rows that come after a CSng failure keep what col held before.
            row = 0
            ' InfoCell, like TextCell and ChBox, is one instance shared by each row that uses it.
            ' Here that means rows 0, 1, 2, 4 and 6.
            .Cells(row, col).CellType = InfoCell
            .Cells(row, col).Value = SourceA
            row = row + 1
            .Cells(row, col).CellType = InfoCell
            .Cells(row, col).Value = SourceIDA
            row = row + 1
            .Cells(row, col).CellType = InfoCell
            .Cells(row, col).Value = Mill_IDA
            row = row + 1
            ' Decimal2Cell is not created here. Every numeric row of this column shares that
            ' single instance.
            .Cells(row, col).CellType = Decimal2Cell
            ' Decimal2Cell governs how the Single price is shown. The price value is the output of
            ' DisplayPerTon, not the raw WorkingPrice.
            .Cells(row, col).Value = PriceA
            row = row + 1
            .Cells(row, col).CellType = InfoCell
            .Cells(row, col).Value = LastEditedByA
            row = row + 1
            ' Row 5 is a separator. It is only locked and gets no type or value. Rows 9, 37,
            ' 65, 80, 91, 104, 117, 135, 160 and 163 follow the same rule in both branches.
            .Cells(row, col).Locked = True
            ' The next row, 6, is the "Mix" row. It is set from CultureSpecificVal, not from any
            ' property of the composite.
            row = row + 1
            .Cells(row, col).CellType = InfoCell
            ' This row always reads "Mix", whatever the composite holds.
            .Cells(row, col).Value = CultureSpecificVal("Mix") ' WetMatter"
            row = row + 1
            ' Row 7 uses the two-state check box set up above.
            .Cells(row, col).CellType = ChBox
            .Cells(row, col).Value = PurchasedA
            row = row + 1
            ' Row 8 always shows a dash, in both branches.
            .Cells(row, col).CellType = TextCell
            .Cells(row, col).Text = "-"
            row = row + 1
            ' Row 9 is the separator that ends the block written the same way in both branches.
            ' Rows 10 onward depend on NA.
            .Cells(row, col).Locked = True
            row = row + 1
            ' NA is False only when FeedPasswordPresent returned True. In that case rows 10 to
            ' 168 get the stored values.
            If NA = False Then
                ' Row 10, DM, starts the value block. The other branch also puts DM in row 10, so
                ' the two branches line up from their first row.
                .Cells(row, col).CellType = Decimal2Cell
                ' CSng throws InvalidCastException when its text is not numeric. Any rows
                ' after that point then keep whatever this column held before.
                .Cells(row, col).Value = CSng(DMA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(ConcA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(ForageA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                ' CP goes to row 13 here. The other branch also shows CP at row 13, which keeps
                ' the two layouts aligned.
                .Cells(row, col).Value = CSng(CPA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(SPA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(NPNA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(ADIPA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                ' Row 17 holds ADIP scaled by CP. The numeric product was turned into a string
                ' above and is read back here by CSng.
                .Cells(row, col).Value = CSng(ADIPCPA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(NDIPA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(NDIPCPA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(AceticA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(PropionicA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(ButyricA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(LacticA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(OtherOASA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(SugarA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(StarchA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(SolFiberA)
                ' Row 27 is locked in both branches. The other branch locks it at its 14th
                ' dash row.
                .Cells(row, col).Locked = True
                ' After the SolFiber lock, row moves on to 28 for ADF.
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(ADFA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(NDFA)
                row = row + 1
                ' Row 30 sits between NDF and peNDF and never carries a value.
                .Cells(row, col).CellType = TextCell
                ' The dash goes in through Value rather than Text. The second branch writes row 30
                ' through Text.
                .Cells(row, col).Value = NotAvailableA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(peNDFA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(LigninA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(LigninNDFA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(AshA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(EEA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                ' Row 36 holds the balance. CSng reads the two-decimal text, so a raw sum of
                ' 100.004 formats as "100.00" and is stored here as exactly 100.
                .Cells(row, col).Value = CSng(TotBalA)
                ' The exact comparison works only because of the two-decimal rounding above.
                ' For example, CP 18 + EE 4 + acids 0 + Sugar 5 + Starch 25 + SolFiber 8 + NDF
                ' 32 + Ash 8 = 100.00 shows black, while a sum of 99.994 formats as "99.99"
                ' and shows red.
                If CSng(TotBalA) <> 100 Then
                    ' Red marks any balance whose rounded value is not exactly 100. That covers
                    ' sums both above and below 100.
                    .Cells(row, col).ForeColor = Color.Red
                Else
                    ' Black is set on purpose so that a red left from an earlier fill of this same
                    ' column clears once the sum rounds to 100.
                    .Cells(row, col).ForeColor = Color.Black
                End If
                row = row + 1
                ' Row 37 is the separator between the proximate block and the minerals.
                .Cells(row, col).Locked = True
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                ' Ca goes to row 38, the first of the fourteen mineral rows.
                .Cells(row, col).Value = CSng(CaA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(PA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(MgA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(KA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(SA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(NaA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(ClA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(FeA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(ZnA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(CuA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(MnA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(SeA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(CoA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(IA)
                ' vitamins
                row = row + 1
                ' Rows 52 to 64 follow the 14 mineral rows directly, with no separator.
                ' Together they form the 27-row group that the other branch fills in one loop.
                .Cells(row, col).CellType = Decimal2Cell
                ' Only vitamins A, D and E pass through DisplayPerWeight. The other rows are
                ' written as stored.
                .Cells(row, col).Value = DisplayPerWeight(CSng(VitAA))
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                ' VitD goes to row 53 and is adjusted the same way as VitA.
                .Cells(row, col).Value = DisplayPerWeight(CSng(VitDA))
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = DisplayPerWeight(CSng(VitEA))
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                ' Niacin goes to row 55 as the stored string, without DisplayPerWeight or CSng.
                .Cells(row, col).Value = NiacinA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = BiotinA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CholineA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CrA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = OrgCrA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = OrgZnA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = OrgCuA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = OrgMnA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = OrgSeA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = OrgCoA
                row = row + 1
                ' Row 65 is the separator after OrgCo. The other branch locks it right after its
                ' 27-dash loop.
                .Cells(row, col).Locked = True
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                ' Monensin goes to row 66, the first additive row.
                .Cells(row, col).Value = MonensinA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = LasalocidA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = DecoquinateA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = YeastA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = Beta_AgonistA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = VirginiamycinA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = AureomycinA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = ChlortetracyclineA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = OxytetracyclineA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = SalinomycinA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = Zinc_BacitracinA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = EnzymesA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = Toxin_BindersA
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = FlavorA
                row = row + 1
                ' Row 80 is the separator before the amino acids.
                .Cells(row, col).Locked = True
                ' amino acids
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                ' Met goes to row 81, and from here CSng is used again for each amino acid.
                .Cells(row, col).Value = CSng(MetA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(LysA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(ArgA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(ThrA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(LeuA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(IleA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(ValA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(HisA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(PheA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(TrpA)
                row = row + 1
                ' Row 91 is the separator between the amino acids and the fats.
                .Cells(row, col).Locked = True
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                ' TFA_EE goes to row 92, the first fat row.
                .Cells(row, col).Value = CSng(TFA_EEA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(GlycerolA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(C12_0A)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(C14_0A)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(C16_0A)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(C16_1A)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(C18_0A)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(C18_1_TransA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(C18_1_CisA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(C18_2A)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(C18_3A)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(OtherLipidA)
                row = row + 1
                ' Row 104 is the separator before the twelve CP amino acid dash rows.
                .Cells(row, col).Locked = True
                row = row + 1
                ' Twelve rows, 105 to 116, that always show a dash. They match the second
                ' 12-row loop of the other branch.
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = CP_AA_NRCA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = CP_AA_NRCOtherA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = Arg_CPA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = His_CPA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = Ile_CPA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = Leu_CPA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = Lys_CPA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = Met_CPA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = Phe_CPA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = Thr_CPA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = Trp_CPA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = Val_CPA
                row = row + 1
                ' Row 117 is the separator before the bioavailability rows.
                .Cells(row, col).Locked = True
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                ' Ca_BioAvail goes to row 118, and each bioavailability row goes through CSng.
                .Cells(row, col).Value = CSng(Ca_BioAvailA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(P_BioAvailA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(Mg_BioAvailA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(K_BioAvailA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(S_BioAvailA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(Na_BioAvailA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(Cl_BioAvailA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(Fe_BioAvailA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(Zn_BioAvailA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(Cu_BioAvailA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(Mn_BioAvailA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(Se_BioAvailA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(Co_BioAvailA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(I_BioAvailA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(VitA_BioAvailA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(VitD_BioAvailA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(VitE_BioAvailA)
                row = row + 1
                ' Row 135 is the separator before the 24 dash rows.
                .Cells(row, col).Locked = True
                row = row + 1
                ' Twenty-four rows, 136 to 159, that always show a dash. They match the 24-row
                ' loop of the other branch.
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = W3Fat_percentA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = W6Fat_percentA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = W3FatA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = W6FatA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = W3_W6_ratioA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = ForageNDFDA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = ForageKdA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = ForageDigNDFA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = ForageIndigNDFA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = ForageUnavailCPA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = ForageAvailCPA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = ForageDigCPA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = ForageNFCA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = ForageNFCK_dA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = ForageDigNFCA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = ForageCNCP_PoolA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = Forage_CP_DegA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = Forage_CP_DP_DegA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = Forage_CP_DP_UnDgA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = Forage_CP_DP_TC_DgA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = Forage_CP_DP_TC_IndgA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = Forage_CP_DP_MCP_DegA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = Forage_EE_DgA
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = Forage_EE_UnDgA
                row = row + 1
                ' Row 160 is the separator before the two Extra rows.
                .Cells(row, col).Locked = True
                row = row + 1
                .Cells(row, col).CellType = TextCell
                ' Extra1 goes to row 161 and Extra2 to row 162.
                .Cells(row, col).Value = Extra1A
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Value = Extra2A
                row = row + 1
                ' Row 163 is the last separator. Five dash rows follow it.
                .Cells(row, col).Locked = True
                row = row + 1
                ' Five rows, 164 to 168, with no source field. Both branches show a dash here.
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                ' After this line row is 169, the same value the second branch ends with.
                row = row + 1
            Else
                ' DM and CP keep their values even in this branch.
                .Cells(row, col).CellType = Decimal2Cell
                ' Row 10 shows DM in this branch too. CSng can still throw here, so a non-numeric
                ' DM stops the fill at row 10 in either branch.
                .Cells(row, col).Value = CSng(DMA)
                row = row + 1
                ' Rows 11 and 12 get dashes where the first branch shows Conc and Forage.
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                ' CP keeps its value at row 13, the same row it uses in the first branch.
                .Cells(row, col).Value = CSng(CPA)
                row = row + 1
                ' The thirteen dashes from here fill rows 14 to 26. Row 27, the fourteenth, is
                ' then locked below.
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                ' This lock matches the SolFiber row at 27 in the other branch.
                .Cells(row, col).Locked = True
                row = row + 1
                ' Row 28 gets a dash where ADF would be.
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                ' NDF keeps its value at row 29.
                .Cells(row, col).Value = CSng(NDFA)
                row = row + 1
                ' Rows 30 to 33 get four dashes: the fixed dash row, then peNDF, Lignin and
                ' LigninNDF.
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                ' Ash keeps its value at row 34 and EE at row 35, the same order as the first
                ' branch.
                .Cells(row, col).Value = CSng(AshA)
                row = row + 1
                .Cells(row, col).CellType = Decimal2Cell
                .Cells(row, col).Value = CSng(EEA)
                row = row + 1
                ' Row 36 shows a dash instead of the balance, so no red or black test is made in
                ' this branch.
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                ' The colour is set explicitly so that a red from an earlier fill of this
                ' column does not carry over onto the dash.
                .Cells(row, col).ForeColor = Color.Black
                row = row + 1
                ' Row 37 is locked here. Because row is not moved after the lock, the loop's first
                ' step lands on 38.
                .Cells(row, col).Locked = True
                ' minerals and vitamins
                For i As Integer = 1 To 27
                    ' Each pass adds one before writing, so the first pass writes row 38 and the
                    ' 27th writes row 64. The loop leaves row at 64, and the step after the loop
                    ' moves it to the separator at 65.
                    row = row + 1
                    .Cells(row, col).CellType = TextCell
                    .Cells(row, col).Text = "-"
                Next
                row = row + 1
                .Cells(row, col).Locked = True
                ' additives
                For i As Integer = 1 To 14
                    ' This loop fills rows 66 to 79 and leaves row at 79, ready for the separator
                    ' at 80.
                    row = row + 1
                    .Cells(row, col).CellType = TextCell
                    .Cells(row, col).Text = "-"
                Next
                row = row + 1
                .Cells(row, col).Locked = True
                ' amino acids
                For i As Integer = 1 To 10
                    ' This loop fills rows 81 to 90, in the same places as the ten amino acid
                    ' values.
                    row = row + 1
                    .Cells(row, col).CellType = TextCell
                    .Cells(row, col).Text = "-"
                Next
                row = row + 1
                .Cells(row, col).Locked = True
                ' fats
                For i As Integer = 1 To 12
                    ' This loop fills rows 92 to 103, the places of the twelve fat values.
                    row = row + 1
                    .Cells(row, col).CellType = TextCell
                    .Cells(row, col).Text = "-"
                Next
                row = row + 1
                .Cells(row, col).Locked = True
                ' Rows 105 to 116, the CP amino acid rows.
                For i As Integer = 1 To 12
                    row = row + 1
                    .Cells(row, col).CellType = TextCell
                    .Cells(row, col).Text = "-"
                Next
                row = row + 1
                ' Row 117 is locked here, after the CP amino acid dashes end at 116.
                .Cells(row, col).Locked = True
                ' bioavailability
                For i As Integer = 1 To 17
                    ' This loop fills rows 118 to 134, the places of the seventeen bioavailability
                    ' values.
                    row = row + 1
                    .Cells(row, col).CellType = TextCell
                    .Cells(row, col).Text = "-"
                Next
                row = row + 1
                .Cells(row, col).Locked = True
                ' Rows 136 to 159, from W3Fat_percent to Forage_EE_UnDg.
                For i As Integer = 1 To 24
                    row = row + 1
                    .Cells(row, col).CellType = TextCell
                    .Cells(row, col).Text = "-"
                Next
                row = row + 1
                ' Row 160 is locked here, after the last of the 24 dashes at row 159.
                .Cells(row, col).Locked = True
                ' Rows 161 and 162 hold the places of Extra1 and Extra2.
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                ' Row 163 is locked here. row is then moved on to 164 before the trailing dashes.
                row = row + 1
                .Cells(row, col).Locked = True
                row = row + 1
                ' Rows 164 to 168, matching the five trailing dashes of the other branch.
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                row = row + 1
                .Cells(row, col).CellType = TextCell
                .Cells(row, col).Text = "-"
                ' After this line row is 169, matching the end of the first branch.
                row = row + 1
            End If
            ' The width is measured only after every row has been written, so it fits the
            ' widest value or dash.
            .Columns(col).Width = .Columns(col).GetPreferredWidth()
            ' Centring applies to the whole column, including the text rows 0 to 4 and the check
            ' box at row 7.
            .Columns(col).HorizontalAlignment = CellHorizontalAlignment.Center
            ' The whole column is locked at the end, so none of its cells can be edited on
            ' this screen.
            .Columns(col).Locked = True
        End With

    End Sub

End Class
