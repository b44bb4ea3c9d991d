' Builds a plain-text summary of one feed or mix and shows it in a message box. ViewFeedInfo loads
' the item either from the farm database or from a named feedbank file, depending on FeedFrom. The
' result comes back as an Object, so a type test decides whether it is read as a clsFeed (single
' feed) or a clsComposite (mix). A password gate comes next: a protected item whose password
' Feed_Password_Present does not report shows only a short nutrient summary. Otherwise the lines
' listed depend on whether the item is a mix and, for single feeds, on its FeedType text.
#Region " Imports "

Imports JALNENEX.Cattle_Class_Library
Imports System.Data.OleDb

#End Region

Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns nothing and changes no form state; its only output is the modal message box. FeedID
    ''' is the key for every lookup helper, and FeedFrom chooses the data source.
    ''' </summary>
    Public Sub ViewFeedInfo(ByVal FeedID As String, ByVal FeedFrom As String)

        ' Typed as Object because the farm lookup and the feedbank lookup can each return either a
        ' clsFeed or a clsComposite. The type tests further down sort this out.
        Dim FeedObj As Object
        ' isMix, f and m must agree: when isMix is False the later code reads only f, and when it
        ' is True it reads only m. The type test below is the only place that sets them.
        Dim isMix As Boolean = False
        Dim f As JALNENEX.Cattle_Class_Library.clsFeed = Nothing
        Dim m As JALNENEX.Cattle_Class_Library.clsComposite = Nothing
        ' Stays empty when the loaded item carries no password. An empty value means the full
        ' summary is shown, so the password gate only applies to items that set one.
        Dim MF_PWD As String = ""
        ' Collects the whole message, one CRLF-terminated line per value. It is built top to
        ' bottom, so the order of the appends is the order the user sees.
        Dim FeedInfoStr As String

        ' "--" and blank IDs make the method return without a message. Trim of Nothing gives "" in
        ' Visual Basic, so a Nothing FeedID is also skipped silently.
        If FeedID <> "--" Then
            If Trim(FeedID) <> "" Then

				' FeedFrom is compared with the text RM.GetString returns for "Farm", not with a
				' fixed word. So the caller must pass that same returned text to reach the farm
				' database. Any other value is treated as a feedbank name.
				If FeedFrom = RM.GetString("Farm") Then
					FeedObj = FarmDB_Get_Feed(Farm(FeedID))
				Else
					' A feedbank lookup needs four keys, and each comes from its own helper using
					' the same FeedID. If any key does not match an entry in the file,
					' Get_Feed_From_Feedbank receives a key set that does not match.
					Dim FeedName_Str As String = GetFeedName(FeedID)
					Dim FeedSource_Str As String = GetSource(FeedID)
					Dim FeedSourceID_Str As String = GetSourceID(FeedID)
					Dim MillID_Str As String = GetMill_ID(FeedID)
					' The feedbank file is found by name alone. For example, a FeedFrom of "Local"
					' opens Feedbanks_Folder_Path\Local.jalnenex_feedbank.
					Dim Feedbank_Full_Path As String = Feedbanks_Folder_Path & "\" & FeedFrom & ".jalnenex_feedbank"
					' All feedbank files are opened with the one shared Feedbanks_PWD. This is
					' separate from MF_PWD, which belongs to the individual feed or mix.
					Dim Feedbank_PWD As String = Feedbanks_PWD
					FeedObj = Get_Feed_From_Feedbank(Feedbank_Full_Path, Feedbank_PWD, FeedName_Str, FeedSource_Str, FeedSourceID_Str, MillID_Str)
				End If

				' The price line is built once, before the branches. Every branch except Water
				' places it directly under the header.
				Dim TmpFeedPrice As String
				' The new object is built from the loaded one and is the only one read below. Its
				' Password decides the gate further on.
				If TypeOf FeedObj Is JALNENEX.Cattle_Class_Library.clsFeed Then
					f = New JALNENEX.Cattle_Class_Library.clsFeed(DirectCast(FeedObj, JALNENEX.Cattle_Class_Library.clsFeed))
					isMix = False
					MF_PWD = f.Password
				ElseIf TypeOf FeedObj Is JALNENEX.Cattle_Class_Library.clsComposite Then
					m = New JALNENEX.Cattle_Class_Library.clsComposite(DirectCast(FeedObj, JALNENEX.Cattle_Class_Library.clsComposite))
					isMix = True
					MF_PWD = m.Password
				End If

				' The heading comes from GetFeedName(FeedID) rather than from the loaded object.
				' It is followed by a blank line, so the message starts with the name, an empty
				' line, and then the values.
				FeedInfoStr = GetFeedName(FeedID) & vbCrLf & vbCrLf

				' The price goes through DisplayPerTon and is formatted to two decimals. The unit
				' label depends only on My.Settings.Metric. For example, if DisplayPerTon returns
				' 245.5 and CurrencyUnits is "$", a metric setup shows "<Price text>:  245.50
				' ($/MT)" and a non-metric setup shows the same figure with "($/Ton)".
				If Not isMix Then
					If My.Settings.Metric Then
						TmpFeedPrice = RM.GetString("Price") & ":  " & Format(DisplayPerTon(f.WorkingPrice), "0.00") & " (" & My.Settings.CurrencyUnits & "/MT)"
					Else
						TmpFeedPrice = RM.GetString("Price") & ":  " & Format(DisplayPerTon(f.WorkingPrice), "0.00") & " (" & My.Settings.CurrencyUnits & "/Ton)"
					End If
				Else
					If My.Settings.Metric Then
						TmpFeedPrice = RM.GetString("Price") & ":  " & Format(DisplayPerTon(m.WorkingPrice), "0.00") & " (" & My.Settings.CurrencyUnits & "/MT)"
					Else
						TmpFeedPrice = RM.GetString("Price") & ":  " & Format(DisplayPerTon(m.WorkingPrice), "0.00") & " (" & My.Settings.CurrencyUnits & "/Ton)"
					End If
				End If

				' Each Tmp variable holds one finished "label:  value" line. Only the variables
				' filled by the chosen branch are appended, so adding a nutrient means filling it
				' and appending it within the same branch.
				Dim TmpFeedType As String
				Dim TmpDM As String
				Dim TmpCP As String
				Dim TmpEE As String
				Dim TmpNDF As String
				Dim TmpAsh As String
				Dim TmpCa As String
				Dim TmpP As String
				Dim TmpMg As String
				Dim TmpK As String
				Dim TmpS As String
				Dim TmpNa As String
				Dim TmpCl As String
				Dim TmpFe As String
				Dim TmpZn As String
				Dim TmpCu As String
				Dim TmpMn As String
				Dim TmpSe As String
				Dim TmpCo As String
				Dim TmpI As String
				Dim TmpVitA As String
				Dim TmpVitD As String
				Dim TmpVitE As String
				Dim TmpChromium As String 'Feb 18, 2011 - New Mineral
				Dim TmpOrg_Chromium As String 'Dec 9, 2017 - New Mineral
				Dim TmpOrg_Zinc As String 'Dec 9, 2017 - New Mineral
				Dim TmpOrg_Copper As String 'Dec 9, 2017 - New Mineral
				Dim TmpOrg_Manganese As String 'Dec 9, 2017 - New Mineral
				Dim TmpOrg_Selenium As String 'Dec 9, 2017 - New Mineral
				Dim TmpOrg_Cobalt As String 'Dec 9, 2017 - New Mineral
				Dim TmpMet As String
				Dim TmpLys As String
				Dim TmpArg As String
				Dim TmpThr As String
				Dim TmpLeu As String
				Dim TmpIle As String
				Dim TmpVal As String
				Dim TmpHis As String
				Dim TmpPhe As String
				Dim TmpTrp As String
				Dim TmpMonensin As String
				Dim TmpLasalocid As String
				Dim TmpDecoquinate As String
				Dim TmpYeast As String
				Dim TmpVirginiamycin As String
				Dim TmpAureomycin As String
				Dim TmpChlortetracycline As String
				Dim TmpOxytetracycline As String
				Dim TmpBeta As String
				Dim TmpSalinomycin As String
				Dim TmpZincBacitracin As String
				Dim TmpNiacin As String
				Dim TmpBiotin As String
				Dim TmpCholine As String
				Dim TmpEnzymes As String
				Dim TmpToxinBinders As String
				Dim TmpFlavor As String

				' These lines appear only in the full single-feed list and in the mix list. The
				' password-gated summary and the type-specific lists do not use them.
				Dim Tmpconc As String
				Dim Tmpforage As String
				Dim Tmpsp As String
				Dim Tmpcho_b3_kd As String 'Dec 2013
				Dim Tmpammonia As String
				Dim Tmpadip As String
				Dim Tmpndip As String
				Dim Tmpnfc As String

				Dim Tmpacetic As String
				Dim Tmppropionic As String
				Dim Tmpbutyric As String
				Dim Tmplactic As String
				Dim Tmpotheroas As String

				Dim Tmpsugar As String
				Dim Tmpstarch As String
				Dim Tmpsolfiber As String
				Dim Tmpadf As String
				Dim Tmppendf As String
				Dim Tmplignin As String

				' This is the password gate: the item has a password, and Feed_Password_Present
				' reports it as not present. In that case the summary is cut to price, type, DM,
				' CP, ether extract, aNDFom and ash. Because And does not short-circuit,
				' Feed_Password_Present is called even when MF_PWD is empty, but then the first
				' test already makes the gate False.
				If MF_PWD <> "" And Feed_Password_Present(MF_PWD) = False Then
					If Not isMix Then
						' Single feeds show the text RM returns for their own FeedType. Mixes
						' always show the text for "Mix". The same pattern is used in every branch
						' below.
						TmpFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(f.FeedType)
						' Format with "0.00" always gives two decimals, so 12.3 shows as "12.30"
						' and 7 as "7.00".
						TmpDM = RM.GetString("DM") & ":  " & Format(f.DM, "0.00")
						TmpCP = RM.GetString("CP") & ":  " & Format(f.CP, "0.00")
						TmpEE = RM.GetString("Ether Extract") & ":  " & Format(f.EE, "0.00")
						TmpNDF = RM.GetString("aNDFom") & ":  " & Format(f.NDF, "0.00")
						TmpAsh = RM.GetString("Ash") & ":  " & Format(f.Ash, "0.00")
					Else
						TmpFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
						TmpDM = RM.GetString("DM") & ":  " & Format(m.DM, "0.00")
						TmpCP = RM.GetString("CP") & ":  " & Format(m.CP, "0.00")
						TmpEE = RM.GetString("Ether Extract") & ":  " & Format(m.EE, "0.00")
						TmpNDF = RM.GetString("aNDFom") & ":  " & Format(m.NDF, "0.00")
						TmpAsh = RM.GetString("Ash") & ":  " & Format(m.Ash, "0.00")
					End If
					' The short summary prints price first, then type, then the five nutrient
					' lines, in a fixed order.
					FeedInfoStr = FeedInfoStr & TmpFeedPrice & vbCrLf
					FeedInfoStr = FeedInfoStr & TmpFeedType & vbCrLf
					FeedInfoStr = FeedInfoStr & TmpDM & vbCrLf
					FeedInfoStr = FeedInfoStr & TmpCP & vbCrLf
					FeedInfoStr = FeedInfoStr & TmpEE & vbCrLf
					FeedInfoStr = FeedInfoStr & TmpNDF & vbCrLf
					FeedInfoStr = FeedInfoStr & TmpAsh & vbCrLf
				ElseIf Not isMix Then
					Select Case f.FeedType
						' All three stored spellings take the mineral and vitamin layout, so feeds
						' saved under any of these names still display the same way.
						Case "Min/Vit", "Commercial Min/Vit", "Commerical Min/Vit" 'Commerical was a spelling error, now it is phased out. Keeping it in just in case... Jan 2012.
							If Not isMix Then
								TmpFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(f.FeedType)
								' Unlike the nutrient lines, mineral values are appended through
								' default string conversion without "0.00". So 0.5 shows as "0.5"
								' and 12.345 keeps all its digits.
								TmpCa = RM.GetString("Ca") & ":  " & f.Ca
								TmpP = RM.GetString("P") & ":  " & f.P
								TmpMg = RM.GetString("Mg") & ":  " & f.Mg
								TmpK = RM.GetString("K") & ":  " & f.K
								TmpS = RM.GetString("S") & ":  " & f.S
								TmpNa = RM.GetString("Na") & ":  " & f.Na
								TmpCl = RM.GetString("Cl") & ":  " & f.Cl
								TmpFe = RM.GetString("Fe") & ":  " & f.Fe
								TmpZn = RM.GetString("Zn") & ":  " & f.Zn
								TmpCu = RM.GetString("Cu") & ":  " & f.Cu
								TmpMn = RM.GetString("Mn") & ":  " & f.Mn
								TmpSe = RM.GetString("Se") & ":  " & f.Se
								TmpCo = RM.GetString("Co") & ":  " & f.Co
								TmpI = RM.GetString("I") & ":  " & f.I
								TmpVitA = RM.GetString("Vit-A") & ":  " & f.VitA
								TmpVitD = RM.GetString("Vit-D") & ":  " & f.VitD
								TmpVitE = RM.GetString("Vit-E") & ":  " & f.VitE
								TmpChromium = RM.GetString("Chromium") & ":  " & f.Chromium
								TmpOrg_Chromium = RM.GetString("Organic Chromium") & ":  " & f.Org_Chromium
								TmpOrg_Zinc = RM.GetString("Organic Zinc") & ":  " & f.Org_Zinc
								TmpOrg_Copper = RM.GetString("Organic Copper") & ":  " & f.Org_Copper
								TmpOrg_Manganese = RM.GetString("Organic Manganese") & ":  " & f.Org_Manganese
								TmpOrg_Selenium = RM.GetString("Organic Selenium") & ":  " & f.Org_Selenium
								TmpOrg_Cobalt = RM.GetString("Organic Cobalt") & ":  " & f.Org_Cobalt
							Else
								TmpFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
								TmpCa = RM.GetString("Ca") & ":  " & m.Ca
								TmpP = RM.GetString("P") & ":  " & m.P
								TmpMg = RM.GetString("Mg") & ":  " & m.Mg
								TmpK = RM.GetString("K") & ":  " & m.K
								TmpS = RM.GetString("S") & ":  " & m.S
								TmpNa = RM.GetString("Na") & ":  " & m.Na
								TmpCl = RM.GetString("Cl") & ":  " & m.Cl
								TmpFe = RM.GetString("Fe") & ":  " & m.Fe
								TmpZn = RM.GetString("Zn") & ":  " & m.Zn
								TmpCu = RM.GetString("Cu") & ":  " & m.Cu
								TmpMn = RM.GetString("Mn") & ":  " & m.Mn
								TmpSe = RM.GetString("Se") & ":  " & m.Se
								TmpCo = RM.GetString("Co") & ":  " & m.Co
								TmpI = RM.GetString("I") & ":  " & m.I
								TmpVitA = RM.GetString("Vit-A") & ":  " & m.VitA
								TmpVitD = RM.GetString("Vit-D") & ":  " & m.VitD
								TmpVitE = RM.GetString("Vit-E") & ":  " & m.VitE
								TmpChromium = RM.GetString("Chromium") & ":  " & m.Chromium
								TmpOrg_Chromium = RM.GetString("Organic Chromium") & ":  " & m.Org_Chromium
								TmpOrg_Zinc = RM.GetString("Organic Zinc") & ":  " & m.Org_Zinc
								TmpOrg_Copper = RM.GetString("Organic Copper") & ":  " & m.Org_Copper
								TmpOrg_Manganese = RM.GetString("Organic Manganese") & ":  " & m.Org_Manganese
								TmpOrg_Selenium = RM.GetString("Organic Selenium") & ":  " & m.Org_Selenium
								TmpOrg_Cobalt = RM.GetString("Organic Cobalt") & ":  " & m.Org_Cobalt
							End If
							' The mineral layout lists price and type, the major minerals, the
							' trace minerals, vitamins A, D and E, chromium, and then the organic
							' forms.
							FeedInfoStr = FeedInfoStr & TmpFeedPrice & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpFeedType & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpCa & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpP & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpMg & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpK & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpS & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpNa & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpCl & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpFe & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpZn & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpCu & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpMn & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpSe & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpCo & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpI & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpVitA & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpVitD & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpVitE & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpChromium & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpOrg_Chromium & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpOrg_Zinc & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpOrg_Copper & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpOrg_Manganese & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpOrg_Selenium & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpOrg_Cobalt & vbCrLf
						' Amino acid feeds list only the ten amino acids after price and type,
						' again without fixed decimal formatting.
						Case "Amino Acid"
							If Not isMix Then
								TmpFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(f.FeedType)
								TmpMet = RM.GetString("MET") & ":  " & f.Met
								TmpLys = RM.GetString("LYS") & ":  " & f.Lys
								TmpArg = RM.GetString("ARG") & ":  " & f.Arg
								TmpThr = RM.GetString("THR") & ":  " & f.Thr
								TmpLeu = RM.GetString("LEU") & ":  " & f.Leu
								TmpIle = RM.GetString("ILE") & ":  " & f.Ile
								TmpVal = RM.GetString("VAL") & ":  " & f.Val
								TmpHis = RM.GetString("HIS") & ":  " & f.His
								TmpPhe = RM.GetString("PHE") & ":  " & f.Phe
								TmpTrp = RM.GetString("TRP") & ":  " & f.Trp
							Else
								TmpFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
								TmpMet = RM.GetString("MET") & ":  " & m.Met
								TmpLys = RM.GetString("LYS") & ":  " & m.Lys
								TmpArg = RM.GetString("ARG") & ":  " & m.Arg
								TmpThr = RM.GetString("THR") & ":  " & m.Thr
								TmpLeu = RM.GetString("LEU") & ":  " & m.Leu
								TmpIle = RM.GetString("ILE") & ":  " & m.Ile
								TmpVal = RM.GetString("VAL") & ":  " & m.Val
								TmpHis = RM.GetString("HIS") & ":  " & m.His
								TmpPhe = RM.GetString("PHE") & ":  " & m.Phe
								TmpTrp = RM.GetString("TRP") & ":  " & m.Trp
							End If
							' The order here (MET, LYS, ARG, THR, LEU, ILE, VAL, HIS, PHE, TRP)
							' follows the assignment order above. Changing one without the other
							' reorders the message.
							FeedInfoStr = FeedInfoStr & TmpFeedPrice & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpFeedType & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpMet & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpLys & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpArg & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpThr & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpLeu & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpIle & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpVal & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpHis & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpPhe & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpTrp & vbCrLf
						' Additive feeds list only additive amounts after price and type, each in
						' its raw string form.
						Case "Additive"
							If Not isMix Then
								TmpFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(f.FeedType)
								TmpMonensin = RM.GetString("Monensin") & ":  " & f.Monensin
								TmpLasalocid = RM.GetString("Lasalocid") & ":  " & f.Lasalocid
								TmpDecoquinate = RM.GetString("Decoquinate") & ":  " & f.Decoquinate
								TmpYeast = RM.GetString("Yeast") & ":  " & f.Yeast
								TmpBeta = RM.GetString("Beta Agonist") & ":  " & f.Beta_Agonist
								TmpVirginiamycin = RM.GetString("Virginiamycin") & ":  " & f.Virginiamycin
								TmpAureomycin = RM.GetString("Aureomycin") & ":  " & f.Aureomycin
								TmpChlortetracycline = RM.GetString("Chlortetracycline") & ":  " & f.Chlortetracycline
								TmpOxytetracycline = RM.GetString("Oxytetracycline") & ":  " & f.Oxytetracycline
								TmpSalinomycin = RM.GetString("Salinomycin") & ":  " & f.Salinomycin
								TmpZincBacitracin = RM.GetString("Zinc Bacitracin") & ":  " & f.Zinc_Bacitracin
								TmpNiacin = RM.GetString("Niacin") & ":  " & f.Niacin
								TmpBiotin = RM.GetString("Biotin") & ":  " & f.Biotin
								TmpCholine = RM.GetString("Choline") & ":  " & f.Choline
								TmpEnzymes = RM.GetString("Enzymes") & ":  " & f.Enzymes
								TmpToxinBinders = RM.GetString("Toxin Binders") & ":  " & f.Toxin_Binders
								TmpFlavor = RM.GetString("Flavor") & ":  " & f.Flavor
							Else
								TmpFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
								TmpMonensin = RM.GetString("Monensin") & ":  " & m.Monensin
								TmpLasalocid = RM.GetString("Lasalocid") & ":  " & m.Lasalocid
								TmpDecoquinate = RM.GetString("Decoquinate") & ":  " & m.Decoquinate
								TmpYeast = RM.GetString("Yeast") & ":  " & m.Yeast
								TmpBeta = RM.GetString("Beta Agonist") & ":  " & m.Beta_Agonist
								TmpVirginiamycin = RM.GetString("Virginiamycin") & ":  " & m.Virginiamycin
								TmpAureomycin = RM.GetString("Aureomycin") & ":  " & m.Aureomycin
								TmpChlortetracycline = RM.GetString("Chlortetracycline") & ":  " & m.Chlortetracycline
								TmpOxytetracycline = RM.GetString("Oxytetracycline") & ":  " & m.Oxytetracycline
								TmpSalinomycin = RM.GetString("Salinomycin") & ":  " & m.Salinomycin
								TmpZincBacitracin = RM.GetString("Zinc Bacitracin") & ":  " & m.Zinc_Bacitracin
								TmpNiacin = RM.GetString("Niacin") & ":  " & m.Niacin
								TmpBiotin = RM.GetString("Biotin") & ":  " & m.Biotin
								TmpCholine = RM.GetString("Choline") & ":  " & m.Choline
								TmpEnzymes = RM.GetString("Enzymes") & ":  " & m.Enzymes
								TmpToxinBinders = RM.GetString("Toxin Binders") & ":  " & m.Toxin_Binders
								TmpFlavor = RM.GetString("Flavor") & ":  " & m.Flavor
							End If
							' Beta agonist is assigned after yeast and appears after yeast here,
							' so the display order follows these appends, not the assignment
							' order.
							FeedInfoStr = FeedInfoStr & TmpFeedPrice & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpFeedType & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpMonensin & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpLasalocid & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpDecoquinate & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpYeast & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpBeta & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpVirginiamycin & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpAureomycin & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpChlortetracycline & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpOxytetracycline & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpSalinomycin & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpZincBacitracin & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpNiacin & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpBiotin & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpCholine & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpEnzymes & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpToxinBinders & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpFlavor & vbCrLf
						' The water layout has no price line, so TmpFeedPrice is built but not
						' shown. It lists ten minerals, without P, in raw string form.
						Case "Water"
							TmpFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(f.FeedType)
							TmpCa = RM.GetString("Ca") & ":  " & f.Ca
							TmpMg = RM.GetString("Mg") & ":  " & f.Mg
							TmpK = RM.GetString("K") & ":  " & f.K
							TmpS = RM.GetString("S") & ":  " & f.S
							TmpNa = RM.GetString("Na") & ":  " & f.Na
							TmpCl = RM.GetString("Cl") & ":  " & f.Cl
							TmpFe = RM.GetString("Fe") & ":  " & f.Fe
							TmpZn = RM.GetString("Zn") & ":  " & f.Zn
							TmpCu = RM.GetString("Cu") & ":  " & f.Cu
							TmpMn = RM.GetString("Mn") & ":  " & f.Mn
							FeedInfoStr = FeedInfoStr & TmpFeedType & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpCa & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpMg & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpK & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpS & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpNa & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpCl & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpFe & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpZn & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpCu & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpMn & vbCrLf
						' Any other FeedType value, including empty or unrecognised ones, falls to
						' the full nutrient list, with every value formatted to two decimals.
						Case Else
							TmpFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(f.FeedType)
							TmpDM = RM.GetString("DM") & ":  " & Format(f.DM, "0.00")
							Tmpconc = RM.GetString("Conc") & ":  " & Format(f.Conc, "0.00")
							Tmpforage = RM.GetString("Forage") & ":  " & Format(f.Forage, "0.00")
							TmpCP = RM.GetString("CP") & ":  " & Format(f.CP, "0.00")
							Tmpsp = RM.GetString("SP") & ":  " & Format(f.SP, "0.00")
							TmpEE = RM.GetString("Ether Extract") & ":  " & Format(f.EE, "0.00")
							Tmpcho_b3_kd = RM.GetString("CHO-B3 kd") & ":  " & Format(f.CHO_B3_kd, "0.00")
							' The line labelled with the "Ammonia" text shows the feed's NPN
							' value.
							Tmpammonia = RM.GetString("Ammonia") & ":  " & Format(f.NPN, "0.00")
							Tmpadip = RM.GetString("ADIP") & ":  " & Format(f.ADIP, "0.00")
							Tmpndip = RM.GetString("NDIP") & ":  " & Format(f.NDIP, "0.00")
							Tmpnfc = RM.GetString("NFC") & ":  " & Format(f.NFC, "0.00")
							Tmpacetic = RM.GetString("Acetic") & ":  " & Format(f.Acetic, "0.00")
							Tmppropionic = RM.GetString("Propionic") & ":  " & Format(f.Propionic, "0.00")
							Tmpbutyric = RM.GetString("Butyric") & ":  " & Format(f.Butyric, "0.00")
							Tmplactic = RM.GetString("Lactic") & ":  " & Format(f.Lactic, "0.00")
							Tmpotheroas = RM.GetString("Other OAs") & ":  " & Format(f.OtherOas, "0.00")
							Tmpsugar = RM.GetString("Sugar") & ":  " & Format(f.Sugar, "0.00")
							Tmpstarch = RM.GetString("Starch") & ":  " & Format(f.Starch, "0.00")
							Tmpsolfiber = RM.GetString("Soluble Fiber") & ":  " & Format(f.SolFiber, "0.00")
							Tmpadf = RM.GetString("ADF") & ":  " & Format(f.ADF, "0.00")
							TmpNDF = RM.GetString("aNDFom") & ":  " & Format(f.NDF, "0.00")
							Tmppendf = RM.GetString("peNDF") & ":  " & Format(f.peNDF, "0.00")
							Tmplignin = RM.GetString("Lignin") & ":  " & Format(f.Lignin, "0.00")
							TmpAsh = RM.GetString("Ash") & ":  " & Format(f.Ash, "0.00")
							' The full list runs as price, type, DM, concentrate and forage, then
							' the protein fractions, the acids, the carbohydrates, the fibre
							' values and ash. The mix branch below repeats this order line for
							' line.
							FeedInfoStr = FeedInfoStr & TmpFeedPrice & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpFeedType & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpDM & vbCrLf
							FeedInfoStr = FeedInfoStr & Tmpconc & vbCrLf
							FeedInfoStr = FeedInfoStr & Tmpforage & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpCP & vbCrLf
							FeedInfoStr = FeedInfoStr & Tmpsp & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpEE & vbCrLf
							FeedInfoStr = FeedInfoStr & Tmpcho_b3_kd & vbCrLf
							FeedInfoStr = FeedInfoStr & Tmpammonia & vbCrLf
							FeedInfoStr = FeedInfoStr & Tmpadip & vbCrLf
							FeedInfoStr = FeedInfoStr & Tmpndip & vbCrLf
							FeedInfoStr = FeedInfoStr & Tmpnfc & vbCrLf
							FeedInfoStr = FeedInfoStr & Tmpacetic & vbCrLf
							FeedInfoStr = FeedInfoStr & Tmppropionic & vbCrLf
							FeedInfoStr = FeedInfoStr & Tmpbutyric & vbCrLf
							FeedInfoStr = FeedInfoStr & Tmplactic & vbCrLf
							FeedInfoStr = FeedInfoStr & Tmpotheroas & vbCrLf
							FeedInfoStr = FeedInfoStr & Tmpsugar & vbCrLf
							FeedInfoStr = FeedInfoStr & Tmpstarch & vbCrLf
							FeedInfoStr = FeedInfoStr & Tmpsolfiber & vbCrLf
							FeedInfoStr = FeedInfoStr & Tmpadf & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpNDF & vbCrLf
							FeedInfoStr = FeedInfoStr & Tmppendf & vbCrLf
							FeedInfoStr = FeedInfoStr & Tmplignin & vbCrLf
							FeedInfoStr = FeedInfoStr & TmpAsh & vbCrLf
					End Select
				Else
					' Reached only for unprotected mixes. Mixes skip the type-specific layouts and
					' always get the same full list as the Case Else branch, read from m instead
					' of f.
					TmpFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
					TmpDM = RM.GetString("DM") & ":  " & Format(m.DM, "0.00")
					Tmpconc = RM.GetString("Conc") & ":  " & Format(m.Conc, "0.00")
					Tmpforage = RM.GetString("Forage") & ":  " & Format(m.Forage, "0.00")
					TmpCP = RM.GetString("CP") & ":  " & Format(m.CP, "0.00")
					Tmpsp = RM.GetString("SP") & ":  " & Format(m.SP, "0.00")
					TmpEE = RM.GetString("Ether Extract") & ":  " & Format(m.EE, "0.00")
					' Mixes show the text RM returns for "N/A" in place of a CHO-B3 kd figure, so
					' this line never carries a number for a mix.
					Tmpcho_b3_kd = RM.GetString("CHO-B3 kd") & ":  " & RM.GetString("N/A")
					Tmpammonia = RM.GetString("Ammonia") & ":  " & Format(m.NPN, "0.00")
					Tmpadip = RM.GetString("ADIP") & ":  " & Format(m.ADIP, "0.00")
					Tmpndip = RM.GetString("NDIP") & ":  " & Format(m.NDIP, "0.00")
					Tmpnfc = RM.GetString("NFC") & ":  " & Format(m.NFC, "0.00")
					Tmpacetic = RM.GetString("Acetic") & ":  " & Format(m.Acetic, "0.00")
					Tmppropionic = RM.GetString("Propionic") & ":  " & Format(m.Propionic, "0.00")
					Tmpbutyric = RM.GetString("Butyric") & ":  " & Format(m.Butyric, "0.00")
					Tmplactic = RM.GetString("Lactic") & ":  " & Format(m.Lactic, "0.00")
					Tmpotheroas = RM.GetString("Other OAs") & ":  " & Format(m.OtherOas, "0.00")
					Tmpsugar = RM.GetString("Sugar") & ":  " & Format(m.Sugar, "0.00")
					Tmpstarch = RM.GetString("Starch") & ":  " & Format(m.Starch, "0.00")
					Tmpsolfiber = RM.GetString("Soluble Fiber") & ":  " & Format(m.SolFiber, "0.00")
					Tmpadf = RM.GetString("ADF") & ":  " & Format(m.ADF, "0.00")
					TmpNDF = RM.GetString("aNDFom") & ":  " & Format(m.NDF, "0.00")
					Tmppendf = RM.GetString("peNDF") & ":  " & Format(m.peNDF, "0.00")
					Tmplignin = RM.GetString("Lignin") & ":  " & Format(m.Lignin, "0.00")
					TmpAsh = RM.GetString("Ash") & ":  " & Format(m.Ash, "0.00")
					FeedInfoStr = FeedInfoStr & TmpFeedPrice & vbCrLf
					FeedInfoStr = FeedInfoStr & TmpFeedType & vbCrLf
					FeedInfoStr = FeedInfoStr & TmpDM & vbCrLf
					FeedInfoStr = FeedInfoStr & Tmpconc & vbCrLf
					FeedInfoStr = FeedInfoStr & Tmpforage & vbCrLf
					FeedInfoStr = FeedInfoStr & TmpCP & vbCrLf
					FeedInfoStr = FeedInfoStr & Tmpsp & vbCrLf
					FeedInfoStr = FeedInfoStr & TmpEE & vbCrLf
					FeedInfoStr = FeedInfoStr & Tmpcho_b3_kd & vbCrLf
					FeedInfoStr = FeedInfoStr & Tmpammonia & vbCrLf
					FeedInfoStr = FeedInfoStr & Tmpadip & vbCrLf
					FeedInfoStr = FeedInfoStr & Tmpndip & vbCrLf
					FeedInfoStr = FeedInfoStr & Tmpnfc & vbCrLf
					FeedInfoStr = FeedInfoStr & Tmpacetic & vbCrLf
					FeedInfoStr = FeedInfoStr & Tmppropionic & vbCrLf
					FeedInfoStr = FeedInfoStr & Tmpbutyric & vbCrLf
					FeedInfoStr = FeedInfoStr & Tmplactic & vbCrLf
					FeedInfoStr = FeedInfoStr & Tmpotheroas & vbCrLf
					FeedInfoStr = FeedInfoStr & Tmpsugar & vbCrLf
					FeedInfoStr = FeedInfoStr & Tmpstarch & vbCrLf
					FeedInfoStr = FeedInfoStr & Tmpsolfiber & vbCrLf
					FeedInfoStr = FeedInfoStr & Tmpadf & vbCrLf
					FeedInfoStr = FeedInfoStr & TmpNDF & vbCrLf
					FeedInfoStr = FeedInfoStr & Tmppendf & vbCrLf
					FeedInfoStr = FeedInfoStr & Tmplignin & vbCrLf
					FeedInfoStr = FeedInfoStr & TmpAsh & vbCrLf
				End If

				' The message box is modal with only an OK button, so control returns to the
				' caller after the user closes it. The title is the text RM returns for "Feed
				' Summary".
				MsgBox(FeedInfoStr, vbOKOnly, RM.GetString("Feed Summary"))

			End If
		End If
	End Sub

End Class
