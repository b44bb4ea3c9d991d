Option Strict Off
Option Explicit On

Imports JALNENEX.cGlobals
Imports JALNENEX.Cattle.Professional.modCode
Imports FarPoint.Win.Spread
Imports JALNENEX.Cattle.Professional.Settings

Partial Public Class frmFeedComparisonTool
    Inherits System.Windows.Forms.Form


#Region "Functions"

    ''' <summary>
    ''' Fills column 0 of the sheet with the row labels and records where each collapsible group
    ''' sits: its button row (*_Button), first label row (*_Start) and last label row (*_End,
    ''' inclusive). Every index comes only from the order of the blocks below, so adding, removing
    ''' or moving one label shifts every later Button, Start and End value. Returns the number of
    ''' rows written, which is one past the last row used; with the rows as listed that is 169,
    ''' whatever the metric setting.
    ''' </summary>
    Function SetUpFeedRowHeaders(ByRef sht As SheetView) As Integer
        'Set up the row headers on the FeedCom Sheet
        Dim TextType As New FarPoint.Win.Spread.CellType.GeneralCellType
        ' Declared without New because a new button cell type is created for each group further
        ' down. Each button carries its own Show and Hide text, so no instance is shared between
        ' two groups.
        Dim ButtonType As FarPoint.Win.Spread.CellType.ButtonCellType
        'change wordwrap = false for general cell type
        TextType.WordWrap = False
        'set Row counter to 0
        'NOTE: there was a problem with nesting the row values
        Dim Row As Integer = 0

        ' Row is incremented after every label and every button, so each block must end with Row
        ' += 1 or the next label overwrites it.
        With sht
            'feed general info
            .Cells(Row, 0).Text = RM.GetString("Source")
            ' The first five rows (source, IDs, price, edited by) lie outside every Start to End
            ' range. No group button covers them, so they are not part of any collapsible group.
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            ' The same TextType instance is assigned to every label cell. WordWrap is set on it
            ' once before the first assignment, and any further setting on it applies to all
            ' labels that hold it.
            .Cells(Row, 0).CellType = TextType
            ' Row 0 holds the Source label. The five leading rows, 0 to 4, lie outside every Start
            ' to End range. ShowHideRows and fpFeed_ButtonClicked only change visibility inside
            ' those ranges, so these rows keep whatever visibility they already have when a group
            ' is toggled.
            Row += 1

            ' Row 1. All three assignments in a block target the same Row, so their order among
            ' themselves does not change the layout. A label's index depends only on how many
            ' increments came before it.
            .Cells(Row, 0).Text = RM.GetString("Source ID")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Row 2. The shown text is whatever the resource lookup returns for the key. The
            ' visible wording can therefore change with the language while the row index stays the
            ' same.
            .Cells(Row, 0).Text = RM.GetString("Mill ID")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            'change text based on units, set to lab units default
            If My.Settings.Metric = True Then
                ' Only the label's unit differs between the two branches: per metric ton or per
                ' ton, in the configured currency. Both branches fill exactly one row, so the
                ' indices after this point do not depend on the metric setting.
                .Cells(Row, 0).Text = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & "/MT)"
            Else
                ' The currency part comes straight from the CurrencyUnits setting, so this label's
                ' text changes with that setting as well as with the language and the metric
                ' choice. Code that finds rows by comparing label text, as ComputeMassCheck does
                ' for two other rows, could not match this row with one fixed string.
                .Cells(Row, 0).Text = RM.GetString("Price") & " (" & My.Settings.CurrencyUnits & "/Ton)"
            End If
            ' Alignment and cell type are set after the If, once for whichever text was chosen.
            ' Both branches therefore finish on row 3, and the next label lands on row 4 either
            ' way.
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Row 4 is the last row before the first group button. Because it is in no group
            ' range, it stays on screen even when every group is collapsed.
            .Cells(Row, 0).Text = RM.GetString("Edited By")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            'GENERAL FEED INFO
            ButtonType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ' A two-state button keeps its pressed state in the cell Value. It shows Text while up
            ' and TextDown while down.
            ButtonType.TwoState = True
            ' Both captions go through the resource manager under keys of their own, separate from
            ' the label keys. A group's button can be reworded without changing any label text
            ' that other code compares against.
            ButtonType.Text = RM.GetString("Show General Info")
            ButtonType.TextDown = RM.GetString("Hide General Info")
            ' The cell type is assigned before the Value. The saved Boolean is thus stored in a
            ' cell that already holds the two-state button, and fpFeed_ButtonClicked later reads
            ' this same cell Value back as a Boolean after a click.
            .Cells(Row, 0).CellType = ButtonType
            ' The saved setting is the initial pressed state. True shows "Hide General Info",
            ' which reads as the group being open.
            .Cells(Row, 0).Value = My.Settings.Show_GeneralInfo
            ' Column 0 is locked at the end of this function. Unlocking the button cell keeps it
            ' clickable while the labels stay read-only.
            .Cells(Row, 0).Locked = False
            ' The button row sits directly above its group, so GI_Start always equals GI_Button +
            ' 1. Every other group follows the same pattern.
            GI_Button = Row
            ' Each group's button field receives a distinct row here. The Select Case in
            ' fpFeed_ButtonClicked compares the clicked row against these fields, so a click on
            ' row 5 maps only to the General Info group and its Show_GeneralInfo setting.
            Row += 1

            ' With the five leading rows at 0 to 4 and the button at row 5, the General Info
            ' labels start at row 6.
            GI_Start = Row
            ' Row 6. ShowHideRows and the click handler both loop from GI_Start to GI_End
            ' inclusive, so Feed Type, Purchased and Density on rows 6, 7 and 8 make up the whole
            ' General Info group.
            .Cells(Row, 0).Text = RM.GetString("Feed Type")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Purchased")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            'change text and units based on units, set to lab units default
            If My.Settings.Metric = True Then
                ' Only the unit text depends on the metric setting: kg per cubic metre or lbs per
                ' cubic foot. The row count is the same in both branches.
                .Cells(Row, 0).Text = RM.GetString("Density") & " (" & RM.GetString("kg/cu. m") & ")"
            Else
                ' Both density labels pass their unit through the resource manager, unlike the
                ' price labels above, whose unit suffix is built from literals and the currency
                ' setting.
                .Cells(Row, 0).Text = RM.GetString("Density") & " (" & RM.GetString("lbs/cu. ft") & ")"
            End If
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Row has already moved past the last label, so End is Row - 1 and inclusive. Here
            ' Feed Type, Purchased and Density occupy rows 6 to 8, giving GI_End = 8 and leaving
            ' Row at 9 for the next button.
            GI_End = Row - 1

            'COMMON EDITS
            ButtonType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ' A fresh button type is created before TwoState is set. Changing the Common Edits
            ' captions below therefore cannot alter the General Info button already placed on row
            ' 5.
            ButtonType.TwoState = True
            ButtonType.Text = RM.GetString("Show Common Edits")
            ButtonType.TextDown = RM.GetString("Hide Common Edits")
            .Cells(Row, 0).CellType = ButtonType
            ' Show_CommonEdits is the same setting that ShowHideRows reads for this group and that
            ' the click handler writes. This function only sets the button's pressed state from
            ' it. Row visibility follows only when ShowHideRows runs or the button is clicked.
            .Cells(Row, 0).Value = My.Settings.Show_CommonEdits
            .Cells(Row, 0).Locked = False
            ' The button for each group lands on the row after the previous group's End. That is
            ' row 9 here, so CE_Start is 10.
            CE_Button = Row
            ' The Common Edits button sits on row 9. ShowHideRows reaches the same cell as
            ' CE_Start - 1 rather than through CE_Button, so the button and the first label must
            ' stay adjacent for both to address one cell.
            Row += 1

            ' The Common Edits range runs from DM through Mass Check, which is 27 labels. The
            ' order of these rows defines which row each common-edit value belongs to.
            CE_Start = Row
            ' Row 10. For most labels the unit is a second resource string joined with a single
            ' space. The full text is name, space, unit, and any code that matches labels by text
            ' has to rebuild that exact form.
            .Cells(Row, 0).Text = RM.GetString("DM") & " " & RM.GetString("(%)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Conc") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Forage") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Row 13, CP. ComputeMassCheck takes CP and the other mass components from Fd, not
            ' from these cells. It uses this sheet only to locate the Mass Check and Soluble Fiber
            ' rows and writes its two results into column 2 of them.
            .Cells(Row, 0).Text = RM.GetString("CP") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Here the unit suffix is the literal " (%CP)" rather than a resource string. It stays
            ' the same in every language while the name part is translated, and Ammonia, ADIP
            ' (%CP) and NDIP (%CP) below are built the same way.
            .Cells(Row, 0).Text = RM.GetString("SP") & " (%CP)"
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Ammonia") & " (%SP)"
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' ADIP and NDIP each appear twice, once per CP and once per DM, on rows 16 to 19. The
            ' two rows of each pair differ only in their unit suffix. A search that compared only
            ' the name part would stop at the per-CP row first.
            .Cells(Row, 0).Text = RM.GetString("ADIP") & " (%CP)"
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("ADIP") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("NDIP") & " (%CP)"
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("NDIP") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Rows 20 to 24 hold the five organic acids: acetic, propionic, butyric, lactic and
            ' other. ComputeMassCheck adds these same five into its mass total and subtracts them
            ' from NFC to get soluble fiber.
            .Cells(Row, 0).Text = RM.GetString("Acetic") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Propionic") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Butyric") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Lactic") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Other OAs") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Sugar and starch, on rows 25 and 26, are terms in both sums of ComputeMassCheck.
            ' They count once in the mass total and are subtracted once from NFC for soluble
            ' fiber.
            .Cells(Row, 0).Text = RM.GetString("Sugar") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Starch") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Row 27. ComputeMassCheck finds this row by comparing column 0 with the same
            ' three-part text: name, a space, then the (%DM) string. If this label were joined
            ' differently, for example without the space, that lookup would fail and the soluble
            ' fiber result would not be written.
            .Cells(Row, 0).Text = RM.GetString("Soluble Fiber") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("ADF") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("aNDFom") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' CHO-B3 kd on row 30 is the only rate label inside Common Edits. The other kd rates
            ' belong to the Rates group further down, so collapsing Rates leaves this one visible.
            .Cells(Row, 0).Text = RM.GetString("CHO-B3 kd") & " " & RM.GetString("(%/hr)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Unlike most labels, no space is placed between the name and the unit here, so the
            ' text is the two resource strings run together. The fatty acid labels further down
            ' are built the same way. Matching any of these rows by text would need the same
            ' joining.
            .Cells(Row, 0).Text = RM.GetString("peNDF") & RM.GetString("(%)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Lignin appears twice, per aNDFom on row 32 and per DM on row 33. As with ADIP and
            ' NDIP, only the unit string tells the two rows apart.
            .Cells(Row, 0).Text = RM.GetString("Lignin") & " " & RM.GetString("(%aNDFom)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Lignin") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Ash on row 34 and ether extract on row 35 close the list of mass components.
            ' ComputeMassCheck adds Ash and EE into its total alongside CP, the acids, sugar,
            ' starch, soluble fiber and NDF.
            .Cells(Row, 0).Text = RM.GetString("Ash") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Ether Extract") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Row 36, the last Common Edits row. Its text is the resource string alone, with no
            ' unit. ComputeMassCheck matches it against exactly that string, then writes the
            ' two-decimal total into column 2, red when it differs from 100. Adding a unit here
            ' would stop that match.
            .Cells(Row, 0).Text = RM.GetString("Mass Check")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' 27 labels starting at row 10 give CE_End = 36. The Min/Vit button then takes row 37.
            CE_End = Row - 1

            'MINERALS AND VITAMINS
            ButtonType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ButtonType.TwoState = True
            ' As with every group, the captions use resource keys of their own, so on-screen
            ' wording for the button can change without touching the label keys below.
            ButtonType.Text = RM.GetString("Show Min/Vit")
            ButtonType.TextDown = RM.GetString("Hide Min/Vit")
            .Cells(Row, 0).CellType = ButtonType
            ' The Value only records the saved Show_MinVit state on the button. No row in this
            ' group is hidden or shown by this function; visibility is applied separately by
            ' ShowHideRows or by a click on this cell.
            .Cells(Row, 0).Value = My.Settings.Show_MinVit
            .Cells(Row, 0).Locked = False
            ' With the button at row 37, the minerals and vitamins run from row 38.
            MV_Button = Row
            Row += 1

            ' This group holds 27 labels: seven macro minerals, seven trace minerals, three
            ' vitamins with unit-dependent labels, four more vitamins or minerals and six
            ' organic-form shares. MV_End comes out as 64.
            MV_Start = Row
            ' Row 38. The seven macro minerals, Ca through Cl on rows 38 to 44, are labelled per
            ' DM. The trace minerals that follow switch to ppm.
            .Cells(Row, 0).Text = RM.GetString("Ca") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("P") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Mg") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("K") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("S") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Na") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Cl") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Fe") & " " & RM.GetString("(ppm)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Zn") & " " & RM.GetString("(ppm)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Cu") & " " & RM.GetString("(ppm)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Mn") & " " & RM.GetString("(ppm)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Se") & " " & RM.GetString("(ppm)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Co") & " " & RM.GetString("(ppm)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("I") & " " & RM.GetString("(ppm)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Vitamin A, D and E labels switch between per kg and per lb with the metric setting.
            ' Each If still writes a single row, so the count of 27 in this group holds either
            ' way.
            If My.Settings.Metric = True Then
                ' Row 52. The branch only picks which unit key is looked up, per kg or per lb. The
                ' name key is the same either way, and so is the row index.
                .Cells(Row, 0).Text = RM.GetString("Vit-A") & " (" & RM.GetString("KIU/kg") & ")"
            Else
                .Cells(Row, 0).Text = RM.GetString("Vit-A") & " (" & RM.GetString("KIU/lb") & ")"
            End If
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            If My.Settings.Metric = True Then
                ' Row 53. Vit-E follows on row 54 and uses IU rather than KIU, again with a per kg
                ' or per lb key chosen by the metric setting.
                .Cells(Row, 0).Text = RM.GetString("Vit-D") & " (" & RM.GetString("KIU/kg") & ")"
            Else
                .Cells(Row, 0).Text = RM.GetString("Vit-D") & " (" & RM.GetString("KIU/lb") & ")"
            End If
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            If My.Settings.Metric = True Then
                .Cells(Row, 0).Text = RM.GetString("Vit-E") & " (" & RM.GetString("IU/kg") & ")"
            Else
                .Cells(Row, 0).Text = RM.GetString("Vit-E") & " (" & RM.GetString("IU/lb") & ")"
            End If
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Row 55. Niacin, biotin, choline and chromium, rows 55 to 58, are all labelled per DM
            ' and do not depend on the metric setting.
            .Cells(Row, 0).Text = RM.GetString("Niacin") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Biotin") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Choline") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Chromium") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Row 59. Each organic-form share is labelled as a percent of its parent mineral, so
            ' every one of rows 59 to 64 uses a different unit key: (%Chromium), (%Zn), (%Cu),
            ' (%Mn), (%Se) and (%Co).
            .Cells(Row, 0).Text = RM.GetString("Organic Chromium") & " " & RM.GetString("(%Chromium)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Organic Zinc") & " " & RM.GetString("(%Zn)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Organic Copper") & " " & RM.GetString("(%Cu)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Organic Manganese") & " " & RM.GetString("(%Mn)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Organic Selenium") & " " & RM.GetString("(%Se)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Organic Cobalt") & " " & RM.GetString("(%Co)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' With 27 labels from row 38, MV_End = 64 and Row = 65.
            MV_End = Row - 1

            'ADDITIVES
            ButtonType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ButtonType.TwoState = True
            ButtonType.Text = RM.GetString("Show Additives")
            ButtonType.TextDown = RM.GetString("Hide Additives")
            .Cells(Row, 0).CellType = ButtonType
            .Cells(Row, 0).Value = My.Settings.Show_Additives
            .Cells(Row, 0).Locked = False
            ' With the button at row 65, the 14 additive labels occupy rows 66 to 79.
            ADD_Button = Row
            ' A click on row 65 maps to Show_Additives in fpFeed_ButtonClicked, and ShowHideRows
            ' reads the same setting for rows 66 to 79.
            Row += 1

            ADD_Start = Row
            ' Row 66. Most additives are labelled in ppm. Yeast uses a cfu unit, enzymes and toxin
            ' binders use act/kg, and flavor is per DM.
            .Cells(Row, 0).Text = RM.GetString("Monensin") & " " & RM.GetString("(ppm)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Lasalocid") & " " & RM.GetString("(ppm)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Decoquinate") & " " & RM.GetString("(ppm)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Row 69. The label only names the yeast unit through its resource key. No value in
            ' this function is scaled or converted.
            .Cells(Row, 0).Text = RM.GetString("Yeast") & " " & RM.GetString("(10^6 cfu/kg)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Beta Agonist") & " " & RM.GetString("(ppm)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Virginiamycin") & " " & RM.GetString("(ppm)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Aureomycin") & " " & RM.GetString("(ppm)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Chlortetracycline") & " " & RM.GetString("(ppm)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Oxytetracycline") & " " & RM.GetString("(ppm)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Salinomycin") & " " & RM.GetString("(ppm)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Zinc Bacitracin") & " " & RM.GetString("(ppm)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Enzymes") & " " & RM.GetString("(act/kg)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Toxin Binders") & " " & RM.GetString("(act/kg)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Flavor") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Fourteen labels from row 66 give ADD_End = 79. Row is then 80, where the amino acid
            ' button goes.
            ADD_End = Row - 1

            'AMINO ACIDS
            ButtonType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ButtonType.TwoState = True
            ButtonType.Text = RM.GetString("Show Amino Acids")
            ButtonType.TextDown = RM.GetString("Hide Amino Acids")
            .Cells(Row, 0).CellType = ButtonType
            .Cells(Row, 0).Value = My.Settings.Show_AminoAcids
            .Cells(Row, 0).Locked = False
            ' With the button at row 80, the 10 amino acid labels occupy rows 81 to 90.
            AA_Button = Row
            Row += 1

            AA_Start = Row
            ' Row 81. All ten amino acids, MET through TRP on rows 81 to 90, share the (%CP) unit
            ' key.
            .Cells(Row, 0).Text = RM.GetString("MET") & " " & RM.GetString("(%CP)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("LYS") & " " & RM.GetString("(%CP)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("ARG") & " " & RM.GetString("(%CP)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("THR") & " " & RM.GetString("(%CP)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("LEU") & " " & RM.GetString("(%CP)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("ILE") & " " & RM.GetString("(%CP)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("VAL") & " " & RM.GetString("(%CP)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("HIS") & " " & RM.GetString("(%CP)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("PHE") & " " & RM.GetString("(%CP)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("TRP") & " " & RM.GetString("(%CP)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Ten labels from row 81 give AA_End = 90, and Row is 91 for the fatty acid button.
            AA_End = Row - 1

            'FATTY ACIDS
            ButtonType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ButtonType.TwoState = True
            ButtonType.Text = RM.GetString("Show Fatty Acids")
            ButtonType.TextDown = RM.GetString("Hide Fatty Acids")
            .Cells(Row, 0).CellType = ButtonType
            .Cells(Row, 0).Value = My.Settings.Show_FattyAcids
            .Cells(Row, 0).Locked = False
            ' With the button at row 91, the 12 fatty acid labels occupy rows 92 to 103.
            FA_Button = Row
            Row += 1

            FA_Start = Row
            ' Row 92. TFA is labelled per EE and glycerol on row 93 per DM. Every fatty acid after
            ' them, rows 94 to 103, is per TFA.
            .Cells(Row, 0).Text = RM.GetString("TFA") & " " & RM.GetString("(%EE)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Glycerol") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Row 94. The chain names such as C12:0 are resource keys exactly as written. The
            ' intestinal digestibility group later uses the same names with an ID suffix, each as
            ' a separate key.
            .Cells(Row, 0).Text = RM.GetString("C12:0") & RM.GetString("(%TFA)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("C14:0") & RM.GetString("(%TFA)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("C16:0") & RM.GetString("(%TFA)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("C16:1") & RM.GetString("(%TFA)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("C18:0") & RM.GetString("(%TFA)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("C18:1 Trans") & RM.GetString("(%TFA)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("C18:1 Cis") & RM.GetString("(%TFA)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("C18:2") & RM.GetString("(%TFA)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("C18:3") & RM.GetString("(%TFA)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Other Lipid") & RM.GetString("(%TFA)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Twelve labels from row 92 give FA_End = 103, leaving Row at 104 for the Rates
            ' button.
            FA_End = Row - 1

            'RATES
            ButtonType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ButtonType.TwoState = True
            ButtonType.Text = RM.GetString("Show Rates")
            ButtonType.TextDown = RM.GetString("Hide Rates")
            .Cells(Row, 0).CellType = ButtonType
            .Cells(Row, 0).Value = My.Settings.Show_Rates
            .Cells(Row, 0).Locked = False
            ' With the button at row 104, the 12 rate labels occupy rows 105 to 116. CHO-B3 kd is
            ' not part of this group; it sits in Common Edits.
            RATES_Button = Row
            Row += 1

            RATES_Start = Row
            ' Row 105. Carbohydrate fractions A1 to C come first, then protein fractions A1 to C.
            ' The intestinal digestibility group keeps this order, but it also has a CHO-B3 row,
            ' which here is absent because CHO-B3 kd sits in Common Edits.
            .Cells(Row, 0).Text = RM.GetString("CHO-A1 kd") & " " & RM.GetString("(%/hr)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("CHO-A2 kd") & " " & RM.GetString("(%/hr)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("CHO-A3 kd") & " " & RM.GetString("(%/hr)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("CHO-A4 kd") & " " & RM.GetString("(%/hr)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("CHO-B1 kd") & " " & RM.GetString("(%/hr)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("CHO-B2 kd") & " " & RM.GetString("(%/hr)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Row 111. CHO-C kd is the last carbohydrate rate. The five protein rates follow on
            ' rows 112 to 116.
            .Cells(Row, 0).Text = RM.GetString("CHO-C kd") & " " & RM.GetString("(%/hr)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Prt-A1 kd") & " " & RM.GetString("(%/hr)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Prt-A2 kd") & " " & RM.GetString("(%/hr)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Prt-B1 kd") & " " & RM.GetString("(%/hr)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Prt-B2 kd") & " " & RM.GetString("(%/hr)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Prt-C kd") & " " & RM.GetString("(%/hr)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Twelve labels from row 105 give RATES_End = 116, and Row moves to 117 for the
            ' bioavailability button.
            RATES_End = Row - 1

            'MINERALS AND VITAMIN Bioavailabilities
            ButtonType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ButtonType.TwoState = True
            ButtonType.Text = RM.GetString("Show Min/Vit Bioavailabilities")
            ButtonType.TextDown = RM.GetString("Hide Min/Vit Bioavailabilities")
            .Cells(Row, 0).CellType = ButtonType
            .Cells(Row, 0).Value = My.Settings.Show_MinVit_BioAvailabilities
            .Cells(Row, 0).Locked = False
            ' With the button at row 117, the 17 bioavailability labels occupy rows 118 to 134.
            MVBA_Button = Row
            Row += 1

            MVBA_Start = Row
            ' Row 118. Macro minerals Ca through Cl, rows 118 to 124, are labelled g/g. Trace
            ' minerals from Fe use mg/mg and the vitamins IU/IU, each through its own unit key.
            .Cells(Row, 0).Text = RM.GetString("Ca Bioavailability") & " " & RM.GetString("(g/g)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("P Bioavailability") & " " & RM.GetString("(g/g)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Mg Bioavailability") & " " & RM.GetString("(g/g)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("K Bioavailability") & " " & RM.GetString("(g/g)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("S Bioavailability") & " " & RM.GetString("(g/g)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Na Bioavailability") & " " & RM.GetString("(g/g)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Cl Bioavailability") & " " & RM.GetString("(g/g)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Fe Bioavailability") & " " & RM.GetString("(mg/mg)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Zn Bioavailability") & " " & RM.GetString("(mg/mg)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Cu Bioavailability") & " " & RM.GetString("(mg/mg)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Mn Bioavailability") & " " & RM.GetString("(mg/mg)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Se Bioavailability") & " " & RM.GetString("(mg/mg)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Co Bioavailability") & " " & RM.GetString("(mg/mg)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("I Bioavailability") & " " & RM.GetString("(mg/mg)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Row 132. The three vitamin rows, 132 to 134, close this group and use the IU/IU key.
            .Cells(Row, 0).Text = RM.GetString("Vit-A Bioavailability") & " " & RM.GetString("(IU/IU)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Vit-D Bioavailability") & " " & RM.GetString("(IU/IU)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Vit-E Bioavailability") & " " & RM.GetString("(IU/IU)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Seventeen labels from row 118 give MVBA_End = 134, and Row is 135 for the intestinal
            ' digestibility button.
            MVBA_End = Row - 1

            'Feed Intestinal Digestibilities
            ButtonType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ButtonType.TwoState = True
            ButtonType.Text = RM.GetString("Show Intestinal Digestibilities")
            ButtonType.TextDown = RM.GetString("Hide Intestinal Digestibilities")
            .Cells(Row, 0).CellType = ButtonType
            .Cells(Row, 0).Value = My.Settings.Show_IntestinalDigestibilities
            .Cells(Row, 0).Locked = False
            ' With the button at row 135, the 24 intestinal digestibility labels occupy rows 136
            ' to 159.
            ID_Button = Row
            Row += 1

            ID_Start = Row
            ' Row 136. Every intestinal digestibility label uses the (%DM) unit key. The names are
            ' the rate or fatty acid names with an ID suffix, each looked up as a key of its own.
            .Cells(Row, 0).Text = RM.GetString("CHO-A1 ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("CHO-A2 ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("CHO-A3 ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("CHO-A4 ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("CHO-B1 ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("CHO-B2 ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("CHO-B3 ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("CHO-C ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Prt-A1 ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Prt-A2 ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Prt-B1 ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Prt-B2 ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Prt-C ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Row 149, Fat ID, sits between the protein fractions on rows 144 to 148 and the ten
            ' fatty acid rows, which fill 150 to 159.
            .Cells(Row, 0).Text = RM.GetString("Fat ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("C12:0 ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("C14:0 ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("C16:0 ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("C16:1 ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("C18:0 ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("C18:1 Trans ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("C18:1 Cis ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("C18:2 ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("C18:3 ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Other Lipid ID") & " " & RM.GetString("(%DM)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' Twenty-four labels from row 136 give ID_End = 159, and Row is 160 for the fat model
            ' button.
            ID_End = Row - 1

            'FAT MODEL INPUTS
            ButtonType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ButtonType.TwoState = True
            ButtonType.Text = RM.GetString("Show Fat Model Inputs")
            ButtonType.TextDown = RM.GetString("Hide Fat Model Inputs")
            .Cells(Row, 0).CellType = ButtonType
            .Cells(Row, 0).Value = My.Settings.Show_Fat_Model_Inputs
            .Cells(Row, 0).Locked = False
            ' With the button at row 160, the two fat model labels occupy rows 161 and 162.
            FMI_Button = Row
            Row += 1

            FMI_Start = Row
            ' Row 161. The Adjustment Factor label on row 162 has no unit suffix, so its text is
            ' the resource string alone.
            .Cells(Row, 0).Text = RM.GetString("Lipolysis Rate") & " " & RM.GetString("(%/hr)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("Adjustment Factor")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            ' FMI_End is 162. The two rows 161 and 162 are all that the fat model toggle hides or
            ' shows.
            FMI_End = Row - 1

            'dNDF INPUTS
            ButtonType = New FarPoint.Win.Spread.CellType.ButtonCellType
            ButtonType.TwoState = True
            ButtonType.Text = RM.GetString("Show dNDF Inputs")
            ButtonType.TextDown = RM.GetString("Hide dNDF Inputs")
            .Cells(Row, 0).CellType = ButtonType
            .Cells(Row, 0).Value = My.Settings.Show_dNDF_Inputs
            .Cells(Row, 0).Locked = False
            ' With the button at row 163, the five dNDF time points occupy rows 164 to 168.
            dNDF_Button = Row
            Row += 1

            dNDF_Start = Row
            ' Row 164. The hour values are part of each resource key, not formatted from numbers.
            ' A further time point would need a new key and a new block, which would move dNDF_End
            ' and the returned count.
            .Cells(Row, 0).Text = RM.GetString("dNDF Disappeared - 12 HR") & " " & RM.GetString("(%NDF)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("dNDF Disappeared - 30 HR") & " " & RM.GetString("(%NDF)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("dNDF Disappeared - 72 HR") & " " & RM.GetString("(%NDF)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("dNDF Disappeared - 120 HR") & " " & RM.GetString("(%NDF)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            Row += 1

            .Cells(Row, 0).Text = RM.GetString("dNDF Disappeared - 240 HR") & " " & RM.GetString("(%NDF)")
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(Row, 0).CellType = TextType
            ' After this last increment Row is 169, one past dNDF_End. No label is written to row
            ' 169; it is only the count that the function returns.
            Row += 1
            ' This is the last group, so dNDF_End = 168 and Row, now 169, is the value returned.
            dNDF_End = Row - 1

            'set column width, freeze and leave column
            .Columns(0).Width = .Columns(0).GetPreferredWidth
            ' Locking the whole column makes the labels read-only. The button cells stay usable
            ' because each was unlocked individually above.
            .Columns(0).Locked = True
            ' One frozen column keeps the labels in view while the feed columns scroll sideways.
            .FrozenColumnCount = 1
        End With
        ' Row is the count of rows filled. A layout change anywhere above changes this value along
        ' with every recorded index.
        Return Row
    End Function

#End Region

End Class
