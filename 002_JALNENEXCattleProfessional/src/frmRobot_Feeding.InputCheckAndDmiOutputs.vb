' Drives the recipe and robot-simulation side of the feeding form: it sizes the form's grids,
' handles edits typed into the recipe grid, and switches which recipe and fed group the screen
' shows. Each recipe grid edit goes through Recipe_Input_Check. That method compares the new cell
' value with RecipeHoldVal, refreshes the cached DMI limits from the outputs grid, and hands the
' change to the Action__ editing routines. It then asks every open frmRecipes to process its
' screen actions. Choosing a recipe fills cboFedTo from the parallel FedToLocation and FedToCattle
' lists, and choosing a group sets LocationName and CattleName before
' SetUp_Recipe_For_Selected_Cattle rebuilds the screen. GetOutputCattleGroup and
' GetPercentMilkProdDmi evaluate cattle groups under changed intake or milk levels.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

Imports JALNENEX.Cattle_Class_Library
Imports System.Collections.Generic

Partial Public Class frmRobot_Feeding
    Inherits System.Windows.Forms.Form


    '======================================================
    '   Simulation Setup and Recipe Screen
    '======================================================

    Private Sub resizeFpRobotSimSettings()

        ' Columns 0, 1 and 3 are sized to their content first, so the spare width below is
        ' measured against content widths. Column 2 is hidden and left out of that sum.
        fpRobotSimSettings.ActiveSheet.Columns(0).Width = fpRobotSimSettings.ActiveSheet.Columns(0).GetPreferredWidth
        fpRobotSimSettings.ActiveSheet.Columns(1).Width = fpRobotSimSettings.ActiveSheet.Columns(1).GetPreferredWidth 'RESIZES THE ROW LABEL COLUMN

        'hide the ID column, but don't let the ID column width prevent us from getting the proper proportions later
        fpRobotSimSettings.ActiveSheet.Columns(2).Visible = False
        fpRobotSimSettings.ActiveSheet.Columns(3).Width = fpRobotSimSettings.ActiveSheet.Columns(3).GetPreferredWidth

        ' Spare width is shared only when the grid is wider than the three visible columns. Four
        ' units are held back, and the rest goes one sixth to column 0, two thirds to column 1 and
        ' one sixth to column 3, each rounded down. Example: a grid of 400 with columns totalling
        ' 280 leaves 116, so columns 0 and 3 each gain 19 and column 1 gains 77.
        If fpRobotSimSettings.Width > (fpRobotSimSettings.ActiveSheet.Columns(0).Width + fpRobotSimSettings.ActiveSheet.Columns(1).Width + fpRobotSimSettings.ActiveSheet.Columns(3).Width) Then
            Dim leftover As Single = fpRobotSimSettings.Width - (fpRobotSimSettings.ActiveSheet.Columns(0).Width + fpRobotSimSettings.ActiveSheet.Columns(1).Width + fpRobotSimSettings.ActiveSheet.Columns(3).Width + 4)
            fpRobotSimSettings.ActiveSheet.Columns(0).Width = fpRobotSimSettings.ActiveSheet.Columns(0).Width + Math.Floor(leftover / 3 / 2)
            fpRobotSimSettings.ActiveSheet.Columns(1).Width = fpRobotSimSettings.ActiveSheet.Columns(1).Width + Math.Floor(2 * (leftover / 3))
            fpRobotSimSettings.ActiveSheet.Columns(3).Width = fpRobotSimSettings.ActiveSheet.Columns(3).Width + Math.Floor(leftover / 3 / 2)
        End If
    End Sub

    ''' <summary>
    ''' The row header width comes from the saved user setting only when that setting exceeds 100;
    ''' otherwise it falls back to 150. Each data column then gets its preferred width plus 20, and
    ''' each row gets one and a half times its preferred height.
    ''' </summary>
    Private Sub resizeFpOutputs()
        'resize the output columns
        If My.Settings.frmRobotOutputRowHeaderWidth > 100 Then
            fpOutputs.ActiveSheet.RowHeader.Columns(0).Width = My.Settings.frmRobotOutputRowHeaderWidth
        Else
            fpOutputs.ActiveSheet.RowHeader.Columns(0).Width = 150
        End If

        Dim c As Integer
        For c = 0 To fpOutputs.ActiveSheet.Columns.Count - 1
            fpOutputs.ActiveSheet.Columns(c).Width = fpOutputs.ActiveSheet.Columns(c).GetPreferredWidth + 20
        Next c

        Dim r As Integer
        For r = 0 To fpOutputs.ActiveSheet.Rows.Count - 1
            fpOutputs.ActiveSheet.Rows(r).Height = fpOutputs.ActiveSheet.Rows(r).GetPreferredHeight * 1.5
        Next r
    End Sub


    ''' <summary>
    ''' Rebuilds the recipe so the group eats pmrIntake of mix plus concentrateIntake of the feed at
    ''' pelletIndex, then evaluates the group. The pellet is set to zero, the other dry matter
    ''' amounts are multiplied by pmrIntake over workingC's TotalDMFed, and the pellet slot is
    ''' overwritten with concentrateIntake. Example: TotalDMFed 20, pmrIntake 18 and
    ''' concentrateIntake 4 give a scale of 0.9, so an amount of 10 becomes 9, the pellet becomes 4
    ''' and the total fed becomes 22. The outputCattleGroup passed in is changed and returned as the
    ''' same object.
    ''' </summary>
    Private Function GetOutputCattleGroup(workingRecipe As clsRecipe, outputCattleGroup As clsCattle, concentrateIntake As Double, pmrIntake As Single, pelletIndex As Integer) As clsCattle

        ' set feed amounts so that recipe is unmixed and scaled so as to result in cattle intake of concentrateintake of pellets and diet intake pmrintake.

        Dim tdmfed As Single
        tdmfed = workingC.TotalDMFed

        Dim scale As Single
        scale = pmrIntake / tdmfed

        workingRecipe.Edit_DM_Amount(workingRecipe.FeedID(pelletIndex), 0, tdmfed)


        'now scale everything so total diet is mix amt & only pellet index is concentrate amt
        Dim oldDMAmounts As List(Of Single)
        oldDMAmounts = workingRecipe.Get_DMamts(workingC.TotalDMFed)
        Dim i As Integer
        For i = 0 To oldDMAmounts.Count - 1
            If i <> pelletIndex Then oldDMAmounts(i) = oldDMAmounts(i) * scale Else oldDMAmounts(i) = concentrateIntake
        Next i

        'define recipe on dm basis
        workingRecipe.Define_with_DM_Amounts(oldDMAmounts)
        'unmix recipe
        workingRecipe = workingRecipe.Unmix_Recipe()
        'add recipe to output cattle group
        outputCattleGroup.Set_Recipe(workingRecipe)
        outputCattleGroup.Set_TotalDMFed(concentrateIntake + pmrIntake)


        ' Evaluate runs only after both the recipe and the total are set, so the returned group is
        ' evaluated at the requested intakes.
        outputCattleGroup.Evaluate()

        Return outputCattleGroup

    End Function

    ''' <summary>
    ''' Handles a finished edit in the recipe grid. It returns "EXIT" when nothing is changed, an
    ''' error message when changing TotalDMFed threw, and "OK" otherwise. Column 1 holds as-fed
    ''' amounts, column 2 dry matter amounts, the second-to-last column the working price, and
    ''' columns 7 to 11 the optimizer selection and bounds. RecipeHoldVal must hold the cell's value
    ''' from before the edit, because it decides whether anything changed and, for dry matter
    ''' totals, the scaling ratio.
    ''' </summary>
    Private Function Recipe_Input_Check(ByVal RecipeCell As FarPoint.Win.Spread.Cell) As String
        Dim is_AF, check_only As Boolean

        Dim DMSum As Single = 0.0
        Dim DMamts As New List(Of Single)
        Dim oldVal As Single = 0.0

        Dim CurRow, Currcol As Integer

        Dim theD As Date = Now()


        CurRow = fpRecipe.ActiveSheet.ActiveCell.Row.Index
        Currcol = fpRecipe.ActiveSheet.ActiveCell.Column.Index

        Dim FeedName As String
        ' Column 0 carries the localized "Total" label only on the totals row; every other row is
        ' identified by the feed name stored in the last column.
        If CStr(fpRecipe.ActiveSheet.Cells(CurRow, 0).Value) <> RM.GetString("Total") Then
            FeedName = CStr(fpRecipe.ActiveSheet.Cells(CurRow, fpRecipe.ActiveSheet.ColumnCount - 1).Value)
        Else
            FeedName = RM.GetString("Total")
        End If

        Select Case fpRecipe.ActiveSheet.ActiveCell.Column.Index

            Case 1, 2

                If fpRecipe.ActiveSheet.ActiveCell.Column.Index = 1 Then 'AS_Fed

                    is_AF = True
                    check_only = False

                Else

                    is_AF = False
                    check_only = False
                End If

                Get_DMI_Output_Values()
                ' An unchanged numeric entry ends here, with layout resumed and nothing edited.
                If IsNumeric(fpRecipe.ActiveSheet.ActiveCell.Value) AndAlso CSng(fpRecipe.ActiveSheet.ActiveCell.Value) = CSng(RecipeHoldVal) Then   'just return with nothing happening
                    fpRecipe.ResumeLayout()
                    Return "EXIT"
                Else
                    fpRecipe.SuspendLayout()
                End If


                If FeedName <> RM.GetString("Total") Then   'editing a feed amount

                    If Not IsNumeric(fpRecipe.ActiveSheet.ActiveCell.Value) Then
                        Return "EXIT"
                    End If

                    Dim oldVal_sng, NewVal_sng As Single
                    ' The held value and the new value both pass through RetrieveWeight, so the
                    ' ration edit receives them in the same form. Negative new amounts are
                    ' rejected below, while zero is allowed.
                    oldVal_sng = RetrieveWeight(CSng(RecipeHoldVal))
                    NewVal_sng = RetrieveWeight(CSng(fpRecipe.ActiveSheet.ActiveCell.Value))

                    fpRecipe.StopCellEditing()

                    If NewVal_sng < 0 Then
                        Return "EXIT"
                    Else
                        ' Passes the current TotalDMFed and both amounts, with is_AF telling
                        ' whether they are as-fed or dry matter figures.
                        Action__Edit_Ration_Amount(LocationName, CattleName, workingC.TotalDMFed, FeedName, oldVal_sng, NewVal_sng, is_AF, Action_Caller.Recipe_Screen, True, True)
                    End If

                Else    'editing total val

                    If Not IsNumeric(fpRecipe.ActiveSheet.ActiveCell.Value) Then
                        Return "EXIT"
                    Else
                        Dim newVal_sng As Single
                        newVal_sng = RetrieveWeight(CSng(fpRecipe.ActiveSheet.ActiveCell.Value))   'the new total val
                        ' Totals must be positive; zero or negative entries are ignored.
                        If newVal_sng <= 0 Then
                            Return "EXIT"
                        End If
                        ' Kept so each failure path below can put TotalDMFed back to its value
                        ' from before the edit.
                        oldVal = workingC.TotalDMFed

                        If Not check_only Then
                            ' On the as-fed column, the entered total is sent as the new
                            ' TotalDMFed as it stands, with no ratio applied.
                            If is_AF Then

                                Dim newToalVal As Single
                                newToalVal = newVal_sng

                                DMSum = newToalVal

                                Try
                                    ' If setting the new total throws, the previous total is
                                    ' restored and a localized message with the exception text is
                                    ' returned instead of "OK".
                                    Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", workingC.TotalDMFed, DMSum, Action_Caller.Cattle_Screen, True)
                                Catch ex As Exception
                                    Dim errString As String = RM.GetString("The change just made to the recipe raised the following exception:") & vbNewLine & vbNewLine & ex.Message & vbNewLine & vbNewLine & RM.GetString("Most likely, you just need to edit another recipe feed value first.") & "  " & RM.GetString("Try editing a different part of the recipe before trying this change again.")
                                    Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", workingC.TotalDMFed, oldVal, Action_Caller.Cattle_Screen, True)
                                    Return errString
                                End Try

                            Else   'editing a Total DM value

                                Dim oldTotalval, newToalVal As Single
                                oldTotalval = RetrieveWeight(CSng(RecipeHoldVal))
                                ' An old as-fed total of zero, with nothing fed, gives no ratio
                                ' to scale by.
                                If oldTotalval = 0 Then
                                    Return "EXIT"
                                End If
                                newToalVal = newVal_sng
                                ' The dry matter total changes proportionally: the entry divided
                                ' by the held entry scales the working TotalDMFed. Example: a held
                                ' total of 50, an entry of 60 and a TotalDMFed of 20 give a ratio
                                ' of 1.2 and a new TotalDMFed of 24.
                                Dim ratio As Single = newToalVal / oldTotalval
                                Dim tdmfed As Single = workingC.TotalDMFed
                                DMSum = ratio * tdmfed

                                Try
                                    Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", workingC.TotalDMFed, DMSum, Action_Caller.Cattle_Screen, True)
                                Catch ex As Exception
                                    Dim errString As String = RM.GetString("The change just made to the recipe raised the following exception:") & vbNewLine & vbNewLine & ex.Message & vbNewLine & vbNewLine & RM.GetString("Most likely, you just need to edit another recipe feed value first.") & "  " & RM.GetString("Try editing a different part of the recipe before trying this change again.")
                                    Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", workingC.TotalDMFed, oldVal, Action_Caller.Cattle_Screen, True)
                                    Return errString
                                End Try

                            End If

                        Else

                            Dim oldTotalval, newToalVal As Single
                            oldTotalval = 100
                            newToalVal = newVal_sng
                            Dim ratio As Single = newToalVal / oldTotalval   'need this to be a %
                            Dim tdmfed As Single = workingC.TotalDMFed
                            DMSum = ratio * tdmfed

                            Try
                                Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", workingC.TotalDMFed, DMSum, Action_Caller.Cattle_Screen, True)
                            Catch ex As Exception
                                Dim errString As String = RM.GetString("The change just made to the recipe raised the following exception:") & vbNewLine & vbNewLine & ex.Message & vbNewLine & vbNewLine & RM.GetString("Most likely, you just need to edit another recipe feed value first.") & "  " & RM.GetString("Try editing a different part of the recipe before trying this change again.")
                                Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", workingC.TotalDMFed, oldVal, Action_Caller.Cattle_Screen, True)
                                Return errString
                            End Try

                        End If

                    End If

                End If

                ' After the amount or total change, every open frmRecipes is told to process its
                ' screen actions.
                For Each Form As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
                    If TypeOf Form Is frmRecipes Then
                        CType(Form, frmRecipes).Process_Screen_Actions()
                    End If
                Next

            ' Working price edit: cp is read from the cell, and the feed's identifying factors are
            ' fetched for the Action__Edit_Feed calls below.
            Case fpRecipe.ActiveSheet.ColumnCount - 2   'Working Price

                Dim cp As Single = fpRecipe.ActiveSheet.ActiveCell.Value
                Dim tempd, tempds, tempdst, tempdstx As String
                Get_Feed_ID_Factors(FeedName, tempd, tempds, tempdst, tempdstx)

                ' When the confirmation setting is off, a typed price for a composite that is not
                ' yet independent first sets Independent Working Price and then stores the price.
                ' For a composite that is already independent, a negative price clears that flag
                ' and redisplays the mix's computed price per ton. A non-negative price is stored
                ' directly.
                If Farm(FeedName).IsComposite Then   'check if IWP flag needs to be enabled

                    If Not Farm(FeedName).IWP Then
                        If My.Settings.Confirm_Composite_IWP_Change Then
                            Dim oldVal_obj As Object = RecipeHoldVal
                            Dim msg1 As String = RM.GetString("Mix Independent Working Price")
                            Dim msg2 As String = RM.GetString("Make Mix Price Editable?")
                            Dim msg As String = RM.GetString("IWP_1") & RM.GetString("IWP_2") & vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?") & vbCrLf & vbCrLf & vbCrLf
                            RecipeHoldVal = oldVal_obj ' problem with return here
                        Else
                            Action__Edit_Feed("Farm", tempd, tempds, tempdst, tempdstx, "Independent Working Price", False, True, Action_Caller.Recipe_Screen, 100, True, True)
                            Action__Edit_Feed("Farm", tempd, tempds, tempdst, tempdstx, "Working Price", 0, cp, Action_Caller.Recipe_Screen, 100, True, True)
                        End If
                    Else 'already indep
                        If cp < 0 Then
                            If My.Settings.Confirm_Composite_IWP_Change Then
                                Dim msg1 As String = RM.GetString("Mix Independent Working Price")
                                Dim msg2 As String = RM.GetString("Compute Mix Price Automatically?")
                                Dim msg As String = RM.GetString("IWP_3") & RM.GetString("IWP_4") & vbCrLf & RM.GetString("IWP_5") & vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?") & vbCrLf & vbCrLf & vbCrLf
                            Else
                                Action__Edit_Feed("Farm", tempd, tempds, tempdst, tempdstx, "Independent Working Price", True, False, Action_Caller.Recipe_Screen, 100, True, True)
                                Me.fpRecipe.ActiveSheet.Cells(CurRow, Currcol).Value = DisplayPerTon(CType(workingC.Ration.Recipe.Feeds(FeedName), clsComposite).WorkingPrice)     'reset back to mixed value
                            End If
                        Else
                            Action__Edit_Feed("Farm", tempd, tempds, tempdst, tempdstx, "Working Price", 0, cp, Action_Caller.Recipe_Screen, 100, True, True)
                        End If
                    End If

                Else

                    ' A non-composite feed takes the new price directly.
                    Action__Edit_Feed("Farm", tempd, tempds, tempdst, tempdstx, "Working Price", 0, cp, Action_Caller.Recipe_Screen, 100, True, True)

                End If

                For Each Form As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
                    If TypeOf Form Is frmRecipes Then
                        CType(Form, frmRecipes).Process_Screen_Actions()
                    End If
                Next

            Case Else

                ' Optimizer columns: a constraint is built from the group's existing one, with
                ' Cost refreshed from the farm's current working price. One field is then changed,
                ' and the result is saved through Set_Opt_Feed_Constraint.
                Dim tempSLC As OptimizerFeedConstraint
                Dim tempOF As OptimizerFeedConstraint = workingC.OptFCs(FeedName)

                tempSLC.FeedID = tempOF.FeedID
                tempSLC.Selected = tempOF.Selected
                tempSLC.Cost = Farm(FeedName).WorkingPrice   'used to set up output file
                tempSLC.MinVal = tempOF.MinVal
                tempSLC.MaxVal = tempOF.MaxVal
                tempOF = Nothing

                Dim sng_DM, sng_AF As Single
                Dim s_Att As String

                ' Column 7 is the selection flag, 8 and 9 are dry matter bounds, and 10 and 11 are
                ' as-fed bounds. Any other column leaves s_Att unset, so no field changes and the
                ' copied constraint is saved as it was.
                If Currcol = 7 Then s_Att = "Selected"
                If Currcol = 8 Then s_Att = "MinDMAmt"
                If Currcol = 9 Then s_Att = "MaxDMAmt"
                If Currcol = 10 Then s_Att = "MinAFAmt"
                If Currcol = 11 Then s_Att = "MaxAFAmt"

                Select Case s_Att
                    Case "Selected"
                        tempSLC.Selected = CBool(fpRecipe.ActiveSheet.ActiveCell.Value)
                    Case "MinDMAmt"
                        sng_DM = RetrieveWeight(CSng(fpRecipe.ActiveSheet.ActiveCell.Value))
                        ' A minimum above the current maximum pulls both bounds to the new value,
                        ' which keeps MinVal no greater than MaxVal. Example: with bounds of 2 to
                        ' 5, a new minimum of 7 leaves both bounds at 7.
                        If sng_DM > tempSLC.MaxVal Then 'sint jes UFF is set low then set current value to that
                            tempSLC.MinVal = sng_DM
                            tempSLC.MaxVal = sng_DM
                        Else
                            tempSLC.MinVal = sng_DM
                        End If
                    Case "MinAFAmt"
                        Dim dmFraction As Single
                        If Not Farm(FeedName).IsComposite Then
                            dmFraction = FarmDB_Get_Singleton_Feed(Farm(FeedName), Nothing).DM
                        Else
                            dmFraction = FarmDB_Get_Composite(Farm(FeedName), Nothing).DM
                        End If
                        ' As-fed bounds are stored on a dry matter basis: the entry is multiplied
                        ' by the feed's DM percent over 100, taken from the singleton or composite
                        ' record. Example: 10 as fed at 40 percent DM is stored as 4.
                        sng_AF = RetrieveWeight(CSng(fpRecipe.ActiveSheet.ActiveCell.Value)) * (dmFraction / 100)
                        If sng_AF > tempSLC.MaxVal Then  'sint jes UFF is set low then set current value to that
                            tempSLC.MinVal = sng_AF
                            tempSLC.MaxVal = sng_AF
                        Else
                            tempSLC.MinVal = sng_AF
                        End If
                    Case "MaxDMAmt"
                        sng_DM = RetrieveWeight(CSng(fpRecipe.ActiveSheet.ActiveCell.Value))
                        ' A maximum below the current minimum likewise sets both bounds to the new
                        ' value.
                        If sng_DM < tempSLC.MinVal Then 'sint jes UFF is set low then set current value to that
                            tempSLC.MinVal = sng_DM
                            tempSLC.MaxVal = sng_DM
                        Else
                            tempSLC.MaxVal = sng_DM
                        End If
                    Case "MaxAFAmt"
                        Dim dmFraction As Single
                        If Not Farm(FeedName).IsComposite Then
                            dmFraction = FarmDB_Get_Singleton_Feed(Farm(FeedName), Nothing).DM
                        Else
                            dmFraction = FarmDB_Get_Composite(Farm(FeedName), Nothing).DM
                        End If
                        sng_AF = RetrieveWeight(CSng(fpRecipe.ActiveSheet.ActiveCell.Value)) * (dmFraction / 100)
                        If sng_AF < tempSLC.MinVal Then 'sint jes UFF is set low then set current value to that
                            tempSLC.MinVal = sng_AF
                            tempSLC.MaxVal = sng_AF
                        Else
                            tempSLC.MaxVal = sng_AF
                        End If
                End Select

                Set_Opt_Feed_Constraint(workingC.Location, workingC.Name, tempSLC, True)

        End Select

        Return "OK"

    End Function

    ''' <summary>
    ''' Scans the row labels of the outputs grid's first sheet, mapped through
    ''' Get_Ration_Output_Variable, and records the row indices of DMI and DMI_NRC. It stops once
    ''' both are found or the rows run out, and it leaves a row field unchanged when its label is
    ''' absent.
    ''' </summary>
    Public Sub Get_DMI_Ouptut_Rows()


        Dim DMI_found, DMI_NRC_found As Boolean

        DMI_found = False
        DMI_NRC_found = False


        Dim c As Integer
        c = -1
        Do Until DMI_found And DMI_NRC_found
            c = c + 1
            If c > fpOutputs.Sheets(0).Rows.Count - 1 Then Exit Do

            Dim st As String = Get_Ration_Output_Variable(fpOutputs.Sheets(0).Rows(c).Label)

            If st = "DMI" Then
                DMI_Output_Row = c
                DMI_found = True
            ElseIf st = "DMI_NRC" Then
                DMI_NRC_Output_Row = c
                DMI_NRC_found = True
            End If
        Loop

    End Sub

    ''' <summary>
    ''' Caches DMI and DMI_NRC limits from the outputs grid. Columns 1, 2, 5 and 6 go through
    ''' RetrieveWeight into the SafeMin, Min, Max and SafeMax fields, and columns 7 and 8 go into
    ''' the InOptVal and Visible flags. Rows are rescanned only while either index is negative, and
    ''' nothing is read while the DMI row is still unknown. Each cell is read in its own Try, so a
    ''' cell that cannot be converted sets only that value to 0 or False.
    ''' </summary>
    Public Sub Get_DMI_Output_Values()


        'before doing anything, make sure the rows for DMI and DMI_NRC have been identified
        If DMI_Output_Row < 0 Or DMI_NRC_Output_Row < 0 Then Get_DMI_Ouptut_Rows()

        If DMI_Output_Row < 0 Then Exit Sub


        Try
            DMI_SafeMin_kg = RetrieveWeight(CSng(fpOutputs.Sheets(0).Cells(DMI_Output_Row, 1).Value))
        Catch ex As Exception
            DMI_SafeMin_kg = 0
        End Try

        Try
            DMI_Min_kg = RetrieveWeight(CSng(fpOutputs.Sheets(0).Cells(DMI_Output_Row, 2).Value))
        Catch ex As Exception
            DMI_Min_kg = 0
        End Try

        Try
            DMI_Max_kg = RetrieveWeight(CSng(fpOutputs.Sheets(0).Cells(DMI_Output_Row, 5).Value))
        Catch ex As Exception
            DMI_Max_kg = 0
        End Try

        Try
            DMI_SafeMax_kg = RetrieveWeight(CSng(fpOutputs.Sheets(0).Cells(DMI_Output_Row, 6).Value))
        Catch ex As Exception
            DMI_SafeMax_kg = 0
        End Try

        Try
            DMI_InOptVal = CBool(fpOutputs.Sheets(0).Cells(DMI_Output_Row, 7).Value)
        Catch ex As Exception
            DMI_InOptVal = False
        End Try

        Try
            DMI_Visible = CBool(fpOutputs.Sheets(0).Cells(DMI_Output_Row, 8).Value)
        Catch ex As Exception
            DMI_Visible = False
        End Try


        Try
            DMI_NRC_SafeMin_kg = RetrieveWeight(CSng(fpOutputs.Sheets(0).Cells(DMI_NRC_Output_Row, 1).Value))
        Catch ex As Exception
            DMI_NRC_SafeMin_kg = 0
        End Try

        Try
            DMI_NRC_Min_kg = RetrieveWeight(CSng(fpOutputs.Sheets(0).Cells(DMI_NRC_Output_Row, 2).Value))
        Catch ex As Exception
            DMI_NRC_Min_kg = 0
        End Try

        Try
            DMI_NRC_Max_kg = RetrieveWeight(CSng(fpOutputs.Sheets(0).Cells(DMI_NRC_Output_Row, 5).Value))
        Catch ex As Exception
            DMI_NRC_Max_kg = 0
        End Try

        Try
            DMI_NRC_SafeMax_kg = RetrieveWeight(CSng(fpOutputs.Sheets(0).Cells(DMI_NRC_Output_Row, 6).Value))
        Catch ex As Exception
            DMI_NRC_SafeMax_kg = 0
        End Try

        Try
            DMI_NRC_InOptVal = CBool(fpOutputs.Sheets(0).Cells(DMI_NRC_Output_Row, 7).Value)
        Catch ex As Exception
            DMI_NRC_InOptVal = False
        End Try

        Try
            DMI_NRC_Visible = CBool(fpOutputs.Sheets(0).Cells(DMI_NRC_Output_Row, 8).Value)
        Catch ex As Exception
            DMI_NRC_Visible = False
        End Try

    End Sub

    ''' <summary>
    ''' Filled by Get_DMI_Output_Values, which runs at the start of each recipe amount or total
    ''' edit; the fields hold whatever was last read.
    ''' </summary>
    Private DMI_SafeMin_kg, DMI_Min_kg, DMI_Max_kg, DMI_SafeMax_kg As Single
    Private DMI_InOptVal, DMI_Visible As Boolean
    Private DMI_NRC_SafeMin_kg, DMI_NRC_Min_kg, DMI_NRC_Max_kg, DMI_NRC_SafeMax_kg As Single
    Private DMI_NRC_InOptVal, DMI_NRC_Visible As Boolean


    ''' <summary>
    ''' Returns the predicted DMI of a clsCattle built from c, with MilkProduction multiplied by x
    ''' and full evaluation switched on. Example: an x of 0.8 on a milk production of 40 evaluates
    ''' the group at 32.
    ''' </summary>
    Private Function GetPercentMilkProdDmi(c As clsCattle, x As Single) As Single
        'This returns the dmi of the cattle group when milk production is proportionally reduced

        Dim temp_c As New clsCattle(c, "N/A", True) 'make a temp copy of cattle
        temp_c.MilkProduction = temp_c.MilkProduction * x
        temp_c.Evaluate_All = True
        temp_c.Evaluate()

        Return temp_c.PredDMI
    End Function

    ''' <summary>
    ''' Stores the chosen recipe name without its localized UNFED suffix, rebuilds FedToLocation and
    ''' FedToCattle, and fills cboFedTo with "location.cattle" entries at matching indices. Unless
    ''' Direct_Group_Assignment is set, the first setup selects CattleOpenIndex and later changes
    ''' select the first fed group. A recipe fed to no group, or no recipe at all, clears the names
    ''' and calls SetUp_Recipe_For_Selected_Cattle.
    ''' </summary>
    Private Sub cboRecipe_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRecipe.SelectedIndexChanged

        FedToLocation = New List(Of String)
        FedToCattle = New List(Of String)

        cboFedTo.Items.Clear()
        If cboRecipe.SelectedIndex >= 0 Then
            RecipeName = cboRecipe.SelectedItem.ToString.Replace(" (" & RM.GetString("UNFED") & ")", "") 'USED THROUGHOUT THE SCREEN TO DEFINE THE RECIPE
            Get_Groups_Fed_Recipe(Recipe_Screen_ID, RecipeName, FedToLocation, FedToCattle)

            If FedToLocation.Count > 0 Then
                For i As Integer = 0 To FedToLocation.Count - 1
                    cboFedTo.Items.Add(FedToLocation(i) & "." & FedToCattle(i))
                Next i
            End If

            If Not Direct_Group_Assignment Then
                If firstTimeSetup Then
                    ' Changing SelectedIndex raises cboFedTo's SelectedIndexChanged, which picks
                    ' up the group and sets up the screen.
                    cboFedTo.SelectedIndex = CattleOpenIndex
                Else
                    If cboFedTo.Items.Count > 0 Then
                        cboFedTo.SelectedIndex = 0
                    Else
                        LocationName = "" : CattleName = ""
                        SetUp_Recipe_For_Selected_Cattle(True)
                    End If
                End If
            End If
        Else
            RecipeName = ""  'USED THROUGHOUT THE SCREEN TO DEFINE THE RECIPE
            LocationName = "" : CattleName = ""
            SetUp_Recipe_For_Selected_Cattle(True)
        End If

    End Sub

    ''' <summary>
    ''' RecipeHoldVal is the recipe cell's value from before an edit, read by Recipe_Input_Check.
    ''' The two lists are parallel: entry i of each makes up cboFedTo item i.
    ''' </summary>
    Private RecipeHoldVal As Object
    Private FedToLocation As List(Of String)
    Private FedToCattle As List(Of String)

    ''' <summary>
    ''' Acts only when the selected "location.cattle" text differs from the current group or
    ''' SettingUp is set. It then takes LocationName, CattleName and the form caption from the
    ''' parallel lists and rebuilds the screen; Direct_Group_Assignment turns this handler off.
    ''' </summary>
    Private Sub cboFedTo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFedTo.SelectedIndexChanged

        If Not Direct_Group_Assignment Then
            Dim c As Integer = cboFedTo.SelectedIndex
            If c >= 0 Then
                If LocationName & "." & CattleName <> cboFedTo.SelectedItem OrElse SettingUp Then 'There is a change to process
                    If c >= 0 Then
                        LocationName = FedToLocation(c)
                        CattleName = FedToCattle(c)
                        Me.Text = LocationName & "." & CattleName
                    Else
                        LocationName = ""
                        CattleName = ""
                        If RecipeName = "" Then
                            Me.Text = RM.GetString("Recipes")
                        Else
                            Me.Text = RM.GetString("Recipe") & ": " & RecipeName
                        End If
                    End If
                    SetUp_Recipe_For_Selected_Cattle(True)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Refits the recipe grid when the form is resized, and any exception from that is ignored.
    ''' </summary>
    Private Sub FrmRobot_Feeding_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged

        ' make sure either row heights or column widths are readjusted after major change in screen size

        Try
            resizeFpRecipe()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Any button in the simulation settings grid rebuilds the outputs through SetUp_Output.
    ''' </summary>
    Private Sub FpRobotSimSettings_ButtonClicked(ByVal sender As Object, ByVal e As EditorNotifyEventArgs) Handles fpRobotSimSettings.ButtonClicked

        SetUp_Output(True)

    End Sub

    ''' <summary>
    ''' When True, neither combo handler changes the selected group or rebuilds the screen from it.
    ''' </summary>
    Private Direct_Group_Assignment As Boolean


    '6/21/2018 - New var added to allow the screen to know what ID to refer to when retrieving recipe info.



End Class
