' Checks whether any feed in a candidate list carries a positive amount of the nutrient named by
' an optimizer constraint, so a constraint that no feed can satisfy is flagged before solving. The
' function walks the linFC list, looks each FeedID up in the ration's Feeds collection, and reads
' the property matching the constraint name from either a clsFeed or a clsComposite. The first
' feed with a positive value ends the search with an empty string. If no feed qualifies, it
' returns a warning built from Get_NC_Label and the localized text from RM.
Option Strict Off
Option Explicit On

Imports JALNENEX.Cattle_Class_Library


Partial Module mod_LinearOptimizer

    ''' <summary>
    ''' Determines whether the nutrient is supplied by at least part of the ration
    ''' </summary>
    ''' <returns>Returns an empty string if a feed supplies the nutrient, otherwise a warning message</returns>
    Private Function Nutrient_Present_In_Ration(NC_Name As String, C As clsCattle, FCs As List(Of linFC)) As String
        ' FI is the key into C.Ration.Feeds; each branch indexes the collection with it twice,
        ' once for the TypeOf test and once for the cast.
        Dim FI As String
        ' Suppliers holds only the current feed's value and is overwritten on every pass, never
        ' summed, so each feed is judged on its own.
        Dim Suppliers As Single

        ' With an empty list the loop is skipped and the warning is returned, even for a
        ' constraint name the Select below would not recognise.
        If FCs.Count > 0 Then
            ' Feeds are tested in list order. Because the first positive value returns at once,
            ' order changes only how many feeds are read, not the answer.
            For i As Integer = 0 To FCs.Count - 1
                ' Each FeedID must exist in C.Ration.Feeds. Any entry that is not a clsFeed is
                ' cast to clsComposite, so an entry of another type makes CType throw.
                FI = FCs.Item(i).FeedID
                ' Constraint names are matched as literal strings, so a new constraint label must
                ' be added here, or it falls into Case Else and never warns.
                Select Case NC_Name
                    ' Every case reads the same-named property from whichever class the feed is,
                    ' using the If operator so only the branch for the actual type is evaluated.
                    Case "NFC"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).NFC, CType(C.Ration.Feeds(FI), clsComposite).NFC)
                    Case "peNDF"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).peNDF, CType(C.Ration.Feeds(FI), clsComposite).peNDF)
                    Case "NDF (%DM)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).NDF, CType(C.Ration.Feeds(FI), clsComposite).NDF)
                    Case "Lactic"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Lactic, CType(C.Ration.Feeds(FI), clsComposite).Lactic)
                    Case "Sugar"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Sugar, CType(C.Ration.Feeds(FI), clsComposite).Sugar)
                    Case "Starch"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Starch, CType(C.Ration.Feeds(FI), clsComposite).Starch)
                    Case "Sol. Fiber"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).SolFiber, CType(C.Ration.Feeds(FI), clsComposite).SolFiber)
                    Case "CHO-C"
                        ' Composites always count as zero for CHO-C, so a candidate list made only
                        ' of composites always produces the warning for this constraint.
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).CHO_C, 0)
                    Case "EE"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).EE, CType(C.Ration.Feeds(FI), clsComposite).EE)
                    ' The %Rqd, %MP and gram forms of an amino acid all test one field, because
                    ' presence does not depend on the unit the constraint is expressed in.
                    Case "MET (%Rqd)", "MET (%MP)", "MET (g)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Met, CType(C.Ration.Feeds(FI), clsComposite).Met)
                    Case "LYS (%Rqd)", "LYS (%MP)", "LYS (g)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Lys, CType(C.Ration.Feeds(FI), clsComposite).Lys)
                    Case "ARG (%Rqd)", "ARG (%MP)", "ARG (g)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Arg, CType(C.Ration.Feeds(FI), clsComposite).Arg)
                    Case "THR (%Rqd)", "THR (%MP)", "THR (g)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Thr, CType(C.Ration.Feeds(FI), clsComposite).Thr)
                    Case "LEU (%Rqd)", "LEU (%MP)", "LEU (g)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Leu, CType(C.Ration.Feeds(FI), clsComposite).Leu)
                    Case "ILE (%Rqd)", "ILE (%MP)", "ILE (g)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Ile, CType(C.Ration.Feeds(FI), clsComposite).Ile)
                    ' Both "VAL (g)" and "Val (g)" are listed because the comparison is by exact
                    ' text, so each spelling in use needs its own entry.
                    Case "VAL (%Rqd)", "VAL (%MP)", "VAL (g)", "Val (g)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Val, CType(C.Ration.Feeds(FI), clsComposite).Val)
                    Case "HIS (%Rqd)", "HIS (%MP)", "HIS (g)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).His, CType(C.Ration.Feeds(FI), clsComposite).His)
                    Case "PHE (%Rqd)", "PHE (%MP)", "PHE (g)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Phe, CType(C.Ration.Feeds(FI), clsComposite).Phe)
                    Case "TRP (%Rqd)", "TRP (%MP)", "TRP (g)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Trp, CType(C.Ration.Feeds(FI), clsComposite).Trp)
                    Case "Ash"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Ash, CType(C.Ration.Feeds(FI), clsComposite).Ash)
                    ' Forage (%DM) and ForageNDF (%NDF) both test the Forage field. A feed with
                    ' positive Forage counts as a supplier of forage NDF whatever its NDF value.
                    Case "Forage (%DM)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Forage, CType(C.Ration.Feeds(FI), clsComposite).Forage)
                    Case "ForageNDF (%NDF)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Forage, CType(C.Ration.Feeds(FI), clsComposite).Forage)
                    ' "NDF" and "NDF (%DM)" reach the same NDF property, so either constraint
                    ' label gives the same result.
                    Case "NDF"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).NDF, CType(C.Ration.Feeds(FI), clsComposite).NDF)
                    Case "CP (%)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).CP, CType(C.Ration.Feeds(FI), clsComposite).CP)
                    Case "SP (%CP)", "SP"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).SP, CType(C.Ration.Feeds(FI), clsComposite).SP)
                    ' For minerals, the concentration form and the %Rqd form share one property,
                    ' so both constraints agree on whether the ration can supply them.
                    Case "Ca (%DM)", "Ca (%Rqd)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Ca, CType(C.Ration.Feeds(FI), clsComposite).Ca)
                    Case "P (%DM)", "P (%Rqd)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).P, CType(C.Ration.Feeds(FI), clsComposite).P)
                    Case "K (%DM)", "K (%Rqd)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).K, CType(C.Ration.Feeds(FI), clsComposite).K)
                    Case "Mg (%DM)", "Mg (%Rqd)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Mg, CType(C.Ration.Feeds(FI), clsComposite).Mg)
                    Case "S (%DM)", "S (%Rqd)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).S, CType(C.Ration.Feeds(FI), clsComposite).S)
                    Case "Na (%DM)", "Na (%Rqd)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Na, CType(C.Ration.Feeds(FI), clsComposite).Na)
                    Case "Cl (%DM)", "Cl (%Rqd)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Cl, CType(C.Ration.Feeds(FI), clsComposite).Cl)
                    Case "Fe (ppm)", "Fe (%Rqd)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Fe, CType(C.Ration.Feeds(FI), clsComposite).Fe)
                    Case "Zn (ppm)", "Zn (%Rqd)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Zn, CType(C.Ration.Feeds(FI), clsComposite).Zn)
                    Case "Co (ppm)", "Co (%Rqd)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Co, CType(C.Ration.Feeds(FI), clsComposite).Co)
                    Case "I (ppm)", "I (%Rqd)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).I, CType(C.Ration.Feeds(FI), clsComposite).I)
                    Case "Mn (ppm)", "Mn (%Rqd)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Mn, CType(C.Ration.Feeds(FI), clsComposite).Mn)
                    Case "Se (ppm)", "Se (%Rqd)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Se, CType(C.Ration.Feeds(FI), clsComposite).Se)
                    Case "Cu (ppm)", "Cu (%Rqd)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Cu, CType(C.Ration.Feeds(FI), clsComposite).Cu)
                    Case "Vit-A", "Vit-A (%Rqd)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).VitA, CType(C.Ration.Feeds(FI), clsComposite).VitA)
                    Case "Vit-D", "Vit-D (%Rqd)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).VitD, CType(C.Ration.Feeds(FI), clsComposite).VitD)
                    Case "Vit-E", "Vit-E (%Rqd)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).VitE, CType(C.Ration.Feeds(FI), clsComposite).VitE)
                    Case "Biotin (ppm)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Biotin, CType(C.Ration.Feeds(FI), clsComposite).Biotin)
                    Case "Niacin (%DM)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Niacin, CType(C.Ration.Feeds(FI), clsComposite).Niacin)
                    Case "Chromium (ppm)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Chromium, CType(C.Ration.Feeds(FI), clsComposite).Chromium)
                    Case "Choline (ppm)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Choline, CType(C.Ration.Feeds(FI), clsComposite).Choline)
                    Case "Monensin (mg/day)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Monensin, CType(C.Ration.Feeds(FI), clsComposite).Monensin)
                    ' DCAD values can be negative, and the test below requires a value above zero.
                    ' Feeds with DCAD1 of -50 and 0 therefore leave the constraint flagged as
                    ' unsupplied.
                    Case "DCAD1 (meq/kg)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).DCAD1, CType(C.Ration.Feeds(FI), clsComposite).DCAD1)
                    Case "DCAD2 (meq/kg)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).DCAD2, CType(C.Ration.Feeds(FI), clsComposite).DCAD2)
                    ' The Org_ constraints test each feed's organic-mineral property, not the
                    ' total mineral field, so a feed rich in total zinc but with Org_Zinc of 0
                    ' does not count.
                    Case "Org_Zn (%Zn)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Org_Zinc, CType(C.Ration.Feeds(FI), clsComposite).Org_Zinc)
                    Case "Org_Se (%Se)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Org_Selenium, CType(C.Ration.Feeds(FI), clsComposite).Org_Selenium)
                    Case "Org_Co (%Co)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Org_Cobalt, CType(C.Ration.Feeds(FI), clsComposite).Org_Cobalt)
                    Case "Org_Mn (%Mn)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Org_Manganese, CType(C.Ration.Feeds(FI), clsComposite).Org_Manganese)
                    Case "Org_Cu (%Cu)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Org_Copper, CType(C.Ration.Feeds(FI), clsComposite).Org_Copper)
                    Case "Org_Chromium (%Chromium)"
                        Suppliers = If(TypeOf C.Ration.Feeds(FI) Is clsFeed, CType(C.Ration.Feeds(FI), clsFeed).Org_Chromium, CType(C.Ration.Feeds(FI), clsComposite).Org_Chromium)

                    ' An unrecognised constraint name returns an empty string on the first feed,
                    ' so it is treated as supplied and raises no warning when the list is
                    ' non-empty.
                    Case Else
                        Return ""
                End Select

                ' Only a strictly positive value counts; zero or negative values move on to the
                ' next feed. For feeds holding 0, 0 and 2.5, the call returns an empty string at
                ' the third feed.
                If Suppliers > 0 Then
                    Return ""
                End If
            Next i
        End If
        ' Reached only when every feed was checked without a positive value, or when the list was
        ' empty. The message is the constraint's display label, a colon, two spaces and the
        ' localized text looked up in RM under that English key.
        Return Get_NC_Label(NC_Name) & ":  " & RM.GetString("Nutrient not supplied by ration.")

    End Function


End Module
