' Validates edits in the recipe grid, keeps the list of groups fed the current recipe, refreshes
' the recipe combo, and builds the output sheets only when each is first shown. The recipe,
' location and cattle names on the form decide which calls act. FedToLocation, FedToCattle and the
' cboFedTo items are kept as parallel lists, one index per "Location.Cattle" entry. SetUp_Output
' builds the active sheet and then pads it with blank rows. The padding counts rows up to the row
' tagged "Last Row", which SetUp_Ration_Outputs sets.
Imports VB = Microsoft.VisualBasic
Imports JALNENEX.Cattle_Class_Library.clsCattle
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when a grid cell leaves edit mode, comparing the new value with RecipeHoldVal, the
    ''' cell's value before the edit. Non-numeric or negative entries revert at once. Unchanged
    ''' values and column index 7 end here. Anything else goes to Recipe_Input_Check, whose result
    ''' is "OK", "EXIT", "RESET" or an error text to show the user.
    ''' </summary>
    Private Sub fpRecipe_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpRecipe.EditModeOff
        ' Values written during form setup must not be validated as user edits.
        If SettingUp Then Exit Sub
        Dim returnString As String = "OK"

        ' When this screen is not the current one, the held value is dropped, so a later edit
        ' cannot be compared with a stale value.
        If mod_Main.curScreen <> Recipe_Screen_ID Then
            RecipeHoldVal = Nothing
            Exit Sub
        End If

        ' Without a captured starting value there is nothing to compare against or to restore, so
        ' the edit is left as it is.
        If IsNothing(RecipeHoldVal) Then Exit Sub
        If IsNothing(fpRecipe.ActiveSheet.ActiveCell) Then Exit Sub
        ' Text such as "abc" cannot be checked against the held number, so the cell simply
        ' reverts.
        If Not IsNumeric(fpRecipe.ActiveSheet.ActiveCell.Value) Then
            fpRecipe.ActiveSheet.ActiveCell.Value = RecipeHoldVal
            Exit Sub
        End If
        If CSng(fpRecipe.ActiveSheet.ActiveCell.Value) < 0 Then
            fpRecipe.ActiveSheet.ActiveCell.Value = RecipeHoldVal
            Exit Sub
        End If

        '*******  Let's see if the data has changed   *******
        If CSng(fpRecipe.ActiveSheet.ActiveCell.Value) = CSng(RecipeHoldVal) Then
            ' Both sides go through CSng, so typing "2.0" over a held 2 counts as no change and
            ' skips validation.
            Exit Sub
        End If
        ' Edits in column index 7 leave the handler before Recipe_Input_Check and layout
        ' suspension.
        If fpRecipe.ActiveSheet.ActiveCell.Column.Index = 7 Then
            Exit Sub
        End If

        '   *****  Let's Suspend Layout  *****
        fpRecipe.SuspendLayout()

        '*******  Check the input data for errors   *******
        returnString = Recipe_Input_Check(fpRecipe.ActiveSheet.ActiveCell)
        ' Check_Active_Status runs after every check, before the result is acted on, so it also
        ' runs after failed inputs that are about to be reverted.
        Check_Active_Status()

        '   *******  If the data is OK or Exit then exit  *******
        If returnString = "OK" Or returnString = "EXIT" Then
            ' Each exit after SuspendLayout must resume layout and end editing, or the grid stays
            ' suspended.
            fpRecipe.StopCellEditing()
            fpRecipe.ResumeLayout()
            Exit Sub
        End If

        ' On "RESET" or an error text, the cell goes back to its pre-edit value and the held value
        ' is cleared, so the next edit captures a fresh one.
        If IsNumeric(fpRecipe.ActiveSheet.ActiveCell.Value) Then
            fpRecipe.ActiveSheet.ActiveCell.Value = RecipeHoldVal
            RecipeHoldVal = Nothing

            fpRecipe.StopCellEditing()
            fpRecipe.ResumeLayout()
        End If

        If returnString <> "RESET" Then    'On RESET don't display message...the user knows
            MsgBox(RM.GetString("The change you attempted raises the following error:") & vbCrLf & vbCrLf & returnString, MsgBoxStyle.Information, RM.GetString("Invalid Entry"))
        End If

        fpRecipe.StopCellEditing()
        fpRecipe.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Returns True only when both the location and the cattle name equal the group this form
    ''' currently has loaded. A match on the location alone returns False.
    ''' </summary>
    Public Function Cattle_In_Use(ByVal LName As String, ByVal CName As String) As Boolean
        If LocationName = LName Then
            If CattleName = CName Then
                Cattle_In_Use = True
            Else
                Cattle_In_Use = False
            End If
        Else
            Cattle_In_Use = False
        End If
    End Function
    ''' <summary>
    ''' Adds or removes one "Location.Cattle" entry, for example "Barn1.Heifers", but only for calls
    ''' about the recipe this form shows. The two lists and the combo items stay aligned by index:
    ''' an add appends to all three, and a remove uses the combo index for all three.
    ''' </summary>
    Public Sub Update_Fed_To_List(ByVal RName As String, ByVal LName As String, ByVal CName As String, ByVal Available As Boolean)
        If RecipeName <> RName Then
            Exit Sub
        End If
        Dim tmpAdder As String = LName & "." & CName
        If Available Then
            ' The combo text is the duplicate check, so marking an already listed group available
            ' again changes nothing.
            If cboFedTo.Items.Contains(tmpAdder) = False Then
                FedToLocation.Add(LName)
                FedToCattle.Add(CName)
                cboFedTo.Items.Add(tmpAdder)
            End If
        Else
            ' IndexOf gives -1 for an unlisted group, so removing a group that was never listed
            ' does nothing.
            Dim i As Integer = cboFedTo.Items.IndexOf(tmpAdder)
            If i >= 0 Then
                FedToLocation.RemoveAt(i)
                FedToCattle.RemoveAt(i)
                cboFedTo.Items.RemoveAt(i)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Refreshes the recipe combo, then rebuilds the fed-to list only when the location and cattle
    ''' passed in match this form's group. With the default empty LName, only the recipe combo is
    ''' refreshed.
    ''' </summary>
    Public Sub Update_Available_Recipes_and_Groups(Optional ByVal LName As String = "", Optional ByVal CName As String = "")
        ' The current names are copied first because the branches below may clear LocationName,
        ' CattleName and RecipeName.
        Dim RName As String = RecipeName
        Dim LocName As String = LocationName
        Dim CatName As String = CattleName

        Dim RBV As New List(Of String)        'Recipe Being Viewed
        Dim RBV_b As New List(Of String)    'Recipes Being Viewed List based on ComboBox items

        ' RBV stays empty unless multiple recipe screens are enabled, and then no recipes are
        ' removed from the combo.
        If My.Settings.Multiple_Recipe_Screens Then
            RBV = mod_Screen_Calls.Get_Recipes_Being_Viewed(Recipe_Screen_ID)
        End If
        With cboRecipe.Items
            If .Count > 0 Then
                ' RBV_b mirrors the combo's item text, so membership checks below need no combo
                ' scans.
                For x = 0 To .Count - 1
                    RBV_b.Add(.Item(x).ToString)
                Next
            End If
        End With
        ' A recipe viewed on another screen loses its first matching entry in both the combo and
        ' the mirror, which keeps the two in step.
        If RBV.Count > 0 Then
            For x = 0 To RBV.Count - 1
                If RBV_b.Contains(RBV.Item(x)) Then
                    For y = 0 To cboRecipe.Items.Count - 1
                        If cboRecipe.Items.Item(y).ToString = RBV.Item(x) Then
                            cboRecipe.Items.RemoveAt(y)
                            Exit For
                        End If
                    Next
                    For z = 0 To RBV_b.Count - 1
                        If RBV_b.Item(z) = RBV.Item(x) Then
                            RBV_b.RemoveAt(z)
                            Exit For
                        End If
                    Next
                End If
            Next
        End If

        ' Farm recipes that are neither viewed elsewhere nor already listed are inserted. For
        ' example, with Farm.Recipes A,B,C and a combo of A,C, B at y=1 goes in at
        ' Math.Min(1,2)=1, giving A,B,C.
        If Farm.Recipes IsNot Nothing Then
            If Farm.Recipes.Count > 0 Then
                For y = 0 To Farm.Recipes.Count - 1
                    If Not RBV.Contains(Farm.Recipes(y)) Then
                        If Not RBV_b.Contains(Farm.Recipes(y)) Then
                            ' Inserting at the recipe's Farm.Recipes index, capped at the combo's
                            ' item count, follows the order of Farm.Recipes.
                            Me.cboRecipe.Items.Insert(Math.Min(y, Me.cboRecipe.Items.Count), Farm.Recipes(y))    ' Recipe combo
                        End If
                    End If
                Next
            End If
        End If

        If LName = "" Then Exit Sub
        If LName = LocName Then
            If CName = CatName Then
                ' New lists are filled by Get_Groups_Fed_Recipe, and the combo is then built from
                ' them in the same order, so combo index i always names FedToLocation(i) and
                ' FedToCattle(i).
                FedToLocation = New List(Of String)
                FedToCattle = New List(Of String)
                Me.cboFedTo.Items.Clear()
                Get_Groups_Fed_Recipe(Recipe_Screen_ID, Me.RecipeName, FedToLocation, FedToCattle)
                If Me.FedToLocation.Count > 0 Then
                    For y = 0 To Me.FedToLocation.Count - 1
                        cboFedTo.Items.Add(Me.FedToLocation.Item(y) & "." & Me.FedToCattle.Item(y))
                    Next
                End If
                If Me.cboRecipe.SelectedIndex >= 0 Then ' A recipe is selected, now item selected in cboFedTo
                    If Me.cboFedTo.Items.Count > 0 Then
                        ' The first fed group becomes the selection.
                        Me.cboFedTo.SelectedIndex = 0
                    Else
                        ' No group is fed this recipe, so the location and cattle are cleared
                        ' before the recipe is set up again.
                        LocationName = ""
                        CattleName = ""
                        SetUp_Recipe_For_Selected_Cattle(True)
                    End If
                Else 'No item selected in cboRecipe
                    ' Without a selected recipe, all three names are cleared, leaving the form
                    ' with nothing loaded.
                    RecipeName = ""
                    LocationName = ""
                    CattleName = ""
                    SetUp_Recipe_For_Selected_Cattle(True)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the active output sheet the first time it is shown, tracked by one flag per sheet.
    ''' ResetAllTabs clears the flags so each sheet is rebuilt on its next showing. The sheet then
    ''' gets blank padding, column locking and column extension.
    ''' </summary>
    Public Sub SetUp_Output(Optional ByVal ResetAllTabs As Boolean = False)
        If ResetAllTabs Then
            ROs_Tab_Is_SetUp = False
            AA_Supp_Tool_Is_SetUp = False
            CNCPS_Tab_Is_SetUp = False
            MinVit_Tab_Is_SetUp = False
            AA_Tab_Is_SetUp = False
            Met_E_P_Tab_Is_SetUp = False
            DietSummary_Tab_Is_SetUp = False
            P_E_Tab_Is_SetUp = False
            Prt_Pools_Tab_Is_SetUp = False
            CHO_Pools_Tab_Is_SetUp = False
            CHO_Ferm_Tab_Is_SetUp = False
            PRT_Dig_Tab_Is_SetUp = False
            Bact_Eval_Tab_Is_SetUp = False
            kp_CHOB3_kd_Tab_Is_SetUp = False
            Fatty_Acids_Tab_Is_SetUp = False
            P_N_Bal_Tab_Is_SetUp = False
            Additives_Tab_Is_SetUp = False
            Mycotoxins_Is_SetUp = False
        End If

        ' Only the Ration Outputs sheet uses the yesFocus renderer; every other sheet gets
        ' noFocus.
        If fpOutputs.ActiveSheet.SheetName = GetFPSafeString(RM.GetString("Ration Outputs")) Then
            fpOutputs.FocusRenderer = yesFocus
        Else
            fpOutputs.FocusRenderer = noFocus
        End If

        ' Sheet names are compared with the same localized, FP-safe strings, so the matching holds
        ' in any loaded language. A name that matches no case gets no setup.
        Select Case fpOutputs.ActiveSheet.SheetName
            Case GetFPSafeString(RM.GetString("Ration Outputs"))
                If Not ROs_Tab_Is_SetUp Then
                    SetUp_Ration_Outputs()
                    ROs_Tab_Is_SetUp = True
                End If
            Case GetFPSafeString(RM.GetString("CNCPS"))
                If Not CNCPS_Tab_Is_SetUp Then
                    SetUp_CNCPS_Tab()
                    CNCPS_Tab_Is_SetUp = True
                End If
            Case GetFPSafeString(RM.GetString("Min & Vit"))
                If Not MinVit_Tab_Is_SetUp Then
                    SetUp_MinVit_Tab()
                    MinVit_Tab_Is_SetUp = True
                End If
            Case GetFPSafeString(RM.GetString("Additives"))
                If Not Additives_Tab_Is_SetUp Then
                    SetUp_Additives_Tab()
                    Additives_Tab_Is_SetUp = True
                End If
            Case GetFPSafeString(RM.GetString("Amino Acids"))
                If Not AA_Tab_Is_SetUp Then
                    SetUp_Amino_Acids_Tab()
                    AA_Tab_Is_SetUp = True
                End If
            Case GetFPSafeString(RM.GetString("Met E & P"))
                If Not Met_E_P_Tab_Is_SetUp Then
                    SetUp_Met_E_P_Tab()
                    Met_E_P_Tab_Is_SetUp = True
                End If
            Case GetFPSafeString(RM.GetString("P & E"))
                If Not P_E_Tab_Is_SetUp Then
                    SetUp_P_E_Tab()
                    P_E_Tab_Is_SetUp = True
                End If
            Case GetFPSafeString(RM.GetString("PRT Pools"))
                If Not Prt_Pools_Tab_Is_SetUp Then
                    SetUp_Prt_Pools_Tab()
                    Prt_Pools_Tab_Is_SetUp = True
                End If
            Case GetFPSafeString(RM.GetString("CHO Pools"))
                If Not CHO_Pools_Tab_Is_SetUp Then
                    SetUp_CHO_Pools_Tab()
                    CHO_Pools_Tab_Is_SetUp = True
                End If
            Case GetFPSafeString(RM.GetString("CHO Ferm"))
                If Not CHO_Ferm_Tab_Is_SetUp Then
                    SetUp_CHO_Ferm_Tab()
                    CHO_Ferm_Tab_Is_SetUp = True
                End If
            Case GetFPSafeString(RM.GetString("PRT Dig"))
                If Not PRT_Dig_Tab_Is_SetUp Then
                    SetUp_PRT_Dig_Tab()
                    PRT_Dig_Tab_Is_SetUp = True
                End If
            Case GetFPSafeString(RM.GetString("Fatty Acids"))
                If Not Fatty_Acids_Tab_Is_SetUp Then
                    SetUp_Fatty_Acids_Tab()
                    Fatty_Acids_Tab_Is_SetUp = True
                End If
            Case GetFPSafeString(RM.GetString("Mycotoxins"))
                If Not Mycotoxins_Is_SetUp Then
                    SetUp_Mycotoxins_Tab()
                    Mycotoxins_Is_SetUp = True
                End If
            Case GetFPSafeString(RM.GetString("AA Supp. Tool"))
                If Not AA_Supp_Tool_Is_SetUp Then
                    SetUp_AA_Supp_Tool_Tab()
                    AA_Supp_Tool_Is_SetUp = True
                End If
            Case Else
        End Select

        ' Padding runs after the setup so that it counts the rows the setup just built.
        SetUp_Output_Excess_Rows()

        ' Ration Outputs and AA Supp. Tool keep their locking. The four listed sheets lock every
        ' column but leave cell (0,0) editable, and all remaining sheets lock every column.
        Select Case fpOutputs.ActiveSheet.SheetName
            Case GetFPSafeString(RM.GetString("Ration Outputs")), GetFPSafeString(RM.GetString("AA Supp. Tool"))
                'Do nothing
            Case GetFPSafeString(RM.GetString("PRT Pools")), GetFPSafeString(RM.GetString("CHO Pools")), GetFPSafeString(RM.GetString("Fatty Acids")), GetFPSafeString(RM.GetString("Diet Summary"))
                For x = 0 To fpOutputs.ActiveSheet.Columns.Count - 1
                    fpOutputs.ActiveSheet.Columns(x).Locked = True
                Next
                fpOutputs.ActiveSheet.Cells(0, 0).Locked = False
            Case Else
                For x = 0 To fpOutputs.ActiveSheet.Columns.Count - 1
                    fpOutputs.ActiveSheet.Columns(x).Locked = True
                Next
        End Select

        ' Other sheets are passed to ExtendColumn, while Ration Outputs goes through
        ' ExtendAllColumns with a list holding column 0.
        If fpOutputs.ActiveSheet.SheetName <> GetFPSafeString(RM.GetString("Ration Outputs")) Then
            AppearanceFunctions.ExtendColumn(fpOutputs, fpOutputs.ActiveSheet.SheetName, 999)
        Else
            Dim Alt_Color_Columns As New List(Of Integer)
            Alt_Color_Columns.Add(0)
            AppearanceFunctions.ExtendAllColumns(fpOutputs, 0, Alt_Color_Columns, False, True)
        End If
    End Sub
    Public Sub SetUp_Ration_Outputs_Excess_Rows()

    End Sub
    ''' <summary>
    ''' Grows the sheet when needed so Row exists: Row 5 on a 3-row sheet sets the count to 6. Every
    ''' cell in that row then gets one shared text cell type, a single-space text and a lock.
    ''' </summary>
    Public Sub SetUp_Blank_Ration_Outputs_Row(ByVal Row As Integer)
        Dim Empty_Cell_Type As New TextCellType
        Dim fpRO_1 As FarPoint.Win.Spread.SheetView = fpOutputs.ActiveSheet

        With fpRO_1
            If .Rows.Count - 1 < Row Then .Rows.Count = Row + 1
            For x = 0 To .Columns.Count - 1
                .Cells(Row, x).CellType = Empty_Cell_Type
                .Cells(Row, x).Text = " "
                .Cells(Row, x).Locked = True
            Next
        End With

        fpRO_1 = Nothing
    End Sub
    ''' <summary>
    ''' Counts rows up to and including the first one whose trimmed tag is "Last Row", or all rows
    ''' when none is tagged. If fewer than Max_Rows, it pads with blank rows. For example, with
    ''' Max_Rows 20 and the tag at index 7, cR is 8, the count becomes 20, rows 8 to 19 are blanked
    ''' and the scroll bar is always shown.
    ''' </summary>
    Public Sub SetUp_Output_Excess_Rows()
        Dim Max_Rows As Integer = AppearanceFunctions.NumRowsToFit(fpOutputs)
        If fpOutputs.ActiveSheet.Rows.Count > 0 Then
            Dim cR As Integer = 0
            For x = 0 To fpOutputs.ActiveSheet.Rows.Count - 1
                ' Trim of a Nothing tag gives an empty string, so untagged rows count as ordinary
                ' rows.
                If Trim(fpOutputs.ActiveSheet.Rows(x).Tag) <> "Last Row" Then
                    cR += 1
                Else
                    cR += 1
                    Exit For
                End If
            Next
            If cR < Max_Rows Then
                fpOutputs.ActiveSheet.Rows.Count = Max_Rows
                For x = cR To Max_Rows - 1
                    SetUp_Blank_Output_Row(x)
                Next
                fpOutputs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
            Else
                fpOutputs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
            End If
        Else
            ' An empty sheet is filled entirely with blank rows.
            fpOutputs.ActiveSheet.Rows.Count = Max_Rows
            For x = 0 To Max_Rows - 1
                SetUp_Blank_Output_Row(x)
            Next
            fpOutputs.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        End If
    End Sub
    ''' <summary>
    ''' The row setup used for padding. Cells become locked single-space text, and the sheet grows
    ''' when Row lies past its end.
    ''' </summary>
    Public Sub SetUp_Blank_Output_Row(ByVal Row As Integer)
        Dim Empty_Cell_Type As New TextCellType
        Dim fpRO_1 As FarPoint.Win.Spread.SheetView = fpOutputs.ActiveSheet

        With fpRO_1
            If .Rows.Count - 1 < Row Then .Rows.Count = Row + 1
            For x = 0 To .Columns.Count - 1
                .Cells(Row, x).CellType = Empty_Cell_Type
                .Cells(Row, x).Text = " "
                .Cells(Row, x).Locked = True
            Next
        End With

        fpRO_1 = Nothing
    End Sub
    ''' <summary>
    ''' Rebuilds the Ration Outputs sheet with SettingUp_RationOutputs raised for the whole build.
    ''' There are 12 columns, with labels on 1 to 11. Rows come from workingC.RecipeOutputs only
    ''' when some dry matter is fed; otherwise a single locked row remains.
    ''' </summary>
    Public Sub SetUp_Ration_Outputs()
        SettingUp_RationOutputs = True

        RO_RowHeader_Default_Color = Color.FromArgb(245, 245, 245)

        fpOutputs.Font = My.Settings.ProgramFont
        fpOutputs.AllowRowMove = True

        fpOutputs.EditModePermanent = True
        fpOutputs.EditModeReplace = True

        fpOutputs.Sheets(0).AlternatingRows.Item(0).BackColor = My.Settings.OddRowColor
        fpOutputs.Sheets(0).AlternatingRows.Item(1).BackColor = My.Settings.EvenRowColor

        With fpOutputs.Sheets(0)
            .RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
            .ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
            .SheetCorner.RowCount = 1
            .SheetCorner.ColumnCount = 1
            .SheetCorner.Cells(0, 0).Text = RM.GetString("Click to Search...")
            .ColumnHeader.DefaultStyle.Renderer = ecr

            .Columns.Count = 12
            .GrayAreaBackColor = Color.White
            .Columns.Item(1).Label = RM.GetString("Safe Min")
            .Columns.Item(2).Label = RM.GetString("Min")
            .Columns.Item(3).Label = RM.GetString("Snap. Value")
            .Columns.Item(4).Label = RM.GetString("Value")
            .Columns.Item(5).Label = RM.GetString("Max")
            .Columns.Item(6).Label = RM.GetString("Safe Max")
            .Columns.Item(7).Label = RM.GetString("In Opt.")
            .Columns.Item(8).Label = RM.GetString("Show")
            .Columns.Item(9).Label = RM.GetString("Min Color")
            .Columns.Item(10).Label = RM.GetString("Max Color")
            .Columns.Item(11).Label = RM.GetString("Warning")

            If workingC IsNot Nothing AndAlso workingC.TotalDMFed > 0 Then
                If workingC.RecipeOutputs.Count > 0 Then
                    .Rows.Count = workingC.RecipeOutputs.Count
                    ' LastVisibleRowEven starts each rebuild from False before the rows are set
                    ' up.
                    LastVisibleRowEven = False
                    For r As Integer = 0 To workingC.RecipeOutputs.Count - 1
                        SetUp_Ration_Output_Row(r)
                        .Rows.Item(r).Tag = ""
                    Next
                    ' Only the final output row carries "Last Row", the marker that
                    ' SetUp_Output_Excess_Rows stops counting at.
                    .Rows(.Rows.Count - 1).Tag = "Last Row"
                End If
            Else
                .Rows.Clear()
                ' Even the empty sheet keeps one tagged row, so padding still finds an end marker.
                .Rows.Count = 1
                .Rows.Item(0).Locked = True
                .Rows.Item(0).Tag = "Last Row"
            End If

            .RowHeader.DefaultStyle.Renderer = erhr
            .RowHeader.Columns(0).Width = .RowHeader.Columns(0).GetPreferredWidth
            .RowHeader.Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left

            .Columns(0).Visible = True
            ' The "Snap. Value" column, index 3, is shown or hidden by the user setting on every
            ' rebuild.
            If My.Settings.Recipes_Show_Snapshot_Columns Then
                .Columns(3).Visible = True
            Else
                .Columns(3).Visible = False
            End If
        End With
        fpOutputs.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        ' Sizing runs after the columns, rows and header widths are set.
        Size_Ration_Outputs()

        fpOutputs.Visible = True
        SettingUp_RationOutputs = False
    End Sub
    ''' <summary>
    ''' Finds the first RecipeOutputs entry whose Output equals the given name and passes its index
    ''' on to SetUp_Ration_Output_Row. For outputs A,B,C, "B" gives row 1. A missing name or a null
    ''' workingC leaves rownumber at -1, and nothing is set up.
    ''' </summary>
    Public Sub SetUp_Ration_Output_Row(ByVal Output As String)
        Dim rownumber As Integer = -1

        If Not workingC Is Nothing Then
            If workingC.RecipeOutputs.Count > 0 Then
                For x = 0 To workingC.RecipeOutputs.Count - 1
                    If workingC.RecipeOutputs(x).Output = Output Then
                        rownumber = x
                        Exit For
                    End If
                Next
            End If
        End If

        If rownumber >= 0 Then SetUp_Ration_Output_Row(rownumber)
    End Sub

End Class
