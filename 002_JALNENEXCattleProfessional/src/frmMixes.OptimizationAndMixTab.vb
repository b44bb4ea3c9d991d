Option Strict Off
Option Explicit On

Imports FP = FarPoint.Win.Spread
Imports System.Threading
Imports System.Resources

Partial Public Class frmMixes
    Inherits System.Windows.Forms.Form

#Region "Mix Optimization"

    Private Sub cbtnOptimize_Click(sender As System.Object, e As System.EventArgs) Handles cbtnOptimize.Click
        'This routine determines if any conditions exist in the current mix that would prevent the running of the optimizer.
        'Conflicts include:
        '   No Mix
        '   No feeds in mix
        '   No feeds selected
        '   Batch size larger than maximum feed constraint amounts limits any additions

        If Not MixOptAvailable Then
            Dim stMessage As String
            stMessage = RM.GetString("Your subscription does not include the Mix Optimizer add-on.") & vbCrLf & vbCrLf &
                RM.GetString("If you would like this functionality, please amend your subscription and try again.")
            MsgBox(stMessage, MsgBoxStyle.Information, RM.GetString("Mix Optimizer Not Included In Subscription"))
            Exit Sub
        End If

        If IsNothing(Mix) Then Exit Sub

        ' The conflict text is compared literally, so it must match the strings returned by
        ' Get_Optimizer_Conflicts exactly. Any other value, including "OK", falls through to the
        ' warnings.
        Dim strReturn As String = Get_Optimizer_Conflicts(Mix, TotalQty_DM)

        ' Mix was already checked above, so this branch only guards the function's own null
        ' return.
        If strReturn = "NO MIX" Then
            'not possible at this point
            Exit Sub

        ElseIf strReturn = "NO FEEDS" Then
            Dim stMessage As String
            stMessage = RM.GetString("There are currently no feeds in this mix to optimize.") & vbCrLf & vbCrLf &
                RM.GetString("Please add feeds to this mix and try again.")
            MsgBox(stMessage, MsgBoxStyle.Information, RM.GetString("Invalid Optimization"))
            Exit Sub

        ElseIf strReturn = "No Feeds Selected" Then
            Dim stMessage As String
            stMessage = RM.GetString("None of your mix feeds are currently selected to be included in the optimization.") & vbCrLf & vbCrLf &
                RM.GetString("Please edit your optimzer feed constraints and try again.")
            MsgBox(stMessage, MsgBoxStyle.Information, RM.GetString("Invalid Optimization"))
            Exit Sub

        ElseIf strReturn = "Max Amounts Too Low" Then
            Dim stMessage As String
            stMessage = RM.GetString("The sum of the maximum values for your optimizer feed constraints is less than that of the Batch Size.") & "  " &
                RM.GetString("Thus the optimizer will be unable to find a solution.") & vbCrLf & vbCrLf &
                RM.GetString("Please edit your optimzer feed constraints and try again.")
            MsgBox(stMessage, MsgBoxStyle.Information, RM.GetString("Invalid Optimization"))
            Exit Sub

        ElseIf strReturn = "DM - Zero Min" Then
            'This error means that the DM constraint has a Min value of zero.  This is not possible since we need to determine a compositor's
            '   min inclusion % based on the DM min.  If it is set equal to zero then we cannot calculate the min inclusion % of every feed
            Dim stMessage As String
            stMessage = RM.GetString("The DM constraint cannot have a minimum value of zero.") & "  " &
                RM.GetString("Please set it to non-zero value and try again.")
            MsgBox(stMessage, MsgBoxStyle.Information, RM.GetString("Invalid Optimization"))
            Exit Sub

        End If

        'Do we need to give 'zero max' feed warning ?
        Dim stFeedList As List(Of String) = Get_Optimizer_Zero_Max_Feed_Warnings(Mix)
        Dim stMsg As String = ""
        If stFeedList.Count > 0 Then
            If stFeedList.Count = 1 Then
                stMsg = RM.GetString("The following feed has a zero maximum inclusion rate in this optimization:") & vbCrLf & vbCrLf & vbTab & stFeedList.Item(0)

            Else
                stMsg = RM.GetString("The following feeds have zero maximum inclusion rates in this optimization:") & vbCrLf
                For f As Integer = 0 To stFeedList.Count - 1
                    stMsg = stMsg & vbCrLf & vbTab & stFeedList.Item(f)

                Next f
            End If

            stMsg = stMsg & vbCrLf & vbCrLf & vbCrLf &
                RM.GetString("Do you wish to continue with the optimization?")
            ' The zero-max warning comes before the zero-price warning. Answering No to either one
            ' stops the optimization.
            If MsgBox(stMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, RM.GetString("Continue Optimization?")) = MsgBoxResult.No Then Exit Sub

        End If

        'Do we need to give 'zero price' feed warning ?
        stFeedList = Get_Optimizer_Zero_Feed_Price_Warnings(Mix)
        Dim stMsg2 As String = ""
        If stFeedList.Count > 0 Then
            If stFeedList.Count = 1 Then
                stMsg2 = RM.GetString("The following feed has a price of zero:") & vbCrLf & vbCrLf & vbTab & stFeedList.Item(0)

            Else
                stMsg2 = RM.GetString("The following feeds have a price of zero:") & vbCrLf
                For f As Integer = 0 To stFeedList.Count - 1
                    stMsg2 = stMsg2 & vbCrLf & vbTab & stFeedList.Item(f)

                Next f
            End If

            stMsg2 = stMsg2 & vbCrLf & vbCrLf & vbCrLf &
                RM.GetString("Do you wish to continue with the optimization?")
            If MsgBox(stMsg2, MsgBoxStyle.Question + MsgBoxStyle.YesNo, RM.GetString("Continue Optimization?")) = MsgBoxResult.No Then Exit Sub

        End If


        ' If the optimizer is to be run on an As-Fed basis, there are constraints we need to check.  Namely that the Batch Size Basis must be set to "As-Fed"
        ' Similarly, if we choose to run the optimizer in DM mode, then the Batch Size Basis must be that as well.
        Dim optMsg As String

        ' The output-basis setting picks which optimizer runs, and the batch-size basis has to
        ' match it, so a mismatch stops here before any optimizer is built.
        If Not My.Settings.Mixes_Screen_Outputs_AsFed_Basis Then 'is the optimizer being run in DM mode
            If BatchSize_DM_Basis = False Then
                Dim stMessage As String
                stMessage = RM.GetString("To use the optimizer in 'DM' mode, the 'Batch Size Basis' must be set to 'DM'.") & vbCrLf & vbCrLf &
                    RM.GetString("Please adjust this value, set the desired batch size (on a dry matter basis), and try again.")
                MsgBox(stMessage, MsgBoxStyle.Information, RM.GetString("Cannot Run Optimizer"))
                Exit Sub
            End If

            ' In DM mode BatchSize is a dry-matter amount, so the as-fed total is worked out from
            ' the new mix's DM%. For example, a batch of 1000 at 50% DM gives 2000 as-fed.
            Dim Optimizer As New clsMixOptimizer_DM(Mix, BatchSize)
            Dim strResult As String = Optimizer.Optimize
            If strResult = "OPTIMAL SOLUTION FOUND" Then
                Dim FeedList As New List(Of Single)
                If Optimizer.optMix.Feeds.Count > 0 Then
                    For f = 0 To Optimizer.optMix.Feeds.Count - 1
                        ' DMper is read by position, so the list lines up with optMix.Feeds index
                        ' for index when both go to SetFeeds_DM.
                        FeedList.Add(Optimizer.optMix.DMper(f))
                    Next
                End If
                Mix.SetFeeds_DM(Optimizer.optMix.Feeds, FeedList)
                ' Mix.DM is read only after SetFeeds_DM, so the totals use the DM% of the
                ' optimized mix.
                Dim DMpercent As Single = Mix.DM
                TotalQty_DM = BatchSize
                TotalQty_AF = BatchSize / (DMpercent / 100)
                SetUp_Mix_Feeds_Grid()
                SetUp_Mix_Outputs()
                Size_Mix_Tab(False)

                ' Flagging edits makes a later mix switch ask before the optimized result is
                ' discarded.
                Edits_Made = True

                btnSaveChanges.Enabled = True
                btnReset.Enabled = True

                optMsg = RM.GetString("Optimal solution for mix found.")
            Else
                optMsg = strResult
            End If

            MsgBox(optMsg, MsgBoxStyle.Information, "Optimize Mix")
            Exit Sub

        Else   'the optimizer is being run in As-Fed mode
            If BatchSize_DM_Basis Then
                Dim stMessage As String
                stMessage = RM.GetString("To use the optimizer in 'As-Fed' mode, the 'Batch Size Basis' must be set to 'As-Fed'.") & vbCrLf & vbCrLf &
                    RM.GetString("Please adjust this value, set the desired batch size (on an as-fed basis), and try again.")
                MsgBox(stMessage, MsgBoxStyle.Information, RM.GetString("Cannot Run Optimizer"))
                Exit Sub
            End If

            ' In As-Fed mode BatchSize is an as-fed amount, and the dry-matter total is derived
            ' from it.
            Dim Optimizer As New clsMixOptimizer_AF(Mix, BatchSize)
            Dim strResult As String = Optimizer.Optimize
            If strResult = "OPTIMAL SOLUTION FOUND" Then
                Dim FeedList As New List(Of Single)
                If Optimizer.optMix.Feeds.Count > 0 Then
                    For f = 0 To Optimizer.optMix.Feeds.Count - 1
                        FeedList.Add(Optimizer.optMix.DMper(f))
                    Next
                End If
                Mix.SetFeeds_DM(Optimizer.optMix.Feeds, FeedList)
                Dim DMpercent As Single = Mix.DM
                ' For example, a batch of 1000 as-fed at 50% DM gives 500 DM.
                TotalQty_DM = BatchSize * (DMpercent / 100)
                TotalQty_AF = BatchSize
                SetUp_Mix_Feeds_Grid()
                SetUp_Mix_Outputs()
                Size_Mix_Tab(False)

                Edits_Made = True

                btnSaveChanges.Enabled = True
                btnReset.Enabled = True

                optMsg = RM.GetString("Optimal solution for mix found.")
            Else
                optMsg = strResult
            End If

            MsgBox(optMsg, MsgBoxStyle.Information, "Optimize Mix")
            Exit Sub

        End If


    End Sub

    Private Sub mixOpt_Optimization_Canceled(sender As Object, e As System.EventArgs) Handles mixOpt.Optimization_Canceled
        'remind user to order the optimizer if they have not already
        Dim stMsg As String = RM.GetString("Optimization Canceled")
        ' The free-offer reminder is added only for users without the add-on and only up to the
        ' cutoff in this condition.
        If Not MixOptAvailable And Now <= #3/1/2018# Then
            stMsg = stMsg & vbCrLf & vbCrLf & vbCrLf &
                RM.GetString("The Mix Optimizer is available at no charge until 3/1/2018.") & vbCrLf &
                RM.GetString("After that date, please amend your subscription to include it.")
        End If

        ' Setting the WithEvents variable to Nothing detaches its Handles bindings, so the closed
        ' dialog raises no more events here.
        mixOpt.Visible = False
        mixOpt.Close()
        mixOpt = Nothing

        MsgBox(stMsg, MsgBoxStyle.Information, "Optimize Mix")
    End Sub

    Private Sub mixOpt_Optimization_Complete(sender As Object, e As System.EventArgs) Handles mixOpt.Optimization_Complete
        Dim strResult As String = mixOpt.Result
        Dim str As String
        If strResult = "OPTIMAL SOLUTION FOUND" Then
            ' The DM total is saved before Mix is replaced and then restored, so the batch keeps
            ' its dry-matter size. Only the as-fed total changes with the new mix's DM%.
            Dim tqdm As Single = TotalQty_DM
            Mix = New JALNENEX.Cattle_Class_Library.clsComposite(mixOpt.optMix)
            Dim DMpercent As Single = Mix.DM
            TotalQty_DM = tqdm
            TotalQty_AF = TotalQty_DM / (DMpercent / 100)
            SetUp_Mix_Feeds_Grid()
            SetUp_Mix_Outputs()
            Size_Mix_Tab(False)

            Edits_Made = True

            btnSaveChanges.Enabled = True
            btnReset.Enabled = True

            str = RM.GetString("Optimal solution for mix found.")
        Else
            str = strResult
        End If

        MsgBox(str, MsgBoxStyle.Information, "Optimize Mix")

        ' The result is shown first, and only then is the dialog closed and released.
        mixOpt.Visible = False
        mixOpt.Close()
        mixOpt = Nothing

        ' This lets paint messages queued by closing the dialog run before returning.
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Public Function Get_Optimizer_Conflicts(ByVal Mix As JALNENEX.Cattle_Class_Library.clsComposite, ByVal TotalDMamt As Single) As String
        'This function returns any conflicts that exist which prevent the running of the optimization process
        If IsNothing(Mix) Then Return "NO MIX"
        If Mix.Feeds.Count = 0 Then Return "NO FEEDS"

        'Have to keep the following in mind:
        ' DM is *always* included in the Outputs, the only question is is it *in the optimization* 
        ' Each constraint has a 'selected' value in addition to a min and max value.  The selected value determines if it is in the optimization


        Dim I As Integer

        For I = 0 To Mix.MixOutputs.Count - 1
            Dim mxO As JALNENEX.Cattle_Class_Library.MixOutput = Mix.MixOutputs(I)
            If mxO.Output = "DM" Then
                If Not mxO.InOpt Then
                    Exit For
                Else
                    Exit For
                End If
            End If
        Next

        ' Now look at the feed constraints
        Dim FCcount As Integer = 0
        Dim maxAmounts As Single = 0.0#
        Dim maxDMs As Single = 0.0#
        Dim SelFCMax As Single
        Dim SelFCdm As Single
        ' Only selected feed constraints add to the maximum totals and to FCcount.
        For Each FeedID As String In Mix.OptFCs.Keys
            'check number of selected feeds as well as max extents
            If Mix.OptFCs(FeedID).Selected Then FCcount += 1
            SelFCMax = Mix.OptFCs(FeedID).MaxVal
            ' A mix feed is either a single feed or a nested composite, so it is cast by type to
            ' read its DM.
            If TypeOf Mix.Feeds(FeedID) Is JALNENEX.Cattle_Class_Library.clsFeed Then
                ' The constraint maximum is divided by the feed's DM fraction. For example, a max
                ' of 60 at 40% DM gives 150.
                SelFCdm = SelFCMax / (CType(Mix.Feeds(FeedID), JALNENEX.Cattle_Class_Library.clsFeed).DM / 100.0F)
            Else
                SelFCdm = SelFCMax / (CType(Mix.Feeds(FeedID), JALNENEX.Cattle_Class_Library.clsComposite).DM / 100.0F)
            End If
            If Mix.OptFCs(FeedID).Selected Then
                maxAmounts += SelFCMax
                maxDMs += SelFCdm
            End If
        Next

        'return appropriate message
        If FCcount = 0 Then Return "No Feeds Selected"

        'It looks like the optimizer would be able to run so do one last check of the sum of the maximums
        If BatchSize_DM_Basis Then
            ' On a DM basis the raw maximums are summed. Otherwise the DM-adjusted sums are used,
            ' and either sum is compared with the weight from RetrieveWeight(BatchSize).
            If maxAmounts < RetrieveWeight(BatchSize) Then Return "Max Amounts Too Low"

        Else
            If maxDMs < RetrieveWeight(BatchSize) Then Return "Max Amounts Too Low"

        End If

        'we are good to go
        Return "OK"

    End Function

    ''' <summary>
    ''' This returns an empty list when Mix is Nothing, so the caller's Count checks stay valid.
    ''' </summary>
    Public Function Get_Optimizer_Zero_Max_Feed_Warnings(ByVal Mix As JALNENEX.Cattle_Class_Library.clsComposite) As List(Of String)
        'returns a list of all of the feeds that are selected and have zero maximum inclusion rates
        Dim strList As New List(Of String)
        If Not IsNothing(Mix) Then
            For Each FeedID As String In Mix.OptFCs.Keys
                If Mix.OptFCs(FeedID).Selected Then
                    ' Only selected feeds are reported, because a zero maximum on an unselected
                    ' feed has no effect on the optimization.
                    If Mix.OptFCs(FeedID).MaxVal = 0 Then
                        strList.Add(GetFeedName(FeedID))
                    End If
                End If
            Next
        End If

        Return strList
    End Function

    Public Function Get_Optimizer_Zero_Feed_Price_Warnings(ByVal Mix As JALNENEX.Cattle_Class_Library.clsComposite) As List(Of String)
        'Returns a list of all of the feeds that are selected and have zero prices
        Dim strList As New List(Of String)
        If Not IsNothing(Mix) Then
            For Each FeedID As String In Mix.OptFCs.Keys
                If Mix.OptFCs(FeedID).Selected Then
                    If TypeOf Mix.Feeds(FeedID) Is JALNENEX.Cattle_Class_Library.clsFeed Then
                        If CType(Mix.Feeds(FeedID), JALNENEX.Cattle_Class_Library.clsFeed).WorkingPrice = 0 Then
                            strList.Add(GetFeedName(FeedID))
                        End If
                    Else
                        If CType(Mix.Feeds(FeedID), JALNENEX.Cattle_Class_Library.clsComposite).WorkingPrice = 0 Then
                            strList.Add(GetFeedName(FeedID))
                        End If
                    End If

                End If
            Next
        End If

        Return strList
    End Function
#End Region

#Region "tabMix Page"

    Private Sub tabMix_Selecting(sender As Object, e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabMix.Selecting
        'Some tabs cannot be accessed if the currently selected mix has not been selected to be fed.  Thus, we need to check if the 
        ' mix (i.e. the 'Mix' value is NOTHING) is selected to be fed or not.

        If SettingUp Then Exit Sub

        ' With no mix loaded, every tab change is refused.
        If IsNothing(Mix) Then
            e.Cancel = True
            Exit Sub
        End If

        Select Case tabMix.SelectedTab.Tag
            Case "Optimizer"
                ' A padlocked screen keeps the user off the Optimizer tab.
                If Padlocked Then
                    e.Cancel = True
                    Exit Sub
                End If

            Case "Mix Formulation Report", "Preview"
                'From any of these pages, the user can click the "Save To Farm" button.  In the handler for this button we need to check if the
                ' mix is being fed or not.  If it IS being fed, then we are to create a "Mix" (i.e. this case) cattle and all of its components.
                ' Once created, the mix then has to be added to the selected location's diet.  Thus, this cattle has to exist, that is, the mix
                ' must be being fed in order to access this tab

                '... by extension the 'Preview" tab shares the same requirement

                If IsNothing(workingC) Then
                    MsgBox(RM.GetString("The 'Mix Formulation Report' and 'Preview' tabs are only accessible if the selected mix is being fed.") & vbCrLf & vbCrLf &
                           RM.GetString("Please select another mix and try again."), MsgBoxStyle.Information, RM.GetString("Cannot Access Tab Using Un-Fed Mix"))
                    e.Cancel = True
                    Exit Sub
                End If


        End Select
    End Sub

    Private Sub tabMix_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles tabMix.SelectedIndexChanged
        If SettingUp Then Exit Sub

        ' Layout is suspended so that the visibility changes and the tab setup below are laid out
        ' once, at ResumeLayout.
        Me.SuspendLayout()

        Select Case tabMix.SelectedTab.Tag
            Case "Mix"
                'mix selection bar should be visible
                cbtnManageMixes.Visible = True
                cbtnMO_Templates.Visible = True
                cont_OptFCs.Visible = True
                cont_Sanpshots.Visible = True
                cbtnOptimize.Visible = True
                Application.DoEvents()

            Case "Optimizer"
                cbtnManageMixes.Visible = False
                cbtnMO_Templates.Visible = False
                cont_OptFCs.Visible = False
                cont_Sanpshots.Visible = False
                cbtnOptimize.Visible = True
                Application.DoEvents()

            Case Else
                cbtnManageMixes.Visible = False
                cbtnMO_Templates.Visible = False
                cont_OptFCs.Visible = False
                cont_Sanpshots.Visible = False
                cbtnOptimize.Visible = False

        End Select

        ' Each tab is rebuilt every time it is selected, so it shows the current Mix.
        Select Case tabMix.SelectedTab.Tag
            Case "Mix"
                Size_Mix_Tab(False)

            Case "Default Amounts"
                SetUp_Default_Amounts()

            Case "Notes"
                SetUp_Note()

            Case "Optimizer"
                SetUp_Mix_Optimizer()
                Size_Mix_Optimizer()

            Case "Mix Analysis Report"
                SetUp_Mix_Analysis_Report()

            Case "Mix Formulation Report"
                SetUp_Mix_Formulation_Report()

            Case "Preview"
                SetUp_Preview_Grids()
                Size_Preview_Grids()

        End Select

        barMixes.RecalcLayout()

        Me.ResumeLayout()

    End Sub

    Private Sub Start_Mix_Progress(ByVal Info As String, Optional ByVal maxVal As Integer = 100)
        ' When the form is hidden, the progress calls do nothing, so a mix loaded before the
        ' screen is shown has no progress row.
        If Not Me.Visible Then Exit Sub

        ' Row 5 of tlpMix holds the progress bar. A height of 20 shows it and 0 hides it.
        tlpMix.RowStyles.Item(5).Height = 20
        prgMixProgress.Maximum = maxVal
        prgMixProgress.Value = 1
        lblMixProgress.Text = Info
        Application.DoEvents()
        ' DoEvents plus a short sleep gives the label and bar a chance to paint before the work
        ' continues.
        Thread.Sleep(1)

    End Sub

    Private Sub Increment_Mix_Progress(ByVal amt As Integer, Optional ByVal Info As String = "")
        If Not Me.Visible Then Exit Sub

        If Info <> "" Then lblMixProgress.Text = Info

        If prgMixProgress.Value + amt < prgMixProgress.Maximum Then
            ' The step is animated one unit at a time, endpoint included. For example, amt 10
            ' makes 11 updates of about 5 ms each.
            For I = prgMixProgress.Value To prgMixProgress.Value + amt
                prgMixProgress.Value = I
                Thread.Sleep(5)
                Application.DoEvents()
            Next

        Else
            'give 25% of value left

            Dim val As Integer = 0.75 * prgMixProgress.Value
            ' The bar never falls below 1 here.
            If val < 1 Then val = 1

            For I = prgMixProgress.Value To prgMixProgress.Maximum - 1
                prgMixProgress.Value = I
                Thread.Sleep(5)
                Application.DoEvents()
            Next
            prgMixProgress.Value = val
            Thread.Sleep(5)
            Application.DoEvents()
        End If


    End Sub

    Private Sub End_Mix_Progress(Optional ByVal closingMsg As String = "")
        If Not Me.Visible Then Exit Sub

        lblMixProgress.Text = closingMsg

        ' The remaining steps are filled at 25 ms each, so going from 60 to 99 takes about one
        ' second.
        For I = prgMixProgress.Value To prgMixProgress.Maximum - 1
            prgMixProgress.Value = I
            Thread.Sleep(25)
            Application.DoEvents()
        Next

        lblMixProgress.Text = ""
        ' The row is collapsed and the bar reset, so the next Start_Mix_Progress begins from an
        ' empty bar.
        tlpMix.RowStyles.Item(5).Height = 0
        prgMixProgress.Value = 0
    End Sub

    Private Sub cboMixFeeds_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboMixFeeds.SelectedIndexChanged
        If SettingUp Then Exit Sub

        If Edits_Made Then
            ' Cancel puts back the previous mix's entry. SettingUp is raised while doing so, so
            ' this handler does not run again.
            If MsgBox(RM.GetString("Edits made to the structure of the current mix have not been saved and will be lost.") & vbCrLf & vbCrLf &
                      RM.GetString("Do you want to continue?"),
                      MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton2, RM.GetString("Ignore Changes to Mix?")) = MsgBoxResult.Cancel Then

                For I = 0 To Mix_ID_List.Count - 1
                    If Mix_ID_List.Item(I).ToString = selMix Then
                        SettingUp = True
                        cboMixFeeds.SelectedIndex = I
                        SettingUp = False
                        Exit Sub
                    End If
                Next
                Exit Sub

            End If

        End If

        'see if selected mix is protected
        If PWD_Protected_Mix_IDs.Contains(Mix_ID_List.Item(cboMixFeeds.SelectedIndex)) Then
            MsgBox(RM.GetString("The mix you have selected is password protected and cannot be accessed here."), MsgBoxStyle.Information + MsgBoxStyle.OkOnly,
                   RM.GetString("Cannot Access Mix"))

            Dim I2 As Integer = -1
            For I = 0 To Mix_ID_List.Count - 1
                If Mix_ID_List.Item(I).ToString = selMix Then
                    SettingUp = True
                    I2 = I
                    cboMixFeeds.SelectedIndex = I
                    SettingUp = False
                    Exit For
                End If
            Next

            ' If the previous mix is not in the list, the selection is cleared.
            If I2 < 0 Then
                SettingUp = True
                cboMixFeeds.SelectedIndex = -1
                SettingUp = False
                Exit Sub
            End If

        Else

            If cboMixFeeds.SelectedIndex >= 0 Then

                Start_Mix_Progress(RM.GetString("Setting up") & ":  " & GetFeedName(Mix_ID_List.Item(cboMixFeeds.SelectedIndex)), 100)
                Increment_Mix_Progress(5)

                'set up the mix objects
                selMix = Mix_ID_List.Item(cboMixFeeds.SelectedIndex)
                ' The mix is reloaded from the farm database. Mix and snapMix are then built from
                ' it, and any earlier optimizer mix is dropped.
                orgMix = New JALNENEX.Cattle_Class_Library.clsComposite(FarmDB_Get_Composite(Farm(selMix), Nothing))
                Mix = New JALNENEX.Cattle_Class_Library.clsComposite(orgMix)
                snapMix = New JALNENEX.Cattle_Class_Library.clsComposite(Mix)

                optMix = Nothing

                Increment_Mix_Progress(5)

                SetUp_Ration_Lists()

                Increment_Mix_Progress(5)
                If cboRation.SelectedIndex >= 0 Then
                    Dim I As Integer = cboRation.SelectedIndex
                    ' Locations and Cattle are indexed in step with cboRation.
                    Dim stLoc As String = Locations.Item(I)
                    Dim stCatP As String = Me.Cattle.Item(I)
                    Increment_Mix_Progress(10)

                    ' The ration's cattle are loaded only when a ration is selected. Without one,
                    ' workingC stays Nothing, and the report and preview tabs are refused.
                    workingC = New JALNENEX.Cattle_Class_Library.clsCattle(FarmDB_Get_Cattle(stLoc, stCatP), "N/A", True)
                    Increment_Mix_Progress(10)

                    workingC_w_New_Mix = New JALNENEX.Cattle_Class_Library.clsCattle(workingC, "N/A", True)
                    Increment_Mix_Progress(5)

                Else
                    PreviewMixID = ""
                    workingC = Nothing
                    workingC_w_New_Mix = Nothing
                End If

            Else
                Mix = Nothing
                snapMix = Nothing
                optMix = Nothing

            End If

            SetUp_Mix()
            Increment_Mix_Progress(5)

            SetUp_Feedbank_Feeds()
            Increment_Mix_Progress(5)

            ' The screen returns to the first tab after every mix change.
            tabMix.SelectedIndex = 0

            End_Mix_Progress()
        End If

    End Sub

    Private Sub nudBatchSize_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudBatchSize.ValueChanged
        'store value defined here on variable (and database), size grid, and size output (for DM and ME in case am% changed)
        Static bk As Boolean = False
        If SettingUp OrElse bk Then Exit Sub

        bk = True

        BatchSize = nudBatchSize.Value
        ' The batch size is stored per mix together with its basis and float ingredient, so the
        ' three are always saved as a set.
        FarmDB_Set_Mixes_Screen_Values(Mix.ID, BatchSize, BatchSize_DM_Basis, Float_Ingredient_ID)

        SetUp_Mix_Feeds_Grid()
        Size_Mix_Tab(False)
        bk = False
    End Sub

    Private Sub radDM_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles radDM.CheckedChanged
        'store value defined here on variable (and database), size grid, and size output (for DM and ME in case am% changed)

        If SettingUp Then Exit Sub

        ' The DM and As-Fed radio handlers each set the same flag from their own state, so the
        ' basis and the saved values agree whichever one fires.
        If radDM.Checked Then
            BatchSize_DM_Basis = True
        Else
            BatchSize_DM_Basis = False
        End If
        FarmDB_Set_Mixes_Screen_Values(Mix.ID, BatchSize, BatchSize_DM_Basis, Float_Ingredient_ID)

        SetUp_Mix_Feeds_Grid()
        Size_Mix_Tab(False)

    End Sub

    Private Sub radAsFed_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles radAsFed.CheckedChanged
        'store value defined here on variable (and database), size grid, and size output (for DM and ME in case am% changed)

        If SettingUp Then Exit Sub

        If radAsFed.Checked Then
            BatchSize_DM_Basis = False
        Else
            BatchSize_DM_Basis = True
        End If
        FarmDB_Set_Mixes_Screen_Values(Mix.ID, BatchSize, BatchSize_DM_Basis, Float_Ingredient_ID)

        SetUp_Mix_Feeds_Grid()
        Size_Mix_Tab(False)

    End Sub

#End Region

End Class
