' Handles the optimizer buttons on the recipes form. These add an optimized solution as a ration
' shot, open the flowchart or guide, and send the shared toolbar buttons to the basic or advanced
' optimizer. Accepting a solution reads each feed's dry-matter value from the results sheet,
' records cattle and recipe edits, re-evaluates the working cattle and clears optC and optRecipe.
' Clearing them means the same solution cannot be applied twice. Option Strict Off lets Cell.Tag
' and Feeds.Item convert implicitly to Single, clsFeed and clsComposite.
Option Strict Off
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form


    Private Sub btnAddRationShot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRationShot.Click
        Dim num As Integer
        ' Nothing happens unless an optimizer solution is pending in optC.
        If optC Is Nothing = False Then
            ' The label number is one past the current count, so with two shots already stored the
            ' new one is tagged "#3".
            num = RationShots.Count + 1

            Call Play_Ration_Shot()

            RationShots.Add(New clsCattle(optC, RM.GetString("RS") & "#" & num & " - " & RM.GetString("Opt"), True))
            Call SetUp_RationShots()
        End If
    End Sub
    Private Sub btnxOptFlowchart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnxOptFlowchart.Click
        OptFlowchart = New frmOptFlowchart
        OptFlowchart.Show()
    End Sub
    Private Sub btnxOptGuide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnxOptGuide.Click
        Dim DocName As String = My.Application.Info.DirectoryPath & "\JALNENEX.Cattle.Pro Optimization Guide.pdf"
        Call Display_PDF("JALNENEX.Cattle.Pro Optimization Guide", DocName)
    End Sub
    Private Sub cbtnOptimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtnOptimize.Click
        Dim tabName As String = tabGroup.SelectedTab.Text
        ' The match is on the selected tab's localized caption, and any other tab makes the button
        ' do nothing. The three handlers below use the same routing.
        Select Case tabName
            Case RM.GetString("Optimizer")
                btnOptimize.PerformClick()
            Case RM.GetString("Adv. Optimizer")
                btnAdvOpt_Optimize.PerformClick()
        End Select
    End Sub
    Private Sub cbtnAcceptOptSolution_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtnAcceptOptSolution.Click
        Dim tabName As String = tabGroup.SelectedTab.Text
        Select Case tabName
            Case RM.GetString("Optimizer")
                btnAccept.PerformClick()
            Case RM.GetString("Adv. Optimizer")
                btnAdvOpt_Accept.PerformClick()
        End Select
    End Sub
    Private Sub cbtnAcceptOptReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtnAcceptOptReturn.Click
        Dim tabName As String = tabGroup.SelectedTab.Text
        Select Case tabName
            Case RM.GetString("Optimizer")
                btnAcceptAndReturn.PerformClick()
            Case RM.GetString("Adv. Optimizer")
                btnAdvOpt_AcceptAndReturn.PerformClick()
        End Select
    End Sub
    Private Sub cbtnOptRationShot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtnOptRationShot.Click
        Dim tabName As String = tabGroup.SelectedTab.Text
        Select Case tabName
            Case RM.GetString("Optimizer")
                btnAddRationShot.PerformClick()
            Case RM.GetString("Adv. Optimizer")
                btnAdvOpt_AddRationShot.PerformClick()
        End Select
    End Sub
    Private Sub btnAccept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAccept.Click
        Dim intFeed As Integer
        Dim TotalDM As Single
        Dim DM_PerDMs As List(Of Single)

        TotalDM = 0
        If optC Is Nothing = False Then

            DM_PerDMs = New List(Of Single)
            ' Results rows are read in the same order as the recipe's feeds, starting at firstRow.
            ' With firstRow 3 and three feeds, rows 3, 4 and 5 are read.
            intFeed = firstRow
            If workingC.Ration.Recipe.Feeds.Count > 0 Then
                For i = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                    ' The Tag of column 2 holds the value, converted to Single; the displayed cell
                    ' text is not used.
                    Dim DM_PerDM As Single = fpOptResults.Sheets(0).Cells(intFeed, 2).Tag
                    DM_PerDMs.Add(DM_PerDM)
                    TotalDM += DM_PerDM
                    intFeed += 1
                Next
            End If

            ' The summed dry matter becomes the new TotalDMFed, and the current value is passed
            ' alongside it.
            Call Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", workingC.TotalDMFed, TotalDM, Action_Caller.Cattle_Screen, True)

            ' The same list is handed to Compute_perDMs and then to the recipe edit, so both see
            ' identical values.
            Call workingC.Ration.Recipe.Compute_perDMs(DM_PerDMs)
            ' LO_Optimizing is true only for the duration of the recipe edit and is reset straight
            ' after it.
            LO_Optimizing = True
            Call Action__Edit_Recipe(workingC.RecipeName, DM_PerDMs, True, Action_Caller.Recipe_Screen, True)
            LO_Optimizing = False

            workingC.Evaluate()

            ' Clearing the solution makes the guard above reject a second accept until the
            ' optimizer runs again.
            optC = Nothing
            optRecipe = Nothing

            Process_Screen_Actions()

            ' Constraint values are rebuilt from the re-evaluated cattle before the optimizer
            ' screen is set up again.
            Call Initialize_Nutrient_Constraint_Values(workingC, NCs)

            Call SetUp_LO(False)
        End If
    End Sub
    Private Sub btnAcceptAndReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAcceptAndReturn.Click
        Dim intFeed As Integer
        Dim TotalDM As Single
        Dim DM_PerDMs As List(Of Single)

        TotalDM = 0
        If optC Is Nothing = False Then

            DM_PerDMs = New List(Of Single)
            intFeed = firstRow
            If workingC.Ration.Recipe.Feeds.Count > 0 Then
                For i = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                    Dim DM_PerDM As Single = fpOptResults.Sheets(0).Cells(intFeed, 2).Tag
                    DM_PerDMs.Add(DM_PerDM)
                    TotalDM += DM_PerDM
                    intFeed += 1
                Next
            End If

            ' Unlike btnAccept, this handler returns to the first tab and skips the constraint
            ' reset, the optimizer screen setup and the LO_Optimizing flag.
            tabGroup.SelectTab(0)

            Call Action__Edit_Cattle(LocationName, CattleName, "TotalDMFed", workingC.TotalDMFed, TotalDM, Action_Caller.Cattle_Screen, True)

            Call workingC.Ration.Recipe.Compute_perDMs(DM_PerDMs)
            Call Action__Edit_Recipe(workingC.RecipeName, DM_PerDMs, True, Action_Caller.Recipe_Screen, True)

            workingC.Evaluate()

            optC = Nothing
            optRecipe = Nothing

            Process_Screen_Actions()
        End If
    End Sub

    Public Function GetSelectedFeeds() As ArrayList
        Dim fc As linFC
        Dim cattleFeed As clsFeed
        Dim cattleComp As clsComposite

        ' The function name serves as the accumulator, so the result is an empty list when there
        ' are no constraints or none are selected.
        GetSelectedFeeds = New ArrayList
        If FCs.Count > 0 Then
            For i = 0 To FCs.Count - 1
                fc = FCs(i)
                If fc.Selected = True Then
                    ' For each selected constraint, the first feed or composite whose ID matches
                    ' is added and the search stops. Items of other types are skipped. A
                    ' constraint with no match adds nothing, and the result follows FCs order.
                    For j = 0 To workingC.Ration.Recipe.Feeds.Count - 1
                        If TypeOf (workingC.Ration.Recipe.Feeds.Item(j)) Is clsFeed Then
                            cattleFeed = workingC.Ration.Recipe.Feeds.Item(j)
                            If cattleFeed.ID <> fc.FeedID Then Continue For

                            GetSelectedFeeds.Add(cattleFeed)
                            Exit For
                        ElseIf TypeOf (workingC.Ration.Recipe.Feeds.Item(j)) Is clsComposite Then
                            cattleComp = workingC.Ration.Recipe.Feeds.Item(j)
                            If cattleComp.ID <> fc.FeedID Then Continue For

                            GetSelectedFeeds.Add(cattleComp)
                            Exit For
                        End If
                    Next
                End If
            Next
        End If
    End Function
End Class
