' Builds and solves a least-cost ration as a linear program with lp_solve, then copies the
' solution and sensitivity data back to the caller. Each feed becomes a column with its cost and
' bounds. Each nutrient constraint adds a GE row and an LE row over the feed coefficients, plus a
' pair of heavily penalized slack columns, so a bound that feeds alone cannot meet still yields a
' solution. Results are copied into the ByRef lists and a status string is returned. The solver
' model is created and deleted within the one call, and its debug output goes to text files in the
' application folder.
Option Explicit On

Imports System.Reflection
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports System.Drawing
Imports System.IO
Imports System.Environment
Imports System.Text
Imports C1.C1Excel
Imports dotCattle_to_Feedsheets.Excel_File_Management.ASAE_2010
Imports dotCattle_to_Feedsheets.Excel_File_Management.NASEM_2016
Imports DevComponents

Partial Module mod_LinearOptimizer

#Region "Linear Optimizer and Constraints"

#Region "Optimizer Code"
    ''' <summary>
    ''' FeedIDs, Costs, Feed_LBs and Feed_UBs are parallel lists indexed by feed. Each
    ''' NutrientConstraint's Coefs must hold one entry per feed, in the same order, because slack
    ''' column numbers continue right after the coefficient entries. The ByRef lists are only
    ''' replaced once the solve reaches the result-reading step.
    ''' </summary>
    Function Optimize_Ration(ByVal FeedIDs As List(Of String),
                              ByVal Costs As List(Of Single),
                              ByVal Feed_LBs As List(Of Single), ByVal Feed_UBs As List(Of Single),
                              ByVal NCs As List(Of NutrientConstraint),
                              ByRef DMamts As List(Of Single),
                              ByRef ObjFrom As List(Of Single), ByRef ObjTill As List(Of Single),
                              ByRef ObjFromVal As List(Of Single), ByRef ObjTillVal As List(Of Single),
                              ByRef Duals As List(Of Single), ByRef DualsFrom As List(Of Single), ByRef DualsTill As List(Of Single),
                              ByRef TotalDMFed As Single) As String

        Dim Msg_Infeasible As Integer
        Dim Msg As String
        Dim Msg_Opt As String
        Dim C_Names As New List(Of String)
        Dim ret As lpsolve55.lpsolve_return

        Dim lp As Integer
        Dim ncols As Integer

        Dim colno() As Integer
        Dim row() As Double
        Dim colno2() As Integer
        Dim row2() As Double
        Dim j As Integer
        Dim j_max As Short
        Dim i As Integer

        Dim NC_First As Integer = -1

        Dim Last_NC_Col As Integer = -1

        If FeedIDs.Count = 0 Then
            Return RM.GetString("No Feeds To Optimize")
        End If

        ' For example, 3 feeds with 2 costs returns "No Go." before lp_solve is touched.
        If FeedIDs.Count <> Costs.Count Or Costs.Count <> Feed_LBs.Count Or Feed_LBs.Count <> Feed_UBs.Count Then
            Return "No Go."
        End If

        ' Zeroed here so every early exit after this point reports zero dry matter fed.
        TotalDMFed = 0.0

        lpsolve55.Init(".")

        ' Layout: feeds first, then a REL and a GAP column per constraint. With 4 feeds and 2
        ' constraints there are 8 columns: feeds 1-4, REL/GAP 5-6 for the first constraint and 7-8
        ' for the second.
        ncols = (Costs.Count) + (NCs.Count * 2)

        ' The model starts with no rows; constraint rows are added below, and a handle of 0 means
        ' creation failed.
        lp = lpsolve55.make_lp(0, ncols)
        If lp = 0 Then
            Return "Can't construct a new model"
        End If

        If ret = 0 Then

            ' let us name our variables.
            ' I just want it to name my feeds then the NC's for the row constraints.
            Dim Colno_Index As Integer = 0
            Dim ColName_Value As String = ""
            For i = 0 To FeedIDs.Count - 1
                Colno_Index += 1
                lpsolve55.set_col_name(lp, Colno_Index, GetFeedName(FeedIDs(i)))
            Next

            ' Equals the feed count, which is also the zero-based index of the first slack value
            ' in the solution list.
            NC_First = Colno_Index
            For i = 0 To NCs.Count - 1
                Colno_Index += 1
                ColName_Value = Get_NC_Label(NCs(i).Name)
                ' Both slacks of a constraint get the same label, added in column order, so
                ' C_Names(k) matches solution index NC_First + k.
                C_Names.Add(ColName_Value)
                lpsolve55.set_col_name(lp, Colno_Index, ColName_Value)

                Colno_Index += 1
                ColName_Value = Get_NC_Label(NCs(i).Name)
                C_Names.Add(ColName_Value)
                lpsolve55.set_col_name(lp, Colno_Index, ColName_Value)
            Next
            ' Converts the 1-based last column to a zero-based index; with 4 feeds and 2
            ' constraints, NC_First is 4 and Last_NC_Col is 7.
            Last_NC_Col = Colno_Index - 1


            ReDim colno(ncols - 1)
            ReDim row(ncols - 1)
            ReDim colno2(ncols - 1)
            ReDim row2(ncols - 1)

            Dim ObjFromArr(ncols - 1) As Double
            Dim ObjTillArr(ncols - 1) As Double
            Dim ObjFromValArr(ncols - 1) As Double
            Dim ObjTillValArr(ncols - 1) As Double

            Dim dualsArr() As Double
            Dim duals_From() As Double, duals_Till() As Double
            ' Sized for all rows (two per constraint) plus all columns, the layout
            ' get_sensitivity_rhs fills; with 2 constraints and 8 columns that is 12 entries.
            ReDim dualsArr(ncols + (NCs.Count * 2) - 1)
            ReDim duals_From(ncols + (NCs.Count * 2) - 1)
            ReDim duals_Till(ncols + (NCs.Count * 2) - 1)

            ' Row mode must be on while the constraint rows are added and switched off again
            ' before the objective is set.
            lpsolve55.set_add_rowmode(lp, True)

            For i = 0 To Feed_LBs.Count - 1
                'set the LOWER BOUNDS
                If Feed_LBs(i) > 0 Then
                    ' lp_solve columns are 1-based, and zero or negative values leave lp_solve's
                    ' default lower bound of zero.
                    lpsolve55.set_lowbo(lp, i + 1, Feed_LBs(i))
                End If

            Next

            ' Only feed columns get upper bounds; slack columns keep lp_solve's default unbounded
            ' upper limit.
            For i = 0 To Feed_UBs.Count - 1
                'set the UPPER BOUNDS
                lpsolve55.set_upbo(lp, i + 1, Feed_UBs(i))
            Next

            If NCs.Count > 0 Then

                For i = 0 To NCs.Count - 1
                    'NUTRIENT ROWS FIRST THEN TWO ROWS FOR REL AND GAP
                    j_max = 0
                    For j = 0 To NCs(i).Coefs.Count - 1
                        ' The GE row reads sum(coef·x) + REL >= RHS_LB, and the LE row reads
                        ' sum(coef·x) − GAP <= RHS_UB. REL therefore absorbs a shortfall below the
                        ' lower bound, and GAP absorbs an excess over the upper bound.
                        colno(j_max) = j + 1 'REL row for the actual nutrient coef
                        row(j_max) = NCs(i).Coefs(j)
                        colno2(j_max) = j + 1 'GAP row for the actual nutrient coef
                        row2(j_max) = NCs(i).Coefs(j)
                        j_max += 1
                    Next

                    'now the two rows for REL and GAP (1,0) (0,-1) repeat for each
                    For j = 0 To NCs.Count - 1
                        ' Each constraint fills entries for every slack pair, but only its own
                        ' pair gets 1 (GE row) or -1 (LE row), so each row touches just its own slack.
                        colno(j_max) = j_max + 1
                        colno2(j_max) = j_max + 1
                        If j = i Then
                            row(j_max) = 1.0
                            row2(j_max) = 0.0
                        Else
                            row(j_max) = 0.0
                            row2(j_max) = 0.0
                        End If

                        j_max += 1

                        colno(j_max) = j_max + 1
                        colno2(j_max) = j_max + 1
                        If j = i Then
                            row(j_max) = 0.0
                            row2(j_max) = -1.0
                        Else
                            row(j_max) = 0.0
                            row2(j_max) = 0.0
                        End If

                        j_max += 1

                    Next

                    'ADD THE GE AND LE ROWS
                    lpsolve55.add_constraintex(lp, j_max, row, colno, lpsolve55.lpsolve_constr_types.GE, NCs(i).RHS_LB)
                    lpsolve55.add_constraintex(lp, j_max, row2, colno2, lpsolve55.lpsolve_constr_types.LE, NCs(i).RHS_UB)
                Next
            End If

            ' Row mode is turned off here because the objective cannot be set while it is on.
            lpsolve55.set_add_rowmode(lp, False)

            j_max = 0
            ' set the feed costs
            For i = 0 To Costs.Count - 1
                colno(j_max) = i + 1
                row(j_max) = Costs(i)
                j_max += 1
            Next

            ' Every unit of slack costs 100000 in the minimized objective, so the solver uses REL
            ' or GAP only when the feed bounds make the nutrient range otherwise unreachable.
            For i = 0 To NCs.Count - 1
                colno(j_max) = j_max + 1
                'set a penalty in the cost row for the nutrient constraint REL
                row(j_max) = 100000.0
                j_max += 1

                colno(j_max) = j_max + 1
                'set a penalty in the cost row for the nutrient constraint GAP
                row(j_max) = 100000.0
                j_max += 1
            Next

            'This line of code sets the objective function...
            If lpsolve55.set_obj_fnex(lp, j_max, row, colno) = False Then
                Msg_Opt = "Model is degenerative"
                GoTo cleanup
            End If

            ' tell lpsolve that we are minimizing this ration
            lpsolve55.set_minim(lp)

            ' set output file
            lpsolve55.set_outputfile(lp, My.Application.Info.DirectoryPath & "\results.txt")

            ' solve it.
            ret = lpsolve55.solve(lp)

            ' lets print the output for debugging purposes
            lpsolve55.print_lp(lp)
            ' Each print call writes to the file set just before it: solve and model output go to
            ' results.txt, then the duals and the tableau each get their own file.
            lpsolve55.set_outputfile(lp, My.Application.Info.DirectoryPath & "\results_duals.txt")
            lpsolve55.print_duals(lp)
            lpsolve55.set_outputfile(lp, My.Application.Info.DirectoryPath & "\results_tableau.txt")
            lpsolve55.print_tableau(lp)

            ' Any return code not listed here continues on to read the solution, just as OPTIMAL
            ' does.
            Select Case ret
                Case lpsolve55.lpsolve_return.OPTIMAL
                    'do nothing
                Case lpsolve55.lpsolve_return.SUBOPTIMAL
                    Msg_Opt = "SUBOPTIMAL"
                    GoTo cleanup
                Case lpsolve55.lpsolve_return.INFEASIBLE
                    Msg_Opt = "INFEASIBLE"
                    GoTo cleanup
                Case lpsolve55.lpsolve_return.UNBOUNDED
                    Msg_Opt = "UNBOUNDED"
                    GoTo cleanup
                Case lpsolve55.lpsolve_return.DEGENERATE
                    Msg_Opt = "DEGENERATE"
                    GoTo cleanup
                Case lpsolve55.lpsolve_return.NUMFAILURE
                    Msg_Opt = "NUMFAILURE"
                    GoTo cleanup
            End Select

            ' Fresh lists replace whatever the caller passed in, so results never mix with earlier
            ' contents.
            DMamts = New List(Of Single)
            ObjFrom = New List(Of Single)
            ObjTill = New List(Of Single)
            ObjFromVal = New List(Of Single)
            ObjTillVal = New List(Of Single)

            Duals = New List(Of Single)
            DualsFrom = New List(Of Single)
            DualsTill = New List(Of Single)


            'update the dm amount of each ingredient 
            lpsolve55.get_variables(lp, row)

            lpsolve55.get_sensitivity_objex(lp, ObjFromArr, ObjTillArr, ObjFromValArr, ObjTillValArr)

            lpsolve55.get_sensitivity_rhs(lp, dualsArr, duals_From, duals_Till)

            ' These lists hold ncols entries each, in column order: feed amounts first, then the
            ' REL/GAP slack values.
            For i = 1 To ncols
                DMamts.Add(CSng(row(i - 1)))
                ObjFrom.Add(CSng(ObjFromArr(i - 1)))
                ObjTill.Add(CSng(ObjTillArr(i - 1)))
                ObjFromVal.Add(CSng(ObjFromValArr(i - 1)))
                ObjTillVal.Add(CSng(ObjTillValArr(i - 1)))
            Next

            TotalDMFed = 0.0
            ' Only the first FeedIDs.Count entries are feeds, so the slack values are left out of
            ' the total.
            For i = 0 To FeedIDs.Count - 1
                TotalDMFed += DMamts(i)
            Next

            For i = 0 To dualsArr.Length - 1
                Duals.Add(CSng(dualsArr(i)))
                DualsFrom.Add(CSng(duals_From(i)))
                DualsTill.Add(CSng(duals_Till(i)))
            Next

            Msg_Infeasible = 0

            Msg = RM.GetString("LO_InfeasibleMsg") + " " + ControlChars.NewLine
            ' A positive slack means that nutrient bound was reached only by paying the penalty;
            ' its label is appended to Msg and counted.
            For i = NC_First To Last_NC_Col
                If DMamts(i) > 0 Then
                    Msg += ControlChars.NewLine + C_Names(i - NC_First)
                    Msg_Infeasible += 1
                End If
            Next i

            If Msg_Infeasible <= 0 Then
                ' When no slack is used, DMamts is trimmed to feed amounts only; with 4 feeds and
                ' 2 constraints, 4 entries are removed from index 4. Otherwise all ncols entries
                ' remain, while ObjFrom and the other lists keep every column in either case.
                DMamts.RemoveRange(NC_First, NCs.Count * 2)
            End If

            row = Nothing
            colno = Nothing
            ObjFromArr = Nothing
            ObjTillArr = Nothing
            ObjFromValArr = Nothing
            ObjTillValArr = Nothing
            dualsArr = Nothing
            duals_From = Nothing
            duals_Till = Nothing

cleanup:
            Try
                ' Frees the model on every path that reaches this label; any exception from the
                ' delete is ignored.
                lpsolve55.delete_lp(lp)
            Catch ex As Exception
            End Try

            ' Msg_Opt is still Nothing only when no failure branch set it, so that path reports
            ' success.
            If Msg_Opt Is Nothing Then
                Msg_Opt = "OPTIMAL SOLUTION FOUND"
            End If

        End If

        Return Msg_Opt

    End Function

#End Region
#End Region


End Module
