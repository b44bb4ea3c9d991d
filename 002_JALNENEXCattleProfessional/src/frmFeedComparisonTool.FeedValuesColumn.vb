Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmFeedComparisonTool
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills column col of sheet 0 from Fd, one value per row, in a fixed order from row 0 to row
    ''' 168. Fd must not be Nothing, because its properties are read before anything is checked.
    ''' Every column filled here uses the same row sequence, so inserting, removing or reordering a
    ''' row shifts every row after it.
    ''' </summary>
    Public Sub SetUpFeedValuesColumn(ByVal Fd As clsFeed, ByVal col As Integer)

        'Purpose:   Sets up a column with feed data from a clsFeed object 

        'Set up variables to store Fd object properties
        Dim Name As String, Source As String, SourceID As String, Mill_ID As String, WorkingPrice As Single, _
        LastEditedBy As String, FeedType As String, Purchased As Boolean
        Dim Password As String, Density As String

        ' These values are held as String and converted back with CSng when written. Each one must
        ' therefore parse as a number under the current culture, or CSng throws
        ' InvalidCastException. In that case the fill stops partway, and the rows written before
        ' it keep their new values.
        Dim DM As String, Conc As String, Forage As String, CP As String, SP As String, EE As String, _
        CHO_B3_kd As String, NPN As String, ADIP As String, ADIP_CP As String, NDIP As String, _
        NDIP_CP As String, Acetic As String, Propionic As String, Butyric As String, Lactic As String, _
        OtherOas As String, Sugar As String, Starch As String, SolFiber As String, ADF As String, _
        NDF As String, peNDF As String, Lignin As String, Lg_NDF As String, Ash As String, Total As String, _
        Ca As String, P As String, Mg As String, K As String, S As String, Na As String, Cl As String, _
        Fe As String, Zn As String, Cu As String, Mn As String, Se As String, Co As String, I As String, _
        VitA As String, VitD As String, VitE As String, Niacin As String, Biotin As String, Choline As String, Chromium As String, _
        Org_Chromium As String, Org_Zinc As String, Org_Copper As String, Org_Manganese As String, Org_Selenium As String, Org_Cobalt As String, _
        Monensin As String, Lasalocid As String, Decoquinate As String, Yeast As String, Beta_Agonist As String, Virginiamycin As String, _
        Aureomycin As String, Chlortetracycline As String, Oxytetracycline As String, Salinomycin As String, Zinc_Bacitracin As String, _
        Enzymes As String, Toxin_Binders As String, Flavor As String, Met As String, Lys As String, Arg As String, Thr As String, Leu As String, _
        Ile As String, Val As String, His As String, Phe As String, Trp As String, TFA_EE As String, Glycerol As String, C12_0 As String, C14_0 As String, C16_0 As String, _
        C16_1 As String, C18_0 As String, C18_1_Trans As String, C18_1_Cis As String, C18_2 As String, C18_3 As String, OtherLipid As String, CHO_A1_kd As String, _
        CHO_A2_kd As String, CHO_A3_kd As String, CHO_A4_kd As String, CHO_B1_kd As String, CHO_B2_kd As String, CHO_C_kd As String, _
        Prot_A_kd As String, Prot_B1_kd As String, Prot_B2_kd As String, Prot_B3_kd As String, Prot_C_kd As String, Ca_BioAvail As String, P_BioAvail As String, _
        Mg_BioAvail As String, K_BioAvail As String, S_BioAvail As String, Na_BioAvail As String, Cl_BioAvail As String, Fe_BioAvail As String, _
        Zn_BioAvail As String, Cu_BioAvail As String, Mn_BioAvail As String, Se_BioAvail As String, Co_BioAvail As String, I_BioAvail As String, _
        VitA_BioAvail As String, VitD_BioAvail As String, VitE_BioAvail As String, _
        CHO_A1_ID As String, CHO_A2_ID As String, CHO_A3_ID As String, CHO_A4_ID As String, CHO_B1_ID As String, CHO_B2_ID As String, CHO_B3_ID As String, CHO_C_ID As String, _
            Prot_A_ID As String, Prot_B1_ID As String, Prot_B2_ID As String, Prot_B3_ID As String, Prot_C_ID As String, Fat_ID As String, Ash_ID As String, _
            C12_0_ID As String, C14_0_ID As String, C16_0_ID As String, C16_1_ID As String, C18_0_ID As String, C18_1_Trans_ID As String, C18_1_Cis_ID As String, _
            C18_2_ID As String, C18_3_ID As String, OtherLipid_ID As String, LipolysisRate As String, AdjFactor As String, dNDF_12HR As String, dNDF_30HR As String, dNDF_72HR As String, _
            dNDF_120HR As String, dNDF_240HR As String

        Dim HideComposition As Boolean = False

        ' txtType is the text cell type for row 8 and for every dash cell in the hidden branch.
        ' The separate TextType instance created further down serves rows 0, 1, 2, 4 and 6. Both
        ' are new objects on each call, so a setting changed on one reaches only the cells given
        ' that instance.
        Dim txtType As New TextCellType

        Dim MaxLimit As Single
        ' RowCt is the only row cursor for the fill. It is set to 0 for Source, and each later row
        ' is reached by adding one and then writing at the new index. A value's row therefore
        ' depends only on how many increments come before it, with no lookup by label. A miscount
        ' anywhere shifts every later row by the same amount.
        Dim RowCt As Integer

        'Move the properties of the clsFeed object to the variables.
        Name = Fd.Name
        ' Source, SourceID and Mill_ID are copied once here and written to rows 0, 1 and 2 as
        ' plain text with no conversion, so they show whatever string the feed holds.
        Source = Fd.Source
        SourceID = Fd.SourceID
        Mill_ID = Fd.Mill_ID
        ' WorkingPrice is held as a Single, so row 3 receives a number directly, with no CSng.
        WorkingPrice = DisplayPerTon(Fd.WorkingPrice)
        ' LastEditedBy goes to row 4 as text, directly before the valueless locked row 5.
        LastEditedBy = Fd.LastEditedBy
        ' FeedType is kept as stored here. It passes through CultureSpecificVal only when row 6 is
        ' written, and no other value in this method goes through that call.
        FeedType = Fd.FeedType
        ' Purchased stays a Boolean all the way to row 7, where the two-state check box takes it
        ' directly.
        Purchased = Fd.Purchased
        Density = Fd.Density

        ' Every copy from DM onward is made before the password check, so all of these values are
        ' read from Fd even when the hidden branch will show only five of them. Any number stored
        ' into one of these String variables becomes text under the current culture, which is the
        ' same culture CSng reads with later.
        DM = Fd.DM
        Conc = Fd.Conc
        Forage = Fd.Forage
        ' The derived values below read Fd.CP directly rather than this copy. ADIP_CP and NDIP_CP
        ' are scaled by it and Total adds it, so CP feeds rows 13, 17, 19 and 36.
        CP = Fd.CP
        SP = Fd.SP
        EE = Fd.EE
        ' CHO_B3_kd is copied here, between EE and NPN, in keeping with its place at row 30 in the
        ' composition block. Its counterpart CHO_B3_ID still sits with the other IDs, at row 142.
        CHO_B3_kd = Fd.CHO_B3_kd
        NPN = Fd.NPN
        ADIP = Fd.ADIP
        ' ADIP scaled by CP as a percentage: ADIP 10 with CP 20 gives 10 * 0.2 = 2. The result is
        ' stored as String and read back with CSng in row 17.
        ADIP_CP = (Fd.ADIP) * (Fd.CP / 100)
        ' NDIP_CP below is built the same way as ADIP_CP. A CP of 0 makes both derived values 0
        ' whatever ADIP and NDIP are. CP is only divided by the constant 100 and then multiplied
        ' in, so a zero CP cannot cause a division error here.
        NDIP = Fd.NDIP
        ' Same scaling for NDIP: NDIP 25 with CP 16 gives 25 * 0.16 = 4, shown in row 19.
        NDIP_CP = (Fd.NDIP) * (Fd.CP / 100)
        Acetic = Fd.Acetic
        Propionic = Fd.Propionic
        Butyric = Fd.Butyric
        Lactic = Fd.Lactic
        OtherOas = Fd.OtherOas
        Sugar = Fd.Sugar
        Starch = Fd.Starch
        SolFiber = Fd.SolFiber
        ' ADF, like peNDF and Lignin just below, gets its own row but is left out of Total. A
        ' change to any of these three never moves the sum at row 36 or its red or black color.
        ADF = Fd.ADF
        NDF = Fd.NDF
        peNDF = Fd.peNDF
        ' Lignin is used twice: it is shown itself at row 32, and through Fd.Lignin it is
        ' multiplied into Lg_NDF for row 33.
        Lignin = Fd.Lignin
        ' Lignin scaled by NDF as a percentage: Lignin 6 with NDF 50 gives 6 * 0.5 = 3, shown in
        ' row 33.
        Lg_NDF = (Fd.Lignin) * (Fd.NDF / 100)
        Ash = Fd.Ash
        ' Total sums CP, EE, Acetic, Propionic, Butyric, Lactic, OtherOas, Sugar, Starch,
        ' SolFiber, NDF and Ash. ADF, Lignin, peNDF, Conc and Forage are not part of it. Example:
        ' CP 20, EE 5, acids 0, Sugar 5, Starch 30, SolFiber 5, NDF 30 and Ash 5 give "100.00".
        Total = Format((Fd.CP + Fd.EE + Fd.Acetic + Fd.Propionic + Fd.Butyric + Fd.Lactic + Fd.OtherOas + Fd.Sugar + Fd.Starch + _
            Fd.SolFiber + Fd.NDF + Fd.Ash), "0.00")
        ' The copies from Ca through Org_Cobalt follow rows 38 to 64 one for one. The later copies
        ' from Monensin through Flavor follow rows 66 to 79 the same way, so the order here and
        ' the order of the writes below can be compared entry by entry.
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
        VitA = Fd.VitA
        VitD = Fd.VitD
        VitE = Fd.VitE
        Niacin = Fd.Niacin
        Biotin = Fd.Biotin
        Choline = Fd.Choline
        Chromium = Fd.Chromium
        Org_Chromium = Fd.Org_Chromium
        Org_Zinc = Fd.Org_Zinc
        Org_Copper = Fd.Org_Copper
        Org_Manganese = Fd.Org_Manganese
        Org_Selenium = Fd.Org_Selenium
        Org_Cobalt = Fd.Org_Cobalt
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
        ' Met through Trp fill rows 81 to 90, and TFA_EE through OtherLipid fill rows 92 to 103,
        ' in this same order. The locked row 91 separates the two blocks.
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
        TFA_EE = Fd.TFA_EE
        Glycerol = Fd.Glycerol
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

        ' These twelve rates fill rows 105 to 116 in this order. CHO_B3_kd is not in this list
        ' because it was copied above with the composition values and is written at row 30.
        CHO_A1_kd = Fd.CHO_A1_kd
        CHO_A2_kd = Fd.CHO_A2_kd
        CHO_A3_kd = Fd.CHO_A3_kd
        CHO_A4_kd = Fd.CHO_A4_kd
        CHO_B1_kd = Fd.CHO_B1_kd
        CHO_B2_kd = Fd.CHO_B2_kd
        CHO_C_kd = Fd.CHO_C_kd
        Prot_A_kd = Fd.Prot_A_kd
        Prot_B1_kd = Fd.Prot_B1_kd
        Prot_B2_kd = Fd.Prot_B2_kd
        Prot_B3_kd = Fd.Prot_B3_kd
        Prot_C_kd = Fd.Prot_C_kd

        ' The seventeen bioavailabilities are copied in the order of rows 118 to 134, minerals
        ' first and then VitA, VitD and VitE.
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

        ' The ID copies from CHO_A1_ID to CHO_C_ID fill rows 136 to 143, and Prot_A_ID to
        ' Prot_C_ID fill rows 144 to 148.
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

        ' Fat_ID is written at row 149, right after Prot_C_ID. The fatty-acid IDs from C12_0_ID to
        ' OtherLipid_ID follow at rows 150 to 159.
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

        ' LipolysisRate and AdjFactor form their own two-row block at rows 161 and 162, between
        ' the locked rows 160 and 163.
        LipolysisRate = Fd.LipolysisRate
        AdjFactor = Fd.AdjFactor
        ' The five dNDF values run 12, 30, 72, 120 and 240 hours. The last of them, at row 168, is
        ' the final cell either branch writes.
        dNDF_12HR = Fd.dNDF_12HR
        dNDF_30HR = Fd.dNDF_30HR
        dNDF_72HR = Fd.dNDF_72HR
        dNDF_120HR = Fd.dNDF_120HR
        dNDF_240HR = Fd.dNDF_240HR

        'Determine whether a feed password is present
        If Feed_Password_Present(Fd.Password) Then
            ' With a password present, the full layout runs and rows 10 to 168 receive their
            ' numbers. These include the computed ADIP_CP, NDIP_CP, Lg_NDF and Total.
            HideComposition = False
        Else
            ' Any result other than a found password takes the reduced branch, where only five
            ' composition values keep their numbers.
            HideComposition = True
        End If

        'Set up controls
        Dim TextType As New TextCellType
        Dim ButtonType As New ButtonCellType
        Dim DateType As New DateTimeCellType
        ' ChkType is given to a single cell, the Purchased flag at row 7, the only check-box cell
        ' in the column.
        Dim ChkType As New CheckBoxCellType
        ' Purchased is a Boolean, so the check box is limited to checked and unchecked.
        ChkType.ThreeState = False
        DateType.DateTimeFormat = DateTimeFormat.ShortDate
        DateType.MaximumDate = Now

        ' All writes below go to column col of the first sheet of fpFeeds, and nothing in this
        ' method touches another column, so each call fills exactly one column. Rows are addressed
        ' by index from 0 to 168, not by label.
        With fpFeeds.Sheets(0)


            ' The column keeps the feed ID in its Tag and the feed name as its header label.
            .Columns(col).Tag = Fd.ID
            ' The tag and label are set before any CSng runs, so they already show the new feed
            ' even if a later conversion fails and the fill stops. Two feeds with the same name
            ' get the same header, and the Tag set above is then the only difference between their
            ' columns.
            .Columns(col).Label = Name

            ' Rows 0 to 9 are written the same way whether or not a password is present. Source,
            ' IDs, price, editor, feed type and the purchase flag always show.
            RowCt = 0

            ' Row 0. TextType is shared by rows 0, 1, 2, 4 and 6, so a setting changed on it
            ' affects all five.
            .Cells(RowCt, col).CellType = TextType
            .Cells(RowCt, col).Value = Source

            RowCt += 1
            .Cells(RowCt, col).CellType = TextType
            .Cells(RowCt, col).Value = SourceID

            RowCt += 1
            .Cells(RowCt, col).CellType = TextType
            .Cells(RowCt, col).Value = Mill_ID

            RowCt += 1
            ' Row 3 uses Decimal2Cell, the same type the numeric composition rows use. Its value
            ' comes from DisplayPerTon rather than straight from the feed.
            .Cells(RowCt, col).CellType = Decimal2Cell
            .Cells(RowCt, col).Value = WorkingPrice


            RowCt += 1
            .Cells(RowCt, col).CellType = TextType
            .Cells(RowCt, col).Value = LastEditedBy

            ' Row 5 gets no value, only a lock, but it still takes an index. Dropping this
            ' increment would move FeedType and everything after it up one row.
            RowCt += 1
            .Cells(RowCt, col).Locked = True

            RowCt += 1
            .Cells(RowCt, col).CellType = TextType
            .Cells(RowCt, col).Value = CultureSpecificVal(FeedType)

            RowCt += 1
            .Cells(RowCt, col).CellType = ChkType
            .Cells(RowCt, col).Value = Purchased

            RowCt += 1
            ' Row 8 always shows "-", whatever the password result.
            .Cells(RowCt, col).CellType = txtType
            .Cells(RowCt, col).Text = "-"

            ' Row 9 is another valueless locked row. The password-dependent rows start right after
            ' it, at row 10.
            RowCt += 1
            .Cells(RowCt, col).Locked = True

            'If FeedPasswordPresent then unhide the composition values
            'that are password-protected.  Otherwise hide the 
            'values and place a negative sign in their spot
            RowCt += 1
            ' Both branches must write exactly the same row sequence: 159 rows, from row 10 to row
            ' 168, with valueless locked rows at 37, 65, 80, 91, 104, 117, 135, 160 and 163, and
            ' row 27 locked as well. If a row is added to one branch only, every later value in
            ' that branch sits one row off from columns filled by the other branch.
            If HideComposition = False Then

                ' Row 10, DM. Between rows 10 and 28, this row and CP at row 13 are the only ones
                ' where both branches write the same kind of cell. Rows 11, 12 and 14 to 28 get a
                ' dash in the hidden branch.
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(DM)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 11 holds Conc and row 12 holds Forage. Neither one is part of Total.
                .Cells(RowCt, col).Value = CSng(Conc)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Forage)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(CP)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(SP)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 15, NPN. After it, the nitrogen values alternate with their CP-scaled forms:
                ' ADIP at 16, ADIP_CP at 17, NDIP at 18 and NDIP_CP at 19.
                .Cells(RowCt, col).Value = CSng(NPN)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(ADIP)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 17, ADIP_CP. It goes from a number to a String above and back to a Single
                ' here, so with ADIP 10 and CP 20 the cell receives 2.
                .Cells(RowCt, col).Value = CSng(ADIP_CP)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(NDIP)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(NDIP_CP)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Rows 20 to 24 hold Acetic, Propionic, Butyric, Lactic and OtherOas. Each is one
                ' of the twelve terms of Total, so any nonzero acid changes the sum at row 36 and
                ' can move it away from 100.
                .Cells(RowCt, col).Value = CSng(Acetic)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Propionic)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Butyric)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Lactic)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(OtherOas)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Rows 25 to 27 hold Sugar, Starch and SolFiber, which are also terms of Total.
                .Cells(RowCt, col).Value = CSng(Sugar)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Starch)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(SolFiber)

                ' Row 27 is locked after its value is set. The hidden branch locks the same row,
                ' so both must change together.
                .Cells(RowCt, col).Locked = True

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 28, ADF. It is shown but not summed into Total.
                .Cells(RowCt, col).Value = CSng(ADF)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 29, NDF. It is a term of Total and the scaling basis for Lg_NDF, so a
                ' different NDF changes rows 29, 33 and 36 together.
                .Cells(RowCt, col).Value = CSng(NDF)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' CHO_B3_kd sits here in the composition block at row 30, between NDF and peNDF,
                ' not with the other rates that start at row 105. The hidden branch has a dash at
                ' row 30 for it.
                .Cells(RowCt, col).Value = CSng(CHO_B3_kd)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 31, peNDF, directly after the CHO_B3_kd row.
                .Cells(RowCt, col).Value = CSng(peNDF)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Lignin)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Lg_NDF)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 34 holds Ash and row 35 holds EE. EE was copied right after SP above, but
                ' here it comes after Ash. The row order, not the copy order, is what the hidden
                ' branch has to match.
                .Cells(RowCt, col).Value = CSng(Ash)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(EE)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Total is read with CSng twice, once for this cell and once for the color test
                ' below, so both see the same two-decimal number.
                .Cells(RowCt, col).Value = CSng(Total)

                ' Total is the string rounded by Format to two decimals, so this exact comparison
                ' sees the rounded value. A sum of 99.996 becomes "100.00" and shows black, while
                ' 99.994 becomes "99.99" and shows red. Any value other than exactly 100, higher
                ' or lower, turns red.
                If CSng(Total) <> 100 Then
                    .Cells(RowCt, col).ForeColor = Color.Red
                Else
                    ' Black is set explicitly so that refilling a column whose earlier total was
                    ' not 100 drops the red once the new total is exactly 100.
                    .Cells(RowCt, col).ForeColor = Color.Black
                End If

                ' Row 37 takes no value and is only locked. Its increment must stay, as must those
                ' of the other valueless rows (5, 9, 65, 80, 91, 104, 117, 135, 160, 163), or
                ' every later row moves up by one.
                RowCt += 1
                .Cells(RowCt, col).Locked = True

                ' Minerals and vitamins run from Ca at row 38 to Org_Cobalt at row 64, 27 rows in
                ' all.
                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Ca)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(P)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Mg)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(K)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(S)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Na)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Cl)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Fe)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Zn)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Cu)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Mn)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Se)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Co)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 51, I, the last mineral written as stored. The three vitamins that follow
                ' take rows 52 to 54.
                .Cells(RowCt, col).Value = CSng(I)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Only VitA, VitD and VitE pass through DisplayPerWeight. The minerals above them
                ' are written as stored.
                .Cells(RowCt, col).Value = DisplayPerWeight(CSng(VitA))

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 53, VitD. CSng runs before DisplayPerWeight is called, so a VitD that does
                ' not parse stops the fill before the display conversion is reached.
                .Cells(RowCt, col).Value = DisplayPerWeight(CSng(VitD))

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = DisplayPerWeight(CSng(VitE))

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' From Niacin through Org_Cobalt, and again from Monensin through Flavor, the held
                ' String goes to the cell without CSng, so no conversion is attempted on these
                ' rows.
                .Cells(RowCt, col).Value = Niacin

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 56, Biotin. These rows are not converted, so a non-numeric string here does
                ' not stop the fill the way it would on a CSng row.
                .Cells(RowCt, col).Value = Biotin

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = Choline

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = Chromium

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = Org_Chromium

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = Org_Zinc

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = Org_Copper

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = Org_Manganese

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = Org_Selenium

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 64, Org_Cobalt, closes the 27-row mineral and vitamin block. The row after
                ' it, 65, is locked and gets no value.
                .Cells(RowCt, col).Value = Org_Cobalt

                RowCt += 1
                ' Row 65, locked. The hidden branch locks the same row.
                .Cells(RowCt, col).Locked = True

                RowCt += 1
                ' Additives run from Monensin at row 66 to Flavor at row 79, 14 rows.
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = Monensin

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = Lasalocid

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = Decoquinate

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = Yeast

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = Beta_Agonist

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = Virginiamycin

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = Aureomycin

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = Chlortetracycline

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = Oxytetracycline

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = Salinomycin

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = Zinc_Bacitracin

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = Enzymes

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = Toxin_Binders

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 79, Flavor, the last String-valued row. Every value after it in this branch
                ' goes through CSng and must parse.
                .Cells(RowCt, col).Value = Flavor

                RowCt += 1
                ' Row 80, locked, between the additives and the amino acids.
                .Cells(RowCt, col).Locked = True

                RowCt += 1
                ' Amino acids run from Met at row 81 to Trp at row 90, 10 rows.
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Met)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Lys)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Arg)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Thr)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Leu)


                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Ile)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Val)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(His)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Phe)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 90, Trp, ends the amino acids. Row 91 after it is locked.
                .Cells(RowCt, col).Value = CSng(Trp)

                RowCt += 1
                .Cells(RowCt, col).Locked = True

                RowCt += 1
                ' Lipid rows run from TFA_EE at row 92 to OtherLipid at row 103, 12 rows.
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 92, TFA_EE, begins the lipid block. Glycerol follows at row 93, then the
                ' fatty acids from C12_0 to C18_3 at rows 94 to 102.
                .Cells(RowCt, col).Value = CSng(TFA_EE)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Glycerol)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(C12_0)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(C14_0)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(C16_0)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(C16_1)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(C18_0)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(C18_1_Trans)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(C18_1_Cis)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(C18_2)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(C18_3)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(OtherLipid)

                RowCt += 1
                .Cells(RowCt, col).Locked = True

                RowCt += 1
                ' Rates run from CHO_A1_kd at row 105 to Prot_C_kd at row 116, 12 rows.
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 105, CHO_A1_kd. The CHO rates take rows 105 to 111 (A1 to A4, B1, B2 and C),
                ' and the protein rates take rows 112 to 116.
                .Cells(RowCt, col).Value = CSng(CHO_A1_kd)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(CHO_A2_kd)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(CHO_A3_kd)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(CHO_A4_kd)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(CHO_B1_kd)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(CHO_B2_kd)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(CHO_C_kd)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Prot_A_kd)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Prot_B1_kd)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Prot_B2_kd)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Prot_B3_kd)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Prot_C_kd)

                RowCt += 1
                .Cells(RowCt, col).Locked = True

                RowCt += 1
                ' Bioavailabilities run from Ca_BioAvail at row 118 to VitE_BioAvail at row 134,
                ' 17 rows.
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 118, Ca_BioAvail. The mineral bioavailabilities run to I_BioAvail at row
                ' 131, and the vitamin ones take rows 132 to 134.
                .Cells(RowCt, col).Value = CSng(Ca_BioAvail)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(P_BioAvail)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Mg_BioAvail)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(K_BioAvail)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(S_BioAvail)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Na_BioAvail)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Cl_BioAvail)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Fe_BioAvail)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Zn_BioAvail)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Cu_BioAvail)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Mn_BioAvail)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Se_BioAvail)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Co_BioAvail)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(I_BioAvail)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(VitA_BioAvail)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(VitD_BioAvail)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(VitE_BioAvail)

                RowCt += 1
                .Cells(RowCt, col).Locked = True

                RowCt += 1
                ' This block runs from CHO_A1_ID at row 136 to OtherLipid_ID at row 159, 24 rows.
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(CHO_A1_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(CHO_A2_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(CHO_A3_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(CHO_A4_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(CHO_B1_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(CHO_B2_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 142, CHO_B3_ID. Unlike CHO_B3_kd, which is written early at row 30, this ID
                ' stays in order among the CHO IDs.
                .Cells(RowCt, col).Value = CSng(CHO_B3_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(CHO_C_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Prot_A_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Prot_B1_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Prot_B2_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Prot_B3_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Prot_C_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Fat_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(C12_0_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(C14_0_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(C16_0_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(C16_1_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(C18_0_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(C18_1_Trans_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(C18_1_Cis_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(C18_2_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(C18_3_ID)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 159, OtherLipid_ID, the last ID row. The locked row 160 follows it.
                .Cells(RowCt, col).Value = CSng(OtherLipid_ID)

                RowCt += 1
                ' Row 160 is locked with no value. Like row 163, it sits at the same index in both
                ' branches.
                .Cells(RowCt, col).Locked = True

                RowCt += 1
                ' LipolysisRate is at row 161 and AdjFactor at row 162.
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(LipolysisRate)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(AdjFactor)

                RowCt += 1
                .Cells(RowCt, col).Locked = True

                RowCt += 1
                ' dNDF_12HR through dNDF_240HR fill rows 164 to 168.
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 164, dNDF_12HR. These five rows are the only values after the locked row
                ' 163.
                .Cells(RowCt, col).Value = CSng(dNDF_12HR)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(dNDF_30HR)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(dNDF_72HR)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(dNDF_120HR)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 168, dNDF_240HR, the last cell this branch writes.
                .Cells(RowCt, col).Value = CSng(dNDF_240HR)

                ' Both branches leave RowCt at 169, one past the last row written, which is 168.
                RowCt += 1
                'This is our break point
            Else
                'We are going to put in all the values with a single negative value.  But we will make 
                'sure that dry matter, CP, NDF, ash and EE are shown

                .Cells(RowCt, col).CellType = Decimal2Cell
                ' The five values kept here stay at their rows in the full layout: DM at row 10,
                ' CP at 13, NDF at 29, Ash at 34 and EE at 35. Every other row gets a text cell
                ' holding "-".
                .Cells(RowCt, col).Value = CSng(DM)

                ' Rows 11 and 12 stand for Conc and Forage. Each dash goes in as Text on a text
                ' cell type, so a cell that held a Decimal2Cell number from an earlier full fill
                ' of this column has its cell type replaced here.
                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 13 keeps CP. Like DM, NDF, Ash and EE, it still passes through CSng in this
                ' branch, so a feed whose CP does not parse fails here even though nearly
                ' everything else is hidden.
                .Cells(RowCt, col).Value = CSng(CP)

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                ' Rows 14 to 26 are thirteen dashes standing for SP, NPN, ADIP, ADIP_CP, NDIP,
                ' NDIP_CP, Acetic, Propionic, Butyric, Lactic, OtherOas, Sugar and Starch, in that
                ' order.
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"
                ' Row 27 is locked here just as SolFiber's row is in the full layout.
                .Cells(RowCt, col).Locked = True

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                ' Row 28, a dash standing for ADF.
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Row 29 keeps NDF, at the same row the full branch uses.
                .Cells(RowCt, col).Value = CSng(NDF)

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                ' Rows 30 to 33 are dashes standing for CHO_B3_kd, peNDF, Lignin and Lg_NDF, so
                ' four dashes separate NDF from Ash in this layout.
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                .Cells(RowCt, col).Value = CSng(Ash)

                RowCt += 1
                .Cells(RowCt, col).CellType = Decimal2Cell
                ' Total was computed before the branch, but in this layout row 36 shows only a
                ' dash, so the red or black test on the sum does not run.
                .Cells(RowCt, col).Value = CSng(EE)

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"
                ' Row 36 may have been left red by an earlier fill of this column whose total was
                ' not 100. Setting black here keeps the dash from carrying that color.
                .Cells(RowCt, col).ForeColor = Color.Black

                RowCt += 1
                ' Row 37, locked with no value, as in the full branch.
                .Cells(RowCt, col).Locked = True

                'Minerals and vitamins
                RowCt += 1
                ' 27 dashes, rows 38 to 64, standing for Ca through Org_Cobalt.
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                ' Row 65, locked. The additive dashes start at row 66.
                .Cells(RowCt, col).Locked = True

                'Additives
                RowCt += 1
                ' 14 dashes, rows 66 to 79, standing for Monensin through Flavor.
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                ' Row 80, locked. The amino acid dashes start at row 81.
                .Cells(RowCt, col).Locked = True

                'Amino acids
                RowCt += 1
                ' 10 dashes, rows 81 to 90, standing for Met through Trp.
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                ' Row 91, locked. The lipid dashes start at row 92.
                .Cells(RowCt, col).Locked = True

                'Fatty acids
                RowCt += 1
                ' 12 dashes, rows 92 to 103, standing for TFA_EE through OtherLipid.
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                ' Row 104, locked. The rate dashes start at row 105.
                .Cells(RowCt, col).Locked = True

                'Digestion rates
                RowCt += 1
                ' 12 dashes, rows 105 to 116. CHO_B3_kd is not in this block, because its dash is
                ' at row 30.
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                ' Row 117, locked. The bioavailability dashes start at row 118.
                .Cells(RowCt, col).Locked = True

                'Bioavailabilities
                RowCt += 1
                ' 17 dashes, rows 118 to 134, standing for Ca_BioAvail through VitE_BioAvail.
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                ' Row 135, locked. The ID dashes start at row 136.
                .Cells(RowCt, col).Locked = True

                'Intestinal digestibilities
                RowCt += 1
                ' 24 dashes, rows 136 to 159, standing for CHO_A1_ID through OtherLipid_ID.
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                ' Row 160, locked, matching the full branch.
                .Cells(RowCt, col).Locked = True

                ' Rows 161 and 162 stand for LipolysisRate and AdjFactor.
                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                ' Row 163, locked. The five dNDF dashes follow it.
                .Cells(RowCt, col).Locked = True

                ' Rows 164 to 168 stand for dNDF_12HR through dNDF_240HR.
                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                .Cells(RowCt, col).Text = "-"

                RowCt += 1
                .Cells(RowCt, col).CellType = txtType
                ' Row 168, the last dash, standing for dNDF_240HR.
                .Cells(RowCt, col).Text = "-"

                ' Matches the final increment of the full branch, so RowCt ends at 169 either way.
                RowCt += 1

            End If

            'Set up format for all cells w/in column
            .Columns(col).Width = .Columns(col).GetPreferredWidth
            ' The width was sized from the cells already written above, so it fits this fill's
            ' content. Alignment and locking here are set for the whole column.
            .Columns(col).HorizontalAlignment = CellHorizontalAlignment.Center

            ' The width, alignment and column-wide lock come after both branches. If a CSng call
            ' above throws, none of these three column settings is applied on that call, although
            ' the tag, label and rows already written remain. This method never sets Locked to
            ' False on any row, so the column ends with no row unlocked by it.
            .Columns(col).Locked = True

        End With

    End Sub


End Class
