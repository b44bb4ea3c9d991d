Imports System.Runtime.InteropServices
Imports FarPoint.Win.Spread
Imports System.Windows.Forms
Imports FarPoint.Win.Spread.CellType
Imports System.Drawing
Imports System.Threading.Thread
Imports JALNENEX.Cattle_Class_Library
Imports System.Math
Imports System.Data.OleDb
Imports System.Collections.Generic
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

#Region "Form Level Variables"

#End Region

#Region "Recipe Spread Input_Check Functions"

    ' The Recipe_Input_Check sub () verifies that any data entered by a user in a recipe cell is valid.
    ' If not set to a default value or flagged with a warning.
    Private Function Recipe_Input_Check(ByVal RecipeCell As Cell) As String

        Dim IsPercent As Boolean
        Dim IsPounds As Boolean
        Dim RecipeValue_Try As String
        Dim RecipeVal As Single = 0
        Dim Feed_Amount_Change_List As New List(Of Single)
        Dim NewTotalDMFed As Single = 0
        Dim NewTotalDMFed_Old As Single = 0
        Dim WhenStarted As DateTime = Now

        Dim cellRow As Integer = fpRecipe.ActiveSheet.ActiveCell.Row.Index
        Dim cellCol As Integer = fpRecipe.ActiveSheet.ActiveCell.Column.Index

        ' Column 0 marks the Total row; for other rows column 13 holds the feed key used to look
        ' up the feed in Farm, OptFCs and the recipe.
        If CStr(fpRecipe.ActiveSheet.Cells(cellRow, 0).Value) <> RM.GetString("Total") Then
            RecipeValue_Try = fpRecipe.ActiveSheet.Cells(cellRow, 13).Value
        Else
            RecipeValue_Try = RM.GetString("Total")
        End If

        ' Column 2 is a percentage, column 4 an amount, column 12 the working price, and all other
        ' columns are optimizer feed constraints.
        Select Case fpRecipe.ActiveSheet.ActiveCell.Column.Index

            Case 2, 4
                ' Some variables used when a feed now in the recipe was changed.
                Select Case fpRecipe.ActiveSheet.ActiveCell.Column.Index
                    Case 2
                        IsPercent = True
                        IsPounds = False
                    Case 4
                        IsPercent = False
                        IsPounds = False
                End Select

                Get_DMI_Output_Values()

                ' Values are compared as Single, so retyping the held value returns "EXIT" and
                ' nothing is edited or redrawn.
                If CSng(fpRecipe.ActiveSheet.ActiveCell.Value) = CSng(RecipeHoldVal) Then
                    fpRecipe.ResumeLayout()
                    Return "EXIT"
                Else
                    fpRecipe.SuspendLayout()
                    Dim RecipeValOld As Single
                    Dim RecipeValNew As Single
                    If RecipeValue_Try <> RM.GetString("Total") Then
                        If IsNumeric(fpRecipe.ActiveSheet.ActiveCell.Value) Then
                            RecipeValOld = RetrieveWeight(RecipeHoldVal)
                            RecipeValNew = RetrieveWeight(fpRecipe.ActiveSheet.ActiveCell.Value)
                            ' Editing is stopped before the action runs so the edited cell is
                            ' committed before the recipe is changed.
                            fpRecipe.StopCellEditing()
                            ' A negative feed amount is dropped with "EXIT"; zero is allowed here,
                            ' unlike on the Total row.
                            If RecipeValNew < 0 Then
                                Return "EXIT"
                            Else
                                Action__Edit_Ration_Amount(LocationName, CattleName, workingC.TotalDMFed, RecipeValue_Try, RecipeValOld, RecipeValNew, IsPercent, Action_Caller.Recipe_Screen, True, True)
                            End If
                        Else
                            Return "EXIT"
                        End If
                    Else
                        If IsNumeric(fpRecipe.ActiveSheet.ActiveCell.Value) Then
                            RecipeValNew = RetrieveWeight(fpRecipe.ActiveSheet.ActiveCell.Value)
                            NewTotalDMFed_Old = workingC.TotalDMFed
                            ' On the Total row the new total must be above zero, or the edit is
                            ' dropped with "EXIT".
                            If RecipeValNew <= 0 Then
                                Return "EXIT"
                            ElseIf IsPounds = False Then
                                If IsPercent = True Then
                                    ' A percent entered on the Total row is taken as the new
                                    ' TotalDMFed as it stands.
                                    NewTotalDMFed = RecipeValNew
                                    Try
                                        Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", workingC.TotalDMFed, NewTotalDMFed, Action_Caller.Cattle_Screen, True)
                                    Catch ex As Exception
                                        Dim magicSauce As String = RM.GetString("The change just made to the recipe raised the following exception:") & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & RM.GetString("Most likely, you just need to edit another recipe feed value first.") & "  " & RM.GetString("Try editing a different part of the recipe before trying this change again.")
                                        ' Selecting a different feed to alter in the recipe before this change resets the screen to original values or the currently selected feed.
                                        Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", workingC.TotalDMFed, NewTotalDMFed_Old, Action_Caller.Cattle_Screen, True)
                                        Return magicSauce
                                    End Try
                                Else
                                    RecipeValOld = RetrieveWeight(RecipeHoldVal)
                                    ' An old total of zero, with nothing fed yet, gives no ratio to
                                    ' scale by, so the edit is dropped with "EXIT".
                                    If RecipeValOld = 0 Then
                                        Return "EXIT"
                                    End If
                                    ' An amount on the Total row rescales TotalDMFed by new over
                                    ' old; for example old 20, new 22 and TotalDMFed 10 give 22 /
                                    ' 20 * 10 = 11.
                                    NewTotalDMFed = (RecipeValNew / RecipeValOld) * workingC.TotalDMFed
                                    Try
                                        Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", workingC.TotalDMFed, NewTotalDMFed, Action_Caller.Cattle_Screen, True)
                                    Catch ex As Exception
                                        Dim magicSauce As String = RM.GetString("The change just made to the recipe raised the following exception:") & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & RM.GetString("Most likely, you just need to edit another recipe feed value first.") & "  " & RM.GetString("Try editing a different part of the recipe before trying this change again.")
                                        ' Selecting a different feed to alter in the recipe before this change resets the screen to original values or the currently selected feed.
                                        Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", workingC.TotalDMFed, NewTotalDMFed_Old, Action_Caller.Cattle_Screen, True)
                                        Return magicSauce
                                    End Try
                                End If
                            Else
                                NewTotalDMFed = (RecipeValNew / 100) * workingC.TotalDMFed
                                Try
                                    Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", workingC.TotalDMFed, NewTotalDMFed, Action_Caller.Cattle_Screen, True)
                                Catch ex As Exception
                                    Dim magicSauce As String = RM.GetString("The change just made to the recipe raised the following exception:") & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & RM.GetString("Most likely, you just need to edit another recipe feed value first.") & "  " & RM.GetString("Try editing a different part of the recipe before trying this change again.")
                                    ' Selecting a different feed to alter in the recipe before this change resets the screen to original values or the currently selected feed.
                                    Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", workingC.TotalDMFed, NewTotalDMFed_Old, Action_Caller.Cattle_Screen, True)
                                    Return magicSauce
                                End Try
                            End If
                        Else
                            Return "EXIT"
                        End If
                    End If
                End If

                ' Only the amount and percent paths reach this call; the "EXIT" and error returns
                ' above leave the screen as it was.
                Process_Screen_Actions()

            Case 12 ' The user is setting a unique working price for the selected feed.

                ' The working price is read from the cell as Single; a negative value on an
                ' independent-price mix means go back to a computed price.
                Dim theFeedsWorkingPrice As Single = CType(fpRecipe.ActiveSheet.ActiveCell.Value, Single)
                Dim FeedID As String
                Dim Feed_IsDefault As String
                Dim Feed_CustomerID As String
                Dim Feed_IsComposite As String

                ' The four IDs set here are passed to every Action__Edit_Feed call in this branch.
                Get_Feed_ID_Factors(RecipeValue_Try, FeedID, Feed_IsDefault, Feed_CustomerID, Feed_IsComposite)

                If Farm(RecipeValue_Try).IsComposite Then
                    ' We have a composite or singleton feed in the recipe.
                    If Farm(RecipeValue_Try).IWP = False Then
                        ' Since the Working Price is not independent for this feed, the only change that can be made is the working price value.

                        ' Since the working price will be changed to the independent working price for this feed, if more than 1 feed in the mix has an independent working price
                        ' the Working Price for the mix will change on all the other independent working price feeds.  This needs to be reflected on the "Working Price" field.
                        ' If the ActiveCell being edited is from row 12 of the table (Working Price), it implies the user is going to want the Independent Working Price to be automatically
                        ' enabled in the Farm data table for this feed, reset the working price of the mix, as well as the working prices of all the feeds in the mix with an independent working
                        ' price that isn't the feed whose value is being set here.

                        If My.Settings.Confirm_Composite_IWP_Change Then

                            ' RecipeHoldVal is copied before the modal dialog and put back after
                            ' it, so the held pre-edit value is what remains whatever runs while
                            ' the dialog is open.
                            Dim ObjRecipeHoldVal As Object = RecipeHoldVal

                            Dim WhatTitle As String = RM.GetString("Mix Independent Working Price")
                            Dim WhatIcon As eTaskDialogIcon = eTaskDialogIcon.SecurityQuestion
                            Dim WhatHeading As String = RM.GetString("Make Mix Price Editable?")
                            Dim WhatButtons As eTaskDialogButton = eTaskDialogButton.Yes Or eTaskDialogButton.No
                            Dim WhatColor As eTaskDialogBackgroundColor = eTaskDialogBackgroundColor.Default
                            Dim WhatVerify As String = ""
                            Dim WhatText As String = RM.GetString("IWP_1") & RM.GetString("IWP_2") & vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?") & vbCrLf & vbCrLf & vbCrLf

                            Dim WhatResult As eTaskDialogResult = TaskDialog.Show(CreateTaskDialogInfo(WhatTitle, WhatIcon, WhatHeading, WhatText, WhatButtons, WhatColor, commandCheckBox, WhatVerify))

                            RecipeHoldVal = ObjRecipeHoldVal

                            If WhatResult = eTaskDialogResult.No Then
                                ' "RESET" tells the caller the user declined, and no feed edit has
                                ' been made.
                                Return "RESET"
                            End If

                            ' Independent Working Price is turned on before the price is written,
                            ' so the new price is stored as this mix's own price.
                            Action__Edit_Feed("Farm", FeedID, Feed_IsDefault, Feed_CustomerID, Feed_IsComposite, "Independent Working Price", False, True, Action_Caller.Recipe_Screen, 100, True, True)
                            Action__Edit_Feed("Farm", FeedID, Feed_IsDefault, Feed_CustomerID, Feed_IsComposite, "Working Price", 0, theFeedsWorkingPrice, Action_Caller.Recipe_Screen, 100, True, True)

                        Else

                            ' With the confirmation setting off, the same two edits are made in
                            ' the same order without asking.
                            Action__Edit_Feed("Farm", FeedID, Feed_IsDefault, Feed_CustomerID, Feed_IsComposite, "Independent Working Price", False, True, Action_Caller.Recipe_Screen, 100, True, True)
                            Action__Edit_Feed("Farm", FeedID, Feed_IsDefault, Feed_CustomerID, Feed_IsComposite, "Working Price", 0, theFeedsWorkingPrice, Action_Caller.Recipe_Screen, 100, True, True)

                        End If

                    Else
                        ' The Working Price is independent for this feed
                        If theFeedsWorkingPrice < 0 Then
                            ' The user is wanting the price to be calculated automatically when in the past but not anymore.

                            If My.Settings.Confirm_Composite_IWP_Change Then
                                ' Ensure the user want to make the change before making the change

                                Dim WhatTitle As String = RM.GetString("Mix Independent Working Price")
                                Dim WhatIcon As eTaskDialogIcon = eTaskDialogIcon.SecurityQuestion
                                Dim WhatHeading As String = RM.GetString("Compute Mix Price Automatically?")
                                Dim WhatButtons As eTaskDialogButton = eTaskDialogButton.Yes Or eTaskDialogButton.No
                                Dim WhatColor As eTaskDialogBackgroundColor = eTaskDialogBackgroundColor.Default
                                Dim WhatVerify As String = ""
                                Dim WhatText As String = RM.GetString("IWP_3") & RM.GetString("IWP_4") & vbCrLf & RM.GetString("IWP_5") & vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?") & vbCrLf & vbCrLf & vbCrLf

                                Dim WhatResult As eTaskDialogResult = TaskDialog.Show(CreateTaskDialogInfo(WhatTitle, WhatIcon, WhatHeading, WhatText, WhatButtons, WhatColor, commandCheckBox, WhatVerify))

                                If WhatResult = eTaskDialogResult.No Then
                                    ' Declining leaves the independent price on and returns
                                    ' "RESET".
                                    Return "RESET"
                                End If

                                ' Turning Independent Working Price off here is the only edit; no
                                ' price is written, since the mix price is to be computed.
                                Action__Edit_Feed("Farm", FeedID, Feed_IsDefault, Feed_CustomerID, Feed_IsComposite, "Independent Working Price", True, False, Action_Caller.Recipe_Screen, 100, True, True)

                                ' The cell is overwritten with the mix's recomputed working price
                                ' so the negative value entered does not stay on screen.
                                fpRecipe.ActiveSheet.Cells(cellRow, cellCol).Value = DisplayPerTon(CType(workingC.Ration.Recipe.Feeds(RecipeValue_Try), clsComposite).WorkingPrice)

                            Else

                                Action__Edit_Feed("Farm", FeedID, Feed_IsDefault, Feed_CustomerID, Feed_IsComposite, "Independent Working Price", True, False, Action_Caller.Recipe_Screen, 100, True, True)

                                fpRecipe.ActiveSheet.Cells(cellRow, cellCol).Value = DisplayPerTon(CType(workingC.Ration.Recipe.Feeds(RecipeValue_Try), clsComposite).WorkingPrice)

                            End If

                        Else ' The user keeps the Independent Working Price set to True.
                            Action__Edit_Feed("Farm", FeedID, Feed_IsDefault, Feed_CustomerID, Feed_IsComposite, "Working Price", 0, theFeedsWorkingPrice, Action_Caller.Recipe_Screen, 100, True, True)
                        End If
                    End If
                Else
                    ' A feed that is not composite has no independent-price setting, so only its
                    ' working price is written.
                    Action__Edit_Feed("Farm", FeedID, Feed_IsDefault, Feed_CustomerID, Feed_IsComposite, "Working Price", 0, theFeedsWorkingPrice, Action_Caller.Recipe_Screen, 100, True, True)
                End If

                Process_Screen_Actions()

            Case Else ' The user changed an item in the Optimizer Feed Constraints

                Dim o, FeedsNewOptFC As OptimizerFeedConstraint
                ' Locate the feed having its property value changed in the recipe

                Dim tvalue As Single

                ' The existing constraint for this feed is copied field by field into
                ' FeedsNewOptFC, which is declared without New, so it is used as a value type
                ' here.
                o = workingC.OptFCs(RecipeValue_Try)

                FeedsNewOptFC.FeedID = o.FeedID
                FeedsNewOptFC.Selected = o.Selected
                ' Cost is always refreshed from the feed's current working price, not copied from
                ' the old constraint.
                FeedsNewOptFC.Cost = Farm(RecipeValue_Try).WorkingPrice
                FeedsNewOptFC.MinVal = o.MinVal
                FeedsNewOptFC.MaxVal = o.MaxVal
                o = Nothing

                Dim feeditem As String
                ' Columns 7 to 11 are the only ones mapped; any other column leaves feeditem
                ' empty, and the copied constraint is saved with only Cost refreshed.
                Select Case cellCol
                    Case 7
                        feeditem = "Selected"
                    Case 8
                        feeditem = "MinDMAmt"
                    Case 9
                        feeditem = "MaxDMAmt"
                    Case 10
                        feeditem = "MinAFAmt"
                    Case 11
                        feeditem = "MaxAFAmt"
                End Select

                Dim localDM As Single
                Select Case feeditem
                    Case "Selected"

                        FeedsNewOptFC.Selected = CType(fpRecipe.ActiveSheet.ActiveCell.Value, Boolean)

                    Case "MinDMAmt"

                        tvalue = RetrieveWeight(fpRecipe.ActiveSheet.ActiveCell.Value)
                        ' A minimum above the current maximum raises the maximum to match, so
                        ' MinVal never ends above MaxVal; for example min 5 against max 3 gives 5
                        ' and 5.
                        If tvalue > FeedsNewOptFC.MaxVal Then
                            FeedsNewOptFC.MinVal = tvalue
                            FeedsNewOptFC.MaxVal = tvalue
                        Else
                            FeedsNewOptFC.MinVal = tvalue
                        End If

                    Case "MinAFAmt"

                        If Not Farm(RecipeValue_Try).IsComposite Then
                            localDM = FarmDB_Get_Singleton_Feed(Farm(RecipeValue_Try), Nothing).DM
                        Else
                            localDM = FarmDB_Get_Composite(Farm(RecipeValue_Try), Nothing).DM
                        End If

                        ' As-fed amounts are turned into dry matter before being stored; for
                        ' example 10 as-fed at 88 DM gives 10 * 0.88 = 8.8.
                        tvalue = RetrieveWeight(fpRecipe.ActiveSheet.ActiveCell.Value) * (localDM / 100)
                        If tvalue > FeedsNewOptFC.MaxVal Then
                            FeedsNewOptFC.MinVal = tvalue
                            FeedsNewOptFC.MaxVal = tvalue
                        Else
                            FeedsNewOptFC.MinVal = tvalue
                        End If

                    Case "MaxDMAmt"

                        tvalue = RetrieveWeight(fpRecipe.ActiveSheet.ActiveCell.Value)
                        ' A maximum below the current minimum lowers the minimum to match, keeping
                        ' MinVal no greater than MaxVal.
                        If tvalue < FeedsNewOptFC.MinVal Then
                            FeedsNewOptFC.MinVal = tvalue
                            FeedsNewOptFC.MaxVal = tvalue
                        Else
                            FeedsNewOptFC.MaxVal = tvalue
                        End If

                    Case "MaxAFAmt"

                        If Not Farm(RecipeValue_Try).IsComposite Then
                            localDM = FarmDB_Get_Singleton_Feed(Farm(RecipeValue_Try), Nothing).DM
                        Else
                            localDM = FarmDB_Get_Composite(Farm(RecipeValue_Try), Nothing).DM
                        End If

                        ' Same as-fed to dry matter conversion as the minimum, using the DM of the
                        ' singleton feed or composite.
                        tvalue = RetrieveWeight(fpRecipe.ActiveSheet.ActiveCell.Value) * (localDM / 100)
                        If tvalue < FeedsNewOptFC.MinVal Then
                            FeedsNewOptFC.MinVal = tvalue
                            FeedsNewOptFC.MaxVal = tvalue
                        Else
                            FeedsNewOptFC.MaxVal = tvalue
                        End If

                End Select

                ' The constraint path saves and returns "OK" at once; unlike the other paths it
                ' does not call Process_Screen_Actions.
                Set_Opt_Feed_Constraint(workingC.Location, workingC.Name, FeedsNewOptFC, True)

                Return "OK"

        End Select

        Return "OK"

    End Function

    ''' <summary>
    ''' Scans the output row labels for the DMI and DMI_NRC rows, stopping once both are found or
    ''' the rows run out; a row not found keeps its earlier index.
    ''' </summary>
    Public Sub Get_DMI_Ouptut_Rows()

        Dim BothFound As Boolean = False
        Dim BothNRCFound As Boolean = False
        Dim i As Integer = -1
        Do Until BothFound And BothNRCFound
            i += 1
            If i > fpOutputs.Sheets(0).Rows.Count - 1 Then Exit Do
            Dim AnOutputVariable As String = Get_Ration_Output_Variable(fpOutputs.Sheets(0).Rows(i).Label)
            If AnOutputVariable = "DMI" Then
                DMI_Output_Row = i
                BothFound = True
            ElseIf AnOutputVariable = "DMI_NRC" Then
                DMI_NRC_Output_Row = i
                BothNRCFound = True
            End If
        Loop

    End Sub

    Public Sub Get_DMI_Output_Values()

        ' OK, messy but works.  The Total DMI is on the output table.  This gets the values from the table as it applies to DMI.
        ' The Recipe_Output_Solubles_Check sub uses the DMI value in computing properly the recipe Soluble values

        If DMI_Output_Row < 0 Or DMI_NRC_Output_Row < 0 Then Get_DMI_Ouptut_Rows()

        If DMI_Output_Row >= 0 Then

            ' Each cell is read in its own Try so a blank or unreadable cell becomes 0 or False
            ' without losing the other values; columns 1, 2, 5 and 6 are the safe minimum,
            ' minimum, maximum and safe maximum, 7 and 8 the two flags.
            Try : DMI_SafeMin_kg = RetrieveWeight(fpOutputs.Sheets(0).Cells(DMI_Output_Row, 1).Value) : Catch ex1 As Exception : DMI_SafeMin_kg = 0 : End Try
            Try : DMI_Min_kg = RetrieveWeight(fpOutputs.Sheets(0).Cells(DMI_Output_Row, 2).Value) : Catch ex2 As Exception : DMI_Min_kg = 0 : End Try
            Try : DMI_Max_kg = RetrieveWeight(fpOutputs.Sheets(0).Cells(DMI_Output_Row, 5).Value) : Catch ex3 As Exception : DMI_Max_kg = 0 : End Try
            Try : DMI_SafeMax_kg = RetrieveWeight(fpOutputs.Sheets(0).Cells(DMI_Output_Row, 6).Value) : Catch ex4 As Exception : DMI_SafeMax_kg = 0 : End Try
            Try : DMI_InOptVal = CType(fpOutputs.Sheets(0).Cells(DMI_Output_Row, 7).Value, Boolean) : Catch ex5 As Exception : DMI_InOptVal = False : End Try
            Try : DMI_Visible = CType(fpOutputs.Sheets(0).Cells(DMI_Output_Row, 8).Value, Boolean) : Catch ex6 As Exception : DMI_Visible = False : End Try

            ' The DMI_NRC values are read from the same columns of their own row.
            Try : DMI_NRC_SafeMin_kg = RetrieveWeight(fpOutputs.Sheets(0).Cells(DMI_NRC_Output_Row, 1).Value) : Catch ex1 As Exception : DMI_NRC_SafeMin_kg = 0 : End Try
            Try : DMI_NRC_Min_kg = RetrieveWeight(fpOutputs.Sheets(0).Cells(DMI_NRC_Output_Row, 2).Value) : Catch ex2 As Exception : DMI_NRC_Min_kg = 0 : End Try
            Try : DMI_NRC_Max_kg = RetrieveWeight(fpOutputs.Sheets(0).Cells(DMI_NRC_Output_Row, 5).Value) : Catch ex3 As Exception : DMI_NRC_Max_kg = 0 : End Try
            Try : DMI_NRC_SafeMax_kg = RetrieveWeight(fpOutputs.Sheets(0).Cells(DMI_NRC_Output_Row, 6).Value) : Catch ex4 As Exception : DMI_NRC_SafeMax_kg = 0 : End Try
            Try : DMI_NRC_InOptVal = CType(fpOutputs.Sheets(0).Cells(DMI_NRC_Output_Row, 7).Value, Boolean) : Catch ex5 As Exception : DMI_NRC_InOptVal = False : End Try
            Try : DMI_NRC_Visible = CType(fpOutputs.Sheets(0).Cells(DMI_NRC_Output_Row, 8).Value, Boolean) : Catch ex6 As Exception : DMI_NRC_Visible = False : End Try

        End If

    End Sub

    Private Sub fpRecipe_MouseDown(sender As Object, e As MouseEventArgs) Handles fpRecipe.MouseDown

        ' Any other button clears the flag and leaves the current context menu in place.
        If e.Button = MouseButtons.Right Then
            rtMouseBtn_Recipe = True
        Else
            rtMouseBtn_Recipe = False
            Return
        End If

        ' Set a private variable called rtMouseBrn to true/false each time the mouse button is pressed
        ' Then check for a context menu to use when the right mouse button is pressed.
        ' One context menu to come up when the mouse is over the recipe data portion
        ' of the spreadsheet and another to come up when NOT over the recipe data portion

        Dim RecipeColWidth As Integer = 0
        Dim RecipeRowHeight As Integer = 0

        ' The width of every column and the height of every row are summed to get the extent of
        ' the recipe data area.
        For c As Integer = 0 To fpRecipe.Sheets(0).Columns.Count - 1
            RecipeColWidth = RecipeColWidth + fpRecipe.Sheets(0).Columns(c).Width
        Next

        For r As Integer = 0 To fpRecipe.Sheets(0).Rows.Count - 1
            RecipeRowHeight = RecipeRowHeight + fpRecipe.Sheets(0).Rows(r).Height
        Next

        ' A right-click within that extent gets the feed menu, anywhere else the recipe menu; the
        ' menu is set here so it is in place before the menu opens.
        If e.X <= RecipeColWidth And e.Y <= RecipeRowHeight Then
            fpRecipe.ContextMenuStrip = RecipeFeedsContextMenuStrip
        Else
            fpRecipe.ContextMenuStrip = RecipesContextMenuStrip
        End If

    End Sub

#End Region

#Region "fpOutputs Events"

    Private Sub fpOutputs_ActiveSheetChanging(sender As Object, e As ActiveSheetChangingEventArgs) Handles fpOutputs.ActiveSheetChanging
        ' Sheet changes are blocked while no cattle are loaded, since the outputs have nothing to
        ' show.
        If workingC Is Nothing Then
            e.Cancel = True
            Return
        End If
        ' Sheet changes are also blocked while the first panel of splRation is collapsed.
        If splRation.Panel1Collapsed = True Then
            e.Cancel = True
        End If
    End Sub

    Private Sub fpOutputs_ActiveSheetChanged(sender As Object, e As System.EventArgs) Handles fpOutputs.ActiveSheetChanged
        ' The newly active sheet is rebuilt each time the output sheet changes.
        SetUp_Output(False)
    End Sub

#End Region

End Class
