Imports System.Windows.Forms
Imports JALNENEX.Cattle_Class_Library
Imports System.Security.Cryptography
Imports System.Text

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

#Region "Select Feed Functions"
    ''' <summary>
    ''' Shows a message box summarising one feed. FeedFrom is either "Farm" for the farm's own list,
    ''' or the name of a feedbank file in the feedbanks folder. The lines listed depend on whether
    ''' the feed is a composite, on its FeedType, and on whether its password is on hand.
    ''' </summary>
    Public Sub ViewFeedInfo(ByVal FeedID As String, FeedFrom As String)
        ' Holds whatever the farm list or the feedbank lookup returns. It is typed Object because
        ' either lookup may hand back a clsFeed or a clsComposite, and it is read only through the
        ' TypeOf checks further down.
        Dim temp_feed As Object
        ' iscomposite only becomes True when the loaded object is a clsComposite. Every later
        ' branch uses it to choose between temp_Scenario and temp_Composite, so its value must
        ' match whichever of the two was filled.
        Dim iscomposite As Boolean = False
        ' At most one of temp_Scenario and temp_Composite is set below, chosen by the runtime type
        ' of temp_feed. The other keeps this Nothing value for the rest of the method.
        Dim temp_Scenario As clsFeed = Nothing
        Dim temp_Composite As clsComposite = Nothing
        ' pwd starts empty, and the gate further down reads an empty pwd as a feed with no
        ' password. It is only replaced by the Password of the feed that was loaded.
        Dim pwd As String = ""
        ' "--" and blank IDs are skipped, so nothing is loaded and no message box appears.
        If FeedID <> "--" AndAlso Trim(FeedID) <> "" Then
            ' Only the exact literal "Farm" selects the farm's own list. Any other FeedFrom value
            ' is treated as a feedbank file name, so the same FeedID can resolve to different
            ' feeds depending on the source the caller passes.
            Select Case FeedFrom
                Case "Farm"
                    ' In this branch the whole FeedID string is handed to Farm, and Farm's result
                    ' goes to FarmDB_Get_Feed. The feedbank branch instead splits FeedID into four
                    ' separate keys.
                    temp_feed = FarmDB_Get_Feed(Farm(FeedID))
                Case Else
                    ' Name, source, source ID and mill ID are all taken from FeedID and together
                    ' pick one feed out of the feedbank file.
                    Dim Name As String = GetFeedName(FeedID)
                    ' Source, source ID and mill ID come from separate helpers that each read
                    ' FeedID. All four values must describe the same feed for the lookup to land
                    ' on the intended entry.
                    Dim Source As String = GetSource(FeedID)
                    Dim SourceID As String = GetSourceID(FeedID)
                    Dim MillID As String = GetMill_ID(FeedID)
                    ' The feedbank file name is the FeedFrom value plus the .jalnenex_feedbank
                    ' extension, so FeedFrom must match the file name exactly.
                    Dim Filepath As String = Feedbanks_Folder_Path & "\" & FeedFrom & ".jalnenex_feedbank"
                    ' The same Feedbanks_PWD value is passed for every feedbank file.
                    Dim FeedbankPWD As String = Feedbanks_PWD
                    ' Get_Feed_From_Feedbank receives the full file path, the shared password and
                    ' the four keys. Like the farm lookup, its result goes into the untyped
                    ' temp_feed, so it may be a single feed or a composite depending on what the
                    ' file stores under those keys.
                    temp_feed = Get_Feed_From_Feedbank(Filepath, FeedbankPWD, Name, Source, SourceID, MillID)
            End Select

            ' Only these two types are handled, and they are told apart by runtime type because
            ' both lookups return Object. iscomposite and pwd set here drive every branch below,
            ' so a new feed class would need its own branch here and below.
            If TypeOf temp_feed Is clsFeed Then
                ' A new clsFeed is built from the loaded one, and every later read for a single
                ' feed goes through temp_Scenario, not through temp_feed. Price, the password gate
                ' and all single-feed layouts depend on this object.
                temp_Scenario = New clsFeed(DirectCast(temp_feed, clsFeed))
                iscomposite = False
                ' The password is read from the loaded feed, so the same check applies whether it
                ' came from the farm list or from a feedbank.
                pwd = temp_Scenario.Password
            ElseIf TypeOf temp_feed Is clsComposite Then
                ' Composites are handled the same way: a new clsComposite is built from the loaded
                ' object, and from here on only temp_Composite is read for composite values.
                temp_Composite = New clsComposite(DirectCast(temp_feed, clsComposite))
                ' Setting iscomposite to True sends the rest of the method to one of two places.
                ' If the password gate trips, the locked layout shows the composite values;
                ' otherwise the final Else shows the full composite layout. The FeedType Select
                ' Case is skipped entirely.
                iscomposite = True
                pwd = temp_Composite.Password
            End If

            ' The heading uses the name taken from FeedID, not from the loaded feed, and is
            ' followed by a blank line.
            Dim FeedInfo As String = GetFeedName(FeedID) & vbCrLf & vbCrLf
            ' Each layout assigns only the strings it appends, so any new line must be both
            ' assigned and appended within the same branch.
            Dim price As String
            Dim FeedType As String
            ' Each of these strings holds one finished display line: a label looked up through
            ' RM.GetString, a colon and two spaces, then the value. For example, if RM returns
            ' "CP" and the value is 18.4, the line reads "CP:  18.40".
            Dim DM As String
            Dim Conc As String
            Dim Forage As String
            Dim CP As String
            Dim SP As String
            Dim EE As String
            Dim CHO_B3 As String
            Dim NPN As String
            Dim ADIP As String
            Dim NDIP As String
            Dim NFC As String
            Dim Acetic As String
            Dim Propionic As String
            Dim Butyric As String
            Dim Isobutyric As String
            Dim Lactic As String
            Dim OtherOas As String
            Dim Sugar As String
            Dim Starch As String
            Dim SolFiber As String
            Dim ADF As String
            Dim NDF As String
            Dim peNDF As String
            Dim Lignin As String
            Dim Ash As String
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
            Dim Chromium As String
            Dim Org_Chromium As String
            Dim Org_Zinc As String
            Dim Org_Copper As String
            Dim Org_Manganese As String
            Dim Org_Selenium As String
            Dim Org_Cobalt As String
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
            Dim Niacin As String
            Dim Biotin As String
            Dim Choline As String
            Dim Enzymes As String
            Dim Toxin_Binders As String
            Dim Flavor As String


            ' The price line is built once here and reused by every layout except Water. Only the
            ' unit label depends on the Metric setting. The number always passes through
            ' DisplayPerTon and is shown with two decimals, e.g. 245.5 becomes "245.50".
            If iscomposite = False Then
                ' The Metric setting changes only the unit text in brackets. The number comes from
                ' the same DisplayPerTon call in both branches, so any unit conversion has to
                ' happen inside DisplayPerTon, not here.
                If My.Settings.Metric = True Then
                    ' Example: if DisplayPerTon returns 245.5 and CurrencyUnits is "USD", this
                    ' line reads "<Price label>:  245.50 (USD/MT)". The imperial branch below
                    ' gives "(USD/Ton)" with the same number.
                    price = RM.GetString("Price") & ":  " & Format(DisplayPerTon(temp_Scenario.WorkingPrice), "0.00") & " (" & My.Settings.CurrencyUnits & "/MT)"
                Else
                    price = RM.GetString("Price") & ":  " & Format(DisplayPerTon(temp_Scenario.WorkingPrice), "0.00") & " (" & My.Settings.CurrencyUnits & "/Ton)"
                End If
            Else
                ' This mirrors the single-feed price lines, but reads WorkingPrice from
                ' temp_Composite, since temp_Scenario is Nothing for composites.
                If My.Settings.Metric = True Then
                    price = RM.GetString("Price") & ":  " & Format(DisplayPerTon(temp_Composite.WorkingPrice), "0.00") & " (" & My.Settings.CurrencyUnits & "/MT)"
                Else
                    price = RM.GetString("Price") & ":  " & Format(DisplayPerTon(temp_Composite.WorkingPrice), "0.00") & " (" & My.Settings.CurrencyUnits & "/Ton)"
                End If
            End If

            ' The password gate runs before any type dispatch, so a locked feed of any type, Water
            ' and Min/Vit included, gets this short layout with price, type, DM, CP, EE, aNDFom
            ' and Ash only. An empty pwd means the feed is unprotected. And does not
            ' short-circuit, so Feed_Password_Present is still called when pwd is empty, though
            ' its result only matters when pwd has text.
            If pwd <> "" And Feed_Password_Present(pwd) = False Then
                ' In the locked layout, iscomposite still chooses which object the six values are
                ' read from. The set of lines and their order are the same for both kinds of feed.
                If iscomposite = False Then
                    ' The stored FeedType string itself is used as the resource key. The label
                    ' shown is therefore the localized text for that exact string, so a FeedType
                    ' with no matching resource entry changes what appears here.
                    FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(temp_Scenario.FeedType)
                    ' Locked values use the same "0.00" format as the full nutrient layout. For
                    ' example, a DM of 88 shows as "88.00", so a locked feed's numbers look the
                    ' same as the matching lines of an unlocked one.
                    DM = RM.GetString("DM") & ":  " & Format(temp_Scenario.DM, "0.00")
                    CP = RM.GetString("CP") & ":  " & Format(temp_Scenario.CP, "0.00")
                    EE = RM.GetString("Ether Extract") & ":  " & Format(temp_Scenario.EE, "0.00")
                    NDF = RM.GetString("aNDFom") & ":  " & Format(temp_Scenario.NDF, "0.00")
                    Ash = RM.GetString("Ash") & ":  " & Format(temp_Scenario.Ash, "0.00")
                Else
                    ' In the locked layout a composite is labelled "Composite". The full composite
                    ' layout below labels it "Mix".
                    FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Composite")
                    ' Composite DM, CP, EE, NDF and Ash are read straight from temp_Composite
                    ' here. Values computed inside clsComposite for the mix are what appear, not
                    ' values from any single ingredient.
                    DM = RM.GetString("DM") & ":  " & Format(temp_Composite.DM, "0.00")
                    CP = RM.GetString("CP") & ":  " & Format(temp_Composite.CP, "0.00")
                    EE = RM.GetString("Ether Extract") & ":  " & Format(temp_Composite.EE, "0.00")
                    NDF = RM.GetString("aNDFom") & ":  " & Format(temp_Composite.NDF, "0.00")
                    Ash = RM.GetString("Ash") & ":  " & Format(temp_Composite.Ash, "0.00")
                End If

                ' The order of these appends is the order of lines in the message box.
                FeedInfo = FeedInfo & price & vbCrLf
                ' The locked summary is nine lines long: the heading, a blank line, then price,
                ' type, DM, CP, EE, aNDFom and Ash. Nothing else about the feed is revealed.
                FeedInfo = FeedInfo & FeedType & vbCrLf
                FeedInfo = FeedInfo & DM & vbCrLf
                FeedInfo = FeedInfo & CP & vbCrLf
                FeedInfo = FeedInfo & EE & vbCrLf
                FeedInfo = FeedInfo & NDF & vbCrLf
                FeedInfo = FeedInfo & Ash & vbCrLf
            ElseIf iscomposite = False Then
                ' This match is an exact string comparison on the stored FeedType. Only single
                ' feeds reach it, because composites fall through to the final Else of the outer
                ' If.
                Select Case temp_Scenario.FeedType
                    ' All three type strings are matched, so a feed stored under any of them gets
                    ' the mineral and vitamin layout. A new spelling added elsewhere must be added
                    ' here too, or it falls through to Case Else.
                    Case "Min/Vit", "Commercial Min/Vit", "Commerical Min/Vit"
                        If iscomposite = False Then
                            FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(temp_Scenario.FeedType)
                            ' Minerals are appended without a format string, so they show as their
                            ' default text, not padded to two decimals like the values in the
                            ' other layouts.
                            Ca = RM.GetString("Ca") & ":  " & temp_Scenario.Ca
                            P = RM.GetString("P") & ":  " & temp_Scenario.P
                            Mg = RM.GetString("Mg") & ":  " & temp_Scenario.Mg
                            K = RM.GetString("K") & ":  " & temp_Scenario.K
                            S = RM.GetString("S") & ":  " & temp_Scenario.S
                            Na = RM.GetString("Na") & ":  " & temp_Scenario.Na
                            Cl = RM.GetString("Cl") & ":  " & temp_Scenario.Cl
                            Fe = RM.GetString("Fe") & ":  " & temp_Scenario.Fe
                            Zn = RM.GetString("Zn") & ":  " & temp_Scenario.Zn
                            Cu = RM.GetString("Cu") & ":  " & temp_Scenario.Cu
                            Mn = RM.GetString("Mn") & ":  " & temp_Scenario.Mn
                            Se = RM.GetString("Se") & ":  " & temp_Scenario.Se
                            Co = RM.GetString("Co") & ":  " & temp_Scenario.Co
                            I = RM.GetString("I") & ":  " & temp_Scenario.I
                            ' Vitamins go through DisplayPerWeight before display, unlike the
                            ' other minerals, which are shown as stored.
                            VitA = RM.GetString("Vit-A") & ":  " & DisplayPerWeight(temp_Scenario.VitA)
                            VitD = RM.GetString("Vit-D") & ":  " & DisplayPerWeight(temp_Scenario.VitD)
                            VitE = RM.GetString("Vit-E") & ":  " & DisplayPerWeight(temp_Scenario.VitE)
                            Chromium = RM.GetString("Chromium") & ":  " & temp_Scenario.Chromium
                            Org_Chromium = RM.GetString("Organic Chromium") & ":  " & temp_Scenario.Org_Chromium
                            Org_Zinc = RM.GetString("Organic Zinc") & ":  " & temp_Scenario.Org_Zinc
                            Org_Copper = RM.GetString("Organic Copper") & ":  " & temp_Scenario.Org_Copper
                            Org_Manganese = RM.GetString("Organic Manganese") & ":  " & temp_Scenario.Org_Manganese
                            Org_Selenium = RM.GetString("Organic Selenium") & ":  " & temp_Scenario.Org_Selenium
                            Org_Cobalt = RM.GetString("Organic Cobalt") & ":  " & temp_Scenario.Org_Cobalt
                        Else
                            FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
                            Ca = RM.GetString("Ca") & ":  " & temp_Composite.Ca
                            P = RM.GetString("P") & ":  " & temp_Composite.P
                            Mg = RM.GetString("Mg") & ":  " & temp_Composite.Mg
                            K = RM.GetString("K") & ":  " & temp_Composite.K
                            S = RM.GetString("S") & ":  " & temp_Composite.S
                            Na = RM.GetString("Na") & ":  " & temp_Composite.Na
                            Cl = RM.GetString("Cl") & ":  " & temp_Composite.Cl
                            Fe = RM.GetString("Fe") & ":  " & temp_Composite.Fe
                            Zn = RM.GetString("Zn") & ":  " & temp_Composite.Zn
                            Cu = RM.GetString("Cu") & ":  " & temp_Composite.Cu
                            Mn = RM.GetString("Mn") & ":  " & temp_Composite.Mn
                            Se = RM.GetString("Se") & ":  " & temp_Composite.Se
                            Co = RM.GetString("Co") & ":  " & temp_Composite.Co
                            I = RM.GetString("I") & ":  " & temp_Composite.I
                            VitA = RM.GetString("Vit-A") & ":  " & DisplayPerWeight(temp_Composite.VitA)
                            VitD = RM.GetString("Vit-D") & ":  " & DisplayPerWeight(temp_Composite.VitD)
                            VitE = RM.GetString("Vit-E") & ":  " & DisplayPerWeight(temp_Composite.VitE)
                            Chromium = RM.GetString("Chromium") & ":  " & temp_Composite.Chromium
                            Org_Chromium = RM.GetString("Organic Chromium") & ":  " & temp_Composite.Org_Chromium
                            Org_Zinc = RM.GetString("Organic Zinc") & ":  " & temp_Composite.Org_Zinc
                            Org_Copper = RM.GetString("Organic Copper") & ":  " & temp_Composite.Org_Copper
                            Org_Manganese = RM.GetString("Organic Manganese") & ":  " & temp_Composite.Org_Manganese
                            Org_Selenium = RM.GetString("Organic Selenium") & ":  " & temp_Composite.Org_Selenium
                            Org_Cobalt = RM.GetString("Organic Cobalt") & ":  " & temp_Composite.Org_Cobalt
                        End If


                        ' The mineral and vitamin summary lists price and type, then 14 minerals,
                        ' 3 vitamins, chromium and 6 organic minerals, 24 value lines in all. It
                        ' has no DM, CP or fibre lines.
                        FeedInfo = FeedInfo & price & vbCrLf
                        FeedInfo = FeedInfo & FeedType & vbCrLf
                        FeedInfo = FeedInfo & Ca & vbCrLf
                        FeedInfo = FeedInfo & P & vbCrLf
                        FeedInfo = FeedInfo & Mg & vbCrLf
                        FeedInfo = FeedInfo & K & vbCrLf
                        FeedInfo = FeedInfo & S & vbCrLf
                        FeedInfo = FeedInfo & Na & vbCrLf
                        FeedInfo = FeedInfo & Cl & vbCrLf
                        FeedInfo = FeedInfo & Fe & vbCrLf
                        FeedInfo = FeedInfo & Zn & vbCrLf
                        FeedInfo = FeedInfo & Cu & vbCrLf
                        FeedInfo = FeedInfo & Mn & vbCrLf
                        FeedInfo = FeedInfo & Se & vbCrLf
                        FeedInfo = FeedInfo & Co & vbCrLf
                        FeedInfo = FeedInfo & I & vbCrLf
                        FeedInfo = FeedInfo & VitA & vbCrLf
                        FeedInfo = FeedInfo & VitD & vbCrLf
                        FeedInfo = FeedInfo & VitE & vbCrLf
                        FeedInfo = FeedInfo & Chromium & vbCrLf
                        FeedInfo = FeedInfo & Org_Chromium & vbCrLf
                        FeedInfo = FeedInfo & Org_Zinc & vbCrLf
                        FeedInfo = FeedInfo & Org_Copper & vbCrLf
                        FeedInfo = FeedInfo & Org_Manganese & vbCrLf
                        FeedInfo = FeedInfo & Org_Selenium & vbCrLf
                        FeedInfo = FeedInfo & Org_Cobalt & vbCrLf
                    ' The Amino Acid layout is used only when FeedType is exactly "Amino Acid". It
                    ' lists the ten amino acids and no other nutrients.
                    Case "Amino Acid"
                        If iscomposite = False Then
                            FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(temp_Scenario.FeedType)
                            ' Amino acid values are joined with & and not passed through Format,
                            ' so they appear as their default string form. A value of 2.5 shows as
                            ' "2.5", not "2.50".
                            Met = RM.GetString("MET") & ":  " & temp_Scenario.Met
                            Lys = RM.GetString("LYS") & ":  " & temp_Scenario.Lys
                            Arg = RM.GetString("ARG") & ":  " & temp_Scenario.Arg
                            Thr = RM.GetString("THR") & ":  " & temp_Scenario.Thr
                            Leu = RM.GetString("LEU") & ":  " & temp_Scenario.Leu
                            Ile = RM.GetString("ILE") & ":  " & temp_Scenario.Ile
                            Val = RM.GetString("VAL") & ":  " & temp_Scenario.Val
                            His = RM.GetString("HIS") & ":  " & temp_Scenario.His
                            Phe = RM.GetString("PHE") & ":  " & temp_Scenario.Phe
                            Trp = RM.GetString("TRP") & ":  " & temp_Scenario.Trp
                        Else
                            FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
                            Met = RM.GetString("MET") & ":  " & temp_Composite.Met
                            Lys = RM.GetString("LYS") & ":  " & temp_Composite.Lys
                            Arg = RM.GetString("ARG") & ":  " & temp_Composite.Arg
                            Thr = RM.GetString("THR") & ":  " & temp_Composite.Thr
                            Leu = RM.GetString("LEU") & ":  " & temp_Composite.Leu
                            Ile = RM.GetString("ILE") & ":  " & temp_Composite.Ile
                            Val = RM.GetString("VAL") & ":  " & temp_Composite.Val
                            His = RM.GetString("HIS") & ":  " & temp_Composite.His
                            Phe = RM.GetString("PHE") & ":  " & temp_Composite.Phe
                            Trp = RM.GetString("TRP") & ":  " & temp_Composite.Trp
                        End If


                        ' The amino acid summary lists price and type, then MET, LYS, ARG, THR,
                        ' LEU, ILE, VAL, HIS, PHE and TRP in that fixed order.
                        FeedInfo = FeedInfo & price & vbCrLf
                        FeedInfo = FeedInfo & FeedType & vbCrLf
                        FeedInfo = FeedInfo & Met & vbCrLf
                        FeedInfo = FeedInfo & Lys & vbCrLf
                        FeedInfo = FeedInfo & Arg & vbCrLf
                        FeedInfo = FeedInfo & Thr & vbCrLf
                        FeedInfo = FeedInfo & Leu & vbCrLf
                        FeedInfo = FeedInfo & Ile & vbCrLf
                        FeedInfo = FeedInfo & Val & vbCrLf
                        FeedInfo = FeedInfo & His & vbCrLf
                        FeedInfo = FeedInfo & Phe & vbCrLf
                        FeedInfo = FeedInfo & Trp & vbCrLf
                    ' Additive feeds get their own layout of drug, vitamin-like and other additive
                    ' amounts. Like the mineral layout, it leaves out every proximate nutrient
                    ' line.
                    Case "Additive"
                        If iscomposite = False Then
                            FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(temp_Scenario.FeedType)
                            ' Additive amounts are also appended without a format string, so their
                            ' shown precision depends on each stored value and is not padded.
                            Monensin = RM.GetString("Monensin") & ":  " & temp_Scenario.Monensin
                            Lasalocid = RM.GetString("Lasalocid") & ":  " & temp_Scenario.Lasalocid
                            Decoquinate = RM.GetString("Decoquinate") & ":  " & temp_Scenario.Decoquinate
                            Yeast = RM.GetString("Yeast") & ":  " & temp_Scenario.Yeast
                            Beta_Agonist = RM.GetString("Beta Agonist") & ":  " & temp_Scenario.Beta_Agonist
                            Virginiamycin = RM.GetString("Virginiamycin") & ":  " & temp_Scenario.Virginiamycin
                            Aureomycin = RM.GetString("Aureomycin") & ":  " & temp_Scenario.Aureomycin
                            Chlortetracycline = RM.GetString("Chlortetracycline") & ":  " & temp_Scenario.Chlortetracycline
                            Oxytetracycline = RM.GetString("Oxytetracycline") & ":  " & temp_Scenario.Oxytetracycline
                            Salinomycin = RM.GetString("Salinomycin") & ":  " & temp_Scenario.Salinomycin
                            Zinc_Bacitracin = RM.GetString("Zinc Bacitracin") & ":  " & temp_Scenario.Zinc_Bacitracin
                            Niacin = RM.GetString("Niacin") & ":  " & temp_Scenario.Niacin
                            Biotin = RM.GetString("Biotin") & ":  " & temp_Scenario.Biotin
                            Choline = RM.GetString("Choline") & ":  " & temp_Scenario.Choline
                            Enzymes = RM.GetString("Enzymes") & ":  " & temp_Scenario.Enzymes
                            Toxin_Binders = RM.GetString("Toxin Binders") & ":  " & temp_Scenario.Toxin_Binders
                            Flavor = RM.GetString("Flavor") & ":  " & temp_Scenario.Flavor
                        Else
                            FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
                            Monensin = RM.GetString("Monensin") & ":  " & temp_Composite.Monensin
                            Lasalocid = RM.GetString("Lasalocid") & ":  " & temp_Composite.Lasalocid
                            Decoquinate = RM.GetString("Decoquinate") & ":  " & temp_Composite.Decoquinate
                            Yeast = RM.GetString("Yeast") & ":  " & temp_Composite.Yeast
                            Beta_Agonist = RM.GetString("Beta Agonist") & ":  " & temp_Composite.Beta_Agonist
                            Virginiamycin = RM.GetString("Virginiamycin") & ":  " & temp_Composite.Virginiamycin
                            Aureomycin = RM.GetString("Aureomycin") & ":  " & temp_Composite.Aureomycin
                            Chlortetracycline = RM.GetString("Chlortetracycline") & ":  " & temp_Composite.Chlortetracycline
                            Oxytetracycline = RM.GetString("Oxytetracycline") & ":  " & temp_Composite.Oxytetracycline
                            Salinomycin = RM.GetString("Salinomycin") & ":  " & temp_Composite.Salinomycin
                            Zinc_Bacitracin = RM.GetString("Zinc Bacitracin") & ":  " & temp_Composite.Zinc_Bacitracin
                            Niacin = RM.GetString("Niacin") & ":  " & temp_Composite.Niacin
                            Biotin = RM.GetString("Biotin") & ":  " & temp_Composite.Biotin
                            Choline = RM.GetString("Choline") & ":  " & temp_Composite.Choline
                            Enzymes = RM.GetString("Enzymes") & ":  " & temp_Composite.Enzymes
                            Toxin_Binders = RM.GetString("Toxin Binders") & ":  " & temp_Composite.Toxin_Binders
                            Flavor = RM.GetString("Flavor") & ":  " & temp_Composite.Flavor
                        End If

                        ' The additive summary lists price and type, then 17 additive lines from
                        ' Monensin through Flavor, in the order they were assigned above.
                        FeedInfo = FeedInfo & price & vbCrLf
                        FeedInfo = FeedInfo & FeedType & vbCrLf
                        FeedInfo = FeedInfo & Monensin & vbCrLf
                        FeedInfo = FeedInfo & Lasalocid & vbCrLf
                        FeedInfo = FeedInfo & Decoquinate & vbCrLf
                        FeedInfo = FeedInfo & Yeast & vbCrLf
                        FeedInfo = FeedInfo & Beta_Agonist & vbCrLf
                        FeedInfo = FeedInfo & Virginiamycin & vbCrLf
                        FeedInfo = FeedInfo & Aureomycin & vbCrLf
                        FeedInfo = FeedInfo & Chlortetracycline & vbCrLf
                        FeedInfo = FeedInfo & Oxytetracycline & vbCrLf
                        FeedInfo = FeedInfo & Salinomycin & vbCrLf
                        FeedInfo = FeedInfo & Zinc_Bacitracin & vbCrLf
                        FeedInfo = FeedInfo & Niacin & vbCrLf
                        FeedInfo = FeedInfo & Biotin & vbCrLf
                        FeedInfo = FeedInfo & Choline & vbCrLf
                        FeedInfo = FeedInfo & Enzymes & vbCrLf
                        FeedInfo = FeedInfo & Toxin_Binders & vbCrLf
                        FeedInfo = FeedInfo & Flavor & vbCrLf
                    ' Water is only reached for single feeds, and unlike the other typed cases it
                    ' has no inner composite check. It reads temp_Scenario directly.
                    Case "Water"
                        ' Water lists ten minerals: Ca, Mg, K, S, Na, Cl, Fe, Zn, Cu and Mn. P,
                        ' Se, Co, I, the vitamins and the organic minerals are not shown for
                        ' water.
                        FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(temp_Scenario.FeedType)
                        Ca = RM.GetString("Ca") & ":  " & temp_Scenario.Ca
                        Mg = RM.GetString("Mg") & ":  " & temp_Scenario.Mg
                        K = RM.GetString("K") & ":  " & temp_Scenario.K
                        S = RM.GetString("S") & ":  " & temp_Scenario.S
                        Na = RM.GetString("Na") & ":  " & temp_Scenario.Na
                        Cl = RM.GetString("Cl") & ":  " & temp_Scenario.Cl
                        Fe = RM.GetString("Fe") & ":  " & temp_Scenario.Fe
                        Zn = RM.GetString("Zn") & ":  " & temp_Scenario.Zn
                        Cu = RM.GetString("Cu") & ":  " & temp_Scenario.Cu
                        Mn = RM.GetString("Mn") & ":  " & temp_Scenario.Mn

                        ' The price line built earlier is not appended for Water. The summary goes
                        ' straight from the blank line after the heading to the feed type, so a
                        ' water summary is twelve lines long.
                        FeedInfo = FeedInfo & FeedType & vbCrLf
                        FeedInfo = FeedInfo & Ca & vbCrLf
                        FeedInfo = FeedInfo & Mg & vbCrLf
                        FeedInfo = FeedInfo & K & vbCrLf
                        FeedInfo = FeedInfo & S & vbCrLf
                        FeedInfo = FeedInfo & Na & vbCrLf
                        FeedInfo = FeedInfo & Cl & vbCrLf
                        FeedInfo = FeedInfo & Fe & vbCrLf
                        FeedInfo = FeedInfo & Zn & vbCrLf
                        FeedInfo = FeedInfo & Cu & vbCrLf
                        FeedInfo = FeedInfo & Mn & vbCrLf
                    ' Any type not matched above, such as forage or concentrate, gets the full
                    ' nutrient layout. Every value is formatted to two decimals, e.g. 18.4 shows
                    ' as "18.40", using the current culture's decimal separator.
                    Case Else
                        ' Every type string not matched above lands here, including any misspelt
                        ' or new type. Such a feed always gets this 26-line nutrient summary.
                        FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(temp_Scenario.FeedType)
                        DM = RM.GetString("DM") & ":  " & Format(temp_Scenario.DM, "0.00")
                        Conc = RM.GetString("Conc") & ":  " & Format(temp_Scenario.Conc, "0.00")
                        Forage = RM.GetString("Forage") & ":  " & Format(temp_Scenario.Forage, "0.00")
                        CP = RM.GetString("CP") & ":  " & Format(temp_Scenario.CP, "0.00")
                        SP = RM.GetString("SP") & ":  " & Format(temp_Scenario.SP, "0.00")
                        EE = RM.GetString("Ether Extract") & ":  " & Format(temp_Scenario.EE, "0.00")
                        CHO_B3 = RM.GetString("CHO-B3 kd") & ":  " & Format(temp_Scenario.CHO_B3_kd, "0.00")
                        ' The NPN field is shown under the "Ammonia" resource label. Renaming or
                        ' looking up this line requires the label key, not the field name.
                        NPN = RM.GetString("Ammonia") & ":  " & Format(temp_Scenario.NPN, "0.00")
                        ADIP = RM.GetString("ADIP") & ":  " & Format(temp_Scenario.ADIP, "0.00")
                        NDIP = RM.GetString("NDIP") & ":  " & Format(temp_Scenario.NDIP, "0.00")
                        NFC = RM.GetString("NFC") & ":  " & Format(temp_Scenario.NFC, "0.00")
                        Acetic = RM.GetString("Acetic") & ":  " & Format(temp_Scenario.Acetic, "0.00")
                        Propionic = RM.GetString("Propionic") & ":  " & Format(temp_Scenario.Propionic, "0.00")
                        Butyric = RM.GetString("Butyric") & ":  " & Format(temp_Scenario.Butyric, "0.00")
                        Lactic = RM.GetString("Lactic") & ":  " & Format(temp_Scenario.Lactic, "0.00")
                        OtherOas = RM.GetString("Other OAs") & ":  " & Format(temp_Scenario.OtherOas, "0.00")
                        Sugar = RM.GetString("Sugar") & ":  " & Format(temp_Scenario.Sugar, "0.00")
                        Starch = RM.GetString("Starch") & ":  " & Format(temp_Scenario.Starch, "0.00")
                        SolFiber = RM.GetString("Soluble Fiber") & ":  " & Format(temp_Scenario.SolFiber, "0.00")
                        ADF = RM.GetString("ADF") & ":  " & Format(temp_Scenario.ADF, "0.00")
                        ' The NDF field is labelled with the "aNDFom" resource key, the same key
                        ' the locked layout uses for it.
                        NDF = RM.GetString("aNDFom") & ":  " & Format(temp_Scenario.NDF, "0.00")
                        peNDF = RM.GetString("peNDF") & ":  " & Format(temp_Scenario.peNDF, "0.00")
                        Lignin = RM.GetString("Lignin") & ":  " & Format(temp_Scenario.Lignin, "0.00")
                        Ash = RM.GetString("Ash") & ":  " & Format(temp_Scenario.Ash, "0.00")

                        ' This order of appends matches the composite layout below line for line.
                        ' A single feed and a composite therefore list the same nutrients in the
                        ' same places, apart from CHO-B3 kd.
                        FeedInfo = FeedInfo & price & vbCrLf
                        FeedInfo = FeedInfo & FeedType & vbCrLf
                        FeedInfo = FeedInfo & DM & vbCrLf
                        FeedInfo = FeedInfo & Conc & vbCrLf
                        FeedInfo = FeedInfo & Forage & vbCrLf
                        FeedInfo = FeedInfo & CP & vbCrLf
                        FeedInfo = FeedInfo & SP & vbCrLf
                        FeedInfo = FeedInfo & EE & vbCrLf
                        FeedInfo = FeedInfo & CHO_B3 & vbCrLf
                        FeedInfo = FeedInfo & NPN & vbCrLf
                        FeedInfo = FeedInfo & ADIP & vbCrLf
                        FeedInfo = FeedInfo & NDIP & vbCrLf
                        FeedInfo = FeedInfo & NFC & vbCrLf
                        FeedInfo = FeedInfo & Acetic & vbCrLf
                        FeedInfo = FeedInfo & Propionic & vbCrLf
                        FeedInfo = FeedInfo & Butyric & vbCrLf
                        FeedInfo = FeedInfo & Lactic & vbCrLf
                        FeedInfo = FeedInfo & OtherOas & vbCrLf
                        FeedInfo = FeedInfo & Sugar & vbCrLf
                        FeedInfo = FeedInfo & Starch & vbCrLf
                        FeedInfo = FeedInfo & SolFiber & vbCrLf
                        FeedInfo = FeedInfo & ADF & vbCrLf
                        FeedInfo = FeedInfo & NDF & vbCrLf
                        FeedInfo = FeedInfo & peNDF & vbCrLf
                        FeedInfo = FeedInfo & Lignin & vbCrLf
                        FeedInfo = FeedInfo & Ash & vbCrLf
                End Select
            Else
                ' Composite feeds always land here once their password is on hand or absent,
                ' whatever the types of the feeds inside them.
                FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
                ' Composite nutrient values use the same "0.00" format as single feeds. For
                ' example, a mix CP of 14.237 shows as "14.24" after rounding to two decimals.
                DM = RM.GetString("DM") & ":  " & Format(temp_Composite.DM, "0.00")
                Conc = RM.GetString("Conc") & ":  " & Format(temp_Composite.Conc, "0.00")
                Forage = RM.GetString("Forage") & ":  " & Format(temp_Composite.Forage, "0.00")
                CP = RM.GetString("CP") & ":  " & Format(temp_Composite.CP, "0.00")
                SP = RM.GetString("SP") & ":  " & Format(temp_Composite.SP, "0.00")
                EE = RM.GetString("Ether Extract") & ":  " & Format(temp_Composite.EE, "0.00")
                ' A composite has no single CHO-B3 kd value here, so the N/A text is shown in its
                ' place and the line layout stays the same as for a single feed.
                CHO_B3 = RM.GetString("CHO-B3 kd") & ":  " & RM.GetString("N/A")
                ' As for single feeds, the composite NPN value is shown under the "Ammonia" label.
                NPN = RM.GetString("Ammonia") & ":  " & Format(temp_Composite.NPN, "0.00")
                ADIP = RM.GetString("ADIP") & ":  " & Format(temp_Composite.ADIP, "0.00")
                NDIP = RM.GetString("NDIP") & ":  " & Format(temp_Composite.NDIP, "0.00")
                NFC = RM.GetString("NFC") & ":  " & Format(temp_Composite.NFC, "0.00")
                Acetic = RM.GetString("Acetic") & ":  " & Format(temp_Composite.Acetic, "0.00")
                Propionic = RM.GetString("Propionic") & ":  " & Format(temp_Composite.Propionic, "0.00")
                Butyric = RM.GetString("Butyric") & ":  " & Format(temp_Composite.Butyric, "0.00")
                Lactic = RM.GetString("Lactic") & ":  " & Format(temp_Composite.Lactic, "0.00")
                OtherOas = RM.GetString("Other OAs") & ":  " & Format(temp_Composite.OtherOas, "0.00")
                Sugar = RM.GetString("Sugar") & ":  " & Format(temp_Composite.Sugar, "0.00")
                Starch = RM.GetString("Starch") & ":  " & Format(temp_Composite.Starch, "0.00")
                SolFiber = RM.GetString("Soluble Fiber") & ":  " & Format(temp_Composite.SolFiber, "0.00")
                ADF = RM.GetString("ADF") & ":  " & Format(temp_Composite.ADF, "0.00")
                ' The composite NDF is labelled "aNDFom", matching both the single-feed layout and
                ' the locked layout.
                NDF = RM.GetString("aNDFom") & ":  " & Format(temp_Composite.NDF, "0.00")
                peNDF = RM.GetString("peNDF") & ":  " & Format(temp_Composite.peNDF, "0.00")
                Lignin = RM.GetString("Lignin") & ":  " & Format(temp_Composite.Lignin, "0.00")
                Ash = RM.GetString("Ash") & ":  " & Format(temp_Composite.Ash, "0.00")

                ' The composite summary has 26 lines after the heading, in the same order as the
                ' single-feed nutrient layout. Only the CHO-B3 kd line differs, showing the N/A
                ' text in place of a number.
                FeedInfo = FeedInfo & price & vbCrLf
                FeedInfo = FeedInfo & FeedType & vbCrLf
                FeedInfo = FeedInfo & DM & vbCrLf
                FeedInfo = FeedInfo & Conc & vbCrLf
                FeedInfo = FeedInfo & Forage & vbCrLf
                FeedInfo = FeedInfo & CP & vbCrLf
                FeedInfo = FeedInfo & SP & vbCrLf
                FeedInfo = FeedInfo & EE & vbCrLf
                FeedInfo = FeedInfo & CHO_B3 & vbCrLf
                FeedInfo = FeedInfo & NPN & vbCrLf
                FeedInfo = FeedInfo & ADIP & vbCrLf
                FeedInfo = FeedInfo & NDIP & vbCrLf
                FeedInfo = FeedInfo & NFC & vbCrLf
                FeedInfo = FeedInfo & Acetic & vbCrLf
                FeedInfo = FeedInfo & Propionic & vbCrLf
                FeedInfo = FeedInfo & Butyric & vbCrLf
                FeedInfo = FeedInfo & Lactic & vbCrLf
                FeedInfo = FeedInfo & OtherOas & vbCrLf
                FeedInfo = FeedInfo & Sugar & vbCrLf
                FeedInfo = FeedInfo & Starch & vbCrLf
                FeedInfo = FeedInfo & SolFiber & vbCrLf
                FeedInfo = FeedInfo & ADF & vbCrLf
                FeedInfo = FeedInfo & NDF & vbCrLf
                FeedInfo = FeedInfo & peNDF & vbCrLf
                FeedInfo = FeedInfo & Lignin & vbCrLf
                FeedInfo = FeedInfo & Ash & vbCrLf
            End If

            ' MsgBox is modal, so the caller waits here until the summary is closed.
            MsgBox(FeedInfo, , RM.GetString("Feed Summary"))
        End If

    End Sub
#End Region

End Class
