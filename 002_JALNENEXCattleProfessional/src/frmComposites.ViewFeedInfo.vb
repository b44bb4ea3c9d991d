' Builds a plain-text nutrient summary for one feed and shows it in a message box. The feed comes
' from the farm database or from a named feedbank file, depending on FeedFrom, and arrives either
' as a single feed or as a composite. A password check decides between a short analysis (price,
' type, DM, CP, ether extract, aNDFom and ash) and a full listing. In the full listing, single
' feeds are laid out by their FeedType string into mineral, amino acid, additive, water or general
' nutrient lines, and composites always get the general nutrient lines. Every line is a localized
' label, two spaces and a value, appended in a fixed order to one string that is shown once at the
' end.
#Region "Imports"
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MathNet.Numerics.Statistics
Imports SprightlySoftAWS.Aws
Imports System.Text
Imports C1.C1Report
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports C1.Win.C1Chart.Label
Imports C1.Win.C1Chart
Imports JALNENEX.Cattle_Class_Library
Imports GrapeCity.Spreadsheet

#End Region

Partial Public Class frmComposites
	Inherits System.Windows.Forms.Form

#Region "Methods"

	''' <summary>
	''' FeedID identifies the feed and also carries the parts used to look it up in a feedbank.
	''' FeedFrom selects the data source and is compared with RM.GetString("Farm"). The method
	''' returns nothing; its only effect is the modal message box, and on a "--" or blank FeedID it
	''' shows nothing.
	''' </summary>
	Public Overloads Sub ViewFeedInfo(ByVal FeedID As String, ByVal FeedFrom As String)

#Region "Description Line 1"
		'
		'Subroutine name:  
		'
		'Description:  
		'
		'Subroutine Arguments:   Name             Type         Description
		'
		'
		'
		'
		'
		'
		'Modified On:  6/7/2006
		'
		'Module:
		'
