' Looks up one nutrient, additive, contaminant or price figure on a clsComposite by a text key and
' returns it as a Single, so callers can fill any output column with one routine. The key picks
' exactly one property. Most keys return the stored value unchanged. A few keys pass through the
' DisplayPerTon, DisplayPerWeight or DisplayEnergy helpers first. Keys that match no case return
' -999, so callers must check for that value before treating the result as a real figure. With
' Option Strict Off, each property value is narrowed to Single implicitly, whatever its declared
' numeric type, and no explicit cast is needed.
Option Strict Off
Option Explicit On

Imports JALNENEX.Cattle_Class_Library

Partial Module mod_MixOutputFunctions
	
    ''' <summary>
    ''' Output must be one of the exact literal keys below, and Comp supplies the values. The result
    ''' is produced by assigning to the function name in the matching branch. Because the function
    ''' name is never assigned outside the Select, an unmatched key is only covered by the Case Else
    ''' branch; removing that branch would leave the default 0, which looks like a real value.
    ''' </summary>
    Public Function Get_Mix_Output_Value_DM(ByVal Output As String, ByVal Comp As clsComposite) As Single
        ' Comp is evaluated once for the whole block. If Comp is Nothing, nothing fails until a
        ' branch reads a member, so an unknown key still returns -999 and a known key throws
        ' NullReferenceException.
        With Comp
            ' Matching compares the whole string under the project's Option Compare setting; under
            ' the default binary comparison "price" or "Price " would not match and would fall to
            ' -999. Select Case takes the first matching label, so adding a second Case with an
            ' existing key would make the later one unreachable.
            Select Case Output
                ' Price is the one key that reads WorkingPrice rather than a property of the same
                ' name, and it is rescaled by DisplayPerTon before return. For example, the result
                ' for "Price" is DisplayPerTon(Comp.WorkingPrice), not the raw working price.
                Case "Price" : Get_Mix_Output_Value_DM = DisplayPerTon(.WorkingPrice)
                ' From here on, unless a branch wraps the value in a helper, the key text equals
                ' the property name and the stored value is returned as is, only narrowed to
                ' Single.
                Case "DM" : Get_Mix_Output_Value_DM = .DM
                Case "Conc" : Get_Mix_Output_Value_DM = .Conc
                Case "Forage" : Get_Mix_Output_Value_DM = .Forage
                Case "CP" : Get_Mix_Output_Value_DM = .CP
                Case "SP" : Get_Mix_Output_Value_DM = .SP
                Case "NPN" : Get_Mix_Output_Value_DM = .NPN
                Case "NH3_DM" : Get_Mix_Output_Value_DM = .NH3_DM
                Case "ADIP" : Get_Mix_Output_Value_DM = .ADIP
                Case "ADIP_DM" : Get_Mix_Output_Value_DM = .ADIP_DM
                Case "NDIP" : Get_Mix_Output_Value_DM = .NDIP
                Case "NDIP_DM" : Get_Mix_Output_Value_DM = .NDIP_DM
                Case "NFC" : Get_Mix_Output_Value_DM = .NFC
                Case "Acetic" : Get_Mix_Output_Value_DM = .Acetic
                Case "Propionic" : Get_Mix_Output_Value_DM = .Propionic
                Case "Butyric" : Get_Mix_Output_Value_DM = .Butyric
                Case "Lactic" : Get_Mix_Output_Value_DM = .Lactic
                Case "OtherOas" : Get_Mix_Output_Value_DM = .OtherOas
                Case "Sugar" : Get_Mix_Output_Value_DM = .Sugar
                Case "Starch" : Get_Mix_Output_Value_DM = .Starch
                Case "SolFiber" : Get_Mix_Output_Value_DM = .SolFiber
                Case "ADF" : Get_Mix_Output_Value_DM = .ADF
                Case "NDF" : Get_Mix_Output_Value_DM = .NDF
                Case "peNDF" : Get_Mix_Output_Value_DM = .peNDF
                Case "Lignin" : Get_Mix_Output_Value_DM = .Lignin
                Case "Lignin_DM" : Get_Mix_Output_Value_DM = .Lignin_DM
                Case "Ash" : Get_Mix_Output_Value_DM = .Ash
                Case "Met" : Get_Mix_Output_Value_DM = .Met
                Case "Lys" : Get_Mix_Output_Value_DM = .Lys
                Case "Arg" : Get_Mix_Output_Value_DM = .Arg
                Case "Thr" : Get_Mix_Output_Value_DM = .Thr
                Case "Leu" : Get_Mix_Output_Value_DM = .Leu
                Case "Ile" : Get_Mix_Output_Value_DM = .Ile
                Case "Val" : Get_Mix_Output_Value_DM = .Val
                Case "His" : Get_Mix_Output_Value_DM = .His
                Case "Phe" : Get_Mix_Output_Value_DM = .Phe
                Case "Trp" : Get_Mix_Output_Value_DM = .Trp
                ' Leucine, Isoleucine and Valine read separate properties from Leu, Ile and Val
                ' above; the keys are not aliases, so a caller using one spelling gets a different
                ' property than the other.
                Case "Leucine" : Get_Mix_Output_Value_DM = .Leucine
                Case "Isoleucine" : Get_Mix_Output_Value_DM = .Isoleucine
                Case "Valine" : Get_Mix_Output_Value_DM = .Valine
                Case "EE" : Get_Mix_Output_Value_DM = .EE
                Case "TFA_EE" : Get_Mix_Output_Value_DM = .TFA_EE
                Case "TFA_DM" : Get_Mix_Output_Value_DM = .TFA_DM
                Case "Glycerol" : Get_Mix_Output_Value_DM = .Glycerol
                Case "Pigment" : Get_Mix_Output_Value_DM = .Pigment
                Case "C12_0" : Get_Mix_Output_Value_DM = .C12_0
                Case "C14_0" : Get_Mix_Output_Value_DM = .C14_0
                Case "C16_0" : Get_Mix_Output_Value_DM = .C16_0
                Case "C16_1" : Get_Mix_Output_Value_DM = .C16_1
                Case "C18_0" : Get_Mix_Output_Value_DM = .C18_0
                Case "C18_1_Trans" : Get_Mix_Output_Value_DM = .C18_1_Trans
                Case "C18_1_Cis" : Get_Mix_Output_Value_DM = .C18_1_Cis
                Case "C18_2" : Get_Mix_Output_Value_DM = .C18_2
                Case "C18_3" : Get_Mix_Output_Value_DM = .C18_3
                Case "OtherLipid" : Get_Mix_Output_Value_DM = .OtherLipid
                ' NEl_3X is the only two-step conversion: the raw value goes through
                ' DisplayPerWeight first, and that result is passed to DisplayEnergy. Swapping the
                ' nesting would apply the helpers in the other order, so keep this order unless
                ' both helpers are known to commute.
                Case "NEl_3X" : Get_Mix_Output_Value_DM = DisplayEnergy(DisplayPerWeight(.NEl_3X))
                Case "Ca" : Get_Mix_Output_Value_DM = .Ca
                Case "P" : Get_Mix_Output_Value_DM = .P
                Case "Mg" : Get_Mix_Output_Value_DM = .Mg
                Case "K" : Get_Mix_Output_Value_DM = .K
                Case "S" : Get_Mix_Output_Value_DM = .S
                Case "Na" : Get_Mix_Output_Value_DM = .Na
                Case "Cl" : Get_Mix_Output_Value_DM = .Cl
                Case "Fe" : Get_Mix_Output_Value_DM = .Fe
                Case "Zn" : Get_Mix_Output_Value_DM = .Zn
                Case "Cu" : Get_Mix_Output_Value_DM = .Cu
                Case "Mn" : Get_Mix_Output_Value_DM = .Mn
                Case "Se" : Get_Mix_Output_Value_DM = .Se
                Case "Co" : Get_Mix_Output_Value_DM = .Co
                Case "I" : Get_Mix_Output_Value_DM = .I
                ' VitA, VitD and VitE are the only keys besides NEl_3X that are rescaled by
                ' DisplayPerWeight. Their _BioAvail and _Added counterparts further down are
                ' returned raw, so a caller comparing "VitA" with "VitA_Added" sees one converted
                ' and one unconverted number.
                Case "VitA" : Get_Mix_Output_Value_DM = DisplayPerWeight(.VitA)
                Case "VitD" : Get_Mix_Output_Value_DM = DisplayPerWeight(.VitD)
                Case "VitE" : Get_Mix_Output_Value_DM = DisplayPerWeight(.VitE)
                ' The _BioAvail keys return the composite's stored bioavailability figures
                ' directly; no helper is applied, so these values are not rescaled like VitA, VitD
                ' and VitE.
                Case "Ca_BioAvail" : Get_Mix_Output_Value_DM = .Ca_BioAvail
                Case "P_BioAvail" : Get_Mix_Output_Value_DM = .P_BioAvail
                Case "Mg_BioAvail" : Get_Mix_Output_Value_DM = .Mg_BioAvail
                Case "K_BioAvail" : Get_Mix_Output_Value_DM = .K_BioAvail
                Case "S_BioAvail" : Get_Mix_Output_Value_DM = .S_BioAvail
                Case "Na_BioAvail" : Get_Mix_Output_Value_DM = .Na_BioAvail
                Case "Cl_BioAvail" : Get_Mix_Output_Value_DM = .Cl_BioAvail
                Case "Fe_BioAvail" : Get_Mix_Output_Value_DM = .Fe_BioAvail
                Case "Zn_BioAvail" : Get_Mix_Output_Value_DM = .Zn_BioAvail
                Case "Cu_BioAvail" : Get_Mix_Output_Value_DM = .Cu_BioAvail
                Case "Mn_BioAvail" : Get_Mix_Output_Value_DM = .Mn_BioAvail
                Case "Se_BioAvail" : Get_Mix_Output_Value_DM = .Se_BioAvail
                Case "Co_BioAvail" : Get_Mix_Output_Value_DM = .Co_BioAvail
                Case "I_BioAvail" : Get_Mix_Output_Value_DM = .I_BioAvail
                Case "VitA_BioAvail" : Get_Mix_Output_Value_DM = .VitA_BioAvail
                Case "VitD_BioAvail" : Get_Mix_Output_Value_DM = .VitD_BioAvail
                Case "VitE_BioAvail" : Get_Mix_Output_Value_DM = .VitE_BioAvail
                Case "Monensin" : Get_Mix_Output_Value_DM = .Monensin
                Case "Lasalocid" : Get_Mix_Output_Value_DM = .Lasalocid
                Case "Decoquinate" : Get_Mix_Output_Value_DM = .Decoquinate
                Case "Yeast" : Get_Mix_Output_Value_DM = .Yeast
                Case "Beta_Agonist" : Get_Mix_Output_Value_DM = .Beta_Agonist
                Case "Virginiamycin" : Get_Mix_Output_Value_DM = .Virginiamycin
                ' Aureomycin and Chlortetracycline are separate keys reading separate properties,
                ' so whichever key a caller sends decides which stored figure comes back.
                Case "Aureomycin" : Get_Mix_Output_Value_DM = .Aureomycin
                Case "Chlortetracycline" : Get_Mix_Output_Value_DM = .Chlortetracycline
                Case "Oxytetracycline" : Get_Mix_Output_Value_DM = .Oxytetracycline
                Case "Salinomycin" : Get_Mix_Output_Value_DM = .Salinomycin
                Case "Zinc_Bacitracin" : Get_Mix_Output_Value_DM = .Zinc_Bacitracin
                Case "Niacin" : Get_Mix_Output_Value_DM = .Niacin
                Case "Biotin" : Get_Mix_Output_Value_DM = .Biotin
                Case "Choline" : Get_Mix_Output_Value_DM = .Choline
                Case "Chromium" : Get_Mix_Output_Value_DM = .Chromium
                Case "Org_Chromium" : Get_Mix_Output_Value_DM = .Org_Chromium
                Case "Org_Zinc" : Get_Mix_Output_Value_DM = .Org_Zinc
                Case "Org_Copper" : Get_Mix_Output_Value_DM = .Org_Copper
                Case "Org_Manganese" : Get_Mix_Output_Value_DM = .Org_Manganese
                Case "Org_Selenium" : Get_Mix_Output_Value_DM = .Org_Selenium
                Case "Org_Cobalt" : Get_Mix_Output_Value_DM = .Org_Cobalt
                Case "Enzymes" : Get_Mix_Output_Value_DM = .Enzymes
                Case "Toxin_Binders" : Get_Mix_Output_Value_DM = .Toxin_Binders
                Case "Flavor" : Get_Mix_Output_Value_DM = .Flavor
                ' DCAD1 and DCAD2 return the composite's own DCAD properties, while the Inputted_
                ' variants on the next lines read different properties; the function does no
                ' arithmetic on any of them.
                Case "DCAD1" : Get_Mix_Output_Value_DM = .DCAD1
                Case "DCAD2" : Get_Mix_Output_Value_DM = .DCAD2
                Case "Inputted_DCAD1" : Get_Mix_Output_Value_DM = .Inputted_DCAD1
                Case "Inputted_DCAD2" : Get_Mix_Output_Value_DM = .Inputted_DCAD2
                ' The _Added keys mirror the mineral and vitamin list above, but each reads its
                ' own property and none is converted, including VitA_Added, VitD_Added and
                ' VitE_Added.
                Case "Ca_Added" : Get_Mix_Output_Value_DM = .Ca_Added
                Case "P_Added" : Get_Mix_Output_Value_DM = .P_Added
                Case "Mg_Added" : Get_Mix_Output_Value_DM = .Mg_Added
                Case "K_Added" : Get_Mix_Output_Value_DM = .K_Added
                Case "S_Added" : Get_Mix_Output_Value_DM = .S_Added
                Case "Na_Added" : Get_Mix_Output_Value_DM = .Na_Added
                Case "Cl_Added" : Get_Mix_Output_Value_DM = .Cl_Added
                Case "Fe_Added" : Get_Mix_Output_Value_DM = .Fe_Added
                Case "Zn_Added" : Get_Mix_Output_Value_DM = .Zn_Added
                Case "Cu_Added" : Get_Mix_Output_Value_DM = .Cu_Added
                Case "Mn_Added" : Get_Mix_Output_Value_DM = .Mn_Added
                Case "Se_Added" : Get_Mix_Output_Value_DM = .Se_Added
                Case "Co_Added" : Get_Mix_Output_Value_DM = .Co_Added
                Case "I_Added" : Get_Mix_Output_Value_DM = .I_Added
                Case "VitA_Added" : Get_Mix_Output_Value_DM = .VitA_Added
                Case "VitD_Added" : Get_Mix_Output_Value_DM = .VitD_Added
                Case "VitE_Added" : Get_Mix_Output_Value_DM = .VitE_Added
                Case "Niacin_Added" : Get_Mix_Output_Value_DM = .Niacin_Added
                Case "Choline_Added" : Get_Mix_Output_Value_DM = .Choline_Added
                ' The Inputted_ keys here and below read properties separate from any computed
                ' value of the same quantity; choosing between inputted and computed figures is
                ' left to the caller.
                Case "Inputted_RUP" : Get_Mix_Output_Value_DM = .Inputted_RUP
                Case "Urea" : Get_Mix_Output_Value_DM = .Urea
                Case "Vegetable_Fat" : Get_Mix_Output_Value_DM = .Vegetable_Fat
                Case "Animal_Protein" : Get_Mix_Output_Value_DM = .Animal_Protein
                Case "Inputted_NEg" : Get_Mix_Output_Value_DM = .Inputted_NEg
                Case "Inputted_NEm" : Get_Mix_Output_Value_DM = .Inputted_NEm
                Case "Inputted_TDN" : Get_Mix_Output_Value_DM = .Inputted_TDN
                Case "Salt" : Get_Mix_Output_Value_DM = .Salt
                Case "Organic_Fe" : Get_Mix_Output_Value_DM = .Organic_Fe
                Case "Carotene" : Get_Mix_Output_Value_DM = .Carotene
                Case "Beta_Carotene" : Get_Mix_Output_Value_DM = .Beta_Carotene
                Case "Thiamine" : Get_Mix_Output_Value_DM = .Thiamine
                Case "Amprolium" : Get_Mix_Output_Value_DM = .Amprolium
                Case "Bambermycin" : Get_Mix_Output_Value_DM = .Bambermycin
                Case "Fenbendazole" : Get_Mix_Output_Value_DM = .Fenbendazole
                Case "MGA" : Get_Mix_Output_Value_DM = .MGA
                Case "Neomycin_Base" : Get_Mix_Output_Value_DM = .Neomycin_Base
                Case "Rabon" : Get_Mix_Output_Value_DM = .Rabon
                Case "Rumatel" : Get_Mix_Output_Value_DM = .Rumatel
                Case "Tylosin" : Get_Mix_Output_Value_DM = .Tylosin
                Case "Tilmicosin" : Get_Mix_Output_Value_DM = .Tilmicosin
                Case "EDDI" : Get_Mix_Output_Value_DM = .EDDI
                Case "Altosid" : Get_Mix_Output_Value_DM = .Altosid
                Case "Clarifly" : Get_Mix_Output_Value_DM = .Clarifly
                Case "Zilpaterol" : Get_Mix_Output_Value_DM = .Zilpaterol
                Case "Natural_Vit_E" : Get_Mix_Output_Value_DM = .Natural_Vit_E
                Case "TSI" : Get_Mix_Output_Value_DM = .TSI
                Case "Gosypol" : Get_Mix_Output_Value_DM = .Gosypol
                Case "DHA" : Get_Mix_Output_Value_DM = .DHA
                Case "EPA" : Get_Mix_Output_Value_DM = .EPA
                Case "Molybdenum" : Get_Mix_Output_Value_DM = .Molybdenum
                Case "Aflatoxin_B1" : Get_Mix_Output_Value_DM = .Aflatoxin_B1
                Case "Aflatoxin_B2" : Get_Mix_Output_Value_DM = .Aflatoxin_B2
                Case "Aflatoxin_G1" : Get_Mix_Output_Value_DM = .Aflatoxin_G1
                Case "Aflatoxin_G2" : Get_Mix_Output_Value_DM = .Aflatoxin_G2
                Case "Vomitoxin" : Get_Mix_Output_Value_DM = .Vomitoxin
                Case "DON_3_Acetyl" : Get_Mix_Output_Value_DM = .DON_3_Acetyl
                Case "DON_15_Acetyl" : Get_Mix_Output_Value_DM = .DON_15_Acetyl
                Case "Zearalenone" : Get_Mix_Output_Value_DM = .Zearalenone
                Case "Ochratoxin" : Get_Mix_Output_Value_DM = .Ochratoxin
                Case "T2" : Get_Mix_Output_Value_DM = .T2
                Case "Fumonisin_B1" : Get_Mix_Output_Value_DM = .Fumonisin_B1
                Case "Fumonisin_B2" : Get_Mix_Output_Value_DM = .Fumonisin_B2
                Case "Fumonisin_B3" : Get_Mix_Output_Value_DM = .Fumonisin_B3
                Case "Mold" : Get_Mix_Output_Value_DM = .Mold
                Case "Ergot" : Get_Mix_Output_Value_DM = .Ergot
                Case "Slaframine" : Get_Mix_Output_Value_DM = .Slaframine
                Case "Patulin" : Get_Mix_Output_Value_DM = .Patulin
                Case "Citrinin" : Get_Mix_Output_Value_DM = .Citrinin
                ' P_Avail is a separate property from P and P_BioAvail; all three keys exist and
                ' each returns its own stored value.
                Case "P_Avail" : Get_Mix_Output_Value_DM = .P_Avail
                Case "uNDF" : Get_Mix_Output_Value_DM = .uNDF
                ' The fiber and starch digestibility keys differ only in their suffixes, so a typo
                ' such as "dNDF_30hr" silently returns -999 rather than raising an error.
                Case "dNDF_x" : Get_Mix_Output_Value_DM = .dNDF_x
                Case "dStarch2" : Get_Mix_Output_Value_DM = .dStarch2
                Case "dStarch7" : Get_Mix_Output_Value_DM = .dStarch7
                Case "dNDF_12HR" : Get_Mix_Output_Value_DM = .dNDF_12HR
                Case "dNDF_30HR" : Get_Mix_Output_Value_DM = .dNDF_30HR
                Case "dNDF_72HR" : Get_Mix_Output_Value_DM = .dNDF_72HR
                Case "dNDF_120HR" : Get_Mix_Output_Value_DM = .dNDF_120HR
                Case "dNDF_240HR" : Get_Mix_Output_Value_DM = .dNDF_240HR
                Case "RUN_Ross" : Get_Mix_Output_Value_DM = .RUN_Ross
                Case "IUN_Ross" : Get_Mix_Output_Value_DM = .IUN_Ross
                Case "CHO_C" : Get_Mix_Output_Value_DM = .CHO_C
                ' Reached for Nothing, an empty string, or any key not listed above. Comp is not
                ' read on this path.
                Case Else
                    ' -999 is a sentinel, not a measurement. Callers that sum or average results
                    ' must exclude it, or a single unknown key will distort the total. A caller
                    ' that adds a new property to clsComposite must also add a Case here, or
                    ' requests for it keep returning -999.
                    Get_Mix_Output_Value_DM = -999
            End Select
        End With

    End Function

End Module
