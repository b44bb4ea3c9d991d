' Lays out the header row of every sheet in the fpFeeds_Expanded spread by moving a column cursor
' up from index 0 and writing each column's header text, cell type, visibility and Tag. Every
' sheet starts with the same eight columns: three unlabeled action columns, Feed Name, three
' hidden identifier columns and Price. Two optional date columns follow, then DM, then the sheet's
' own nutrient or setting columns. Feeds_CPM_Show_Last_Update_Date adds the two date columns and
' moves every later index up by two, while Metric and EnergyUnits only change the unit text inside
' some Tags. Each sheet's Columns.Count is a fixed number that equals the count of columns its
' block then writes, so the two must always change together.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports Newtonsoft
Imports Newtonsoft.Json.Linq
Imports System.Drawing.Printing

Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds headers only and fills no data rows. It reads My.Settings each time it runs, so a
    ''' change to the date, Metric or EnergyUnits setting shows in the headers only after this sub
    ''' runs again. Each sheet named below must already exist in fpFeeds_Expanded under the exact
    ''' text that RM.GetString returns for its key, because sheets are looked up by that text and
    ''' not by position.
    ''' </summary>
    Public Sub SetUp_Feeds_Expanded_Grid_Headers()
        ' Column cursor shared by every sheet block. Each block resets it to 0 and adds one after
        ' each column, so at the end of a block it equals that block's column count, for example
        ' 42 or 44 after Quick View.
        Dim C As Integer

        ' Quick View is the widest sheet. It gathers in one place columns that the later sheets
        ' split by topic: protein, carbohydrate, organic acids, fibre, fat and energy.
        With fpFeeds_Expanded.Sheets(RM.GetString("Quick View"))
            ' The count is set before any header is written, because every .Columns(C) and
            ' ColumnHeader.Cells(0, C) below addresses an index that must already exist. 42 = 8
            ' shared leading columns + DM + 33 further columns. The date setting adds exactly two,
            ' giving 44. Adding or removing a column in this block means changing both numbers.
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .Columns.Count = 44
            Else
                .Columns.Count = 42
            End If

            ' A single header row, so every header write in this sub targets row 0.
            .ColumnHeader.Rows.Count = 1
            ' Freezes indexes 0 to 6: the three action columns, Feed Name and the three hidden
            ' identifier columns. Because 4 to 6 are hidden, only the action columns and Feed Name
            ' stay pinned on screen while the user scrolls, and Price at index 7 scrolls with the
            ' data columns. Every sheet uses 7, which fits only because every sheet puts these
            ' same seven columns first in the same order.
            .FrozenColumnCount = 7

            ' Indexes 0, 1 and 2 get a single-space header, and no Tag or cell type is set for
            ' them in this sub, unlike every later column. The trailing comments name the action
            ' each column is meant for.
            C = 0
            .ColumnHeader.Cells(0, C).Text = " " 'Delete
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Edit
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Detail
            C = C + 1
            ' Feed Name at index 3 is the last visible frozen column. It gets a Tag but no cell
            ' type here, so any cell type it already has is left as it is.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Feed Name")
            .Columns(C).Tag = "Feed Name"
            C = C + 1
            ' Source, Source ID and Mill ID, at indexes 4 to 6, get headers and Tags but are
            ' hidden, so they stay in each row without taking screen width. The Mill ID Tag is
            ' written "Mill_ID" with an underscore, while the other two use spaces. Code that
            ' matches on Tag must use these exact strings.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mill ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Mill_ID"
            C = C + 1
            ' Price is index 7 on every sheet. Its Tag is "Working Price", not the header key
            ' "Price", so of the two the Tag string names the column apart from its displayed
            ' text.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Price") 'Price
            .Columns(C).CellType = GetCellType("Price")
            .Columns(C).Tag = "Working Price"
            C = C + 1
            ' With the setting on, "Last Update Date" takes index 8 and "Price Last Update Date"
            ' takes index 9, both using dateCell, and C ends at 10. With it off nothing is
            ' inserted and DM lands at index 8. Every column after Price therefore sits two places
            ' later when the setting is on, which is why each sheet's two possible counts differ
            ' by exactly two.
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Last Update Date"
                C = C + 1
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Price Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Price Last Update Date"
                C = C + 1
            End If
            ' DM begins the sheet-specific part of every sheet. Its Tag "DM (%)" gives no basis,
            ' unlike the many "%DM", "%CP" and "%TFA" Tags that follow.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DM")
            .Columns(C).CellType = GetCellType("DM")
            .Columns(C).Tag = "DM (%)"
            C = C + 1
            ' From here on, the header key, the GetCellType key and the Tag each use their own
            ' wording. For example, header "Conc" goes with cell-type key "Conc" and Tag "Conc
            ' (%DM)". The Tag adds the unit or basis, so a lookup by Tag must include the part in
            ' brackets.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Conc")
            .Columns(C).CellType = GetCellType("Conc")
            .Columns(C).Tag = "Conc (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Forage")
            .Columns(C).CellType = GetCellType("Forage")
            .Columns(C).Tag = "Forage (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("CP") 'CP
            .Columns(C).CellType = GetCellType("CP")
            .Columns(C).Tag = "CP (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("SP") 'SP
            .Columns(C).CellType = GetCellType("SP")
            .Columns(C).Tag = "SP (%CP)"
            C = C + 1
            ' The cell type for this column is requested under the key "NPN", and its Tag
            ' "Ammonia" carries no unit, unlike the protein columns around it.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Ammonia") 'Ammonia
            .Columns(C).CellType = GetCellType("NPN")
            .Columns(C).Tag = "Ammonia"
            C = C + 1
            ' ADIP and NDIP each appear twice, once as % of CP and once as % of DM. Each has its
            ' own cell-type key (ADIP_CP, ADIP_DM, NDIP_CP, NDIP_DM) and its own Tag, so the two
            ' bases stay separate columns.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("ADIP (CP)") 'ADIP_CP
            .Columns(C).CellType = GetCellType("ADIP_CP")
            .Columns(C).Tag = "ADIP (%CP)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("ADIP (DM)") 'ADIP_DM
            .Columns(C).CellType = GetCellType("ADIP_DM")
            .Columns(C).Tag = "ADIP (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("NDIP (CP)") 'NDIP_CP
            .Columns(C).CellType = GetCellType("NDIP_CP")
            .Columns(C).Tag = "NDIP (%CP)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("NDIP (DM)") 'NDIP_DM
            .Columns(C).CellType = GetCellType("NDIP_DM")
            .Columns(C).Tag = "NDIP (%DM)"
            C = C + 1
            ' The header key "IUN (%CP)" and the Tag "IUN Ross" share only the first word, so this
            ' column cannot be found by matching its header key against its Tag.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("IUN (%CP)") 'IUN
            .Columns(C).CellType = GetCellType("IUN")
            .Columns(C).Tag = "IUN Ross"
            C = C + 1
            ' Acetic through Other OAs are organic-acid columns on a %DM basis. The CHO sheet
            ' repeats the same five in the same order, but at other indexes: with dates off,
            ' Acetic is at 19 here (DM 8, then eleven protein-related columns 9 to 18) and at 16
            ' on CHO.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Acetic")
            .Columns(C).CellType = GetCellType("Acetic")
            .Columns(C).Tag = "Acetic (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Propionic")
            .Columns(C).CellType = GetCellType("Propionic")
            .Columns(C).Tag = "Propionic (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Butyric")
            .Columns(C).CellType = GetCellType("Butyric")
            .Columns(C).Tag = "Butyric (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Lactic")
            .Columns(C).CellType = GetCellType("Lactic")
            .Columns(C).Tag = "Lactic (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Other OAs")
            .Columns(C).CellType = GetCellType("OtherOAs")
            .Columns(C).Tag = "Other OAs (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Sugar")
            .Columns(C).CellType = GetCellType("Sugar")
            .Columns(C).Tag = "Sugar (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Starch")
            .Columns(C).CellType = GetCellType("Starch")
            .Columns(C).Tag = "Starch (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Soluble Fiber")
            .Columns(C).CellType = GetCellType("SolFiber")
            .Columns(C).Tag = "Soluble Fiber (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("ADF")
            .Columns(C).CellType = GetCellType("ADF")
            .Columns(C).Tag = "ADF (%DM)"
            C = C + 1
            ' The header key is "aNDFom", but the cell-type key and the Tag both use "NDF". The
            ' CHO sheet repeats this same pairing.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("aNDFom")
            .Columns(C).CellType = GetCellType("NDF")
            .Columns(C).Tag = "NDF (%DM)"
            C = C + 1
            ' Only the B1 and B3 carbohydrate rate columns appear here. The full set from A1 to C
            ' is on the Rates sheet, and its B1 and B3 columns use the same cell-type keys and
            ' Tags as these two.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("CHO-B1 kd")
            .Columns(C).CellType = GetCellType("CHO_B1_kd")
            .Columns(C).Tag = "CHO-B1 kd (%/hr)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("CHO-B3 kd")
            .Columns(C).CellType = GetCellType("CHO_B3_kd")
            .Columns(C).Tag = "CHO-B3 kd (%/hr)"
            C = C + 1
            ' From uNDF on, several GetCellType keys are the whole Tag string with its unit ("uNDF
            ' (%DM)", "dStarch2 (%Starch)"), while the keys above are bare names. Each key has to
            ' be passed exactly as written.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("uNDF")
            .Columns(C).CellType = GetCellType("uNDF (%DM)")
            .Columns(C).Tag = "uNDF (%DM)"
            C = C + 1
            ' dStarch2 and dStarch7 are expressed as % of starch rather than % of DM, as their
            ' Tags show.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("dStarch2")
            .Columns(C).CellType = GetCellType("dStarch2 (%Starch)")
            .Columns(C).Tag = "dStarch2 (%Starch)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("dStarch7")
            .Columns(C).CellType = GetCellType("dStarch7 (%Starch)")
            .Columns(C).Tag = "dStarch7 (%Starch)"
            C = C + 1
            ' pef is the only column in this block whose Tag unit is a bare "(%)" besides DM.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("pef")
            .Columns(C).CellType = GetCellType("pef")
            .Columns(C).Tag = "pef (%)"
            C = C + 1
            ' Lignin appears on two bases, % of NDF and % of DM, each with its own cell-type key
            ' and Tag. The CHO sheet carries the same pair in the same order.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Lignin (NDF)")
            .Columns(C).CellType = GetCellType("Lignin_NDF")
            .Columns(C).Tag = "Lignin (%NDF)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Lignin (DM)")
            .Columns(C).CellType = GetCellType("Lignin_DM")
            .Columns(C).Tag = "Lignin (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Ash") 'Ash
            .Columns(C).CellType = GetCellType("Ash")
            .Columns(C).Tag = "Ash (%DM)"
            C = C + 1
            ' Header key "EE" goes with cell-type key "EtherExtract" and Tag "Ether Extract
            ' (%DM)". The Fat sheet uses these same three strings. TFA follows and is expressed as
            ' % of EE.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("EE") 'EE
            .Columns(C).CellType = GetCellType("EtherExtract")
            .Columns(C).Tag = "Ether Extract (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("TFA (EE)")
            .Columns(C).CellType = GetCellType("TFA_EE")
            .Columns(C).Tag = "TFA (%EE)"
            C = C + 1
            ' This is the only column in the sub whose Tag depends on two settings. An EnergyUnits
            ' value of exactly "Mcal" selects Mcal, and any other value selects MJ. Metric True
            ' selects per kg, otherwise per lb. For example, "Mcal" with Metric False gives
            ' "NEl-3X (Mcal/lb)", and "MJ" with Metric True gives "NEl-3X (MJ/kg)". The header
            ' text and cell type are the same in all four cases.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("NEl_3X") 'NEl - 3X TDN
            .Columns(C).CellType = GetCellType("NEl_3X")
            'NEl-3X (Mcal/lb)
            If My.Settings.EnergyUnits = "Mcal" Then
                If My.Settings.Metric = True Then
                    .Columns(C).Tag = "NEl-3X (Mcal/kg)"
                Else
                    .Columns(C).Tag = "NEl-3X (Mcal/lb)"
                End If
            Else
                If My.Settings.Metric = True Then
                    .Columns(C).Tag = "NEl-3X (MJ/kg)"
                Else
                    .Columns(C).Tag = "NEl-3X (MJ/lb)"
                End If
            End If
            C = C + 1
            ' TSI is the last Quick View column: index 41 with dates off and 43 with dates on, one
            ' below the counts set at the top of the block. After it C ends at 42 or 44.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("TSI") 'TSI
            .Columns(C).CellType = GetCellType("TSI (%DM)")
            .Columns(C).Tag = "TSI (%DM)"
            C = C + 1
        End With
        ' The PRT sheet holds the protein subset of Quick View: the same eight shared columns, the
        ' optional dates, then DM and seven protein columns in the Quick View order.
        With fpFeeds_Expanded.Sheets(RM.GetString("PRT"))
            ' 16 = 8 shared + DM + 7 protein columns, and 18 when the two date columns are added.
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .Columns.Count = 18
            Else
                .Columns.Count = 16
            End If

            .ColumnHeader.Rows.Count = 1
            ' The same seven frozen columns as on Quick View. On this 16-column sheet that leaves
            ' Price and the eight DM and protein columns to scroll.
            .FrozenColumnCount = 7

            ' C must be reset here, because it still holds Quick View's final value of 42 or 44.
            ' Without the reset these headers would start at index 42 or 44, beyond this sheet's
            ' 16 or 18 columns.
            C = 0
            .ColumnHeader.Cells(0, C).Text = " " 'Delete
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Edit
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Detail
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Feed Name")
            .Columns(C).Tag = "Feed Name"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mill ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Mill_ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Price") 'Price
            .Columns(C).CellType = GetCellType("Price")
            .Columns(C).Tag = "Working Price"
            C = C + 1
            ' The same two-column insertion as on Quick View. Here it moves DM from index 8 to 10
            ' and the last protein column from 15 to 17.
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Last Update Date"
                C = C + 1
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Price Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Price Last Update Date"
                C = C + 1
            End If
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DM")
            .Columns(C).CellType = GetCellType("DM")
            .Columns(C).Tag = "DM (%)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("CP") 'CP
            .Columns(C).CellType = GetCellType("CP")
            .Columns(C).Tag = "CP (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("SP") 'SP
            .Columns(C).CellType = GetCellType("SP")
            .Columns(C).Tag = "SP (%CP)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Ammonia") 'Ammonia
            ' The cell-type key here is "Ammonia", and the Tag matches the Quick View column's Tag
            ' "Ammonia".
            .Columns(C).CellType = GetCellType("Ammonia")
            .Columns(C).Tag = "Ammonia"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("ADIP (CP)") 'ADIP_CP
            .Columns(C).CellType = GetCellType("ADIP_CP")
            .Columns(C).Tag = "ADIP (%CP)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("ADIP (DM)") 'ADIP_DM
            .Columns(C).CellType = GetCellType("ADIP_DM")
            .Columns(C).Tag = "ADIP (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("NDIP (CP)") 'NDIP_CP
            .Columns(C).CellType = GetCellType("NDIP_CP")
            .Columns(C).Tag = "NDIP (%CP)"
            C = C + 1
            ' NDIP (%DM) is the last PRT column: index 15 with dates off (count 16) and 17 with
            ' dates on (count 18).
            .ColumnHeader.Cells(0, C).Text = RM.GetString("NDIP (DM)") 'NDIP_DM
            .Columns(C).CellType = GetCellType("NDIP_DM")
            .Columns(C).Tag = "NDIP (%DM)"
            C = C + 1
        End With
        ' CHO groups fibre, lignin, ash, NFC, organic acids, sugar, starch and soluble fiber.
        With fpFeeds_Expanded.Sheets(RM.GetString("CHO"))
            ' 24 = 8 shared + DM + 15 sheet columns, and 26 with the date columns.
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .Columns.Count = 26
            Else
                .Columns.Count = 24
            End If

            .ColumnHeader.Rows.Count = 1
            .FrozenColumnCount = 7

            ' Reset again from PRT's final 16 or 18 so this sheet starts at index 0.
            C = 0
            .ColumnHeader.Cells(0, C).Text = " " 'Delete
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Edit
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Detail
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Feed Name")
            .Columns(C).Tag = "Feed Name"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mill ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Mill_ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Price") 'Price
            .Columns(C).CellType = GetCellType("Price")
            .Columns(C).Tag = "Working Price"
            C = C + 1
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Last Update Date"
                C = C + 1
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Price Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Price Last Update Date"
                C = C + 1
            End If
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DM")
            .Columns(C).CellType = GetCellType("DM")
            .Columns(C).Tag = "DM (%)"
            C = C + 1
            ' ADF and aNDFom here take the same cell-type keys and Tags as on Quick View ("ADF",
            ' "NDF"), so the same Tag finds the matching column on either sheet.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("ADF")
            .Columns(C).CellType = GetCellType("ADF")
            .Columns(C).Tag = "ADF (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("aNDFom")
            .Columns(C).CellType = GetCellType("NDF")
            .Columns(C).Tag = "NDF (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("pef")
            .Columns(C).CellType = GetCellType("pef")
            .Columns(C).Tag = "pef (%)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Lignin (NDF)")
            .Columns(C).CellType = GetCellType("Lignin_NDF")
            .Columns(C).Tag = "Lignin (%NDF)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Lignin (DM)")
            .Columns(C).CellType = GetCellType("Lignin_DM")
            .Columns(C).Tag = "Lignin (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Ash") 'Ash
            .Columns(C).CellType = GetCellType("Ash")
            .Columns(C).Tag = "Ash (%DM)"
            C = C + 1
            ' NFC appears only on this sheet, and its Tag "NFC" has no unit, unlike the %DM
            ' columns around it.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("NFC")
            .Columns(C).CellType = GetCellType("NFC")
            .Columns(C).Tag = "NFC"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Acetic")
            .Columns(C).CellType = GetCellType("Acetic")
            .Columns(C).Tag = "Acetic (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Propionic")
            .Columns(C).CellType = GetCellType("Propionic")
            .Columns(C).Tag = "Propionic (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Butyric")
            .Columns(C).CellType = GetCellType("Butyric")
            .Columns(C).Tag = "Butyric (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Lactic")
            .Columns(C).CellType = GetCellType("Lactic")
            .Columns(C).Tag = "Lactic (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Other OAs")
            .Columns(C).CellType = GetCellType("OtherOAs")
            .Columns(C).Tag = "Other OAs (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Sugar")
            .Columns(C).CellType = GetCellType("Sugar")
            .Columns(C).Tag = "Sugar (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Starch")
            .Columns(C).CellType = GetCellType("Starch")
            .Columns(C).Tag = "Starch (%DM)"
            C = C + 1
            ' Soluble Fiber is the last CHO column: index 23 with dates off and 25 with dates on,
            ' one below this sheet's counts.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Soluble Fiber")
            .Columns(C).CellType = GetCellType("SolFiber")
            .Columns(C).Tag = "Soluble Fiber (%DM)"
            C = C + 1
        End With
        ' The Fat sheet lists ether extract, total fatty acids, glycerol and the individual fatty
        ' acids.
        With fpFeeds_Expanded.Sheets(RM.GetString("Fat"))
            ' 26 = 8 shared + DM + EE + TFA + Glycerol + 14 fatty-acid columns, and 28 with the
            ' date columns.
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .Columns.Count = 28
            Else
                .Columns.Count = 26
            End If

            .ColumnHeader.Rows.Count = 1
            .FrozenColumnCount = 7

            C = 0
            .ColumnHeader.Cells(0, C).Text = " " 'Delete
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Edit
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Detail
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Feed Name")
            .Columns(C).Tag = "Feed Name"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mill ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Mill_ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Price") 'Price
            .Columns(C).CellType = GetCellType("Price")
            .Columns(C).Tag = "Working Price"
            C = C + 1
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Last Update Date"
                C = C + 1
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Price Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Price Last Update Date"
                C = C + 1
            End If
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DM")
            .Columns(C).CellType = GetCellType("DM")
            .Columns(C).Tag = "DM (%)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("EE") 'EE
            .Columns(C).CellType = GetCellType("EtherExtract")
            .Columns(C).Tag = "Ether Extract (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("TFA (EE)")
            .Columns(C).CellType = GetCellType("TFA_EE")
            .Columns(C).Tag = "TFA (%EE)"
            C = C + 1
            ' Glycerol is on a %DM basis, while every fatty-acid column after it is expressed as %
            ' of TFA.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Glycerol") 'Glycerol
            .Columns(C).CellType = GetCellType("Glycerol")
            .Columns(C).Tag = "Glycerol (%DM)"
            C = C + 1
            ' Fatty acids are listed by chain length and then DHA, EPA, DPA and Other. The IDs -
            ' FAs sheet repeats this order with "_ID" cell-type keys and %DM Tags. The header key
            ' and the trailing comment use a colon and an underscore respectively for the same
            ' acid (C12:0, C12_0).
            .ColumnHeader.Cells(0, C).Text = RM.GetString("C12:0") 'C12_0
            .Columns(C).CellType = GetCellType("C12_0")
            .Columns(C).Tag = "C12:0 (%TFA)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("C14:0") 'C14_0
            .Columns(C).CellType = GetCellType("C14_0")
            .Columns(C).Tag = "C14:0 (%TFA)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("C16:0") 'C16_0
            .Columns(C).CellType = GetCellType("C16_0")
            .Columns(C).Tag = "C16:0 (%TFA)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("C16:1") 'C16_1
            .Columns(C).CellType = GetCellType("C16_1")
            .Columns(C).Tag = "C16:1 (%TFA)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("C18:0") 'C18_0
            .Columns(C).CellType = GetCellType("C18_0")
            .Columns(C).Tag = "C18:0 (%TFA)"
            C = C + 1
            ' The two C18:1 columns are told apart by "Trans" and "Cis" in all three strings.
            ' Trans comes first, here and on the IDs - FAs sheet.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("C18:1 Trans") 'C18_1_Trans
            .Columns(C).CellType = GetCellType("C18_1_Trans")
            .Columns(C).Tag = "C18:1 Trans (%TFA)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("C18:1 Cis") 'C18_1_Cis
            .Columns(C).CellType = GetCellType("C18_1_Cis")
            .Columns(C).Tag = "C18:1 Cis (%TFA)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("C18:2") 'C18_2
            .Columns(C).CellType = GetCellType("C18_2")
            .Columns(C).Tag = "C18:2 (%TFA)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("C18:3") 'C18_3
            .Columns(C).CellType = GetCellType("C18_3")
            .Columns(C).Tag = "C18:3 (%TFA)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("C18:4") 'C18_4
            .Columns(C).CellType = GetCellType("C18_4")
            .Columns(C).Tag = "C18:4 (%TFA)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DHA") 'DHA
            .Columns(C).CellType = GetCellType("DHA")
            .Columns(C).Tag = "DHA (%TFA)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("EPA") 'EPA
            .Columns(C).CellType = GetCellType("EPA")
            .Columns(C).Tag = "EPA (%TFA)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DPA") 'DPA
            .Columns(C).CellType = GetCellType("DPA")
            .Columns(C).Tag = "DPA (%TFA)"
            C = C + 1
            ' Header key "Other", cell-type key "OtherLipid" and Tag "Other Lipid (%TFA)" are
            ' three different strings for one column, which is the last on the sheet: index 25
            ' with dates off and 27 with dates on.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Other") 'OtherLipid
            .Columns(C).CellType = GetCellType("OtherLipid")
            .Columns(C).Tag = "Other Lipid (%TFA)"
            C = C + 1
        End With
        ' The AA sheet holds ten amino-acid columns after DM.
        With fpFeeds_Expanded.Sheets(RM.GetString("AA"))
            ' 19 = 8 shared + DM + 10 amino acids, and 21 with the date columns.
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .Columns.Count = 21
            Else
                .Columns.Count = 19
            End If

            .ColumnHeader.Rows.Count = 1
            .FrozenColumnCount = 7

            C = 0
            .ColumnHeader.Cells(0, C).Text = " " 'Delete
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Edit
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Detail
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Feed Name")
            .Columns(C).Tag = "Feed Name"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mill ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Mill_ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Price") 'Price
            .Columns(C).CellType = GetCellType("Price")
            .Columns(C).Tag = "Working Price"
            C = C + 1
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Last Update Date"
                C = C + 1
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Price Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Price Last Update Date"
                C = C + 1
            End If
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DM")
            .Columns(C).CellType = GetCellType("DM")
            .Columns(C).Tag = "DM (%)"
            C = C + 1
            ' The amino-acid header keys and Tags are upper case (MET), while the cell-type keys
            ' use an initial capital (Met). Each string is passed exactly as written. All ten Tags
            ' are % of CP.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("MET") 'MET
            .Columns(C).CellType = GetCellType("Met")
            .Columns(C).Tag = "MET (%CP)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("LYS") 'LYS
            .Columns(C).CellType = GetCellType("Lys")
            .Columns(C).Tag = "LYS (%CP)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("ARG") 'ARG
            .Columns(C).CellType = GetCellType("Arg")
            .Columns(C).Tag = "ARG (%CP)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("THR") 'THR
            .Columns(C).CellType = GetCellType("Thr")
            .Columns(C).Tag = "THR (%CP)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("LEU") 'LEU
            .Columns(C).CellType = GetCellType("Leu")
            .Columns(C).Tag = "LEU (%CP)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("ILE") 'ILE
            .Columns(C).CellType = GetCellType("Ile")
            .Columns(C).Tag = "ILE (%CP)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("VAL") 'VAL
            .Columns(C).CellType = GetCellType("Val")
            .Columns(C).Tag = "VAL (%CP)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("HIS") 'HIS
            .Columns(C).CellType = GetCellType("His")
            .Columns(C).Tag = "HIS (%CP)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("PHE") 'PHE
            .Columns(C).CellType = GetCellType("Phe")
            .Columns(C).Tag = "PHE (%CP)"
            C = C + 1
            ' TRP is the last AA column: index 18 with dates off and 20 with dates on.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("TRP") 'TRP
            .Columns(C).CellType = GetCellType("Trp")
            .Columns(C).Tag = "TRP (%CP)"
            C = C + 1
        End With
        ' The macro-mineral sheet follows the shared columns and DM with seven minerals, each on a
        ' %DM basis.
        With fpFeeds_Expanded.Sheets(RM.GetString("Macro Min."))
            ' 16 = 8 shared + DM + 7 minerals, and 18 with the date columns.
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .Columns.Count = 18
            Else
                .Columns.Count = 16
            End If

            .ColumnHeader.Rows.Count = 1
            .FrozenColumnCount = 7

            ' Reset from AA's final 19 or 21.
            C = 0
            .ColumnHeader.Cells(0, C).Text = " " 'Delete
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Edit
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Detail
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Feed Name")
            .Columns(C).Tag = "Feed Name"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mill ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Mill_ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Price") 'Price
            .Columns(C).CellType = GetCellType("Price")
            .Columns(C).Tag = "Working Price"
            C = C + 1
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Last Update Date"
                C = C + 1
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Price Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Price Last Update Date"
                C = C + 1
            End If
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DM")
            .Columns(C).CellType = GetCellType("DM")
            .Columns(C).Tag = "DM (%)"
            C = C + 1
            ' The order Ca, P, Mg, K, S, Na, Cl matches the first seven bioavailability columns on
            ' the BioAvails sheet. With dates off these minerals occupy indexes 9 to 15 on both
            ' sheets.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Ca") 'Ca
            .Columns(C).CellType = GetCellType("Ca")
            .Columns(C).Tag = "Ca (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("P") 'P
            .Columns(C).CellType = GetCellType("P")
            .Columns(C).Tag = "P (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mg") 'Mg
            .Columns(C).CellType = GetCellType("Mg")
            .Columns(C).Tag = "Mg (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("K") 'K
            .Columns(C).CellType = GetCellType("K")
            .Columns(C).Tag = "K (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("S") 'S
            .Columns(C).CellType = GetCellType("S")
            .Columns(C).Tag = "S (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Na") 'Na
            .Columns(C).CellType = GetCellType("Na")
            .Columns(C).Tag = "Na (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Cl") 'Cl
            .Columns(C).CellType = GetCellType("Cl")
            .Columns(C).Tag = "Cl (%DM)"
            C = C + 1
        End With
        ' The micro-mineral sheet has the same 16/18 shape as the macro-mineral sheet, with seven
        ' minerals Tagged in ppm instead of %DM.
        With fpFeeds_Expanded.Sheets(RM.GetString("Micro Min."))
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .Columns.Count = 18
            Else
                .Columns.Count = 16
            End If

            .ColumnHeader.Rows.Count = 1
            .FrozenColumnCount = 7

            C = 0
            .ColumnHeader.Cells(0, C).Text = " " 'Delete
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Edit
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Detail
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Feed Name")
            .Columns(C).Tag = "Feed Name"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mill ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Mill_ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Price") 'Price
            .Columns(C).CellType = GetCellType("Price")
            .Columns(C).Tag = "Working Price"
            C = C + 1
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Last Update Date"
                C = C + 1
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Price Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Price Last Update Date"
                C = C + 1
            End If
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DM")
            .Columns(C).CellType = GetCellType("DM")
            .Columns(C).Tag = "DM (%)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Fe") 'Fe
            .Columns(C).CellType = GetCellType("Fe")
            .Columns(C).Tag = "Fe (ppm)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Zn")
            .Columns(C).CellType = GetCellType("Zn")
            .Columns(C).Tag = "Zn (ppm)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Cu") 'Cu
            .Columns(C).CellType = GetCellType("Cu")
            .Columns(C).Tag = "Cu (ppm)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mn") 'Mn
            .Columns(C).CellType = GetCellType("Mn")
            .Columns(C).Tag = "Mn (ppm)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Se")
            .Columns(C).CellType = GetCellType("Se")
            .Columns(C).Tag = "Se (ppm)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Co") 'Co
            .Columns(C).CellType = GetCellType("Co")
            .Columns(C).Tag = "Co (ppm)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("I") 'I
            .Columns(C).CellType = GetCellType("I")
            .Columns(C).Tag = "I (ppm)"
            C = C + 1
        End With

        ' VIT is the narrowest sheet: 12 = 8 shared + DM + 3 vitamins, and 14 with the date
        ' columns.
        With fpFeeds_Expanded.Sheets(RM.GetString("VIT"))
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .Columns.Count = 14
            Else
                .Columns.Count = 12
            End If

            .ColumnHeader.Rows.Count = 1
            ' Seven frozen columns still apply, so on this sheet only Price, DM and the three
            ' vitamins scroll.
            .FrozenColumnCount = 7

            C = 0
            .ColumnHeader.Cells(0, C).Text = " " 'Delete
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Edit
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Detail
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Feed Name")
            .Columns(C).Tag = "Feed Name"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mill ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Mill_ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Price") 'Price
            .Columns(C).CellType = GetCellType("Price")
            .Columns(C).Tag = "Working Price"
            C = C + 1
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Last Update Date"
                C = C + 1
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Price Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Price Last Update Date"
                C = C + 1
            End If
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DM")
            .Columns(C).CellType = GetCellType("DM")
            .Columns(C).Tag = "DM (%)"
            C = C + 1
            ' Each vitamin Tag takes its per-mass unit from Metric: True gives per kg, False gives
            ' per lb. Vit-A and Vit-D use KIU and Vit-E uses IU. The header text and the cell-type
            ' key stay the same under both settings.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Vit-A")
            .Columns(C).CellType = GetCellType("VitA")
            If My.Settings.Metric Then
                .Columns(C).Tag = "Vit-A (KIU/kg)"
            Else
                .Columns(C).Tag = "Vit-A (KIU/lb)"
            End If
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Vit-D")
            .Columns(C).CellType = GetCellType("VitD")
            If My.Settings.Metric Then
                .Columns(C).Tag = "Vit-D (KIU/kg)"
            Else
                .Columns(C).Tag = "Vit-D (KIU/lb)"
            End If
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Vit-E")
            .Columns(C).CellType = GetCellType("VitE")
            If My.Settings.Metric Then
                .Columns(C).Tag = "Vit-E (IU/kg)"
            Else
                .Columns(C).Tag = "Vit-E (IU/lb)"
            End If
            ' After Vit-E, C is 12 or 14, equal to this sheet's column count.
            C = C + 1
        End With

        ' Rates holds the digestion rate (kd, %/hr) columns for the carbohydrate and protein
        ' fractions.
        With fpFeeds_Expanded.Sheets(RM.GetString("Rates"))
            ' 22 = 8 shared + DM + 8 carbohydrate rates (A1 to A4, B1 to B3, C) + 5 protein rates,
            ' and 24 with the date columns.
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .Columns.Count = 24
            Else
                .Columns.Count = 22
            End If

            .ColumnHeader.Rows.Count = 1
            .FrozenColumnCount = 7

            C = 0
            .ColumnHeader.Cells(0, C).Text = " " 'Delete
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Edit
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Detail
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Feed Name")
            .Columns(C).Tag = "Feed Name"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mill ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Mill_ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Price") 'Price
            .Columns(C).CellType = GetCellType("Price")
            .Columns(C).Tag = "Working Price"
            C = C + 1
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Last Update Date"
                C = C + 1
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Price Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Price Last Update Date"
                C = C + 1
            End If
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DM")
            .Columns(C).CellType = GetCellType("DM")
            .Columns(C).Tag = "DM (%)"
            C = C + 1
            ' The carbohydrate fractions use matching names in all three strings, for example
            ' header "CHO-A1 kd", key "CHO_A1_kd" and Tag "CHO-A1 kd (%/hr)". With dates off they
            ' occupy indexes 9 to 16.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("CHO-A1 kd")
            .Columns(C).CellType = GetCellType("CHO_A1_kd")
            .Columns(C).Tag = "CHO-A1 kd (%/hr)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("CHO-A2 kd")
            .Columns(C).CellType = GetCellType("CHO_A2_kd")
            .Columns(C).Tag = "CHO-A2 kd (%/hr)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("CHO-A3 kd")
            .Columns(C).CellType = GetCellType("CHO_A3_kd")
            .Columns(C).Tag = "CHO-A3 kd (%/hr)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("CHO-A4 kd")
            .Columns(C).CellType = GetCellType("CHO_A4_kd")
            .Columns(C).Tag = "CHO-A4 kd (%/hr)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("CHO-B1 kd")
            .Columns(C).CellType = GetCellType("CHO_B1_kd")
            .Columns(C).Tag = "CHO-B1 kd (%/hr)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("CHO-B2 kd")
            .Columns(C).CellType = GetCellType("CHO_B2_kd")
            .Columns(C).Tag = "CHO-B2 kd (%/hr)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("CHO-B3 kd") 'CHO_B3_kd
            .Columns(C).CellType = GetCellType("CHO_B3_kd")
            .Columns(C).Tag = "CHO-B3 kd (%/hr)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("CHO-C kd") 'CHO_C_kd
            .Columns(C).CellType = GetCellType("CHO_C_kd")
            .Columns(C).Tag = "CHO-C kd (%/hr)"
            C = C + 1
            ' For the protein fractions the header keys and the other two strings use different
            ' labels. Header "Prt-A1 kd" goes with key "Prt_A_kd" and Tag "Prt-A kd (%/hr)".
            ' "Prt-A2 kd" goes with "Prt_B1_kd", "Prt-B1 kd" with "Prt_B2_kd", and "Prt-B2 kd"
            ' with "Prt_B3_kd". The trailing comments give the Tag name. Code that finds these
            ' columns must use the Tag names, not the header keys.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Prt-A1 kd")
            .Columns(C).CellType = GetCellType("Prt_A_kd")
            .Columns(C).Tag = "Prt-A kd (%/hr)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Prt-A2 kd") 'Prt-B1
            .Columns(C).CellType = GetCellType("Prt_B1_kd")
            .Columns(C).Tag = "Prt-B1 kd (%/hr)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Prt-B1 kd") 'Prt-B2
            .Columns(C).CellType = GetCellType("Prt_B2_kd")
            .Columns(C).Tag = "Prt-B2 kd (%/hr)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Prt-B2 kd") 'Prt-B3
            .Columns(C).CellType = GetCellType("Prt_B3_kd")
            .Columns(C).Tag = "Prt-B3 kd (%/hr)"
            C = C + 1
            ' Prt-C kd is the last Rates column: index 21 with dates off and 23 with dates on.
            ' Here the header, the cell-type key and the Tag agree again.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Prt-C kd")
            .Columns(C).CellType = GetCellType("Prt_C_kd")
            .Columns(C).Tag = "Prt-C kd (%/hr)"
            C = C + 1
        End With

        ' IDs - CHO & PRT mirrors the Rates layout column for column, with "_ID" cell-type keys
        ' and "(%DM)" Tags in place of "kd" and "(%/hr)".
        With fpFeeds_Expanded.Sheets(RM.GetString("IDs - CHO & PRT"))
            ' The same 22/24 counts as Rates, because the two sheets have the same number of
            ' columns in the same order.
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .Columns.Count = 24
            Else
                .Columns.Count = 22
            End If

            .ColumnHeader.Rows.Count = 1
            .FrozenColumnCount = 7

            C = 0
            .ColumnHeader.Cells(0, C).Text = " " 'Delete
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Edit
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Detail
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Feed Name")
            .Columns(C).Tag = "Feed Name"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mill ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Mill_ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Price") 'Price
            .Columns(C).CellType = GetCellType("Price")
            .Columns(C).Tag = "Working Price"
            C = C + 1
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Last Update Date"
                C = C + 1
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Price Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Price Last Update Date"
                C = C + 1
            End If
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DM")
            .Columns(C).CellType = GetCellType("DM")
            .Columns(C).Tag = "DM (%)"
            C = C + 1
            ' With dates off the carbohydrate ID columns occupy indexes 9 to 16, the same
            ' positions as the matching kd columns on Rates.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("CHO-A1 ID")
            .Columns(C).CellType = GetCellType("CHO_A1_ID")
            .Columns(C).Tag = "CHO-A1 ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("CHO-A2 ID")
            .Columns(C).CellType = GetCellType("CHO_A2_ID")
            .Columns(C).Tag = "CHO-A2 ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("CHO-A3 ID")
            .Columns(C).CellType = GetCellType("CHO_A3_ID")
            .Columns(C).Tag = "CHO-A3 ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("CHO-A4 ID")
            .Columns(C).CellType = GetCellType("CHO_A4_ID")
            .Columns(C).Tag = "CHO-A4 ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("CHO-B1 ID")
            .Columns(C).CellType = GetCellType("CHO_B1_ID")
            .Columns(C).Tag = "CHO-B1 ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("CHO-B2 ID")
            .Columns(C).CellType = GetCellType("CHO_B2_ID")
            .Columns(C).Tag = "CHO-B2 ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("CHO-B3 ID") 'CHO_B3_ID
            .Columns(C).CellType = GetCellType("CHO_B3_ID")
            .Columns(C).Tag = "CHO-B3 ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("CHO-C ID") 'CHO_C_ID
            .Columns(C).CellType = GetCellType("CHO_C_ID")
            .Columns(C).Tag = "CHO-C ID (%DM)"
            C = C + 1
            ' The protein columns use the same header-to-Tag pairing as on Rates. Header "Prt-A2
            ' ID" goes with key "Prt_B1_ID" and Tag "Prt-B1 ID (%DM)", and so on through header
            ' "Prt-B2 ID" with "Prt_B3_ID".
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Prt-A1 ID")
            .Columns(C).CellType = GetCellType("Prt_A_ID")
            .Columns(C).Tag = "Prt-A ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Prt-A2 ID") 'Prt-B1
            .Columns(C).CellType = GetCellType("Prt_B1_ID")
            .Columns(C).Tag = "Prt-B1 ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Prt-B1 ID") 'Prt-B2
            .Columns(C).CellType = GetCellType("Prt_B2_ID")
            .Columns(C).Tag = "Prt-B2 ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Prt-B2 ID") 'Prt-B3
            .Columns(C).CellType = GetCellType("Prt_B3_ID")
            .Columns(C).Tag = "Prt-B3 ID (%DM)"
            C = C + 1
            ' Prt-C ID is the last column: index 21 with dates off and 23 with dates on.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Prt-C ID")
            .Columns(C).CellType = GetCellType("Prt_C_ID")
            .Columns(C).Tag = "Prt-C ID (%DM)"
            C = C + 1
        End With

        ' IDs - FAs pairs a total fat column with one column per fatty acid, all on a %DM basis.
        With fpFeeds_Expanded.Sheets(RM.GetString("IDs - FAs"))
            ' 24 = 8 shared + DM + Fat ID + 14 fatty-acid columns, and 26 with the date columns.
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .Columns.Count = 26
            Else
                .Columns.Count = 24
            End If

            .ColumnHeader.Rows.Count = 1
            .FrozenColumnCount = 7

            C = 0
            .ColumnHeader.Cells(0, C).Text = " " 'Delete
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Edit
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Detail
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Feed Name")
            .Columns(C).Tag = "Feed Name"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mill ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Mill_ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Price") 'Price
            .Columns(C).CellType = GetCellType("Price")
            .Columns(C).Tag = "Working Price"
            C = C + 1
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Last Update Date"
                C = C + 1
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Price Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Price Last Update Date"
                C = C + 1
            End If
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DM")
            .Columns(C).CellType = GetCellType("DM")
            .Columns(C).Tag = "DM (%)"
            C = C + 1
            ' Fat ID comes before the individual fatty acids, which then follow the Fat sheet's
            ' order. Every Tag here is %DM, where the Fat sheet uses %TFA for the same acids.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Fat ID") 'Fat ID
            .Columns(C).CellType = GetCellType("Fat_ID")
            .Columns(C).Tag = "Fat ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("C12:0 ID") 'C12_0 ID
            .Columns(C).CellType = GetCellType("C12_0_ID")
            .Columns(C).Tag = "C12:0 ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("C14:0 ID") 'C14_0 ID
            .Columns(C).CellType = GetCellType("C14_0_ID")
            .Columns(C).Tag = "C14:0 ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("C16:0 ID") 'C16_0 ID
            .Columns(C).CellType = GetCellType("C16_0_ID")
            .Columns(C).Tag = "C16:0 ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("C16:1 ID") 'C16_1 ID
            .Columns(C).CellType = GetCellType("C16_1_ID")
            .Columns(C).Tag = "C16:1 ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("C18:0 ID") 'C18_0 ID
            .Columns(C).CellType = GetCellType("C18_0_ID")
            .Columns(C).Tag = "C18:0 ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("C18:1 Trans ID") 'C18_1_Trans ID
            .Columns(C).CellType = GetCellType("C18_1_Trans_ID")
            .Columns(C).Tag = "C18:1 Trans ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("C18:1 Cis ID") 'C18_1_Cis ID
            .Columns(C).CellType = GetCellType("C18_1_Cis_ID")
            .Columns(C).Tag = "C18:1 Cis ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("C18:2 ID") 'C18_2 ID
            .Columns(C).CellType = GetCellType("C18_2_ID")
            .Columns(C).Tag = "C18:2 ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("C18:3 ID") 'C18_3 ID
            .Columns(C).CellType = GetCellType("C18_3_ID")
            .Columns(C).Tag = "C18:3 ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("C18:4 ID") 'C18_4 ID
            .Columns(C).CellType = GetCellType("C18_4_ID")
            .Columns(C).Tag = "C18:4 ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DHA ID") 'DHA ID
            .Columns(C).CellType = GetCellType("DHA_ID")
            .Columns(C).Tag = "DHA ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("EPA ID") 'EPA ID
            .Columns(C).CellType = GetCellType("EPA_ID")
            .Columns(C).Tag = "EPA ID (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DPA ID") 'DPA ID
            .Columns(C).CellType = GetCellType("DPA_ID")
            .Columns(C).Tag = "DPA ID (%DM)"
            C = C + 1
            ' Other Lipid ID is the last column: index 23 with dates off and 25 with dates on. Its
            ' cell-type key "OtherLipid_ID" follows the Fat sheet's "OtherLipid" key with "_ID"
            ' added.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Other Lipid ID") 'Other Lipid ID
            .Columns(C).CellType = GetCellType("OtherLipid_ID")
            .Columns(C).Tag = "Other Lipid ID (%DM)"
            C = C + 1
        End With

        ' Additives lists feed additive columns whose Tags are bare names with no unit.
        With fpFeeds_Expanded.Sheets(RM.GetString("Additives"))
            ' 23 = 8 shared + DM + 14 additive columns, and 25 with the date columns.
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .Columns.Count = 25
            Else
                .Columns.Count = 23
            End If

            .ColumnHeader.Rows.Count = 1
            .FrozenColumnCount = 7

            C = 0
            .ColumnHeader.Cells(0, C).Text = " " 'Delete
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Edit
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Detail
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Feed Name")
            .Columns(C).Tag = "Feed Name"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mill ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Mill_ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Price") 'Price
            .Columns(C).CellType = GetCellType("Price")
            .Columns(C).Tag = "Working Price"
            C = C + 1
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Last Update Date"
                C = C + 1
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Price Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Price Last Update Date"
                C = C + 1
            End If
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DM")
            .Columns(C).CellType = GetCellType("DM")
            .Columns(C).Tag = "DM (%)"
            C = C + 1
            ' The header key, cell-type key and Tag use the same name for each additive. The one
            ' difference is that multi-word names use underscores in the cell-type key
            ' (Beta_Agonist, Zinc_Bacitracin, Toxin_Binders) and spaces in the other two.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Monensin") 'Monensin
            .Columns(C).CellType = GetCellType("Monensin")
            .Columns(C).Tag = "Monensin"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Lasalocid") 'Lasalocid
            .Columns(C).CellType = GetCellType("Lasalocid")
            .Columns(C).Tag = "Lasalocid"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Decoquinate") 'Decoquinate 
            .Columns(C).CellType = GetCellType("Decoquinate")
            .Columns(C).Tag = "Decoquinate"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Yeast") 'Yeast 
            .Columns(C).CellType = GetCellType("Yeast")
            .Columns(C).Tag = "Yeast"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Beta Agonist") 'Beta Agonist 
            .Columns(C).CellType = GetCellType("Beta_Agonist")
            .Columns(C).Tag = "Beta Agonist"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Virginiamycin") 'Virginiamycin 
            .Columns(C).CellType = GetCellType("Virginiamycin")
            .Columns(C).Tag = "Virginiamycin"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Aureomycin") 'Aureomycin 
            .Columns(C).CellType = GetCellType("Aureomycin")
            .Columns(C).Tag = "Aureomycin"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Chlortetracycline") 'Chlortetracycline 
            .Columns(C).CellType = GetCellType("Chlortetracycline")
            .Columns(C).Tag = "Chlortetracycline"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Oxytetracycline") 'Oxytetracycline 
            .Columns(C).CellType = GetCellType("Oxytetracycline")
            .Columns(C).Tag = "Oxytetracycline"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Salinomycin") 'Salinomycin 
            .Columns(C).CellType = GetCellType("Salinomycin")
            .Columns(C).Tag = "Salinomycin"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Zinc Bacitracin") 'Zinc Bacitracin 
            .Columns(C).CellType = GetCellType("Zinc_Bacitracin")
            .Columns(C).Tag = "Zinc Bacitracin"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Enzymes") 'Enzymes 
            .Columns(C).CellType = GetCellType("Enzymes")
            .Columns(C).Tag = "Enzymes"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Toxin Binders") 'Toxin_Binders 
            .Columns(C).CellType = GetCellType("Toxin_Binders")
            .Columns(C).Tag = "Toxin Binders"
            C = C + 1
            ' Flavor is the last Additives column: index 22 with dates off and 24 with dates on.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Flavor")
            .Columns(C).CellType = GetCellType("Flavor")
            .Columns(C).Tag = "Flavor"
            C = C + 1
        End With

        ' BioAvails holds bioavailability factors in three groups: seven macro-minerals, seven
        ' micro-minerals and three vitamins.
        With fpFeeds_Expanded.Sheets(RM.GetString("BioAvails"))
            ' 26 = 8 shared + DM + 7 + 7 + 3 bioavailability columns, and 28 with the date
            ' columns.
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .Columns.Count = 28
            Else
                .Columns.Count = 26
            End If
            .ColumnHeader.Rows.Count = 1
            .FrozenColumnCount = 7

            C = 0
            .ColumnHeader.Cells(0, C).Text = " " 'Delete
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Edit
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Detail
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Feed Name")
            .Columns(C).Tag = "Feed Name"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mill ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Mill_ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Price") 'Price
            .Columns(C).CellType = GetCellType("Price")
            .Columns(C).Tag = "Working Price"
            C = C + 1
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Last Update Date"
                C = C + 1
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Price Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Price Last Update Date"
                C = C + 1
            End If
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DM")
            .Columns(C).CellType = GetCellType("DM")
            .Columns(C).Tag = "DM (%)"
            C = C + 1
            ' The macro-mineral bioavailabilities are Tagged in g/g, the micro-minerals below in
            ' mg/mg, and the vitamins in IU/IU. None of these Tags depends on Metric, unlike the
            ' vitamin content Tags on VIT.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Ca Bioavailability")
            .Columns(C).CellType = GetCellType("Ca_BioAvail")
            .Columns(C).Tag = "Ca Bioavailability (g/g)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("P Bioavailability")
            .Columns(C).CellType = GetCellType("P_BioAvail")
            .Columns(C).Tag = "P Bioavailability (g/g)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mg Bioavailability")
            .Columns(C).CellType = GetCellType("Mg_BioAvail")
            .Columns(C).Tag = "Mg Bioavailability (g/g)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("K Bioavailability")
            .Columns(C).CellType = GetCellType("K_BioAvail")
            .Columns(C).Tag = "K Bioavailability (g/g)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("S Bioavailability")
            .Columns(C).CellType = GetCellType("S_BioAvail")
            .Columns(C).Tag = "S Bioavailability (g/g)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Na Bioavailability")
            .Columns(C).CellType = GetCellType("Na_BioAvail")
            .Columns(C).Tag = "Na Bioavailability (g/g)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Cl Bioavailability")
            .Columns(C).CellType = GetCellType("Cl_BioAvail")
            .Columns(C).Tag = "Cl Bioavailability (g/g)"

            C = C + 1
            ' The micro-mineral group starts here. With dates off, Fe is at index 16, after DM at
            ' 8 and Ca to Cl at 9 to 15.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Fe Bioavailability")
            .Columns(C).CellType = GetCellType("Fe_BioAvail")
            .Columns(C).Tag = "Fe Bioavailability (mg/mg)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Zn Bioavailability")
            .Columns(C).CellType = GetCellType("Zn_BioAvail")
            .Columns(C).Tag = "Zn Bioavailability (mg/mg)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Cu Bioavailability")
            .Columns(C).CellType = GetCellType("Cu_BioAvail")
            .Columns(C).Tag = "Cu Bioavailability (mg/mg)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mn Bioavailability")
            .Columns(C).CellType = GetCellType("Mn_BioAvail")
            .Columns(C).Tag = "Mn Bioavailability (mg/mg)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Se Bioavailability")
            .Columns(C).CellType = GetCellType("Se_BioAvail")
            .Columns(C).Tag = "Se Bioavailability (mg/mg)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Co Bioavailability")
            .Columns(C).CellType = GetCellType("Co_BioAvail")
            .Columns(C).Tag = "Co Bioavailability (mg/mg)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("I Bioavailability")
            .Columns(C).CellType = GetCellType("I_BioAvail")
            .Columns(C).Tag = "I Bioavailability (mg/mg)"
            C = C + 1

            ' The vitamin group ends the sheet. Vit-E lands at index 25 with dates off and 27 with
            ' dates on, one below the counts.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Vit-A Bioavailability")
            .Columns(C).CellType = GetCellType("VitA_BioAvail")
            .Columns(C).Tag = "Vit-A Bioavailability (IU/IU)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Vit-D Bioavailability")
            .Columns(C).CellType = GetCellType("VitD_BioAvail")
            .Columns(C).Tag = "Vit-D Bioavailability (IU/IU)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Vit-E Bioavailability")
            .Columns(C).CellType = GetCellType("VitE_BioAvail")
            .Columns(C).Tag = "Vit-E Bioavailability (IU/IU)"
            C = C + 1
        End With

        ' Tabular Values holds protein degradability and entered energy values.
        With fpFeeds_Expanded.Sheets(RM.GetString("Tabular Values"))
            ' 16 = 8 shared + DM + 7 columns, and 18 with the date columns.
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .Columns.Count = 18
            Else
                .Columns.Count = 16
            End If

            .ColumnHeader.Rows.Count = 1
            .FrozenColumnCount = 7

            C = 0
            .ColumnHeader.Cells(0, C).Text = " " 'Delete
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Edit
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Detail
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Feed Name")
            .Columns(C).Tag = "Feed Name"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mill ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Mill_ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Price") 'Price
            .Columns(C).CellType = GetCellType("Price")
            .Columns(C).Tag = "Working Price"
            C = C + 1
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Last Update Date"
                C = C + 1
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Price Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Price Last Update Date"
                C = C + 1
            End If
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DM")
            .Columns(C).CellType = GetCellType("DM")
            .Columns(C).Tag = "DM (%)"
            C = C + 1
            ' RUP and RDP each appear as % of DM and as % of CP. The "_CP" suffix marks the %CP
            ' cell-type keys, and the two bases alternate in the order RUP, RUP_CP, RDP, RDP_CP.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("RUP (%DM)") 'RUP
            .Columns(C).CellType = GetCellType("RUP")
            .Columns(C).Tag = "RUP (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("RUP (%CP)") 'RUP_CP
            .Columns(C).CellType = GetCellType("RUP_CP")
            .Columns(C).Tag = "RUP (%CP)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("RDP (%DM)") 'RDP
            .Columns(C).CellType = GetCellType("RDP")
            .Columns(C).Tag = "RDP (%DM)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("RDP (%CP)") 'RDP_CP
            .Columns(C).CellType = GetCellType("RDP_CP")
            .Columns(C).Tag = "RDP (%CP)"
            C = C + 1
            ' The NEg and NEm Tags always read "(Mcal/kg)", and the cell-type key is the whole Tag
            ' string. Unlike the NEl column on Quick View, neither EnergyUnits nor Metric changes
            ' them.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Inputted NEg") 'Inputted NEg
            .Columns(C).CellType = GetCellType("Inputted NEg (Mcal/kg)")
            .Columns(C).Tag = "Inputted NEg (Mcal/kg)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Inputted NEm") 'Inputted NEm
            .Columns(C).CellType = GetCellType("Inputted NEm (Mcal/kg)")
            .Columns(C).Tag = "Inputted NEm (Mcal/kg)"
            C = C + 1
            ' The Inputted TDN key uses underscores ("Inputted_TDN"), while its Tag uses spaces
            ' and adds "(%DM)". It is the last column: index 15 with dates off and 17 with dates
            ' on.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Inputted TDN") 'Inputted TDN
            .Columns(C).CellType = GetCellType("Inputted_TDN")
            .Columns(C).Tag = "Inputted TDN (%DM)"
            C = C + 1
        End With

        ' Mycotoxins holds contamination levels, one column per toxin plus mold.
        With fpFeeds_Expanded.Sheets(RM.GetString("Mycotoxins"))
            ' 27 = 8 shared + DM + 18 columns, and 29 with the date columns.
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .Columns.Count = 29
            Else
                .Columns.Count = 27
            End If

            .ColumnHeader.Rows.Count = 1
            .FrozenColumnCount = 7

            C = 0
            .ColumnHeader.Cells(0, C).Text = " " 'Delete
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Edit
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Detail
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Feed Name")
            .Columns(C).Tag = "Feed Name"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mill ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Mill_ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Price") 'Price
            .Columns(C).CellType = GetCellType("Price")
            .Columns(C).Tag = "Working Price"
            C = C + 1
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Last Update Date"
                C = C + 1
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Price Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Price Last Update Date"
                C = C + 1
            End If
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DM")
            .Columns(C).CellType = GetCellType("DM")
            .Columns(C).Tag = "DM (%)"
            C = C + 1
            ' Each column on this sheet passes its whole Tag string, unit included, as its
            ' cell-type key. The units vary: the four aflatoxins and vomitoxin are ppb, mold is
            ' CFU/g, and the rest are ppm.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Aflatoxin B1")
            .Columns(C).CellType = GetCellType("Aflatoxin B1 (ppb)")
            .Columns(C).Tag = "Aflatoxin B1 (ppb)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Aflatoxin B2")
            .Columns(C).CellType = GetCellType("Aflatoxin B2 (ppb)")
            .Columns(C).Tag = "Aflatoxin B2 (ppb)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Aflatoxin G1")
            .Columns(C).CellType = GetCellType("Aflatoxin G1 (ppb)")
            .Columns(C).Tag = "Aflatoxin G1 (ppb)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Aflatoxin G2")
            .Columns(C).CellType = GetCellType("Aflatoxin G2 (ppb)")
            .Columns(C).Tag = "Aflatoxin G2 (ppb)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Vomitoxin")
            .Columns(C).CellType = GetCellType("Vomitoxin (ppb)")
            .Columns(C).Tag = "Vomitoxin (ppb)"
            C = C + 1
            ' The two DON columns sit right after Vomitoxin but are Tagged in ppm rather than ppb.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DON 3-Acetyl")
            .Columns(C).CellType = GetCellType("DON 3-Acetyl (ppm)")
            .Columns(C).Tag = "DON 3-Acetyl (ppm)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DON 15-Acetyl")
            .Columns(C).CellType = GetCellType("DON 15-Acetyl (ppm)")
            .Columns(C).Tag = "DON 15-Acetyl (ppm)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Zearalenone")
            .Columns(C).CellType = GetCellType("Zearalenone (ppm)")
            .Columns(C).Tag = "Zearalenone (ppm)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Ochratoxin")
            .Columns(C).CellType = GetCellType("Ochratoxin (ppm)")
            .Columns(C).Tag = "Ochratoxin (ppm)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("T2")
            .Columns(C).CellType = GetCellType("T2 (ppm)")
            .Columns(C).Tag = "T2 (ppm)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Fumonisin B1") 'Fumonisin B1 
            .Columns(C).CellType = GetCellType("Fumonisin B1 (ppm)")
            .Columns(C).Tag = "Fumonisin B1 (ppm)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Fumonisin B2") 'Fumonisin B2 
            .Columns(C).CellType = GetCellType("Fumonisin B2 (ppm)")
            .Columns(C).Tag = "Fumonisin B2 (ppm)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Fumonisin B3") 'Fumonisin B3 
            .Columns(C).CellType = GetCellType("Fumonisin B3 (ppm)")
            .Columns(C).Tag = "Fumonisin B3 (ppm)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mold")
            .Columns(C).CellType = GetCellType("Mold (CFU/g)")
            .Columns(C).Tag = "Mold (CFU/g)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Ergot")
            .Columns(C).CellType = GetCellType("Ergot (ppm)")
            .Columns(C).Tag = "Ergot (ppm)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Slaframine")
            .Columns(C).CellType = GetCellType("Slaframine (ppm)")
            .Columns(C).Tag = "Slaframine (ppm)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Patulin")
            .Columns(C).CellType = GetCellType("Patulin (ppm)")
            .Columns(C).Tag = "Patulin (ppm)"
            C = C + 1
            ' Citrinin is the last column: index 26 with dates off and 28 with dates on.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Citrinin")
            .Columns(C).CellType = GetCellType("Citrinin (ppm)")
            .Columns(C).Tag = "Citrinin (ppm)"
            C = C + 1
        End With

        ' Other collects five unrelated columns, each with its own basis in the Tag.
        With fpFeeds_Expanded.Sheets(RM.GetString("Other"))
            ' 14 = 8 shared + DM + 5 columns, and 16 with the date columns.
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .Columns.Count = 16
            Else
                .Columns.Count = 14
            End If

            .ColumnHeader.Rows.Count = 1
            .FrozenColumnCount = 7

            C = 0
            .ColumnHeader.Cells(0, C).Text = " " 'Delete
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Edit
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Detail
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Feed Name")
            .Columns(C).Tag = "Feed Name"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mill ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Mill_ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Price") 'Price
            .Columns(C).CellType = GetCellType("Price")
            .Columns(C).Tag = "Working Price"
            C = C + 1
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Last Update Date"
                C = C + 1
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Price Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Price Last Update Date"
                C = C + 1
            End If
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DM")
            .Columns(C).CellType = GetCellType("DM")
            .Columns(C).Tag = "DM (%)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Urea") 'Urea
            .Columns(C).CellType = GetCellType("Urea")
            .Columns(C).Tag = "Urea (%DM)"
            C = C + 1
            ' Vegetable Fat is expressed as % of EE and Animal Protein as % of CP, while Urea,
            ' Salt and the last column are %DM.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Vegetable Fat") 'Vegetable Fat
            .Columns(C).CellType = GetCellType("Vegetable_Fat")
            .Columns(C).Tag = "Vegetable Fat (%EE)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Animal Protein") 'Animal Protein
            .Columns(C).CellType = GetCellType("Animal_Protein")
            .Columns(C).Tag = "Animal Protein (%CP)"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Salt") 'Salt
            .Columns(C).CellType = GetCellType("Salt")
            .Columns(C).Tag = "Salt (%DM)"
            C = C + 1
            ' This is the last column on the sheet: index 13 with dates off and 15 with dates on.
            ' The same spelling is used in the header key, the cell-type key and the Tag.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Gosypol") 'Gosypol
            .Columns(C).CellType = GetCellType("Gosypol")
            .Columns(C).Tag = "Gosypol (%DM)"
            C = C + 1
        End With

        ' Opt. Defaults holds a minimum and a maximum amount for each of six groups: LDC, LBC, DC,
        ' RH, GF and DP.
        With fpFeeds_Expanded.Sheets(RM.GetString("Opt. Defaults"))
            ' 21 = 8 shared + DM + 12 columns (a Min and a Max for each of the six groups), and 23
            ' with the date columns.
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .Columns.Count = 23
            Else
                .Columns.Count = 21
            End If

            .ColumnHeader.Rows.Count = 1
            .FrozenColumnCount = 7

            C = 0
            .ColumnHeader.Cells(0, C).Text = " " 'Delete
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Edit
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Detail
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Feed Name")
            .Columns(C).Tag = "Feed Name"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mill ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Mill_ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Price") 'Price
            .Columns(C).CellType = GetCellType("Price")
            .Columns(C).Tag = "Working Price"
            C = C + 1
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Last Update Date"
                C = C + 1
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Price Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Price Last Update Date"
                C = C + 1
            End If
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DM")
            .Columns(C).CellType = GetCellType("DM")
            .Columns(C).Tag = "DM (%)"
            C = C + 1
            ' Each Min/Max Tag takes its mass unit from Metric: True gives "(kg)" and False gives
            ' "(lbs)". The cell-type key is the Tag without the unit, so it stays the same under
            ' both settings. With Metric False this column is Tagged "LDC Opt. Min (lbs)". The
            ' mass unit here is written "lbs", while the NEl and vitamin Tags write "lb".
            .ColumnHeader.Cells(0, C).Text = RM.GetString("LDC Opt. Min") 'LDC Opt. Min
            .Columns(C).CellType = GetCellType("LDC Opt. Min")
            If My.Settings.Metric Then
                .Columns(C).Tag = "LDC Opt. Min (kg)"
            Else
                .Columns(C).Tag = "LDC Opt. Min (lbs)"
            End If
            C = C + 1
            ' Max follows Min for each group. With dates off the pairs sit at 9–10, 11–12, 13–14,
            ' 15–16, 17–18 and 19–20, or two higher with dates on.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("LDC Opt. Max") 'LDC Opt. Max
            .Columns(C).CellType = GetCellType("LDC Opt. Max")
            If My.Settings.Metric Then
                .Columns(C).Tag = "LDC Opt. Max (kg)"
            Else
                .Columns(C).Tag = "LDC Opt. Max (lbs)"
            End If
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("LBC Opt. Min") 'LBC Opt. Min
            .Columns(C).CellType = GetCellType("LBC Opt. Min")
            If My.Settings.Metric Then
                .Columns(C).Tag = "LBC Opt. Min (kg)"
            Else
                .Columns(C).Tag = "LBC Opt. Min (lbs)"
            End If
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("LBC Opt. Max") 'LBC Opt. Max
            .Columns(C).CellType = GetCellType("LBC Opt. Max")
            If My.Settings.Metric Then
                .Columns(C).Tag = "LBC Opt. Max (kg)"
            Else
                .Columns(C).Tag = "LBC Opt. Max (lbs)"
            End If
            C = C + 1
            ' The DC pair, at 13–14 with dates off, uses the same Metric rule as every pair on
            ' this sheet.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DC Opt. Min") 'DC Opt. Min
            .Columns(C).CellType = GetCellType("DC Opt. Min")
            If My.Settings.Metric Then
                .Columns(C).Tag = "DC Opt. Min (kg)"
            Else
                .Columns(C).Tag = "DC Opt. Min (lbs)"
            End If
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DC Opt. Max") 'DC Opt. Max
            .Columns(C).CellType = GetCellType("DC Opt. Max")
            If My.Settings.Metric Then
                .Columns(C).Tag = "DC Opt. Max (kg)"
            Else
                .Columns(C).Tag = "DC Opt. Max (lbs)"
            End If
            C = C + 1
            ' The RH pair, at 15–16 with dates off.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("RH Opt. Min") 'RH Opt. Min
            .Columns(C).CellType = GetCellType("RH Opt. Min")
            If My.Settings.Metric Then
                .Columns(C).Tag = "RH Opt. Min (kg)"
            Else
                .Columns(C).Tag = "RH Opt. Min (lbs)"
            End If
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("RH Opt. Max") 'RH Opt. Max
            .Columns(C).CellType = GetCellType("RH Opt. Max")
            If My.Settings.Metric Then
                .Columns(C).Tag = "RH Opt. Max (kg)"
            Else
                .Columns(C).Tag = "RH Opt. Max (lbs)"
            End If
            C = C + 1
            ' The GF pair, at 17–18 with dates off.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("GF Opt. Min") 'GF Opt. Min
            .Columns(C).CellType = GetCellType("GF Opt. Min")
            If My.Settings.Metric Then
                .Columns(C).Tag = "GF Opt. Min (kg)"
            Else
                .Columns(C).Tag = "GF Opt. Min (lbs)"
            End If
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("GF Opt. Max") 'GF Opt. Max
            .Columns(C).CellType = GetCellType("GF Opt. Max")
            If My.Settings.Metric Then
                .Columns(C).Tag = "GF Opt. Max (kg)"
            Else
                .Columns(C).Tag = "GF Opt. Max (lbs)"
            End If
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DP Opt. Min") 'DP Opt. Min
            .Columns(C).CellType = GetCellType("DP Opt. Min")
            If My.Settings.Metric Then
                .Columns(C).Tag = "DP Opt. Min (kg)"
            Else
                .Columns(C).Tag = "DP Opt. Min (lbs)"
            End If
            C = C + 1
            ' DP Opt. Max is the last column: index 20 with dates off and 22 with dates on.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DP Opt. Max") 'DP Opt. Max
            .Columns(C).CellType = GetCellType("DP Opt. Max")
            If My.Settings.Metric Then
                .Columns(C).Tag = "DP Opt. Max (kg)"
            Else
                .Columns(C).Tag = "DP Opt. Max (lbs)"
            End If
            C = C + 1
        End With

        ' Default Amounts holds one default amount per group, in the same LDC, LBC, DC, RH, GF, DP
        ' order as Opt. Defaults.
        With fpFeeds_Expanded.Sheets(RM.GetString("Default Amounts"))
            ' 15 = 8 shared + DM + 6 amount columns, and 17 with the date columns.
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .Columns.Count = 17
            Else
                .Columns.Count = 15
            End If

            .ColumnHeader.Rows.Count = 1
            .FrozenColumnCount = 7

            C = 0
            .ColumnHeader.Cells(0, C).Text = " " 'Delete
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Edit
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = " " 'Detail
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Feed Name")
            .Columns(C).Tag = "Feed Name"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Source ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Source ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Mill ID")
            .Columns(C).Visible = False
            .Columns(C).Tag = "Mill_ID"
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("Price") 'Price
            .Columns(C).CellType = GetCellType("Price")
            .Columns(C).Tag = "Working Price"
            C = C + 1
            If My.Settings.Feeds_CPM_Show_Last_Update_Date Then
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Last Update Date"
                C = C + 1
                .ColumnHeader.Cells(0, C).Text = RM.GetString("Price Last Update Date")
                .Columns(C).CellType = dateCell
                .Columns(C).Tag = "Price Last Update Date"
                C = C + 1
            End If
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DM")
            .Columns(C).CellType = GetCellType("DM")
            .Columns(C).Tag = "DM (%)"
            C = C + 1
            ' Same Metric rule as the Opt. Defaults columns: "(kg)" when True and "(lbs)"
            ' otherwise, with the cell-type key left unchanged. With dates off the six amounts
            ' occupy indexes 9 to 14.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("LDC Default Amount") 'LDC Default Amount
            .Columns(C).CellType = GetCellType("LDC Default Amount")
            If My.Settings.Metric Then
                .Columns(C).Tag = "LDC Default Amount (kg)"
            Else
                .Columns(C).Tag = "LDC Default Amount (lbs)"
            End If
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("LBC Default Amount") 'LBC Default Amount
            .Columns(C).CellType = GetCellType("LBC Default Amount")
            If My.Settings.Metric Then
                .Columns(C).Tag = "LBC Default Amount (kg)"
            Else
                .Columns(C).Tag = "LBC Default Amount (lbs)"
            End If
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DC Default Amount") 'DC Default Amount
            .Columns(C).CellType = GetCellType("DC Default Amount")
            If My.Settings.Metric Then
                .Columns(C).Tag = "DC Default Amount (kg)"
            Else
                .Columns(C).Tag = "DC Default Amount (lbs)"
            End If
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("RH Default Amount") 'RH Default Amount
            .Columns(C).CellType = GetCellType("RH Default Amount")
            If My.Settings.Metric Then
                .Columns(C).Tag = "RH Default Amount (kg)"
            Else
                .Columns(C).Tag = "RH Default Amount (lbs)"
            End If
            C = C + 1
            .ColumnHeader.Cells(0, C).Text = RM.GetString("GF Default Amount") 'GF Default Amount
            .Columns(C).CellType = GetCellType("GF Default Amount")
            If My.Settings.Metric Then
                .Columns(C).Tag = "GF Default Amount (kg)"
            Else
                .Columns(C).Tag = "GF Default Amount (lbs)"
            End If
            C = C + 1
            ' DP Default Amount is the last column set up in this sub: index 14 with dates off and
            ' 16 with dates on.
            .ColumnHeader.Cells(0, C).Text = RM.GetString("DP Default Amount") 'DP Default Amount
            .Columns(C).CellType = GetCellType("DP Default Amount")
            If My.Settings.Metric Then
                .Columns(C).Tag = "DP Default Amount (kg)"
            Else
                .Columns(C).Tag = "DP Default Amount (lbs)"
            End If
            C = C + 1
        End With

        Dim StringCell As New FarPoint.Win.Spread.CellType.TextCellType
        StringCell.WordWrap = False

    End Sub

End Class
