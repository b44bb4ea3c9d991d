Option Strict Off
Option Explicit On
Imports System.Math
Imports System.Data.OleDb
Imports C1.C1Preview

Partial Module mod_ReportsCode

    ''' <summary>
    ''' Builds the mix report in a new preview form and shows it. selCF, selWA and selNotes choose
    ''' the feed table, the four analysis tables and the notes. All amounts are scaled to the
    ''' Design_AFamt as-fed batch. SortBy and OrderBy must be the localized RM texts for sorting to
    ''' apply.
    ''' </summary>
    Public Sub Composite_Analysis_Report(ByVal Comp As JALNENEX.Cattle_Class_Library.clsComposite, _
    ByVal NumDecimalPlaces As Integer, ByVal Show_Source_IDs As Boolean, ByVal CFCosts As Boolean, ByVal Design_AFamt As Single, _
    ByVal SortBy As String, ByVal OrderBy As String, ByVal selCF As Boolean, ByVal selWA As Boolean, ByVal selNotes As Boolean)

        'Display a report of the "FinalFeed" of a "Composite" object.
        Dim TempID As String
        ' The ID is kept so the title can look up the mix name through GetFeedName.
        TempID = Comp.ID
        ' Feed-list table. Its columns depend on Show_Source_IDs and CFCosts. It is filled and
        ' sized in every case, but it is placed on the page only when selCF is set.
        Dim CF_Rpt As New C1.C1Preview.RenderTable
        ' WA_Rpt1 holds the protein, fiber and carbohydrate analysis, WA_Rpt2 the macro and trace
        ' minerals, and WA_Rpt3 the vitamins and related nutrients. All three are placed on the
        ' page only when selWA is set.
        Dim WA_Rpt1 As New C1.C1Preview.RenderTable
        Dim WA_Rpt2 As New C1.C1Preview.RenderTable
        Dim WA_Rpt3 As New C1.C1Preview.RenderTable
        ' This instance is never placed. The variable is later reassigned to the table that
        ' CA_Report_Additives_Table returns, or to a fresh empty table when that call returns
        ' Nothing.
        Dim WA_Rpt4 As New C1.C1Preview.RenderTable
        ' When selNotes is set, this variable is replaced by a RenderText holding Comp.Notes. The
        ' object created here is not the one added to the document.
        Dim Comments_Render As New C1.C1Preview.RenderText
        ' This single RenderEmpty, with BreakBefore set to Page, is the page break inserted before
        ' the analysis tables. The notes section creates its own second break object rather than
        ' reusing this one.
        Dim Empty_Render As New C1.C1Preview.RenderEmpty

        ' Xstart and YStart are the left edge and top reference, in cm, for the feed table and the
        ' notes. XData and YData act as a moving cursor that each placed block advances.
        Dim Xstart As Single
        Dim YStart As Single
        Dim XData As Single
        Dim YData As Single
        ' PageHeight is compared only against the bottom edge of the feed table. The notes section
        ' uses its own limit of 26.9 cm or 23 cm.
        Dim PageHeight As Single

        ' This is the bottom limit in cm for placing the feed table; a table that would run past
        ' it moves up to YStart.
        PageHeight = 26.9!

        ' WA_Rpt4 gets no font here; its font name and size are passed to
        ' CA_Report_Additives_Table instead.
        WA_Rpt1.Style.Font = New Drawing.Font(My.Settings.ProgramFont.Name, 10)
        WA_Rpt2.Style.Font = New Drawing.Font(My.Settings.ProgramFont.Name, 10)
        WA_Rpt3.Style.Font = New Drawing.Font(My.Settings.ProgramFont.Name, 10)

        ' The feed table is 20 cm wide when either optional column is shown, so it starts at 0.5
        ' cm. The 17.5 cm table starts at 2 cm.
        If Show_Source_IDs Or CFCosts Then
            Xstart = 0.5!
        Else
            Xstart = 2!
        End If
        ' YStart is 3 cm, below the page header. The feed table normally starts 1.25 cm lower and
        ' moves up to YStart only when it would not fit.
        YStart = 3!

        ' The string variables declared from here down hold display text only. Once formatted, no
        ' arithmetic is done on them.
        Dim FeedName As String
        Dim SourceID As String
        Dim MillID As String
        Dim StorageNm As String
        Dim ApplicationNm As String
        Dim PriceDef As String
        ' DMvalue through GrowthPromoter3 are the dry-matter column texts, one per analysis row.
        ' Each is either a formatted number or the localized PROTECTED text.
        Dim DMvalue As String
        Dim CP As String
        Dim SP As String
        Dim NH3_DM As String
        Dim ADIP_DM As String
        Dim NDIP_DM As String
        Dim ADF As String
        Dim NDF As String
        Dim peNDF As String
        Dim Lignin_DM As String
        Dim NFC As String
        Dim Sugar As String
        Dim Starch As String
        Dim SolFiber As String
        Dim EE As String
        Dim Ash As String
        'Minerals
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
        'Vitamins
        Dim VitA As String
        Dim VitD As String
        Dim VitE As String
        Dim Niacin As String
        Dim Biotin As String
        Dim Choline As String
        Dim Chromium As String
        Dim Monensin As String
        ' Monensin2 is the per-ton form of the monensin level, as produced by DisplayPerTon.
        Dim Monensin2 As String
        Dim Lasalocid As String
        Dim Decoquinate As String
        Dim Yeast As String
        Dim BetaAgonist As String
        Dim Virginiamycin As String
        Dim AureomycinBasic As String
        Dim AureomycinChlorotetracycline As String
        Dim AureomycinOxytetracycline As String
        Dim Salinomycin As String
        Dim ZincBacitracin As String
        ' GrowthPromoter1 to 3 hold the enzymes, toxin-binder and flavor levels, in that order.
        Dim GrowthPromoter1 As String
        Dim GrowthPromoter2 As String
        Dim GrowthPromoter3 As String

        ' AFper is the as-fed cell of the DM row. Dry matter has no as-fed counterpart, so both
        ' branches set it to the N/A text.
        Dim AFper As String
        ' CP_AF through GrowthPromoter3_AF are the as-fed column texts. Each pairs with the
        ' dry-matter variable of the same stem.
        Dim CP_AF As String
        Dim SP_AF As String
        Dim NH3_AF As String
        Dim ADIP_AF As String
        Dim NDIP_AF As String
        Dim ADF_AF As String
        Dim NDF_AF As String
        Dim peNDF_AF As String
        Dim Lignin_AF As String
        Dim NFC_AF As String
        Dim Sugar_AF As String
        Dim Starch_AF As String
        Dim SolFiber_AF As String
        Dim EE_AF As String
        Dim Ash_AF As String
        'Minerals
        Dim Ca_AF As String
        Dim P_AF As String
        Dim Mg_AF As String
        Dim K_AF As String
        Dim S_AF As String
        Dim Na_AF As String
        Dim Cl_AF As String
        Dim Fe_AF As String
        Dim Zn_AF As String
        Dim Cu_AF As String
        Dim Mn_AF As String
        Dim Se_AF As String
        Dim Co_AF As String
        Dim I_AF As String
        'Vitamins
        Dim VitA_AF As String
        Dim VitD_AF As String
        Dim VitE_AF As String
        Dim Niacin_AF As String
        Dim Biotin_AF As String
        Dim Choline_AF As String
        Dim Chromium_AF As String
        Dim Monensin_AF As String
        Dim Monensin2_AF As String
        Dim Lasalocid_AF As String
        Dim Decoquinate_AF As String
        Dim Yeast_AF As String
        Dim BetaAgonist_AF As String
        Dim Virginiamycin_AF As String
        Dim AureomycinBasic_AF As String
        Dim AureomycinChlorotetracycline_AF As String
        Dim AureomycinOxytetracycline_AF As String
        Dim Salinomycin_AF As String
        Dim ZincBacitracin_AF As String
        Dim GrowthPromoter1_AF As String
        Dim GrowthPromoter2_AF As String
        Dim GrowthPromoter3_AF As String

        Dim Prtct As Boolean
        ' Prtct decides which analysis values are masked. Together with the password check further
        ' down, it also decides whether the feed list is shown.
        Prtct = CompLocked(Comp)

        Dim Comp_DMpercent As Single
        Try
            ' DM is held as a percent, so 88 becomes 0.88. Each dry-matter value times this factor
            ' gives its as-fed value; for example, CP 20 at 88% DM shows 17.60 as-fed. If reading
            ' DM throws, the factor stays 0 and every as-fed value shows 0.00.
            Comp_DMpercent = Comp.DM / 100
        Catch ex As Exception
            Comp_DMpercent = 0
        End Try


        ' Both branches must assign every display variable, because the tables below read all of
        ' them whichever branch ran.
        If Prtct = False Then
            'No protection required. Display all the analytical values.

            FeedName = Comp.Name
            ' SourceID takes Comp.Source, and MillID takes Comp.SourceID. The variable names do
            ' not line up one-to-one with the properties they read.
            SourceID = Comp.Source
            MillID = Comp.SourceID
            Dim Mill As String
            ' Mill is declared inside this branch and again inside the Else branch, so its value
            ' is not visible after the If block ends.
            Mill = Comp.Mill_ID

            'Define the 'Price' labels according to their units.
            StorageNm = RM.GetString("N/A")
            ' StorageNm, ApplicationNm and PriceDef are all set to the localized N/A text rather
            ' than read from Comp.
            ApplicationNm = RM.GetString("N/A")
            'Define the values to be displayed. All values are stored as 
            'per-100% DM. Convert DM to percentages and all other values for
            'display to maxDec decimal places.
            Dim WorkingPrice As String
            ' WorkingPrice is local to this branch. The price in the feed-table total row is
            ' computed separately from Comp.WorkingPrice through DisplayPerTon, not from this
            ' string.
            WorkingPrice = Format(Comp.WorkingPrice, "0.00")
            PriceDef = RM.GetString("N/A")
            StorageNm = RM.GetString("N/A")
            ApplicationNm = RM.GetString("N/A")
            PriceDef = RM.GetString("N/A")
            ' Every value in this branch is formatted straight from the stored dry-matter figure
            ' with a fixed pattern, so NumDecimalPlaces has no effect here. Format rounds, so a
            ' stored CP of 17.456 shows as 17.46.
            DMvalue = Format(Comp.DM, "0.00")
            CP = Format(Comp.CP, "0.00")
            SP = Format(Comp.SP, "0.00")
            NH3_DM = Format(Comp.NH3_DM, "0.00")
            ADIP_DM = Format(Comp.ADIP_DM, "0.00")
            NDIP_DM = Format(Comp.NDIP_DM, "0.00")
            ADF = Format(Comp.ADF, "0.00")
            NDF = Format(Comp.NDF, "0.00")
            peNDF = Format(Comp.peNDF, "0.00")
            Lignin_DM = Format(Comp.Lignin_DM, "0.00")
            NFC = Format(Comp.NFC, "0.00")
            Sugar = Format(Comp.Sugar, "0.00")
            Starch = Format(Comp.Starch, "0.00")
            SolFiber = Format(Comp.SolFiber, "0.00")
            EE = Format(Comp.EE, "0.00")
            Ash = Format(Comp.Ash, "0.00")
            'Minerals
            Ca = Format(Comp.Ca, "0.00")
            P = Format(Comp.P, "0.00")
            Mg = Format(Comp.Mg, "0.00")
            K = Format(Comp.K, "0.00")
            S = Format(Comp.S, "0.00")
            Na = Format(Comp.Na, "0.00")
            Cl = Format(Comp.Cl, "0.00")
            Fe = Format(Comp.Fe, "0.00")
            Zn = Format(Comp.Zn, "0.00")
            Cu = Format(Comp.Cu, "0.00")
            Mn = Format(Comp.Mn, "0.00")
            Se = Format(Comp.Se, "0.00")
            Co = Format(Comp.Co, "0.00")
            I = Format(Comp.I, "0.00")
            'Vitamins
            VitA = Format(DisplayPerWeight(Comp.VitA), "0.00")
            VitD = Format(DisplayPerWeight(Comp.VitD), "0.00")
            VitE = Format(DisplayPerWeight(Comp.VitE), "0.00")
            ' Niacin, biotin, choline and chromium keep five decimals on the dry-matter side.
            ' Their as-fed values use two.
            Niacin = Format(Comp.Niacin, "0.00000")
            Biotin = Format(Comp.Biotin, "0.00000")
            Choline = Format(Comp.Choline, "0.00000")
            Chromium = Format(Comp.Chromium, "0.00000")
            Monensin = Format(Comp.Monensin, "0.00")
            ' Monensin is formatted twice, once as stored and once through DisplayPerTon. For the
            ' as-fed copy, the DM factor is applied after DisplayPerTon.
            Monensin2 = Format(DisplayPerTon(Comp.Monensin), "0.00")
            Lasalocid = Format(Comp.Lasalocid, "0.00")
            Decoquinate = Format(Comp.Decoquinate, "0.00")
            Yeast = Format(Comp.Yeast, "0.00")
            BetaAgonist = Format(Comp.Beta_Agonist, "0.00")
            Virginiamycin = Format(Comp.Virginiamycin, "0.00")
            AureomycinBasic = Format(Comp.Aureomycin, "0.00")
            AureomycinChlorotetracycline = Format(Comp.Chlortetracycline, "0.00")
            AureomycinOxytetracycline = Format(Comp.Oxytetracycline, "0.00")
            Salinomycin = Format(Comp.Salinomycin, "0.00")
            ZincBacitracin = Format(Comp.Zinc_Bacitracin, "0.00")
            ' The enzymes, toxin-binder and flavor levels go into GrowthPromoter1 to 3. Like the
            ' other additives, they are formatted with two decimals.
            GrowthPromoter1 = Format(Comp.Enzymes, "0.00")
            GrowthPromoter2 = Format(Comp.Toxin_Binders, "0.00")
            GrowthPromoter3 = Format(Comp.Flavor, "0.00")

            AFper = RM.GetString("N/A")
            ' Each as-fed figure multiplies the unrounded stored value by Comp_DMpercent and only
            ' then formats it, so it is not derived from the rounded dry-matter text. For example,
            ' CP 14.456 at 50% DM gives 7.228, shown as 7.23, while the dry-matter cell shows
            ' 14.46.
            CP_AF = Format(Comp.CP * Comp_DMpercent, "0.00")
            SP_AF = Format(Comp.SP * Comp_DMpercent, "0.00")
            NH3_AF = Format(Comp.NH3_DM * Comp_DMpercent, "0.00")
            ADIP_AF = Format(Comp.ADIP_DM * Comp_DMpercent, "0.00")
            NDIP_AF = Format(Comp.NDIP_DM * Comp_DMpercent, "0.00")
            ADF_AF = Format(Comp.ADF * Comp_DMpercent, "0.00")
            NDF_AF = Format(Comp.NDF * Comp_DMpercent, "0.00")
            peNDF_AF = Format(Comp.peNDF * Comp_DMpercent, "0.00")
            Lignin_AF = Format(Comp.Lignin_DM * Comp_DMpercent, "0.00")
            NFC_AF = Format(Comp.NFC * Comp_DMpercent, "0.00")
            Sugar_AF = Format(Comp.Sugar * Comp_DMpercent, "0.00")
            Starch_AF = Format(Comp.Starch * Comp_DMpercent, "0.00")
            SolFiber_AF = Format(Comp.SolFiber * Comp_DMpercent, "0.00")
            EE_AF = Format(Comp.EE * Comp_DMpercent, "0.00")
            Ash_AF = Format(Comp.Ash * Comp_DMpercent, "0.00")
            'Minerals
            Ca_AF = Format(Comp.Ca * Comp_DMpercent, "0.00")
            P_AF = Format(Comp.P * Comp_DMpercent, "0.00")
            Mg_AF = Format(Comp.Mg * Comp_DMpercent, "0.00")
            K_AF = Format(Comp.K * Comp_DMpercent, "0.00")
            S_AF = Format(Comp.S * Comp_DMpercent, "0.00")
            Na_AF = Format(Comp.Na * Comp_DMpercent, "0.00")
            Cl_AF = Format(Comp.Cl * Comp_DMpercent, "0.00")
            Fe_AF = Format(Comp.Fe * Comp_DMpercent, "0.00")
            Zn_AF = Format(Comp.Zn * Comp_DMpercent, "0.00")
            Cu_AF = Format(Comp.Cu * Comp_DMpercent, "0.00")
            Mn_AF = Format(Comp.Mn * Comp_DMpercent, "0.00")
            Se_AF = Format(Comp.Se * Comp_DMpercent, "0.00")
            Co_AF = Format(Comp.Co * Comp_DMpercent, "0.00")
            I_AF = Format(Comp.I * Comp_DMpercent, "0.00")
            'Vitamins
            VitA_AF = Format(DisplayPerWeight(Comp.VitA * Comp_DMpercent), "0.00")
            VitD_AF = Format(DisplayPerWeight(Comp.VitD * Comp_DMpercent), "0.00")
            VitE_AF = Format(DisplayPerWeight(Comp.VitE * Comp_DMpercent), "0.00")
            Niacin_AF = Format(Comp.Niacin * Comp_DMpercent, "0.00")
            Biotin_AF = Format(Comp.Biotin * Comp_DMpercent, "0.00")
            Choline_AF = Format(Comp.Choline * Comp_DMpercent, "0.00")
            Chromium_AF = Format(Comp.Chromium * Comp_DMpercent, "0.00")
            Monensin_AF = Format(Comp.Monensin * Comp_DMpercent, "0.00")
            Monensin2_AF = Format(DisplayPerTon(Comp.Monensin) * Comp_DMpercent, "0.00")
            Lasalocid_AF = Format(Comp.Lasalocid * Comp_DMpercent, "0.00")
            Decoquinate_AF = Format(Comp.Decoquinate * Comp_DMpercent, "0.00")
            Yeast_AF = Format(Comp.Yeast * Comp_DMpercent, "0.00")
            BetaAgonist_AF = Format(Comp.Beta_Agonist * Comp_DMpercent, "0.00")
            Virginiamycin_AF = Format(Comp.Virginiamycin * Comp_DMpercent, "0.00")
            AureomycinBasic_AF = Format(Comp.Aureomycin * Comp_DMpercent, "0.00")
            AureomycinChlorotetracycline_AF = Format(Comp.Chlortetracycline * Comp_DMpercent, "0.00")
            AureomycinOxytetracycline_AF = Format(Comp.Oxytetracycline * Comp_DMpercent, "0.00")
            Salinomycin_AF = Format(Comp.Salinomycin * Comp_DMpercent, "0.00")
            ZincBacitracin_AF = Format(Comp.Zinc_Bacitracin * Comp_DMpercent, "0.00")
            GrowthPromoter1_AF = Format(Comp.Enzymes * Comp_DMpercent, "0.00")
            GrowthPromoter2_AF = Format(Comp.Toxin_Binders * Comp_DMpercent, "0.00")
            GrowthPromoter3_AF = Format(Comp.Flavor * Comp_DMpercent, "0.00")


        Else
            'Product Protection required. Display protection message in place of certian values.

            FeedName = Comp.Name
            ' The name, source and price lines in this branch match the unprotected branch. Only
            ' the analysis values differ.
            SourceID = Comp.Source
            MillID = Comp.SourceID
            Dim Mill As String
            Mill = Comp.Mill_ID

            'Define the 'Price' labels according to their units.
            StorageNm = RM.GetString("N/A")
            ApplicationNm = RM.GetString("N/A")
            'Define the values to be displayed. All values are stored as 
            'per-100% DM. Convert DM to percentages and all other values for
            'display to maxDec decimal places.
            Dim WorkingPrice As String
            WorkingPrice = Format(Comp.WorkingPrice, "0.00")
            PriceDef = RM.GetString("N/A")
            StorageNm = RM.GetString("N/A")
            ApplicationNm = RM.GetString("N/A")
            PriceDef = RM.GetString("N/A")
            ' On a locked mix only DM, CP, aNDFom, EE and Ash keep their numbers, on both the
            ' dry-matter and the as-fed side. Every other analysis value shows the PROTECTED text.
            DMvalue = Format(Comp.DM, "0.00")
            CP = Format(Comp.CP, "0.00")
            SP = RM.GetString("PROTECTED")
            NH3_DM = RM.GetString("PROTECTED")
            ADIP_DM = RM.GetString("PROTECTED")
            NDIP_DM = RM.GetString("PROTECTED")
            ADF = RM.GetString("PROTECTED")
            NDF = Format(Comp.NDF, "0.00")
            peNDF = RM.GetString("PROTECTED")
            Lignin_DM = RM.GetString("PROTECTED")
            NFC = RM.GetString("PROTECTED")
            Sugar = RM.GetString("PROTECTED")
            Starch = RM.GetString("PROTECTED")
            SolFiber = RM.GetString("PROTECTED")
            EE = Format(Comp.EE, "0.00")
            Ash = Format(Comp.Ash, "0.00")
            Ca = RM.GetString("PROTECTED")
            P = RM.GetString("PROTECTED")
            Mg = RM.GetString("PROTECTED")
            K = RM.GetString("PROTECTED")
            S = RM.GetString("PROTECTED")
            Na = RM.GetString("PROTECTED")
            Cl = RM.GetString("PROTECTED")
            Fe = RM.GetString("PROTECTED")
            Zn = RM.GetString("PROTECTED")
            Cu = RM.GetString("PROTECTED")
            Mn = RM.GetString("PROTECTED")
            Se = RM.GetString("PROTECTED")
            Co = RM.GetString("PROTECTED")
            I = RM.GetString("PROTECTED")

            'Vitamins
            VitA = RM.GetString("PROTECTED")
            VitD = RM.GetString("PROTECTED")
            VitE = RM.GetString("PROTECTED")
            Niacin = RM.GetString("PROTECTED")
            Biotin = RM.GetString("PROTECTED")
            Choline = RM.GetString("PROTECTED")
            Chromium = RM.GetString("PROTECTED")
            Monensin = RM.GetString("PROTECTED")
            Monensin2 = RM.GetString("PROTECTED")
            Lasalocid = RM.GetString("PROTECTED")
            Decoquinate = RM.GetString("PROTECTED")
            Yeast = RM.GetString("PROTECTED")
            BetaAgonist = RM.GetString("PROTECTED")
            Virginiamycin = RM.GetString("PROTECTED")
            AureomycinBasic = RM.GetString("PROTECTED")
            AureomycinChlorotetracycline = RM.GetString("PROTECTED")
            AureomycinOxytetracycline = RM.GetString("PROTECTED")
            Salinomycin = RM.GetString("PROTECTED")
            ZincBacitracin = RM.GetString("PROTECTED")
            GrowthPromoter1 = RM.GetString("PROTECTED")
            GrowthPromoter2 = RM.GetString("PROTECTED")
            GrowthPromoter3 = RM.GetString("PROTECTED")

            AFper = RM.GetString("N/A")
            ' The as-fed values that stay visible use the same formula as the unprotected branch.
            ' A locked mix therefore prints the same CP, NDF, EE and Ash numbers it would print
            ' unlocked.
            CP_AF = Format(Comp.CP * Comp_DMpercent, "0.00")
            SP_AF = RM.GetString("PROTECTED")
            NH3_AF = RM.GetString("PROTECTED")
            ADIP_AF = RM.GetString("PROTECTED")
            NDIP_AF = RM.GetString("PROTECTED")
            ADF_AF = RM.GetString("PROTECTED")
            NDF_AF = Format(Comp.NDF * Comp_DMpercent, "0.00")
            peNDF_AF = RM.GetString("PROTECTED")
            Lignin_AF = RM.GetString("PROTECTED")
            NFC_AF = RM.GetString("PROTECTED")
            Sugar_AF = RM.GetString("PROTECTED")
            Starch_AF = RM.GetString("PROTECTED")
            SolFiber_AF = RM.GetString("PROTECTED")
            EE_AF = Format(Comp.EE * Comp_DMpercent, "0.00")
            Ash_AF = Format(Comp.Ash * Comp_DMpercent, "0.00")
            Ca_AF = RM.GetString("PROTECTED")
            P_AF = RM.GetString("PROTECTED")
            Mg_AF = RM.GetString("PROTECTED")
            K_AF = RM.GetString("PROTECTED")
            S_AF = RM.GetString("PROTECTED")
            Na_AF = RM.GetString("PROTECTED")
            Cl_AF = RM.GetString("PROTECTED")
            Fe_AF = RM.GetString("PROTECTED")
            Zn_AF = RM.GetString("PROTECTED")
            Cu_AF = RM.GetString("PROTECTED")
            Mn_AF = RM.GetString("PROTECTED")
            Se_AF = RM.GetString("PROTECTED")
            Co_AF = RM.GetString("PROTECTED")
            I_AF = RM.GetString("PROTECTED")
            'Vitamins
            VitA_AF = RM.GetString("PROTECTED")
            VitD_AF = RM.GetString("PROTECTED")
            VitE_AF = RM.GetString("PROTECTED")
            Niacin_AF = RM.GetString("PROTECTED")
            Biotin_AF = RM.GetString("PROTECTED")
            Choline_AF = RM.GetString("PROTECTED")
            Chromium_AF = RM.GetString("PROTECTED")
            Monensin_AF = RM.GetString("PROTECTED")
            Monensin2_AF = RM.GetString("PROTECTED")
            Lasalocid_AF = RM.GetString("PROTECTED")
            Decoquinate_AF = RM.GetString("PROTECTED")
            Yeast_AF = RM.GetString("PROTECTED")
            BetaAgonist_AF = RM.GetString("PROTECTED")
            Virginiamycin_AF = RM.GetString("PROTECTED")
            AureomycinBasic_AF = RM.GetString("PROTECTED")
            AureomycinChlorotetracycline_AF = RM.GetString("PROTECTED")
            AureomycinOxytetracycline_AF = RM.GetString("PROTECTED")
            Salinomycin_AF = RM.GetString("PROTECTED")
            ZincBacitracin_AF = RM.GetString("PROTECTED")
            GrowthPromoter1_AF = RM.GetString("PROTECTED")
            GrowthPromoter2_AF = RM.GetString("PROTECTED")
            GrowthPromoter3_AF = RM.GetString("PROTECTED")

        End If

        Dim fmtStr As String
        ' Only 0 to 8 decimal places are mapped, each to that many zeros after the point; for
        ' example, 3 gives "0.000", so 220 prints as 220.000. The pattern applies to the feed
        ' amounts and their totals only.
        Select Case NumDecimalPlaces
            Case 0
                fmtStr = "0"
            Case 1
                fmtStr = "0.0"
            Case 2
                fmtStr = "0.00"
            Case 3
                fmtStr = "0.000"
            Case 4
                fmtStr = "0.0000"
            Case 5
                fmtStr = "0.00000"
            Case 6
                fmtStr = "0.000000"
            Case 7
                fmtStr = "0.0000000"
            Case 8
                fmtStr = "0.00000000"
        End Select

        'Display the results.
        Dim NewForm As frmReport
        ' A new report form is created on every call, so each report opens in its own window and
        ' nothing carries over from an earlier report.
        NewForm = New frmReport
        ' The report opens as an MDI child of MainForm.
        NewForm.MdiParent = MainForm
        ' After these checks, picLogo.Image holds either ProgramLogo or Nothing. The header layout
        ' below branches on that image, not on ProgramLogo itself.
        If Not (ProgramLogo Is Nothing) Then
            Try
                NewForm.picLogo.Image = ProgramLogo
            Catch ex As Exception
                NewForm.picLogo.Image = Nothing      'Just in case the ProgramLogo var is corrupt..
            End Try
        Else
            NewForm.picLogo.Image = Nothing
        End If
        ' The secondary logo is drawn only when the primary logo is present. With only a secondary
        ' logo, the header uses the no-logo layout.
        If Not (SecondaryProgramLogo Is Nothing) Then
            Try
                NewForm.picSecondaryLogo.Image = SecondaryProgramLogo
            Catch ex As Exception
                NewForm.picSecondaryLogo.Image = Nothing      'Just in case the ProgramLogo var is corrupt..
            End Try
        Else
            NewForm.picSecondaryLogo.Image = Nothing
        End If
        Dim NewHead_Image1 As New C1.C1Preview.RenderImage
        ' The render images take the images of the form's picture boxes, which may be Nothing.
        ' They are attached to header cells only when the matching image is present.
        NewHead_Image1.Image = NewForm.picLogo.Image
        Dim NewHead_Image2 As New C1.C1Preview.RenderImage
        NewHead_Image2.Image = NewForm.picSecondaryLogo.Image

        'Prepare the document and set up page margins etc.
        Dim ReportDoc As C1.C1Preview.C1PrintDocument
        ' ReportDoc refers to the form's Doc. Content added to it is what the form previews after
        ' Generate. The same object is passed to CA_Report_Additives_Table and Signature_Block.
        ReportDoc = NewForm.Doc
        With ReportDoc
            ' Clear drops anything left in the form's document before new content is added. The
            ' margins are 1 cm top and bottom and 2 cm left and right. The fixed X and Y positions
            ' used below are in cm as well.
            .Clear()
            ' Stacking is set here, but each table below also gets an explicit X and Y position in
            ' cm.
            .Stacking = C1.C1Preview.StackingRulesEnum.BlockTopToBottom
            .PageLayout.PageSettings.TopMargin = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm)
            .PageLayout.PageSettings.BottomMargin = New C1.C1Preview.Unit(1, C1.C1Preview.UnitTypeEnum.Cm)
            .PageLayout.PageSettings.LeftMargin = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Cm)
            .PageLayout.PageSettings.RightMargin = New C1.C1Preview.Unit(2, C1.C1Preview.UnitTypeEnum.Cm)

            'Include header information for the report.
            Dim H As New C1.C1Preview.RenderTable
            ' HeadStart and HeadEnd are the header's top and bottom in cm. HeadEnd is reset below
            ' to 4 with a logo and 3.5 without one.
            Dim HeadStart As Single = 2
            Dim HeadEnd As Single = 3.5

            ' With a logo, the header has five rows: logo (1.25 cm), spacer, title, farm and date,
            ' spacer. Without one, it has two rows: title, then farm and date. The header uses
            ' three columns. A single logo spans all three; with two logos the first spans columns
            ' 0 and 1 and the second takes column 2.
            If Not NewForm.picLogo.Image Is Nothing Then
                ' The logo is stretched both ways and centred, so it fills the 1.25 cm first row
                ' across however many columns the cell spans.
                H.Cells(0, 0).Style.ImageAlign.StretchHorz = True
                H.Cells(0, 0).Style.ImageAlign.StretchVert = True
                H.Cells(0, 0).Style.ImageAlign.AlignHorz = C1.C1Preview.ImageAlignHorzEnum.Center
                H.Cells(0, 0).Style.ImageAlign.AlignVert = C1.C1Preview.ImageAlignVertEnum.Center
                H.Cells(0, 0).RenderObject = NewHead_Image1
                If Not NewForm.picSecondaryLogo.Image Is Nothing Then
                    H.Cells(0, 0).SpanCols = 2
                    H.Cells(0, 2).Style.ImageAlign.StretchHorz = True
                    H.Cells(0, 2).Style.ImageAlign.StretchVert = True
                    H.Cells(0, 2).Style.ImageAlign.AlignHorz = C1.C1Preview.ImageAlignHorzEnum.Center
                    H.Cells(0, 2).Style.ImageAlign.AlignVert = C1.C1Preview.ImageAlignVertEnum.Center
                    H.Cells(0, 2).RenderObject = NewHead_Image2
                Else
                    H.Cells(0, 0).SpanCols = 3
                End If
                H.Cells(2, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                H.Cells(2, 0).SpanCols = 3
                ' The bold font is built from the header table's own default font name and size,
                ' so only the weight differs from the rest of the header.
                H.Cells(2, 0).Style.Font = New Drawing.Font(H.Style.Font.Name, H.Style.Font.Size, FontStyle.Bold)
                ' GetFeedName looks up the title name from the ID saved in TempID at the start;
                ' the title does not read Comp.Name directly.
                H.Cells(2, 0).Text = RM.GetString("Mix Analysis Report") & "  (" & GetFeedName(TempID) & ")"

                ' With a farm name, the name sits on the left and the date on the right of the
                ' same row. Without one, the date is centred across all three columns.
                If Farm.Name <> "" Then
                    H.Cells(3, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
                    H.Cells(3, 0).Style.Font = New Drawing.Font(H.Style.Font.Name, H.Style.Font.Size, FontStyle.Bold)
                    H.Cells(3, 0).Text = Farm.Name
                    H.Cells(3, 2).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
                    H.Cells(3, 2).Style.Font = New Drawing.Font(H.Style.Font.Name, H.Style.Font.Size, FontStyle.Bold)
                    ' The "Short Date" named format follows the machine's regional settings, so
                    ' the date layout varies between systems.
                    H.Cells(3, 2).Text = Format(Now, "Short Date")
                Else
                    H.Cells(3, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    H.Cells(3, 0).SpanCols = 3
                    H.Cells(3, 0).Style.Font = New Drawing.Font(H.Style.Font.Name, H.Style.Font.Size, FontStyle.Bold)
                    H.Cells(3, 0).Text = Format(Now, "Short Date")
                End If
                ' These five row heights add up to 1.25 + 0.5 + 0.75 × 3 = 4 cm, which is the
                ' value given to HeadEnd next.
                H.Rows(0).Height = New C1.C1Preview.Unit(1.25, C1.C1Preview.UnitTypeEnum.Cm)
                H.Rows(1).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                H.Rows(2).Height = New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Cm)
                H.Rows(3).Height = New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Cm)
                H.Rows(4).Height = New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Cm)
                HeadEnd = 4
            Else
                ' Without a logo, the title moves up to row 0 and the farm and date row to row 1.
                H.Cells(0, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                H.Cells(0, 0).SpanCols = 3
                H.Cells(0, 0).Style.Font = New Drawing.Font(H.Style.Font.Name, H.Style.Font.Size, FontStyle.Bold)
                H.Cells(0, 0).Text = RM.GetString("Mix Analysis Report") & "  (" & GetFeedName(TempID) & ")"

                If Farm.Name <> "" Then
                    H.Cells(1, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
                    H.Cells(1, 0).Style.Font = New Drawing.Font(H.Style.Font.Name, H.Style.Font.Size, FontStyle.Bold)
                    H.Cells(1, 0).Text = Farm.Name
                    H.Cells(1, 2).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
                    H.Cells(1, 2).Style.Font = New Drawing.Font(H.Style.Font.Name, H.Style.Font.Size, FontStyle.Bold)
                    H.Cells(1, 2).Text = Format(Now, "Short Date")
                Else
                    H.Cells(1, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
                    H.Cells(1, 0).SpanCols = 3
                    H.Cells(1, 0).Style.Font = New Drawing.Font(H.Style.Font.Name, H.Style.Font.Size, FontStyle.Bold)
                    H.Cells(1, 0).Text = Format(Now, "Short Date")
                End If
                ' The two rows here total 0.75 + 0.5 = 1.25 cm.
                H.Rows(0).Height = New C1.C1Preview.Unit(0.75, C1.C1Preview.UnitTypeEnum.Cm)
                H.Rows(1).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                HeadEnd = 3.5
            End If
            'Set a text string for the report disclaimer (footer).
            Dim FooterText As String
            ' When enabled, the mixes disclaimer replaces the standard report footer. It is
            ' printed at 6 pt instead of 8 pt.
            If My.Settings.UseMixesDisclaimer = False Then
                ' Both footer templates are user settings and may contain any of the placeholders
                ' replaced below. A template with no placeholders passes through unchanged.
                FooterText = My.Settings.ReportFooter
            Else
                FooterText = My.Settings.MixesDisclaimer
            End If
            ' Placeholders are looked up through RM so translated templates still match. Each one
            ' is a plain text substitution, so an empty setting simply removes its placeholder.
            FooterText = FooterText.Replace(RM.GetString("_(Farm Name)_"), Farm.Name)
            FooterText = FooterText.Replace(RM.GetString("_(Company Name)_"), My.Settings.CompanyName)
            FooterText = FooterText.Replace(RM.GetString("_(User Name)_"), My.Settings.UserName)
            FooterText = FooterText.Replace(RM.GetString("_(Short Date)_"), Format(Now, "Short Date"))
            FooterText = FooterText.Replace(RM.GetString("_(Long Date)_"), Format(Now, "Long Date"))
            FooterText = FooterText.Replace(RM.GetString("_(Phone)_"), My.Settings.UserPhone)
            FooterText = FooterText.Replace(RM.GetString("_(Company Phone)_"), My.Settings.CompanyPhone)
            FooterText = FooterText.Replace(RM.GetString("_(Fax)_"), My.Settings.UserFax)
            FooterText = FooterText.Replace(RM.GetString("_(EMail)_"), My.Settings.UserEmail)
            FooterText = FooterText.Replace(RM.GetString("_(Company Fax)_"), My.Settings.CompanyFax)
            ' Format "g" gives the general date with a short time, also in the machine's regional
            ' format.
            FooterText = FooterText.Replace(RM.GetString("_(Current Date/Time)_"), Format(Now, "g"))
            ' A mix report has no recipe, so the recipe placeholder is blanked.
            FooterText = FooterText.Replace(RM.GetString("_(Recipe Name)_"), "")
            ' The version shows Major.Minor.Build only, for example 5.2.130; the revision number
            ' is left out.
            FooterText = FooterText.Replace(RM.GetString("_(Program Version)_"), _
                                            RM.GetString("Version") & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)
            Dim rtFooter As C1.C1Preview.RenderText = Nothing
            ' An empty footer text leaves rtFooter as Nothing, so the pages get no footer.
            If My.Settings.UseMixesDisclaimer = False Then
                If FooterText <> "" Then rtFooter = New C1.C1Preview.RenderText(FooterText, New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, System.Drawing.FontStyle.Regular))
            Else
                If FooterText <> "" Then rtFooter = New C1.C1Preview.RenderText(FooterText, New System.Drawing.Font(My.Settings.ProgramFont.Name, 6, System.Drawing.FontStyle.Regular))
            End If
            ' Alignment is set only when a footer object exists, because rtFooter can still be
            ' Nothing at this point.
            If Not rtFooter Is Nothing Then
                rtFooter.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            End If
            ' The header and footer are attached through PageLayout rather than added to Body like
            ' the tables.
            .PageLayout.PageHeader = H
            .PageLayout.PageFooter = rtFooter

            'Begin working on the table.
            Dim RowIndex As Integer
            ' TableLength is reused as a running height in cm for each table in turn, and is reset
            ' to 0 before each one.
            Dim TableLength As Single
            TableLength = 0
            ' In every analysis table, row 0 is the heading row and data rows start at 1.
            RowIndex = 0
            ' Each analysis table is two blocks of three columns (name, dry matter, as-fed) placed
            ' side by side, with a narrow spacer in column 3 between them.
            WA_Rpt1.Cells(RowIndex, 0).Text = RM.GetString(RM.GetString("Nutrient"))
            WA_Rpt1.Cells(RowIndex, 1).Text = RM.GetString(RM.GetString("Dry Matter"))
            WA_Rpt1.Cells(RowIndex, 2).Text = RM.GetString(RM.GetString("As-Fed"))
            WA_Rpt1.Cells(RowIndex, 4).Text = RM.GetString(RM.GetString("Nutrient"))
            WA_Rpt1.Cells(RowIndex, 5).Text = RM.GetString(RM.GetString("Dry Matter"))
            WA_Rpt1.Cells(RowIndex, 6).Text = RM.GetString(RM.GetString("As-Fed"))
            RowIndex = RowIndex + 1

            ' The DM row shows the stored DM percent in the dry-matter column and the N/A text in
            ' the as-fed column.
            WA_Rpt1.Cells(RowIndex, 0).Text = RM.GetString("DM") & " " & RM.GetString("(%)")
            WA_Rpt1.Cells(RowIndex, 1).Text = DMvalue     'DM%
            WA_Rpt1.Cells(RowIndex, 2).Text = AFper
            RowIndex = RowIndex + 1
            WA_Rpt1.Cells(RowIndex, 0).Text = RM.GetString("CP") & " " & RM.GetString("(%)")
            WA_Rpt1.Cells(RowIndex, 1).Text = CP
            WA_Rpt1.Cells(RowIndex, 2).Text = CP_AF
            RowIndex = RowIndex + 1
            ' SP is expressed as a percent of CP, and the pef row further down as a percent of
            ' NDF. The rows around them are plain percents.
            WA_Rpt1.Cells(RowIndex, 0).Text = RM.GetString("SP") & " " & RM.GetString("(%CP)")
            WA_Rpt1.Cells(RowIndex, 1).Text = SP
            WA_Rpt1.Cells(RowIndex, 2).Text = SP_AF
            RowIndex = RowIndex + 1
            WA_Rpt1.Cells(RowIndex, 0).Text = RM.GetString("NH3") & " " & RM.GetString("(%)")
            WA_Rpt1.Cells(RowIndex, 1).Text = NH3_DM
            WA_Rpt1.Cells(RowIndex, 2).Text = NH3_AF
            RowIndex = RowIndex + 1
            WA_Rpt1.Cells(RowIndex, 0).Text = RM.GetString("ADIP") & " " & RM.GetString("(%)")
            WA_Rpt1.Cells(RowIndex, 1).Text = ADIP_DM
            WA_Rpt1.Cells(RowIndex, 2).Text = ADIP_AF
            RowIndex = RowIndex + 1
            WA_Rpt1.Cells(RowIndex, 0).Text = RM.GetString("NDIP") & " " & RM.GetString("(%)")
            WA_Rpt1.Cells(RowIndex, 1).Text = NDIP_DM
            WA_Rpt1.Cells(RowIndex, 2).Text = NDIP_AF
            RowIndex = RowIndex + 1
            WA_Rpt1.Cells(RowIndex, 0).Text = RM.GetString("ADF") & " " & RM.GetString("(%)")
            WA_Rpt1.Cells(RowIndex, 1).Text = ADF
            WA_Rpt1.Cells(RowIndex, 2).Text = ADF_AF
            RowIndex = RowIndex + 1
            ' The aNDFom label is paired with the NDF variables, which read Comp.NDF.
            WA_Rpt1.Cells(RowIndex, 0).Text = RM.GetString("aNDFom") & " " & RM.GetString("(%)")
            WA_Rpt1.Cells(RowIndex, 1).Text = NDF
            WA_Rpt1.Cells(RowIndex, 2).Text = NDF_AF
            RowIndex = RowIndex + 1

            ' RowIndex goes back to 1 so the right-hand block fills the same rows as the left
            ' block, beside it rather than below it.
            RowIndex = 1
            ' Rows 1 to 8 of the right block hold pef through Ash, beside the eight left rows DM
            ' through aNDFom. WA_Rpt1 therefore ends with 9 rows, heading included.
            WA_Rpt1.Cells(RowIndex, 4).Text = RM.GetString("pef") & " " & RM.GetString("(%NDF)")
            WA_Rpt1.Cells(RowIndex, 5).Text = peNDF
            WA_Rpt1.Cells(RowIndex, 6).Text = peNDF_AF
            RowIndex = RowIndex + 1
            WA_Rpt1.Cells(RowIndex, 4).Text = RM.GetString("Lignin") & " " & RM.GetString("(%)")
            WA_Rpt1.Cells(RowIndex, 5).Text = Lignin_DM
            WA_Rpt1.Cells(RowIndex, 6).Text = Lignin_AF
            RowIndex = RowIndex + 1
            WA_Rpt1.Cells(RowIndex, 4).Text = RM.GetString("NFC") & " " & RM.GetString("(%)")
            WA_Rpt1.Cells(RowIndex, 5).Text = NFC
            WA_Rpt1.Cells(RowIndex, 6).Text = NFC_AF
            RowIndex = RowIndex + 1
            WA_Rpt1.Cells(RowIndex, 4).Text = RM.GetString("Sugar") & " " & RM.GetString("(%)")
            WA_Rpt1.Cells(RowIndex, 5).Text = Sugar
            WA_Rpt1.Cells(RowIndex, 6).Text = Sugar_AF
            RowIndex = RowIndex + 1
            WA_Rpt1.Cells(RowIndex, 4).Text = RM.GetString("Starch") & " " & RM.GetString("(%)")
            WA_Rpt1.Cells(RowIndex, 5).Text = Starch
            WA_Rpt1.Cells(RowIndex, 6).Text = Starch_AF
            RowIndex = RowIndex + 1
            WA_Rpt1.Cells(RowIndex, 4).Text = RM.GetString("Sol. Fiber") & " " & RM.GetString("(%)")
            WA_Rpt1.Cells(RowIndex, 5).Text = SolFiber
            WA_Rpt1.Cells(RowIndex, 6).Text = SolFiber_AF
            RowIndex = RowIndex + 1
            WA_Rpt1.Cells(RowIndex, 4).Text = RM.GetString("EE") & " " & RM.GetString("(%)")
            WA_Rpt1.Cells(RowIndex, 5).Text = EE
            WA_Rpt1.Cells(RowIndex, 6).Text = EE_AF
            RowIndex = RowIndex + 1
            WA_Rpt1.Cells(RowIndex, 4).Text = RM.GetString("Ash") & " " & RM.GetString("(%)")
            WA_Rpt1.Cells(RowIndex, 5).Text = Ash
            WA_Rpt1.Cells(RowIndex, 6).Text = Ash_AF
            RowIndex = RowIndex + 1
            ' The centre alignment and black grid set on the table style apply to every cell,
            ' including the empty spacer column 3.
            WA_Rpt1.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            WA_Rpt1.Style.GridLines.All = New C1.C1Preview.LineDef(Drawing.Color.Black)
            ' The column widths add up to the 17.4 cm table width: 4 + 2.3 + 2.3 + 0.2 + 4 + 2.3 +
            ' 2.3.
            WA_Rpt1.Width = New C1.C1Preview.Unit(17.4, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt1.Cols(0).Width = New C1.C1Preview.Unit(4, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt1.Cols(1).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt1.Cols(2).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt1.Cols(3).Width = New C1.C1Preview.Unit(0.2, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt1.Cols(4).Width = New C1.C1Preview.Unit(4, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt1.Cols(5).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt1.Cols(6).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)

            ' WA_Rpt2 repeats WA_Rpt1's layout: heading in row 0, seven macro minerals on the left
            ' and seven trace minerals on the right, 8 rows in all.
            RowIndex = 0
            WA_Rpt2.Cells(RowIndex, 0).Text = RM.GetString(RM.GetString("Nutrient"))
            WA_Rpt2.Cells(RowIndex, 1).Text = RM.GetString(RM.GetString("Dry Matter"))
            WA_Rpt2.Cells(RowIndex, 2).Text = RM.GetString(RM.GetString("As-Fed"))
            WA_Rpt2.Cells(RowIndex, 4).Text = RM.GetString(RM.GetString("Nutrient"))
            WA_Rpt2.Cells(RowIndex, 5).Text = RM.GetString(RM.GetString("Dry Matter"))
            WA_Rpt2.Cells(RowIndex, 6).Text = RM.GetString(RM.GetString("As-Fed"))
            RowIndex = RowIndex + 1
            WA_Rpt2.Cells(RowIndex, 0).Text = RM.GetString("Ca") & " " & RM.GetString("(%)")
            WA_Rpt2.Cells(RowIndex, 1).Text = Ca
            WA_Rpt2.Cells(RowIndex, 2).Text = Ca_AF
            RowIndex = RowIndex + 1
            WA_Rpt2.Cells(RowIndex, 0).Text = RM.GetString("P") & " " & RM.GetString("(%)")
            WA_Rpt2.Cells(RowIndex, 1).Text = P
            WA_Rpt2.Cells(RowIndex, 2).Text = P_AF
            RowIndex = RowIndex + 1
            WA_Rpt2.Cells(RowIndex, 0).Text = RM.GetString("Mg") & " " & RM.GetString("(%)")
            WA_Rpt2.Cells(RowIndex, 1).Text = Mg
            WA_Rpt2.Cells(RowIndex, 2).Text = Mg_AF
            RowIndex = RowIndex + 1
            WA_Rpt2.Cells(RowIndex, 0).Text = RM.GetString("K") & " " & RM.GetString("(%)")
            WA_Rpt2.Cells(RowIndex, 1).Text = K
            WA_Rpt2.Cells(RowIndex, 2).Text = K_AF
            RowIndex = RowIndex + 1
            WA_Rpt2.Cells(RowIndex, 0).Text = RM.GetString("S") & " " & RM.GetString("(%)")
            WA_Rpt2.Cells(RowIndex, 1).Text = S
            WA_Rpt2.Cells(RowIndex, 2).Text = S_AF
            RowIndex = RowIndex + 1
            WA_Rpt2.Cells(RowIndex, 0).Text = RM.GetString("Na") & " " & RM.GetString("(%)")
            WA_Rpt2.Cells(RowIndex, 1).Text = Na
            WA_Rpt2.Cells(RowIndex, 2).Text = Na_AF
            RowIndex = RowIndex + 1
            WA_Rpt2.Cells(RowIndex, 0).Text = RM.GetString("Cl") & " " & RM.GetString("(%)")
            WA_Rpt2.Cells(RowIndex, 1).Text = Cl
            WA_Rpt2.Cells(RowIndex, 2).Text = Cl_AF
            RowIndex = RowIndex + 1

            ' The right-hand block restarts at row 1 here as well. The trace minerals in it are in
            ' ppm, while the left block is in percent.
            RowIndex = 1
            WA_Rpt2.Cells(RowIndex, 4).Text = RM.GetString("Fe") & "  " & RM.GetString("(ppm)")
            WA_Rpt2.Cells(RowIndex, 5).Text = Fe
            WA_Rpt2.Cells(RowIndex, 6).Text = Fe_AF
            RowIndex = RowIndex + 1
            WA_Rpt2.Cells(RowIndex, 4).Text = RM.GetString("Zn") & "  " & RM.GetString("(ppm)")
            WA_Rpt2.Cells(RowIndex, 5).Text = Zn
            WA_Rpt2.Cells(RowIndex, 6).Text = Zn_AF
            RowIndex = RowIndex + 1
            WA_Rpt2.Cells(RowIndex, 4).Text = RM.GetString("Cu") & "  " & RM.GetString("(ppm)")
            WA_Rpt2.Cells(RowIndex, 5).Text = Cu
            WA_Rpt2.Cells(RowIndex, 6).Text = Cu_AF
            RowIndex = RowIndex + 1
            WA_Rpt2.Cells(RowIndex, 4).Text = RM.GetString("Mn") & "  " & RM.GetString("(ppm)")
            WA_Rpt2.Cells(RowIndex, 5).Text = Mn
            WA_Rpt2.Cells(RowIndex, 6).Text = Mn_AF
            RowIndex = RowIndex + 1
            WA_Rpt2.Cells(RowIndex, 4).Text = RM.GetString("Se") & "  " & RM.GetString("(ppm)")
            WA_Rpt2.Cells(RowIndex, 5).Text = Se
            WA_Rpt2.Cells(RowIndex, 6).Text = Se_AF
            RowIndex = RowIndex + 1
            WA_Rpt2.Cells(RowIndex, 4).Text = RM.GetString("Co") & "  " & RM.GetString("(ppm)")
            WA_Rpt2.Cells(RowIndex, 5).Text = Co
            WA_Rpt2.Cells(RowIndex, 6).Text = Co_AF
            RowIndex = RowIndex + 1
            WA_Rpt2.Cells(RowIndex, 4).Text = RM.GetString("I") & "  " & RM.GetString("(ppm)")
            WA_Rpt2.Cells(RowIndex, 5).Text = I
            WA_Rpt2.Cells(RowIndex, 6).Text = I_AF
            RowIndex = RowIndex + 1

            WA_Rpt2.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            WA_Rpt2.Style.GridLines.All = New C1.C1Preview.LineDef(Drawing.Color.Black)
            WA_Rpt2.Width = New C1.C1Preview.Unit(17.4, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt2.Cols(0).Width = New C1.C1Preview.Unit(4, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt2.Cols(1).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt2.Cols(2).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt2.Cols(3).Width = New C1.C1Preview.Unit(0.2, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt2.Cols(4).Width = New C1.C1Preview.Unit(4, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt2.Cols(5).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt2.Cols(6).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)

            RowIndex = 0
            WA_Rpt3.Cells(RowIndex, 0).Text = RM.GetString("Nutrient")
            WA_Rpt3.Cells(RowIndex, 1).Text = RM.GetString("Dry Matter")
            WA_Rpt3.Cells(RowIndex, 2).Text = RM.GetString("As-Fed")
            WA_Rpt3.Cells(RowIndex, 4).Text = RM.GetString("Nutrient")
            WA_Rpt3.Cells(RowIndex, 5).Text = RM.GetString("Dry Matter")
            WA_Rpt3.Cells(RowIndex, 6).Text = RM.GetString("As-Fed")
            RowIndex = RowIndex + 1
            ' The vitamin units follow My.Settings.Metric, per kg or per lb, in both the
            ' dry-matter and the as-fed columns.
            If My.Settings.Metric Then
                ' Only the unit in the label changes with Metric. The numbers in these rows come
                ' from DisplayPerWeight, computed earlier.
                WA_Rpt3.Cells(RowIndex, 0).Text = RM.GetString("Vit-A") & "  (" & RM.GetString("KIU/kg") & ")"
            Else
                WA_Rpt3.Cells(RowIndex, 0).Text = RM.GetString("Vit-A") & "  (" & RM.GetString("KIU/lb") & ")"
            End If
            WA_Rpt3.Cells(RowIndex, 1).Text = VitA
            WA_Rpt3.Cells(RowIndex, 2).Text = VitA_AF
            RowIndex = RowIndex + 1
            If My.Settings.Metric Then
                WA_Rpt3.Cells(RowIndex, 0).Text = RM.GetString("Vit-D") & "  (" & RM.GetString("KIU/kg") & ")"
            Else
                WA_Rpt3.Cells(RowIndex, 0).Text = RM.GetString("Vit-D") & "  (" & RM.GetString("KIU/lb") & ")"
            End If
            WA_Rpt3.Cells(RowIndex, 1).Text = VitD
            WA_Rpt3.Cells(RowIndex, 2).Text = VitD_AF
            RowIndex = RowIndex + 1
            If My.Settings.Metric Then
                WA_Rpt3.Cells(RowIndex, 0).Text = RM.GetString("Vit-E") & "  (" & RM.GetString("IU/kg") & ")"
            Else
                WA_Rpt3.Cells(RowIndex, 0).Text = RM.GetString("Vit-E") & "  (" & RM.GetString("IU/lb") & ")"
            End If
            WA_Rpt3.Cells(RowIndex, 1).Text = VitE
            WA_Rpt3.Cells(RowIndex, 2).Text = VitE_AF
            RowIndex = RowIndex + 1

            ' The right-hand block restarts at row 1 so it sits beside the three fat-soluble
            ' vitamins.
            RowIndex = 1
            ' The left block holds three rows and the right block four. WA_Rpt3 therefore has 5
            ' rows with the heading, and the left-hand cells beside Chromium stay empty.
            WA_Rpt3.Cells(RowIndex, 4).Text = RM.GetString("Niacin") & " " & RM.GetString("(%DM)")
            WA_Rpt3.Cells(RowIndex, 5).Text = Niacin
            WA_Rpt3.Cells(RowIndex, 6).Text = Niacin_AF
            RowIndex = RowIndex + 1
            WA_Rpt3.Cells(RowIndex, 4).Text = RM.GetString("Biotin") & " " & RM.GetString("(ppm)")
            WA_Rpt3.Cells(RowIndex, 5).Text = Biotin
            WA_Rpt3.Cells(RowIndex, 6).Text = Biotin_AF
            RowIndex = RowIndex + 1
            WA_Rpt3.Cells(RowIndex, 4).Text = RM.GetString("Choline") & " " & RM.GetString("(ppm)")
            WA_Rpt3.Cells(RowIndex, 5).Text = Choline
            WA_Rpt3.Cells(RowIndex, 6).Text = Choline_AF
            RowIndex = RowIndex + 1
            WA_Rpt3.Cells(RowIndex, 4).Text = RM.GetString("Chromium") & " " & RM.GetString("(ppm)")
            WA_Rpt3.Cells(RowIndex, 5).Text = Chromium
            WA_Rpt3.Cells(RowIndex, 6).Text = Chromium_AF
            RowIndex = RowIndex + 1

            WA_Rpt3.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            WA_Rpt3.Style.GridLines.All = New C1.C1Preview.LineDef(Drawing.Color.Black)
            WA_Rpt3.Width = New C1.C1Preview.Unit(17.4, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt3.Cols(0).Width = New C1.C1Preview.Unit(4, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt3.Cols(1).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt3.Cols(2).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt3.Cols(3).Width = New C1.C1Preview.Unit(0.2, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt3.Cols(4).Width = New C1.C1Preview.Unit(4, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt3.Cols(5).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)
            WA_Rpt3.Cols(6).Width = New C1.C1Preview.Unit(2.3, C1.C1Preview.UnitTypeEnum.Cm)

            'Additives table.
            Dim AdditiveNames As List(Of String) = Nothing
            Dim AdditiveDMValues As List(Of String) = Nothing
            Dim AdditiveAFValues As List(Of String) = Nothing
            ' The three lists start as Nothing and are filled by CA_Report_Get_Additives before
            ' the table is built. WA_Rpt4 is then replaced by the table that
            ' CA_Report_Additives_Table returns.
            CA_Report_Get_Additives(Comp, AdditiveNames, AdditiveDMValues, AdditiveAFValues)
            ' CA_Report_Additives_Table already gives each row 0.5 cm. The height loop below
            ' writes the same 0.5 cm again and arrives at the same table height.
            WA_Rpt4 = CA_Report_Additives_Table(ReportDoc, Comp, AdditiveNames, AdditiveDMValues, AdditiveAFValues, My.Settings.ProgramFont.Name, 10)
            ' A mix with no constituent feeds gets no additives table, so an empty one stands in.
            If IsNothing(WA_Rpt4) Then WA_Rpt4 = New C1.C1Preview.RenderTable

            ' Every row is fixed at 0.5 cm and the table height is set to the sum; for example, 9
            ' rows give 4.5 cm. The placement code reads Height.Value to stack the tables and to
            ' test page fit, so the explicit height is needed.
            TableLength = 0
            For RowCtr As Integer = 0 To WA_Rpt1.Rows.Count - 1
                WA_Rpt1.Rows(RowCtr).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                TableLength = TableLength + 0.5
            Next
            WA_Rpt1.Height = New C1.C1Preview.Unit(TableLength, C1.C1Preview.UnitTypeEnum.Cm)
            TableLength = 0
            For RowCtr As Integer = 0 To WA_Rpt2.Rows.Count - 1
                WA_Rpt2.Rows(RowCtr).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                TableLength = TableLength + 0.5
            Next
            WA_Rpt2.Height = New C1.C1Preview.Unit(TableLength, C1.C1Preview.UnitTypeEnum.Cm)
            TableLength = 0
            For RowCtr As Integer = 0 To WA_Rpt3.Rows.Count - 1
                WA_Rpt3.Rows(RowCtr).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                TableLength = TableLength + 0.5
            Next
            WA_Rpt3.Height = New C1.C1Preview.Unit(TableLength, C1.C1Preview.UnitTypeEnum.Cm)
            TableLength = 0
            For RowCtr As Integer = 0 To WA_Rpt4.Rows.Count - 1
                WA_Rpt4.Rows(RowCtr).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                TableLength = TableLength + 0.5
            Next
            WA_Rpt4.Height = New C1.C1Preview.Unit(TableLength, C1.C1Preview.UnitTypeEnum.Cm)

            ' Only one of CurrentFeed and CurrentComposite is refreshed for each entry.
            ' IsComposite says which one belongs to the current entry, since the other may still
            ' hold an earlier entry.
            Dim CurrentFeed As JALNENEX.Cattle_Class_Library.clsFeed
            Dim CurrentComposite As JALNENEX.Cattle_Class_Library.clsComposite
            ' CurrentPrice is the current entry's working price as DisplayPerTon returns it.
            Dim CurrentPrice As Single
            Dim RecipeStr As String
            Dim TotalPrice As Single
            Dim TotalDM As Single
            Dim TotalAF As Single
            Dim TotalDMper As Single
            Dim TotalAFper As Single
            ' These seven lists run in parallel. Index i in each list describes the same
            ' constituent, in Comp.Feeds order until the sort below reorders all of them together.
            Dim ConstrFeeds As New List(Of String)
            Dim ConstrIDs As New List(Of String)
            Dim ConstrPrice As New List(Of Single)
            Dim ConstrDMAmounts As New List(Of Single)
            Dim ConstrAFAmounts As New List(Of Single)
            Dim ConstrDMPer As New List(Of Single)
            Dim ConstrAFPer As New List(Of Single)

            CurrentFeed = Nothing
            CurrentComposite = Nothing
            ' The total price is the mix's own working price per ton, not a sum of the feed prices
            ' listed above it.
            TotalPrice = DisplayPerTon(Comp.WorkingPrice)
            ' The amount totals and the two percentage totals are summed in the feed loop, before
            ' any sorting. Sorting changes only the row order, not these totals.
            TotalDM = 0!
            TotalAF = 0!
            TotalDMper = 0!
            TotalAFper = 0!

            ' The amount headings use kg or lbs by My.Settings.Metric, matching the price heading
            ' per MT or per Ton.
            If My.Settings.Metric Then
                ' With Metric on, the headings read, for example, "kg (DM)" and "kg (AF)". The
                ' trailing space in RecipeStr separates the unit from the bracket.
                RecipeStr = RM.GetString("kg") & " "
            Else
                RecipeStr = RM.GetString("lbs") & " "
            End If

            'Add column headings.
            RowIndex = 0
            ' Columns are built left to right with ColIndex, so the optional Source-ID and Price
            ' columns shift every later column. The data rows and the total row below must add
            ' their cells in the same order.
            Dim ColIndex As Integer
            ' The heading row has five fixed columns (Feed, DM amount, AF amount, DM percent, AF
            ' percent), plus Source-ID and Price when requested, so it spans 5 to 7 columns.
            ColIndex = 0
            CF_Rpt.Cells(RowIndex, ColIndex).Text = RM.GetString("Feed")
            ColIndex = ColIndex + 1
            If Show_Source_IDs Then
                CF_Rpt.Cells(RowIndex, ColIndex).Text = RM.GetString("Source-ID")
                ColIndex = ColIndex + 1
            End If
            If CFCosts Then
                If My.Settings.Metric Then
                    ' The currency text comes from the CurrencyUnits setting, and the weight unit
                    ' from Metric.
                    CF_Rpt.Cells(RowIndex, ColIndex).Text = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & "/MT)"
                Else
                    CF_Rpt.Cells(RowIndex, ColIndex).Text = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & "/Ton)"
                End If
                ColIndex = ColIndex + 1
            End If
            CF_Rpt.Cells(RowIndex, ColIndex).Text = RecipeStr & "(" & RM.GetString("DM") & ")"
            ColIndex = ColIndex + 1
            CF_Rpt.Cells(RowIndex, ColIndex).Text = RecipeStr & "(" & RM.GetString("AF") & ")"
            ColIndex = ColIndex + 1
            CF_Rpt.Cells(RowIndex, ColIndex).Text = RM.GetString("DM") & " " & RM.GetString("(%)")
            ColIndex = ColIndex + 1
            CF_Rpt.Cells(RowIndex, ColIndex).Text = RM.GetString("AF") & " " & RM.GetString("(%)")

            ' On a locked mix the feed list is still shown when the mix has no password, or when
            ' FeedPasswordPresent accepts its password. Otherwise a locked message takes the place
            ' of the list.
            Dim proceed As Boolean = True
            If Prtct = False Then
                proceed = True
            ElseIf Trim(Comp.Password) = "" Then
                proceed = True
            ElseIf Feed_Password_Present(Comp.Password) Then
                proceed = True
            Else
                proceed = False
            End If

            ' The feed-count test comes before the password test, so a mix with no feeds shows NO
            ' CONSTITUENT FEEDS even when it is locked.
            If Comp.Feeds.Count > 0 Then
                If proceed = True Then
                    Dim eye As Integer
                    ' Comp.Feeds, Comp.AFper and Comp.DMper are read with the same index. The loop
                    ' relies on all three holding one entry per constituent, in the same order.
                    For eye = 0 To Comp.Feeds.Count - 1
                        Dim IsComposite As Boolean
                        ' Any entry that is not a clsFeed is taken as a nested clsComposite. Both
                        ' types supply the Name, SourceID, DM and WorkingPrice read here.
                        If TypeOf (Comp.Feeds(eye)) Is JALNENEX.Cattle_Class_Library.clsFeed Then
                            ' Option Strict Off lets these assignments from the list entry compile
                            ' without an explicit cast. An entry of any type other than the two
                            ' handled here would fail when assigned to CurrentComposite.
                            CurrentFeed = Comp.Feeds(eye)
                            IsComposite = False
                        Else
                            CurrentComposite = Comp.Feeds(eye)
                            IsComposite = True
                        End If
                        Dim CurrentAFAmt As Single
                        ' Each feed's as-fed amount is its as-fed percentage of the design batch,
                        ' and its dry-matter amount follows from that feed's own DM. For example,
                        ' a 25% feed in a 1000-unit batch gives 250 as-fed, and at 88% DM that is
                        ' 220 dry matter. A Design_AFamt of zero makes every amount and total
                        ' zero, while the percentage columns still print.
                        CurrentAFAmt = (Comp.AFper(eye) / 100) * Design_AFamt
                        ' TotalAF adds up the amounts just computed, so it equals Design_AFamt
                        ' only when the AFper values sum to 100. For example, AFper values of 60
                        ' and 30 in a 1000-unit batch give a total of 900.
                        TotalAF = TotalAF + CurrentAFAmt
                        Dim CurrentDMAmt As Single
                        If IsComposite = False Then
                            CurrentPrice = DisplayPerTon(CurrentFeed.WorkingPrice)
                            CurrentDMAmt = CurrentAFAmt * (CurrentFeed.DM / 100)
                        Else
                            CurrentPrice = DisplayPerTon(CurrentComposite.WorkingPrice)
                            CurrentDMAmt = CurrentAFAmt * (CurrentComposite.DM / 100)
                        End If
                        ' TotalDM sums each constituent's amount as computed from its own DM. It
                        ' does not apply the mix DM to TotalAF.
                        TotalDM = TotalDM + CurrentDMAmt
                        ' The percentage totals are sums of the mix's own DMper and AFper values,
                        ' so they show 100.00 only when those lists add to 100.
                        TotalDMper = TotalDMper + Comp.DMper(eye)
                        TotalAFper = TotalAFper + Comp.AFper(eye)
                        If IsComposite = False Then
                            ConstrFeeds.Add(CurrentFeed.Name)
                            ConstrIDs.Add(CurrentFeed.SourceID)
                        Else
                            ConstrFeeds.Add(CurrentComposite.Name)
                            ConstrIDs.Add(CurrentComposite.SourceID)
                        End If
                        ' Every list gets exactly one entry per constituent, so all seven stay the
                        ' same length and aligned.
                        ConstrPrice.Add(CurrentPrice)
                        ConstrDMAmounts.Add(CurrentDMAmt)
                        ConstrAFAmounts.Add(CurrentAFAmt)
                        ConstrDMPer.Add(Comp.DMper(eye))
                        ConstrAFPer.Add(Comp.AFper(eye))
                    Next

                    'Sort by user selected parameter
                    Dim Temp As Object
                    ' Temp is typed Object because the same variable swaps both strings and Single
                    ' values.
                    Dim Idx1 As Integer
                    Dim Idx2 As Integer
                    ' The sort key and the direction are compared against localized resource
                    ' strings, so callers must pass the same RM.GetString texts. Any other SortBy
                    ' value matches no case and leaves the feeds in mix order. This is an exchange
                    ' sort over seven parallel lists. Every swap has to move the item in all seven
                    ' lists, or names, IDs, prices and amounts would land on different rows. Equal
                    ' keys are never swapped.
                    If SortBy <> RM.GetString("None") Then
                        ' The nested loops compare every pair once, which is n × (n − 1) / 2
                        ' comparisons for n feeds; for example, 10 feeds give 45. After the outer
                        ' pass for Idx1, position Idx1 holds the smallest, or largest, remaining
                        ' key.
                        For Idx1 = 0 To ConstrFeeds.Count - 1
                            For Idx2 = Idx1 + 1 To ConstrFeeds.Count - 1
                                ' SortBy and OrderBy are tested inside the inner loop, so the RM
                                ' lookups run again for each pair. The outcome is the same for
                                ' every pair.
                                Select Case SortBy
                                    Case RM.GetString("Feed Name")
                                        If OrderBy = RM.GetString("Ascending") Then
                                            ' Ascending by name swaps whenever the later name
                                            ' compares lower under Visual Basic string comparison.
                                            If ConstrFeeds.Item(Idx2) < ConstrFeeds.Item(Idx1) Then
                                                Temp = ConstrFeeds.Item(Idx1)
                                                ConstrFeeds.Item(Idx1) = ConstrFeeds.Item(Idx2)
                                                ConstrFeeds.Item(Idx2) = Temp
                                                Temp = ConstrIDs.Item(Idx1)
                                                ConstrIDs.Item(Idx1) = ConstrIDs.Item(Idx2)
                                                ConstrIDs.Item(Idx2) = Temp
                                                Temp = ConstrPrice.Item(Idx1)
                                                ConstrPrice.Item(Idx1) = ConstrPrice.Item(Idx2)
                                                ConstrPrice.Item(Idx2) = Temp
                                                Temp = ConstrDMAmounts.Item(Idx1)
                                                ConstrDMAmounts.Item(Idx1) = ConstrDMAmounts.Item(Idx2)
                                                ConstrDMAmounts.Item(Idx2) = Temp
                                                Temp = ConstrAFAmounts.Item(Idx1)
                                                ConstrAFAmounts.Item(Idx1) = ConstrAFAmounts.Item(Idx2)
                                                ConstrAFAmounts.Item(Idx2) = Temp
                                                Temp = ConstrDMPer.Item(Idx1)
                                                ConstrDMPer.Item(Idx1) = ConstrDMPer.Item(Idx2)
                                                ConstrDMPer.Item(Idx2) = Temp
                                                Temp = ConstrAFPer.Item(Idx1)
                                                ConstrAFPer.Item(Idx1) = ConstrAFPer.Item(Idx2)
                                                ConstrAFPer.Item(Idx2) = Temp
                                            End If
                                        Else
                                            ' Descending uses the reversed test, so the largest
                                            ' name ends up first.
                                            If ConstrFeeds.Item(Idx2) > ConstrFeeds.Item(Idx1) Then
                                                Temp = ConstrFeeds.Item(Idx1)
                                                ConstrFeeds.Item(Idx1) = ConstrFeeds.Item(Idx2)
                                                ConstrFeeds.Item(Idx2) = Temp
                                                Temp = ConstrIDs.Item(Idx1)
                                                ConstrIDs.Item(Idx1) = ConstrIDs.Item(Idx2)
                                                ConstrIDs.Item(Idx2) = Temp
                                                Temp = ConstrPrice.Item(Idx1)
                                                ConstrPrice.Item(Idx1) = ConstrPrice.Item(Idx2)
                                                ConstrPrice.Item(Idx2) = Temp
                                                Temp = ConstrDMAmounts.Item(Idx1)
                                                ConstrDMAmounts.Item(Idx1) = ConstrDMAmounts.Item(Idx2)
                                                ConstrDMAmounts.Item(Idx2) = Temp
                                                Temp = ConstrAFAmounts.Item(Idx1)
                                                ConstrAFAmounts.Item(Idx1) = ConstrAFAmounts.Item(Idx2)
                                                ConstrAFAmounts.Item(Idx2) = Temp
                                                Temp = ConstrDMPer.Item(Idx1)
                                                ConstrDMPer.Item(Idx1) = ConstrDMPer.Item(Idx2)
                                                ConstrDMPer.Item(Idx2) = Temp
                                                Temp = ConstrAFPer.Item(Idx1)
                                                ConstrAFPer.Item(Idx1) = ConstrAFPer.Item(Idx2)
                                                ConstrAFPer.Item(Idx2) = Temp
                                            End If
                                        End If
                                    Case RM.GetString("Dry Matter Amount")
                                        If OrderBy = RM.GetString("Ascending") Then
                                            ' Worked example, DM amounts 250, 100, 400 sorted
                                            ' ascending. With Idx1 = 0, 100 < 250 swaps the list
                                            ' to 100, 250, 400, and 400 is not below 100. With
                                            ' Idx1 = 1, 400 is not below 250, so the final order
                                            ' is 100, 250, 400.
                                            If ConstrDMAmounts.Item(Idx2) < ConstrDMAmounts.Item(Idx1) Then
                                                Temp = ConstrFeeds.Item(Idx1)
                                                ConstrFeeds.Item(Idx1) = ConstrFeeds.Item(Idx2)
                                                ConstrFeeds.Item(Idx2) = Temp
                                                Temp = ConstrIDs.Item(Idx1)
                                                ConstrIDs.Item(Idx1) = ConstrIDs.Item(Idx2)
                                                ConstrIDs.Item(Idx2) = Temp
                                                Temp = ConstrPrice.Item(Idx1)
                                                ConstrPrice.Item(Idx1) = ConstrPrice.Item(Idx2)
                                                ConstrPrice.Item(Idx2) = Temp
                                                Temp = ConstrDMAmounts.Item(Idx1)
                                                ConstrDMAmounts.Item(Idx1) = ConstrDMAmounts.Item(Idx2)
                                                ConstrDMAmounts.Item(Idx2) = Temp
                                                Temp = ConstrAFAmounts.Item(Idx1)
                                                ConstrAFAmounts.Item(Idx1) = ConstrAFAmounts.Item(Idx2)
                                                ConstrAFAmounts.Item(Idx2) = Temp
                                                Temp = ConstrDMPer.Item(Idx1)
                                                ConstrDMPer.Item(Idx1) = ConstrDMPer.Item(Idx2)
                                                ConstrDMPer.Item(Idx2) = Temp
                                                Temp = ConstrAFPer.Item(Idx1)
                                                ConstrAFPer.Item(Idx1) = ConstrAFPer.Item(Idx2)
                                                ConstrAFPer.Item(Idx2) = Temp
                                            End If
                                        Else
                                            If ConstrDMAmounts.Item(Idx2) > ConstrDMAmounts.Item(Idx1) Then
                                                Temp = ConstrFeeds.Item(Idx1)
                                                ConstrFeeds.Item(Idx1) = ConstrFeeds.Item(Idx2)
                                                ConstrFeeds.Item(Idx2) = Temp
                                                Temp = ConstrIDs.Item(Idx1)
                                                ConstrIDs.Item(Idx1) = ConstrIDs.Item(Idx2)
                                                ConstrIDs.Item(Idx2) = Temp
                                                Temp = ConstrPrice.Item(Idx1)
                                                ConstrPrice.Item(Idx1) = ConstrPrice.Item(Idx2)
                                                ConstrPrice.Item(Idx2) = Temp
                                                Temp = ConstrDMAmounts.Item(Idx1)
                                                ConstrDMAmounts.Item(Idx1) = ConstrDMAmounts.Item(Idx2)
                                                ConstrDMAmounts.Item(Idx2) = Temp
                                                Temp = ConstrAFAmounts.Item(Idx1)
                                                ConstrAFAmounts.Item(Idx1) = ConstrAFAmounts.Item(Idx2)
                                                ConstrAFAmounts.Item(Idx2) = Temp
                                                Temp = ConstrDMPer.Item(Idx1)
                                                ConstrDMPer.Item(Idx1) = ConstrDMPer.Item(Idx2)
                                                ConstrDMPer.Item(Idx2) = Temp
                                                Temp = ConstrAFPer.Item(Idx1)
                                                ConstrAFPer.Item(Idx1) = ConstrAFPer.Item(Idx2)
                                                ConstrAFPer.Item(Idx2) = Temp
                                            End If
                                        End If
                                    ' As-fed amounts come straight from each AFper, so this key
                                    ' orders the rows the same way as the mix's as-fed
                                    ' percentages.
                                    Case RM.GetString("As-Fed Amount")
                                        If OrderBy = RM.GetString("Ascending") Then
                                            If ConstrAFAmounts.Item(Idx2) < ConstrAFAmounts.Item(Idx1) Then
                                                Temp = ConstrFeeds.Item(Idx1)
                                                ConstrFeeds.Item(Idx1) = ConstrFeeds.Item(Idx2)
                                                ConstrFeeds.Item(Idx2) = Temp
                                                Temp = ConstrIDs.Item(Idx1)
                                                ConstrIDs.Item(Idx1) = ConstrIDs.Item(Idx2)
                                                ConstrIDs.Item(Idx2) = Temp
                                                Temp = ConstrPrice.Item(Idx1)
                                                ConstrPrice.Item(Idx1) = ConstrPrice.Item(Idx2)
                                                ConstrPrice.Item(Idx2) = Temp
                                                Temp = ConstrDMAmounts.Item(Idx1)
                                                ConstrDMAmounts.Item(Idx1) = ConstrDMAmounts.Item(Idx2)
                                                ConstrDMAmounts.Item(Idx2) = Temp
                                                Temp = ConstrAFAmounts.Item(Idx1)
                                                ConstrAFAmounts.Item(Idx1) = ConstrAFAmounts.Item(Idx2)
                                                ConstrAFAmounts.Item(Idx2) = Temp
                                                Temp = ConstrDMPer.Item(Idx1)
                                                ConstrDMPer.Item(Idx1) = ConstrDMPer.Item(Idx2)
                                                ConstrDMPer.Item(Idx2) = Temp
                                                Temp = ConstrAFPer.Item(Idx1)
                                                ConstrAFPer.Item(Idx1) = ConstrAFPer.Item(Idx2)
                                                ConstrAFPer.Item(Idx2) = Temp
                                            End If
                                        Else
                                            If ConstrAFAmounts.Item(Idx2) > ConstrAFAmounts.Item(Idx1) Then
                                                Temp = ConstrFeeds.Item(Idx1)
                                                ConstrFeeds.Item(Idx1) = ConstrFeeds.Item(Idx2)
                                                ConstrFeeds.Item(Idx2) = Temp
                                                Temp = ConstrIDs.Item(Idx1)
                                                ConstrIDs.Item(Idx1) = ConstrIDs.Item(Idx2)
                                                ConstrIDs.Item(Idx2) = Temp
                                                Temp = ConstrPrice.Item(Idx1)
                                                ConstrPrice.Item(Idx1) = ConstrPrice.Item(Idx2)
                                                ConstrPrice.Item(Idx2) = Temp
                                                Temp = ConstrDMAmounts.Item(Idx1)
                                                ConstrDMAmounts.Item(Idx1) = ConstrDMAmounts.Item(Idx2)
                                                ConstrDMAmounts.Item(Idx2) = Temp
                                                Temp = ConstrAFAmounts.Item(Idx1)
                                                ConstrAFAmounts.Item(Idx1) = ConstrAFAmounts.Item(Idx2)
                                                ConstrAFAmounts.Item(Idx2) = Temp
                                                Temp = ConstrDMPer.Item(Idx1)
                                                ConstrDMPer.Item(Idx1) = ConstrDMPer.Item(Idx2)
                                                ConstrDMPer.Item(Idx2) = Temp
                                                Temp = ConstrAFPer.Item(Idx1)
                                                ConstrAFPer.Item(Idx1) = ConstrAFPer.Item(Idx2)
                                                ConstrAFPer.Item(Idx2) = Temp
                                            End If
                                        End If
                                End Select
                            Next
                        Next
                    End If
                    ' RowIndex still points at the heading row, so the first constituent is
                    ' written in row 1.
                    Dim Look As Integer
                    ' Rows are written from the sorted lists. Each row reads index Look from all
                    ' seven lists at once, so every row keeps its own name, price and amounts.
                    For Look = 0 To ConstrFeeds.Count - 1
                        ColIndex = 0
                        RowIndex = RowIndex + 1
                        CF_Rpt.Cells(RowIndex, ColIndex).Text = ConstrFeeds.Item(Look)
                        ColIndex = ColIndex + 1
                        If Show_Source_IDs Then
                            CF_Rpt.Cells(RowIndex, ColIndex).Text = ConstrIDs.Item(Look)
                            ColIndex = ColIndex + 1
                        End If
                        If CFCosts Then
                            ' Prices and percentages print with two decimals whatever
                            ' NumDecimalPlaces is.
                            CF_Rpt.Cells(RowIndex, ColIndex).Text = Format(ConstrPrice.Item(Look), "0.00")
                            ColIndex = ColIndex + 1
                        End If
                        ' Only the two amount columns use fmtStr from NumDecimalPlaces. With 0
                        ' decimals, for example, 219.6 shows as 220.
                        CF_Rpt.Cells(RowIndex, ColIndex).Text = Format(ConstrDMAmounts.Item(Look), fmtStr)
                        ColIndex = ColIndex + 1
                        CF_Rpt.Cells(RowIndex, ColIndex).Text = Format(ConstrAFAmounts.Item(Look), fmtStr)
                        ColIndex = ColIndex + 1
                        CF_Rpt.Cells(RowIndex, ColIndex).Text = Format(ConstrDMPer.Item(Look), "0.00")
                        ColIndex = ColIndex + 1
                        CF_Rpt.Cells(RowIndex, ColIndex).Text = Format(ConstrAFPer.Item(Look), "0.00")
                    Next
                    ColIndex = 0
                    ' Adding 2 leaves one empty row between the last feed and the total row.
                    RowIndex = RowIndex + 2
                    CF_Rpt.Cells(RowIndex, ColIndex).Text = RM.GetString("Total")
                    ColIndex = ColIndex + 1
                    If Show_Source_IDs Then
                        ' The Source-ID column has no total; a blank cell keeps the later cells in
                        ' their columns.
                        CF_Rpt.Cells(RowIndex, ColIndex).Text = " "
                        ColIndex = ColIndex + 1
                    End If
                    If CFCosts Then
                        CF_Rpt.Cells(RowIndex, ColIndex).Text = Format(TotalPrice, "0.00")
                        ColIndex = ColIndex + 1
                    End If
                    ' The totals use the same fmtStr as the rows, so the rounded row amounts need
                    ' not add up to the printed total. Three rows of 0.4 at 0 decimals each print
                    ' 0, but the total prints 1.
                    CF_Rpt.Cells(RowIndex, ColIndex).Text = Format(TotalDM, fmtStr)
                    ColIndex = ColIndex + 1
                    CF_Rpt.Cells(RowIndex, ColIndex).Text = Format(TotalAF, fmtStr)
                    ColIndex = ColIndex + 1
                    CF_Rpt.Cells(RowIndex, ColIndex).Text = Format(TotalDMper, "0.00")
                    ColIndex = ColIndex + 1
                    CF_Rpt.Cells(RowIndex, ColIndex).Text = Format(TotalAFper, "0.00")

                Else
                    Dim TempColSpan As Integer
                    ' The span starts at 4 and grows by one for each optional column shown, up to
                    ' 6.
                    TempColSpan = 4
                    ' With both optional columns the span is 6, with one it is 5, and with neither
                    ' it is 4.
                    If Show_Source_IDs Then TempColSpan = TempColSpan + 1
                    If CFCosts Then TempColSpan = TempColSpan + 1
                    ' The locked message goes in row 2, which leaves row 1 empty under the
                    ' headings.
                    CF_Rpt.Cells(2, 0).Text = RM.GetString("COMPOSITE LOCKED")
                    CF_Rpt.Cells(2, 0).SpanCols = TempColSpan

                End If
            Else
                ' A mix with no constituent feeds gets the same row-2 layout as the locked
                ' message, with its own text.
                Dim TempColSpan As Integer
                TempColSpan = 4
                If Show_Source_IDs Then TempColSpan = TempColSpan + 1
                If CFCosts Then TempColSpan = TempColSpan + 1
                CF_Rpt.Cells(2, 0).Text = RM.GetString("NO CONSTITUENT FEEDS")
                CF_Rpt.Cells(2, 0).SpanCols = TempColSpan
            End If

            CF_Rpt.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            CF_Rpt.Style.GridLines.All = New C1.C1Preview.LineDef(Drawing.Color.Black)
            ' Column widths follow the optional columns. With both shown: 6.5 + 6 × 2.25 = 20 cm.
            ' With one: 7.5 + 5 × 2.5 = 20 cm. With none: 7.5 + 4 × 2.5 = 17.5 cm.
            If Show_Source_IDs AndAlso CFCosts <> False Then
                CF_Rpt.Width = New C1.C1Preview.Unit(20, C1.C1Preview.UnitTypeEnum.Cm)
                CF_Rpt.Cols(0).Width = New C1.C1Preview.Unit(6.5, C1.C1Preview.UnitTypeEnum.Cm)
                CF_Rpt.Cols(1).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Cm)
                CF_Rpt.Cols(2).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Cm)
                CF_Rpt.Cols(3).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Cm)
                CF_Rpt.Cols(4).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Cm)
                CF_Rpt.Cols(5).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Cm)
                CF_Rpt.Cols(6).Width = New C1.C1Preview.Unit(2.25, C1.C1Preview.UnitTypeEnum.Cm)
            Else
                If Show_Source_IDs Or CFCosts <> False Then
                    CF_Rpt.Width = New C1.C1Preview.Unit(20, C1.C1Preview.UnitTypeEnum.Cm)
                    CF_Rpt.Cols(0).Width = New C1.C1Preview.Unit(7.5, C1.C1Preview.UnitTypeEnum.Cm)
                    CF_Rpt.Cols(1).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
                    CF_Rpt.Cols(2).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
                    CF_Rpt.Cols(3).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
                    CF_Rpt.Cols(4).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
                    CF_Rpt.Cols(5).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
                Else
                    CF_Rpt.Width = New C1.C1Preview.Unit(17.5, C1.C1Preview.UnitTypeEnum.Cm)
                    CF_Rpt.Cols(0).Width = New C1.C1Preview.Unit(7.5, C1.C1Preview.UnitTypeEnum.Cm)
                    CF_Rpt.Cols(1).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
                    CF_Rpt.Cols(2).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
                    CF_Rpt.Cols(3).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
                    CF_Rpt.Cols(4).Width = New C1.C1Preview.Unit(2.5, C1.C1Preview.UnitTypeEnum.Cm)
                End If
            End If

            ' With the feed list shown, the rows are the heading, one per constituent, one blank
            ' row and the total; 3 feeds give 6 rows and 3 cm. The locked and no-feeds messages
            ' leave 3 rows and 1.5 cm.
            TableLength = 0
            For RowCtr As Integer = 0 To CF_Rpt.Rows.Count - 1
                CF_Rpt.Rows(RowCtr).Height = New C1.C1Preview.Unit(0.5, C1.C1Preview.UnitTypeEnum.Cm)
                TableLength = TableLength + 0.5
            Next
            CF_Rpt.Height = New C1.C1Preview.Unit(TableLength, C1.C1Preview.UnitTypeEnum.Cm)

            ' Worked example of the page-fit test below. 43 constituents give 46 rows, or 23 cm,
            ' and 4.25 + 23 = 27.25 passes 26.9, so the table moves up to 3 cm. 42 constituents
            ' give 22.5 cm, end at 26.75 cm, and stay where they are.
            XData = Xstart
            ' The feed table starts 1.25 cm below YStart, at 4.25 cm.
            YData = (YStart + 1.25!)
            If selCF Then
                ' If the feed table would run past PageHeight, it moves up to YStart, at the
                ' same left edge. XData was set to Xstart just above, so an overflowing table
                ' always takes this move.
                If (YData + CF_Rpt.Height.Value) > PageHeight Then
                    If XData = Xstart Then
                        YData = YStart
                    Else
                        Empty_Render.BreakBefore = C1.C1Preview.BreakEnum.Page
                        .Body.Children.Add(Empty_Render)
                        XData = Xstart
                        YData = YStart
                    End If
                End If
                CF_Rpt.X = New C1.C1Preview.Unit(XData, C1.C1Preview.UnitTypeEnum.Cm)
                CF_Rpt.Y = New C1.C1Preview.Unit(YData, C1.C1Preview.UnitTypeEnum.Cm)
                ' The feed table's font is set here, just before the table is added. The analysis
                ' tables got theirs near the top of the method.
                CF_Rpt.Style.Font = New Drawing.Font(My.Settings.ProgramFont.Name, 10)
                ' The feed table goes into the body before the signature block and before any page
                ' break for the analysis tables.
                .Body.Children.Add(CF_Rpt)
                ' The signature block goes at 23.5 cm on the feed-table page and at 23 cm on the
                ' analysis page.
                If My.Settings.Signature_Composite_Analysis_Report Then
                    Dim Footer_Sig As New C1.C1Preview.RenderTable
                    Dim SigXStart As Single = 1.0!
                    Dim SigYStart As Single = 23.5!
                    ' Signature_Block receives ReportDoc and the X and Y start in cm, and returns
                    ' the table that is then added to the body.
                    Footer_Sig = Signature_Block(ReportDoc, SigXStart, SigYStart)
                    .Body.Children.Add(Footer_Sig)
                End If
                ' The cursor moves 1 cm past the feed table. The analysis section resets it to
                ' 4.25 cm, so this value matters only to the notes when selWA is off.
                YData = YData + (CF_Rpt.Height.Value + 1)
            End If ' selCF

            If selWA Then
                ' When the feed table was printed, the analysis tables always start on a new page.
                ' They sit at a fixed X of 2.05 cm and begin at Y 4.25 cm. Each following table
                ' goes 1 cm below the previous one's height. With the fixed rows here that gives Y
                ' 4.25, 9.75 (after 9 rows of 0.5 cm), 14.75 (after 8 rows) and 18.25 (after 5
                ' rows).
                If selCF Then
                    Empty_Render.BreakBefore = C1.C1Preview.BreakEnum.Page
                    .Body.Children.Add(Empty_Render)
                End If
                XData = 2.05
                YData = 4.25!
                WA_Rpt1.X = New C1.C1Preview.Unit(XData, C1.C1Preview.UnitTypeEnum.Cm)
                WA_Rpt1.Y = New C1.C1Preview.Unit(YData, C1.C1Preview.UnitTypeEnum.Cm)
                .Body.Children.Add(WA_Rpt1)
                YData = YData + (WA_Rpt1.Height.Value + 1)
                WA_Rpt2.X = New C1.C1Preview.Unit(XData, C1.C1Preview.UnitTypeEnum.Cm)
                WA_Rpt2.Y = New C1.C1Preview.Unit(YData, C1.C1Preview.UnitTypeEnum.Cm)
                .Body.Children.Add(WA_Rpt2)
                YData = YData + (WA_Rpt2.Height.Value + 1)
                WA_Rpt3.X = New C1.C1Preview.Unit(XData, C1.C1Preview.UnitTypeEnum.Cm)
                WA_Rpt3.Y = New C1.C1Preview.Unit(YData, C1.C1Preview.UnitTypeEnum.Cm)
                .Body.Children.Add(WA_Rpt3)
                YData = YData + (WA_Rpt3.Height.Value + 1)
                WA_Rpt4.X = New C1.C1Preview.Unit(XData, C1.C1Preview.UnitTypeEnum.Cm)
                WA_Rpt4.Y = New C1.C1Preview.Unit(YData, C1.C1Preview.UnitTypeEnum.Cm)
                .Body.Children.Add(WA_Rpt4)
                If My.Settings.Signature_Composite_Analysis_Report Then
                    Dim Footer_Sig As New C1.C1Preview.RenderTable
                    Dim SigXStart As Single = 1.0!
                    Dim SigYStart As Single = 23!
                    Footer_Sig = Signature_Block(ReportDoc, SigXStart, SigYStart)
                    .Body.Children.Add(Footer_Sig)
                End If
                ' This final YData feeds the notes placement. For example, three additive labels
                ' give WA_Rpt4 4 rows, or 2 cm, so YData = 18.25 + 2 + 1 = 21.25.
                YData = YData + (WA_Rpt4.Height.Value + 1)
            End If  'selWA

            If selNotes Then
                Dim text As String
                text = Comp.Notes
                ' The notes are always wrapped in a new 8 pt RenderText, but it is added to the
                ' body only when the text is not blank.
                Comments_Render = New C1.C1Preview.RenderText(text, New System.Drawing.Font(My.Settings.ProgramFont.Name, 8, _
                                    System.Drawing.FontStyle.Regular))
                ' Notes are placed only when they contain more than spaces.
                If Trim(text) <> "" Then
                    ' The notes align with the feed table's left edge, 0.5 or 2 cm, not with the
                    ' analysis tables at 2.05 cm.
                    XData = Xstart
                    Dim CMTsYmax As Single
                    ' Notes go in a 4 cm band that ends at 23 cm when a signature block is
                    ' printed, and at 26.9 cm otherwise. With a signature the band starts at Y 19.
                    ' When the current Y plus 4 cm passes that limit, a page break is added and
                    ' the notes start at 5 cm. Otherwise they are put at the bottom band, not
                    ' directly under the last table.
                    If My.Settings.Signature_Composite_Analysis_Report Then
                        CMTsYmax = 23.0!
                    Else
                        CMTsYmax = 26.9!
                    End If
                    ' Continuing the 21.25 cm example: with a signature, 21.25 + 4 passes 23, so
                    ' the notes go to a new page at 5 cm. Without one, 25.25 stays within 26.9,
                    ' and the notes are placed at 22.9 cm.
                    If YData + 4 > CMTsYmax Then
                        ' A separate RenderEmpty is used here because Empty_Render may already be
                        ' in the body as an earlier page break.
                        Dim Empty_Render2 As New C1.C1Preview.RenderEmpty
                        Empty_Render2.BreakBefore = C1.C1Preview.BreakEnum.Page
                        .Body.Children.Add(Empty_Render2)
                        YData = 5!
                    Else
                        ' Placing the notes at CMTsYmax − 4 puts them at 19 or 22.9 cm, which can
                        ' leave a gap above them after short tables.
                        YData = CMTsYmax - 4!
                    End If
                    Comments_Render.X = New C1.C1Preview.Unit(XData, C1.C1Preview.UnitTypeEnum.Cm)
                    Comments_Render.Y = New C1.C1Preview.Unit(YData, C1.C1Preview.UnitTypeEnum.Cm)
                    .Body.Children.Add(Comments_Render)
                End If
            End If ' selNotes

            ' Generate lays out every object added so far. If it throws, the message is shown and
            ' the method returns before the form is zoomed, sized or shown, so the new form stays
            ' hidden.
            Try
                .Generate()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                Exit Sub
            End Try

            ' DefaultZoom is a percentage; for example, 125 becomes a factor of 1.25.
            NewForm.PrintPreview.PreviewPane.ZoomFactor = CDbl(My.Settings.DefaultZoom) / 100
            ' The preview window takes 85% of the main form's client area; for example, 1600 × 900
            ' gives 1360 × 765.
            NewForm.Size = New Size(CInt(0.85 * MainForm.ClientSize.Width), CInt(0.85 * MainForm.ClientSize.Height))
            ' The form is shown only after Generate succeeds and the zoom and size are set.
            NewForm.Show()
        End With

    End Sub

End Module
