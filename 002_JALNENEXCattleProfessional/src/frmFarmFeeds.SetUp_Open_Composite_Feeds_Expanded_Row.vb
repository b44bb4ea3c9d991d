' Fills one row of the expanded feeds grid with a composite feed's values, writing only to the
' sheet whose tab name matches the grid's active sheet. The active sheet's name is compared with
' localized tab names fetched through RM, and each match writes into a fixed sheet index, so the
' tab order of fpFeeds_Expanded and the resource strings must describe the same sheets. Inside a
' sheet the values go into consecutive columns starting at FirstCol, so the order of the
' assignments is the column layout and must follow the sheet's headers. Some columns get no value
' from the composite. Those cells become locked text cells showing the localized N/A string, while
' the optimization and default-amount sheets unlock their weight cells for editing.
Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Row is the grid row to fill, Comp supplies every value, and FirstCol is the first column
    ''' written. Columns to the left of FirstCol are left as they are, as are all sheets other than
    ''' the active one. A sheet's row therefore reflects Comp only after this method has run while
    ''' that sheet was active. Only cell values, cell types and lock flags are changed; Comp itself
    ''' is only read.
    ''' </summary>
    Public Sub SetUp_Open_Composite_Feeds_Expanded_Row(ByVal Row As Integer, ByVal Comp As Cattle_Class_Library.clsComposite, ByVal FirstCol As Integer)
        ' A single TextCellType instance is created on each call and shared by every N/A cell
        ' written in that call. Setting a cell to this type lets the localized N/A string sit as
        ' text in a column whose other rows hold the composite's numbers.
        Dim CellType_Comp As New FarPoint.Win.Spread.CellType.TextCellType()

        ' Column cursor. Each case resets it to FirstCol and advances it by one after every cell,
        ' so each cell lands at FirstCol plus its position in the case's list.
        Dim Col As Integer

        ' The Case expressions are RM.GetString lookups evaluated in order until one equals the
        ' active sheet's name, and the first match wins. If the active sheet's name matches none
        ' of them, for example because a tab was renamed, no case runs and the row is left
        ' untouched.
        Select Case fpFeeds_Expanded.ActiveSheet.SheetName
            Case RM.GetString("Quick View")
                ' Quick View is written through Sheets(0) rather than through ActiveSheet, so this
                ' tab must stay first for the name match and the index to refer to the same sheet.
                With fpFeeds_Expanded.Sheets(0)
                    Col = FirstCol

                    ' Quick View spans 33 columns, from Conc through TSI. With FirstCol 2 the row
                    ' fills columns 2 to 34. Apart from the energy column, values are written
                    ' exactly as Comp holds them, with no unit conversion.
                    .Cells(Row, Col).Value = Comp.Conc
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Forage
                    Col += 1
                    .Cells(Row, Col).Value = Comp.CP
                    Col += 1
                    .Cells(Row, Col).Value = Comp.SP
                    Col += 1
                    .Cells(Row, Col).Value = Comp.NPN
                    Col += 1
                    .Cells(Row, Col).Value = Comp.ADIP
                    Col += 1
                    ' ADIP_DM here is read from the composite's own property, whereas the PRT
                    ' sheet computes the same kind of figure from ADIP and CP.
                    .Cells(Row, Col).Value = Comp.ADIP_DM
                    Col += 1
                    .Cells(Row, Col).Value = Comp.NDIP
                    Col += 1
                    .Cells(Row, Col).Value = Comp.NDIP_DM
                    Col += 1
                    .Cells(Row, Col).Value = Comp.IUN_Ross
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Acetic
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Propionic
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Butyric
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Lactic
                    Col += 1
                    .Cells(Row, Col).Value = Comp.OtherOas
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Sugar
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Starch
                    Col += 1
                    .Cells(Row, Col).Value = Comp.SolFiber
                    Col += 1
                    .Cells(Row, Col).Value = Comp.ADF
                    Col += 1
                    .Cells(Row, Col).Value = Comp.NDF
                    Col += 1
                    ' The two columns after NDF have no composite value and are shown as N/A. The
                    ' cursor still advances past each one, which keeps uNDF and the columns after
                    ' it under their headers. Each N/A cell is locked against editing.
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    ' uNDF, the two starch digestibility values and peNDF follow the N/A pair in
                    ' this order. Reordering them would shift values under the wrong headers.
                    .Cells(Row, Col).Value = Comp.uNDF
                    Col += 1
                    .Cells(Row, Col).Value = Comp.dStarch2
                    Col += 1
                    .Cells(Row, Col).Value = Comp.dStarch7
                    Col += 1
                    .Cells(Row, Col).Value = Comp.peNDF
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Lignin
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Lignin_DM
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Ash
                    Col += 1
                    .Cells(Row, Col).Value = Comp.EE
                    Col += 1
                    .Cells(Row, Col).Value = Comp.TFA_EE
                    Col += 1
                    ' NEl_3X passes first through DisplayPerWeight and then through DisplayEnergy,
                    ' so the weight basis is applied before the energy unit. The NEg and NEm
                    ' columns on the Tabular Values sheet are converted the same way.
                    .Cells(Row, Col).Value = DisplayEnergy(DisplayPerWeight(Comp.NEl_3X))
                    Col += 1
                    ' TSI is the last Quick View column. The final increment leaves Col one past
                    ' the row's end, and Col is not read again.
                    .Cells(Row, Col).Value = Comp.TSI
                    Col += 1

                End With
            Case RM.GetString("PRT")
                ' The PRT sheet is Sheets(1) and holds seven columns. CP, SP, NPN and the raw ADIP
                ' and NDIP values are written as stored; the two columns after ADIP and NDIP are
                ' computed.
                With fpFeeds_Expanded.Sheets(1)
                    Col = FirstCol

                    .Cells(Row, Col).Value = Comp.CP
                    Col += 1
                    .Cells(Row, Col).Value = Comp.SP
                    Col += 1
                    .Cells(Row, Col).Value = Comp.NPN
                    Col += 1
                    .Cells(Row, Col).Value = Comp.ADIP
                    Col += 1
                    ' Scales ADIP by CP taken as a percentage. With CP 20 and ADIP 10 the cell
                    ' shows 10 * (20 / 100) = 2. Because this is a multiplication, a CP of zero
                    ' gives 0 instead of an error.
                    .Cells(Row, Col).Value = Comp.ADIP * (Comp.CP / 100)
                    Col += 1
                    .Cells(Row, Col).Value = Comp.NDIP
                    Col += 1
                    ' Same scaling for NDIP. With CP 20 and NDIP 30 the cell shows 30 * 0.2 = 6.
                    ' Both computed cells are derived on every call and are not stored back into
                    ' Comp.
                    .Cells(Row, Col).Value = Comp.NDIP * (Comp.CP / 100)
                    Col += 1

                End With
            Case RM.GetString("CHO")
                ' The CHO sheet is Sheets(2) and holds 15 columns, from ADF through SolFiber. Its
                ' fiber, lignin and Ash values mirror Quick View, and the fermentation acids and
                ' sugar-starch-soluble-fiber group follow in the same order as on Quick View.
                With fpFeeds_Expanded.Sheets(2)
                    Col = FirstCol

                    .Cells(Row, Col).Value = Comp.ADF
                    Col += 1
                    .Cells(Row, Col).Value = Comp.NDF
                    Col += 1
                    .Cells(Row, Col).Value = Comp.peNDF
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Lignin
                    Col += 1
                    ' The column after Lignin holds the composite's lignin on dry matter, as on
                    ' Quick View, which keeps Ash and the later columns aligned with their headers.
                    .Cells(Row, Col).Value = Comp.Lignin_DM
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Ash
                    Col += 1
                    ' NFC appears on this sheet but not on Quick View, so it is the one CHO column
                    ' that has no Quick View counterpart.
                    .Cells(Row, Col).Value = Comp.NFC
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Acetic
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Propionic
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Butyric
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Lactic
                    Col += 1
                    .Cells(Row, Col).Value = Comp.OtherOas
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Sugar
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Starch
                    Col += 1
                    .Cells(Row, Col).Value = Comp.SolFiber
                    Col += 1
                End With

            Case RM.GetString("Fat")
                ' The Fat sheet is Sheets(3) and holds 17 columns. EE and TFA_EE come first, then
                ' Glycerol, the individual fatty acids in chain order and finally OtherLipid.
                ' Every value is written as stored.
                With fpFeeds_Expanded.Sheets(3)
                    Col = FirstCol

                    .Cells(Row, Col).Value = Comp.EE
                    Col += 1
                    .Cells(Row, Col).Value = Comp.TFA_EE
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Glycerol
                    Col += 1
                    .Cells(Row, Col).Value = Comp.C12_0
                    Col += 1
                    .Cells(Row, Col).Value = Comp.C14_0
                    Col += 1
                    .Cells(Row, Col).Value = Comp.C16_0
                    Col += 1
                    .Cells(Row, Col).Value = Comp.C16_1
                    Col += 1
                    .Cells(Row, Col).Value = Comp.C18_0
                    Col += 1
                    ' The two C18:1 columns are written trans first and then cis. Their headers
                    ' must follow that order, because nothing but position ties a value to its
                    ' column.
                    .Cells(Row, Col).Value = Comp.C18_1_Trans
                    Col += 1
                    .Cells(Row, Col).Value = Comp.C18_1_Cis
                    Col += 1
                    .Cells(Row, Col).Value = Comp.C18_2
                    Col += 1
                    .Cells(Row, Col).Value = Comp.C18_3
                    Col += 1
                    .Cells(Row, Col).Value = Comp.C18_4
                    Col += 1
                    .Cells(Row, Col).Value = Comp.DHA
                    Col += 1
                    .Cells(Row, Col).Value = Comp.EPA
                    Col += 1
                    .Cells(Row, Col).Value = Comp.DPA
                    Col += 1
                    .Cells(Row, Col).Value = Comp.OtherLipid
                    Col += 1

                End With
            Case RM.GetString("AA")
                ' The AA sheet is Sheets(4) and holds ten amino acid columns, from Met through
                ' Trp. They are written as stored with no locking change.
                With fpFeeds_Expanded.Sheets(4)
                    Col = FirstCol

                    .Cells(Row, Col).Value = Comp.Met
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Lys
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Arg
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Thr
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Leu
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Ile
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Val
                    Col += 1
                    .Cells(Row, Col).Value = Comp.His
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Phe
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Trp
                    Col += 1

                End With
            Case RM.GetString("Macro Min.")
                ' The Macro Min. sheet is Sheets(5) and holds seven columns, Ca through Cl. The
                ' BioAvails sheet repeats this mineral order.
                With fpFeeds_Expanded.Sheets(5)
                    Col = FirstCol

                    .Cells(Row, Col).Value = Comp.Ca
                    Col += 1
                    .Cells(Row, Col).Value = Comp.P
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Mg
                    Col += 1
                    .Cells(Row, Col).Value = Comp.K
                    Col += 1
                    .Cells(Row, Col).Value = Comp.S
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Na
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Cl
                    Col += 1

                End With
            Case RM.GetString("Micro Min.")
                ' The Micro Min. sheet is Sheets(6) and holds seven columns, Fe through I. On the
                ' BioAvails sheet they follow the macro minerals in the same order.
                With fpFeeds_Expanded.Sheets(6)
                    Col = FirstCol

                    .Cells(Row, Col).Value = Comp.Fe
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Zn
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Cu
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Mn
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Se
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Co
                    Col += 1
                    .Cells(Row, Col).Value = Comp.I
                    Col += 1

                End With
            Case RM.GetString("VIT")
                ' The VIT sheet is Sheets(7) and holds three columns. Each vitamin goes through
                ' DisplayPerWeight only. Unlike the energy columns, no DisplayEnergy step is
                ' applied.
                With fpFeeds_Expanded.Sheets(7)
                    Col = FirstCol

                    .Cells(Row, Col).Value = DisplayPerWeight(Comp.VitA)
                    Col += 1
                    .Cells(Row, Col).Value = DisplayPerWeight(Comp.VitD)
                    Col += 1
                    .Cells(Row, Col).Value = DisplayPerWeight(Comp.VitE)
                    Col += 1

                End With
            Case RM.GetString("Rates")
                ' The Rates sheet is Sheets(8). For a composite it reads nothing from Comp: all 12
                ' columns become locked N/A text cells, so the cursor simply walks across the row.
                With fpFeeds_Expanded.Sheets(8)
                    Col = FirstCol

                    ' Each N/A cell is written in three steps: first the text cell type, then the
                    ' lock, then the localized string. All the N/A cells share the CellType_Comp
                    ' instance created at the top of the method.
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1

                End With
            Case RM.GetString("IDs - CHO & PRT")
                ' The IDs - CHO & PRT sheet is Sheets(9). A composite gets 13 locked N/A cells
                ' here and no values from Comp. The count must match the sheet's column count,
                ' because the cursor stops after the last block.
                With fpFeeds_Expanded.Sheets(9)
                    Col = FirstCol

                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1

                End With
            Case RM.GetString("IDs - FAs")
                ' The IDs - FAs sheet is Sheets(10) and gets 15 locked N/A cells, again with
                ' nothing read from Comp.
                With fpFeeds_Expanded.Sheets(10)
                    Col = FirstCol

                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1
                    .Cells(Row, Col).CellType = CellType_Comp
                    .Cells(Row, Col).Locked = True
                    .Cells(Row, Col).Value = RM.GetString("N/A")
                    Col += 1

                End With
            Case RM.GetString("Additives")
                ' The Additives sheet is Sheets(11) and holds 14 columns, from Monensin through
                ' Flavor. Values are copied straight from Comp, and the cells' lock state is left
                ' as the sheet already has it.
                With fpFeeds_Expanded.Sheets(11)
                    Col = FirstCol

                    .Cells(Row, Col).Value = Comp.Monensin
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Lasalocid
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Decoquinate
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Yeast
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Beta_Agonist
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Virginiamycin
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Aureomycin
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Chlortetracycline
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Oxytetracycline
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Salinomycin
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Zinc_Bacitracin
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Enzymes
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Toxin_Binders
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Flavor
                    Col += 1

                End With
            Case RM.GetString("BioAvails")
                ' The BioAvails sheet is Sheets(12) and holds 17 columns. The 14 minerals come
                ' first, in the order of the Macro Min. and Micro Min. sheets, followed by the
                ' three vitamins in VIT-sheet order.
                With fpFeeds_Expanded.Sheets(12)
                    Col = FirstCol

                    .Cells(Row, Col).Value = Comp.Ca_BioAvail
                    Col += 1
                    .Cells(Row, Col).Value = Comp.P_BioAvail
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Mg_BioAvail
                    Col += 1
                    .Cells(Row, Col).Value = Comp.K_BioAvail
                    Col += 1
                    .Cells(Row, Col).Value = Comp.S_BioAvail
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Na_BioAvail
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Cl_BioAvail
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Fe_BioAvail
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Zn_BioAvail
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Cu_BioAvail
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Mn_BioAvail
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Se_BioAvail
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Co_BioAvail
                    Col += 1
                    .Cells(Row, Col).Value = Comp.I_BioAvail
                    Col += 1
                    ' The vitamin bioavailability values are written as stored. The VIT sheet
                    ' passes the vitamin amounts themselves through DisplayPerWeight.
                    .Cells(Row, Col).Value = Comp.VitA_BioAvail
                    Col += 1
                    .Cells(Row, Col).Value = Comp.VitD_BioAvail
                    Col += 1
                    .Cells(Row, Col).Value = Comp.VitE_BioAvail
                    Col += 1

                End With
            Case RM.GetString("Tabular Values")
                ' The Tabular Values sheet is Sheets(13) and holds seven columns. There are four
                ' protein columns built from Inputted_RUP and CP, two converted energy columns and
                ' TDN.
                With fpFeeds_Expanded.Sheets(13)
                    Col = FirstCol

                    ' The raw inputted RUP, written as stored. The next three columns are derived
                    ' from it and from CP.
                    .Cells(Row, Col).Value = Comp.Inputted_RUP
                    Col += 1
                    ' Shows Inputted_RUP relative to CP instead of to the whole feed. With CP 20
                    ' and Inputted_RUP 8 the cell shows 8 / (20 / 100) = 40. A composite with a CP
                    ' of zero shows 0 here.
                    .Cells(Row, Col).Value = If(Comp.CP <> 0, Comp.Inputted_RUP / (Comp.CP / 100), 0)
                    Col += 1
                    ' The part of CP that is not Inputted_RUP. With CP 20 and Inputted_RUP 8 the
                    ' cell shows 12. No guard is needed because nothing is divided. If
                    ' Inputted_RUP exceeds CP, the negative difference is written as is.
                    .Cells(Row, Col).Value = Comp.CP - Comp.Inputted_RUP
                    Col += 1
                    ' This is the complement of the ratio two columns to the left, so the two
                    ' cells always sum to 100. With the same numbers it shows 100 - 40 = 60.
                    .Cells(Row, Col).Value = 100 - If(Comp.CP <> 0, Comp.Inputted_RUP / (Comp.CP / 100), 0)
                    Col += 1
                    ' NEg and then NEm, each converted by DisplayPerWeight before DisplayEnergy,
                    ' matching the NEl column on Quick View.
                    .Cells(Row, Col).Value = DisplayEnergy(DisplayPerWeight(Comp.Inputted_NEg))
                    Col += 1
                    .Cells(Row, Col).Value = DisplayEnergy(DisplayPerWeight(Comp.Inputted_NEm))
                    Col += 1
                    ' TDN is the last Tabular Values column and is written without conversion.
                    .Cells(Row, Col).Value = Comp.Inputted_TDN
                    Col += 1

                End With
            Case RM.GetString("Mycotoxins")
                ' The Mycotoxins sheet is Sheets(14) and holds 18 columns. The aflatoxins,
                ' vomitoxin and its two acetyl forms, zearalenone, ochratoxin, T2 and the three
                ' fumonisins come first, followed by mold, ergot, slaframine, patulin and
                ' citrinin, all as stored.
                With fpFeeds_Expanded.Sheets(14)
                    Col = FirstCol

                    .Cells(Row, Col).Value = Comp.Aflatoxin_B1
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Aflatoxin_B2
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Aflatoxin_G1
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Aflatoxin_G2
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Vomitoxin
                    Col += 1
                    .Cells(Row, Col).Value = Comp.DON_3_Acetyl
                    Col += 1
                    .Cells(Row, Col).Value = Comp.DON_15_Acetyl
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Zearalenone
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Ochratoxin
                    Col += 1
                    .Cells(Row, Col).Value = Comp.T2
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Fumonisin_B1
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Fumonisin_B2
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Fumonisin_B3
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Mold
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Ergot
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Slaframine
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Patulin
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Citrinin
                    Col += 1

                End With
            Case RM.GetString("Other")
                ' The Other sheet is Sheets(15) and holds five columns, from Urea through Gosypol,
                ' copied straight from Comp.
                With fpFeeds_Expanded.Sheets(15)
                    Col = FirstCol

                    .Cells(Row, Col).Value = Comp.Urea
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Vegetable_Fat
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Animal_Protein
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Salt
                    Col += 1
                    .Cells(Row, Col).Value = Comp.Gosypol
                    Col += 1

                End With
            Case RM.GetString("Opt Defaults")
                ' The Opt Defaults sheet is Sheets(16) and holds 12 columns. These are a minimum
                ' and maximum pair for each of six prefixes, in the order LDC, LBC, DC, RH, GF,
                ' DP. Each value is converted with DisplayWeight.
                With fpFeeds_Expanded.Sheets(16)
                    Col = FirstCol

                    .Cells(Row, Col).Value = DisplayWeight(Comp.LDC_Opt_Min)
                    ' Unlike the N/A cells, these cells are explicitly unlocked after their value
                    ' is written, so the user can edit the composite's optimization limits on this
                    ' sheet.
                    .Cells(Row, Col).Locked = False
                    Col += 1
                    .Cells(Row, Col).Value = DisplayWeight(Comp.LDC_Opt_Max)
                    .Cells(Row, Col).Locked = False
                    Col += 1
                    .Cells(Row, Col).Value = DisplayWeight(Comp.LBC_Opt_Min)
                    .Cells(Row, Col).Locked = False
                    Col += 1
                    .Cells(Row, Col).Value = DisplayWeight(Comp.LBC_Opt_Max)
                    .Cells(Row, Col).Locked = False
                    Col += 1
                    .Cells(Row, Col).Value = DisplayWeight(Comp.DC_Opt_Min)
                    .Cells(Row, Col).Locked = False
                    Col += 1
                    .Cells(Row, Col).Value = DisplayWeight(Comp.DC_Opt_Max)
                    .Cells(Row, Col).Locked = False
                    Col += 1
                    .Cells(Row, Col).Value = DisplayWeight(Comp.RH_Opt_Min)
                    .Cells(Row, Col).Locked = False
                    Col += 1
                    .Cells(Row, Col).Value = DisplayWeight(Comp.RH_Opt_Max)
                    .Cells(Row, Col).Locked = False
                    Col += 1
                    .Cells(Row, Col).Value = DisplayWeight(Comp.GF_Opt_Min)
                    .Cells(Row, Col).Locked = False
                    Col += 1
                    .Cells(Row, Col).Value = DisplayWeight(Comp.GF_Opt_Max)
                    .Cells(Row, Col).Locked = False
                    Col += 1
                    .Cells(Row, Col).Value = DisplayWeight(Comp.DP_Opt_Min)
                    .Cells(Row, Col).Locked = False
                    Col += 1
                    .Cells(Row, Col).Value = DisplayWeight(Comp.DP_Opt_Max)
                    .Cells(Row, Col).Locked = False
                    Col += 1

                End With
            Case RM.GetString("Default Amounts")
                ' The Default Amounts sheet is Sheets(17) and holds six columns. It uses the same
                ' prefix order as Opt Defaults, with one default amount per prefix.
                With fpFeeds_Expanded.Sheets(17)
                    Col = FirstCol

                    ' Each default amount is converted with DisplayWeight and then unlocked, just
                    ' like the optimization limits.
                    .Cells(Row, Col).Value = DisplayWeight(Comp.LDC_DefaultAmt)
                    .Cells(Row, Col).Locked = False
                    Col += 1
                    .Cells(Row, Col).Value = DisplayWeight(Comp.LBC_DefaultAmt)
                    .Cells(Row, Col).Locked = False
                    Col += 1
                    .Cells(Row, Col).Value = DisplayWeight(Comp.DC_DefaultAmt)
                    .Cells(Row, Col).Locked = False
                    Col += 1
                    .Cells(Row, Col).Value = DisplayWeight(Comp.RH_DefaultAmt)
                    .Cells(Row, Col).Locked = False
                    Col += 1
                    .Cells(Row, Col).Value = DisplayWeight(Comp.GF_DefaultAmt)
                    .Cells(Row, Col).Locked = False
                    Col += 1
                    .Cells(Row, Col).Value = DisplayWeight(Comp.DP_DefaultAmt)
                    .Cells(Row, Col).Locked = False
                    Col += 1

                End With

        End Select
    End Sub

End Class
