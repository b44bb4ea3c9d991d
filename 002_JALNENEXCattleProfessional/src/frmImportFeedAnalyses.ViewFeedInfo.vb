' Builds and shows a plain-text summary of one feed or mix for the import form. ViewFeedInfo loads
' the record either from the farm database or from a feedbank file named after the source, then
' works out whether it is a single feed (clsFeed) or a mix (clsComposite). It also decides whether
' the details must be masked because of a password. It then assembles one "label:  value" line per
' shown value into FeedInfo, choosing a layout by feed type, and displays the text in a message
' box. Nothing is returned; the message box is the only visible result.
#Region " Imports "

Imports JALNENEX.Cattle_Class_Library
Imports System.Data.OleDb
Imports System.Math

#End Region

Partial Public Class frmImportFeedAnalyses
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' FeedID is the key every lookup below is based on. FeedFrom picks the source: text equal to
    ''' RM.GetString("Farm") selects the farm database, and any other value is used as a feedbank
    ''' file name. A FeedID of "--" or one that is blank after trimming skips all work, and no
    ''' message is shown.
    ''' </summary>
    Public Sub ViewFeedInfo(ByVal FeedID As String, ByVal FeedFrom As String)
        ' Declared Object because the loaders can return either a clsFeed or a clsComposite; the
        ' TypeOf tests below decide which one it is.
        Dim AllFeed As Object
        ' Starts False and becomes True only when the record is a clsComposite. Every later branch
        ' chooses between F_Feed and F_Com from this flag.
        Dim FeedisMix As Boolean = False
        ' At most one of F_Feed and F_Com is filled, matching FeedisMix, and the other stays
        ' Nothing. Code below must read the one the flag points to.
        Dim F_Feed As clsFeed = Nothing
        Dim F_Com As clsComposite = Nothing
        ' Takes the password of the loaded feed or mix; an empty string means the record itself
        ' carries no password.
        Dim FeedMixPassword As String = ""
        ' When True, the message shrinks to seven lines: price, type, DM, CP, ether extract,
        ' aNDFom and ash. Every other value is left out.
        Dim PasswordProtected As Boolean = False

        'Changed procedure to use functions to retrieve feed information. This was done to retrieve data from different sources like the database and feedbanks.
        Dim FeedbankFilePath As String
        Dim FeedbankPassword As String
        ' Together with FeedbankFilePath and FeedbankPassword above, these are assigned only on
        ' the feedbank path; the farm path never reads them.
        Dim feedName As String
        Dim feedSource As String
        Dim feedSourceID As String
        Dim feedMill_ID As String

        ' Accumulates the whole message: the feed name, a blank line, then one CRLF-terminated
        ' line per shown value.
        Dim FeedInfo As String

        ' Each partN holds one formatted line, and a slot keeps the same label in every layout
        ' (part3 is DM, part4 CP, part9 Ca), so layouts can share slots. The order in which lines
        ' appear comes from the append sequence in each branch, not from these numbers.
        Dim part1 As String
        Dim part2 As String
        Dim part3 As String
        Dim part4 As String
        Dim part5 As String
        Dim part6 As String
        Dim part7 As String
        Dim part9 As String
        Dim part10 As String
        Dim part11 As String
        Dim part12 As String
        Dim part13 As String
        Dim part14 As String
        Dim part15 As String
        Dim part16 As String
        Dim part17 As String
        Dim part18 As String
        Dim part19 As String
        Dim part20 As String
        Dim part21 As String
        Dim part22 As String
        Dim part23 As String
        Dim part24 As String
        Dim part25 As String
        Dim part26 As String
        Dim part27 As String
        Dim part28 As String
        Dim part29 As String
        Dim part30 As String
        Dim part31 As String
        Dim part32 As String
        Dim part33 As String
        Dim part34 As String
        Dim part35 As String
        Dim part36 As String
        Dim part37 As String
        Dim part38 As String
        Dim part39 As String
        Dim part40 As String
        Dim part41 As String
        Dim part42 As String
        Dim part43 As String
        Dim part44 As String
        Dim part45 As String
        Dim part46 As String
        Dim part47 As String
        Dim part48 As String
        Dim part49 As String
        Dim part50 As String
        Dim part51 As String
        Dim part52 As String
        Dim part53 As String
        Dim part54 As String
        Dim part55 As String
        Dim part56 As String
        Dim part57 As String
        Dim part58 As String
        Dim part59 As String
        Dim part60 As String
        Dim part61 As String
        Dim part62 As String
        Dim part63 As String
        Dim part64 As String
        Dim part65 As String
        Dim part66 As String
        Dim part67 As String
        Dim part68 As String
        Dim part69 As String
        Dim part70 As String
        Dim part71 As String
        Dim part72 As String
        Dim part73 As String
        Dim part74 As String
        Dim part75 As String
        Dim part76 As String
        Dim part77 As String
        Dim part78 As String

        ' Get Feed data based on FeedFrom, so that correct data can be retrieved from the feedbank vs. the farm database.
        If FeedID <> "--" AndAlso Trim(FeedID) <> "" Then
            ' The source is compared with the text RM.GetString returns for "Farm", not with a
            ' fixed literal. The caller must pass that same looked-up text for the farm path to be
            ' taken.
            If FeedFrom = RM.GetString("Farm") Then
                ' On the farm path, FarmDB_Get_Feed receives the result of Farm(FeedID); the
                ' feedbank helpers, path and password are not involved.
                AllFeed = FarmDB_Get_Feed(Farm(FeedID))
            Else
                ' These four lookups on FeedID supply the name, source, source ID and mill ID.
                ' Get_Feed_From_Feedbank receives them together with the file path and password to
                ' find the record.
                feedName = GetFeedName(FeedID)
                feedSource = GetSource(FeedID)
                feedSourceID = GetSourceID(FeedID)
                feedMill_ID = GetMill_ID(FeedID)

                ' The file name is FeedFrom plus the fixed extension. For example, FeedFrom
                ' "Local" gives Feedbanks_Folder_Path & "\Local.jalnenex_feedbank".
                FeedbankFilePath = Feedbanks_Folder_Path & "\" & FeedFrom & ".jalnenex_feedbank"
                ' Every feedbank file is opened with the single value Feedbanks_PWD, whichever
                ' file FeedFrom names.
                FeedbankPassword = Feedbanks_PWD
                AllFeed = Get_Feed_From_Feedbank(FeedbankFilePath, FeedbankPassword, feedName, feedSource, feedSourceID, feedMill_ID)
            End If
            ' Later steps read F_Feed or F_Com without a Nothing check, so the loaders are
            ' expected to return one of these two types.
            If TypeOf AllFeed Is clsFeed Then
                ' The summary is built from a new clsFeed constructed from the returned object,
                ' not from AllFeed directly.
                F_Feed = New clsFeed(CType(AllFeed, clsFeed))
                FeedisMix = False
                ' The password is read from the new F_Feed, so the masking test and the displayed
                ' values come from the same object.
                FeedMixPassword = F_Feed.Password
                ' A single feed is masked only when its password is non-empty and
                ' Feed_Password_Present returns False for it. With an empty password it is shown
                ' in full. For example, a password that Feed_Password_Present accepts leaves
                ' PasswordProtected False and the full profile is shown.
                If FeedMixPassword <> "" Then
                    If Not Feed_Password_Present(FeedMixPassword) Then
                        PasswordProtected = True
                    End If
                End If
            ElseIf TypeOf AllFeed Is clsComposite Then
                ' As with a single feed, F_Com is constructed from the returned object, and every
                ' later mix read uses F_Com.
                F_Com = New clsComposite(CType(AllFeed, clsComposite))
                FeedisMix = True
                ' A mix is judged in two steps: its own password first, then, only if that is
                ' empty, the passwords of its ingredients.
                FeedMixPassword = F_Com.Password
                If FeedMixPassword <> "" Then
                    ' Unlike a single feed, a mix with its own non-empty password is masked
                    ' without calling Feed_Password_Present, so no stored password lifts the mask
                    ' on this path.
                    PasswordProtected = True  ''this is a protected Mix--feed credits will have to be entered
                Else
                    'Check all feeds in mix, if any one ingred is protected via a password, then mix is protected.
                    If F_Com.Feeds.Count > 0 Then
                        ' The loop stops at the first ingredient for which Feed_Password_Present
                        ' returns False, because one such ingredient is enough to mask the whole
                        ' mix. For example, with three ingredients where the second fails the
                        ' check, the body runs for i = 0 and i = 1 and then exits.
                        For i = 0 To F_Com.Feeds.Count - 1
                            ' Ingredients are held as Object. A clsFeed is checked by its own
                            ' password, and anything else is cast to clsComposite. A nested mix is
                            ' therefore judged by its own password only, not by its ingredients.
                            ' CType raises an InvalidCastException for an item that is neither
                            ' type.
                            If TypeOf F_Com.Feeds(i) Is clsFeed Then
                                ' Each ingredient's password goes straight to
                                ' Feed_Password_Present, with no empty check before the call as in
                                ' the single-feed branch.
                                If Not Feed_Password_Present(CType(F_Com.Feeds(i), clsFeed).Password) Then
                                    PasswordProtected = True
                                    Exit For
                                End If
                            ElseIf Not Feed_Password_Present(CType(F_Com.Feeds(i), clsComposite).Password) Then
                                PasswordProtected = True
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If

            ' The heading comes from GetFeedName(FeedID) on both paths, not from the loaded
            ' record, and is followed by a blank line.
            FeedInfo = GetFeedName(FeedID) & vbCrLf & vbCrLf

            ' The price line, part1, is built for both feed and mix; the Water layout is the only
            ' one that does not append it.
            If Not FeedisMix Then 'feed is a Feed
                ' The value is DisplayPerTon of WorkingPrice, rounded to two decimals by Format.
                ' My.Settings.Metric changes only the unit label after CurrencyUnits, MT versus
                ' Ton. For example, 215.456 with CurrencyUnits "$" and Metric on gives "Price:
                ' 215.46 ($/MT)" with an English label.
                If My.Settings.Metric Then
                    part1 = RM.GetString("Price") & ":  " & Format(DisplayPerTon(F_Feed.WorkingPrice), "0.00") & " (" & My.Settings.CurrencyUnits & "/MT)"
                Else
                    part1 = RM.GetString("Price") & ":  " & Format(DisplayPerTon(F_Feed.WorkingPrice), "0.00") & " (" & My.Settings.CurrencyUnits & "/Ton)"
                End If
            Else ' feed is a Mix
                If My.Settings.Metric Then
                    part1 = RM.GetString("Price") & ":  " & Format(DisplayPerTon(F_Com.WorkingPrice), "0.00") & " (" & My.Settings.CurrencyUnits & "/MT)"
                Else
                    part1 = RM.GetString("Price") & ":  " & Format(DisplayPerTon(F_Com.WorkingPrice), "0.00") & " (" & My.Settings.CurrencyUnits & "/Ton)"
                End If
            End If

            'these values will be masked if password protected
            If PasswordProtected Then 'password protected (level cannot be seen)
                ' The masked summary keeps only the headline values, each rounded to two decimals,
                ' so a CP of 18.2 shows as 18.20. For a mix, the type line shows the Mix label
                ' instead of a stored feed type.
                If FeedisMix Then
                    part2 = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
                    part3 = RM.GetString("DM") & ":  " & Format(F_Com.DM, "0.00")
                    part4 = RM.GetString("CP") & ":  " & Format(F_Com.CP, "0.00")
                    part5 = RM.GetString("Ether Extract") & ":  " & Format(F_Com.EE, "0.00")
                    part6 = RM.GetString("aNDFom") & ":  " & Format(F_Com.NDF, "0.00")
                    part7 = RM.GetString("Ash") & ":  " & Format(F_Com.Ash, "0.00")
                Else
                    ' The stored FeedType text is itself passed to RM.GetString as the key for the
                    ' type line.
                    part2 = RM.GetString("Feed Type") & ":  " & RM.GetString(F_Feed.FeedType)
                    part3 = RM.GetString("DM") & ":  " & Format(F_Feed.DM, "0.00")
                    part4 = RM.GetString("CP") & ":  " & Format(F_Feed.CP, "0.00")
                    part5 = RM.GetString("Ether Extract") & ":  " & Format(F_Feed.EE, "0.00")
                    part6 = RM.GetString("aNDFom") & ":  " & Format(F_Feed.NDF, "0.00")
                    part7 = RM.GetString("Ash") & ":  " & Format(F_Feed.Ash, "0.00")
                End If

                ' The seven lines are appended in a fixed order: price, type, DM, CP, ether
                ' extract, aNDFom, ash.
                FeedInfo = FeedInfo & part1 & vbCrLf
                FeedInfo = FeedInfo & part2 & vbCrLf
                FeedInfo = FeedInfo & part3 & vbCrLf
                FeedInfo = FeedInfo & part4 & vbCrLf
                FeedInfo = FeedInfo & part5 & vbCrLf
                FeedInfo = FeedInfo & part6 & vbCrLf
                FeedInfo = FeedInfo & part7 & vbCrLf

            ElseIf Not FeedisMix Then ' feed is not password protected, so let's display the values; feed is a Feed
                ' The layout depends on the FeedType text of a single feed. Any type not listed in
                ' a Case falls to Case Else and gets the full nutrient profile.
                Select Case F_Feed.FeedType
                    ' Three spellings share the mineral and vitamin layout, so records stored with
                    ' any of them display the same way.
                    Case "Min/Vit", "Commercial Min/Vit", "Commerical Min/Vit"
                        If Not FeedisMix Then
                            part2 = RM.GetString("Feed Type") & ":  " & RM.GetString(F_Feed.FeedType)
                            ' Unlike the nutrient lines, these values are joined to the text
                            ' without Format, so they appear in default string form with no fixed
                            ' decimals, for example 0.5 rather than 0.50.
                            part9 = RM.GetString("Ca") & ":  " & F_Feed.Ca
                            part10 = RM.GetString("P") & ":  " & F_Feed.P
                            part11 = RM.GetString("Mg") & ":  " & F_Feed.Mg
                            part12 = RM.GetString("K") & ":  " & F_Feed.K
                            part13 = RM.GetString("S") & ":  " & F_Feed.S
                            part14 = RM.GetString("Na") & ":  " & F_Feed.Na
                            part15 = RM.GetString("Cl") & ":  " & F_Feed.Cl
                            part16 = RM.GetString("Fe") & ":  " & F_Feed.Fe
                            part17 = RM.GetString("Zn") & ":  " & F_Feed.Zn
                            part18 = RM.GetString("Cu") & ":  " & F_Feed.Cu
                            part19 = RM.GetString("Mn") & ":  " & F_Feed.Mn
                            part20 = RM.GetString("Se") & ":  " & F_Feed.Se
                            part21 = RM.GetString("Co") & ":  " & F_Feed.Co
                            part22 = RM.GetString("I") & ":  " & F_Feed.I
                            part23 = RM.GetString("Vit-A") & ":  " & F_Feed.VitA
                            part24 = RM.GetString("Vit-D") & ":  " & F_Feed.VitD
                            part25 = RM.GetString("Vit-E") & ":  " & F_Feed.VitE
                            part26 = RM.GetString("Chromium") & ":  " & F_Feed.Chromium
                            part27 = RM.GetString("Organic Chromium") & ":  " & F_Feed.Org_Chromium
                            part28 = RM.GetString("Organic Zinc") & ":  " & F_Feed.Org_Zinc
                            part29 = RM.GetString("Organic Copper") & ":  " & F_Feed.Org_Copper
                            part30 = RM.GetString("Organic Manganese") & ":  " & F_Feed.Org_Manganese
                            part31 = RM.GetString("Organic Selenium") & ":  " & F_Feed.Org_Selenium
                            part32 = RM.GetString("Organic Cobalt") & ":  " & F_Feed.Org_Cobalt
                        Else
                            part2 = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
                            part9 = RM.GetString("Ca") & ":  " & F_Com.Ca
                            part10 = RM.GetString("P") & ":  " & F_Com.P
                            part11 = RM.GetString("Mg") & ":  " & F_Com.Mg
                            part12 = RM.GetString("K") & ":  " & F_Com.K
                            part13 = RM.GetString("S") & ":  " & F_Com.S
                            part14 = RM.GetString("Na") & ":  " & F_Com.Na
                            part15 = RM.GetString("Cl") & ":  " & F_Com.Cl
                            part16 = RM.GetString("Fe") & ":  " & F_Com.Fe
                            part17 = RM.GetString("Zn") & ":  " & F_Com.Zn
                            part18 = RM.GetString("Cu") & ":  " & F_Com.Cu
                            part19 = RM.GetString("Mn") & ":  " & F_Com.Mn
                            part20 = RM.GetString("Se") & ":  " & F_Com.Se
                            part21 = RM.GetString("Co") & ":  " & F_Com.Co
                            part22 = RM.GetString("I") & ":  " & F_Com.I
                            part23 = RM.GetString("Vit-A") & ":  " & F_Com.VitA
                            part24 = RM.GetString("Vit-D") & ":  " & F_Com.VitD
                            part25 = RM.GetString("Vit-E") & ":  " & F_Com.VitE
                            part26 = RM.GetString("Chromium") & ":  " & F_Com.Chromium
                            part27 = RM.GetString("Organic Chromium") & ":  " & F_Com.Org_Chromium
                            part28 = RM.GetString("Organic Zinc") & ":  " & F_Com.Org_Zinc
                            part29 = RM.GetString("Organic Copper") & ":  " & F_Com.Org_Copper
                            part30 = RM.GetString("Organic Manganese") & ":  " & F_Com.Org_Manganese
                            part31 = RM.GetString("Organic Selenium") & ":  " & F_Com.Org_Selenium
                            part32 = RM.GetString("Organic Cobalt") & ":  " & F_Com.Org_Cobalt
                        End If

                        ' This layout shows price, type, then part9 through part32 in order: 24
                        ' mineral, vitamin and organic trace lines. DM, CP and the other nutrients
                        ' are not included.
                        FeedInfo = FeedInfo & part1 & vbCrLf
                        FeedInfo = FeedInfo & part2 & vbCrLf
                        FeedInfo = FeedInfo & part9 & vbCrLf
                        FeedInfo = FeedInfo & part10 & vbCrLf
                        FeedInfo = FeedInfo & part11 & vbCrLf
                        FeedInfo = FeedInfo & part12 & vbCrLf
                        FeedInfo = FeedInfo & part13 & vbCrLf
                        FeedInfo = FeedInfo & part14 & vbCrLf
                        FeedInfo = FeedInfo & part15 & vbCrLf
                        FeedInfo = FeedInfo & part16 & vbCrLf
                        FeedInfo = FeedInfo & part17 & vbCrLf
                        FeedInfo = FeedInfo & part18 & vbCrLf
                        FeedInfo = FeedInfo & part19 & vbCrLf
                        FeedInfo = FeedInfo & part20 & vbCrLf
                        FeedInfo = FeedInfo & part21 & vbCrLf
                        FeedInfo = FeedInfo & part22 & vbCrLf
                        FeedInfo = FeedInfo & part23 & vbCrLf
                        FeedInfo = FeedInfo & part24 & vbCrLf
                        FeedInfo = FeedInfo & part25 & vbCrLf
                        FeedInfo = FeedInfo & part26 & vbCrLf
                        FeedInfo = FeedInfo & part27 & vbCrLf
                        FeedInfo = FeedInfo & part28 & vbCrLf
                        FeedInfo = FeedInfo & part29 & vbCrLf
                        FeedInfo = FeedInfo & part30 & vbCrLf
                        FeedInfo = FeedInfo & part31 & vbCrLf
                        FeedInfo = FeedInfo & part32 & vbCrLf

                    ' Amino acid feeds show only price, type and the ten amino acid lines part33
                    ' through part42.
                    Case "Amino Acid"
                        If Not FeedisMix Then
                            part2 = RM.GetString("Feed Type") & ":  " & RM.GetString(F_Feed.FeedType)
                            ' As in the mineral layout, amino acid values are not passed through
                            ' Format.
                            part33 = RM.GetString("MET") & ":  " & F_Feed.Met
                            part34 = RM.GetString("LYS") & ":  " & F_Feed.Lys
                            part35 = RM.GetString("ARG") & ":  " & F_Feed.Arg
                            part36 = RM.GetString("THR") & ":  " & F_Feed.Thr
                            part37 = RM.GetString("LEU") & ":  " & F_Feed.Leu
                            part38 = RM.GetString("ILE") & ":  " & F_Feed.Ile
                            part39 = RM.GetString("VAL") & ":  " & F_Feed.Val
                            part40 = RM.GetString("HIS") & ":  " & F_Feed.His
                            part41 = RM.GetString("PHE") & ":  " & F_Feed.Phe
                            part42 = RM.GetString("TRP") & ":  " & F_Feed.Trp
                        Else
                            part2 = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
                            part33 = RM.GetString("MET") & ":  " & F_Com.Met
                            part34 = RM.GetString("LYS") & ":  " & F_Com.Lys
                            part35 = RM.GetString("ARG") & ":  " & F_Com.Arg
                            part36 = RM.GetString("THR") & ":  " & F_Com.Thr
                            part37 = RM.GetString("LEU") & ":  " & F_Com.Leu
                            part38 = RM.GetString("ILE") & ":  " & F_Com.Ile
                            part39 = RM.GetString("VAL") & ":  " & F_Com.Val
                            part40 = RM.GetString("HIS") & ":  " & F_Com.His
                            part41 = RM.GetString("PHE") & ":  " & F_Com.Phe
                            part42 = RM.GetString("TRP") & ":  " & F_Com.Trp
                        End If

                        FeedInfo = FeedInfo & part1 & vbCrLf
                        FeedInfo = FeedInfo & part2 & vbCrLf
                        FeedInfo = FeedInfo & part33 & vbCrLf
                        FeedInfo = FeedInfo & part34 & vbCrLf
                        FeedInfo = FeedInfo & part35 & vbCrLf
                        FeedInfo = FeedInfo & part36 & vbCrLf
                        FeedInfo = FeedInfo & part37 & vbCrLf
                        FeedInfo = FeedInfo & part38 & vbCrLf
                        FeedInfo = FeedInfo & part39 & vbCrLf
                        FeedInfo = FeedInfo & part40 & vbCrLf
                        FeedInfo = FeedInfo & part41 & vbCrLf
                        FeedInfo = FeedInfo & part42 & vbCrLf

                    ' Additive feeds list the 17 additive lines part43 through part59 after price
                    ' and type.
                    Case "Additive"
                        If Not FeedisMix Then
                            part2 = RM.GetString("Feed Type") & ":  " & RM.GetString(F_Feed.FeedType)
                            ' These values are also unformatted, so each shows its default
                            ' conversion to text.
                            part43 = RM.GetString("Monensin") & ":  " & F_Feed.Monensin
                            part44 = RM.GetString("Lasalocid") & ":  " & F_Feed.Lasalocid
                            part45 = RM.GetString("Decoquinate") & ":  " & F_Feed.Decoquinate
                            part46 = RM.GetString("Yeast") & ":  " & F_Feed.Yeast
                            part47 = RM.GetString("Beta Agonist") & ":  " & F_Feed.Beta_Agonist
                            part48 = RM.GetString("Virginiamycin") & ":  " & F_Feed.Virginiamycin
                            part49 = RM.GetString("Aureomycin") & ":  " & F_Feed.Aureomycin
                            part50 = RM.GetString("Chlortetracycline") & ":  " & F_Feed.Chlortetracycline
                            part51 = RM.GetString("Oxytetracycline") & ":  " & F_Feed.Oxytetracycline
                            part52 = RM.GetString("Salinomycin") & ":  " & F_Feed.Salinomycin
                            part53 = RM.GetString("Zinc Bacitracin") & ":  " & F_Feed.Zinc_Bacitracin
                            part54 = RM.GetString("Niacin") & ":  " & F_Feed.Niacin
                            part55 = RM.GetString("Biotin") & ":  " & F_Feed.Biotin
                            part56 = RM.GetString("Choline") & ":  " & F_Feed.Choline
                            part57 = RM.GetString("Enzymes") & ":  " & F_Feed.Enzymes
                            part58 = RM.GetString("Toxin Binders") & ":  " & F_Feed.Toxin_Binders
                            part59 = RM.GetString("Flavor") & ":  " & F_Feed.Flavor
                        Else
                            part2 = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
                            part43 = RM.GetString("Monensin") & ":  " & F_Com.Monensin
                            part44 = RM.GetString("Lasalocid") & ":  " & F_Com.Lasalocid
                            part45 = RM.GetString("Decoquinate") & ":  " & F_Com.Decoquinate
                            part46 = RM.GetString("Yeast") & ":  " & F_Com.Yeast
                            part47 = RM.GetString("Beta Agonist") & ":  " & F_Com.Beta_Agonist
                            part48 = RM.GetString("Virginiamycin") & ":  " & F_Com.Virginiamycin
                            part49 = RM.GetString("Aureomycin") & ":  " & F_Com.Aureomycin
                            part50 = RM.GetString("Chlortetracycline") & ":  " & F_Com.Chlortetracycline
                            part51 = RM.GetString("Oxytetracycline") & ":  " & F_Com.Oxytetracycline
                            part52 = RM.GetString("Salinomycin") & ":  " & F_Com.Salinomycin
                            part53 = RM.GetString("Zinc Bacitracin") & ":  " & F_Com.Zinc_Bacitracin
                            part54 = RM.GetString("Niacin") & ":  " & F_Com.Niacin
                            part55 = RM.GetString("Biotin") & ":  " & F_Com.Biotin
                            part56 = RM.GetString("Choline") & ":  " & F_Com.Choline
                            part57 = RM.GetString("Enzymes") & ":  " & F_Com.Enzymes
                            part58 = RM.GetString("Toxin Binders") & ":  " & F_Com.Toxin_Binders
                            part59 = RM.GetString("Flavor") & ":  " & F_Com.Flavor
                        End If

                        FeedInfo = FeedInfo & part1 & vbCrLf
                        FeedInfo = FeedInfo & part2 & vbCrLf
                        FeedInfo = FeedInfo & part43 & vbCrLf
                        FeedInfo = FeedInfo & part44 & vbCrLf
                        FeedInfo = FeedInfo & part45 & vbCrLf
                        FeedInfo = FeedInfo & part46 & vbCrLf
                        FeedInfo = FeedInfo & part47 & vbCrLf
                        FeedInfo = FeedInfo & part48 & vbCrLf
                        FeedInfo = FeedInfo & part49 & vbCrLf
                        FeedInfo = FeedInfo & part50 & vbCrLf
                        FeedInfo = FeedInfo & part51 & vbCrLf
                        FeedInfo = FeedInfo & part52 & vbCrLf
                        FeedInfo = FeedInfo & part53 & vbCrLf
                        FeedInfo = FeedInfo & part54 & vbCrLf
                        FeedInfo = FeedInfo & part55 & vbCrLf
                        FeedInfo = FeedInfo & part56 & vbCrLf
                        FeedInfo = FeedInfo & part57 & vbCrLf
                        FeedInfo = FeedInfo & part58 & vbCrLf
                        FeedInfo = FeedInfo & part59 & vbCrLf

                    ' Water shows the type and ten mineral lines, part9 and part11 through part19;
                    ' no price line and no P line are added.
                    Case "Water"
                        part2 = RM.GetString("Feed Type") & ":  " & RM.GetString(F_Feed.FeedType)
                        part9 = RM.GetString("Ca") & ":  " & F_Feed.Ca
                        part11 = RM.GetString("Mg") & ":  " & F_Feed.Mg
                        part12 = RM.GetString("K") & ":  " & F_Feed.K
                        part13 = RM.GetString("S") & ":  " & F_Feed.S
                        part14 = RM.GetString("Na") & ":  " & F_Feed.Na
                        part15 = RM.GetString("Cl") & ":  " & F_Feed.Cl
                        part16 = RM.GetString("Fe") & ":  " & F_Feed.Fe
                        part17 = RM.GetString("Zn") & ":  " & F_Feed.Zn
                        part18 = RM.GetString("Cu") & ":  " & F_Feed.Cu
                        part19 = RM.GetString("Mn") & ":  " & F_Feed.Mn

                        ' The appends start at part2, so the message goes straight from the name
                        ' and blank line to the type line.
                        FeedInfo = FeedInfo & part2 & vbCrLf
                        FeedInfo = FeedInfo & part9 & vbCrLf
                        FeedInfo = FeedInfo & part11 & vbCrLf
                        FeedInfo = FeedInfo & part12 & vbCrLf
                        FeedInfo = FeedInfo & part13 & vbCrLf
                        FeedInfo = FeedInfo & part14 & vbCrLf
                        FeedInfo = FeedInfo & part15 & vbCrLf
                        FeedInfo = FeedInfo & part16 & vbCrLf
                        FeedInfo = FeedInfo & part17 & vbCrLf
                        FeedInfo = FeedInfo & part18 & vbCrLf
                        FeedInfo = FeedInfo & part19 & vbCrLf

                    ' Every other single feed gets price, type and 24 further values, each rounded
                    ' to two decimals.
                    Case Else
                        part2 = RM.GetString("Feed Type") & ":  " & RM.GetString(F_Feed.FeedType)
                        part3 = RM.GetString("DM") & ":  " & Format(F_Feed.DM, "0.00")
                        ' Conc and Forage come right after DM, and CP sits between Forage and SP.
                        ' The output order follows the appends below, not the part numbers.
                        part60 = RM.GetString("Conc") & ":  " & Format(F_Feed.Conc, "0.00")
                        part61 = RM.GetString("Forage") & ":  " & Format(F_Feed.Forage, "0.00")
                        part4 = RM.GetString("CP") & ":  " & Format(F_Feed.CP, "0.00")
                        part62 = RM.GetString("SP") & ":  " & Format(F_Feed.SP, "0.00")
                        part5 = RM.GetString("Ether Extract") & ":  " & Format(F_Feed.EE, "0.00")
                        part63 = RM.GetString("CHO-B3 kd") & ":  " & Format(F_Feed.CHO_B3_kd, "0.00")
                        ' The line labelled Ammonia shows the NPN property, so the label key and
                        ' the property name differ here.
                        part64 = RM.GetString("Ammonia") & ":  " & Format(F_Feed.NPN, "0.00")
                        part65 = RM.GetString("ADIP") & ":  " & Format(F_Feed.ADIP, "0.00")
                        part66 = RM.GetString("NDIP") & ":  " & Format(F_Feed.NDIP, "0.00")
                        part67 = RM.GetString("NFC") & ":  " & Format(F_Feed.NFC, "0.00")
                        part68 = RM.GetString("Acetic") & ":  " & Format(F_Feed.Acetic, "0.00")
                        part69 = RM.GetString("Propionic") & ":  " & Format(F_Feed.Propionic, "0.00")
                        part70 = RM.GetString("Butyric") & ":  " & Format(F_Feed.Butyric, "0.00")
                        part71 = RM.GetString("Lactic") & ":  " & Format(F_Feed.Lactic, "0.00")
                        part72 = RM.GetString("Other OAs") & ":  " & Format(F_Feed.OtherOas, "0.00")
                        part73 = RM.GetString("Sugar") & ":  " & Format(F_Feed.Sugar, "0.00")
                        part74 = RM.GetString("Starch") & ":  " & Format(F_Feed.Starch, "0.00")
                        part75 = RM.GetString("Soluble Fiber") & ":  " & Format(F_Feed.SolFiber, "0.00")
                        part76 = RM.GetString("ADF") & ":  " & Format(F_Feed.ADF, "0.00")
                        part6 = RM.GetString("aNDFom") & ":  " & Format(F_Feed.NDF, "0.00") 'changed from peNDF
                        part77 = RM.GetString("peNDF") & ":  " & Format(F_Feed.peNDF, "0.00")
                        part78 = RM.GetString("Lignin") & ":  " & Format(F_Feed.Lignin, "0.00")
                        part7 = RM.GetString("Ash") & ":  " & Format(F_Feed.Ash, "0.00")

                        ' Appends run in display order: price, type, DM, Conc, Forage, CP, SP,
                        ' ether extract, then CHO-B3 kd through Lignin, with Ash last.
                        FeedInfo = FeedInfo & part1 & vbCrLf
                        FeedInfo = FeedInfo & part2 & vbCrLf
                        FeedInfo = FeedInfo & part3 & vbCrLf
                        FeedInfo = FeedInfo & part60 & vbCrLf
                        FeedInfo = FeedInfo & part61 & vbCrLf
                        FeedInfo = FeedInfo & part4 & vbCrLf
                        FeedInfo = FeedInfo & part62 & vbCrLf
                        FeedInfo = FeedInfo & part5 & vbCrLf
                        FeedInfo = FeedInfo & part63 & vbCrLf
                        FeedInfo = FeedInfo & part64 & vbCrLf
                        FeedInfo = FeedInfo & part65 & vbCrLf
                        FeedInfo = FeedInfo & part66 & vbCrLf
                        FeedInfo = FeedInfo & part67 & vbCrLf
                        FeedInfo = FeedInfo & part68 & vbCrLf
                        FeedInfo = FeedInfo & part69 & vbCrLf
                        FeedInfo = FeedInfo & part70 & vbCrLf
                        FeedInfo = FeedInfo & part71 & vbCrLf
                        FeedInfo = FeedInfo & part72 & vbCrLf
                        FeedInfo = FeedInfo & part73 & vbCrLf
                        FeedInfo = FeedInfo & part74 & vbCrLf
                        FeedInfo = FeedInfo & part75 & vbCrLf
                        FeedInfo = FeedInfo & part76 & vbCrLf
                        FeedInfo = FeedInfo & part6 & vbCrLf
                        FeedInfo = FeedInfo & part77 & vbCrLf
                        FeedInfo = FeedInfo & part78 & vbCrLf
                        FeedInfo = FeedInfo & part7 & vbCrLf
                End Select

            Else ' feed is a Mix
                ' An unprotected mix always gets this full-profile layout whatever its ingredients
                ' are; the FeedType cases above apply only to single feeds.
                part2 = RM.GetString("Feed Type") & ":  " & RM.GetString("Mix")
                part3 = RM.GetString("DM") & ":  " & Format(F_Com.DM, "0.00")
                part60 = RM.GetString("Conc") & ":  " & Format(F_Com.Conc, "0.00")
                part61 = RM.GetString("Forage") & ":  " & Format(F_Com.Forage, "0.00")
                part4 = RM.GetString("CP") & ":  " & Format(F_Com.CP, "0.00")
                part62 = RM.GetString("SP") & ":  " & Format(F_Com.SP, "0.00")
                part5 = RM.GetString("Ether Extract") & ":  " & Format(F_Com.EE, "0.00")
                ' A mix shows no CHO-B3 kd number; the N/A label fills the line, keeping the same
                ' 26-line shape as a single feed's full profile.
                part63 = RM.GetString("CHO-B3 kd") & ":  " & RM.GetString("N/A")
                part64 = RM.GetString("Ammonia") & ":  " & Format(F_Com.NPN, "0.00")
                part65 = RM.GetString("ADIP") & ":  " & Format(F_Com.ADIP, "0.00")
                part66 = RM.GetString("NDIP") & ":  " & Format(F_Com.NDIP, "0.00")
                part67 = RM.GetString("NFC") & ":  " & Format(F_Com.NFC, "0.00")
                part68 = RM.GetString("Acetic") & ":  " & Format(F_Com.Acetic, "0.00")
                part69 = RM.GetString("Propionic") & ":  " & Format(F_Com.Propionic, "0.00")
                part70 = RM.GetString("Butyric") & ":  " & Format(F_Com.Butyric, "0.00")
                part71 = RM.GetString("Lactic") & ":  " & Format(F_Com.Lactic, "0.00")
                part72 = RM.GetString("Other OAs") & ":  " & Format(F_Com.OtherOas, "0.00")
                part73 = RM.GetString("Sugar") & ":  " & Format(F_Com.Sugar, "0.00")
                part74 = RM.GetString("Starch") & ":  " & Format(F_Com.Starch, "0.00")
                part75 = RM.GetString("Soluble Fiber") & ":  " & Format(F_Com.SolFiber, "0.00")
                part76 = RM.GetString("ADF") & ":  " & Format(F_Com.ADF, "0.00")
                part6 = RM.GetString("aNDFom") & ":  " & Format(F_Com.NDF, "0.00") 'changed from peNDF
                part77 = RM.GetString("peNDF") & ":  " & Format(F_Com.peNDF, "0.00")
                part78 = RM.GetString("Lignin") & ":  " & Format(F_Com.Lignin, "0.00")
                part7 = RM.GetString("Ash") & ":  " & Format(F_Com.Ash, "0.00")

                ' Same line order as the single-feed full profile, so the two summaries line up
                ' row for row.
                FeedInfo = FeedInfo & part1 & vbCrLf
                FeedInfo = FeedInfo & part2 & vbCrLf
                FeedInfo = FeedInfo & part3 & vbCrLf
                FeedInfo = FeedInfo & part60 & vbCrLf
                FeedInfo = FeedInfo & part61 & vbCrLf
                FeedInfo = FeedInfo & part4 & vbCrLf
                FeedInfo = FeedInfo & part62 & vbCrLf
                FeedInfo = FeedInfo & part5 & vbCrLf
                FeedInfo = FeedInfo & part63 & vbCrLf
                FeedInfo = FeedInfo & part64 & vbCrLf
                FeedInfo = FeedInfo & part65 & vbCrLf
                FeedInfo = FeedInfo & part66 & vbCrLf
                FeedInfo = FeedInfo & part67 & vbCrLf
                FeedInfo = FeedInfo & part68 & vbCrLf
                FeedInfo = FeedInfo & part69 & vbCrLf
                FeedInfo = FeedInfo & part70 & vbCrLf
                FeedInfo = FeedInfo & part71 & vbCrLf
                FeedInfo = FeedInfo & part72 & vbCrLf
                FeedInfo = FeedInfo & part73 & vbCrLf
                FeedInfo = FeedInfo & part74 & vbCrLf
                FeedInfo = FeedInfo & part75 & vbCrLf
                FeedInfo = FeedInfo & part76 & vbCrLf
                FeedInfo = FeedInfo & part6 & vbCrLf
                FeedInfo = FeedInfo & part77 & vbCrLf
                FeedInfo = FeedInfo & part78 & vbCrLf
                ' Every appended line, including this last one, ends in CRLF, so the message text
                ' ends with a line break. MsgBox then shows it modally with an OK button only,
                ' under the Feed Summary label.
                FeedInfo = FeedInfo & part7 & vbCrLf

            End If

            ' Show result
            MsgBox(FeedInfo, MsgBoxStyle.OkOnly, RM.GetString("Feed Summary"))
        End If

    End Sub
End Class 'frmImportFeedAnalyses
