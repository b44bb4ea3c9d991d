#Region "Imports"
Imports JALNENEX.Cattle_Class_Library
#End Region

Partial Public Class frmAminoAcidConversion_v_6_5
    Inherits Form

    ''' <summary>
    ''' Looks up FeedID in the amino acid conversion feed bank. It fills the summary label, the
    ''' general values box and the amino acid box. The content of the general box depends on the
    ''' feed type, on whether the feed is a mix, and on the password check.
    ''' </summary>
    Public Sub ViewFeedInfo(ByVal FeedID As String)

        ' Holds the raw result of the feed bank lookup. It is typed As Object because the lookup
        ' can return either a single feed or a mix. Only the TypeOf tests below decide which typed
        ' variable receives it.
        Dim ObjFeed As Object
        ' Set once in the type test, then read by every later branch to pick objFeed_Class or
        ' objComposite_Class as the source of values. That covers the price line, the layout
        ' choice and the amino acid box.
        Dim blnComposited As Boolean = False

        ' After the type test at most one of these two is assigned. The branches chosen by
        ' blnComposited read only the assigned one.
        Dim objFeed_Class As clsFeed = Nothing
        Dim objComposite_Class As clsComposite = Nothing
        ' Starts empty, so an object whose Password is empty is treated the same as one with no
        ' password, and the per-feed call below is skipped.
        Dim strPassword As String = ""
        ' Becomes True only when Feed_Password_Present returns False for a checked password, and
        ' nothing in this method sets it back to False. When True, the summary-only layout is used
        ' instead of every per-type layout and the mix layout.
        Dim blnCurrentFeed_Password_Present As Boolean = False

        ' "--" and blank or whitespace-only IDs are ignored. The label and both text boxes then
        ' keep whatever they showed before.
        If FeedID <> "--" AndAlso Trim(FeedID) <> "" Then

            ' The four parts taken from FeedID together form the lookup key into the feed bank.
            Dim FeedName As String = GetFeedName(FeedID)
            ' GetFeedName, GetSource, GetSourceID and GetMill_ID each read from the same FeedID
            ' string. The name part is read again later for the summary label, so the label shows
            ' the name taken from FeedID, not a name read from the loaded object.
            Dim FeedSource As String = GetSource(FeedID)
            Dim Source_ID As String = GetSourceID(FeedID)
            Dim Mill_ID As String = GetMill_ID(FeedID)

            ' The feed is always read from this fixed feed bank file in the misc folder, not from
            ' the user's own feed bank.
            Dim DB_Path As String = Misc_Folder_Path & "\AA Conversion.jalnenex_feedbank"
            ' Feedbanks_PWD is the value passed along with the file path to open the feed bank. It
            ' is a separate value from the Password property read from each feed below, and only
            ' that property decides how much is shown.
            Dim DB_PWD As String = Feedbanks_PWD

            ' The path, the file password and the four key parts are passed in this order. The
            ' result is used only through the TypeOf tests that follow, which pick the typed
            ' variable to read from.
            ObjFeed = Get_Feed_From_Feedbank(DB_Path, DB_PWD, FeedName, FeedSource, Source_ID, Mill_ID)

            ' Get_Feed_From_Feedbank must return either a clsFeed or a clsComposite. For any other
            ' result, including Nothing, both class variables stay Nothing and blnComposited stays
            ' False. The first read of objFeed_Class further down then throws a
            ' NullReferenceException.
            If TypeOf ObjFeed Is clsFeed Then
                ' A new clsFeed is built from the returned object by the clsFeed constructor that
                ' takes a clsFeed. From here on every value is read through objFeed_Class, never
                ' through ObjFeed.
                objFeed_Class = New clsFeed(DirectCast(ObjFeed, clsFeed))
                blnComposited = False
                ' Only this per-feed Password takes part in choosing the layout. DB_PWD plays no
                ' part in that choice.
                strPassword = objFeed_Class.Password
                ' For a single feed, the summary-only view is chosen only when the feed has a
                ' non-empty password and FeedPasswordPresent returns False for it. An empty
                ' password always gives the full view.
                If strPassword <> "" Then
                    ' Feed_Password_Present is called once with the non-empty password. A False
                    ' result turns on the summary view, and a True result leaves the flag False so
                    ' the full per-type layout follows. For example, Password "" skips the call
                    ' entirely, and the full view is shown.
                    If Not Feed_Password_Present(strPassword) Then
                        blnCurrentFeed_Password_Present = True
                    End If
                End If

            ElseIf TypeOf ObjFeed Is clsComposite Then
                ' A new clsComposite is built from the returned mix, and every later read for a
                ' mix goes through objComposite_Class.
                objComposite_Class = New clsComposite(DirectCast(ObjFeed, clsComposite))
                ' True here sends the price, the layout and the amino acid box to the mix's
                ' values. A mix never enters the per-type Select Case further down.
                blnComposited = True
                ' The mix's own Password is tested first. Its members are checked only when this
                ' value is empty.
                strPassword = objComposite_Class.Password
                ' For a mix, a non-empty password of its own selects the summary-only view when
                ' FeedPasswordPresent returns False for it, as in the single-feed branch above.
                If strPassword <> "" Then
                    ' This is the same single call as for a single feed. A False result selects
                    ' the summary view without looking at any member.
                    If Not Feed_Password_Present(strPassword) Then
                        blnCurrentFeed_Password_Present = True
                    End If
                Else
                    ' A mix without its own password is judged by its members. The first member
                    ' for which FeedPasswordPresent returns False selects the summary view and
                    ' ends the loop. An empty Feeds list leaves the full view.
                    If objComposite_Class.Feeds.Count > 0 Then
                        ' Members are checked in list order from index 0. For an empty list the
                        ' For would run zero times anyway, since it would go from 0 To -1. With
                        ' Count 3, k2 takes 0, 1 and 2 unless the loop exits early.
                        For k2 As Integer = 0 To objComposite_Class.Feeds.Count - 1
                            ' Each member is tested for clsFeed first, so a clsFeed member always
                            ' takes this cast and never reaches the clsComposite cast.
                            If TypeOf objComposite_Class.Feeds(k2) Is clsFeed Then
                                ' Member passwords are passed on even when empty. This differs
                                ' from the top-level single-feed check, which skips empty
                                ' passwords.
                                If Not Feed_Password_Present(DirectCast(objComposite_Class.Feeds(k2), clsFeed).Password) Then
                                    ' Once the flag is True no later member can change the
                                    ' outcome, so the loop stops here. Example: if member 0 passes
                                    ' and member 1 fails, member 2 is never passed to
                                    ' Feed_Password_Present.
                                    blnCurrentFeed_Password_Present = True
                                    Exit For
                                End If
                            Else
                                ' Every member that is not a clsFeed is cast to clsComposite.
                                ' Feeds must therefore hold only these two types, or DirectCast
                                ' throws an InvalidCastException.
                                If Not Feed_Password_Present(DirectCast(objComposite_Class.Feeds(k2), clsComposite).Password) Then
                                    ' A nested mix is judged here only by its own Password, which
                                    ' is passed even when empty. Its own members are not examined.
                                    blnCurrentFeed_Password_Present = True
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If
            End If

            '*************************************************

            lblFeedSummary.Text = RM.GetString("Feed Summary") & ":  " & GetFeedName(FeedID)

            ' Each shown line is appended with vbCrLf, so both texts end with a trailing line
            ' break. Lines keep the order in which they are appended.
            Dim strAllValue_CRPs_AND_full_feed_values As String = ""
            ' Collects only the ten amino acid lines. It is filled after the general text, from
            ' the same object, whatever layout the general box used.
            Dim strAllValue_Amino_acids As String = ""

            ' These are left unassigned on purpose. Each branch assigns only the values it
            ' appends, so a value is read only in the branch that set it.
            Dim strPrice As String
            ' strFeedType is set in every layout. It is the first line of the general box when no
            ' price line is shown, and the second line after the price otherwise.
            Dim strFeedType As String
            Dim strDM As String
            ' strConc, strForage, strSP and the other values from strCHOB3_Kd through strLignin
            ' are assigned only in the general single-feed layout and in the mix layout.
            Dim strConc As String
            Dim strForage As String
            Dim strCP As String
            Dim strSP As String
            Dim strEE As String
            Dim strCHOB3_Kd As String
            Dim strPassin_kd As String
            Dim strADIP As String
            Dim strNDIP As String
            Dim strNonFiberCarbohydrates As String
            Dim strAcetic As String
            Dim strPropionic As String
            Dim strButyric As String
            Dim strLactic As String
            Dim strOtherOAs As String
            Dim strSugar As String
            Dim strStarch As String
            Dim strSolubleFiber As String
            Dim strADF As String
            Dim strNDF As String
            Dim strpeNDF As String
            Dim strLignin As String
            Dim strAsh As String
            ' The Min/Vit case sets every mineral, vitamin and organic form from strCalcium
            ' through strOrganicCobalt. The Water case sets only strCalcium through strManganese,
            ' skipping strPhosphorus, which is ten of them.
            Dim strCalcium As String
            Dim strPhosphorus As String
            Dim strMagnesium As String
            Dim strPotassium As String
            Dim strSulfur As String
            Dim strSodium As String
            Dim strChlorine As String
            Dim strIron As String
            Dim strZinc As String
            Dim strCopper As String
            Dim strManganese As String
            Dim strSelenium As String
            Dim strCobalt As String
            Dim strIodine As String
            Dim strVitA As String
            Dim strVitD As String
            Dim strVitE As String
            Dim strChromium As String
            Dim strOrgChromium As String
            Dim strOrganicZinc As String
            Dim strOrganicCopper As String
            Dim strOrganicManganese As String
            Dim strOrganicSelenium As String
            Dim strOrganicCobalt As String
            ' strMet through strTrp can be set twice in one call: in the Amino Acid case and again
            ' for the amino acid box. Both assignments use the same source and label format.
            Dim strMet As String
            Dim strLys As String
            Dim strArg As String
            Dim strThr As String
            Dim strLeu As String
            Dim strIle As String
            Dim strVal As String
            Dim strHis As String
            Dim strPhe As String
            Dim strTrp As String
            ' strMonensin through strFlavor are assigned and read only in the Additive case.
            Dim strMonensin As String
            Dim strLasalocid As String
            Dim strDecoquinate As String
            Dim strYeast As String
            Dim strBeta_Agonist As String
            Dim strVirginiamycin As String
            Dim strAureomycin As String
            Dim strChlortetracycline As String
            Dim strOxytetracycline As String
            Dim strSalinomycin As String
            Dim strZnBac As String
            Dim strNiacin As String
            Dim strBiotin As String
            Dim strCholine As String
            Dim strEnzymes As String
            Dim strToxin_Binders As String
            Dim strFlavor As String

            '*************************************************

            If blnComposited = False Then
                ' The price is built for every feed, but only some layouts append it. The unit
                ' suffix follows the Metric setting. For example, a DisplayPerTon result of
                ' 182.456 with CurrencyUnits "$" gives "Price:  182.46 ($/MT)" when metric, or
                ' "($/Ton)" otherwise.
                If My.Settings.Metric = True Then
                    ' The same DisplayPerTon call is used in both branches, so in these lines the
                    ' Metric setting changes only the unit label, not the number. Format with
                    ' "0.00" then rounds the result to two decimals.
                    strPrice = RM.GetString("Price") & ":  " & Format(DisplayPerTon(objFeed_Class.WorkingPrice), "0.00") & " (" & My.Settings.CurrencyUnits & "/MT)"
                Else
                    ' Non-metric label. For a DisplayPerTon result of 40 and CurrencyUnits "€",
                    ' this gives "Price:  40.00 (€/Ton)".
                    strPrice = RM.GetString("Price") & ":  " & Format(DisplayPerTon(objFeed_Class.WorkingPrice), "0.00") & " (" & My.Settings.CurrencyUnits & "/Ton)"
                End If
            Else
                If My.Settings.Metric = True Then
                    ' The mix branch mirrors the single-feed one but reads WorkingPrice from
                    ' objComposite_Class. A mix's price line therefore follows the same rounding
                    ' and unit rules.
                    strPrice = RM.GetString("Price") & ":  " & Format(DisplayPerTon(objComposite_Class.WorkingPrice), "0.00") & " (" & My.Settings.CurrencyUnits & "/MT)"
                Else
                    ' Non-metric label for a mix. The number is the same as in the metric line
                    ' above, only the unit text differs.
                    strPrice = RM.GetString("Price") & ":  " & Format(DisplayPerTon(objComposite_Class.WorkingPrice), "0.00") & " (" & My.Settings.CurrencyUnits & "/Ton)"
                End If
            End If

            ' Summary-only view: type, DM, CP, EE, aNDFom and Ash, each to two decimals. No price
            ' line and none of the per-type detail below are shown.
            If blnCurrentFeed_Password_Present = True Then
                ' Within the summary view the source still depends on blnComposited, so a single
                ' feed and a mix both show the same six labels here.
                If blnComposited = False Then
                    ' RM.GetString is given the feed's FeedType as the resource key, so the type
                    ' line shows the looked-up text for that key rather than the stored value
                    ' itself.
                    strFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(objFeed_Class.FeedType)
                    ' Format with "0.00" rounds to two decimals. For example, 12.345 becomes 12.35
                    ' and 7 becomes 7.00.
                    strDM = RM.GetString("DM") & ":  " & Format(objFeed_Class.DM, "0.00")
                    ' CP, EE, aNDFom and Ash use the same "0.00" rounding as DM. A stored CP of 18
                    ' shows as 18.00.
                    strCP = RM.GetString("CP") & ":  " & Format(objFeed_Class.CP, "0.00")
                    strEE = RM.GetString("Ether Extract") & ":  " & Format(objFeed_Class.EE, "0.00")
                    strNDF = RM.GetString("aNDFom") & ":  " & Format(objFeed_Class.NDF, "0.00")
                    strAsh = RM.GetString("Ash") & ":  " & Format(objFeed_Class.Ash, "0.00")
                Else
                    ' No FeedType is read for a mix. The fixed "Mix" key is looked up instead.
                    strFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
                    strDM = RM.GetString("DM") & ":  " & Format(objComposite_Class.DM, "0.00")
                    strCP = RM.GetString("CP") & ":  " & Format(objComposite_Class.CP, "0.00")
                    strEE = RM.GetString("Ether Extract") & ":  " & Format(objComposite_Class.EE, "0.00")
                    strNDF = RM.GetString("aNDFom") & ":  " & Format(objComposite_Class.NDF, "0.00")
                    strAsh = RM.GetString("Ash") & ":  " & Format(objComposite_Class.Ash, "0.00")
                End If
                ' Each of the six variables appended here is assigned in both branches above. So
                ' this view always produces exactly six lines, each ending in vbCrLf.
                strAllValue_CRPs_AND_full_feed_values &= strFeedType & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strDM & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strCP & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strEE & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strNDF & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strAsh & vbCrLf
            ElseIf blnComposited = False Then

                ' The per-type layouts apply to single feeds only. A mix always takes the full
                ' nutrient layout in the final Else, whatever its members are.
                Select Case objFeed_Class.FeedType
                    ' Each spelling listed is a separate FeedType value that gets the mineral and
                    ' vitamin layout. A value matching none of them falls through to Case Else.
                    Case "Min/Vit", "Commercial Min/Vit", "Commerical Min/Vit"
                        If blnComposited = False Then
                            ' For a single Min/Vit feed, the stored spelling itself is used as the
                            ' resource key. So each of the three accepted spellings is looked up
                            ' under its own key.
                            strFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(objFeed_Class.FeedType)
                            ' Mineral and vitamin values are joined without Format, so they appear
                            ' at full default precision. For example, 0.1234567 is shown as is,
                            ' while a "0.00" field would show 0.12.
                            strCalcium = RM.GetString("Ca") & ":  " & objFeed_Class.Ca
                            strPhosphorus = RM.GetString("P") & ":  " & objFeed_Class.P
                            strMagnesium = RM.GetString("Mg") & ":  " & objFeed_Class.Mg
                            strPotassium = RM.GetString("K") & ":  " & objFeed_Class.K
                            strSulfur = RM.GetString("S") & ":  " & objFeed_Class.S
                            strSodium = RM.GetString("Na") & ":  " & objFeed_Class.Na
                            strChlorine = RM.GetString("Cl") & ":  " & objFeed_Class.Cl
                            strIron = RM.GetString("Fe") & ":  " & objFeed_Class.Fe
                            strZinc = RM.GetString("Zn") & ":  " & objFeed_Class.Zn
                            strCopper = RM.GetString("Cu") & ":  " & objFeed_Class.Cu
                            strManganese = RM.GetString("Mn") & ":  " & objFeed_Class.Mn
                            strSelenium = RM.GetString("Se") & ":  " & objFeed_Class.Se
                            strCobalt = RM.GetString("Co") & ":  " & objFeed_Class.Co
                            strIodine = RM.GetString("I") & ":  " & objFeed_Class.I
                            strVitA = RM.GetString("Vit-A") & ":  " & objFeed_Class.VitA
                            strVitD = RM.GetString("Vit-D") & ":  " & objFeed_Class.VitD
                            strVitE = RM.GetString("Vit-E") & ":  " & objFeed_Class.VitE
                            strChromium = RM.GetString("Chromium") & ":  " & objFeed_Class.Chromium
                            strOrgChromium = RM.GetString("Organic Chromium") & ":  " & objFeed_Class.Org_Chromium
                            strOrganicZinc = RM.GetString("Organic Zinc") & ":  " & objFeed_Class.Org_Zinc
                            strOrganicCopper = RM.GetString("Organic Copper") & ":  " & objFeed_Class.Org_Copper
                            strOrganicManganese = RM.GetString("Organic Manganese") & ":  " & objFeed_Class.Org_Manganese
                            strOrganicSelenium = RM.GetString("Organic Selenium") & ":  " & objFeed_Class.Org_Selenium
                            strOrganicCobalt = RM.GetString("Organic Cobalt") & ":  " & objFeed_Class.Org_Cobalt
                        Else
                            strFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
                            strCalcium = RM.GetString("Ca") & ":  " & objComposite_Class.Ca
                            strPhosphorus = RM.GetString("P") & ":  " & objComposite_Class.P
                            strMagnesium = RM.GetString("Mg") & ":  " & objComposite_Class.Mg
                            strPotassium = RM.GetString("K") & ":  " & objComposite_Class.K
                            strSulfur = RM.GetString("S") & ":  " & objComposite_Class.S
                            strSodium = RM.GetString("Na") & ":  " & objComposite_Class.Na
                            strChlorine = RM.GetString("Cl") & ":  " & objComposite_Class.Cl
                            strIron = RM.GetString("Fe") & ":  " & objComposite_Class.Fe
                            strZinc = RM.GetString("Zn") & ":  " & objComposite_Class.Zn
                            strCopper = RM.GetString("Cu") & ":  " & objComposite_Class.Cu
                            strManganese = RM.GetString("Mn") & ":  " & objComposite_Class.Mn
                            strSelenium = RM.GetString("Se") & ":  " & objComposite_Class.Se
                            strCobalt = RM.GetString("Co") & ":  " & objComposite_Class.Co
                            strIodine = RM.GetString("I") & ":  " & objComposite_Class.I
                            strVitA = RM.GetString("Vit-A") & ":  " & objComposite_Class.VitA
                            strVitD = RM.GetString("Vit-D") & ":  " & objComposite_Class.VitD
                            strVitE = RM.GetString("Vit-E") & ":  " & objComposite_Class.VitE
                            strChromium = RM.GetString("Chromium") & ":  " & objComposite_Class.Chromium
                            strOrgChromium = RM.GetString("Organic Chromium") & ":  " & objComposite_Class.Org_Chromium
                            strOrganicZinc = RM.GetString("Organic Zinc") & ":  " & objComposite_Class.Org_Zinc
                            strOrganicCopper = RM.GetString("Organic Copper") & ":  " & objComposite_Class.Org_Copper
                            strOrganicManganese = RM.GetString("Organic Manganese") & ":  " & objComposite_Class.Org_Manganese
                            strOrganicSelenium = RM.GetString("Organic Selenium") & ":  " & objComposite_Class.Org_Selenium
                            strOrganicCobalt = RM.GetString("Organic Cobalt") & ":  " & objComposite_Class.Org_Cobalt
                        End If
                        ' The Min/Vit layout has no price line. The list starts with the feed
                        ' type.
                        strAllValue_CRPs_AND_full_feed_values &= strFeedType & vbCrLf
                        ' After the type line come 24 value lines: 14 minerals from Ca to I, the
                        ' three vitamins, Chromium and Organic Chromium, then the five other
                        ' organic forms. That is 25 lines in all.
                        strAllValue_CRPs_AND_full_feed_values &= strCalcium & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strPhosphorus & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strMagnesium & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strPotassium & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strSulfur & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strSodium & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strChlorine & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strIron & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strZinc & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strCopper & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strManganese & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strSelenium & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strCobalt & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strIodine & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strVitA & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strVitD & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strVitE & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strChromium & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strOrgChromium & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strOrganicZinc & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strOrganicCopper & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strOrganicManganese & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strOrganicSelenium & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strOrganicCobalt & vbCrLf

                    ' A single feed of this type shows its ten amino acids here and again in the
                    ' amino acid box, in the same order.
                    Case "Amino Acid"
                        If blnComposited = False Then
                            strFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(objFeed_Class.FeedType)
                            ' Amino acid values are joined without Format, so they appear at full
                            ' default precision, as in the mineral layout.
                            strMet = RM.GetString("MET") & ":  " & objFeed_Class.Met
                            strLys = RM.GetString("LYS") & ":  " & objFeed_Class.Lys
                            strArg = RM.GetString("ARG") & ":  " & objFeed_Class.Arg
                            strThr = RM.GetString("THR") & ":  " & objFeed_Class.Thr
                            strLeu = RM.GetString("LEU") & ":  " & objFeed_Class.Leu
                            strIle = RM.GetString("ILE") & ":  " & objFeed_Class.Ile
                            strVal = RM.GetString("VAL") & ":  " & objFeed_Class.Val
                            strHis = RM.GetString("HIS") & ":  " & objFeed_Class.His
                            strPhe = RM.GetString("PHE") & ":  " & objFeed_Class.Phe
                            strTrp = RM.GetString("TRP") & ":  " & objFeed_Class.Trp
                        Else
                            strFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
                            strMet = RM.GetString("MET") & ":  " & objComposite_Class.Met
                            strLys = RM.GetString("LYS") & ":  " & objComposite_Class.Lys
                            strArg = RM.GetString("ARG") & ":  " & objComposite_Class.Arg
                            strThr = RM.GetString("THR") & ":  " & objComposite_Class.Thr
                            strLeu = RM.GetString("LEU") & ":  " & objComposite_Class.Leu
                            strIle = RM.GetString("ILE") & ":  " & objComposite_Class.Ile
                            strVal = RM.GetString("VAL") & ":  " & objComposite_Class.Val
                            strHis = RM.GetString("HIS") & ":  " & objComposite_Class.His
                            strPhe = RM.GetString("PHE") & ":  " & objComposite_Class.Phe
                            strTrp = RM.GetString("TRP") & ":  " & objComposite_Class.Trp
                        End If
                        ' Amino Acid, Additive, the general layout and the mix layout all start
                        ' with the price line. Min/Vit, Water and the summary view do not.
                        strAllValue_CRPs_AND_full_feed_values &= strPrice & vbCrLf
                        ' For this type the general box holds 12 lines: price, type and the ten
                        ' amino acids.
                        strAllValue_CRPs_AND_full_feed_values &= strFeedType & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strMet & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strLys & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strArg & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strThr & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strLeu & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strIle & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strVal & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strHis & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strPhe & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strTrp & vbCrLf

                    ' The Additive layout lists 17 additive values after the price and type lines,
                    ' 19 lines in all.
                    Case "Additive"
                        If blnComposited = False Then
                            strFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(objFeed_Class.FeedType)
                            ' Additive values are joined without Format, like the amino acid and
                            ' mineral values. A stored 0.1234567 appears in full.
                            strMonensin = RM.GetString("Monensin") & ":  " & objFeed_Class.Monensin
                            strLasalocid = RM.GetString("Lasalocid") & ":  " & objFeed_Class.Lasalocid
                            strDecoquinate = RM.GetString("Decoquinate") & ":  " & objFeed_Class.Decoquinate
                            strYeast = RM.GetString("Yeast") & ":  " & objFeed_Class.Yeast
                            strBeta_Agonist = RM.GetString("Beta Agonist") & ":  " & objFeed_Class.Beta_Agonist
                            strVirginiamycin = RM.GetString("Virginiamycin") & ":  " & objFeed_Class.Virginiamycin
                            strAureomycin = RM.GetString("Aureomycin") & ":  " & objFeed_Class.Aureomycin
                            strChlortetracycline = RM.GetString("Chlortetracycline") & ":  " & objFeed_Class.Chlortetracycline
                            strOxytetracycline = RM.GetString("Oxytetracycline") & ":  " & objFeed_Class.Oxytetracycline
                            strSalinomycin = RM.GetString("Salinomycin") & ":  " & objFeed_Class.Salinomycin
                            ' The Zinc_Bacitracin value is shown under the "Zinc Bacitracin" key
                            ' and held in strZnBac.
                            strZnBac = RM.GetString("Zinc Bacitracin") & ":  " & objFeed_Class.Zinc_Bacitracin
                            strNiacin = RM.GetString("Niacin") & ":  " & objFeed_Class.Niacin
                            strBiotin = RM.GetString("Biotin") & ":  " & objFeed_Class.Biotin
                            strCholine = RM.GetString("Choline") & ":  " & objFeed_Class.Choline
                            strEnzymes = RM.GetString("Enzymes") & ":  " & objFeed_Class.Enzymes
                            strToxin_Binders = RM.GetString("Toxin Binders") & ":  " & objFeed_Class.Toxin_Binders
                            strFlavor = RM.GetString("Flavor") & ":  " & objFeed_Class.Flavor
                        Else
                            strFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
                            strMonensin = RM.GetString("Monensin") & ":  " & objComposite_Class.Monensin
                            strLasalocid = RM.GetString("Lasalocid") & ":  " & objComposite_Class.Lasalocid
                            strDecoquinate = RM.GetString("Decoquinate") & ":  " & objComposite_Class.Decoquinate
                            strYeast = RM.GetString("Yeast") & ":  " & objComposite_Class.Yeast
                            strBeta_Agonist = RM.GetString("Beta Agonist") & ":  " & objComposite_Class.Beta_Agonist
                            strVirginiamycin = RM.GetString("Virginiamycin") & ":  " & objComposite_Class.Virginiamycin
                            strAureomycin = RM.GetString("Aureomycin") & ":  " & objComposite_Class.Aureomycin
                            strChlortetracycline = RM.GetString("Chlortetracycline") & ":  " & objComposite_Class.Chlortetracycline
                            strOxytetracycline = RM.GetString("Oxytetracycline") & ":  " & objComposite_Class.Oxytetracycline
                            strSalinomycin = RM.GetString("Salinomycin") & ":  " & objComposite_Class.Salinomycin
                            strZnBac = RM.GetString("Zinc Bacitracin") & ":  " & objComposite_Class.Zinc_Bacitracin
                            strNiacin = RM.GetString("Niacin") & ":  " & objComposite_Class.Niacin
                            strBiotin = RM.GetString("Biotin") & ":  " & objComposite_Class.Biotin
                            strCholine = RM.GetString("Choline") & ":  " & objComposite_Class.Choline
                            strEnzymes = RM.GetString("Enzymes") & ":  " & objComposite_Class.Enzymes
                            strToxin_Binders = RM.GetString("Toxin Binders") & ":  " & objComposite_Class.Toxin_Binders
                            strFlavor = RM.GetString("Flavor") & ":  " & objComposite_Class.Flavor
                        End If
                        ' The append order matches the assignment order above: price, type, then
                        ' Monensin through Flavor.
                        strAllValue_CRPs_AND_full_feed_values &= strPrice & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strFeedType & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strMonensin & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strLasalocid & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strDecoquinate & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strYeast & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strBeta_Agonist & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strVirginiamycin & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strAureomycin & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strChlortetracycline & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strOxytetracycline & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strSalinomycin & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strZnBac & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strNiacin & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strBiotin & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strCholine & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strEnzymes & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strToxin_Binders & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strFlavor & vbCrLf

                    ' Water only ever reaches this code as a single feed, so it reads
                    ' objFeed_Class alone. It lists ten minerals. P, Se, Co, I, the vitamins and
                    ' the organic forms are left out.
                    Case "Water"
                        ' This layout has 11 lines: the type line and ten minerals. Like Min/Vit,
                        ' the values are joined without Format.
                        strFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(objFeed_Class.FeedType)
                        strCalcium = RM.GetString("Ca") & ":  " & objFeed_Class.Ca
                        strMagnesium = RM.GetString("Mg") & ":  " & objFeed_Class.Mg
                        strPotassium = RM.GetString("K") & ":  " & objFeed_Class.K
                        strSulfur = RM.GetString("S") & ":  " & objFeed_Class.S
                        strSodium = RM.GetString("Na") & ":  " & objFeed_Class.Na
                        strChlorine = RM.GetString("Cl") & ":  " & objFeed_Class.Cl
                        strIron = RM.GetString("Fe") & ":  " & objFeed_Class.Fe
                        strZinc = RM.GetString("Zn") & ":  " & objFeed_Class.Zn
                        strCopper = RM.GetString("Cu") & ":  " & objFeed_Class.Cu
                        strManganese = RM.GetString("Mn") & ":  " & objFeed_Class.Mn
                        ' The Water order is the Min/Vit mineral order with P dropped, so Ca is
                        ' followed directly by Mg, and the list ends at Mn.
                        strAllValue_CRPs_AND_full_feed_values &= strFeedType & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strCalcium & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strMagnesium & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strPotassium & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strSulfur & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strSodium & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strChlorine & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strIron & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strZinc & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strCopper & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strManganese & vbCrLf

                    ' Any other FeedType, including an empty one, gets the full nutrient layout
                    ' with every value to two decimals.
                    Case Else
                        strFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString(objFeed_Class.FeedType)
                        ' From here on every value goes through Format "0.00". A stored DM of 88.5
                        ' becomes "88.50".
                        strDM = RM.GetString("DM") & ":  " & Format(objFeed_Class.DM, "0.00")
                        ' Conc and Forage appear only in this layout and in the mix layout. The
                        ' summary view leaves them out.
                        strConc = RM.GetString("Conc") & ":  " & Format(objFeed_Class.Conc, "0.00")
                        strForage = RM.GetString("Forage") & ":  " & Format(objFeed_Class.Forage, "0.00")
                        strCP = RM.GetString("CP") & ":  " & Format(objFeed_Class.CP, "0.00")
                        strSP = RM.GetString("SP") & ":  " & Format(objFeed_Class.SP, "0.00")
                        strEE = RM.GetString("Ether Extract") & ":  " & Format(objFeed_Class.EE, "0.00")
                        ' Rates are rounded to two decimals like every other value here. For
                        ' example, 0.004 shows as 0.00 and 0.006 as 0.01.
                        strCHOB3_Kd = RM.GetString("CHO-B3 kd") & ":  " & Format(objFeed_Class.CHO_B3_kd, "0.00")
                        ' The line shown under the Ammonia label takes its value from NPN.
                        strPassin_kd = RM.GetString("Ammonia") & ":  " & Format(objFeed_Class.NPN, "0.00")
                        ' ADIP and NDIP are shown under resource keys of the same names, each to
                        ' two decimals.
                        strADIP = RM.GetString("ADIP") & ":  " & Format(objFeed_Class.ADIP, "0.00")
                        strNDIP = RM.GetString("NDIP") & ":  " & Format(objFeed_Class.NDIP, "0.00")
                        ' The NFC value is held in strNonFiberCarbohydrates and shown under the
                        ' "NFC" key.
                        strNonFiberCarbohydrates = RM.GetString("NFC") & ":  " & Format(objFeed_Class.NFC, "0.00")
                        strAcetic = RM.GetString("Acetic") & ":  " & Format(objFeed_Class.Acetic, "0.00")
                        strPropionic = RM.GetString("Propionic") & ":  " & Format(objFeed_Class.Propionic, "0.00")
                        strButyric = RM.GetString("Butyric") & ":  " & Format(objFeed_Class.Butyric, "0.00")
                        strLactic = RM.GetString("Lactic") & ":  " & Format(objFeed_Class.Lactic, "0.00")
                        ' The OtherOas property is shown under the "Other OAs" key.
                        strOtherOAs = RM.GetString("Other OAs") & ":  " & Format(objFeed_Class.OtherOas, "0.00")
                        strSugar = RM.GetString("Sugar") & ":  " & Format(objFeed_Class.Sugar, "0.00")
                        strStarch = RM.GetString("Starch") & ":  " & Format(objFeed_Class.Starch, "0.00")
                        ' The SolFiber property is shown under the "Soluble Fiber" key.
                        strSolubleFiber = RM.GetString("Soluble Fiber") & ":  " & Format(objFeed_Class.SolFiber, "0.00")
                        strADF = RM.GetString("ADF") & ":  " & Format(objFeed_Class.ADF, "0.00")
                        ' The NDF property is shown under the "aNDFom" key, the same pairing the
                        ' summary view uses.
                        strNDF = RM.GetString("aNDFom") & ":  " & Format(objFeed_Class.NDF, "0.00")
                        strpeNDF = RM.GetString("peNDF") & ":  " & Format(objFeed_Class.peNDF, "0.00")
                        strLignin = RM.GetString("Lignin") & ":  " & Format(objFeed_Class.Lignin, "0.00")
                        strAsh = RM.GetString("Ash") & ":  " & Format(objFeed_Class.Ash, "0.00")
                        ' This layout has 26 lines: price, type and 24 values. The mix layout
                        ' below appends in the same order, so the nth line names the same nutrient
                        ' in both.
                        strAllValue_CRPs_AND_full_feed_values &= strPrice & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strFeedType & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strDM & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strConc & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strForage & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strCP & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strSP & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strEE & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strCHOB3_Kd & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strPassin_kd & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strADIP & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strNDIP & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strNonFiberCarbohydrates & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strAcetic & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strPropionic & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strButyric & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strLactic & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strOtherOAs & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strSugar & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strStarch & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strSolubleFiber & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strADF & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strNDF & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strpeNDF & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strLignin & vbCrLf
                        strAllValue_CRPs_AND_full_feed_values &= strAsh & vbCrLf
                End Select
            Else
                ' A mix uses the same line order as the single-feed general layout. This keeps the
                ' two views line-for-line comparable.
                strFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
                ' Mix values are read from objComposite_Class with the same "0.00" rounding as the
                ' single-feed layout.
                strDM = RM.GetString("DM") & ":  " & Format(objComposite_Class.DM, "0.00")
                strConc = RM.GetString("Conc") & ":  " & Format(objComposite_Class.Conc, "0.00")
                strForage = RM.GetString("Forage") & ":  " & Format(objComposite_Class.Forage, "0.00")
                strCP = RM.GetString("CP") & ":  " & Format(objComposite_Class.CP, "0.00")
                strSP = RM.GetString("SP") & ":  " & Format(objComposite_Class.SP, "0.00")
                strEE = RM.GetString("Ether Extract") & ":  " & Format(objComposite_Class.EE, "0.00")
                ' A mix shows N/A here instead of a number for this rate. The line is still kept
                ' so the line order stays the same.
                strCHOB3_Kd = RM.GetString("CHO-B3 kd") & ":  " & RM.GetString("N/A")
                ' The Ammonia line pairs with NPN here too, matching the single-feed layout.
                strPassin_kd = RM.GetString("Ammonia") & ":  " & Format(objComposite_Class.NPN, "0.00")
                strADIP = RM.GetString("ADIP") & ":  " & Format(objComposite_Class.ADIP, "0.00")
                strNDIP = RM.GetString("NDIP") & ":  " & Format(objComposite_Class.NDIP, "0.00")
                strNonFiberCarbohydrates = RM.GetString("NFC") & ":  " & Format(objComposite_Class.NFC, "0.00")
                strAcetic = RM.GetString("Acetic") & ":  " & Format(objComposite_Class.Acetic, "0.00")
                strPropionic = RM.GetString("Propionic") & ":  " & Format(objComposite_Class.Propionic, "0.00")
                strButyric = RM.GetString("Butyric") & ":  " & Format(objComposite_Class.Butyric, "0.00")
                strLactic = RM.GetString("Lactic") & ":  " & Format(objComposite_Class.Lactic, "0.00")
                strOtherOAs = RM.GetString("Other OAs") & ":  " & Format(objComposite_Class.OtherOas, "0.00")
                strSugar = RM.GetString("Sugar") & ":  " & Format(objComposite_Class.Sugar, "0.00")
                strStarch = RM.GetString("Starch") & ":  " & Format(objComposite_Class.Starch, "0.00")
                strSolubleFiber = RM.GetString("Soluble Fiber") & ":  " & Format(objComposite_Class.SolFiber, "0.00")
                strADF = RM.GetString("ADF") & ":  " & Format(objComposite_Class.ADF, "0.00")
                strNDF = RM.GetString("aNDFom") & ":  " & Format(objComposite_Class.NDF, "0.00")
                strpeNDF = RM.GetString("peNDF") & ":  " & Format(objComposite_Class.peNDF, "0.00")
                strLignin = RM.GetString("Lignin") & ":  " & Format(objComposite_Class.Lignin, "0.00")
                strAsh = RM.GetString("Ash") & ":  " & Format(objComposite_Class.Ash, "0.00")
                ' These are the same 26 lines as the single-feed general layout, except that the
                ' CHO-B3 kd line holds the N/A text.
                strAllValue_CRPs_AND_full_feed_values &= strPrice & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strFeedType & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strDM & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strConc & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strForage & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strCP & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strSP & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strEE & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strCHOB3_Kd & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strPassin_kd & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strADIP & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strNDIP & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strNonFiberCarbohydrates & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strAcetic & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strPropionic & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strButyric & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strLactic & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strOtherOAs & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strSugar & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strStarch & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strSolubleFiber & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strADF & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strNDF & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strpeNDF & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strLignin & vbCrLf
                strAllValue_CRPs_AND_full_feed_values &= strAsh & vbCrLf
            End If

            ' The whole text is replaced, not added to, so nothing from a previously viewed feed
            ' remains.
            txtGeneralValues.Text = strAllValue_CRPs_AND_full_feed_values

            ' The amino acid box is filled the same way for every layout, from whichever object
            ' was loaded. Its order MET, LYS, ARG, THR, LEU, ILE, VAL, HIS, PHE, TRP matches the
            ' Amino Acid case above.
            If blnComposited = False Then
                ' This block runs for every layout, including the summary-only view, so the ten
                ' amino acid values are always shown in full in their own box.
                strFeedType = RM.GetString("Feed Type") & ":  " & objFeed_Class.FeedType
                ' These reassign strMet through strTrp from the same source and in the same label
                ' format as the Amino Acid case. txtGeneralValues was already written above, so
                ' reusing the variables leaves it unchanged.
                strMet = RM.GetString("MET") & ":  " & objFeed_Class.Met
                strLys = RM.GetString("LYS") & ":  " & objFeed_Class.Lys
                strArg = RM.GetString("ARG") & ":  " & objFeed_Class.Arg
                strThr = RM.GetString("THR") & ":  " & objFeed_Class.Thr
                strLeu = RM.GetString("LEU") & ":  " & objFeed_Class.Leu
                strIle = RM.GetString("ILE") & ":  " & objFeed_Class.Ile
                strVal = RM.GetString("VAL") & ":  " & objFeed_Class.Val
                strHis = RM.GetString("HIS") & ":  " & objFeed_Class.His
                strPhe = RM.GetString("PHE") & ":  " & objFeed_Class.Phe
                strTrp = RM.GetString("TRP") & ":  " & objFeed_Class.Trp
            Else
                strFeedType = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
                ' For a mix the values come from objComposite_Class whether the general box used
                ' the summary view or the mix layout.
                strMet = RM.GetString("MET") & ":  " & objComposite_Class.Met
                strLys = RM.GetString("LYS") & ":  " & objComposite_Class.Lys
                strArg = RM.GetString("ARG") & ":  " & objComposite_Class.Arg
                strThr = RM.GetString("THR") & ":  " & objComposite_Class.Thr
                strLeu = RM.GetString("LEU") & ":  " & objComposite_Class.Leu
                strIle = RM.GetString("ILE") & ":  " & objComposite_Class.Ile
                strVal = RM.GetString("VAL") & ":  " & objComposite_Class.Val
                strHis = RM.GetString("HIS") & ":  " & objComposite_Class.His
                strPhe = RM.GetString("PHE") & ":  " & objComposite_Class.Phe
                strTrp = RM.GetString("TRP") & ":  " & objComposite_Class.Trp
            End If
            ' The feed type line is not part of this box. It starts directly with MET.
            strAllValue_Amino_acids &= strMet & vbCrLf
            ' The box ends up with ten lines, each followed by vbCrLf. MET comes first and TRP
            ' last.
            strAllValue_Amino_acids &= strLys & vbCrLf
            strAllValue_Amino_acids &= strArg & vbCrLf
            strAllValue_Amino_acids &= strThr & vbCrLf
            strAllValue_Amino_acids &= strLeu & vbCrLf
            strAllValue_Amino_acids &= strIle & vbCrLf
            strAllValue_Amino_acids &= strVal & vbCrLf
            strAllValue_Amino_acids &= strHis & vbCrLf
            strAllValue_Amino_acids &= strPhe & vbCrLf
            strAllValue_Amino_acids &= strTrp & vbCrLf

            ' This box is also fully replaced on each call.
            txtAminoAcidValues.Text = strAllValue_Amino_acids
        End If

    End Sub

End Class
