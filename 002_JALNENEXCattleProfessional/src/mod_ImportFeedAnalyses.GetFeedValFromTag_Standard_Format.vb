' Finds a feed on the farm by ID, loads its full record through FarmDB_Get_Feed, and returns the
' one analysis value named by an import tag. Tags are matched against a fixed table, and several
' tags read the same property. A missing feed, a composite feed or an unmatched tag all yield
' Nothing, so callers must check for Nothing before using the result.
Partial Module mod_ImportFeedAnalyses

    ''' <summary>
    ''' Returns Object so that each property's value can be handed back through one signature, with
    ''' Nothing as the shared "no value" result.
    ''' </summary>
    Public Function GetFeedValFromTag_Standard_Format(ByVal FeedID As String, ByVal Tag As String) As Object

        If Farm.Contains_Feed(FeedID) = False Then
            Return Nothing
        Else
            ' Composite feeds return Nothing before any database read, so no tag yields a value
            ' for them.
            If Farm.Feed(FeedID).IsComposite = True Then
                Return Nothing
            End If
        End If

        ' The value comes from the record returned by FarmDB_Get_Feed, not from the Farm.Feed
        ' entry itself, and every call repeats this load, so reading many tags for one feed loads
        ' it once per tag.
        Dim NewFeed As Cattle_Class_Library.clsFeed = FarmDB_Get_Feed(Farm.Feed(FeedID))

        ' The first matching Case returns at once, and many tags share a property: "NDF_OM", "NDF"
        ' and "aNDFom" all return NDF, and "Fat_EE" and "Fat_AH" both return EE.
        Select Case Tag
            Case "DM" : Return NewFeed.DM
            Case "Propionic" : Return NewFeed.Propionic
            Case "CP" : Return NewFeed.CP
            Case "SP_CP" : Return NewFeed.SP
            Case "Fat_EE" : Return NewFeed.EE
            Case "Fat_AH" : Return NewFeed.EE
            Case "ADF" : Return NewFeed.ADF
            Case "NDF_OM" : Return NewFeed.NDF
            Case "NDF" : Return NewFeed.NDF
            Case "aNDFom" : Return NewFeed.NDF
            Case "Lignin_NDF" : Return NewFeed.Lignin
            Case "VitA_KIU_kg" : Return NewFeed.VitA
            Case "VitD_KIU_kg" : Return NewFeed.VitD
            Case "VitE_IU_kg" : Return NewFeed.VitE
            Case "NDFkd" : Return NewFeed.CHO_B3_kd
            Case "ADICP_CP" : Return NewFeed.ADIP
            Case "NDICP_CP" : Return NewFeed.NDIP
            Case "peNDF_NDF" : Return NewFeed.peNDF
            Case "Starchkd" : Return NewFeed.CHO_B1_kd
            Case "Sugar_ESC" : Return NewFeed.Sugar
            Case "Sugar_WSC" : Return NewFeed.Sugar
            Case "Starch" : Return NewFeed.Starch
            Case "Ash" : Return NewFeed.Ash
            Case "Ca" : Return NewFeed.Ca
            Case "P" : Return NewFeed.P
            Case "Mg" : Return NewFeed.Mg
            Case "K" : Return NewFeed.K
            Case "S" : Return NewFeed.S
            Case "Na" : Return NewFeed.Na
            Case "Cl" : Return NewFeed.Cl
            ' Both "Cl" and "CL" are listed, like the "DON_"/"Don_" pairs below, so either
            ' spelling matches whatever string comparison mode is in effect.
            Case "CL" : Return NewFeed.Cl
            Case "Fe" : Return NewFeed.Fe
            Case "Zn" : Return NewFeed.Zn
            Case "Cu" : Return NewFeed.Cu
            Case "Mn" : Return NewFeed.Mn
            Case "Se" : Return NewFeed.Se
            Case "Co" : Return NewFeed.Co
            Case "I" : Return NewFeed.I
            Case "Met_CP" : Return NewFeed.Met
            Case "Lys_CP" : Return NewFeed.Lys
            Case "Arg_CP" : Return NewFeed.Arg
            Case "Thr_CP" : Return NewFeed.Thr
            Case "Leu_CP" : Return NewFeed.Leu
            Case "Ile_CP" : Return NewFeed.Ile
            Case "Val_CP" : Return NewFeed.Val
            Case "His_CP" : Return NewFeed.His
            Case "Phe_CP" : Return NewFeed.Phe
            Case "Trp_CP" : Return NewFeed.Trp
            Case "C120_TFA" : Return NewFeed.C12_0
            Case "C140_TFA" : Return NewFeed.C14_0
            Case "C160_TFA" : Return NewFeed.C16_0
            Case "C161_TFA" : Return NewFeed.C16_1
            Case "C180_TFA" : Return NewFeed.C18_0
            Case "C181_TFA" : Return NewFeed.C18_1_Cis
            Case "C182_TFA" : Return NewFeed.C18_2
            Case "C183_TFA" : Return NewFeed.C18_3
            Case "OtherFA_TFA" : Return NewFeed.OtherLipid
            Case "Mcal_Nel" : Return NewFeed.NEl_3X
            ' The 2 mm and 4 mm variants of each time point read the same property, e.g.
            ' "rSTRD_IV_7hr_2mm" and "rSTRD_IV_7hr_4mm" both return dStarch7.
            Case "rSTRD_IV_2hr_2mm" : Return NewFeed.dStarch2
            Case "rSTRD_IV_2hr_4mm" : Return NewFeed.dStarch2
            Case "rSTRD_IV_7hr_2mm" : Return NewFeed.dStarch7
            Case "rSTRD_IV_7hr_4mm" : Return NewFeed.dStarch7
            ' At each hour the NDFDom and uNDFDom tags return the same dNDF property, e.g. both
            ' 30hr tags return dNDF_30HR.
            Case "NDFDom_IV_12hr" : Return NewFeed.dNDF_12HR
            Case "uNDFDom_IV_12hr" : Return NewFeed.dNDF_12HR
            Case "NDFDom_IV_30hr" : Return NewFeed.dNDF_30HR
            Case "uNDFDom_IV_30hr" : Return NewFeed.dNDF_30HR
            Case "NDFDom_IV_72hr" : Return NewFeed.dNDF_72HR
            Case "uNDFDom_IV_72hr" : Return NewFeed.dNDF_72HR
            Case "NDFDom_IV_120hr" : Return NewFeed.dNDF_120HR
            Case "uNDFDom_IV_120hr" : Return NewFeed.dNDF_120HR
            Case "NDFDom_IV_240hr" : Return NewFeed.dNDF_240HR
            Case "uNDFDom_IV_240hr" : Return NewFeed.dNDF_240HR
            Case "IUN_N" : Return NewFeed.IUN_Ross
            Case "Mo" : Return NewFeed.Molybdenum
            Case "Cr" : Return NewFeed.Chromium
            Case "AFBb1" : Return NewFeed.Aflatoxin_B1
            Case "AFBb2" : Return NewFeed.Aflatoxin_B2
            Case "AFBg1" : Return NewFeed.Aflatoxin_G1
            Case "AFBg2" : Return NewFeed.Aflatoxin_G2
            Case "DON_3Ac" : Return NewFeed.DON_3_Acetyl
            Case "Don_3Ac" : Return NewFeed.DON_3_Acetyl
            Case "DON_15Ac" : Return NewFeed.DON_15_Acetyl
            Case "Don_15Ac" : Return NewFeed.DON_15_Acetyl
            Case "T2tox" : Return NewFeed.T2
            Case "ZEA" : Return NewFeed.Zearalenone
            Case "Mold" : Return NewFeed.Mold
            ' TDN, NEg, NEm and RUP tags return the Inputted_ properties.
            Case "TDN" : Return NewFeed.Inputted_TDN
            Case "Mcal_Neg" : Return NewFeed.Inputted_NEg
            Case "NEGMcalkg" : Return NewFeed.Inputted_NEg
            Case "Mcal_Nem" : Return NewFeed.Inputted_NEm
            Case "NEMMcalkg" : Return NewFeed.Inputted_NEm
            Case "TFA_EE" : Return NewFeed.TFA_EE
            Case "TFA_DM" : Return NewFeed.TFA_DM
            Case "TFA" : Return NewFeed.TFA_DM
            Case "RUP" : Return NewFeed.Inputted_RUP
            Case "NPN" : Return NewFeed.NPN
            Case "Acetic" : Return NewFeed.Acetic
            Case "Butyric" : Return NewFeed.Butyric
            Case "Lactic" : Return NewFeed.Lactic
            Case "iNDF" : Return NewFeed.uNDF
            Case "uNDF" : Return NewFeed.uNDF
            ' Plain "DON" returns Vomitoxin, separate from the acetyl forms matched by the DON_3Ac
            ' and DON_15Ac tags.
            Case "DON" : Return NewFeed.Vomitoxin
            Case "StarchCB" : Return NewFeed.Calibrate_Starch
            Case "NDFCB" : Return NewFeed.Calibrate_Fiber
            Case "GPNCB" : Return NewFeed.GPN
            Case "FPNCB" : Return NewFeed.FPN
        End Select

        ' Reached only when no Case matched, such as a misspelled tag, and it returns the same
        ' Nothing as a missing feed, so the two cases look alike to the caller.
        Return Nothing

    End Function

End Module
