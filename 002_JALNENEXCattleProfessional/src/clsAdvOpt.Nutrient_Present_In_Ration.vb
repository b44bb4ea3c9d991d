' Checks whether any feed in a candidate list actually supplies a named nutrient, so a constraint
' on a nutrient the ration cannot provide can be reported instead of being sent to the optimizer.
' The nutrient name picks which property to read from each listed feed in the cattle object's
' ration, whether the entry is a single feed or a composite. The loop stops at the first feed with
' a positive value and returns an empty string. If no feed qualifies, including when the list is
' empty, the result is a labelled "not supplied" message. Names the selector does not recognise
' also give an empty string.
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle.Professional.mod_LinearOptimizer

Partial Public Class clsAdvOpt

    ''' <summary>
    ''' Returns "" when the nutrient is supplied or when NC_Name is not handled, and "label:
    ''' Nutrient not supplied by ration." otherwise. Only the sign of each feed's value matters, not
    ''' how much the ration contains.
    ''' </summary>
    Private Shared Function Nutrient_Present_In_Ration(ByVal NC_Name As String, ByVal C As clsCattle, ByVal FCs As List(Of AdvOpt_FC)) As String
        ' An empty feed list cannot supply anything, so the message is returned without looking up
        ' the ration.
        If FCs.Count = 0 Then
            Return Get_NC_Label(NC_Name) & ":  " & RM.GetString("Nutrient not supplied by ration.")
        End If

        ' F holds the key used to look up the current entry in C.Ration.Feeds.
        Dim F As String
        ' R_Val is declared outside the loop but is reassigned on every pass that reaches the
        ' threshold test, so a value from an earlier feed is never reused.
        Dim R_Val As Single

        ' Feeds are checked in list order, and the scan ends at the first one with a positive
        ' value. For example, with Starch values 0 then 12.5, the first pass continues and the
        ' second returns "".
        For FC As Integer = 0 To FCs.Count - 1
            F = FCs(FC).FeedID
            ' Names are compared exactly as written, so spelling and case must match a Case label.
            ' Labels that share a Case, such as the unit variants of one amino acid or mineral,
            ' all test the same underlying feed property.
            Select Case NC_Name
                Case "NFC"
                    ' Every branch uses the same pattern. An entry that is a clsFeed is read
                    ' through clsFeed, and anything else is cast to clsComposite. The If operator
                    ' evaluates only the chosen branch, but an entry of any other type would make
                    ' the clsComposite cast fail at run time.
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).NFC, CType(C.Ration.Feeds(F), clsComposite).NFC)
                Case "peNDF"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).peNDF, CType(C.Ration.Feeds(F), clsComposite).peNDF)
                Case "NDF (%DM)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).NDF, CType(C.Ration.Feeds(F), clsComposite).NDF)
                Case "Lactic"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Lactic, CType(C.Ration.Feeds(F), clsComposite).Lactic)
                Case "Sugar"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Sugar, CType(C.Ration.Feeds(F), clsComposite).Sugar)
                Case "Starch"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Starch, CType(C.Ration.Feeds(F), clsComposite).Starch)
                Case "Sol. Fiber"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).SolFiber, CType(C.Ration.Feeds(F), clsComposite).SolFiber)
                Case "CHO-C"
                    ' CHO-C is read only from single feeds. Composites count as 0 here, so a
                    ' ration made only of composites always gets the message for this nutrient.
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).CHO_C, 0.0)
                Case "EE"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).EE, CType(C.Ration.Feeds(F), clsComposite).EE)

                ' The %Rqd, %MP and gram forms are different constraint units for one amino acid.
                ' Presence depends only on the feed's stored amount, so all three forms read the
                ' same property.
                Case "MET (%Rqd)", "MET (%MP)", "MET (g)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Met, CType(C.Ration.Feeds(F), clsComposite).Met)

                Case "LYS (%Rqd)", "LYS (%MP)", "LYS (g)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Lys, CType(C.Ration.Feeds(F), clsComposite).Lys)
                Case "ARG (%Rqd)", "ARG (%MP)", "ARG (g)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Arg, CType(C.Ration.Feeds(F), clsComposite).Arg)
                Case "THR (%Rqd)", "THR (%MP)", "THR (g)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Thr, CType(C.Ration.Feeds(F), clsComposite).Thr)
                Case "LEU (%Rqd)", "LEU (%MP)", "LEU (g)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Leu, CType(C.Ration.Feeds(F), clsComposite).Leu)
                Case "ILE (%Rqd)", "ILE (%MP)", "ILE (g)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Ile, CType(C.Ration.Feeds(F), clsComposite).Ile)
                Case "VAL (%Rqd)", "VAL (%MP)", "VAL (g)", "Val (g)" ' to accommodate case difference in PRM profile variable name for VAL (g)
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Val, CType(C.Ration.Feeds(F), clsComposite).Val)
                Case "HIS (%Rqd)", "HIS (%MP)", "HIS (g)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).His, CType(C.Ration.Feeds(F), clsComposite).His)
                Case "PHE (%Rqd)", "PHE (%MP)", "PHE (g)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Phe, CType(C.Ration.Feeds(F), clsComposite).Phe)
                Case "TRP (%Rqd)", "TRP (%MP)", "TRP (g)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Trp, CType(C.Ration.Feeds(F), clsComposite).Trp)

                Case "Ash"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Ash, CType(C.Ration.Feeds(F), clsComposite).Ash)

                ' Both forage entries, "Forage (%DM)" and "ForageNDF (%NDF)", test the feed's
                ' Forage value. A feed with Forage 0 therefore counts as not supplying either one.
                Case "Forage (%DM)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Forage, CType(C.Ration.Feeds(F), clsComposite).Forage)
                Case "ForageNDF (%NDF)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Forage, CType(C.Ration.Feeds(F), clsComposite).Forage)
                ' Plain "NDF" reads the same property as "NDF (%DM)", so either spelling of the
                ' constraint gives the same result.
                Case "NDF"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).NDF, CType(C.Ration.Feeds(F), clsComposite).NDF)

                Case "CP (%)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).CP, CType(C.Ration.Feeds(F), clsComposite).CP)
                Case "SP (%CP)", "SP"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).SP, CType(C.Ration.Feeds(F), clsComposite).SP)

                ' For each macro-mineral, the %DM and %Rqd forms share the same feed property. The
                ' trace minerals below follow the same rule for their ppm and %Rqd forms.
                Case "Ca (%DM)", "Ca (%Rqd)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Ca, CType(C.Ration.Feeds(F), clsComposite).Ca)
                Case "P (%DM)", "P (%Rqd)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).P, CType(C.Ration.Feeds(F), clsComposite).P)
                Case "K (%DM)", "K (%Rqd)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).K, CType(C.Ration.Feeds(F), clsComposite).K)
                Case "Mg (%DM)", "Mg (%Rqd)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Mg, CType(C.Ration.Feeds(F), clsComposite).Mg)
                Case "S (%DM)", "S (%Rqd)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).S, CType(C.Ration.Feeds(F), clsComposite).S)
                Case "Na (%DM)", "Na (%Rqd)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Na, CType(C.Ration.Feeds(F), clsComposite).Na)
                Case "Cl (%DM)", "Cl (%Rqd)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Cl, CType(C.Ration.Feeds(F), clsComposite).Cl)

                Case "Fe (ppm)", "Fe (%Rqd)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Fe, CType(C.Ration.Feeds(F), clsComposite).Fe)
                Case "Zn (ppm)", "Zn (%Rqd)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Zn, CType(C.Ration.Feeds(F), clsComposite).Zn)
                Case "Co (ppm)", "Co (%Rqd)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Co, CType(C.Ration.Feeds(F), clsComposite).Co)
                Case "I (ppm)", "I (%Rqd)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).I, CType(C.Ration.Feeds(F), clsComposite).I)
                Case "Mn (ppm)", "Mn (%Rqd)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Mn, CType(C.Ration.Feeds(F), clsComposite).Mn)
                Case "Se (ppm)", "Se (%Rqd)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Se, CType(C.Ration.Feeds(F), clsComposite).Se)
                Case "Cu (ppm)", "Cu (%Rqd)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Cu, CType(C.Ration.Feeds(F), clsComposite).Cu)

                ' Each vitamin accepts both its bare name and its %Rqd form, and both read one
                ' property.
                Case "Vit-A", "Vit-A (%Rqd)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).VitA, CType(C.Ration.Feeds(F), clsComposite).VitA)
                Case "Vit-D", "Vit-D (%Rqd)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).VitD, CType(C.Ration.Feeds(F), clsComposite).VitD)
                Case "Vit-E", "Vit-E (%Rqd)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).VitE, CType(C.Ration.Feeds(F), clsComposite).VitE)
                Case "Biotin (ppm)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Biotin, CType(C.Ration.Feeds(F), clsComposite).Biotin)
                Case "Niacin (%DM)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Niacin, CType(C.Ration.Feeds(F), clsComposite).Niacin)
                Case "Chromium (ppm)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Chromium, CType(C.Ration.Feeds(F), clsComposite).Chromium)
                Case "Choline (ppm)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Choline, CType(C.Ration.Feeds(F), clsComposite).Choline)
                Case "Monensin (mg/day)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Monensin, CType(C.Ration.Feeds(F), clsComposite).Monensin)

                ' DCAD values are tested with the same positive-only rule as everything else. A
                ' feed whose DCAD value is zero or negative does not count as supplying it.
                Case "DCAD1 (meq/kg)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).DCAD1, CType(C.Ration.Feeds(F), clsComposite).DCAD1)
                Case "DCAD2 (meq/kg)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).DCAD2, CType(C.Ration.Feeds(F), clsComposite).DCAD2)

                ' The Org_ entries read each feed's organic-share property, so supply here means a
                ' feed has a positive organic portion of that mineral, not just the mineral
                ' itself.
                Case "Org_Zn (%Zn)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Org_Zinc, CType(C.Ration.Feeds(F), clsComposite).Org_Zinc)
                Case "Org_Se (%Se)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Org_Selenium, CType(C.Ration.Feeds(F), clsComposite).Org_Selenium)
                Case "Org_Co (%Co)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Org_Cobalt, CType(C.Ration.Feeds(F), clsComposite).Org_Cobalt)
                Case "Org_Mn (%Mn)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Org_Manganese, CType(C.Ration.Feeds(F), clsComposite).Org_Manganese)
                Case "Org_Cu (%Cu)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Org_Copper, CType(C.Ration.Feeds(F), clsComposite).Org_Copper)
                Case "Org_Chromium (%Chromium)"
                    R_Val = If(TypeOf C.Ration.Feeds(F) Is clsFeed, CType(C.Ration.Feeds(F), clsFeed).Org_Chromium, CType(C.Ration.Feeds(F), clsComposite).Org_Chromium)

                ' An unrecognised name returns "" on the very first feed, so no "not supplied"
                ' message is produced for it. Adding a new constraint name requires a matching
                ' Case here, or it will always pass this check.
                Case Else
                    Return ""
            End Select
            ' Only a strictly positive value counts. For example, values of 0, -3 and 0 across
            ' three feeds all fall through and lead to the message.
            If R_Val > 0 Then Return ""
        Next FC
        ' Reached only when every listed feed had a value of zero or less for a recognised
        ' nutrient. The text matches the empty-list case at the top, so callers see the same
        ' message either way.
        Return Get_NC_Label(NC_Name) & ":  " & RM.GetString("Nutrient not supplied by ration.")
    End Function
End Class