#End Region

		' Declared as Object because the lookup can return either a clsFeed or a clsComposite; the
		' TypeOf tests below choose which typed variable gets filled.
		Dim FeedClass As Object
		' IsComposite decides, in every later branch, whether FeedInfo or CompositeInfo is read.
		' Only the one matching the fetched type is assigned; the other stays Nothing.
		Dim IsComposite As Boolean = False
		Dim FeedInfo As JALNENEX.Cattle_Class_Library.clsFeed = Nothing
		Dim CompositeInfo As JALNENEX.Cattle_Class_Library.clsComposite = Nothing

		' Each of these locals holds one finished display line of the form "label:  value", built
		' first and then appended to strOutput. Only the locals for the chosen layout are
		' assigned.
		Dim Price As String
		Dim FeedType As String
		Dim DM As String
		Dim Conc As String
		Dim Forage As String
		Dim CP As String
		Dim SP As String
		Dim EE As String
		Dim CHO_B3 As String
		Dim Ammonia As String
		Dim ADIP As String
		Dim NDIP As String
		Dim NFC As String
		Dim Acetic As String
		Dim Propionic As String
		Dim Butyric As String
		Dim Lactic As String
		Dim Other_OAs As String
		Dim Sugar As String
		Dim Starch As String
		Dim Sol_Fiber As String
		Dim ADF As String
		Dim aNDFom As String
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
		Dim Organic_Chromium As String
		Dim Organic_Zinc As String
		Dim Organic_Copper As String
		Dim Organic_Manganese As String
		Dim Organic_Selenium As String
		Dim Organic_Cobalt As String

		Dim MET As String
		Dim LYS As String
		Dim ARG As String
		Dim THR As String
		Dim LEU As String
		Dim ILE As String
		Dim VAL As String
		Dim HIS As String
		Dim PHE As String
		Dim TRP As String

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

		' Accumulates the whole message. It starts with the feed name, and each later line is
		' appended with vbCrLf so that every entry ends with a line break.
		Dim strOutput As String

		' Starts empty so that a feed with no password, or a fetched object of neither known type,
		' counts as unprotected and gets the full listing.
		Dim ActivePassword As String = ""

		'
		' if FeedID is -- then simply exit from the routine
		'
		If FeedID = "--" Then
			' The "--" entry is handled as "no feed chosen", so no lookup is made and no message
			' box appears.
			Exit Sub
		End If

		'
		' if FeedID is blank then simply exit from the routine
		'
		If Trim(FeedID) = "" Then
			' Trim makes an ID made only of spaces exit here too, before any lookup is attempted.
			Exit Sub
		End If

		' FeedFrom is matched against the localized text of "Farm", so the caller has to pass that
		' same localized string. Any other value, including an empty one, is treated as the name
		' of a feedbank file.
		Select Case FeedFrom
			Case RM.GetString("Farm")
				'
				' OK, this company's Farm feed; retrieve it from the database.
				'
				FeedClass = FarmDB_Get_Feed(Farm(FeedID))

			Case Else
				'
				' This company's Market Index; retrieve the feed from the feedbank.
				'
				Dim FeedName As String = GetFeedName(FeedID)
				' The feed name, source, source ID and mill ID are all taken from the one FeedID
				' string by these helpers and passed together to identify the feed within the
				' feedbank.
				Dim Source As String = GetSource(FeedID)
				Dim SourceID As String = GetSourceID(FeedID)
				Dim Mill_ID As String = GetMill_ID(FeedID)

				' The file path is the feedbank folder, a backslash, FeedFrom and the
				' ".jalnenex_feedbank" extension. For example, folder Banks and FeedFrom
				' "Regional" give Banks\Regional.jalnenex_feedbank.
				Dim FBFullName As String = Feedbanks_Folder_Path & "\" & FeedFrom & ".jalnenex_feedbank"
				Dim FBPWD As String = Feedbanks_PWD
				' Opened with the shared feedbank password. The returned object goes through the
				' same type tests as a farm feed.
				FeedClass = Get_Feed_From_Feedbank(FBFullName, FBPWD, FeedName, Source, SourceID, Mill_ID)

		End Select

		' A new clsFeed is built from the fetched object rather than working on FeedClass
		' directly. Its Password decides below whether the full analysis may be shown.
		If TypeOf FeedClass Is JALNENEX.Cattle_Class_Library.clsFeed Then
			'
			' This is a simple feed.
			'
			FeedInfo = New JALNENEX.Cattle_Class_Library.clsFeed(DirectCast(FeedClass, JALNENEX.Cattle_Class_Library.clsFeed))
			IsComposite = False
			ActivePassword = FeedInfo.Password

		ElseIf TypeOf FeedClass Is JALNENEX.Cattle_Class_Library.clsComposite Then
			'
			' This is a composite.
			'
			CompositeInfo = New JALNENEX.Cattle_Class_Library.clsComposite(DirectCast(FeedClass, JALNENEX.Cattle_Class_Library.clsComposite))
			' Composites follow the same pattern, and their own Password is used for the same
			' gate.
			IsComposite = True
			ActivePassword = CompositeInfo.Password

		End If

		' The heading uses the name parsed from FeedID for both sources, followed by one blank
		' line before the first analysis line.
		strOutput = GetFeedName(FeedID) & vbCrLf & vbCrLf

		'
		' Build the price line in the proper units
		'
		If IsComposite = False Then
			'
			' This is a simple feed.
			'
			If My.Settings.Metric Then
				' The price is computed once here and reused by every layout except water. The
				' value goes through DisplayPerTon and Format with "0.00", so 187.5 shows as
				' "187.50". The unit suffix is /MT when My.Settings.Metric is on and /Ton
				' otherwise.
				Price = RM.GetString("Price") & ":  " & Format(DisplayPerTon(FeedInfo.WorkingPrice), "0.00") & " (" & My.Settings.CurrencyUnits & "/MT)"
			Else
				Price = RM.GetString("Price") & ":  " & Format(DisplayPerTon(FeedInfo.WorkingPrice), "0.00") & " (" & My.Settings.CurrencyUnits & "/Ton)"
			End If
		Else
			'
			' This is a composite.
			'
			If My.Settings.Metric Then
				' Same price line for a composite, built from its WorkingPrice.
				Price = RM.GetString("Price") & ":  " & Format(DisplayPerTon(CompositeInfo.WorkingPrice), "0.00") & " (" & My.Settings.CurrencyUnits & "/MT)"
			Else
				Price = RM.GetString("Price") & ":  " & Format(DisplayPerTon(CompositeInfo.WorkingPrice), "0.00") & " (" & My.Settings.CurrencyUnits & "/Ton)"
			End If
		End If

		' The short analysis is used only when the feed carries a non-empty password that
		' Feed_Password_Present does not report as present. Because VB's And does not
		' short-circuit, Feed_Password_Present is still called when the password is empty, but
		' then the result is False anyway.
		If ActivePassword <> "" And Feed_Password_Present(ActivePassword) = False Then
			'
			' Password protected feed: only the basic analysis is displayed
			'
			If IsComposite = False Then
				'
				' This is a simple feed.
				'
				FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(FeedInfo.FeedType)
				' Format with "0.00" always gives two decimals, for example 88 becomes "88.00" and
				' 12.345 becomes "12.35".
				DM = RM.GetString("DM") & ":  " & Format(FeedInfo.DM, "0.00")
				CP = RM.GetString("CP") & ":  " & Format(FeedInfo.CP, "0.00")
				EE = RM.GetString("Ether Extract") & ":  " & Format(FeedInfo.EE, "0.00")
				' The line labelled aNDFom shows the NDF property.
				aNDFom = RM.GetString("aNDFom") & ":  " & Format(FeedInfo.NDF, "0.00")
				Ash = RM.GetString("Ash") & ":  " & Format(FeedInfo.Ash, "0.00")
			Else
				'
				' This is a composite.
				'
				FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
				DM = RM.GetString("DM") & ":  " & Format(CompositeInfo.DM, "0.00")
				CP = RM.GetString("CP") & ":  " & Format(CompositeInfo.CP, "0.00")
				EE = RM.GetString("Ether Extract") & ":  " & Format(CompositeInfo.EE, "0.00")
				aNDFom = RM.GetString("aNDFom") & ":  " & Format(CompositeInfo.NDF, "0.00")
				Ash = RM.GetString("Ash") & ":  " & Format(CompositeInfo.Ash, "0.00")

			End If
			' The short listing is, in order, price, type, DM, CP, ether extract, aNDFom and ash,
			' for both single feeds and composites.
			strOutput = strOutput & Price & vbCrLf
			strOutput = strOutput & FeedType & vbCrLf
			strOutput = strOutput & DM & vbCrLf
			strOutput = strOutput & CP & vbCrLf
			strOutput = strOutput & EE & vbCrLf
			strOutput = strOutput & aNDFom & vbCrLf
			strOutput = strOutput & Ash & vbCrLf

		Else
			' In the full listing, single feeds are laid out according to their FeedType text and
			' composites go to the Else branch further down.
			If IsComposite = False Then
				'
				' Display the feed according to its type
				'
				Select Case FeedInfo.FeedType
					' Any of the three listed spellings selects the mineral and vitamin layout.
					' Because they are compared as exact strings, any other spelling or case falls
					' through to the general nutrient listing.
					Case "Min/Vit", "Commercial Min/Vit", "Commerical Min/Vit"
						'
						' Display the mineral feed
						'
						If IsComposite = False Then
							'
							' This is a simple feed.
							'
							FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(FeedInfo.FeedType)
							' Mineral values use CStr rather than a fixed format, so they show in
							' the default conversion, for example 0.125 as "0.125" and 2 as "2",
							' without padded decimals.
							Ca = RM.GetString("Ca") & ":  " & CStr(FeedInfo.Ca)
							P = RM.GetString("P") & ":  " & CStr(FeedInfo.P)
							Mg = RM.GetString("Mg") & ":  " & CStr(FeedInfo.Mg)
							K = RM.GetString("K") & ":  " & CStr(FeedInfo.K)
							S = RM.GetString("S") & ":  " & CStr(FeedInfo.S)
							Na = RM.GetString("Na") & ":  " & CStr(FeedInfo.Na)
							Cl = RM.GetString("Cl") & ":  " & CStr(FeedInfo.Cl)
							Fe = RM.GetString("Fe") & ":  " & CStr(FeedInfo.Fe)
							Zn = RM.GetString("Zn") & ":  " & CStr(FeedInfo.Zn)
							Cu = RM.GetString("Cu") & ":  " & CStr(FeedInfo.Cu)
							Mn = RM.GetString("Mn") & ":  " & CStr(FeedInfo.Mn)
							Se = RM.GetString("Se") & ":  " & CStr(FeedInfo.Se)
							Co = RM.GetString("Co") & ":  " & CStr(FeedInfo.Co)
							I = RM.GetString("I") & ":  " & CStr(FeedInfo.I)
							VitA = RM.GetString("Vit-A") & ":  " & CStr(FeedInfo.VitA)
							VitD = RM.GetString("Vit-D") & ":  " & CStr(FeedInfo.VitD)
							VitE = RM.GetString("Vit-E") & ":  " & CStr(FeedInfo.VitE)
							Chromium = RM.GetString("Chromium") & ":  " & CStr(FeedInfo.Chromium)
							Organic_Chromium = RM.GetString("Organic Chromium") & ":  " & CStr(FeedInfo.Org_Chromium)
							Organic_Zinc = RM.GetString("Organic Zinc") & ":  " & CStr(FeedInfo.Org_Zinc)
							Organic_Copper = RM.GetString("Organic Copper") & ":  " & CStr(FeedInfo.Org_Copper)
							Organic_Manganese = RM.GetString("Organic Manganese") & ":  " & CStr(FeedInfo.Org_Manganese)
							Organic_Selenium = RM.GetString("Organic Selenium") & ":  " & CStr(FeedInfo.Org_Selenium)
							Organic_Cobalt = RM.GetString("Organic Cobalt") & ":  " & CStr(FeedInfo.Org_Cobalt)

						Else
							'
							FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
							Ca = RM.GetString("Ca") & ":  " & CStr(CompositeInfo.Ca)
							P = RM.GetString("P") & ":  " & CStr(CompositeInfo.P)
							Mg = RM.GetString("Mg") & ":  " & CStr(CompositeInfo.Mg)
							K = RM.GetString("K") & ":  " & CStr(CompositeInfo.K)
							S = RM.GetString("S") & ":  " & CStr(CompositeInfo.S)
							Na = RM.GetString("Na") & ":  " & CStr(CompositeInfo.Na)
							Cl = RM.GetString("Cl") & ":  " & CStr(CompositeInfo.Cl)
							Fe = RM.GetString("Fe") & ":  " & CStr(CompositeInfo.Fe)
							Zn = RM.GetString("Zn") & ":  " & CStr(CompositeInfo.Zn)
							Cu = RM.GetString("Cu") & ":  " & CStr(CompositeInfo.Cu)
							Mn = RM.GetString("Mn") & ":  " & CStr(CompositeInfo.Mn)
							Se = RM.GetString("Se") & ":  " & CStr(CompositeInfo.Se)
							Co = RM.GetString("Co") & ":  " & CStr(CompositeInfo.Co)
							I = RM.GetString("I") & ":  " & CStr(CompositeInfo.I)
							VitA = RM.GetString("Vit-A") & ":  " & CStr(CompositeInfo.VitA)
							VitD = RM.GetString("Vit-D") & ":  " & CStr(CompositeInfo.VitD)
							VitE = RM.GetString("Vit-E") & ":  " & CStr(CompositeInfo.VitE)
							Chromium = RM.GetString("Chromium") & ":  " & CStr(CompositeInfo.Chromium)
							Organic_Chromium = RM.GetString("Organic Chromium") & ":  " & CStr(CompositeInfo.Org_Chromium)
							Organic_Zinc = RM.GetString("Organic Zinc") & ":  " & CStr(CompositeInfo.Org_Zinc)
							Organic_Copper = RM.GetString("Organic Copper") & ":  " & CStr(CompositeInfo.Org_Copper)
							Organic_Manganese = RM.GetString("Organic Manganese") & ":  " & CStr(CompositeInfo.Org_Manganese)
							Organic_Selenium = RM.GetString("Organic Selenium") & ":  " & CStr(CompositeInfo.Org_Selenium)
							Organic_Cobalt = RM.GetString("Organic Cobalt") & ":  " & CStr(CompositeInfo.Org_Cobalt)

						End If
						' The mineral listing is price, type, the fourteen elements from Ca to I,
						' vitamins A, D and E, chromium, and then the six organic trace minerals.
						strOutput = strOutput & Price & vbCrLf
						strOutput = strOutput & FeedType & vbCrLf
						strOutput = strOutput & Ca & vbCrLf
						strOutput = strOutput & P & vbCrLf
						strOutput = strOutput & Mg & vbCrLf
						strOutput = strOutput & K & vbCrLf
						strOutput = strOutput & S & vbCrLf
						strOutput = strOutput & Na & vbCrLf
						strOutput = strOutput & Cl & vbCrLf
						strOutput = strOutput & Fe & vbCrLf
						strOutput = strOutput & Zn & vbCrLf
						strOutput = strOutput & Cu & vbCrLf
						strOutput = strOutput & Mn & vbCrLf
						strOutput = strOutput & Se & vbCrLf
						strOutput = strOutput & Co & vbCrLf
						strOutput = strOutput & I & vbCrLf
						strOutput = strOutput & VitA & vbCrLf
						strOutput = strOutput & VitD & vbCrLf
						strOutput = strOutput & VitE & vbCrLf
						strOutput = strOutput & Chromium & vbCrLf
						strOutput = strOutput & Organic_Chromium & vbCrLf
						strOutput = strOutput & Organic_Zinc & vbCrLf
						strOutput = strOutput & Organic_Copper & vbCrLf
						strOutput = strOutput & Organic_Manganese & vbCrLf
						strOutput = strOutput & Organic_Selenium & vbCrLf
						strOutput = strOutput & Organic_Cobalt & vbCrLf

					' Only the exact string "Amino Acid" selects the amino acid layout.
					Case "Amino Acid"
						'
						' Display the amino acid feed
						'
						If IsComposite = False Then
							' Here the stored FeedType text is shown directly instead of being
							' passed through RM.GetString as in the other layouts.
							FeedType = RM.GetString("Feed Type") & ":  " & FeedInfo.FeedType
							MET = RM.GetString("MET") & ":  " & CStr(FeedInfo.Met)
							LYS = RM.GetString("LYS") & ":  " & CStr(FeedInfo.Lys)
							ARG = RM.GetString("ARG") & ":  " & CStr(FeedInfo.Arg)
							THR = RM.GetString("THR") & ":  " & CStr(FeedInfo.Thr)
							LEU = RM.GetString("LEU") & ":  " & CStr(FeedInfo.Leu)
							ILE = RM.GetString("ILE") & ":  " & CStr(FeedInfo.Ile)
							VAL = RM.GetString("VAL") & ":  " & CStr(FeedInfo.Val)
							HIS = RM.GetString("HIS") & ":  " & CStr(FeedInfo.His)
							PHE = RM.GetString("PHE") & ":  " & CStr(FeedInfo.Phe)
							TRP = RM.GetString("TRP") & ":  " & CStr(FeedInfo.Trp)
						Else
							FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
							MET = RM.GetString("MET") & ":  " & CStr(CompositeInfo.Met)
							LYS = RM.GetString("LYS") & ":  " & CStr(CompositeInfo.Lys)
							ARG = RM.GetString("ARG") & ":  " & CStr(CompositeInfo.Arg)
							THR = RM.GetString("THR") & ":  " & CStr(CompositeInfo.Thr)
							LEU = RM.GetString("LEU") & ":  " & CStr(CompositeInfo.Leu)
							ILE = RM.GetString("ILE") & ":  " & CStr(CompositeInfo.Ile)
							VAL = RM.GetString("VAL") & ":  " & CStr(CompositeInfo.Val)
							HIS = RM.GetString("HIS") & ":  " & CStr(CompositeInfo.His)
							PHE = RM.GetString("PHE") & ":  " & CStr(CompositeInfo.Phe)
							TRP = RM.GetString("TRP") & ":  " & CStr(CompositeInfo.Trp)

						End If

						' The amino acid listing is price, type and ten amino acids in the order
						' MET, LYS, ARG, THR, LEU, ILE, VAL, HIS, PHE, TRP. Values use CStr, like
						' the minerals.
						strOutput = strOutput & Price & vbCrLf
						strOutput = strOutput & FeedType & vbCrLf
						strOutput = strOutput & MET & vbCrLf
						strOutput = strOutput & LYS & vbCrLf
						strOutput = strOutput & ARG & vbCrLf
						strOutput = strOutput & THR & vbCrLf
						strOutput = strOutput & LEU & vbCrLf
						strOutput = strOutput & ILE & vbCrLf
						strOutput = strOutput & VAL & vbCrLf
						strOutput = strOutput & HIS & vbCrLf
						strOutput = strOutput & PHE & vbCrLf
						strOutput = strOutput & TRP & vbCrLf

					' Only the exact string "Additive" selects this layout.
					Case "Additive"
						'
						' Display the additive feed
						'
						If IsComposite = False Then
							'
							' This is a simple feed.
							'
							FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(FeedInfo.FeedType)
							' Additive amounts are shown through CStr without fixed decimals, like
							' the minerals.
							Monensin = RM.GetString("Monensin") & ":  " & CStr(FeedInfo.Monensin)
							Lasalocid = RM.GetString("Lasalocid") & ":  " & CStr(FeedInfo.Lasalocid)
							Decoquinate = RM.GetString("Decoquinate") & ":  " & CStr(FeedInfo.Decoquinate)
							Yeast = RM.GetString("Yeast") & ":  " & CStr(FeedInfo.Yeast)
							Beta_Agonist = RM.GetString("Beta Agonist") & ":  " & CStr(FeedInfo.Beta_Agonist)
							Virginiamycin = RM.GetString("Virginiamycin") & ":  " & CStr(FeedInfo.Virginiamycin)
							Aureomycin = RM.GetString("Aureomycin") & ":  " & CStr(FeedInfo.Aureomycin)
							Chlortetracycline = RM.GetString("Chlortetracycline") & ":  " & CStr(FeedInfo.Chlortetracycline)
							Oxytetracycline = RM.GetString("Oxytetracycline") & ":  " & CStr(FeedInfo.Oxytetracycline)
							Salinomycin = RM.GetString("Salinomycin") & ":  " & CStr(FeedInfo.Salinomycin)
							Zinc_Bacitracin = RM.GetString("Zinc Bacitracin") & ":  " & CStr(FeedInfo.Zinc_Bacitracin)
							Niacin = RM.GetString("Niacin") & ":  " & CStr(FeedInfo.Niacin)
							Biotin = RM.GetString("Biotin") & ":  " & CStr(FeedInfo.Biotin)
							Choline = RM.GetString("Choline") & ":  " & CStr(FeedInfo.Choline)
							Enzymes = RM.GetString("Enzymes") & ":  " & CStr(FeedInfo.Enzymes)
							Toxin_Binders = RM.GetString("Toxin Binders") & ":  " & CStr(FeedInfo.Toxin_Binders)
							Flavor = RM.GetString("Flavor") & ":  " & CStr(FeedInfo.Flavor)

						Else
							'
							FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
							Monensin = RM.GetString("Monensin") & ":  " & CStr(CompositeInfo.Monensin)
							Lasalocid = RM.GetString("Lasalocid") & ":  " & CStr(CompositeInfo.Lasalocid)
							Decoquinate = RM.GetString("Decoquinate") & ":  " & CStr(CompositeInfo.Decoquinate)
							Yeast = RM.GetString("Yeast") & ":  " & CStr(CompositeInfo.Yeast)
							Beta_Agonist = RM.GetString("Beta Agonist") & ":  " & CStr(CompositeInfo.Beta_Agonist)
							Virginiamycin = RM.GetString("Virginiamycin") & ":  " & CStr(CompositeInfo.Virginiamycin)
							Aureomycin = RM.GetString("Aureomycin") & ":  " & CStr(CompositeInfo.Aureomycin)
							Chlortetracycline = RM.GetString("Chlortetracycline") & ":  " & CStr(CompositeInfo.Chlortetracycline)
							Oxytetracycline = RM.GetString("Oxytetracycline") & ":  " & CStr(CompositeInfo.Oxytetracycline)
							Salinomycin = RM.GetString("Salinomycin") & ":  " & CStr(CompositeInfo.Salinomycin)
							Zinc_Bacitracin = RM.GetString("Zinc Bacitracin") & ":  " & CStr(CompositeInfo.Zinc_Bacitracin)
							Niacin = RM.GetString("Niacin") & ":  " & CStr(CompositeInfo.Niacin)
							Biotin = RM.GetString("Biotin") & ":  " & CStr(CompositeInfo.Biotin)
							Choline = RM.GetString("Choline") & ":  " & CStr(CompositeInfo.Choline)
							Enzymes = RM.GetString("Enzymes") & ":  " & CStr(CompositeInfo.Enzymes)
							Toxin_Binders = RM.GetString("Toxin Binders") & ":  " & CStr(CompositeInfo.Toxin_Binders)
							Flavor = RM.GetString("Flavor") & ":  " & CStr(CompositeInfo.Flavor)

						End If
						' The additive listing is price, type and the seventeen additive lines in
						' the fixed order assigned above.
						strOutput = strOutput & Price & vbCrLf
						strOutput = strOutput & FeedType & vbCrLf
						strOutput = strOutput & Monensin & vbCrLf
						strOutput = strOutput & Lasalocid & vbCrLf
						strOutput = strOutput & Decoquinate & vbCrLf
						strOutput = strOutput & Yeast & vbCrLf
						strOutput = strOutput & Beta_Agonist & vbCrLf
						strOutput = strOutput & Virginiamycin & vbCrLf
						strOutput = strOutput & Aureomycin & vbCrLf
						strOutput = strOutput & Chlortetracycline & vbCrLf
						strOutput = strOutput & Oxytetracycline & vbCrLf
						strOutput = strOutput & Salinomycin & vbCrLf
						strOutput = strOutput & Zinc_Bacitracin & vbCrLf
						strOutput = strOutput & Niacin & vbCrLf
						strOutput = strOutput & Biotin & vbCrLf
						strOutput = strOutput & Choline & vbCrLf
						strOutput = strOutput & Enzymes & vbCrLf
						strOutput = strOutput & Toxin_Binders & vbCrLf
						strOutput = strOutput & Flavor & vbCrLf

					' The water layout reads only FeedInfo, because composites never reach this
					' Select Case.
					Case "Water"
						'
						' Display the water
						'
						FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(FeedInfo.FeedType)
						Ca = RM.GetString("Ca") & ":  " & CStr(FeedInfo.Ca)
						Mg = RM.GetString("Mg") & ":  " & CStr(FeedInfo.Mg)
						K = RM.GetString("K") & ":  " & CStr(FeedInfo.K)
						S = RM.GetString("S") & ":  " & CStr(FeedInfo.S)
						Na = RM.GetString("Na") & ":  " & CStr(FeedInfo.Na)
						Cl = RM.GetString("Cl") & ":  " & CStr(FeedInfo.Cl)
						Fe = RM.GetString("Fe") & ":  " & CStr(FeedInfo.Fe)
						Zn = RM.GetString("Zn") & ":  " & CStr(FeedInfo.Zn)
						Cu = RM.GetString("Cu") & ":  " & CStr(FeedInfo.Cu)
						Mn = RM.GetString("Mn") & ":  " & CStr(FeedInfo.Mn)

						' The water listing starts with the type line, so no price line appears.
						' It lists ten elements; P, Se, Co, I, the vitamins and the organic
						' minerals are left out.
						strOutput = strOutput & FeedType & vbCrLf
						strOutput = strOutput & Ca & vbCrLf
						strOutput = strOutput & Mg & vbCrLf
						strOutput = strOutput & K & vbCrLf
						strOutput = strOutput & S & vbCrLf
						strOutput = strOutput & Na & vbCrLf
						strOutput = strOutput & Cl & vbCrLf
						strOutput = strOutput & Fe & vbCrLf
						strOutput = strOutput & Zn & vbCrLf
						strOutput = strOutput & Cu & vbCrLf
						strOutput = strOutput & Mn & vbCrLf

					' Every other FeedType, including an empty one, gets the general nutrient
					' analysis, with each value formatted to two decimals.
					Case Else
						'
						' Display the full analysis of the feed
						'
						FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(FeedInfo.FeedType)
						DM = RM.GetString("DM") & ":  " & Format(FeedInfo.DM, "0.00")
						Conc = RM.GetString("Conc") & ":  " & Format(FeedInfo.Conc, "0.00")
						Forage = RM.GetString("Forage") & ":  " & Format(FeedInfo.Forage, "0.00")
						CP = RM.GetString("CP") & ":  " & Format(FeedInfo.CP, "0.00")
						SP = RM.GetString("SP") & ":  " & Format(FeedInfo.SP, "0.00")
						EE = RM.GetString("Ether Extract") & ":  " & Format(FeedInfo.EE, "0.00")
						' The CHO-B3 line shows the CHO_B3_kd property of the feed.
						CHO_B3 = RM.GetString("CHO-B3 kd") & ":  " & Format(FeedInfo.CHO_B3_kd, "0.00")
						' The line labelled Ammonia shows the NPN property.
						Ammonia = RM.GetString("Ammonia") & ":  " & Format(FeedInfo.NPN, "0.00")
						ADIP = RM.GetString("ADIP") & ":  " & Format(FeedInfo.ADIP, "0.00")
						NDIP = RM.GetString("NDIP") & ":  " & Format(FeedInfo.NDIP, "0.00")
						NFC = RM.GetString("NFC") & ":  " & Format(FeedInfo.NFC, "0.00")
						Acetic = RM.GetString("Acetic") & ":  " & Format(FeedInfo.Acetic, "0.00")
						Propionic = RM.GetString("Propionic") & ":  " & Format(FeedInfo.Propionic, "0.00")
						Butyric = RM.GetString("Butyric") & ":  " & Format(FeedInfo.Butyric, "0.00")
						Lactic = RM.GetString("Lactic") & ":  " & Format(FeedInfo.Lactic, "0.00")
						Other_OAs = RM.GetString("Other OAs") & ":  " & Format(FeedInfo.OtherOas, "0.00")
						Sugar = RM.GetString("Sugar") & ":  " & Format(FeedInfo.Sugar, "0.00")
						Starch = RM.GetString("Starch") & ":  " & Format(FeedInfo.Starch, "0.00")
						Sol_Fiber = RM.GetString("Soluble Fiber") & ":  " & Format(FeedInfo.SolFiber, "0.00")
						ADF = RM.GetString("ADF") & ":  " & Format(FeedInfo.ADF, "0.00")
						aNDFom = RM.GetString("aNDFom") & ":  " & Format(FeedInfo.NDF, "0.00")
						peNDF = RM.GetString("peNDF") & ":  " & Format(FeedInfo.peNDF, "0.00")
						Lignin = RM.GetString("Lignin") & ":  " & Format(FeedInfo.Lignin, "0.00")
						Ash = RM.GetString("Ash") & ":  " & Format(FeedInfo.Ash, "0.00")

						' The general listing is price, type and then twenty-four nutrient lines
						' from DM down to ash in the order built above. The composite listing
						' below uses this same order.
						strOutput = strOutput & Price & vbCrLf
						strOutput = strOutput & FeedType & vbCrLf
						strOutput = strOutput & DM & vbCrLf
						strOutput = strOutput & Conc & vbCrLf
						strOutput = strOutput & Forage & vbCrLf
						strOutput = strOutput & CP & vbCrLf
						strOutput = strOutput & SP & vbCrLf
						strOutput = strOutput & EE & vbCrLf
						strOutput = strOutput & CHO_B3 & vbCrLf
						strOutput = strOutput & Ammonia & vbCrLf
						strOutput = strOutput & ADIP & vbCrLf
						strOutput = strOutput & NDIP & vbCrLf
						strOutput = strOutput & NFC & vbCrLf
						strOutput = strOutput & Acetic & vbCrLf
						strOutput = strOutput & Propionic & vbCrLf
						strOutput = strOutput & Butyric & vbCrLf
						strOutput = strOutput & Lactic & vbCrLf
						strOutput = strOutput & Other_OAs & vbCrLf
						strOutput = strOutput & Sugar & vbCrLf
						strOutput = strOutput & Starch & vbCrLf
						strOutput = strOutput & Sol_Fiber & vbCrLf
						strOutput = strOutput & ADF & vbCrLf
						strOutput = strOutput & aNDFom & vbCrLf
						strOutput = strOutput & peNDF & vbCrLf
						strOutput = strOutput & Lignin & vbCrLf
						strOutput = strOutput & Ash & vbCrLf

				End Select
			Else
				'
				' This is a composite; display its full analysis.
				'
				FeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
				' Composites always get this general layout, whatever the types of their
				' ingredients, with values taken from the composite's own properties.
				DM = RM.GetString("DM") & ":  " & Format(CompositeInfo.DM, "0.00")
				Conc = RM.GetString("Conc") & ":  " & Format(CompositeInfo.Conc, "0.00")
				Forage = RM.GetString("Forage") & ":  " & Format(CompositeInfo.Forage, "0.00")
				CP = RM.GetString("CP") & ":  " & Format(CompositeInfo.CP, "0.00")
				SP = RM.GetString("SP") & ":  " & Format(CompositeInfo.SP, "0.00")
				EE = RM.GetString("Ether Extract") & ":  " & Format(CompositeInfo.EE, "0.00")
				' Composites show the localized "N/A" for CHO-B3 instead of a number, because only
				' single feeds have a CHO_B3_kd value read here.
				CHO_B3 = RM.GetString("CHO-B3 kd") & ":  " & RM.GetString("N/A")
				Ammonia = RM.GetString("Ammonia") & ":  " & Format(CompositeInfo.NPN, "0.00")
				ADIP = RM.GetString("ADIP") & ":  " & Format(CompositeInfo.ADIP, "0.00")
				NDIP = RM.GetString("NDIP") & ":  " & Format(CompositeInfo.NDIP, "0.00")
				NFC = RM.GetString("NFC") & ":  " & Format(CompositeInfo.NFC, "0.00")
				Acetic = RM.GetString("Acetic") & ":  " & Format(CompositeInfo.Acetic, "0.00")
				Propionic = RM.GetString("Propionic") & ":  " & Format(CompositeInfo.Propionic, "0.00")
				Butyric = RM.GetString("Butyric") & ":  " & Format(CompositeInfo.Butyric, "0.00")
				Lactic = RM.GetString("Lactic") & ":  " & Format(CompositeInfo.Lactic, "0.00")
				Other_OAs = RM.GetString("Other OAs") & ":  " & Format(CompositeInfo.OtherOas, "0.00")
				Sugar = RM.GetString("Sugar") & ":  " & Format(CompositeInfo.Sugar, "0.00")
				Starch = RM.GetString("Starch") & ":  " & Format(CompositeInfo.Starch, "0.00")
				Sol_Fiber = RM.GetString("Soluble Fiber") & ":  " & Format(CompositeInfo.SolFiber, "0.00")
				ADF = RM.GetString("ADF") & ":  " & Format(CompositeInfo.ADF, "0.00")
				aNDFom = RM.GetString("aNDFom") & ":  " & Format(CompositeInfo.NDF, "0.00")
				peNDF = RM.GetString("peNDF") & ":  " & Format(CompositeInfo.peNDF, "0.00")
				Lignin = RM.GetString("Lignin") & ":  " & Format(CompositeInfo.Lignin, "0.00")
				Ash = RM.GetString("Ash") & ":  " & Format(CompositeInfo.Ash, "0.00")

				' Appended in the same order as the single-feed general listing, so both read the
				' same in the message box.
				strOutput = strOutput & Price & vbCrLf
				strOutput = strOutput & FeedType & vbCrLf
				strOutput = strOutput & DM & vbCrLf
				strOutput = strOutput & Conc & vbCrLf
				strOutput = strOutput & Forage & vbCrLf
				strOutput = strOutput & CP & vbCrLf
				strOutput = strOutput & SP & vbCrLf
				strOutput = strOutput & EE & vbCrLf
				strOutput = strOutput & CHO_B3 & vbCrLf
				strOutput = strOutput & Ammonia & vbCrLf
				strOutput = strOutput & ADIP & vbCrLf
				strOutput = strOutput & NDIP & vbCrLf
				strOutput = strOutput & NFC & vbCrLf
				strOutput = strOutput & Acetic & vbCrLf
				strOutput = strOutput & Propionic & vbCrLf
				strOutput = strOutput & Butyric & vbCrLf
				strOutput = strOutput & Lactic & vbCrLf
				strOutput = strOutput & Other_OAs & vbCrLf
				strOutput = strOutput & Sugar & vbCrLf
				strOutput = strOutput & Starch & vbCrLf
				strOutput = strOutput & Sol_Fiber & vbCrLf
				strOutput = strOutput & ADF & vbCrLf
				strOutput = strOutput & aNDFom & vbCrLf
				strOutput = strOutput & peNDF & vbCrLf
				strOutput = strOutput & Lignin & vbCrLf
				strOutput = strOutput & Ash & vbCrLf

			End If

		End If

		' Shown as a modal box with only an OK button and the localized "Feed Summary" title; the
		' method returns once the user closes it.
		MsgBox(strOutput, MsgBoxStyle.OkOnly, RM.GetString("Feed Summary"))

	End Sub

#End Region 'Methods

End Class
