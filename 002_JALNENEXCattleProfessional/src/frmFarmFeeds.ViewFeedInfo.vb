' Builds a plain-text summary of one feed or mix and shows it in a message box. ViewFeedInfo loads
' the record from the farm database or from a feedbank file, then branches on whether the result
' is a clsFeed or a clsComposite. A password check decides between a short summary and a full one,
' and that check runs on the feed, on the mix, or on the mix's members. For a single feed, the
' full summary depends on FeedType, with separate layouts for mineral/vitamin, amino acid,
' additive and water feeds and a general layout for every other type. A mix always uses the
' general nutrient layout.
Imports JALNENEX.Cattle_Class_Library
Imports System.Object
Imports System.Data


Partial Public Class frmFarmFeeds
    Inherits Form

#Region ""

    ''' <summary>
    ''' The whole body is skipped when FeedID is "--" or blank after trimming, so no box appears for
    ''' those entries. FeedID is also passed to GetFeedName and, for feedbanks, to GetSource,
    ''' GetSourceID and GetMill_ID, so it must be in the form those helpers parse. Nothing is
    ''' returned; the only output is the message box.
    ''' </summary>
    Public Sub ViewFeedInfo(ByVal FeedID As String, ByVal FeedFrom As String)
        ' Receives whatever either loader returns; only clsFeed and clsComposite results are
        ' handled below.
        Dim retObj As Object
        ' False means theFeed is the record in use and True means theComposite; every later branch
        ' reads only the one this flag selects.
        Dim isComplete As Boolean = False
        Dim theFeed As clsFeed = Nothing
        Dim theComposite As clsComposite = Nothing
        ' Holds the password of the loaded feed or mix for the check against
        ' Feed_Password_Present.
        Dim strPassword As String = ""
        ' Set True when a password is not accepted by Feed_Password_Present. True selects the
        ' short summary: price, type, DM, CP, ether extract, aNDFom and ash.
        Dim confirmPassword As Boolean = False

        '***** View Ration Selected

        If (FeedID <> "--") AndAlso (Trim(FeedID) <> "") Then
            ' FeedFrom is compared with the localized "Farm" text, so callers must pass the label
            ' exactly as RM returns it. Any other value is taken as a feedbank name and becomes
            ' the file Feedbanks_Folder_Path\<FeedFrom>.jalnenex_feedbank.
            If FeedFrom = RM.GetString("Farm") Then
                ' Farm records are fetched with the key Farm(FeedID). The feedbank branch instead
                ' opens the named file with Feedbanks_PWD and matches on name, source, source ID
                ' and mill ID, all parsed from FeedID.
                retObj = mod_Farm_DB_Functions.FarmDB_Get_Feed(Farm(FeedID))
            Else
                'make call to create feed from feedbank for selected feed
                retObj = Get_Feed_From_Feedbank(Feedbanks_Folder_Path & "\" & FeedFrom & ".jalnenex_feedbank", Feedbanks_PWD, _
                                                GetFeedName(FeedID), GetSource(FeedID), GetSourceID(FeedID), GetMill_ID(FeedID))
            End If


            'Now need to check if object is feed, or composite
            If TypeOf retObj Is JALNENEX.Cattle_Class_Library.clsFeed Then
                'We are working with a feed, so assign data to shadow feed variables, then routine will be the same
                theFeed = New clsFeed(DirectCast(retObj, clsFeed))
                ' A single feed, so the price and both summaries below read from theFeed.
                isComplete = False
                ' Only a non-empty password is checked; a feed whose password is empty keeps
                ' confirmPassword False and gets the full summary.
                strPassword = theFeed.Password
                If strPassword <> "" Then
                    If Not Feed_Password_Present(strPassword) Then confirmPassword = True
                End If

            ElseIf TypeOf retObj Is JALNENEX.Cattle_Class_Library.clsComposite Then
                ' A mix, so isComplete True sends every later read to theComposite.
                theComposite = New clsComposite(DirectCast(retObj, clsComposite))
                ' The mix is marked here so the price line and both summaries pick the composite
                ' fields.
                isComplete = True
                strPassword = theComposite.Password
                If strPassword <> "" Then
                    ' A password on the mix itself locks the summary unless FeedPasswordPresent
                    ' finds it, as for a single feed.
                    If Not Feed_Password_Present(strPassword) Then confirmPassword = True
                ElseIf theComposite.Feeds.Count > 0 Then
                    ' Members are checked only when the mix itself has no password; a password on
                    ' the mix replaces the member checks entirely.
                    Dim loopfeed As Integer
                    'Loop through feeds (or composites nested in the composite), if they are all present it is looked as ok, but if any are not present lock everything
                    For loopfeed = 0 To theComposite.Feeds.Count - 1
                        ' Each entry in Feeds is tested as a clsFeed and otherwise treated as a
                        ' clsComposite. Its Password goes straight to Feed_Password_Present,
                        ' without the emptiness test used at the top level.
                        If TypeOf theComposite.Feeds(loopfeed) Is JALNENEX.Cattle_Class_Library.clsFeed Then
                            ' The first member whose password is not accepted locks the summary
                            ' and ends the scan. For example, with three members where the second
                            ' fails, the third is never examined.
                            If Not Feed_Password_Present(DirectCast(theComposite.Feeds(loopfeed), clsFeed).Password) Then
                                confirmPassword = True
                                Exit For
                            End If
                        Else
                            ' A nested mix is judged by its own Password only; the loop does not
                            ' visit its members.
                            If Not Feed_Password_Present(DirectCast(theComposite.Feeds(loopfeed), clsComposite).Password) Then
                                confirmPassword = True
                                Exit For
                            End If
                        End If
                    Next
                End If

            End If

            ' Accumulates the whole message; each field is appended as one line ending in CRLF.
            Dim strInfo As String
            Dim strPrice As String

            ' The heading is the feed name taken from FeedID followed by two line breaks, so a
            ' blank line separates it from the data.
            strInfo = GetFeedName(FeedID) & vbCrLf & vbCrLf
            ' The price line is built once here and shared by every layout except Water, which
            ' leaves it out.
            If isComplete = False Then
                'Add Price information
                If My.Settings.Metric = True Then
                    ' DisplayPerTon converts the working price for display and Format rounds it to
                    ' two decimals, so a displayed value of 250.5 prints as 250.50. The suffix is
                    ' /MT in metric mode and /Ton otherwise, after the currency units setting.
                    strPrice = RM.GetString("Price") + ":  " + Format(DisplayPerTon(theFeed.WorkingPrice), "0.00") + " (" + My.Settings.CurrencyUnits + "/MT)"
                Else
                    strPrice = RM.GetString("Price") + ":  " + Format(DisplayPerTon(theFeed.WorkingPrice), "0.00") + " (" + My.Settings.CurrencyUnits + "/Ton)"
                End If
            Else
                If My.Settings.Metric = True Then
                    ' Same price line as for a single feed, but taken from the mix's WorkingPrice.
                    strPrice = RM.GetString("Price") + ":  " + Format(DisplayPerTon(theComposite.WorkingPrice), "0.00") + " (" + My.Settings.CurrencyUnits + "/MT)"
                Else
                    strPrice = RM.GetString("Price") + ":  " + Format(DisplayPerTon(theComposite.WorkingPrice), "0.00") + " (" + My.Settings.CurrencyUnits + "/Ton)"
                End If
            End If
            ' Locked summary: seven lines after the heading, each number formatted to two
            ' decimals.
            If confirmPassword = True Then
                Dim strFeedType As String
                Dim strDM As String
                Dim strCP As String
                Dim strEE As String
                Dim strNDF As String
                Dim strAsh As String
                If isComplete = False Then
                    ' The feed's FeedType string is used as a resource key, so the localized name
                    ' of the type is shown.
                    strFeedType = RM.GetString("Feed Type") + ":  " + RM.GetString(theFeed.FeedType)
                    ' Format with "0.00" rounds to two places, e.g. 88.456 shows as 88.46 and 90
                    ' shows as 90.00.
                    strDM = RM.GetString("DM") + ":  " + Format(theFeed.DM, "0.00")
                    strCP = RM.GetString("CP") + ":  " + Format(theFeed.CP, "0.00")
                    strEE = RM.GetString("Ether Extract") + ":  " + Format(theFeed.EE, "0.00")
                    strNDF = RM.GetString("aNDFom") + ":  " + Format(theFeed.NDF, "0.00")
                    strAsh = RM.GetString("Ash") + ":  " + Format(theFeed.Ash, "0.00")
                Else
                    ' A mix has no FeedType here; it is always labelled with the localized "Mix"
                    ' text.
                    strFeedType = RM.GetString("Feed Type") + ":  " + RM.GetString("Mix")
                    strDM = RM.GetString("DM") + ":  " + Format(theComposite.DM, "0.00")
                    strCP = RM.GetString("CP") + ":  " + Format(theComposite.CP, "0.00")
                    strEE = RM.GetString("Ether Extract") + ":  " + Format(theComposite.EE, "0.00")
                    strNDF = RM.GetString("aNDFom") + ":  " + Format(theComposite.NDF, "0.00")
                    strAsh = RM.GetString("Ash") + ":  " + Format(theComposite.Ash, "0.00")
                End If
                ' Lines are appended in this fixed order, price first, one field per line.
                strInfo += strPrice + vbCrLf
                strInfo += strFeedType + vbCrLf
                strInfo += strDM + vbCrLf
                strInfo += strCP + vbCrLf
                strInfo += strEE + vbCrLf
                strInfo += strNDF + vbCrLf
                strInfo += strAsh + vbCrLf
            Else
                ' Full summary. These locals serve the general nutrient layout; the special
                ' feed-type cases declare their own strings inside each Case.
                Dim strFeedType As String
                Dim strDM As String
                Dim strConc As String
                Dim strForage As String
                Dim strCP As String
                Dim strSP As String
                Dim strEE As String
                Dim strCho As String
                Dim strNPN As String
                Dim strADIP As String
                Dim strNDIP As String
                Dim strNFC As String
                Dim strAcetic As String
                Dim strPropionic As String
                Dim strButyric As String
                Dim strLactic As String
                Dim strOtherOAs As String
                Dim strSugar As String
                Dim strStarch As String
                Dim strSolFiber As String
                Dim strADF As String
                Dim strNDF As String
                Dim strpeNDF As String
                Dim strLignin As String
                Dim strAsh As String
                If isComplete = False Then
                    'Select case depending on feed type
                    Select Case theFeed.FeedType
                        ' Three spellings map to the mineral/vitamin layout, so records stored
                        ' under any of them show the same fields.
                        Case "Min/Vit", "Commercial Min/Vit", "Commerical Min/Vit"
                            'Add minvit data
                            strFeedType = RM.GetString("Feed Type") + ":  " + RM.GetString(theFeed.FeedType)
                            ' Minerals use CStr instead of Format, so they print with the digits
                            ' CStr gives rather than a fixed two decimals; for example, 0.125
                            ' stays 0.125.
                            Dim strCa As String = RM.GetString("Ca") + ":  " + CStr(theFeed.Ca)
                            Dim strP As String = RM.GetString("P") + ":  " + CStr(theFeed.P)
                            Dim strMg As String = RM.GetString("Mg") + ":  " + CStr(theFeed.Mg)
                            Dim strK As String = RM.GetString("K") + ":  " + CStr(theFeed.K)
                            Dim strS As String = RM.GetString("S") + ":  " + CStr(theFeed.S)
                            Dim strNa As String = RM.GetString("Na") + ":  " + CStr(theFeed.Na)
                            Dim strCl As String = RM.GetString("Cl") + ":  " + CStr(theFeed.Cl)
                            Dim strFe As String = RM.GetString("Fe") + ":  " + CStr(theFeed.Fe)
                            Dim strZn As String = RM.GetString("Zn") + ":  " + CStr(theFeed.Zn)
                            Dim strCu As String = RM.GetString("Cu") + ":  " + CStr(theFeed.Cu)
                            Dim strMn As String = RM.GetString("Mn") + ":  " + CStr(theFeed.Mn)
                            Dim strSe As String = RM.GetString("Se") + ":  " + CStr(theFeed.Se)
                            Dim strCo As String = RM.GetString("Co") + ":  " + CStr(theFeed.Co)
                            Dim strI As String = RM.GetString("I") + ":  " + CStr(theFeed.I)
                            ' Vitamins pass through DisplayPerWeight before printing, whereas the
                            ' minerals above print as stored.
                            Dim strVitA As String = RM.GetString("Vit-A") + ":  " + CStr(DisplayPerWeight(theFeed.VitA))
                            Dim strVitD As String = RM.GetString("Vit-D") + ":  " + CStr(DisplayPerWeight(theFeed.VitD))
                            Dim strVitE As String = RM.GetString("Vit-E") + ":  " + CStr(DisplayPerWeight(theFeed.VitE))
                            'New Data
                            Dim strChromium As String = RM.GetString("Chromium") + ":  " + CStr(theFeed.Chromium)
                            ' The chromium and organic trace-mineral lines are appended after the
                            ' vitamins, so they come last in the box.
                            Dim strOrg_Chromium As String = RM.GetString("Organic Chromium") + ":  " + CStr(theFeed.Org_Chromium)
                            Dim strOrg_Zinc As String = RM.GetString("Organic Zinc") + ":  " + CStr(theFeed.Org_Zinc)
                            Dim strOrg_Copper As String = RM.GetString("Organic Copper") + ":  " + CStr(theFeed.Org_Copper)
                            Dim strOrg_Manganese As String = RM.GetString("Organic Manganese") + ":  " + CStr(theFeed.Org_Manganese)
                            Dim strOrg_Selenium As String = RM.GetString("Organic Selenium") + ":  " + CStr(theFeed.Org_Selenium)
                            Dim strOrg_Cobalt As String = RM.GetString("Organic Cobalt") + ":  " + CStr(theFeed.Org_Cobalt)


                            ' Mineral/vitamin order: price, type, fourteen minerals, three
                            ' vitamins, then chromium and the six organic minerals.
                            strInfo += strPrice + vbCrLf
                            strInfo += strFeedType + vbCrLf
                            strInfo += strCa + vbCrLf
                            strInfo += strP + vbCrLf
                            strInfo += strMg + vbCrLf
                            strInfo += strK + vbCrLf
                            strInfo += strS + vbCrLf
                            strInfo += strNa + vbCrLf
                            strInfo += strCl + vbCrLf
                            strInfo += strFe + vbCrLf
                            strInfo += strZn + vbCrLf
                            strInfo += strCu + vbCrLf
                            strInfo += strMn + vbCrLf
                            strInfo += strSe + vbCrLf
                            strInfo += strCo + vbCrLf
                            strInfo += strI + vbCrLf
                            strInfo += strVitA + vbCrLf
                            strInfo += strVitD + vbCrLf
                            strInfo += strVitE + vbCrLf
                            strInfo += strChromium + vbCrLf
                            strInfo += strOrg_Chromium + vbCrLf
                            strInfo += strOrg_Zinc + vbCrLf
                            strInfo += strOrg_Copper + vbCrLf
                            strInfo += strOrg_Manganese + vbCrLf
                            strInfo += strOrg_Selenium + vbCrLf
                            strInfo += strOrg_Cobalt + vbCrLf
                        ' Unlike the other cases, this one appends the feed type as the raw
                        ' FeedType text instead of passing it through RM.GetString.
                        Case "Amino Acid"
                            'Add amino acid data
                            strFeedType = RM.GetString("Feed Type") + ":  " + theFeed.FeedType
                            ' Amino acid values print through CStr, with no rounding.
                            Dim strMET As String = RM.GetString("MET") + ":  " + CStr(theFeed.Met)
                            Dim strLYS As String = RM.GetString("LYS") + ":  " + CStr(theFeed.Lys)
                            Dim strARG As String = RM.GetString("ARG") + ":  " + CStr(theFeed.Arg)
                            Dim strTHR As String = RM.GetString("THR") + ":  " + CStr(theFeed.Thr)
                            Dim strLEU As String = RM.GetString("LEU") + ":  " + CStr(theFeed.Leu)
                            Dim strILE As String = RM.GetString("ILE") + ":  " + CStr(theFeed.Ile)
                            Dim strVAL As String = RM.GetString("VAL") + ":  " + CStr(theFeed.Val)
                            Dim strHIS As String = RM.GetString("HIS") + ":  " + CStr(theFeed.His)
                            Dim strPHE As String = RM.GetString("PHE") + ":  " + CStr(theFeed.Phe)
                            Dim strTRP As String = RM.GetString("TRP") + ":  " + CStr(theFeed.Trp)

                            ' Price and type come first, then the ten amino acids in the order
                            ' they were built.
                            strInfo += strPrice + vbCrLf
                            strInfo += strFeedType + vbCrLf
                            strInfo += strMET + vbCrLf
                            strInfo += strLYS + vbCrLf
                            strInfo += strARG + vbCrLf
                            strInfo += strTHR + vbCrLf
                            strInfo += strLEU + vbCrLf
                            strInfo += strILE + vbCrLf
                            strInfo += strVAL + vbCrLf
                            strInfo += strHIS + vbCrLf
                            strInfo += strPHE + vbCrLf
                            strInfo += strTRP + vbCrLf

                        ' The additive layout lists seventeen additive fields, each printed
                        ' through CStr, after the price and type.
                        Case "Additive"
                            'Add Additive Data
                            strFeedType = RM.GetString("Feed Type") + ":  " + RM.GetString(theFeed.FeedType)
                            Dim strMonensin As String = RM.GetString("Monensin") + ":  " + CStr(theFeed.Monensin)
                            Dim strLasalocid As String = RM.GetString("Lasalocid") + ":  " + CStr(theFeed.Lasalocid)
                            Dim strDecoquinate As String = RM.GetString("Decoquinate") + ":  " + CStr(theFeed.Decoquinate)
                            Dim strYeast As String = RM.GetString("Yeast") + ":  " + CStr(theFeed.Yeast)
                            Dim strBeta_Agonist As String = RM.GetString("Beta Agonist") + ":  " + CStr(theFeed.Beta_Agonist)
                            Dim strVirginiamycin As String = RM.GetString("Virginiamycin") + ":  " + CStr(theFeed.Virginiamycin)
                            Dim strAureomycin As String = RM.GetString("Aureomycin") + ":  " + CStr(theFeed.Aureomycin)
                            Dim strChlortetracycline As String = RM.GetString("Chlortetracycline") + ":  " + CStr(theFeed.Chlortetracycline)
                            Dim strOxytetracycline As String = RM.GetString("Oxytetracycline") + ":  " + CStr(theFeed.Oxytetracycline)
                            Dim strSalinomycin As String = RM.GetString("Salinomycin") + ":  " + CStr(theFeed.Salinomycin)
                            Dim strZinc_Bacitracin As String = RM.GetString("Zinc Bacitracin") + ":  " + CStr(theFeed.Zinc_Bacitracin)
                            Dim strNiacin As String = RM.GetString("Niacin") + ":  " + CStr(theFeed.Niacin)
                            Dim strBiotin As String = RM.GetString("Biotin") + ":  " + CStr(theFeed.Biotin)
                            Dim strCholine As String = RM.GetString("Choline") + ":  " + CStr(theFeed.Choline)
                            Dim strEnzymes As String = RM.GetString("Enzymes") + ":  " + CStr(theFeed.Enzymes)
                            Dim strToxin_Binders As String = RM.GetString("Toxin Binders") + ":  " + CStr(theFeed.Toxin_Binders)
                            Dim strFlavor As String = RM.GetString("Flavor") + ":  " + CStr(theFeed.Flavor)

                            ' Additive lines are appended in the same order as they were built
                            ' above.
                            strInfo += strPrice + vbCrLf
                            strInfo += strFeedType + vbCrLf
                            strInfo += strMonensin + vbCrLf
                            strInfo += strLasalocid + vbCrLf
                            strInfo += strDecoquinate + vbCrLf
                            strInfo += strYeast + vbCrLf
                            strInfo += strBeta_Agonist + vbCrLf
                            strInfo += strVirginiamycin + vbCrLf
                            strInfo += strAureomycin + vbCrLf
                            strInfo += strChlortetracycline + vbCrLf
                            strInfo += strOxytetracycline + vbCrLf
                            strInfo += strSalinomycin + vbCrLf
                            strInfo += strZinc_Bacitracin + vbCrLf
                            strInfo += strNiacin + vbCrLf
                            strInfo += strBiotin + vbCrLf
                            strInfo += strCholine + vbCrLf
                            strInfo += strEnzymes + vbCrLf
                            strInfo += strToxin_Binders + vbCrLf
                            strInfo += strFlavor + vbCrLf
                        ' The water layout has no price line. strPrice is built above but not
                        ' appended here, so the box goes from the heading straight to the feed
                        ' type.
                        Case "Water"
                            'Add water data
                            strFeedType = RM.GetString("Feed Type") + ":  " + RM.GetString(theFeed.FeedType)
                            Dim strCa As String = RM.GetString("Ca") + ":  " + CStr(theFeed.Ca)
                            Dim strMg As String = RM.GetString("Mg") + ":  " + CStr(theFeed.Mg)
                            Dim strK As String = RM.GetString("K") + ":  " + CStr(theFeed.K)
                            Dim strS As String = RM.GetString("S") + ":  " + CStr(theFeed.S)
                            Dim strNa As String = RM.GetString("Na") + ":  " + CStr(theFeed.Na)
                            Dim strCl As String = RM.GetString("Cl") + ":  " + CStr(theFeed.Cl)
                            Dim strFe As String = RM.GetString("Fe") + ":  " + CStr(theFeed.Fe)
                            Dim strZn As String = RM.GetString("Zn") + ":  " + CStr(theFeed.Zn)
                            Dim strCu As String = RM.GetString("Cu") + ":  " + CStr(theFeed.Cu)
                            Dim strMn As String = RM.GetString("Mn") + ":  " + CStr(theFeed.Mn)

                            ' The water output starts with the feed type and then lists the
                            ' minerals in the order built.
                            strInfo += strFeedType + vbCrLf
                            strInfo += strCa + vbCrLf
                            strInfo += strMg + vbCrLf
                            strInfo += strK + vbCrLf
                            strInfo += strS + vbCrLf
                            strInfo += strNa + vbCrLf
                            strInfo += strCl + vbCrLf
                            strInfo += strFe + vbCrLf
                            strInfo += strZn + vbCrLf
                            strInfo += strCu + vbCrLf
                            strInfo += strMn + vbCrLf
                        ' Every other FeedType gets the general layout of 24 nutrient lines, each
                        ' formatted to two decimals.
                        Case Else
                            'Add Conc. Forage and 'Others data
                            strFeedType = RM.GetString("Feed Type") + ":  " + RM.GetString(theFeed.FeedType)
                            strDM = RM.GetString("DM") + ":  " + Format(theFeed.DM, "0.00")
                            strConc = RM.GetString("Conc") + ":  " + Format(theFeed.Conc, "0.00")
                            strForage = RM.GetString("Forage") + ":  " + Format(theFeed.Forage, "0.00")
                            strCP = RM.GetString("CP") + ":  " + Format(theFeed.CP, "0.00")
                            strSP = RM.GetString("SP") + ":  " + Format(theFeed.SP, "0.00")
                            strEE = RM.GetString("Ether Extract") + ":  " + Format(theFeed.EE, "0.00")
                            ' CHO_B3_kd is shown for a single feed; the mix layout prints N/A on
                            ' this line instead.
                            strCho = RM.GetString("CHO-B3 kd") + ":  " + Format(theFeed.CHO_B3_kd, "0.00")
                            ' The NPN field is shown under the Ammonia label.
                            strNPN = RM.GetString("Ammonia") + ":  " + Format(theFeed.NPN, "0.00")
                            strADIP = RM.GetString("ADIP") + ":  " + Format(theFeed.ADIP, "0.00")
                            strNDIP = RM.GetString("NDIP") + ":  " + Format(theFeed.NDIP, "0.00")
                            strNFC = RM.GetString("NFC") + ":  " + Format(theFeed.NFC, "0.00")
                            strAcetic = RM.GetString("Acetic") + ":  " + Format(theFeed.Acetic, "0.00")
                            strPropionic = RM.GetString("Propionic") + ":  " + Format(theFeed.Propionic, "0.00")
                            strButyric = RM.GetString("Butyric") + ":  " + Format(theFeed.Butyric, "0.00")
                            strLactic = RM.GetString("Lactic") + ":  " + Format(theFeed.Lactic, "0.00")
                            strOtherOAs = RM.GetString("Other OAs") + ":  " + Format(theFeed.OtherOas, "0.00")
                            strSugar = RM.GetString("Sugar") + ":  " + Format(theFeed.Sugar, "0.00")
                            strStarch = RM.GetString("Starch") + ":  " + Format(theFeed.Starch, "0.00")
                            strSolFiber = RM.GetString("Soluble Fiber") + ":  " + Format(theFeed.SolFiber, "0.00")
                            strADF = RM.GetString("ADF") + ":  " + Format(theFeed.ADF, "0.00")
                            ' The NDF field appears under the aNDFom label, the same label the
                            ' locked summary uses.
                            strNDF = RM.GetString("aNDFom") + ":  " + Format(theFeed.NDF, "0.00")
                            strpeNDF = RM.GetString("peNDF") + ":  " + Format(theFeed.peNDF, "0.00")
                            strLignin = RM.GetString("Lignin") + ":  " + Format(theFeed.Lignin, "0.00")
                            strAsh = RM.GetString("Ash") + ":  " + Format(theFeed.Ash, "0.00")

                            ' Price and type come first, then the 24 nutrient lines in the same
                            ' order the mix layout below uses.
                            strInfo += strPrice + vbCrLf
                            strInfo += strFeedType + vbCrLf
                            strInfo += strDM + vbCrLf
                            strInfo += strConc + vbCrLf
                            strInfo += strForage + vbCrLf
                            strInfo += strCP + vbCrLf
                            strInfo += strSP + vbCrLf
                            strInfo += strEE + vbCrLf
                            strInfo += strCho + vbCrLf
                            strInfo += strNPN + vbCrLf
                            strInfo += strADIP + vbCrLf
                            strInfo += strNDIP + vbCrLf
                            strInfo += strNFC + vbCrLf
                            strInfo += strAcetic + vbCrLf
                            strInfo += strPropionic + vbCrLf
                            strInfo += strButyric + vbCrLf
                            strInfo += strLactic + vbCrLf
                            strInfo += strOtherOAs + vbCrLf
                            strInfo += strSugar + vbCrLf
                            strInfo += strStarch + vbCrLf
                            strInfo += strSolFiber + vbCrLf
                            strInfo += strADF + vbCrLf
                            strInfo += strNDF + vbCrLf
                            strInfo += strpeNDF + vbCrLf
                            strInfo += strLignin + vbCrLf
                            strInfo += strAsh + vbCrLf
                    End Select
                Else
                    ' A mix in full view gets the same 24 lines in the same order as Case Else,
                    ' read from theComposite.
                    strFeedType = RM.GetString("Feed Type") + ":  " + RM.GetString("Mix")
                    strDM = RM.GetString("DM") + ":  " + Format(theComposite.DM, "0.00")
                    strConc = RM.GetString("Conc") + ":  " + Format(theComposite.Conc, "0.00")
                    strForage = RM.GetString("Forage") + ":  " + Format(theComposite.Forage, "0.00")
                    strCP = RM.GetString("CP") + ":  " + Format(theComposite.CP, "0.00")
                    strSP = RM.GetString("SP") + ":  " + Format(theComposite.SP, "0.00")
                    strEE = RM.GetString("Ether Extract") + ":  " + Format(theComposite.EE, "0.00")
                    ' No composite value is read for this line; it shows the localized N/A text.
                    strCho = RM.GetString("CHO-B3 kd") + ":  " + RM.GetString("N/A")
                    ' Apart from the CHO-B3 kd line, every mix field is formatted to two decimals,
                    ' as for a single feed.
                    strNPN = RM.GetString("Ammonia") + ":  " + Format(theComposite.NPN, "0.00")
                    strADIP = RM.GetString("ADIP") + ":  " + Format(theComposite.ADIP, "0.00")
                    strNDIP = RM.GetString("NDIP") + ":  " + Format(theComposite.NDIP, "0.00")
                    strNFC = RM.GetString("NFC") + ":  " + Format(theComposite.NFC, "0.00")
                    strAcetic = RM.GetString("Acetic") + ":  " + Format(theComposite.Acetic, "0.00")
                    strPropionic = RM.GetString("Propionic") + ":  " + Format(theComposite.Propionic, "0.00")
                    strButyric = RM.GetString("Butyric") + ":  " + Format(theComposite.Butyric, "0.00")
                    strLactic = RM.GetString("Lactic") + ":  " + Format(theComposite.Lactic, "0.00")
                    strOtherOAs = RM.GetString("Other OAs") + ":  " + Format(theComposite.OtherOas, "0.00")
                    strSugar = RM.GetString("Sugar") + ":  " + Format(theComposite.Sugar, "0.00")
                    strStarch = RM.GetString("Starch") + ":  " + Format(theComposite.Starch, "0.00")
                    strSolFiber = RM.GetString("Soluble Fiber") + ":  " + Format(theComposite.SolFiber, "0.00")
                    strADF = RM.GetString("ADF") + ":  " + Format(theComposite.ADF, "0.00")
                    strNDF = RM.GetString("aNDFom") + ":  " + Format(theComposite.NDF, "0.00")
                    strpeNDF = RM.GetString("peNDF") + ":  " + Format(theComposite.peNDF, "0.00")
                    strLignin = RM.GetString("Lignin") + ":  " + Format(theComposite.Lignin, "0.00")
                    strAsh = RM.GetString("Ash") + ":  " + Format(theComposite.Ash, "0.00")

                    ' The mix lines are appended in the same order as the single-feed general
                    ' layout, so the two summaries line up field for field.
                    strInfo += strPrice + vbCrLf
                    strInfo += strFeedType + vbCrLf
                    strInfo += strDM + vbCrLf
                    strInfo += strConc + vbCrLf
                    strInfo += strForage + vbCrLf
                    strInfo += strCP + vbCrLf
                    strInfo += strSP + vbCrLf
                    strInfo += strEE + vbCrLf
                    strInfo += strCho + vbCrLf
                    strInfo += strNPN + vbCrLf
                    strInfo += strADIP + vbCrLf
                    strInfo += strNDIP + vbCrLf
                    strInfo += strNFC + vbCrLf
                    strInfo += strAcetic + vbCrLf
                    strInfo += strPropionic + vbCrLf
                    strInfo += strButyric + vbCrLf
                    strInfo += strLactic + vbCrLf
                    strInfo += strOtherOAs + vbCrLf
                    strInfo += strSugar + vbCrLf
                    strInfo += strStarch + vbCrLf
                    strInfo += strSolFiber + vbCrLf
                    strInfo += strADF + vbCrLf
                    strInfo += strNDF + vbCrLf
                    strInfo += strpeNDF + vbCrLf
                    strInfo += strLignin + vbCrLf
                    strInfo += strAsh + vbCrLf
                End If

            End If
            ' The box is modal, with only an OK button and the localized Feed Summary title; the
            ' call returns once the user closes it.
            MsgBox(strInfo, vbOKOnly, RM.GetString("Feed Summary"))
        End If
    End Sub

#End Region



End Class
