' Looks up one value of a single farm feed by a text tag, so feed analyses can be read by field
' name instead of by property. The function first checks that the feed ID is on the farm and that
' the feed is not composite. It then fetches the feed record through FarmDB_Get_Feed and picks a
' property with one Select Case. A missing feed, a composite feed and an unrecognised tag all give
' Nothing, so callers cannot tell these three cases apart from the result alone.
Option Strict Off
Option Explicit On

Imports JALNENEX.Cattle_Class_Library
Imports dotCattle_to_Feedsheets.dts_Fields
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Drawing.Text
Imports Newtonsoft.Json
Imports FarPoint.Win.Spread.Model
Partial Module mod_ImportFeedAnalyses


    ''' <summary>
    ''' With no As clause and Option Strict Off, the function returns Object. Strings, numbers and
    ''' the converted price all come back boxed, and callers must convert the result themselves.
    ''' </summary>
    Public Function GetFeedValFromTag_JALNENEX_Format(ByVal FeedID As String, ByVal Tag As String)
        ' This runs before Farm.Feed(FeedID) is indexed, so the lookups below only see an ID the
        ' farm holds.
        If Farm.Contains_Feed(FeedID) = False Then
            ' Returning here means the Farm.Feed(FeedID) indexing below is never reached for an ID
            ' the farm lacks.
            Return Nothing
        End If
        ' Composite feeds are turned away before any database fetch. No tag, not even FeedType or
        ' UnitPrice, gives a value for a composite.
        If Farm.Feed(FeedID).IsComposite Then
            Return Nothing
        End If

        ' Every value below comes from the clsFeed that FarmDB_Get_Feed returns, not from the
        ' farm's own entry. A tag therefore reflects whatever that call loads for this feed.
        Dim TheFeed As clsFeed = FarmDB_Get_Feed(Farm.Feed(FeedID))
        ' Tags must match a Case label as written. A tag matching no label falls through to Case
        ' Else.
        Select Case Tag
            Case "FeedType" : Return TheFeed.FeedType
            ' UnitPrice is the only tag whose value is transformed before it is returned.
            ' BasePrice goes through DisplayPerTon, and every other tag returns the stored
            ' property as it is.
            Case "UnitPrice" : Return DisplayPerTon(TheFeed.BasePrice)
            Case "DM" : Return TheFeed.DM
            Case "Conc" : Return TheFeed.Conc
            Case "Forage" : Return TheFeed.Forage
            Case "CP" : Return TheFeed.CP
            Case "SP" : Return TheFeed.SP
            ' Three different tags, "NPN", "Ammonia" and "NH3", all return the same NPN property.
            Case "NPN", "Ammonia", "NH3" : Return TheFeed.NPN
            Case "ADIP" : Return TheFeed.ADIP
            Case "NDIP" : Return TheFeed.NDIP
            Case "ADIP_DM" : Return TheFeed.ADIP_DM
            Case "NDIP_DM" : Return TheFeed.NDIP_DM
            Case "NFC" : Return TheFeed.NFC
            Case "Acetic" : Return TheFeed.Acetic
            Case "Propionic" : Return TheFeed.Propionic
            Case "Butyric" : Return TheFeed.Butyric
            Case "Lactic" : Return TheFeed.Lactic
            Case "OtherOas" : Return TheFeed.OtherOas
            Case "Sugar" : Return TheFeed.Sugar
            Case "Starch" : Return TheFeed.Starch
            Case "SolFiber" : Return TheFeed.SolFiber
            Case "ADF" : Return TheFeed.ADF
            Case "NDF" : Return TheFeed.NDF
            ' The tag "pef" does not share its property's name. It returns peNDF.
            Case "pef" : Return TheFeed.peNDF
            Case "Lignin" : Return TheFeed.Lignin
            Case "Lignin_DM" : Return TheFeed.Lignin_DM
            Case "Ash" : Return TheFeed.Ash
            Case "Met" : Return TheFeed.Met
            Case "Lys" : Return TheFeed.Lys
            Case "Arg" : Return TheFeed.Arg
            Case "Thr" : Return TheFeed.Thr
            Case "Leu" : Return TheFeed.Leu
            Case "Ile" : Return TheFeed.Ile
            Case "Val" : Return TheFeed.Val
            Case "His" : Return TheFeed.His
            Case "Phe" : Return TheFeed.Phe
            Case "Trp" : Return TheFeed.Trp
            ' The _DM tags for these three amino acids return the spelled-out properties (Leucine,
            ' Isoleucine, Valine). The short tags Leu, Ile and Val above return the short-named
            ' properties instead.
            Case "Leu_DM" : Return TheFeed.Leucine
            Case "Ile_DM" : Return TheFeed.Isoleucine
            Case "Val_DM" : Return TheFeed.Valine
            Case "EE" : Return TheFeed.EE
            Case "TFA_EE" : Return TheFeed.TFA_EE
            Case "TFA_DM" : Return TheFeed.TFA_DM
            Case "Glycerol" : Return TheFeed.Glycerol
            Case "Pigment" : Return TheFeed.Pigment
            Case "C12_0" : Return TheFeed.C12_0
            Case "C14_0" : Return TheFeed.C14_0
            Case "C16_0" : Return TheFeed.C16_0
            Case "C16_1" : Return TheFeed.C16_1
            Case "C18_0" : Return TheFeed.C18_0
            Case "C18_1_Trans" : Return TheFeed.C18_1_Trans
            Case "C18_1_Cis" : Return TheFeed.C18_1_Cis
            Case "C18_2" : Return TheFeed.C18_2
            Case "C18_3" : Return TheFeed.C18_3
            Case "OtherLipid" : Return TheFeed.OtherLipid
            Case "Ca" : Return TheFeed.Ca
            Case "P" : Return TheFeed.P
            Case "Mg" : Return TheFeed.Mg
            Case "K" : Return TheFeed.K
            Case "S" : Return TheFeed.S
            Case "Na" : Return TheFeed.Na
            Case "Cl" : Return TheFeed.Cl
            Case "Fe" : Return TheFeed.Fe
            Case "Zn" : Return TheFeed.Zn
            Case "Cu" : Return TheFeed.Cu
            Case "Mn" : Return TheFeed.Mn
            Case "Se" : Return TheFeed.Se
            Case "Co" : Return TheFeed.Co
            Case "I" : Return TheFeed.I
            Case "VitA" : Return TheFeed.VitA
            Case "VitD" : Return TheFeed.VitD
            Case "VitE" : Return TheFeed.VitE
            Case "CHO_A1_kd" : Return TheFeed.CHO_A1_kd
            Case "CHO_A2_kd" : Return TheFeed.CHO_A2_kd
            Case "CHO_A3_kd" : Return TheFeed.CHO_A3_kd
            Case "CHO_A4_kd" : Return TheFeed.CHO_A4_kd
            Case "CHO_B1_kd" : Return TheFeed.CHO_B1_kd
            Case "CHO_B2_kd" : Return TheFeed.CHO_B2_kd
            Case "CHO_B3_kd" : Return TheFeed.CHO_B3_kd
            Case "CHO_C_kd" : Return TheFeed.CHO_C_kd
            ' Protein rate tags and properties are paired by position rather than by name. For
            ' example, Prt_A1_kd returns Prot_A_kd, Prt_A2_kd returns Prot_B1_kd, Prt_B1_kd
            ' returns Prot_B2_kd and Prt_B2_kd returns Prot_B3_kd. Only Prt_C_kd matches its
            ' property's name.
            Case "Prt_A1_kd" : Return TheFeed.Prot_A_kd
            Case "Prt_A2_kd" : Return TheFeed.Prot_B1_kd
            Case "Prt_B1_kd" : Return TheFeed.Prot_B2_kd
            Case "Prt_B2_kd" : Return TheFeed.Prot_B3_kd
            Case "Prt_C_kd" : Return TheFeed.Prot_C_kd
            Case "LipolysisRate" : Return TheFeed.LipolysisRate
            Case "AdjFactor" : Return TheFeed.AdjFactor
            Case "CHO_A1_ID" : Return TheFeed.CHO_A1_ID
            Case "CHO_A2_ID" : Return TheFeed.CHO_A2_ID
            Case "CHO_A3_ID" : Return TheFeed.CHO_A3_ID
            Case "CHO_A4_ID" : Return TheFeed.CHO_A4_ID
            Case "CHO_B1_ID" : Return TheFeed.CHO_B1_ID
            Case "CHO_B2_ID" : Return TheFeed.CHO_B2_ID
            Case "CHO_B3_ID" : Return TheFeed.CHO_B3_ID
            Case "CHO_C_ID" : Return TheFeed.CHO_C_ID
            ' The _ID protein tags follow the same positional pairing as the _kd tags. Prt_A1_ID
            ' returns Prot_A_ID, and so on through Prt_B2_ID, which returns Prot_B3_ID.
            Case "Prt_A1_ID" : Return TheFeed.Prot_A_ID
            Case "Prt_A2_ID" : Return TheFeed.Prot_B1_ID
            Case "Prt_B1_ID" : Return TheFeed.Prot_B2_ID
            Case "Prt_B2_ID" : Return TheFeed.Prot_B3_ID
            Case "Prt_C_ID" : Return TheFeed.Prot_C_ID
            Case "Fat_ID" : Return TheFeed.Fat_ID
            Case "Ash_ID" : Return TheFeed.Ash_ID
            Case "C12_0_ID" : Return TheFeed.C12_0_ID
            Case "C14_0_ID" : Return TheFeed.C14_0_ID
            Case "C16_0_ID" : Return TheFeed.C16_0_ID
            Case "C16_1_ID" : Return TheFeed.C16_1_ID
            Case "C18_0_ID" : Return TheFeed.C18_0_ID
            Case "C18_1_Trans_ID" : Return TheFeed.C18_1_Trans_ID
            Case "C18_1_Cis_ID" : Return TheFeed.C18_1_Cis_ID
            Case "C18_2_ID" : Return TheFeed.C18_2_ID
            Case "C18_3_ID" : Return TheFeed.C18_3_ID
            Case "OtherLipid_ID" : Return TheFeed.OtherLipid_ID
            ' Each _BioAvail tag returns the same-named property. A new mineral or vitamin needs
            ' its own Case line here to become readable by tag.
            Case "Ca_BioAvail" : Return TheFeed.Ca_BioAvail
            Case "P_BioAvail" : Return TheFeed.P_BioAvail
            Case "Mg_BioAvail" : Return TheFeed.Mg_BioAvail
            Case "K_BioAvail" : Return TheFeed.K_BioAvail
            Case "S_BioAvail" : Return TheFeed.S_BioAvail
            Case "Na_BioAvail" : Return TheFeed.Na_BioAvail
            Case "Cl_BioAvail" : Return TheFeed.Cl_BioAvail
            Case "Fe_BioAvail" : Return TheFeed.Fe_BioAvail
            Case "Zn_BioAvail" : Return TheFeed.Zn_BioAvail
            Case "Cu_BioAvail" : Return TheFeed.Cu_BioAvail
            Case "Mn_BioAvail" : Return TheFeed.Mn_BioAvail
            Case "Se_BioAvail" : Return TheFeed.Se_BioAvail
            Case "Co_BioAvail" : Return TheFeed.Co_BioAvail
            Case "I_BioAvail" : Return TheFeed.I_BioAvail
            Case "VitA_BioAvail" : Return TheFeed.VitA_BioAvail
            Case "VitD_BioAvail" : Return TheFeed.VitD_BioAvail
            Case "VitE_BioAvail" : Return TheFeed.VitE_BioAvail
            Case "Monensin" : Return TheFeed.Monensin
            Case "Lasalocid" : Return TheFeed.Lasalocid
            Case "Decoquinate" : Return TheFeed.Decoquinate
            Case "Yeast" : Return TheFeed.Yeast
            Case "Beta_Agonist" : Return TheFeed.Beta_Agonist
            Case "Virginiamycin" : Return TheFeed.Virginiamycin
            Case "Aureomycin" : Return TheFeed.Aureomycin
            Case "Chlortetracycline" : Return TheFeed.Chlortetracycline
            Case "Oxytetracycline" : Return TheFeed.Oxytetracycline
            Case "Salinomycin" : Return TheFeed.Salinomycin
            Case "Zinc_Bacitracin" : Return TheFeed.Zinc_Bacitracin
            Case "Niacin" : Return TheFeed.Niacin
            Case "Biotin" : Return TheFeed.Biotin
            Case "Choline" : Return TheFeed.Choline
            Case "Chromium" : Return TheFeed.Chromium
            Case "Org_Chromium" : Return TheFeed.Org_Chromium
            Case "Org_Zinc" : Return TheFeed.Org_Zinc
            Case "Org_Copper" : Return TheFeed.Org_Copper
            Case "Org_Manganese" : Return TheFeed.Org_Manganese
            Case "Org_Selenium" : Return TheFeed.Org_Selenium
            Case "Org_Cobalt" : Return TheFeed.Org_Cobalt
            Case "Enzymes" : Return TheFeed.Enzymes
            Case "Toxin_Binders" : Return TheFeed.Toxin_Binders
            Case "Flavor" : Return TheFeed.Flavor
            Case "Inputted_DCAD1" : Return TheFeed.Inputted_DCAD1
            Case "Inputted_DCAD2" : Return TheFeed.Inputted_DCAD2
            ' The tag "NEL3X" returns the property NEl_3X, whose name differs in case and has an
            ' underscore.
            Case "NEL3X" : Return TheFeed.NEl_3X
            ' Any tag not listed returns Nothing, just as for a missing or composite feed. Adding
            ' a new field to clsFeed does not make it readable by tag until a Case line is added
            ' above.
            Case Else : Return Nothing
        End Select
    End Function

End Module
