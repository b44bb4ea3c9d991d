' Converts one named nutrient, additive or price value of a composite mix into the figure shown on
' an as-fed basis. The caller passes an output key and a composite. One Select Case on the key
' picks a property of the composite. That value is returned as stored, multiplied by the
' composite's DM / 100, or passed through the imported display helpers (sometimes before scaling).
' Keys that no Case matches get -999, so callers must check for that value before using the
' result.
Option Strict Off
Option Explicit On
Imports JALNENEX.cProg
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.ConversionFunctions
Imports JALNENEX.GeneralFunctions
Imports JALNENEX.clsLegacyConversion
Partial Module mod_MixOutputFunctions

    ''' <summary>
    ''' Output is compared against literal Case strings, so the caller's key must be spelled as
    ''' these cases spell it (for example "Gosypol" and "OtherOas"); any other text gets -999. The
    ''' result type is Single, and with Option Strict Off a wider numeric property is narrowed to
    ''' Single on assignment without a compile error.
    ''' </summary>
    Public Function Get_Mix_Output_Value_AsFed(ByVal Output As String, ByVal Comp As clsComposite) As Single


        ' The With block only evaluates Comp. A Nothing composite fails with a
        ' NullReferenceException in the matched branch when it reads a member. An unmatched key
        ' still returns -999, because Case Else never touches Comp.
        With Comp
            ' Each matched branch sets the result by assigning to the function name, so control
            ' falls out through End Select and End Function with that value; only the unmatched
            ' branch leaves early through Return.
            Select Case Output


                ' Price is not scaled by DM; the working price only passes through DisplayPerTon,
                ' so this output does not move when the mix's dry matter changes.
                Case "Price"
                    Get_Mix_Output_Value_AsFed = DisplayPerTon(.WorkingPrice)

                ' DM itself is returned unchanged, since it is the factor every scaled branch
                ' below divides by 100.
                Case "DM"
                    Get_Mix_Output_Value_AsFed = .DM


                ' Scaled branches like this one multiply the stored value by DM / 100. With Conc
                ' 60 and DM 80 the result is 60 * 0.8 = 48. The / operator is floating division in
                ' Visual Basic, so a DM of 35 gives 0.35 rather than truncating to zero. A DM of 0
                ' turns every scaled output into 0.
                Case "Conc"
                    Get_Mix_Output_Value_AsFed = .Conc * (.DM / 100)

                Case "Forage"
                    Get_Mix_Output_Value_AsFed = .Forage * (.DM / 100)

                ' Example: CP 16 with DM 50 gives 16 * 0.5 = 8; SP and NPN just below are returned
                ' without this factor.
                Case "CP"
                    Get_Mix_Output_Value_AsFed = .CP * (.DM / 100)


                ' SP and NPN are passed through unscaled, so they keep the same number whatever
                ' the DM.
                Case "SP"
                    Get_Mix_Output_Value_AsFed = .SP

                Case "NPN"
                    Get_Mix_Output_Value_AsFed = .NPN

                ' The _DM suffixed fields (NH3_DM, ADIP_DM, NDIP_DM, Lignin_DM, TFA_DM) are
                ' scaled, while the unsuffixed ADIP, NDIP, Lignin and TFA_EE are returned raw.
                ' Using one key in place of its partner therefore changes whether DM is applied.
                Case "NH3_DM"
                    Get_Mix_Output_Value_AsFed = .NH3_DM * (.DM / 100)

                Case "ADIP"
                    Get_Mix_Output_Value_AsFed = .ADIP

                Case "ADIP_DM"
                    Get_Mix_Output_Value_AsFed = .ADIP_DM * (.DM / 100)

                Case "NDIP"
                    Get_Mix_Output_Value_AsFed = .NDIP

                Case "NDIP_DM"
                    Get_Mix_Output_Value_AsFed = .NDIP_DM * (.DM / 100)

                ' NFC, the organic acids, Sugar, Starch, SolFiber and the fiber keys through peNDF
                ' are all scaled by DM / 100, as is Ash further down.
                Case "NFC"
                    Get_Mix_Output_Value_AsFed = .NFC * (.DM / 100)

                Case "Acetic"
                    Get_Mix_Output_Value_AsFed = .Acetic * (.DM / 100)

                Case "Propionic"
                    Get_Mix_Output_Value_AsFed = .Propionic * (.DM / 100)

                Case "Butyric"
                    Get_Mix_Output_Value_AsFed = .Butyric * (.DM / 100)

                Case "Lactic"
                    Get_Mix_Output_Value_AsFed = .Lactic * (.DM / 100)

                Case "OtherOas"
                    Get_Mix_Output_Value_AsFed = .OtherOas * (.DM / 100)

                Case "Sugar"
                    Get_Mix_Output_Value_AsFed = .Sugar * (.DM / 100)

                Case "Starch"
                    Get_Mix_Output_Value_AsFed = .Starch * (.DM / 100)

                Case "SolFiber"
                    Get_Mix_Output_Value_AsFed = .SolFiber * (.DM / 100)

                Case "ADF"
                    Get_Mix_Output_Value_AsFed = .ADF * (.DM / 100)

                Case "NDF"
                    Get_Mix_Output_Value_AsFed = .NDF * (.DM / 100)

                Case "peNDF"
                    Get_Mix_Output_Value_AsFed = .peNDF * (.DM / 100)

                ' Lignin and Lignin_DM read two different properties; only the second is
                ' multiplied by DM / 100.
                Case "Lignin"
                    Get_Mix_Output_Value_AsFed = .Lignin

                Case "Lignin_DM"
                    Get_Mix_Output_Value_AsFed = .Lignin_DM * (.DM / 100)

                Case "Ash"
                    Get_Mix_Output_Value_AsFed = .Ash * (.DM / 100)

                ' The short amino acid keys Met through Trp are returned unscaled.
                Case "Met"
                    Get_Mix_Output_Value_AsFed = .Met

                Case "Lys"
                    Get_Mix_Output_Value_AsFed = .Lys

                Case "Arg"
                    Get_Mix_Output_Value_AsFed = .Arg

                Case "Thr"
                    Get_Mix_Output_Value_AsFed = .Thr

                Case "Leu"
                    Get_Mix_Output_Value_AsFed = .Leu

                Case "Ile"
                    Get_Mix_Output_Value_AsFed = .Ile

                Case "Val"
                    Get_Mix_Output_Value_AsFed = .Val

                Case "His"
                    Get_Mix_Output_Value_AsFed = .His

                Case "Phe"
                    Get_Mix_Output_Value_AsFed = .Phe

                Case "Trp"
                    Get_Mix_Output_Value_AsFed = .Trp


                ' Leucine, Isoleucine and Valine are separate properties from Leu, Ile and Val
                ' above. These three are scaled by DM / 100 while the short forms are not.
                Case "Leucine"
                    Get_Mix_Output_Value_AsFed = .Leucine * (.DM / 100)

                Case "Isoleucine"
                    Get_Mix_Output_Value_AsFed = .Isoleucine * (.DM / 100)

                Case "Valine"
                    Get_Mix_Output_Value_AsFed = .Valine * (.DM / 100)

                ' EE is scaled, but TFA_EE just after it is returned as stored.
                Case "EE"
                    Get_Mix_Output_Value_AsFed = .EE * (.DM / 100)

                Case "TFA_EE"
                    Get_Mix_Output_Value_AsFed = .TFA_EE

                Case "TFA_DM"
                    Get_Mix_Output_Value_AsFed = .TFA_DM * (.DM / 100)

                Case "Glycerol"
                    Get_Mix_Output_Value_AsFed = .Glycerol * (.DM / 100)

                Case "Pigment"
                    Get_Mix_Output_Value_AsFed = .Pigment * (.DM / 100)

                ' The fatty acid profile keys from C12_0 through OtherLipid all return their
                ' stored value with no DM factor.
                Case "C12_0"
                    Get_Mix_Output_Value_AsFed = .C12_0

                Case "C14_0"
                    Get_Mix_Output_Value_AsFed = .C14_0

                Case "C16_0"
                    Get_Mix_Output_Value_AsFed = .C16_0

                Case "C16_1"
                    Get_Mix_Output_Value_AsFed = .C16_1

                Case "C18_0"
                    Get_Mix_Output_Value_AsFed = .C18_0

                Case "C18_1_Trans"
                    Get_Mix_Output_Value_AsFed = .C18_1_Trans

                Case "C18_1_Cis"
                    Get_Mix_Output_Value_AsFed = .C18_1_Cis

                Case "C18_2"
                    Get_Mix_Output_Value_AsFed = .C18_2

                Case "C18_3"
                    Get_Mix_Output_Value_AsFed = .C18_3

                Case "OtherLipid"
                    Get_Mix_Output_Value_AsFed = .OtherLipid


                ' The stored value goes through DisplayPerWeight first, then DisplayEnergy, and
                ' only their result is multiplied by DM / 100. Reordering the helpers would change
                ' which conversion sees the raw value.
                Case "NEl_3X"
                    Get_Mix_Output_Value_AsFed = (DisplayEnergy(DisplayPerWeight(.NEl_3X))) * (.DM / 100)


                ' Every macro and trace mineral key in this group is scaled by DM / 100; for Ca
                ' 0.8 and DM 60 the result is 0.48.
                Case "Ca"                           'REG MINERALS
                    Get_Mix_Output_Value_AsFed = .Ca * (.DM / 100)
                Case "P"
                    Get_Mix_Output_Value_AsFed = .P * (.DM / 100)
                Case "Mg"
                    Get_Mix_Output_Value_AsFed = .Mg * (.DM / 100)
                Case "K"
                    Get_Mix_Output_Value_AsFed = .K * (.DM / 100)
                Case "S"
                    Get_Mix_Output_Value_AsFed = .S * (.DM / 100)
                Case "Na"
                    Get_Mix_Output_Value_AsFed = .Na * (.DM / 100)
                Case "Cl"
                    Get_Mix_Output_Value_AsFed = .Cl * (.DM / 100)
                Case "Fe"
                    Get_Mix_Output_Value_AsFed = .Fe * (.DM / 100)
                Case "Zn"
                    Get_Mix_Output_Value_AsFed = .Zn * (.DM / 100)
                Case "Cu"
                    Get_Mix_Output_Value_AsFed = .Cu * (.DM / 100)
                Case "Mn"
                    Get_Mix_Output_Value_AsFed = .Mn * (.DM / 100)
                Case "Se"
                    Get_Mix_Output_Value_AsFed = .Se * (.DM / 100)
                Case "Co"
                    Get_Mix_Output_Value_AsFed = .Co * (.DM / 100)
                Case "I"
                    Get_Mix_Output_Value_AsFed = .I * (.DM / 100)

                ' These three vitamins pass through DisplayPerWeight before the DM factor is
                ' applied, so DM / 100 scales the already converted figure.
                Case "VitA"                         'REG VITAMINS
                    Get_Mix_Output_Value_AsFed = DisplayPerWeight(.VitA) * (.DM / 100)
                Case "VitD"
                    Get_Mix_Output_Value_AsFed = DisplayPerWeight(.VitD) * (.DM / 100)
                Case "VitE"
                    Get_Mix_Output_Value_AsFed = DisplayPerWeight(.VitE) * (.DM / 100)

                ' All BioAvail keys return the stored value with no DM scaling and no display
                ' conversion.
                Case "Ca_BioAvail"
                    Get_Mix_Output_Value_AsFed = .Ca_BioAvail
                Case "P_BioAvail"
                    Get_Mix_Output_Value_AsFed = .P_BioAvail
                Case "Mg_BioAvail"
                    Get_Mix_Output_Value_AsFed = .Mg_BioAvail
                Case "K_BioAvail"
                    Get_Mix_Output_Value_AsFed = .K_BioAvail
                Case "S_BioAvail"
                    Get_Mix_Output_Value_AsFed = .S_BioAvail
                Case "Na_BioAvail"
                    Get_Mix_Output_Value_AsFed = .Na_BioAvail
                Case "Cl_BioAvail"
                    Get_Mix_Output_Value_AsFed = .Cl_BioAvail
                Case "Fe_BioAvail"
                    Get_Mix_Output_Value_AsFed = .Fe_BioAvail
                Case "Zn_BioAvail"
                    Get_Mix_Output_Value_AsFed = .Zn_BioAvail
                Case "Cu_BioAvail"
                    Get_Mix_Output_Value_AsFed = .Cu_BioAvail
                Case "Mn_BioAvail"
                    Get_Mix_Output_Value_AsFed = .Mn_BioAvail
                Case "Se_BioAvail"
                    Get_Mix_Output_Value_AsFed = .Se_BioAvail
                Case "Co_BioAvail"
                    Get_Mix_Output_Value_AsFed = .Co_BioAvail
                Case "I_BioAvail"
                    Get_Mix_Output_Value_AsFed = .I_BioAvail
                Case "VitA_BioAvail"
                    Get_Mix_Output_Value_AsFed = .VitA_BioAvail
                Case "VitD_BioAvail"
                    Get_Mix_Output_Value_AsFed = .VitD_BioAvail
                Case "VitE_BioAvail"
                    Get_Mix_Output_Value_AsFed = .VitE_BioAvail

                ' Additive amounts from Monensin down to Chromium, plus Flavor, are scaled by DM /
                ' 100. The Org_ keys, Enzymes and Toxin_Binders between them are returned as
                ' stored.
                Case "Monensin"
                    Get_Mix_Output_Value_AsFed = .Monensin * (.DM / 100)
                Case "Lasalocid"
                    Get_Mix_Output_Value_AsFed = .Lasalocid * (.DM / 100)
                Case "Decoquinate"
                    Get_Mix_Output_Value_AsFed = .Decoquinate * (.DM / 100)
                Case "Yeast"
                    Get_Mix_Output_Value_AsFed = .Yeast * (.DM / 100)
                Case "Beta_Agonist"
                    Get_Mix_Output_Value_AsFed = .Beta_Agonist * (.DM / 100)
                Case "Virginiamycin"
                    Get_Mix_Output_Value_AsFed = .Virginiamycin * (.DM / 100)
                Case "Aureomycin"
                    Get_Mix_Output_Value_AsFed = .Aureomycin * (.DM / 100)
                Case "Chlortetracycline"
                    Get_Mix_Output_Value_AsFed = .Chlortetracycline * (.DM / 100)
                Case "Oxytetracycline"
                    Get_Mix_Output_Value_AsFed = .Oxytetracycline * (.DM / 100)
                Case "Salinomycin"
                    Get_Mix_Output_Value_AsFed = .Salinomycin * (.DM / 100)
                Case "Zinc_Bacitracin"
                    Get_Mix_Output_Value_AsFed = .Zinc_Bacitracin * (.DM / 100)
                Case "Niacin"
                    Get_Mix_Output_Value_AsFed = .Niacin * (.DM / 100)
                Case "Biotin"
                    Get_Mix_Output_Value_AsFed = .Biotin * (.DM / 100)
                Case "Choline"
                    Get_Mix_Output_Value_AsFed = .Choline * (.DM / 100)
                Case "Chromium"
                    Get_Mix_Output_Value_AsFed = .Chromium * (.DM / 100)
                ' Org_Chromium, unlike the Chromium key just above it, gets no DM factor.
                Case "Org_Chromium"
                    Get_Mix_Output_Value_AsFed = .Org_Chromium
                Case "Org_Zinc"
                    Get_Mix_Output_Value_AsFed = .Org_Zinc
                Case "Org_Copper"
                    Get_Mix_Output_Value_AsFed = .Org_Copper
                Case "Org_Manganese"
                    Get_Mix_Output_Value_AsFed = .Org_Manganese
                Case "Org_Selenium"
                    Get_Mix_Output_Value_AsFed = .Org_Selenium
                Case "Org_Cobalt"
                    Get_Mix_Output_Value_AsFed = .Org_Cobalt
                Case "Enzymes"
                    Get_Mix_Output_Value_AsFed = .Enzymes
                Case "Toxin_Binders"
                    Get_Mix_Output_Value_AsFed = .Toxin_Binders
                Case "Flavor"
                    Get_Mix_Output_Value_AsFed = .Flavor * (.DM / 100)

                ' The four DCAD keys, plain and inputted, return stored values unchanged.
                Case "DCAD1"                                'DROP DOWN TO AVOID DCAD A REGULAR OUTPUT
                    Get_Mix_Output_Value_AsFed = .DCAD1
                Case "DCAD2"
                    Get_Mix_Output_Value_AsFed = .DCAD2
                Case "Inputted_DCAD1"
                    Get_Mix_Output_Value_AsFed = .Inputted_DCAD1
                Case "Inputted_DCAD2"
                    Get_Mix_Output_Value_AsFed = .Inputted_DCAD2

                ' Every _Added key in this group is scaled only by DM / 100. That includes
                ' VitA_Added, VitD_Added and VitE_Added, which, unlike the VitA, VitD and VitE
                ' keys above, do not pass through DisplayPerWeight.
                Case "Ca_Added"                             'INGREDIENT INJECTION NUTRIENTS
                    Get_Mix_Output_Value_AsFed = .Ca_Added * (.DM / 100)
                Case "P_Added"
                    Get_Mix_Output_Value_AsFed = .P_Added * (.DM / 100)
                Case "Mg_Added"
                    Get_Mix_Output_Value_AsFed = .Mg_Added * (.DM / 100)
                Case "K_Added"
                    Get_Mix_Output_Value_AsFed = .K_Added * (.DM / 100)
                Case "S_Added"
                    Get_Mix_Output_Value_AsFed = .S_Added * (.DM / 100)
                Case "Na_Added"
                    Get_Mix_Output_Value_AsFed = .Na_Added * (.DM / 100)
                Case "Cl_Added"
                    Get_Mix_Output_Value_AsFed = .Cl_Added * (.DM / 100)
                Case "Fe_Added"
                    Get_Mix_Output_Value_AsFed = .Fe_Added * (.DM / 100)
                Case "Zn_Added"
                    Get_Mix_Output_Value_AsFed = .Zn_Added * (.DM / 100)
                Case "Cu_Added"
                    Get_Mix_Output_Value_AsFed = .Cu_Added * (.DM / 100)
                Case "Mn_Added"
                    Get_Mix_Output_Value_AsFed = .Mn_Added * (.DM / 100)
                Case "Se_Added"
                    Get_Mix_Output_Value_AsFed = .Se_Added * (.DM / 100)
                Case "Co_Added"
                    Get_Mix_Output_Value_AsFed = .Co_Added * (.DM / 100)
                Case "I_Added"
                    Get_Mix_Output_Value_AsFed = .I_Added * (.DM / 100)
                Case "VitA_Added"
                    Get_Mix_Output_Value_AsFed = .VitA_Added * (.DM / 100)
                Case "VitD_Added"
                    Get_Mix_Output_Value_AsFed = .VitD_Added * (.DM / 100)
                Case "VitE_Added"
                    Get_Mix_Output_Value_AsFed = .VitE_Added * (.DM / 100)
                Case "Niacin_Added"
                    Get_Mix_Output_Value_AsFed = .Niacin_Added * (.DM / 100)
                Case "Choline_Added"
                    Get_Mix_Output_Value_AsFed = .Choline_Added * (.DM / 100)

                ' Inputted_RUP is returned raw, while Urea just below is scaled.
                Case "Inputted_RUP"     'INGREDIENT ANALYTICAL
                    Get_Mix_Output_Value_AsFed = .Inputted_RUP          'REG INPUTS
                Case "Urea"
                    Get_Mix_Output_Value_AsFed = .Urea * (.DM / 100)

                ' Vegetable_Fat and Animal_Protein are returned as stored, with no DM factor.
                Case "Vegetable_Fat"   'HAY PRICING OPTIONS     'HIDDEN
                    Get_Mix_Output_Value_AsFed = .Vegetable_Fat

                Case "Animal_Protein"   'HAY PRICING OPTIONS    'HIDDEN
                    Get_Mix_Output_Value_AsFed = .Animal_Protein

                ' Inputted_NEg and Inputted_NEm are returned unchanged, whereas Inputted_TDN below
                ' is scaled by DM / 100.
                Case "Inputted_NEg"
                    Get_Mix_Output_Value_AsFed = .Inputted_NEg    'DM's

                Case "Inputted_NEm"
                    Get_Mix_Output_Value_AsFed = .Inputted_NEm

                Case "Inputted_TDN"
                    Get_Mix_Output_Value_AsFed = .Inputted_TDN * (.DM / 100)     'TDN

                ' Within this group Salt, Carotene, Beta_Carotene and Thiamine are scaled, while
                ' Organic_Fe is returned raw.
                Case "Salt"
                    Get_Mix_Output_Value_AsFed = .Salt * (.DM / 100)            'REG MISC
                Case "Organic_Fe"
                    Get_Mix_Output_Value_AsFed = .Organic_Fe
                Case "Carotene"
                    Get_Mix_Output_Value_AsFed = .Carotene * (.DM / 100)
                Case "Beta_Carotene"
                    Get_Mix_Output_Value_AsFed = .Beta_Carotene * (.DM / 100)
                Case "Thiamine"
                    Get_Mix_Output_Value_AsFed = .Thiamine * (.DM / 100)
                ' All keys from Amprolium through Zilpaterol are scaled by DM / 100; Natural_Vit_E
                ' after them is not.
                Case "Amprolium"                            'REG IMPLANT PRODUCTS
                    Get_Mix_Output_Value_AsFed = .Amprolium * (.DM / 100)
                Case "Bambermycin"
                    Get_Mix_Output_Value_AsFed = .Bambermycin * (.DM / 100)
                Case "Fenbendazole"
                    Get_Mix_Output_Value_AsFed = .Fenbendazole * (.DM / 100)
                Case "MGA"
                    Get_Mix_Output_Value_AsFed = .MGA * (.DM / 100)
                Case "Neomycin_Base"
                    Get_Mix_Output_Value_AsFed = .Neomycin_Base * (.DM / 100)
                Case "Rabon"
                    Get_Mix_Output_Value_AsFed = .Rabon * (.DM / 100)
                Case "Rumatel"
                    Get_Mix_Output_Value_AsFed = .Rumatel * (.DM / 100)
                Case "Tylosin"
                    Get_Mix_Output_Value_AsFed = .Tylosin * (.DM / 100)
                Case "Tilmicosin"
                    Get_Mix_Output_Value_AsFed = .Tilmicosin * (.DM / 100)
                Case "EDDI"
                    Get_Mix_Output_Value_AsFed = .EDDI * (.DM / 100)
                Case "Altosid"
                    Get_Mix_Output_Value_AsFed = .Altosid * (.DM / 100)
                Case "Clarifly"
                    Get_Mix_Output_Value_AsFed = .Clarifly * (.DM / 100)
                Case "Zilpaterol"
                    Get_Mix_Output_Value_AsFed = .Zilpaterol * (.DM / 100)
                Case "Natural_Vit_E"             'HAY PRICING OPTION            'HIDDEN
                    Get_Mix_Output_Value_AsFed = .Natural_Vit_E

                Case "TSI"
                    Get_Mix_Output_Value_AsFed = .TSI * (.DM / 100)

                ' Gosypol, DHA, EPA and Molybdenum are all scaled by DM / 100, like TSI just
                ' above.
                Case "Gosypol"                      'REG FEED ADDITIVES
                    Get_Mix_Output_Value_AsFed = .Gosypol * (.DM / 100)
                Case "DHA"
                    Get_Mix_Output_Value_AsFed = .DHA * (.DM / 100)
                Case "EPA"
                    Get_Mix_Output_Value_AsFed = .EPA * (.DM / 100)
                Case "Molybdenum"
                    Get_Mix_Output_Value_AsFed = .Molybdenum * (.DM / 100)


                ' The keys down to Patulin are scaled by DM / 100; Mold and Citrinin in the same
                ' run are returned as stored.
                Case "Aflatoxin_B1"                         'REG MYCOTOXIN BINDERS
                    Get_Mix_Output_Value_AsFed = .Aflatoxin_B1 * (.DM / 100)
                Case "Aflatoxin_B2"
                    Get_Mix_Output_Value_AsFed = .Aflatoxin_B2 * (.DM / 100)
                Case "Aflatoxin_G1"
                    Get_Mix_Output_Value_AsFed = .Aflatoxin_G1 * (.DM / 100)
                Case "Aflatoxin_G2"
                    Get_Mix_Output_Value_AsFed = .Aflatoxin_G2 * (.DM / 100)
                Case "Vomitoxin"
                    Get_Mix_Output_Value_AsFed = .Vomitoxin * (.DM / 100)
                Case "DON_3_Acetyl"
                    Get_Mix_Output_Value_AsFed = .DON_3_Acetyl * (.DM / 100)
                Case "DON_15_Acetyl"
                    Get_Mix_Output_Value_AsFed = .DON_15_Acetyl * (.DM / 100)
                Case "Zearalenone"
                    Get_Mix_Output_Value_AsFed = .Zearalenone * (.DM / 100)
                Case "Ochratoxin"
                    Get_Mix_Output_Value_AsFed = .Ochratoxin * (.DM / 100)
                Case "T2"
                    Get_Mix_Output_Value_AsFed = .T2 * (.DM / 100)
                Case "Fumonisin_B1"
                    Get_Mix_Output_Value_AsFed = .Fumonisin_B1 * (.DM / 100)
                Case "Fumonisin_B2"
                    Get_Mix_Output_Value_AsFed = .Fumonisin_B2 * (.DM / 100)
                Case "Fumonisin_B3"
                    Get_Mix_Output_Value_AsFed = .Fumonisin_B3 * (.DM / 100)
                Case "Mold"
                    Get_Mix_Output_Value_AsFed = .Mold
                Case "Ergot"                            'HIDDEN
                    Get_Mix_Output_Value_AsFed = .Ergot * (.DM / 100)
                Case "Slaframine"                       'HIDDEN
                    Get_Mix_Output_Value_AsFed = .Slaframine * (.DM / 100)
                Case "Patulin"                          'HIDDEN
                    Get_Mix_Output_Value_AsFed = .Patulin * (.DM / 100)
                Case "Citrinin"
                    Get_Mix_Output_Value_AsFed = .Citrinin
                ' P_Avail and uNDF are the last two scaled keys; every key after them returns its
                ' stored value.
                Case "P_Avail"
                    Get_Mix_Output_Value_AsFed = .P_Avail * (.DM / 100)
                Case "uNDF"
                    Get_Mix_Output_Value_AsFed = .uNDF * (.DM / 100)
                ' dNDF_x, the dStarch keys and the timed dNDF keys are returned unchanged, so they
                ' keep the same number at any DM.
                Case "dNDF_x"
                    Get_Mix_Output_Value_AsFed = .dNDF_x
                Case "dStarch2"
                    Get_Mix_Output_Value_AsFed = .dStarch2          'REG CARB FRACTIONS
                Case "dStarch7"
                    Get_Mix_Output_Value_AsFed = .dStarch7
                Case "dNDF_12HR"
                    Get_Mix_Output_Value_AsFed = .dNDF_12HR
                Case "dNDF_30HR"
                    Get_Mix_Output_Value_AsFed = .dNDF_30HR
                Case "dNDF_72HR"
                    Get_Mix_Output_Value_AsFed = .dNDF_72HR
                Case "dNDF_120HR"
                    Get_Mix_Output_Value_AsFed = .dNDF_120HR
                Case "dNDF_240HR"
                    Get_Mix_Output_Value_AsFed = .dNDF_240HR
                ' RUN_Ross and IUN_Ross are passed through raw.
                Case "RUN_Ross"
                    Get_Mix_Output_Value_AsFed = .RUN_Ross
                Case "IUN_Ross"
                    Get_Mix_Output_Value_AsFed = .IUN_Ross
                ' CHO_C is the last matched key and is returned as stored.
                Case "CHO_C"           'OUTPUT ADDITION
                    Get_Mix_Output_Value_AsFed = .CHO_C

                ' Reached for any key not listed above, including a Nothing Output, since it
                ' equals none of the Case strings.
                Case Else           'No default outputs calculated

                    ' -999 marks an unknown key. It is an ordinary Single, so a caller that does
                    ' not test for it will display or sum it as if it were a real value.
                    Return -999
            End Select
        End With

    End Function

End Module
