''' <summary>
''' Report snapshot of one composite, filled in a single pass by the constructor. Numeric fields are
''' Singles held by value, so later edits to the source composite do not change a built instance.
''' </summary>
Public Class CR_Composites
    ''' <summary>
    ''' Name, Source, SourceID and Mill_ID are the first values the constructor copies. Both
    ''' branches leave them unmasked, so a protected composite still reports its name and where it
    ''' came from.
    ''' </summary>
    Public Property Name As String
    Public Property Source As String
    Public Property SourceID As String
    Public Property Mill_ID As String
    ''' <summary>
    ''' Left as Nothing, not an empty list, when the source composite has no feeds. Check for
    ''' Nothing before enumerating.
    ''' </summary>
    Public Property Feeds As List(Of CR_Composite_Feed)
    Public Property Notes As String
    ''' <summary>
    ''' Holds Comp.Password as it stands, including an empty string. The constructor tests each
    ''' ingredient's password for emptiness before passing it on, but it never tests this one, and
    ''' it never uses it to decide what to hide.
    ''' </summary>
    Public Property Password As String
    ''' <summary>
    ''' Locked is a plain copy. Nothing in this class reads it, and it has no say in which values
    ''' are masked or which ingredient lines are built.
    ''' </summary>
    Public Property Locked As Boolean
    ''' <summary>
    ''' WorkingPrice is taken straight from the composite. It is not recomputed from the ingredient
    ''' amounts that the constructor derives for Feeds, so the two can disagree if the composite's
    ''' price is stale.
    ''' </summary>
    Public Property WorkingPrice As Single
    ''' <summary>
    ''' Copied beside WorkingPrice. It does not change how the price value itself is taken.
    ''' </summary>
    Public Property IndependentWorkingPrice As Boolean
    ''' <summary>
    ''' LastUpdateDate and Price_LastUpdateDate are copied from two separate source members, one for
    ''' the composite's general update and one for its price. The class never compares them or
    ''' derives one from the other.
    ''' </summary>
    Public Property LastUpdateDate As Date
    Public Property LastEditedBy As String
    Public Property Price_LastUpdateDate As Date
    ''' <summary>
    ''' Purchased, OnFarm and Available are copied as flags only. They do not filter which
    ''' ingredients end up in Feeds; every item in Comp.Feeds gets a line whatever these say.
    ''' </summary>
    Public Property Purchased As Boolean
    Public Property OnFarm As Boolean
    Public Property Available As Boolean
    ''' <summary>
    ''' DM is one of the profile values that both branches copy, so this class never overwrites it
    ''' with -999. A reader can use it without first testing for the hidden marker.
    ''' </summary>
    Public Property DM As Single
    ''' <summary>
    ''' Conc and Forage follow the common pattern for the profile: a straight copy when unprotected
    ''' and -999 when PwdProtected is True.
    ''' </summary>
    Public Property Conc As Single
    Public Property Forage As Single
    ''' <summary>
    ''' CP is copied in both branches, so it carries the composite's real value even on a protected
    ''' report.
    ''' </summary>
    Public Property CP As Single
    Public Property SP As Single
    Public Property NPN As Single
    Public Property NH3_DM As Single
    Public Property ADIP As Single
    Public Property ADIP_DM As Single
    Public Property NDIP As Single
    Public Property NDIP_DM As Single
    ''' <summary>
    ''' NFC and the acid, sugar, starch and soluble-fiber fields after it are all masked when
    ''' protected. A caller summing carbohydrate fractions must skip them whenever any one reads
    ''' -999.
    ''' </summary>
    Public Property NFC As Single
    Public Property Acetic As Single
    Public Property Propionic As Single
    Public Property Butyric As Single
    Public Property Lactic As Single
    Public Property OtherOas As Single
    Public Property Sugar As Single
    Public Property Starch As Single
    Public Property SolFiber As Single
    ''' <summary>
    ''' ADF is masked when protected while NDF is kept, so on a protected report fiber shows only as
    ''' NDF.
    ''' </summary>
    Public Property ADF As Single
    Public Property NDF As Single
    ''' <summary>
    ''' peNDF is masked even though NDF is kept. Code that derives one from the other cannot assume
    ''' both are real at once.
    ''' </summary>
    Public Property peNDF As Single
    Public Property Lignin As Single
    Public Property Lignin_DM As Single
    ''' <summary>
    ''' Ash is kept in both branches. It is the only mineral-related figure a protected composite
    ''' shows; every individual mineral below is masked.
    ''' </summary>
    Public Property Ash As Single
    ''' <summary>
    ''' The amino-acid fields from Met to Trp are all masked when protected.
    ''' </summary>
    Public Property Met As Single
    Public Property Lys As Single
    Public Property Arg As Single
    Public Property Thr As Single
    Public Property Leu As Single
    Public Property Ile As Single
    Public Property Val As Single
    Public Property His As Single
    Public Property Phe As Single
    Public Property Trp As Single
    ''' <summary>
    ''' Leucine, Isoleucine and Valine are separate properties from Leu, Ile and Val. Each is copied
    ''' from its own source member and masked on its own line, so the pairs need not hold the same
    ''' number.
    ''' </summary>
    Public Property Leucine As Single
    Public Property Isoleucine As Single
    Public Property Valine As Single
    ''' <summary>
    ''' EE is kept when protected, while TFA_EE, TFA_DM, Glycerol, Pigment and every fatty-acid
    ''' field below are masked. A protected report therefore shows total fat with no breakdown.
    ''' </summary>
    Public Property EE As Single
    Public Property TFA_EE As Single
    Public Property TFA_DM As Single
    Public Property Glycerol As Single
    Public Property Pigment As Single
    ''' <summary>
    ''' C12_0 through C18_4 and OtherLipid form the fatty-acid profile. All of them become -999
    ''' together under protection, so a total across them would be a large negative number rather
    ''' than a fat content.
    ''' </summary>
    Public Property C12_0 As Single
    Public Property C14_0 As Single
    Public Property C16_0 As Single
    Public Property C16_1 As Single
    Public Property C18_0 As Single
    Public Property C18_1_Trans As Single
    Public Property C18_1_Cis As Single
    Public Property C18_2 As Single
    Public Property C18_3 As Single
    Public Property C18_4 As Single
    Public Property OtherLipid As Single
    ''' <summary>
    ''' Declared among the fatty-acid fields but assigned after the vitamins in the constructor.
    ''' Each assignment stands on its own, so the order has no effect on the result.
    ''' </summary>
    Public Property NEl_3X As Single
    ''' <summary>
    ''' The major and trace minerals here are all masked under protection. So are their _BioAvail
    ''' and _Added counterparts further down, so no per-mineral figure survives.
    ''' </summary>
    Public Property Ca As Single
    Public Property P As Single
    Public Property Mg As Single
    Public Property K As Single
    Public Property S As Single
    Public Property Na As Single
    Public Property Cl As Single
    Public Property Fe As Single
    Public Property Zn As Single
    Public Property Cu As Single
    Public Property Mn As Single
    Public Property Se As Single
    Public Property Co As Single
    Public Property I As Single
    Public Property VitA As Single
    Public Property VitD As Single
    Public Property VitE As Single
    ''' <summary>
    ''' Each _BioAvail value pairs with the mineral or vitamin of the same prefix. The two are
    ''' copied or masked by separate lines, so a new pairing needs lines in both branches.
    ''' </summary>
    Public Property Ca_BioAvail As Single
    Public Property P_BioAvail As Single
    Public Property Mg_BioAvail As Single
    Public Property K_BioAvail As Single
    Public Property S_BioAvail As Single
    Public Property Na_BioAvail As Single
    Public Property Cl_BioAvail As Single
    Public Property Fe_BioAvail As Single
    Public Property Zn_BioAvail As Single
    Public Property Cu_BioAvail As Single
    Public Property Mn_BioAvail As Single
    Public Property Se_BioAvail As Single
    Public Property Co_BioAvail As Single
    Public Property I_BioAvail As Single
    Public Property VitA_BioAvail As Single
    Public Property VitD_BioAvail As Single
    Public Property VitE_BioAvail As Single
    ''' <summary>
    ''' The additive, drug and supplement fields from Monensin onward are masked as one block when
    ''' protected. On a protected composite, -999 here means hidden, not an inclusion rate.
    ''' </summary>
    Public Property Monensin As Single
    Public Property Lasalocid As Single
    Public Property Decoquinate As Single
    Public Property Yeast As Single
    Public Property Beta_Agonist As Single
    Public Property Virginiamycin As Single
    Public Property Aureomycin As Single
    Public Property Chlortetracycline As Single
    Public Property Oxytetracycline As Single
    Public Property Salinomycin As Single
    Public Property Zinc_Bacitracin As Single
    Public Property Niacin As Single
    Public Property Biotin As Single
    Public Property Choline As Single
    Public Property Chromium As Single
    Public Property Org_Chromium As Single
    Public Property Org_Zinc As Single
    Public Property Org_Copper As Single
    Public Property Org_Manganese As Single
    Public Property Org_Selenium As Single
    Public Property Org_Cobalt As Single
    Public Property Enzymes As Single
    Public Property Toxin_Binders As Single
    Public Property Flavor As Single
    ''' <summary>
    ''' Inputted_DCAD1 and Inputted_DCAD2 are copied from the composite as given. The class does not
    ''' compute them from the Na, K, Cl or S values.
    ''' </summary>
    Public Property Inputted_DCAD1 As Single
    Public Property Inputted_DCAD2 As Single
    ''' <summary>
    ''' The _Added fields are kept apart from the base mineral and vitamin values. Both sets go to
    ''' -999 under protection.
    ''' </summary>
    Public Property Ca_Added As Single
    Public Property P_Added As Single
    Public Property Mg_Added As Single
    Public Property K_Added As Single
    Public Property S_Added As Single
    Public Property Na_Added As Single
    Public Property Cl_Added As Single
    Public Property Fe_Added As Single
    Public Property Zn_Added As Single
    Public Property Cu_Added As Single
    Public Property Mn_Added As Single
    Public Property Se_Added As Single
    Public Property Co_Added As Single
    Public Property I_Added As Single
    Public Property VitA_Added As Single
    Public Property VitD_Added As Single
    Public Property VitE_Added As Single
    Public Property Niacin_Added As Single
    Public Property Choline_Added As Single
    ''' <summary>
    ''' Inputted_RUP and the other Inputted_ energy values are copied from the composite, not
    ''' computed here.
    ''' </summary>
    Public Property Inputted_RUP As Single
    Public Property Urea As Single
    Public Property Vegetable_Fat As Single
    Public Property Animal_Protein As Single
    Public Property Inputted_NEg As Single
    Public Property Inputted_NEm As Single
    Public Property Inputted_TDN As Single
    Public Property Salt As Single
    Public Property Organic_Fe As Single
    Public Property Carotene As Single
    Public Property Beta_Carotene As Single
    Public Property Thiamine As Single
    Public Property Amprolium As Single
    Public Property Bambermycin As Single
    Public Property Fenbendazole As Single
    Public Property MGA As Single
    Public Property Neomycin_Base As Single
    Public Property Rabon As Single
    Public Property Rumatel As Single
    Public Property Tylosin As Single
    Public Property Tilmicosin As Single
    Public Property EDDI As Single
    Public Property Altosid As Single
    Public Property Clarifly As Single
    Public Property Zilpaterol As Single
    Public Property Natural_Vit_E As Single
    Public Property TSI As Single
    Public Property Gosypol As Single
    Public Property DHA As Single
    Public Property EPA As Single
    Public Property DPA As Single
    Public Property Molybdenum As Single
    ''' <summary>
    ''' The toxin fields are masked like the nutrients. A protected report shows -999 for each toxin
    ''' rather than zero, so a check for "any toxin present" must treat -999 as unknown.
    ''' </summary>
    Public Property Aflatoxin_B1 As Single
    Public Property Aflatoxin_B2 As Single
    Public Property Aflatoxin_G1 As Single
    Public Property Aflatoxin_G2 As Single
    Public Property Vomitoxin As Single
    Public Property DON_3_Acetyl As Single
    Public Property DON_15_Acetyl As Single
    Public Property Zearalenone As Single
    Public Property Ochratoxin As Single
    Public Property T2 As Single
    Public Property Fumonisin_B1 As Single
    Public Property Fumonisin_B2 As Single
    Public Property Fumonisin_B3 As Single
    Public Property Mold As Single
    Public Property Ergot As Single
    Public Property Slaframine As Single
    Public Property Patulin As Single
    Public Property Citrinin As Single
    ''' <summary>
    ''' P_Avail is separate from P and P_BioAvail, and each has its own copy or mask line.
    ''' </summary>
    Public Property P_Avail As Single
    ''' <summary>
    ''' The uNDF, dNDF and dStarch digestibility fields are all masked when protected.
    ''' </summary>
    Public Property uNDF As Single
    Public Property dNDF_x As Single
    Public Property dStarch2 As Single
    Public Property dStarch7 As Single
    ''' <summary>
    ''' One of the two Boolean profile fields. It is copied when unprotected, but the protected
    ''' branch always sets it to True, so on a protected report True does not show what the
    ''' composite holds.
    ''' </summary>
    Public Property uNDF_For_CHO_C As Boolean
    ''' <summary>
    ''' The dNDF time-point readings from 12 to 240 hours are masked together under protection.
    ''' </summary>
    Public Property dNDF_12HR As Single
    Public Property dNDF_30HR As Single
    Public Property dNDF_72HR As Single
    Public Property dNDF_120HR As Single
    Public Property dNDF_240HR As Single
    ''' <summary>
    ''' Like uNDF_For_CHO_C, this flag is copied when unprotected and set to True when protected.
    ''' </summary>
    Public Property Use_UN_Ross As Boolean
    ''' <summary>
    ''' RUN_Ross is masked when protected, but IUN_Ross on the next line is not. Code reading the
    ''' pair must handle one real and one hidden value.
    ''' </summary>
    Public Property RUN_Ross As Single
    Public Property IUN_Ross As Single

    ''' <summary>
    ''' DMamt and AFamt are the mixture's total dry-matter and as-fed amounts, and every
    ''' ingredient's amount is scaled from them. Every item in Comp.Feeds must be a clsFeed or a
    ''' clsComposite.
    ''' </summary>
    Public Sub New(Comp As JALNENEX.Cattle_Class_Library.clsComposite, DMamt As Single, AFamt As Single, PwdProtected As Boolean)
        ' Comp must not be Nothing, because every member is read through this With block with no
        ' check. A missing composite throws a NullReferenceException at the first read of Name.
        ' Comp.Feeds must also be a real collection, because its Count is read directly.
        With Comp
            Me.Name = .Name
            Me.Source = .Source
            Me.SourceID = .SourceID
            Me.Mill_ID = .Mill_ID

            ' With no ingredients the list is never created, so Feeds stays Nothing.
            If .Feeds.Count > 0 Then
                ' A new list is made for each instance, so two snapshots built from the same
                ' composite never share a Feeds list.
                Me.Feeds = New List(Of CR_Composite_Feed)

                ' These hold the current item's values. Each is reassigned on every pass before
                ' the Add, so nothing carries over from the previous ingredient.
                Dim FeedMatch As String
                Dim SourceMatch As String
                Dim SourceIDMatch As String
                Dim Mill_IDMatch As String
                Dim DMPercentMatch As Single
                Dim AFPercentMatch As Single
                Dim DMAmtMatch As Single
                Dim AFAmtMatch As Single

                ' DMper and AFper are read at the same index as Feeds, so all three must line up
                ' item for item.
                For CF As Integer = 0 To .Feeds.Count - 1
                    ' Any item that is not a clsFeed is cast to clsComposite, so an item of any
                    ' other type makes CType throw an InvalidCastException.
                    If TypeOf .Feeds(CF) Is JALNENEX.Cattle_Class_Library.clsFeed Then
                        ' An empty password skips the call, so FeedPasswordPresent only ever
                        ' receives a non-empty password. The same rule applies to nested
                        ' composites below.
                        If CType(.Feeds(CF), JALNENEX.Cattle_Class_Library.clsFeed).Password <> "" Then
                            ' The ingredient's password is passed as read, and any value the call
                            ' returns is discarded. The call runs before the line's values are
                            ' read, and the line is still built and added after it returns.
                            Feed_Password_Present(CType(.Feeds(CF), JALNENEX.Cattle_Class_Library.clsFeed).Password)
                        End If

                        ' Each CType re-reads the same item. These four strings identify the
                        ' ingredient line, and the lines keep the index order of Comp.Feeds.
                        FeedMatch = CType(.Feeds(CF), JALNENEX.Cattle_Class_Library.clsFeed).Name
                        SourceMatch = CType(.Feeds(CF), JALNENEX.Cattle_Class_Library.clsFeed).Source
                        SourceIDMatch = CType(.Feeds(CF), JALNENEX.Cattle_Class_Library.clsFeed).SourceID
                        Mill_IDMatch = CType(.Feeds(CF), JALNENEX.Cattle_Class_Library.clsFeed).Mill_ID

                        ' The raw percentages are stored on the line beside the amounts derived
                        ' from them, so a line carries both the ingredient's share and its weight.
                        DMPercentMatch = .DMper(CF)
                        AFPercentMatch = .AFper(CF)
                        ' DMper and AFper are percentages of the mixture, so each ingredient's
                        ' amount is its share of the totals passed in. For example, DMper 25 with
                        ' DMamt 12 gives 3, and AFper 40 with AFamt 20 gives 8. Nothing here
                        ' checks that the shares sum to 100; the amounts follow whatever
                        ' percentages the composite holds.
                        DMAmtMatch = (.DMper(CF) / 100) * DMamt
                        ' The / operator in Visual Basic always divides in floating point, so
                        ' small shares are not truncated: AFper 2.5 with AFamt 40 gives 1, not 0.
                        ' If AFamt is 0, every line's AFAmtMatch is 0 whatever its percentage.
                        AFAmtMatch = (.AFper(CF) / 100) * AFamt

                        ' Each pass adds exactly one line, so once the loop ends Feeds.Count
                        ' equals Comp.Feeds.Count, and index CF in Feeds matches index CF in
                        ' Comp.Feeds.
                        Me.Feeds.Add(New CR_Composite_Feed(FeedMatch, SourceMatch, SourceIDMatch, Mill_IDMatch, DMPercentMatch, AFPercentMatch, DMAmtMatch, AFAmtMatch))
                    Else
                        ' A nested composite becomes one line under its own name. Its own
                        ' ingredients are not expanded into this list.
                        If CType(.Feeds(CF), JALNENEX.Cattle_Class_Library.clsComposite).Password <> "" Then
                            ' Same empty-password gate as the feed branch, reading the nested
                            ' composite's own Password. The passwords of that composite's own
                            ' ingredients are not looked at here.
                            Feed_Password_Present(CType(.Feeds(CF), JALNENEX.Cattle_Class_Library.clsComposite).Password)
                        End If

                        ' The identity strings come from the nested composite itself, so the
                        ' report line names the sub-mixture rather than anything inside it.
                        FeedMatch = CType(.Feeds(CF), JALNENEX.Cattle_Class_Library.clsComposite).Name
                        SourceMatch = CType(.Feeds(CF), JALNENEX.Cattle_Class_Library.clsComposite).Source
                        SourceIDMatch = CType(.Feeds(CF), JALNENEX.Cattle_Class_Library.clsComposite).SourceID
                        Mill_IDMatch = CType(.Feeds(CF), JALNENEX.Cattle_Class_Library.clsComposite).Mill_ID

                        ' The percentages are the outer composite's DMper and AFper at this index,
                        ' not figures taken from the nested composite. A nested composite is
                        ' therefore weighted like any single feed.
                        DMPercentMatch = .DMper(CF)
                        AFPercentMatch = .AFper(CF)
                        ' Scaled with the same formula as a plain feed. For example, DMper 12.5
                        ' with DMamt 8 gives 1. The nested composite's own totals play no part.
                        DMAmtMatch = (.DMper(CF) / 100) * DMamt
                        AFAmtMatch = (.AFper(CF) / 100) * AFamt

                        ' The argument order must match CR_Composite_Feed's constructor, with the
                        ' two percentages first and the two amounts after them. Swapping a
                        ' percentage with an amount would silently put shares where weights
                        ' belong.
                        Me.Feeds.Add(New CR_Composite_Feed(FeedMatch, SourceMatch, SourceIDMatch, Mill_IDMatch, DMPercentMatch, AFPercentMatch, DMAmtMatch, AFAmtMatch))
                    End If
                Next
            End If

            ' Notes, password, lock state, price, dates and stock flags are copied whether or not
            ' the composite is protected. Only the nutrient, mineral, vitamin, additive and toxin
            ' profile below is hidden.
            Me.Notes = .Notes
            Me.Password = .Password
            Me.Locked = .Locked
            Me.WorkingPrice = .WorkingPrice
            Me.Price_LastUpdateDate = .Price_LastUpdateDate
            Me.LastUpdateDate = .LastUpdateDate
            Me.LastEditedBy = .LastEditedBy
            Me.IndependentWorkingPrice = .IndependentWorkingPrice
            Me.Purchased = .Purchased
            Me.OnFarm = .OnFarm
            Me.Available = .Available

            ' PwdProtected alone decides which branch runs. It comes from the caller and is not
            ' derived from Comp.Password, so passing False copies the full profile even for a
            ' composite that has a password.
            If PwdProtected = False Then
                ' In this branch every profile field is a straight copy, so zeros and any other
                ' values the composite holds pass through unchanged.
                Me.DM = .DM
                Me.Conc = .Conc
                Me.Forage = .Forage
                Me.CP = .CP
                Me.SP = .SP
                Me.NPN = .NPN
                Me.NH3_DM = .NH3_DM
                Me.ADIP = .ADIP
                Me.ADIP_DM = .ADIP_DM
                Me.NDIP = .NDIP
                Me.NDIP_DM = .NDIP_DM
                Me.NFC = .NFC
                Me.Acetic = .Acetic
                Me.Propionic = .Propionic
                Me.Butyric = .Butyric
                Me.Lactic = .Lactic
                Me.OtherOas = .OtherOas
                Me.Sugar = .Sugar
                Me.Starch = .Starch
                Me.SolFiber = .SolFiber
                Me.ADF = .ADF
                Me.NDF = .NDF
                Me.peNDF = .peNDF
                Me.Lignin = .Lignin
                Me.Lignin_DM = .Lignin_DM
                Me.Ash = .Ash
                Me.Met = .Met
                Me.Lys = .Lys
                Me.Arg = .Arg
                Me.Thr = .Thr
                Me.Leu = .Leu
                Me.Ile = .Ile
                Me.Val = .Val
                Me.His = .His
                Me.Phe = .Phe
                Me.Trp = .Trp
                Me.Leucine = .Leucine
                Me.Isoleucine = .Isoleucine
                Me.Valine = .Valine
                Me.EE = .EE
                Me.TFA_EE = .TFA_EE
                Me.TFA_DM = .TFA_DM
                Me.Glycerol = .Glycerol
                Me.Pigment = .Pigment
                Me.C12_0 = .C12_0
                Me.C14_0 = .C14_0
                Me.C16_0 = .C16_0
                Me.C16_1 = .C16_1
                Me.C18_0 = .C18_0
                Me.C18_1_Trans = .C18_1_Trans
                Me.C18_1_Cis = .C18_1_Cis
                Me.C18_2 = .C18_2
                Me.C18_3 = .C18_3
                Me.C18_4 = .C18_4
                Me.OtherLipid = .OtherLipid
                Me.Ca = .Ca
                Me.P = .P
                Me.Mg = .Mg
                Me.K = .K
                Me.S = .S
                Me.Na = .Na
                Me.Cl = .Cl
                Me.Fe = .Fe
                Me.Zn = .Zn
                Me.Cu = .Cu
                Me.Mn = .Mn
                Me.Se = .Se
                Me.Co = .Co
                Me.I = .I
                Me.VitA = .VitA
                Me.VitD = .VitD
                Me.VitE = .VitE
                ' NEl_3X is assigned here, after the vitamins, though it is declared among the
                ' fatty-acid fields. The position has no effect because each assignment is
                ' independent.
                Me.NEl_3X = .NEl_3X
                Me.Ca_BioAvail = .Ca_BioAvail
                Me.P_BioAvail = .P_BioAvail
                Me.Mg_BioAvail = .Mg_BioAvail
                Me.K_BioAvail = .K_BioAvail
                Me.S_BioAvail = .S_BioAvail
                Me.Na_BioAvail = .Na_BioAvail
                Me.Cl_BioAvail = .Cl_BioAvail
                Me.Fe_BioAvail = .Fe_BioAvail
                Me.Zn_BioAvail = .Zn_BioAvail
                Me.Cu_BioAvail = .Cu_BioAvail
                Me.Mn_BioAvail = .Mn_BioAvail
                Me.Se_BioAvail = .Se_BioAvail
                Me.Co_BioAvail = .Co_BioAvail
                Me.I_BioAvail = .I_BioAvail
                Me.VitA_BioAvail = .VitA_BioAvail
                Me.VitD_BioAvail = .VitD_BioAvail
                Me.VitE_BioAvail = .VitE_BioAvail
                Me.Monensin = .Monensin
                Me.Lasalocid = .Lasalocid
                Me.Decoquinate = .Decoquinate
                Me.Yeast = .Yeast
                Me.Beta_Agonist = .Beta_Agonist
                Me.Virginiamycin = .Virginiamycin
                Me.Aureomycin = .Aureomycin
                Me.Chlortetracycline = .Chlortetracycline
                Me.Oxytetracycline = .Oxytetracycline
                Me.Salinomycin = .Salinomycin
                Me.Zinc_Bacitracin = .Zinc_Bacitracin
                Me.Niacin = .Niacin
                Me.Biotin = .Biotin
                Me.Choline = .Choline
                Me.Chromium = .Chromium
                Me.Org_Chromium = .Org_Chromium
                Me.Org_Zinc = .Org_Zinc
                Me.Org_Copper = .Org_Copper
                Me.Org_Manganese = .Org_Manganese
                Me.Org_Selenium = .Org_Selenium
                Me.Org_Cobalt = .Org_Cobalt
                Me.Enzymes = .Enzymes
                Me.Toxin_Binders = .Toxin_Binders
                Me.Flavor = .Flavor
                Me.Inputted_DCAD1 = .Inputted_DCAD1
                Me.Inputted_DCAD2 = .Inputted_DCAD2
                Me.Ca_Added = .Ca_Added
                Me.P_Added = .P_Added
                Me.Mg_Added = .Mg_Added
                Me.K_Added = .K_Added
                Me.S_Added = .S_Added
                Me.Na_Added = .Na_Added
                Me.Cl_Added = .Cl_Added
                Me.Fe_Added = .Fe_Added
                Me.Zn_Added = .Zn_Added
                Me.Cu_Added = .Cu_Added
                Me.Mn_Added = .Mn_Added
                Me.Se_Added = .Se_Added
                Me.Co_Added = .Co_Added
                Me.I_Added = .I_Added
                Me.VitA_Added = .VitA_Added
                Me.VitD_Added = .VitD_Added
                Me.VitE_Added = .VitE_Added
                Me.Niacin_Added = .Niacin_Added
                Me.Choline_Added = .Choline_Added
                Me.Inputted_RUP = .Inputted_RUP
                Me.Urea = .Urea
                Me.Vegetable_Fat = .Vegetable_Fat
                Me.Animal_Protein = .Animal_Protein
                Me.Inputted_NEg = .Inputted_NEg
                Me.Inputted_NEm = .Inputted_NEm
                Me.Inputted_TDN = .Inputted_TDN
                Me.Salt = .Salt
                Me.Organic_Fe = .Organic_Fe
                Me.Carotene = .Carotene
                Me.Beta_Carotene = .Beta_Carotene
                Me.Thiamine = .Thiamine
                Me.Amprolium = .Amprolium
                Me.Bambermycin = .Bambermycin
                Me.Fenbendazole = .Fenbendazole
                Me.MGA = .MGA
                Me.Neomycin_Base = .Neomycin_Base
                Me.Rabon = .Rabon
                Me.Rumatel = .Rumatel
                Me.Tylosin = .Tylosin
                Me.Tilmicosin = .Tilmicosin
                Me.EDDI = .EDDI
                Me.Altosid = .Altosid
                Me.Clarifly = .Clarifly
                Me.Zilpaterol = .Zilpaterol
                Me.Natural_Vit_E = .Natural_Vit_E
                Me.TSI = .TSI
                Me.Gosypol = .Gosypol
                Me.DHA = .DHA
                Me.EPA = .EPA
                Me.DPA = .DPA
                Me.Molybdenum = .Molybdenum
                Me.Aflatoxin_B1 = .Aflatoxin_B1
                Me.Aflatoxin_B2 = .Aflatoxin_B2
                Me.Aflatoxin_G1 = .Aflatoxin_G1
                Me.Aflatoxin_G2 = .Aflatoxin_G2
                Me.Vomitoxin = .Vomitoxin
                Me.DON_3_Acetyl = .DON_3_Acetyl
                Me.DON_15_Acetyl = .DON_15_Acetyl
                Me.Zearalenone = .Zearalenone
                Me.Ochratoxin = .Ochratoxin
                Me.T2 = .T2
                Me.Fumonisin_B1 = .Fumonisin_B1
                Me.Fumonisin_B2 = .Fumonisin_B2
                Me.Fumonisin_B3 = .Fumonisin_B3
                Me.Mold = .Mold
                Me.Ergot = .Ergot
                Me.Slaframine = .Slaframine
                Me.Patulin = .Patulin
                Me.Citrinin = .Citrinin
                Me.P_Avail = .P_Avail
                Me.uNDF = .uNDF
                Me.dNDF_x = .dNDF_x
                Me.dStarch2 = .dStarch2
                Me.dStarch7 = .dStarch7
                ' Both Boolean flags are copied as they stand here. The protected branch sets both
                ' to True instead.
                Me.uNDF_For_CHO_C = .uNDF_For_CHO_C
                Me.dNDF_12HR = .dNDF_12HR
                Me.dNDF_30HR = .dNDF_30HR
                Me.dNDF_72HR = .dNDF_72HR
                Me.dNDF_120HR = .dNDF_120HR
                Me.dNDF_240HR = .dNDF_240HR
                Me.Use_UN_Ross = .Use_UN_Ross
                Me.RUN_Ross = .RUN_Ross
                Me.IUN_Ross = .IUN_Ross
            Else
                ' This branch runs when the caller passes PwdProtected True. Only DM, CP, NDF,
                ' Ash, EE and IUN_Ross keep their real values; every other numeric profile field
                ' is overwritten with -999. Code that reads these properties must test for -999
                ' before any arithmetic, because summing or averaging it as a number gives
                ' nonsense. A property added to the class needs a line in both branches, or here
                ' it keeps its default of zero and reads as a real value rather than a hidden one.
                Me.DM = .DM
                ' The integer literal -999 is widened to Single on assignment, and a Single holds
                ' -999 exactly. A reader comparing a field with -999 therefore gets an exact
                ' match, with no rounding tolerance needed.
                Me.Conc = -999
                Me.Forage = -999
                Me.CP = .CP
                Me.SP = -999
                Me.NPN = -999
                Me.NH3_DM = -999
                Me.ADIP = -999
                Me.ADIP_DM = -999
                Me.NDIP = -999
                Me.NDIP_DM = -999
                Me.NFC = -999
                Me.Acetic = -999
                Me.Propionic = -999
                Me.Butyric = -999
                Me.Lactic = -999
                Me.OtherOas = -999
                Me.Sugar = -999
                Me.Starch = -999
                Me.SolFiber = -999
                Me.ADF = -999
                ' NDF is kept here while ADF above and peNDF below are masked.
                Me.NDF = .NDF
                Me.peNDF = -999
                Me.Lignin = -999
                Me.Lignin_DM = -999
                Me.Ash = .Ash
                Me.Met = -999
                Me.Lys = -999
                Me.Arg = -999
                Me.Thr = -999
                Me.Leu = -999
                Me.Ile = -999
                Me.Val = -999
                Me.His = -999
                Me.Phe = -999
                Me.Trp = -999
                Me.Leucine = -999
                Me.Isoleucine = -999
                Me.Valine = -999
                ' EE is kept, but everything that breaks fat down further is set to -999 in the
                ' lines that follow.
                Me.EE = .EE
                Me.TFA_EE = -999
                Me.TFA_DM = -999
                Me.Glycerol = -999
                Me.Pigment = -999
                Me.C12_0 = -999
                Me.C14_0 = -999
                Me.C16_0 = -999
                Me.C16_1 = -999
                Me.C18_0 = -999
                Me.C18_1_Trans = -999
                Me.C18_1_Cis = -999
                Me.C18_2 = -999
                Me.C18_3 = -999
                Me.C18_4 = -999
                Me.OtherLipid = -999
                ' From here on every mineral, bioavailability, additive, added-nutrient and toxin
                ' field is masked. None of them is copied from the composite in this branch.
                Me.Ca = -999
                Me.P = -999
                Me.Mg = -999
                Me.K = -999
                Me.S = -999
                Me.Na = -999
                Me.Cl = -999
                Me.Fe = -999
                Me.Zn = -999
                Me.Cu = -999
                Me.Mn = -999
                Me.Se = -999
                Me.Co = -999
                Me.I = -999
                Me.VitA = -999
                Me.VitD = -999
                Me.VitE = -999
                ' NEl_3X is masked here, in the same position it holds in the unprotected branch.
                Me.NEl_3X = -999
                Me.Ca_BioAvail = -999
                Me.P_BioAvail = -999
                Me.Mg_BioAvail = -999
                Me.K_BioAvail = -999
                Me.S_BioAvail = -999
                Me.Na_BioAvail = -999
                Me.Cl_BioAvail = -999
                Me.Fe_BioAvail = -999
                Me.Zn_BioAvail = -999
                Me.Cu_BioAvail = -999
                Me.Mn_BioAvail = -999
                Me.Se_BioAvail = -999
                Me.Co_BioAvail = -999
                Me.I_BioAvail = -999
                Me.VitA_BioAvail = -999
                Me.VitD_BioAvail = -999
                Me.VitE_BioAvail = -999
                Me.Monensin = -999
                Me.Lasalocid = -999
                Me.Decoquinate = -999
                Me.Yeast = -999
                Me.Beta_Agonist = -999
                Me.Virginiamycin = -999
                Me.Aureomycin = -999
                Me.Chlortetracycline = -999
                Me.Oxytetracycline = -999
                Me.Salinomycin = -999
                Me.Zinc_Bacitracin = -999
                Me.Niacin = -999
                Me.Biotin = -999
                Me.Choline = -999
                Me.Chromium = -999
                Me.Org_Chromium = -999
                Me.Org_Zinc = -999
                Me.Org_Copper = -999
                Me.Org_Manganese = -999
                Me.Org_Selenium = -999
                Me.Org_Cobalt = -999
                Me.Enzymes = -999
                Me.Toxin_Binders = -999
                Me.Flavor = -999
                Me.Inputted_DCAD1 = -999
                Me.Inputted_DCAD2 = -999
                Me.Ca_Added = -999
                Me.P_Added = -999
                Me.Mg_Added = -999
                Me.K_Added = -999
                Me.S_Added = -999
                Me.Na_Added = -999
                Me.Cl_Added = -999
                Me.Fe_Added = -999
                Me.Zn_Added = -999
                Me.Cu_Added = -999
                Me.Mn_Added = -999
                Me.Se_Added = -999
                Me.Co_Added = -999
                Me.I_Added = -999
                Me.VitA_Added = -999
                Me.VitD_Added = -999
                Me.VitE_Added = -999
                Me.Niacin_Added = -999
                Me.Choline_Added = -999
                Me.Inputted_RUP = -999
                Me.Urea = -999
                Me.Vegetable_Fat = -999
                Me.Animal_Protein = -999
                Me.Inputted_NEg = -999
                Me.Inputted_NEm = -999
                Me.Inputted_TDN = -999
                Me.Salt = -999
                Me.Organic_Fe = -999
                Me.Carotene = -999
                Me.Beta_Carotene = -999
                Me.Thiamine = -999
                Me.Amprolium = -999
                Me.Bambermycin = -999
                Me.Fenbendazole = -999
                Me.MGA = -999
                Me.Neomycin_Base = -999
                Me.Rabon = -999
                Me.Rumatel = -999
                Me.Tylosin = -999
                Me.Tilmicosin = -999
                Me.EDDI = -999
                Me.Altosid = -999
                Me.Clarifly = -999
                Me.Zilpaterol = -999
                Me.Natural_Vit_E = -999
                Me.TSI = -999
                Me.Gosypol = -999
                Me.DHA = -999
                Me.EPA = -999
                Me.DPA = -999
                Me.Molybdenum = -999
                ' The toxin fields are masked along with the rest, so a protected composite gives
                ' no toxin readings at all.
                Me.Aflatoxin_B1 = -999
                Me.Aflatoxin_B2 = -999
                Me.Aflatoxin_G1 = -999
                Me.Aflatoxin_G2 = -999
                Me.Vomitoxin = -999
                Me.DON_3_Acetyl = -999
                Me.DON_15_Acetyl = -999
                Me.Zearalenone = -999
                Me.Ochratoxin = -999
                Me.T2 = -999
                Me.Fumonisin_B1 = -999
                Me.Fumonisin_B2 = -999
                Me.Fumonisin_B3 = -999
                Me.Mold = -999
                Me.Ergot = -999
                Me.Slaframine = -999
                Me.Patulin = -999
                Me.Citrinin = -999
                ' P_Avail is masked like P and P_BioAvail, so no phosphorus figure survives
                ' protection.
                Me.P_Avail = -999
                Me.uNDF = -999
                Me.dNDF_x = -999
                Me.dStarch2 = -999
                Me.dStarch7 = -999
                ' A Boolean cannot hold the -999 marker, so this flag is forced to True instead of
                ' being copied from the composite.
                Me.uNDF_For_CHO_C = True
                Me.dNDF_12HR = -999
                Me.dNDF_30HR = -999
                Me.dNDF_72HR = -999
                Me.dNDF_120HR = -999
                Me.dNDF_240HR = -999
                ' Forced to True for the same reason as uNDF_For_CHO_C. RUN_Ross is hidden on the
                ' next line, while IUN_Ross is still copied.
                Me.Use_UN_Ross = True
                Me.RUN_Ross = -999
                ' Unlike RUN_Ross just above, IUN_Ross is copied even when protected. It is one of
                ' the six values a protected composite still shows.
                Me.IUN_Ross = .IUN_Ross
            End If
        End With
    End Sub
End Class
