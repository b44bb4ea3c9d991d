' Fills column 0 of a Spread sheet with the row labels for the feed editor, one row per feed
' field, and returns how many rows it used. Rows are laid out top to bottom with a running index
' j. Every group after the Feed Name row begins with a two-state toggle button whose starting
' state comes from a My.Settings Show_ flag. For each group the method stores three positions in
' members of the form (GI_, LB_, CE_ and so on through DEFAMT_): the toggle row and the first and
' last field rows. Those positions therefore depend on the order of the blocks below. Each field
' row also gets a Tag string that identifies it apart from the displayed text, which
' My.Settings.Metric and EnergyUnits vary. The sheet must already have enough rows, because none
' are added here.
#Region " Imported Namespaces "

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Text
Imports System.Data.SqlClient
Imports JALNENEX.Cattle.SharedLibrary
Imports FarPoint.Win.Spread.Model

#End Region


Partial Public Class frmEditFeed
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out every label row in one pass and returns the number of rows it filled. The sheet is
    ''' passed ByRef, but the code only works on the SheetView it is given and never assigns sht, so
    ''' the caller's reference stays as it was. With the layout below the result is 278: rows 0
    ''' through 277 are written, and j ends one past the last of them. Running it again on the same
    ''' sheet writes the same rows again and resets each toggle button to the current value of its
    ''' setting.
    ''' </summary>
    Public Function SetUpFeedRowHeaders(ByRef sht As FarPoint.Win.Spread.SheetView) As Integer

        ' One GeneralCellType instance serves every plain label cell in column 0; the toggle rows
        ' get their own ButtonCellType instead. With WordWrap off, a label stays on a single line
        ' however long it is.
        Dim gt As New GeneralCellType
        gt.WordWrap = False

        ' Running row index. Each block writes row j and then increments it, so the order of the
        ' blocks is the row order. Inserting or removing a block shifts every row below it,
        ' together with every group position stored after that point.
        Dim j As Integer = 0

        ' Everything below goes through this With block on the given sheet. Only column 0 gets
        ' text, and each Tag is set on the whole row rather than on a single cell.
        With sht

            '************************* Feed Group *************************************

            .Cells(j, 0).Text = RM.GetString("Feed Name")
            ' The row Tag, not the visible text, names the field the row holds. Labels change with
            ' the unit settings and with what RM.GetString returns, while most tags stay fixed. A
            ' lookup by row therefore has to match these strings exactly as written, including
            ' spaces, underscores and letter case.
            .Rows(j).Tag = "Feed Name"
            ' Every label row repeats the same steps: text, tag, centring, shared cell type,
            ' increment. A new field row must copy the whole block, increment included, or the
            ' next label overwrites it on the same row.
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            ' Feed Name sits at row 0, above the first toggle. It belongs to no group, and no
            ' Start/End pair covers it.
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' Toggle for the general information group. A two-state button keeps its pressed
            ' state, showing Text when up and TextDown when down. The caption therefore reads Show
            ' while the button is up and Hide while it is down.
            Dim bt As New FarPoint.Win.Spread.CellType.ButtonCellType
            bt.TwoState = True
            bt.Text = RM.GetString("Show General Info")
            bt.TextDown = RM.GetString("Hide General Info")
            .Cells(j, 0).CellType = bt
            ' The button's value is its pressed state, taken from My.Settings.Show_GeneralInfo.
            ' The button starts in whatever state that setting holds when this method runs. Every
            ' later group toggle follows the same pattern with its own Show_ setting.
            .Cells(j, 0).Value = My.Settings.Show_GeneralInfo
            ' Column 0 is locked once all rows are laid out. This cell-level Locked = False takes
            ' precedence over that column setting, so the toggle stays usable while the labels
            ' around it cannot be edited.
            .Cells(j, 0).Locked = False
            ' GI_Button records the toggle row, which is 1 here. Every group keeps three
            ' positions: the toggle row, the first field row (the toggle row plus one in every
            ' group) and the last field row. The last two form an inclusive range.
            GI_Button = j
            j = j + 1

            ' GI_Start is 2, the Source row. It is read after the toggle's increment, so it points
            ' at the first field row rather than at the button.
            GI_Start = j

            .Cells(j, 0).Text = RM.GetString("Source")
            .Rows(j).Tag = "Source"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Source ID")
            .Rows(j).Tag = "Source ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Mill ID")
            ' This tag uses an underscore (Mill_ID), while the two rows above use spaces (Source
            ' ID). The spelling has to be kept as it is for anything that matches on it.
            .Rows(j).Tag = "Mill_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' The Price label takes the currency unit straight from My.Settings.CurrencyUnits,
            ' without passing it to RM.GetString. It then adds /MT when metric or /Ton otherwise.
            ' Only the label text changes with the setting.
            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & "/MT)"
            Else
                .Cells(j, 0).Text = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & "/Ton)"
            End If
            ' The tag is Working Price in both unit modes and differs from the Price label. The
            ' row is therefore found by this tag whatever units are shown.
            .Rows(j).Tag = "Working Price"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Edited By")
            .Rows(j).Tag = "Edited By"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1


            .Cells(j, 0).Text = RM.GetString("Last Update Date")
            .Rows(j).Tag = "Last Update Date"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Price Last Update Date")
            .Rows(j).Tag = "Price Last Update Date"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Feed Type")
            .Rows(j).Tag = "Feed Type"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1
            .Cells(j, 0).Text = RM.GetString("Purchased")
            .Rows(j).Tag = "Purchased"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' Density picks both its label and its tag from My.Settings.Metric. The block below
            ' sets them inside each branch rather than after the If, as the Price block does.
            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("Density") & " (" & RM.GetString("kg/cu. m") & ")"
                ' Unlike Price, the Density tag itself carries the units: Density (kg/cu. m) when
                ' metric, Density (lbs/cu. ft) otherwise. A search for this row by tag has to use
                ' the string for the current unit mode. Switching the setting between two runs of
                ' this method changes which tag row 11 carries.
                .Rows(j).Tag = "Density (kg/cu. m)"
            Else
                .Cells(j, 0).Text = RM.GetString("Density") & " (" & RM.GetString("lbs/cu. ft") & ")"
                .Rows(j).Tag = "Density (lbs/cu. ft)"
            End If
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1


            ' Alt_ID_Row_Start marks the first of four alternate ID rows, row 12 with this layout.
            ' These rows form a sub-range, tracked separately by Alt_ID_Row_Start and
            ' Alt_ID_Row_End, inside the general information range of rows 2 to 16.
            Alt_ID_Row_Start = j

            .Cells(j, 0).Text = RM.GetString("Alt. ID #1")
            .Rows(j).Tag = "Alt_ID_1"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            ' Each alternate ID row is hidden from the start. This happens regardless of the
            ' general information toggle, whose value is only stored in the button cell here and
            ' is not applied to any row by this method.
            .Rows(j).Visible = False
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Alt. ID #2")
            .Rows(j).Tag = "Alt_ID_2"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            .Rows(j).Visible = False
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Alt. ID #3")
            .Rows(j).Tag = "Alt_ID_3"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            .Rows(j).Visible = False
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Alt. ID #4")
            .Rows(j).Tag = "Alt_ID_4"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            .Rows(j).Visible = False

            ' Alt_ID_Row_End is taken before the increment, so it is the Alt. ID #4 row itself
            ' (15), not the next row. The group End values further down reach the same kind of
            ' inclusive value by subtracting one after the increment.
            Alt_ID_Row_End = j
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Tag ID")
            .Rows(j).Tag = "TAG_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' GI_End is j - 1 because j already points past the Tag ID row. With j at 17 this
            ' gives 16, so the general information range covers rows 2 through 16. That is fifteen
            ' rows, the four hidden alternate IDs included.
            GI_End = j - 1

            '*************************** Lab Group ***************************************

            Dim bt2 As New FarPoint.Win.Spread.CellType.ButtonCellType
            ' Lab group toggle on row 17, directly after Tag ID. Its initial state is read from
            ' My.Settings.Show_LabInfo.
            bt2.TwoState = True
            bt2.Text = RM.GetString("Show Lab Info")
            bt2.TextDown = RM.GetString("Hide Lab Info")
            .Cells(j, 0).CellType = bt2
            .Cells(j, 0).Value = My.Settings.Show_LabInfo
            .Cells(j, 0).Locked = False
            ' LB_Button is 17. None of the toggle rows get a Tag on their row, so these stored
            ' Button positions are what identify the toggle rows.
            LB_Button = j
            j = j + 1

            ' LB_Start is 18, the Lab row. The lab group has three rows, so LB_End becomes 20.
            LB_Start = j

            .Cells(j, 0).Text = RM.GetString("Lab")
            .Rows(j).Tag = "Lab"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Lab Sample ID")
            .Rows(j).Tag = "LabSampleID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Lab Submission Date")
            .Rows(j).Tag = "LabSubmissionDate"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' LB_End comes from j - 1 after the Lab Submission Date row. j is 21 at this point,
            ' the row the common edits toggle takes next.
            LB_End = j - 1

            '*************************** Common Edits Group ******************************

            Dim bt3 As New FarPoint.Win.Spread.CellType.ButtonCellType
            ' Common edits toggle on row 21, seeded from My.Settings.Show_CommonEdits. The group
            ' that follows has 36 rows, 22 through 57.
            bt3.TwoState = True
            bt3.Text = RM.GetString("Show Common Edits")
            bt3.TextDown = RM.GetString("Hide Common Edits")
            .Cells(j, 0).CellType = bt3
            .Cells(j, 0).Value = My.Settings.Show_CommonEdits
            .Cells(j, 0).Locked = False
            CE_Button = j
            j = j + 1

            ' CE_Start is 22, the DM row.
            CE_Start = j

            ' Each label in this group joins two RM.GetString results with a single space: the
            ' name, then its basis in parentheses. The tag holds only the bare name, so the basis
            ' part of the label can change without changing the tag.
            .Cells(j, 0).Text = RM.GetString("DM") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "DM"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Conc") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Conc"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Forage") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Forage"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("CP") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "CP"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("SP") & " " & RM.GetString("(%CP)")
            .Rows(j).Tag = "SP"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Ammonia") & " " & RM.GetString("(%SP)")
            ' Two Ammonia rows follow, one labelled (%SP) and one (%CP). Their labels share the
            ' same name and differ only in the parenthesised basis, so the tags NPN and NPN_CP are
            ' what tell the rows apart.
            .Rows(j).Tag = "NPN"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Ammonia") & " " & RM.GetString("(%CP)")
            .Rows(j).Tag = "NPN_CP"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("ADIP") & " " & RM.GetString("(%CP)")
            ' ADIP and NDIP each appear twice. Here the tag keeps the basis in parentheses, as in
            ' ADIP (%CP) and ADIP (%DM), which is a different pattern from the Ammonia tags just
            ' above.
            .Rows(j).Tag = "ADIP (%CP)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("ADIP") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "ADIP (%DM)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("NDIP") & " " & RM.GetString("(%CP)")
            .Rows(j).Tag = "NDIP (%CP)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("NDIP") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "NDIP (%DM)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("IUN") & " " & RM.GetString("(%CP)")
            ' The label text is IUN, while the tag is IUN Ross and carries a word the label does
            ' not.
            .Rows(j).Tag = "IUN Ross"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Acetic") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Acetic"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Propionic") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Propionic"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Butyric") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Butyric"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Lactic") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Lactic"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Other OAs") & " " & RM.GetString("(%DM)")
            ' The tag OtherOas differs in letter case from the label text Other OAs. Matching must
            ' use the tag's own spelling.
            .Rows(j).Tag = "OtherOas"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Sugar") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Sugar"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Starch") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Starch"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Soluble Fiber") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Soluble Fiber"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("ADF") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "ADF"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("aNDFom") & " " & RM.GetString("(%DM)")
            ' The label reads aNDFom but the tag is NDF, so the row is identified as NDF whatever
            ' the label shows.
            .Rows(j).Tag = "NDF"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' This label appends a second parenthesised part after two spaces. The tag keeps only
            ' the name and the rate unit, CHO-B1 kd (%/hr).
            .Cells(j, 0).Text = RM.GetString("CHO-B1 kd") & " " & RM.GetString("(%/hr)") & "  " & RM.GetString("(Starch)")
            .Rows(j).Tag = "CHO-B1 kd (%/hr)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' Square brackets surround the second part here, and the tag uses the underscore form
            ' CHO_B3_kd, unlike the hyphenated CHO-B1 tag two rows above.
            .Cells(j, 0).Text = RM.GetString("CHO-B3 kd") & " " & RM.GetString("(%/hr)") & "  [" & RM.GetString("Avail. NDF") & "]"
            .Rows(j).Tag = "CHO_B3_kd"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("uNDF") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "uNDF"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("dStarch2") & " " & RM.GetString("(%Starch)")
            .Rows(j).Tag = "dStarch2"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("dStarch7") & " " & RM.GetString("(%Starch)")
            .Rows(j).Tag = "dStarch7"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("pef") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "pef"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Lignin") & " " & RM.GetString("(%NDF)")
            .Rows(j).Tag = "Lignin"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Lignin") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Lignin_DM"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Ash") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Ash"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Ether Extract") & " " & RM.GetString("(%DM)")
            ' The label spells out Ether Extract, but the tag is the short form EE.
            .Rows(j).Tag = "EE"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("TFA") & " " & RM.GetString("(%EE)")
            ' TFA_EE is used as a tag here and again on the first row of the fatty acids group, so
            ' two rows carry the same tag. A search by tag alone that stops at the first match
            ' finds this one, on row 54.
            .Rows(j).Tag = "TFA_EE"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' The energy label chooses among four unit texts. EnergyUnits equal to "Mcal" gives
            ' Mcal and any other value gives MJ; Metric then picks per kg or per lb. For example,
            ' EnergyUnits "Mcal" with Metric False yields NEl_3X (Mcal/lb). The tag set after the
            ' branch is the same in all four cases.
            If My.Settings.EnergyUnits = "Mcal" Then
                If My.Settings.Metric Then
                    .Cells(j, 0).Text = RM.GetString("NEl_3X") & " (" & RM.GetString("Mcal/kg") & ")"
                Else
                    .Cells(j, 0).Text = RM.GetString("NEl_3X") & " (" & RM.GetString("Mcal/lb") & ")"
                End If
            Else
                If My.Settings.Metric Then
                    .Cells(j, 0).Text = RM.GetString("NEl_3X") & " (" & RM.GetString("MJ/kg") & ")"
                Else
                    .Cells(j, 0).Text = RM.GetString("NEl_3X") & " (" & RM.GetString("MJ/lb") & ")"
                End If
            End If


            .Rows(j).Tag = "NEl_3X"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("TSI") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "TSI"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' Mass Check has no unit part in its label. It is the last row of the common edits
            ' group.
            .Cells(j, 0).Text = RM.GetString("Mass Check")
            .Rows(j).Tag = "Mass Check"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' CE_End is 57: the group began at 22 and holds 36 rows, from DM through Mass Check.
            CE_End = j - 1

            '*************************** Min/Vit Group ********************************
            Dim bt4 As New FarPoint.Win.Spread.CellType.ButtonCellType
            bt4.TwoState = True
            bt4.Text = RM.GetString("Show Min/Vit")
            bt4.TextDown = RM.GetString("Hide Min/Vit")
            .Cells(j, 0).CellType = bt4
            ' Minerals and vitamins toggle on row 58, seeded from My.Settings.Show_MinVit.
            ' MV_Start follows at 59.
            .Cells(j, 0).Value = My.Settings.Show_MinVit
            .Cells(j, 0).Locked = False
            MV_Button = j
            j = j + 1

            ' MV_Start is 59. This group holds 41 rows, ending with P Available at row 99.
            MV_Start = j

            .Cells(j, 0).Text = RM.GetString("Ca") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Ca"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("P") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "P"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Mg") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Mg"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("K") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "K"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("S") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "S"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Na") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Na"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Cl") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Cl"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' From Fe down to I, the basis switches from (%DM) to (ppm). The basis is fixed text
            ' for each row and does not follow My.Settings.Metric.
            .Cells(j, 0).Text = RM.GetString("Fe") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Fe"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Zn") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Zn"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Cu") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Cu"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Mn") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Mn"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Se") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Se"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Co") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Co"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("I") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "I"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' The three vitamin rows switch only the per-mass unit with Metric: KIU for A and D,
            ' IU for E. The tags VitA, VitD and VitE stay the same in both modes.
            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("Vit-A") & " (" & RM.GetString("KIU/kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("Vit-A") & " (" & RM.GetString("KIU/lb") & ")"
            End If
            .Rows(j).Tag = "VitA"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("Vit-D") & " (" & RM.GetString("KIU/kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("Vit-D") & " (" & RM.GetString("KIU/lb") & ")"
            End If
            .Rows(j).Tag = "VitD"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("Vit-E") & " (" & RM.GetString("IU/kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("Vit-E") & " (" & RM.GetString("IU/lb") & ")"
            End If
            .Rows(j).Tag = "VitE"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' Niacin is on a (%DM) basis, while the vitamins after it use (ppm). The unit text
            ' sits in the label, never in these tags.
            .Cells(j, 0).Text = RM.GetString("Niacin") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Niacin"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Biotin") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Biotin"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Choline") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Choline"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Chromium") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Chromium"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Menadione") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Menadione"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Vit. C") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Vit_C"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Riboflavin") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Riboflavin"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Pantothenic Acid") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "PantothenicAcid"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Pyridoxine") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Pyridoxine"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Folic Acid") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "FolicAcid"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Vit. B-12") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Vit_B12"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' The organic forms from here through Organic Iron are labelled as a share of the
            ' matching mineral. Their tags use an Org_ prefix, except Organic_Fe, whose spelling
            ' has to be matched as written.
            .Cells(j, 0).Text = RM.GetString("Organic Chromium") & " " & RM.GetString("(%Chromium)")
            .Rows(j).Tag = "Org_Chromium"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Organic Zinc") & " " & RM.GetString("(%Zn)")
            .Rows(j).Tag = "Org_Zinc"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Organic Copper") & " " & RM.GetString("(%Cu)")
            .Rows(j).Tag = "Org_Copper"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Organic Manganese") & " " & RM.GetString("(%Mn)")
            .Rows(j).Tag = "Org_Manganese"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Organic Selenium") & " " & RM.GetString("(%Se)")
            .Rows(j).Tag = "Org_Selenium"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Organic Cobalt") & " " & RM.GetString("(%Co)")
            .Rows(j).Tag = "Org_Cobalt"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Organic Iron") & " " & RM.GetString("(%Fe)")
            .Rows(j).Tag = "Organic_Fe"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1


            ' Carotene (ppm) and Beta Carotene (%DM) are separate rows with separate tags,
            ' Carotene and Beta_Carotene.
            .Cells(j, 0).Text = RM.GetString("Carotene") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Carotene"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Beta Carotene") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Beta_Carotene"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Thiamine") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Thiamine"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Natural Vit E") & " " & RM.GetString("(%E)")
            .Rows(j).Tag = "Natural_Vit_E"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1


            .Cells(j, 0).Text = RM.GetString("Molybdenum") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Molybdenum"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("P Available") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "P_Avail"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' MV_End is j - 1 = 99 after P Available, closing the 41-row range 59 to 99.
            MV_End = j - 1

            '*************************Additives Group *************************

            Dim bt5 As New FarPoint.Win.Spread.CellType.ButtonCellType
            bt5.TwoState = True
            bt5.Text = RM.GetString("Show Additives")
            bt5.TextDown = RM.GetString("Hide Additives")
            .Cells(j, 0).CellType = bt5
            ' Additives toggle on row 100, seeded from My.Settings.Show_Additives.
            .Cells(j, 0).Value = My.Settings.Show_Additives
            .Cells(j, 0).Locked = False
            ADD_Button = j
            j = j + 1

            ' ADD_Start is 101. The additives run through Ractopamine at row 133, 33 rows in all.
            ADD_Start = j

            ' Monensin appears twice: this row in ppm with the tag Monensin, and the next one per
            ' unit weight.
            .Cells(j, 0).Text = RM.GetString("Monensin") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Monensin"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("Monensin") & " " & RM.GetString("(g/MT)")
            Else
                .Cells(j, 0).Text = RM.GetString("Monensin") & " " & RM.GetString("(g/Ton)")
            End If
            ' The per-weight Monensin row keeps the tag Monensin (g/MT) in both unit modes, even
            ' when the label shows g/Ton. Here the tag does not follow the label. It differs from
            ' the plain Monensin tag above only by this suffix.
            .Rows(j).Tag = "Monensin (g/MT)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Lasalocid") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Lasalocid"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1


            .Cells(j, 0).Text = RM.GetString("Decoquinate") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Decoquinate"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' In this group the units are fixed text in each label. Apart from the Monensin row
            ' above, none of them depend on My.Settings.Metric, so a label such as Yeast (10^6
            ' cfu/kg) reads the same in both modes.
            .Cells(j, 0).Text = RM.GetString("Yeast") & " " & RM.GetString("(10^6 cfu/kg)")
            .Rows(j).Tag = "Yeast"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' Beta Agonist keeps a space in its tag, as do Zinc Bacitracin and Toxin Binders
            ' below, while Neomycin_Base uses an underscore.
            .Cells(j, 0).Text = RM.GetString("Beta Agonist") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Beta Agonist"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Virginiamycin") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Virginiamycin"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Aureomycin") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Aureomycin"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Chlortetracycline") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Chlortetracycline"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Oxytetracycline") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Oxytetracycline"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Salinomycin") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Salinomycin"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Zinc Bacitracin") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Zinc Bacitracin"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Enzymes") & " " & RM.GetString("(act/kg)")
            .Rows(j).Tag = "Enzymes"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Toxin Binders") & " " & RM.GetString("(act/kg)")
            .Rows(j).Tag = "Toxin Binders"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Flavor") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Flavor"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Amprolium") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Amprolium"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Bambermycin") & " " & RM.GetString("(g/kg)")
            .Rows(j).Tag = "Bambermycin"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Fenbendazole") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Fenbendazole"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("MGA") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "MGA"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Neomycin Base") & " " & RM.GetString("(g/kg)")
            .Rows(j).Tag = "Neomycin_Base"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Rabon") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Rabon"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Rumatel") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Rumatel"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Tylosin") & " " & RM.GetString("(g/kg)")
            .Rows(j).Tag = "Tylosin"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Tilmicosin") & " " & RM.GetString("(g/kg)")
            .Rows(j).Tag = "Tilmicosin"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("EDDI") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "EDDI"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Altosid") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Altosid"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Clarifly") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Clarifly"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Zilpaterol") & " " & RM.GetString("(g/kg)")
            .Rows(j).Tag = "Zilpaterol"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("BMD") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "BMD"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Sulfamethazine") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Sulfamethazine"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1


            .Cells(j, 0).Text = RM.GetString("Laidlomycin") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Laidlomycin"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1


            .Cells(j, 0).Text = RM.GetString("Poloxalene") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Poloxalene"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1


            .Cells(j, 0).Text = RM.GetString("Ractopamine") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Ractopamine"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' ADD_End is 133, the Ractopamine row, taken as j - 1 after its increment.
            ADD_End = j - 1


            '*************************Amino Acids Group *************************

            Dim bt6 As New FarPoint.Win.Spread.CellType.ButtonCellType
            bt6.TwoState = True
            bt6.Text = RM.GetString("Show Amino Acids")
            bt6.TextDown = RM.GetString("Hide Amino Acids")
            .Cells(j, 0).CellType = bt6
            ' Amino acid toggle on row 134, from My.Settings.Show_AminoAcids. Ten rows follow, 135
            ' through 144, all labelled (%CP).
            .Cells(j, 0).Value = My.Settings.Show_AminoAcids
            .Cells(j, 0).Locked = False
            AA_Button = j
            j = j + 1

            ' AA_Start is 135. The tags are the three-letter names in mixed case, such as Met and
            ' Lys, while the labels pass the upper-case forms to RM.GetString.
            AA_Start = j

            .Cells(j, 0).Text = RM.GetString("MET") & " " & RM.GetString("(%CP)")
            .Rows(j).Tag = "Met"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("LYS") & " " & RM.GetString("(%CP)")
            .Rows(j).Tag = "Lys"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("ARG") & " " & RM.GetString("(%CP)")
            .Rows(j).Tag = "Arg"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("THR") & " " & RM.GetString("(%CP)")
            .Rows(j).Tag = "Thr"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("LEU") & " " & RM.GetString("(%CP)")
            .Rows(j).Tag = "Leu"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("ILE") & " " & RM.GetString("(%CP)")
            .Rows(j).Tag = "Ile"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("VAL") & " " & RM.GetString("(%CP)")
            .Rows(j).Tag = "Val"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("HIS") & " " & RM.GetString("(%CP)")
            .Rows(j).Tag = "His"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("PHE") & " " & RM.GetString("(%CP)")
            .Rows(j).Tag = "Phe"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("TRP") & " " & RM.GetString("(%CP)")
            .Rows(j).Tag = "Trp"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' AA_End is 144 after Trp, so the range covers exactly ten rows.
            AA_End = j - 1


            '*************************Fatty Acids Group *************************

            Dim bt7 As New FarPoint.Win.Spread.CellType.ButtonCellType
            bt7.TwoState = True
            bt7.Text = RM.GetString("Show Fatty Acids")
            bt7.TextDown = RM.GetString("Hide Fatty Acids")
            .Cells(j, 0).CellType = bt7
            ' Fatty acids toggle on row 145, seeded from My.Settings.Show_FattyAcids. FA_Start
            ' becomes 146.
            .Cells(j, 0).Value = My.Settings.Show_FattyAcids
            .Cells(j, 0).Locked = False
            FA_Button = j
            j = j + 1

            FA_Start = j

            .Cells(j, 0).Text = RM.GetString("TFA") & " " & RM.GetString("(%EE)")
            ' This row repeats the TFA (%EE) label and the TFA_EE tag already given to row 54 in
            ' the common edits group. This copy lands on row 146, so the tag alone does not single
            ' out one row.
            .Rows(j).Tag = "TFA_EE"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Glycerol") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Glycerol"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("C12:0") & " " & RM.GetString("(%TFA)")
            ' Fatty acid tags replace the colon in the label with an underscore, as in C12:0
            ' becoming C12_0. The Trans and Cis rows also add that word after an underscore.
            .Rows(j).Tag = "C12_0"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("C14:0") & " " & RM.GetString("(%TFA)")
            .Rows(j).Tag = "C14_0"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("C16:0") & " " & RM.GetString("(%TFA)")
            .Rows(j).Tag = "C16_0"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("C16:1") & " " & RM.GetString("(%TFA)")
            .Rows(j).Tag = "C16_1"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("C18:0") & " " & RM.GetString("(%TFA)")
            .Rows(j).Tag = "C18_0"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("C18:1 Trans") & " " & RM.GetString("(%TFA)")
            .Rows(j).Tag = "C18_1_Trans"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("C18:1 Cis") & " " & RM.GetString("(%TFA)")
            .Rows(j).Tag = "C18_1_Cis"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("C18:2") & " " & RM.GetString("(%TFA)")
            .Rows(j).Tag = "C18_2"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("C18:3") & " " & RM.GetString("(%TFA)")
            .Rows(j).Tag = "C18_3"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("C18:4") & " " & RM.GetString("(%TFA)")
            .Rows(j).Tag = "C18_4"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("DHA") & " " & RM.GetString("(%TFA)")
            .Rows(j).Tag = "DHA"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("EPA") & " " & RM.GetString("(%TFA)")
            .Rows(j).Tag = "EPA"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("DPA") & " " & RM.GetString("(%TFA)")
            .Rows(j).Tag = "DPA"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Other Lipid") & " " & RM.GetString("(%TFA)")
            .Rows(j).Tag = "Other Lipid"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' FA_End is 161 after Other Lipid: sixteen rows from 146, the repeated TFA row
            ' included.
            FA_End = j - 1

            '*************************Rates Group *************************

            Dim bt8 As New FarPoint.Win.Spread.CellType.ButtonCellType
            bt8.TwoState = True
            bt8.Text = RM.GetString("Show Rates")
            bt8.TextDown = RM.GetString("Hide Rates")
            .Cells(j, 0).CellType = bt8
            ' Rates toggle on row 162, from My.Settings.Show_Rates. RATES_Start follows at 163,
            ' and the group has eleven rows.
            .Cells(j, 0).Value = My.Settings.Show_Rates
            .Cells(j, 0).Locked = False
            RATES_Button = j
            j = j + 1

            ' RATES_Start is 163. After two spaces, each label adds a parenthesised RM.GetString
            ' text naming what the rate applies to. The tags keep only the name and (%/hr).
            RATES_Start = j

            .Cells(j, 0).Text = RM.GetString("CHO-A1 kd") & " " & RM.GetString("(%/hr)") & "  " & RM.GetString("(VFA)")
            .Rows(j).Tag = "CHO-A1 kd (%/hr)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("CHO-A2 kd") & " " & RM.GetString("(%/hr)") & "  " & RM.GetString("(Lactic)")
            .Rows(j).Tag = "CHO-A2 kd (%/hr)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("CHO-A3 kd") & " " & RM.GetString("(%/hr)") & "  " & RM.GetString("(OOA's)")
            .Rows(j).Tag = "CHO-A3 kd (%/hr)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("CHO-A4 kd") & " " & RM.GetString("(%/hr)") & "  " & RM.GetString("(Sugar)")
            .Rows(j).Tag = "CHO-A4 kd (%/hr)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("CHO-B2 kd") & " " & RM.GetString("(%/hr)") & "  " & RM.GetString("(Sol. Fiber)")
            .Rows(j).Tag = "CHO-B2 kd (%/hr)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' The appended text (Lignin * 2.4) is only a label string passed to RM.GetString;
            ' nothing in this method calculates with that factor.
            .Cells(j, 0).Text = RM.GetString("CHO-C kd") & " " & RM.GetString("(%/hr)") & "  " & RM.GetString("(Lignin * 2.4)")
            .Rows(j).Tag = "CHO-C kd (%/hr)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Prt-A1 kd") & " " & RM.GetString("(%/hr)") & "  (" & RM.GetString("Ammonia") & ")"
            ' The protein rates are labelled Prt-A1, Prt-A2, Prt-B1, Prt-B2 and Prt-C, but tagged
            ' Prt-A, Prt-B1, Prt-B2, Prt-B3 and Prt-C. From this row on, label and tag names do
            ' not line up, so the tag is the value to use when identifying a row.
            .Rows(j).Tag = "Prt-A kd (%/hr)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Prt-A2 kd") & " " & RM.GetString("(%/hr)") & "  " & RM.GetString("(Rapidly Deg.)")
            ' The label says Prt-A2 kd while the tag says Prt-B1 kd (%/hr). The next two rows keep
            ' the same offset, and the Prt-C row matches again.
            .Rows(j).Tag = "Prt-B1 kd (%/hr)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Prt-B1 kd") & " " & RM.GetString("(%/hr)") & "  " & RM.GetString("(Moderately Deg.)")
            .Rows(j).Tag = "Prt-B2 kd (%/hr)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Prt-B2 kd") & " " & RM.GetString("(%/hr)") & "  " & RM.GetString("(Slowly Deg.)")
            .Rows(j).Tag = "Prt-B3 kd (%/hr)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Prt-C kd") & " " & RM.GetString("(%/hr)") & "  " & RM.GetString("(Unavailable)")
            .Rows(j).Tag = "Prt-C kd (%/hr)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' RATES_End is 173, after the Prt-C row.
            RATES_End = j - 1

            '*************************MVBA Group *************************

            Dim bt9 As New FarPoint.Win.Spread.CellType.ButtonCellType
            bt9.TwoState = True
            bt9.Text = RM.GetString("Show Min/Vit Bioavailabilities")
            bt9.TextDown = RM.GetString("Hide Min/Vit Bioavailabilities")
            .Cells(j, 0).CellType = bt9
            ' Bioavailability toggle on row 174, seeded from
            ' My.Settings.Show_MinVit_BioAvailabilities. Seventeen rows follow, 175 to 191.
            .Cells(j, 0).Value = My.Settings.Show_MinVit_BioAvailabilities
            .Cells(j, 0).Locked = False
            MVBA_Button = j
            j = j + 1

            MVBA_Start = j

            .Cells(j, 0).Text = RM.GetString("Ca Bioavailability") & " " & RM.GetString("(g/g)")
            ' These tags repeat the strings passed to RM.GetString, units included, as in Ca
            ' Bioavailability (g/g). Because the units here are fixed text, the tag and those
            ' strings stay in step whatever the settings.
            .Rows(j).Tag = "Ca Bioavailability (g/g)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("P Bioavailability") & " " & RM.GetString("(g/g)")
            .Rows(j).Tag = "P Bioavailability (g/g)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Mg Bioavailability") & " " & RM.GetString("(g/g)")
            .Rows(j).Tag = "Mg Bioavailability (g/g)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("K Bioavailability") & " " & RM.GetString("(g/g)")
            .Rows(j).Tag = "K Bioavailability (g/g)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("S Bioavailability") & " " & RM.GetString("(g/g)")
            .Rows(j).Tag = "S Bioavailability (g/g)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Na Bioavailability") & " " & RM.GetString("(g/g)")
            .Rows(j).Tag = "Na Bioavailability (g/g)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Cl Bioavailability") & " " & RM.GetString("(g/g)")
            .Rows(j).Tag = "Cl Bioavailability (g/g)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' From Fe on, the ratio unit switches to (mg/mg), and for the vitamins to (IU/IU).
            ' These units are fixed per row and not tied to My.Settings.Metric.
            .Cells(j, 0).Text = RM.GetString("Fe Bioavailability") & " " & RM.GetString("(mg/mg)")
            .Rows(j).Tag = "Fe Bioavailability (mg/mg)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Zn Bioavailability") & " " & RM.GetString("(mg/mg)")
            .Rows(j).Tag = "Zn Bioavailability (mg/mg)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Cu Bioavailability") & " " & RM.GetString("(mg/mg)")
            .Rows(j).Tag = "Cu Bioavailability (mg/mg)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Mn Bioavailability") & " " & RM.GetString("(mg/mg)")
            .Rows(j).Tag = "Mn Bioavailability (mg/mg)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Se Bioavailability") & " " & RM.GetString("(mg/mg)")
            .Rows(j).Tag = "Se Bioavailability (mg/mg)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Co Bioavailability") & " " & RM.GetString("(mg/mg)")
            .Rows(j).Tag = "Co Bioavailability (mg/mg)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("I Bioavailability") & " " & RM.GetString("(mg/mg)")
            .Rows(j).Tag = "I Bioavailability (mg/mg)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Vit-A Bioavailability") & " " & RM.GetString("(IU/IU)")
            .Rows(j).Tag = "Vit-A Bioavailability (IU/IU)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Vit-D Bioavailability") & " " & RM.GetString("(IU/IU)")
            .Rows(j).Tag = "Vit-D Bioavailability (IU/IU)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Vit-E Bioavailability") & " " & RM.GetString("(IU/IU)")
            .Rows(j).Tag = "Vit-E Bioavailability (IU/IU)"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' MVBA_End is 191, the Vit-E Bioavailability row.
            MVBA_End = j - 1

            '*************************Intestinal Digestibilities Group *************************

            Dim bt10 As New FarPoint.Win.Spread.CellType.ButtonCellType
            bt10.TwoState = True
            bt10.Text = RM.GetString("Show Intestinal Digestibilities")
            bt10.TextDown = RM.GetString("Hide Intestinal Digestibilities")
            .Cells(j, 0).CellType = bt10
            ' Intestinal digestibility toggle on row 192, from
            ' My.Settings.Show_IntestinalDigestibilities. ID_Start is 193, and the group runs 28
            ' rows to row 220.
            .Cells(j, 0).Value = My.Settings.Show_IntestinalDigestibilities
            .Cells(j, 0).Locked = False
            ID_Button = j
            j = j + 1

            ID_Start = j

            .Cells(j, 0).Text = RM.GetString("CHO-A1 ID") & " " & RM.GetString("(%)")
            ' These tags replace the hyphen and space of the label with underscores, so CHO-A1 ID
            ' becomes CHO_A1_ID.
            .Rows(j).Tag = "CHO_A1_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("CHO-A2 ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "CHO_A2_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("CHO-A3 ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "CHO_A3_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("CHO-A4 ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "CHO_A4_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("CHO-B1 ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "CHO_B1_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("CHO-B2 ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "CHO_B2_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("CHO-B3 ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "CHO_B3_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("CHO-C ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "CHO_C_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Prt-A1 ID") & " " & RM.GetString("(%)")
            ' The protein rows here use Prot_ tags with the same shift seen in the rates group.
            ' Prt-A1 ID is tagged Prot_A_ID, Prt-A2 ID is tagged Prot_B1_ID, and so on down to
            ' Prt-C ID, which is tagged Prot_C_ID.
            .Rows(j).Tag = "Prot_A_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Prt-A2 ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "Prot_B1_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Prt-B1 ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "Prot_B2_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Prt-B2 ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "Prot_B3_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Prt-C ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "Prot_C_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Fat ID") & " " & RM.GetString("(%)")
            ' Fat_ID comes before a run of per-fatty-acid rows that mostly mirror the fatty acids
            ' group, with _ID added to its tags (C12_0 becomes C12_0_ID). The last row,
            ' OtherLipid_ID, drops the space found in the Other Lipid tag.
            .Rows(j).Tag = "Fat_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("C12:0 ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "C12_0_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("C14:0 ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "C14_0_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("C16:0 ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "C16_0_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("C16:1 ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "C16_1_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("C18:0 ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "C18_0_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("C18:1 Trans ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "C18_1_Trans_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("C18:1 Cis ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "C18_1_Cis_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("C18:2 ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "C18_2_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("C18:3 ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "C18_3_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("C18:4 ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "C18_4_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("DHA ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "DHA_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("EPA ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "EPA_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("DPA ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "DPA_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Other Lipid ID") & " " & RM.GetString("(%)")
            .Rows(j).Tag = "OtherLipid_ID"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' ID_End is 220, after Other Lipid ID.
            ID_End = j - 1

            '*************************Tabular Values  Group *************************

            Dim bt11 As New FarPoint.Win.Spread.CellType.ButtonCellType
            bt11.TwoState = True
            bt11.Text = RM.GetString("Show Tabular Values")
            bt11.TextDown = RM.GetString("Hide Tabular Values")
            .Cells(j, 0).CellType = bt11
            ' Tabular values toggle on row 221, from My.Settings.Show_TabularValues. Seven rows
            ' follow, 222 to 228.
            .Cells(j, 0).Value = My.Settings.Show_TabularValues
            .Cells(j, 0).Locked = False
            TAB_Button = j
            j = j + 1

            TAB_Start = j

            .Cells(j, 0).Text = RM.GetString("RUP") & " " & RM.GetString("(%DM)")
            ' The tag Inputted RUP marks the (%DM) RUP row, while the other three use short tags
            ' (RUP_CP, RDP, RDP_CP). Apart from their basis text, these rows are told apart only
            ' by tag.
            .Rows(j).Tag = "Inputted RUP"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("RUP") & " " & RM.GetString("(%CP)")
            .Rows(j).Tag = "RUP_CP"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("RDP") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "RDP"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("RDP") & " " & RM.GetString("(%CP)")
            .Rows(j).Tag = "RDP_CP"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' Inputted NEg and Inputted NEm repeat the four-way unit choice used for NEl_3X. Any
            ' EnergyUnits value other than Mcal leads to MJ, and Metric picks kg or lb. The tags
            ' Inputted_NEg and Inputted_NEm do not change.
            If My.Settings.EnergyUnits = "Mcal" Then
                If My.Settings.Metric Then
                    .Cells(j, 0).Text = RM.GetString("Inputted NEg") & " (" & RM.GetString("Mcal/kg") & ")"
                Else
                    .Cells(j, 0).Text = RM.GetString("Inputted NEg") & " (" & RM.GetString("Mcal/lb") & ")"
                End If
            Else
                If My.Settings.Metric Then
                    .Cells(j, 0).Text = RM.GetString("Inputted NEg") & " (" & RM.GetString("MJ/kg") & ")"
                Else
                    .Cells(j, 0).Text = RM.GetString("Inputted NEg") & " (" & RM.GetString("MJ/lb") & ")"
                End If
            End If

            .Rows(j).Tag = "Inputted_NEg"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            If My.Settings.EnergyUnits = "Mcal" Then
                If My.Settings.Metric Then
                    .Cells(j, 0).Text = RM.GetString("Inputted NEm") & " (" & RM.GetString("Mcal/kg") & ")"
                Else
                    .Cells(j, 0).Text = RM.GetString("Inputted NEm") & " (" & RM.GetString("Mcal/lb") & ")"
                End If
            Else
                If My.Settings.Metric Then
                    .Cells(j, 0).Text = RM.GetString("Inputted NEm") & " (" & RM.GetString("MJ/kg") & ")"
                Else
                    .Cells(j, 0).Text = RM.GetString("Inputted NEm") & " (" & RM.GetString("MJ/lb") & ")"
                End If
            End If

            .Rows(j).Tag = "Inputted_NEm"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' Inputted TDN has a fixed (%DM) label and the tag Inputted_TDN. Unlike the energy
            ' rows just above, it does not depend on the settings.
            .Cells(j, 0).Text = RM.GetString("Inputted TDN") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Inputted_TDN"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' TAB_End is 228, the Inputted TDN row.
            TAB_End = j - 1

            '*************************Mycotoxin  Group *************************

            Dim bt12 As New FarPoint.Win.Spread.CellType.ButtonCellType
            bt12.TwoState = True
            bt12.Text = RM.GetString("Show Mycotoxins")
            bt12.TextDown = RM.GetString("Hide Mycotoxins")
            .Cells(j, 0).CellType = bt12
            ' Mycotoxin toggle on row 229, from My.Settings.Show_Mycotoxins. MYCO_Start follows at
            ' 230.
            .Cells(j, 0).Value = My.Settings.Show_Mycotoxins
            .Cells(j, 0).Locked = False
            MYCO_Button = j
            j = j + 1

            MYCO_Start = j

            ' Units differ from row to row in this group: ppb for some, ppm or CFU/g for others.
            ' They are fixed text and not tied to My.Settings.Metric.
            .Cells(j, 0).Text = RM.GetString("Aflatoxin B1") & " " & RM.GetString("(ppb)")
            .Rows(j).Tag = "Aflatoxin_B1"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Aflatoxin B2") & " " & RM.GetString("(ppb)")
            .Rows(j).Tag = "Aflatoxin_B2"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Aflatoxin G1") & " " & RM.GetString("(ppb)")
            .Rows(j).Tag = "Aflatoxin_G1"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Aflatoxin G2") & " " & RM.GetString("(ppb)")
            .Rows(j).Tag = "Aflatoxin_G2"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Vomitoxin") & " " & RM.GetString("(ppb)")
            .Rows(j).Tag = "Vomitoxin"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' The two DON rows have labels with a hyphen and tags with underscores, DON_3_Acetyl
            ' and DON_15_Acetyl.
            .Cells(j, 0).Text = RM.GetString("DON 3-Acetyl") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "DON_3_Acetyl"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("DON 15-Acetyl") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "DON_15_Acetyl"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Zearalenone") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Zearalenone"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Ochratoxin") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Ochratoxin"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("T2") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "T2"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Fumonisin B1") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Fumonisin_B1"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' Fumonisin B1 is labelled in ppm, while B2 and B3 are in ppb. Each row's unit is
            ' fixed label text, and nothing here converts between them.
            .Cells(j, 0).Text = RM.GetString("Fumonisin B2") & " " & RM.GetString("(ppb)")
            .Rows(j).Tag = "Fumonisin_B2"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Fumonisin B3") & " " & RM.GetString("(ppb)")
            .Rows(j).Tag = "Fumonisin_B3"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            '##########################################################################
            .Cells(j, 0).Text = RM.GetString("Mold") & " " & RM.GetString("(CFU/g)")
            ' The rows between the marker lines, Mold through Citrinin, still fall inside the
            ' mycotoxin range, because MYCO_End is taken only after Citrinin. The range is 18
            ' rows, 230 to 247.
            .Rows(j).Tag = "Mold"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Ergot") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Ergot"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Slaframine") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Slaframine"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Patulin") & " " & RM.GetString("(ppm)")
            .Rows(j).Tag = "Patulin"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Citrinin") & " " & RM.GetString("(CFU/g)")
            .Rows(j).Tag = "Citrinin"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1
            '###########################################################################


            MYCO_End = j - 1

            '*************************Other Inputs Group *************************

            Dim bt13 As New FarPoint.Win.Spread.CellType.ButtonCellType
            bt13.TwoState = True
            bt13.Text = RM.GetString("Show Other Inputs")
            bt13.TextDown = RM.GetString("Hide Other Inputs")
            .Cells(j, 0).CellType = bt13
            ' Other inputs toggle on row 248, from My.Settings.Show_Other. Six rows follow, 249 to
            ' 254.
            .Cells(j, 0).Value = My.Settings.Show_Other
            .Cells(j, 0).Locked = False
            OTHER_Button = j
            j = j + 1

            OTHER_Start = j

            ' Each row in this group uses one fixed basis: Vegetable Fat is on (%EE), Animal
            ' Protein on (%CP), and the rest on (%DM).
            .Cells(j, 0).Text = RM.GetString("Urea") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Urea"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("CP NPN") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "CP_NPN"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Vegetable Fat") & " " & RM.GetString("(%EE)")
            .Rows(j).Tag = "Vegetable_Fat"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Animal Protein") & " " & RM.GetString("(%CP)")
            .Rows(j).Tag = "Animal_Protein"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Salt") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Salt"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            .Cells(j, 0).Text = RM.GetString("Gosypol") & " " & RM.GetString("(%DM)")
            .Rows(j).Tag = "Gosypol"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' OTHER_End is 254, after the Gosypol row.
            OTHER_End = j - 1

            '*************************Fat Model Inputs Group *************************

            Dim bt14 As New FarPoint.Win.Spread.CellType.ButtonCellType
            bt14.TwoState = True
            bt14.Text = RM.GetString("Show Fat Model Inputs")
            bt14.TextDown = RM.GetString("Hide Fat Model Inputs")
            .Cells(j, 0).CellType = bt14
            ' Fat model inputs toggle on row 255, from My.Settings.Show_Fat_Model_Inputs. Its two
            ' rows are 256 and 257, and FMI_End closes at 257.
            .Cells(j, 0).Value = My.Settings.Show_Fat_Model_Inputs
            .Cells(j, 0).Locked = False
            FMI_Button = j
            j = j + 1

            FMI_Start = j

            ' Lipolysis Rate is in (%/hr), like the rate rows, but it sits in its own group with
            ' its own toggle.
            .Cells(j, 0).Text = RM.GetString("Lipolysis Rate") & " " & RM.GetString("(%/hr)")
            .Rows(j).Tag = "LipolysisRate"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' Adjustment Factor is the only label in this group without a unit part.
            .Cells(j, 0).Text = RM.GetString("Adjustment Factor")
            .Rows(j).Tag = "AdjFactor"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            FMI_End = j - 1

            '*************************Min/Opt and Max/Opt Defaults Group *************************

            Dim bt15 As New FarPoint.Win.Spread.CellType.ButtonCellType
            bt15.TwoState = True
            bt15.Text = RM.GetString("Show Optimizer Defaults")
            bt15.TextDown = RM.GetString("Hide Optimizer Defaults")
            .Cells(j, 0).CellType = bt15
            ' Optimizer defaults toggle on row 258, from My.Settings.Show_OptDefaults. Twelve rows
            ' follow, rows 259 to 270: a Min and Max pair for each of six codes.
            .Cells(j, 0).Value = My.Settings.Show_OptDefaults
            .Cells(j, 0).Locked = False
            OPTDEF_Button = j
            j = j + 1

            OPTDEF_Start = j

            ' Each pair shows kg when metric and lbs otherwise, while tags such as LDC_Opt_Min
            ' stay the same. The codes LDC, LBC, DC, RH, GF and DP come in this order here and
            ' again in the default amounts group.
            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("LDC Opt. Min") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("LDC Opt. Min") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(j).Tag = "LDC_Opt_Min"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("LDC Opt. Max") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("LDC Opt. Max") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(j).Tag = "LDC_Opt_Max"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("LBC Opt. Min") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("LBC Opt. Min") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(j).Tag = "LBC_Opt_Min"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("LBC Opt. Max") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("LBC Opt. Max") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(j).Tag = "LBC_Opt_Max"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("DC Opt. Min") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("DC Opt. Min") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(j).Tag = "DC_Opt_Min"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("DC Opt. Max") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("DC Opt. Max") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(j).Tag = "DC_Opt_Max"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("RH Opt. Min") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("RH Opt. Min") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(j).Tag = "RH_Opt_Min"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("RH Opt. Max") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("RH Opt. Max") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(j).Tag = "RH_Opt_Max"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("GF Opt. Min") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("GF Opt. Min") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(j).Tag = "GF_Opt_Min"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("GF Opt. Max") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("GF Opt. Max") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(j).Tag = "GF_Opt_Max"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("DP Opt. Min") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("DP Opt. Min") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(j).Tag = "DP_Opt_Min"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("DP Opt. Max") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("DP Opt. Max") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(j).Tag = "DP_Opt_Max"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' OPTDEF_End is 270, the DP Opt. Max row. That leaves j at the row the default amounts
            ' toggle takes.
            OPTDEF_End = j - 1

            '*************************Default Amounts Group *************************

            Dim bt16 As New FarPoint.Win.Spread.CellType.ButtonCellType
            ' The default amounts group has 6 rows (272 to 277), with its toggle on row 271. Its
            ' initial state is read from Show_DefaultJalnenex.
            bt16.TwoState = True
            bt16.Text = RM.GetString("Show Default Amounts")
            bt16.TextDown = RM.GetString("Hide Default Amounts")
            .Cells(j, 0).CellType = bt16
            .Cells(j, 0).Value = My.Settings.Show_DefaultJalnenex
            .Cells(j, 0).Locked = False
            DEFAMT_Button = j
            j = j + 1

            DEFAMT_Start = j

            ' Default amounts use the same kg/lbs switch and the same six codes as the optimizer
            ' defaults, one row per code.
            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("LDC Default Amount") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("LDC Default Amount") & " (" & RM.GetString("lbs") & ")"
            End If
            ' The tag carries no unit (LDC_DefaultAmt), so the label can switch between kg and lbs
            ' without affecting lookups by tag.
            .Rows(j).Tag = "LDC_DefaultAmt"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("LBC Default Amount") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("LBC Default Amount") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(j).Tag = "LBC_DefaultAmt"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("DC Default Amount") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("DC Default Amount") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(j).Tag = "DC_DefaultAmt"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("RH Default Amount") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("RH Default Amount") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(j).Tag = "RH_DefaultAmt"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("GF Default Amount") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("GF Default Amount") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(j).Tag = "GF_DefaultAmt"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            If My.Settings.Metric Then
                .Cells(j, 0).Text = RM.GetString("DP Default Amount") & " (" & RM.GetString("kg") & ")"
            Else
                .Cells(j, 0).Text = RM.GetString("DP Default Amount") & " (" & RM.GetString("lbs") & ")"
            End If
            .Rows(j).Tag = "DP_DefaultAmt"
            .Cells(j, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(j, 0).CellType = gt
            j = j + 1

            ' DEFAMT_End is the DP Default Amount row, the last row written. j now stands one past
            ' it.
            DEFAMT_End = j - 1


            ' The label column takes its width from its own preferred width, measured from the
            ' label text. Because labels do not wrap, any text longer than that width is cut off,
            ' not spread over extra lines.
            .Columns(0).Width = .Columns(0).GetPreferredWidth
            ' Locking column 0 keeps the label text from being edited. The toggle cells were
            ' unlocked one by one above and stay usable.
            .Columns(0).Locked = True
            ' One frozen column keeps the labels in view while the sheet scrolls sideways through
            ' the other columns.
            .FrozenColumnCount = 1

        End With

        ' Returns j, one past the last written row: the number of rows this layout occupies, which
        ' is 278 here. The settings change only the label texts, the Density tag and the toggle
        ' states, and never the number of rows any group writes, so the result is the same for
        ' every setting.
        Return j

    End Function

End Class
