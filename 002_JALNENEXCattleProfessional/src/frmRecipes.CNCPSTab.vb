' Fills sheet index 2 of the form's fpOutputs spreadsheet with a summary of the diet evaluation
' held in workingC. SetUp_CNCPS_Tab first turns cost, intake, energy and protein balances,
' nutrient concentrations, amino acid results and milk values into formatted strings. It then
' builds localized labels through RM, adding units taken from My.Settings. Finally it writes
' label/value pairs into a 28-row by 9-column grid, using XStart as a running row cursor. Every
' value is computed before the sheet is touched, and column widths and the ExtendColumn call come
' only after all cells are filled.
#Region "Option Statements"

Option Strict Off
Option Explicit On

#End Region

#Region "Imports Statements"

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Cattle_Class_Library

#End Region

#Region "frmRecipes"

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    'Diet Economics form variables

#End Region

    ''' <summary>
    ''' Rebuilds the whole sheet on each call: the grid is resized and cleared, then every cell is
    ''' rewritten, so calling it again after workingC changes replaces the old output instead of
    ''' adding to it. Values come from workingC and its GIT and Rumen objects, and the
    ''' income-over-feed-cost inputs (NetMilkPrice, ppd and the rest) come from form-level values.
    ''' </summary>
    Public Sub SetUp_CNCPS_Tab()

        'Calculated values
        Dim IOFC As String
        Dim RecipeCost As String
        Dim DMIC As String
        Dim DMIM As String
        Dim DMIPM As String
        Dim MEBalanceC As String
        Dim MPBalanceC As String
        Dim NPMPC As String
        Dim BactMPC As String
        Dim CPC As String
        Dim RUPRCPC As String
        Dim LCFAC As String
        Dim EEC As String
        Dim aNDFomC As String
        Dim ForNDFromPctNDF As String
        Dim ForNDFromPctDM As String
        Dim PeNDFC As String
        Dim LigninDM As String
        Dim LigninNDFC As String
        Dim NFCC As String
        Dim SilageC As String
        Dim SugarC As String
        Dim StarchC As String
        Dim SolFiberC As String
        Dim PerDM_CHO As String
        Dim PerWgt_CHO As String
        Dim LYS_MET As String
        Dim RumenN_Bal As String
        Dim PeptReq_Bal As String
        Dim AnimalN_Bal As String
        Dim PeptNH3Req_Bal As String
        Dim METC As String
        Dim METPctRqd As String
        Dim MET_per_MP As String
        Dim LYSC As String
        Dim LYSPctRqd As String
        Dim LYS_per_MP As String
        Dim MilkC As String
        Dim FatPctC As String
        Dim TPPctC As String
        Dim MEAllowedMilk As String
        Dim CPAllowedMilk As String
        Dim DMPctofFeedAsFed As String
        Dim ForageConc As String

        'single frame label variables
        Dim frCost As String
        Dim frIOFC As String
        Dim frDMI As String
        Dim frModel As String
        Dim frPctModel As String
        Dim frMEBal As String
        Dim frMPBal As String
        Dim frNPMP As String
        Dim frBactMP As String
        Dim frCP As String
        Dim frRUP As String
        Dim frLCFA As String
        Dim frEE As String
        Dim fraNDFom As String
        Dim frForNDF_NDF As String
        Dim frForNDF_DM As String
        Dim frPeNDF As String
        Dim frLignin_DM As String
        Dim frLignin_NDF As String
        Dim frNFC As String
        Dim frSilage As String
        Dim frSugar As String
        Dim frStarch As String
        Dim frSolFiber As String
        Dim frFermCHO_CHO As String
        Dim frFermCHO_DM As String
        Dim frLYS_MET As String
        Dim frRumenN_Bal As String
        Dim frPept As String
        Dim frPctRqd As String
        Dim frPeptNH3 As String
        Dim frAABal As String
        Dim frMET As String
        Dim frMET_Rqd As String
        Dim frMET_MP As String
        Dim frLYS As String
        Dim frLYS_Rqd As String
        Dim frLYS_MP As String

        Dim frME_MP As String
        Dim frMilkCC As String
        Dim frMilkFatC As String
        Dim frMilkTPC As String
        Dim frTrg As String
        Dim frME As String
        Dim frMP As String
        Dim frDM_RC As String
        Dim frDM_FC As String

        ' Row cursor for the layout. Each block moves it down by 1 for an adjacent row or by 2 to
        ' leave a blank spacer row, so inserting a block shifts every later row.
        Dim XStart As Integer

        ' An underlined copy of the program font, used only for the section header cells at rows
        ' 10, 14 and 21.
        Dim MainFont As Drawing.Font = New Drawing.Font(My.Settings.ProgramFont, FontStyle.Underline)
        ' One TextCellType instance is shared by all the cells assigned in the loop below.
        Dim ICellText As TextCellType = New TextCellType

        ' When workingC is Nothing the labels are still laid out, but the value cells receive the
        ' unassigned (Nothing) strings.
        If Not IsNothing(workingC) Then
            Dim Total_Cow_DMIT As Single

            ' Total dry matter fed is read once and reused as the cost basis and as the divisor
            ' for several percent-of-DM values.
            Total_Cow_DMIT = workingC.TotalDMFed
            With workingC

                RecipeCost = (Format(.Ration.Recipe.TotalCost(Total_Cow_DMIT), "0.00"))
                ' Pricing and premium arguments are form-level values, so they must be set before
                ' this runs for IOFC to reflect the current prices.
                IOFC = (Format(.IOFC(UseMilkCompPricing, NetMilkPrice, ProteinPrice, FatPrice, OtherSolidsPrice, _
                                     TotalPremiums, TotalDeductions, ppd, NetAnimalValue), "0.00"))
                ' Fed and model-predicted DMI both pass through DisplayWeight, so the two cells
                ' use the same display unit.
                DMIC = (Format(mod_ConversionFunctions.DisplayWeight(Total_Cow_DMIT), "0.00"))
                DMIM = (Format(mod_ConversionFunctions.DisplayWeight(.PredDMI), "0.00"))
                ' The ratio is taken on the raw values before any display conversion, so it does
                ' not depend on units: 24 fed / 25 predicted * 100 gives "96.00".
                DMIPM = (Format((Total_Cow_DMIT / .PredDMI) * 100, "0.00"))
                MEBalanceC = (Format(mod_ConversionFunctions.DisplayEnergy(.MEng_Balance), "0.0"))
                MPBalanceC = (Format(.MP_Total_Bal, "0.0"))
                NPMPC = (Format(.Maint_NP_to_MP * 100, "0.0"))
                ' Share of total metabolizable protein that comes from bacteria, e.g. 1200 / 2400
                ' * 100 gives "50.00".
                BactMPC = (Format(.GIT.MP_Bact / .GIT.MP_Total * 100, "0.00"))

                'EXTRA ITEMS-------------------------------------
                'CP (%)
                CPC = (Format(workingC.GIT.DietCPConc * 100, "0.0"))

                'RUP (% CP)
                RUPRCPC = (Format(workingC.GIT.per_RUP_of_CP * 100, "0.0"))

                'LCFA (%)
                LCFAC = (Format(workingC.GIT.Total_LCFA_Intake / 1000 / workingC.TotalDMFed * 100, "0.0"))

                'EE (%)
                EEC = (Format(workingC.GIT.Total_EE_Intake / 1000 / workingC.TotalDMFed * 100, "0.0"))

                'NDF (%)
                aNDFomC = (Format(workingC.GIT.Total_NDF_Intake / workingC.TotalDMFed * 100, "0.0"))

                'Forage NDF (%NDF)
                ForNDFromPctNDF = (Format(workingC.GIT.Total_ForageNDF_Intake / workingC.GIT.Total_NDF_Intake * 100, "0.0"))

                'Forage NDF (%DM)
                ForNDFromPctDM = (Format(workingC.GIT.Total_ForageNDF_Intake / Total_Cow_DMIT * 100, "0.0"))

                ' peNDF, like most of the GIT concentrations below, is held as a fraction and is
                ' scaled by 100 for a one-decimal percent.
                PeNDFC = (Format(workingC.GIT.peNDFConc * 100, "0.0"))

                'Lignin (%DM)
                LigninDM = (Format(workingC.GIT.Lignin_perDM_Conc * 100, "0.0"))

                'Lignin (%NDF)
                LigninNDFC = (Format(workingC.GIT.LigninConc * 100, "0.0"))

                'NFC (%)
                NFCC = (Format(workingC.GIT.DietNFCConc * 100, "0.0"))

                ' Silage acid, sugar, starch and soluble fiber fractions become one-decimal
                ' percents, e.g. 0.235 becomes "23.5".
                SilageC = (Format(workingC.GIT.SilAcidConc * 100, "0.0"))
                SugarC = (Format(workingC.GIT.SugarConc * 100, "0.0"))
                StarchC = (Format(workingC.GIT.StarchConc * 100, "0.0"))
                SolFiberC = (Format(workingC.GIT.SolFiberConc * 100, "0.0"))

                ' Fermentable CHO is divided by 1000 and then by total CHO intake. This value
                ' fills the row labelled "Fermentable CHO (%CHO)", e.g. 9000 / 1000 / 12 * 100
                ' gives "75.00".
                PerDM_CHO = (Format(workingC.GIT.Rumen.Total_FermentableCHO / 1000 / .GIT.Total_CHO_Intake * 100, "0.00"))
                ' The same fermentable total over dry matter fed fills the "(%DM)" row.
                PerWgt_CHO = (Format(workingC.GIT.Rumen.Total_FermentableCHO / 1000 / .TotalDMFed * 100, "0.00"))
                ' Index 1 is divided by index 0, matching the LYS (1) and MET (0) pairing used
                ' below, e.g. 6.6 / 2.2 gives "3.00".
                LYS_MET = (Format(workingC.GIT.AA_to_MP(1) / workingC.GIT.AA_to_MP(0), "0.00"))

                'Rumen N Balance
                'Rumen Degradable Protein Balance
                RumenN_Bal = (Format(workingC.GIT.Rumen.DailyPep_N_Balance, "0"))
                ' Percent-of-requirement values are rounded to whole numbers by the "0" format.
                PeptReq_Bal = (Format(workingC.GIT.Rumen.perPepReq, "0"))
                ' The FCBact NH3 balance is shown in the "Pept & NH3 (g)" cell, beside the
                ' peptide-only balance.
                AnimalN_Bal = (Format(workingC.GIT.Rumen.FCBact_NH3_Balance, "0"))
                PeptNH3Req_Bal = (Format(workingC.GIT.Rumen.perNH3Req, "0"))

                'Amino Acid Balance
                METC = (Format(workingC.AA_MP_Balance(0), "0.0"))
                ' Index 0 is MET throughout AA_MP_Balance, AA_per_Req and AA_to_MP, and index 1
                ' (below) is LYS.
                METPctRqd = (Format(workingC.AA_per_Req(0), "0"))
                MET_per_MP = (Format(workingC.GIT.AA_to_MP(0), "0.0"))

                LYSC = (Format(workingC.AA_MP_Balance(1), "0.0"))
                LYSPctRqd = (Format(workingC.AA_per_Req(1), "0"))
                LYS_per_MP = (Format(workingC.GIT.AA_to_MP(1), "0.0"))

                'ME & MP Production
                MilkC = (Format(mod_ConversionFunctions.DisplayWeight(workingC.MilkProduction), "0.0"))

                ' Fat and protein are formatted as stored, with no scaling, and shown under the
                ' "(%)" labels.
                FatPctC = (Format(workingC.MilkFat, "0.00"))
                TPPctC = (Format(workingC.MilkProtein, "0.00"))

                ' Converting to Double lets IsNaN detect a NaN whatever the property's floating
                ' type is. A NaN allowable milk is shown as the localized "N/A" text instead of
                ' being formatted.
                If (Not Double.IsNaN(CType(workingC.ME_AllowableMilk, Double))) Then
                    MEAllowedMilk = (Format(mod_ConversionFunctions.DisplayWeight(workingC.ME_AllowableMilk), "0.0"))
                Else
                    MEAllowedMilk = RM.GetString("N/A")
                End If
                ' Same NaN handling for protein-allowable milk. Its cell sits in the row labelled
                ' "MP:".
                If (Not Double.IsNaN(CType(workingC.MP_AllowableMilk, Double))) Then
                    CPAllowedMilk = (Format(mod_ConversionFunctions.DisplayWeight(workingC.MP_AllowableMilk), "0.0"))
                Else
                    CPAllowedMilk = RM.GetString("N/A")
                End If
                ' Dry matter as a percent of as-fed weight, e.g. 24 DM / 48 as-fed * 100 gives
                ' "50.00".
                DMPctofFeedAsFed = (Format(100 * (.TotalDMFed / .Ration.TotalAsFed), "0.00"))  '% of feed as fed

                ' Forage concentration is scaled to a percent and shown beside ration DM in the
                ' last row.
                ForageConc = (Format(100 * workingC.GIT.ForageConc, "0.00"))

            End With
        End If

        ' Cost and IOFC labels take their currency text from settings rather than from RM.
        frCost = RM.GetString("Cost") + " (" + My.Settings.CurrencyUnits + ")"
        frIOFC = RM.GetString("IOFC") + " (" + My.Settings.CurrencyUnits + ")"

        ' The Metric setting chooses the DMI unit label. The milk label further down makes the
        ' same choice.
        If My.Settings.Metric Then
            frDMI = RM.GetString("DMI") + " " + RM.GetString("(kg/day)")
        Else
            frDMI = RM.GetString("DMI") + " " + RM.GetString("(lbs/day)")
        End If

        frModel = RM.GetString("Model")
        frPctModel = RM.GetString("% Model")

        ' The ME balance label takes its energy unit text from settings. MP balance always reads
        ' grams.
        frMEBal = RM.GetString("ME Bal") + " (" + My.Settings.EnergyUnits + ")"
        frMPBal = RM.GetString("MP Bal") + " " + RM.GetString("(g)")

        frNPMP = RM.GetString("NP/MP") + " " + RM.GetString("(%)")
        frBactMP = RM.GetString("Bact. MP") + " " + RM.GetString("(%MP)")

        frCP = RM.GetString("CP (%)")
        frRUP = RM.GetString("RUP") + " " + RM.GetString("(%CP)")

        frLCFA = RM.GetString("LCFA") + " " + RM.GetString("(%)")
        frEE = RM.GetString("EE") + " " + RM.GetString("(%)")

        fraNDFom = RM.GetString("aNDFom") + " " + RM.GetString("(%)")

        frForNDF_NDF = RM.GetString("Forage NDF (%NDF)")
        frForNDF_DM = RM.GetString("Forage NDF") + " " + RM.GetString("(%DM)")

        frPeNDF = RM.GetString("peNDF") + " " + RM.GetString("(%)")

        frLignin_DM = RM.GetString("Lignin") + " " + RM.GetString("(%DM)")
        frLignin_NDF = RM.GetString("Lignin") + " " + RM.GetString("(%NDF)")

        frNFC = RM.GetString("NFC") + " " + RM.GetString("(%)")
        frSilage = RM.GetString("Silage Acids") + " " + RM.GetString("(%)")

        frSugar = RM.GetString("Sugar") + " " + RM.GetString("(%)")
        frStarch = RM.GetString("Starch") + " " + RM.GetString("(%)")

        frSolFiber = RM.GetString("Sol. Fiber") + " " + RM.GetString("(%)")
        frFermCHO_CHO = RM.GetString("Fermentable CHO (%CHO)")
        frFermCHO_DM = RM.GetString("Fermentable CHO (%DM)")

        frLYS_MET = RM.GetString("LYS:MET")
        frRumenN_Bal = RM.GetString("Rumen N Balance")

        frPept = RM.GetString("Pept") + " " + RM.GetString("(g)")
        ' This one label is placed twice in row 12, under both the peptide and the peptide-and-NH3
        ' columns.
        frPctRqd = RM.GetString("% Rqd")

        frPeptNH3 = RM.GetString("Pept & NH3") + " " + RM.GetString("(g)")
        RM.GetString("% Rqd")
        frAABal = RM.GetString("Amino Acid Balance")

        frMET = RM.GetString("MET") + " " + RM.GetString("(g)")
        frMET_Rqd = RM.GetString("MET") + " " + RM.GetString("(%Rqd)")
        frMET_MP = RM.GetString("MET") + " " + RM.GetString("(%MP)")
        frLYS = RM.GetString("LYS") + " " + RM.GetString("(g)")
        frLYS_Rqd = RM.GetString("LYS") + " " + RM.GetString("(%Rqd)")
        frLYS_MP = RM.GetString("LYS") + " " + RM.GetString("(%MP)")

        frME_MP = RM.GetString("ME & MP Production")
        If My.Settings.Metric Then
            frMilkCC = RM.GetString("Milk") + " " + RM.GetString("(kg)")
        Else
            frMilkCC = RM.GetString("Milk") + " " + RM.GetString("(lbs)")
        End If
        frMilkFatC = RM.GetString("Fat") + " " + RM.GetString("(%)")
        frMilkTPC = RM.GetString("TP") + " " + RM.GetString("(%)")
        frTrg = RM.GetString("Trg") + ":"

        frME = RM.GetString("ME") + ":"
        frMP = RM.GetString("MP") + ":"
        frDM_RC = RM.GetString("Ration DM") + " " + RM.GetString("(%)")
        frDM_FC = RM.GetString("Forage DM") + " " + RM.GetString("(%)")


        ' Sheet index 2 of fpOutputs is the third sheet. All layout below refers to it.
        With Me.fpOutputs.Sheets(2)
            Dim row As Integer
            Dim col As Integer
            .ColumnHeader.Visible = False
            .RowHeader.Visible = False
            ' 28 rows fit the layout exactly: the final block lands on row index 27.
            .Rows.Count = 28
            .Columns.Count = 9
            ' Clearing the whole grid first keeps a repeat call from leaving values from an
            ' earlier layout.
            .ClearRange(0, 0, .Rows.Count, .Columns.Count, False)
            For row = 0 To 25
                For col = 0 To 8
                    .Cells(row, col).CellType = ICellText
                Next
            Next
            ' Row 0 holds cost and IOFC. Columns 0/1, 3/4 and 6/7 are label/value pairs, and
            ' columns 2 and 5 are spacers.
            XStart = 0

            .Cells(XStart, 0).Text = frCost
            .Cells(XStart, 1).Text = RecipeCost
            .Cells(XStart, 3).Text = frIOFC
            .Cells(XStart, 4).Text = IOFC

            ' Skipping row 1 leaves a blank line, so DMI, model DMI and percent of model sit on
            ' row 2.
            XStart = XStart + 2

            .Cells(XStart, 0).Text = frDMI
            .Cells(XStart, 1).Text = DMIC
            .Cells(XStart, 3).Text = frModel
            .Cells(XStart, 4).Text = DMIM
            .Cells(XStart, 6).Text = frPctModel
            .Cells(XStart, 7).Text = DMIPM

            XStart = XStart + 2

            ' Rows 4 to 7 fill all three column pairs: balances on the left, protein and fat in
            ' the middle, fiber on the right.
            .Cells(XStart, 0).Text = frMEBal
            .Cells(XStart, 1).Text = MEBalanceC
            .Cells(XStart, 3).Text = frCP
            .Cells(XStart, 4).Text = CPC
            .Cells(XStart, 6).Text = fraNDFom
            .Cells(XStart, 7).Text = aNDFomC

            XStart = XStart + 1

            .Cells(XStart, 0).Text = frMPBal
            .Cells(XStart, 1).Text = MPBalanceC
            .Cells(XStart, 3).Text = frRUP
            .Cells(XStart, 4).Text = RUPRCPC
            .Cells(XStart, 6).Text = frForNDF_NDF
            .Cells(XStart, 7).Text = ForNDFromPctNDF

            XStart = XStart + 1

            .Cells(XStart, 0).Text = frNPMP
            .Cells(XStart, 1).Text = NPMPC
            .Cells(XStart, 3).Text = frLCFA
            .Cells(XStart, 4).Text = LCFAC
            .Cells(XStart, 6).Text = frForNDF_DM
            .Cells(XStart, 7).Text = ForNDFromPctDM

            XStart = XStart + 1

            .Cells(XStart, 0).Text = frBactMP
            .Cells(XStart, 1).Text = BactMPC
            .Cells(XStart, 3).Text = frEE
            .Cells(XStart, 4).Text = EEC
            .Cells(XStart, 6).Text = frPeNDF
            .Cells(XStart, 7).Text = PeNDFC

            ' From row 8 the left and middle pairs stop, and only the right-hand fiber and
            ' carbohydrate list continues.
            XStart = XStart + 1
            .Cells(XStart, 6).Text = frLignin_DM
            .Cells(XStart, 7).Text = LigninDM

            XStart = XStart + 1
            .Cells(XStart, 6).Text = frLignin_NDF
            .Cells(XStart, 7).Text = LigninNDFC

            ' Row 10 starts the rumen N section with an underlined header in column 0, while
            ' column 6 keeps the carbohydrate list going.
            XStart = XStart + 1
            .Cells(XStart, 0).Text = frRumenN_Bal
            .Cells(XStart, 0).Font = MainFont
            .Cells(XStart, 6).Text = frNFC
            .Cells(XStart, 7).Text = NFCC

            XStart = XStart + 1
            'Ruminally Degradable Peptide Balance
            .Cells(XStart, 0).Text = frPept
            ' Row 11 holds the peptide balance on the left and the peptide-plus-NH3 balance in the
            ' middle.
            .Cells(XStart, 1).Text = RumenN_Bal
            .Cells(XStart, 3).Text = frPeptNH3
            .Cells(XStart, 4).Text = AnimalN_Bal
            .Cells(XStart, 6).Text = frSilage
            .Cells(XStart, 7).Text = SilageC

            XStart = XStart + 1
            'Ruminally Degradable Peptide Requirement
            .Cells(XStart, 0).Text = frPctRqd
            ' Row 12 holds the two percent-of-requirement values under the same "% Rqd" label.
            .Cells(XStart, 1).Text = PeptReq_Bal
            .Cells(XStart, 3).Text = frPctRqd
            .Cells(XStart, 4).Text = PeptNH3Req_Bal
            .Cells(XStart, 6).Text = frSugar
            .Cells(XStart, 7).Text = SugarC

            XStart = XStart + 1

            .Cells(XStart, 6).Text = frStarch
            .Cells(XStart, 7).Text = StarchC

            XStart = XStart + 1

            ' Row 14 carries the amino acid header. Its values start on row 17, after the two
            ' fermentable-CHO rows.
            .Cells(XStart, 0).Text = frAABal
            .Cells(XStart, 0).Font = MainFont
            .Cells(XStart, 6).Text = frSolFiber
            .Cells(XStart, 7).Text = SolFiberC

            XStart = XStart + 1

            .Cells(XStart, 6).Text = frFermCHO_CHO
            .Cells(XStart, 7).Text = PerDM_CHO

            XStart = XStart + 1

            .Cells(XStart, 6).Text = frFermCHO_DM
            .Cells(XStart, 7).Text = PerWgt_CHO

            XStart = XStart + 1

            ' Rows 17 to 19 put MET on the left and LYS in the middle. The LYS:MET ratio joins on
            ' row 18.
            .Cells(XStart, 0).Text = frMET
            .Cells(XStart, 1).Text = METC
            .Cells(XStart, 3).Text = frLYS
            .Cells(XStart, 4).Text = LYSC

            XStart = XStart + 1

            .Cells(XStart, 0).Text = frMET_Rqd
            .Cells(XStart, 1).Text = METPctRqd
            .Cells(XStart, 3).Text = frLYS_Rqd
            .Cells(XStart, 4).Text = LYSPctRqd
            .Cells(XStart, 6).Text = frLYS_MET
            .Cells(XStart, 7).Text = LYS_MET

            XStart = XStart + 1

            .Cells(XStart, 0).Text = frMET_MP
            .Cells(XStart, 1).Text = MET_per_MP
            .Cells(XStart, 3).Text = frLYS_MP
            .Cells(XStart, 4).Text = LYS_per_MP

            ' Skipping to row 21 leaves a blank row before the underlined milk section header.
            XStart = XStart + 2

            .Cells(XStart, 0).Text = frME_MP
            .Cells(XStart, 0).Font = MainFont
            XStart = XStart + 1
            .Cells(XStart, 1).Text = frMilkCC
            .Cells(XStart, 3).Text = frMilkFatC
            .Cells(XStart, 4).Text = frMilkTPC
            ' Cell-level centering on columns 1 to 4 of these rows sets them apart from the
            ' left/right alignment given to whole columns further down.
            .Cells(XStart, 1, XStart, 4).HorizontalAlignment = CellHorizontalAlignment.Center

            XStart = XStart + 1
            .Cells(XStart, 0).Text = frTrg
            .Cells(XStart, 1).Text = MilkC
            .Cells(XStart, 3).Text = FatPctC
            .Cells(XStart, 4).Text = TPPctC
            .Cells(XStart, 1, XStart, 4).HorizontalAlignment = CellHorizontalAlignment.Center

            XStart = XStart + 1
            ' ME and MP rows show only allowable milk. Fat and protein are always "N/A" there.
            .Cells(XStart, 0).Text = frME
            .Cells(XStart, 1).Text = MEAllowedMilk
            .Cells(XStart, 3).Text = RM.GetString("N/A")
            .Cells(XStart, 4).Text = RM.GetString("N/A")
            .Cells(XStart, 1, XStart, 4).HorizontalAlignment = CellHorizontalAlignment.Center
            XStart = XStart + 1

            .Cells(XStart, 0).Text = frMP
            .Cells(XStart, 1).Text = CPAllowedMilk
            .Cells(XStart, 3).Text = RM.GetString("N/A")
            .Cells(XStart, 4).Text = RM.GetString("N/A")
            .Cells(XStart, 1, XStart, 4).HorizontalAlignment = CellHorizontalAlignment.Center
            ' The +2 leaves row 26 blank and puts the ration and forage DM pair on row 27.
            XStart = XStart + 2

            .Cells(XStart, 0).Text = frDM_RC
            .Cells(XStart, 1).Text = DMPctofFeedAsFed
            .Cells(XStart, 3).Text = frDM_FC
            .Cells(XStart, 4).Text = ForageConc

            ' Label and value widths scale with the grid's font size, e.g. size 8 gives
            ' CInt(136.8) = 137 for column 0 and CInt(53.2) = 53 for columns 4 and 7.
            .Columns(0).Width = CInt(17.099999999999998 * (Me.fpOutputs.Font.Size))
            .Columns(1).Width = CInt(9.5 * (Me.fpOutputs.Font.Size)) ' values were only numeric so reduced width
            ' Spacer columns keep a fixed width of 10, whatever the font size.
            .Columns(2).Width = 10 'buffer column
            .Columns(3).Width = CInt(12.35 * (Me.fpOutputs.Font.Size))
            .Columns(4).Width = CInt(6.6499999999999995 * (Me.fpOutputs.Font.Size)) ' values were only numeric so reduced width
            .Columns(5).Width = 10 'buffer
            .Columns(6).Width = CInt(19 * (Me.fpOutputs.Font.Size))
            .Columns(7).Width = CInt(6.6499999999999995 * (Me.fpOutputs.Font.Size)) ' values were only numeric so reduced width
            ' Whole columns are aligned: labels in 0, 3 and 6 to the left, values in 1, 4 and 7 to
            ' the right.
            .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(1).HorizontalAlignment = CellHorizontalAlignment.Right
            .Columns(3).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(4).HorizontalAlignment = CellHorizontalAlignment.Right
            .Columns(6).HorizontalAlignment = CellHorizontalAlignment.Left
            .Columns(7).HorizontalAlignment = CellHorizontalAlignment.Right

            ' The tag marks row 27, the last row written, as "Last Row".
            .Rows(XStart).Tag = "Last Row"
        End With

        ' Called last, once every cell and column width is in place.
        AppearanceFunctions.ExtendColumn(Me.fpOutputs, 999, 2, False)
    End Sub

End Class

#End Region
