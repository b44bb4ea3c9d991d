' Handles the end of a parametric optimization and builds the feedbank search list and feed grid.
' When the optimization finishes, the recipe outputs can be reordered so the two parametric
' variables come first and then saved to the farm database. The ration shots can then be cleared,
' and each optimized animal is added as a numbered ration shot. The feedbank setup raises
' SettingUp_FeedbankFeeds while it rebuilds the combos and grid and lowers it afterwards.
' SetUp_Feedbank_Feeds rebuilds the grid before it fills the combos and loads the feeds.
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Places the PC1 output first, then PC2, then the rest in their existing order. For example,
    ''' outputs A,B,C,D with PC1 named C and PC2 named A become C,A,B,D. SetUp_Ration_Outputs then
    ''' refreshes the display and FarmDB_Set_Ration_Outputs stores the new order for the recipe's
    ''' location and name.
    ''' </summary>
    Private Sub dlgParametrics_Parametric_Optimization_Complete(sender As Object, e As EventArgs) Handles dlgParametrics.Parametric_Optimization_Complete
        Dim outs As New List(Of RationOutput)

        If My.Settings.Parametrics_Place_Variables_First Then
            Dim newOuts As New List(Of RationOutput)
            Dim xOut As String = ""
            Dim yOut As String = ""

            If Not IsNothing(Not dlgParametrics.PC1.Is_FC) Then
                xOut = dlgParametrics.PC1.Name
            End If
            If Not IsNothing(Not dlgParametrics.PC2.Is_FC) AndAlso Not IsNothing(dlgParametrics.PC2.Name) Then
                yOut = dlgParametrics.PC2.Name
            End If

            ' Exit For keeps only the first output whose name matches. If no output matches,
            ' nothing is placed first for that variable.
            If xOut <> "" Then
                For op = 0 To workingC.RecipeOutputs.Count - 1
                    If workingC.RecipeOutputs(op).Output = xOut Then
                        newOuts.Add(New RationOutput(workingC.RecipeOutputs(op)))
                        Exit For
                    End If
                Next
            End If

            If yOut <> "" Then
                For op = 0 To workingC.RecipeOutputs.Count - 1
                    If workingC.RecipeOutputs(op).Output = yOut Then
                        newOuts.Add(New RationOutput(workingC.RecipeOutputs(op)))
                        Exit For
                    End If
                Next
            End If

            ' When neither name is set, the reorder is skipped, so the outputs and the database
            ' stay unchanged.
            If xOut <> "" OrElse yOut <> "" Then
                'add the rest of the outputs after them
                For i = 0 To workingC.RecipeOutputs.Count - 1
                    Dim name As String = workingC.RecipeOutputs(i).Output
                    ' Every output named like x or y is skipped here, so any extra outputs with
                    ' those names are dropped from the new list.
                    If name <> xOut AndAlso name <> yOut Then
                        newOuts.Add(New RationOutput(workingC.RecipeOutputs(i)))
                    End If
                Next

                'save the new list as the recipe outputs
                workingC.RecipeOutputs = newOuts
                ' The display refresh runs before the save, and both use the reordered
                ' workingC.RecipeOutputs.
                SetUp_Ration_Outputs()
                FarmDB_Set_Ration_Outputs(workingC.Location, workingC.Name, workingC.RecipeOutputs)
            End If
        End If

        'results moved from the optimization form
        If My.Settings.Parametrics_Clear_Ration_Shots Then
            'clear the ration shots list and the recipe outputs off the screen
            If RationShots.Count > 0 Then
                ' Runs only when shots exist. The list is replaced with a new one and
                ' Reset_RationShots refreshes its display.
                RationShots = New List(Of clsCattle)
                Reset_RationShots()
            End If
        End If

        If dlgParametrics.OptCs.Count > 0 Then
            ' Numbering continues after any shots that were kept. For example, three existing
            ' shots give the new shots numbers 4, 5 and so on, while a cleared list starts at 1.
            Dim ShotNum As Integer = RationShots.Count + 1

            For z = 0 To dlgParametrics.OptCs.Count - 1
                ' Each shot is named with the localized "RS" text, then "#", then its number.
                Dim addC As New clsCattle(dlgParametrics.OptCs(z), RM.GetString("RS") & "#" & CStr(ShotNum), True)
                If outs.Count > 0 Then
                    addC.RecipeOutputs = outs
                End If
                RationShots.Add(addC)
                ShotNum += 1
            Next

            ' Everything here depends on the optimization returning at least one result. The shot
            ' is played and the list rebuilt before the dialog closes and tab index 1 is selected.
            Play_Ration_Shot()

            SetUp_RationShots()
            dlgParametrics.Close()
            tabGroup.SelectTab(1) 'takes the user to the ration shots tab
        End If
    End Sub
    ''' <summary>
    ''' With Reset_Selection True the first item is selected again. Otherwise the previous index is
    ''' reused.
    ''' </summary>
    Public Sub SetUp_Feedbanks_List(Optional Reset_Selection As Boolean = True)
        Dim prev_sel As Integer = -1

        If Reset_Selection Then
            prev_sel = 0
        ElseIf cboSearchIn.Items.Count > 0 Then
            prev_sel = cboSearchIn.SelectedIndex
        End If
        With cboSearchIn.Items
            .Clear()
            ' The "Recipe" entry appears only for the AA Supp. Tool sheet. Because of this, the
            ' same fixed entry sits at a different index on other sheets.
            If fpOutputs.ActiveSheet.SheetName = GetFPSafeString(RM.GetString("AA Supp. Tool")) Then
                .Add(RM.GetString("Recipe"))
            End If
            .Add(RM.GetString("Farm"))
            .Add(RM.GetString("Farm & Active Feedbanks"))
            .Add(RM.GetString("Active Feedbanks"))
            ' Each feedback name from Get_Feedbanks_List is added after the three fixed scope
            ' entries.
            Dim fbs As List(Of String) = Get_Feedbanks_List()
            If fbs.Count > 0 Then
                For b = 0 To fbs.Count - 1
                    .Add(fbs.Item(b))
                Next
            End If
        End With
        ' A previous index past the new item count throws, for example index 5 when only 4 items
        ' exist. The catch then lowers the flag and falls back to the first item.
        Try
            SettingUp_FeedbankFeeds = True
            cboSearchIn.SelectedIndex = prev_sel
            SettingUp_FeedbankFeeds = False
        Catch ex As Exception
            SettingUp_FeedbankFeeds = False
            cboSearchIn.SelectedIndex = 0
        End Try
    End Sub
    ''' <summary>
    ''' The flag stays True for the whole rebuild and is set False only after Get_Feedbank_Feeds has
    ''' run.
    ''' </summary>
    Public Sub SetUp_Feedbank_Feeds()
        SettingUp_FeedbankFeeds = True

        fpFeedbankFeeds.InterfaceRenderer = ei
        ' With TwoState False, each button acts as a plain push button rather than a toggle.
        btnSelectFeed.TwoState = False
        btnSelectFeed.Text = "<"
        blankBtn.TwoState = False
        blankBtn.Text = " "
        deleteBtn.TwoState = False
        deleteBtn.Text = "X"
        infoBtn.TwoState = False
        infoBtn.Text = "?"

        ' The grid is rebuilt here so that Get_Feedbank_Feeds, at the end of this method, fills a
        ' fresh sheet.
        Reset_Feedbank_Feeds_Spread()

        txtSearchFor.Text = ""

        'feed type combo
        With cboFeedType_FeedbankFeeds.Items
            .Clear()
            .Add(RM.GetString("ALL"))
            .Add(RM.GetString("Non-Mix"))
            .Add(RM.GetString("Additive"))
            .Add(RM.GetString("Amino Acid"))
            .Add(RM.GetString("Animal Protein"))
            .Add(RM.GetString("Commercial Fat"))
            .Add(RM.GetString("Commercial Min/Vit"))
            .Add(RM.GetString("Commercial Protein"))
            .Add(RM.GetString("Energy"))
            .Add(RM.GetString("Fat"))
            .Add(RM.GetString("Grain Type Forage"))
            .Add(RM.GetString("Hay Crop Forage"))
            .Add(RM.GetString("Min/Vit"))
            .Add(RM.GetString("Plant Protein"))
            .Add(RM.GetString("Calf Liquid Feed"))
            .Add(RM.GetString("Tropical Energy"))
            .Add(RM.GetString("Tropical Grain Forage"))
            .Add(RM.GetString("Tropical Hay Crop Forage"))
            .Add(RM.GetString("Tropical Protein"))
            .Add(RM.GetString("Mix"))
        End With
        ' Index 0 is the "ALL" entry, so the feed type filter starts unrestricted.
        cboFeedType_FeedbankFeeds.SelectedIndex = 0

        'Feedbanks list
        Feedbanks = Get_Feedbanks_List()

        'labels that sometimes toggle to red
        lblSearchFor.Text = RM.GetString("Search For")
        lblFeedType_Search.Text = RM.GetString("Feed Type")

        prgAvailableFeeds.Visible = False

        ' Both labels are reset to black on every setup.
        lblFeedType_Search.ForeColor = Color.Black
        lblSearchFor.ForeColor = Color.Black

        Get_Feedbank_Feeds()

        SettingUp_FeedbankFeeds = False
    End Sub
    ''' <summary>
    ''' Builds a nine-column sheet. Column 0 has no label and no auto-sort, columns 1 to 7 carry the
    ''' localized labels, and column 8 holds the hidden Feed ID. The Source column, 4, is also
    ''' hidden.
    ''' </summary>
    Public Sub Reset_Feedbank_Feeds_Spread()
        Dim non_Editable As New GeneralCellType

        non_Editable.WordWrap = False

        ' Reset discards earlier sheet contents and settings, so repeated calls start from the
        ' control's defaults.
        fpFeedbankFeeds.Reset()
        fpFeedbankFeeds.Sheets(0).RowHeader.Visible = False
        fpFeedbankFeeds.Sheets(0).ColumnHeader.Visible = False
        fpFeedbankFeeds.Sheets(0).ColumnHeaderAutoText = FarPoint.Win.Spread.HeaderAutoText.Blank

        fpFeedbankFeeds.Sheets(0).GrayAreaBackColor = Color.White

        With fpFeedbankFeeds
            .Font = My.Settings.ProgramFont
            .EditModeReplace = True
            .EditModePermanent = True

            With .Sheets(0)
                .RowHeader.Visible = False
                .ColumnHeader.Visible = True
                .RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke
                .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
                .SheetCornerStyle.BackColor = Color.WhiteSmoke
                .AlternatingRows(0).BackColor = My.Settings.OddRowColor
                .AlternatingRows(1).BackColor = My.Settings.EvenRowColor
                .ColumnHeader.DefaultStyle.Renderer = ecr
                .GrayAreaBackColor = Color.White
                ' Starting with zero rows leaves filling the rows to the code that loads the
                ' feeds.
                .Rows.Count = 0
                .Columns.Count = 9

                .ColumnHeader.Columns(1).Label = RM.GetString("Feed Name")
                .ColumnHeader.Columns(2).Label = RM.GetString("Location")
                .ColumnHeader.Columns(3).Label = RM.GetString("Feed Type")
                .ColumnHeader.Columns(4).Label = RM.GetString("Source")
                .ColumnHeader.Columns(5).Label = RM.GetString("Source ID")
                .ColumnHeader.Columns(6).Label = RM.GetString("Mill ID")
                .ColumnHeader.Columns(7).Label = RM.GetString("Last Update Date")
                .ColumnHeader.Columns(8).Label = "Feed ID"

                ' Columns 0 to 7 share one general cell type with word wrap off. Column 8 keeps
                ' its default cell type.
                For i = 0 To 7
                    .Columns(i).ShowSortIndicator = False
                    .Columns(i).AllowAutoSort = True
                    .Columns(i).CellType = non_Editable
                Next

                .Columns(4).Visible = False
                .Columns(5).Visible = True
                .Columns(6).Visible = True
                .Columns(7).Visible = True
                .Columns(8).Visible = False

                ' This turns auto-sort back off for column 0 after the loop above enabled it.
                .SetColumnAllowAutoSort(0, False)
                For i = 1 To 7
                    .SetColumnAllowAutoSort(i, True)
                Next
            End With
        End With

        ' Buttons are drawn at all times, the horizontal scroll bar appears only when needed, and
        ' the sheet tab strip is hidden.
        fpFeedbankFeeds.ButtonDrawMode = ButtonDrawModes.Always
        fpFeedbankFeeds.HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded
        fpFeedbankFeeds.TabStripPolicy = TabStripPolicy.Never
        For i = 1 To 6
            fpFeedbankFeeds.Sheets(0).SetColumnAllowAutoSort(i, True)
            fpFeedbankFeeds.Sheets(0).Columns(i).AllowAutoSort = True
        Next
    End Sub
End Class
