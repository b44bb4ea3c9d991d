' Lets the user edit a composite feed mix and manage the list of composites. MouseDown and
' CellClick work together to decide whether the feed grid's shortcut menu appears. EditModeOn
' stores a cell's starting value, and EditModeOff uses it to reject bad entries and then rewrites
' the Total row and the percentage column. The two EditComposite functions turn grid amounts into
' a list of feeds and a parallel list of amounts, save them through Action__Edit_Farm_Composite,
' and rebuild the grids from the reloaded composite. The create, rename, delete and reorder
' buttons each run an action and then call SetUp to reload the screen.
Option Explicit On
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.SharedDB
Imports System.Data.OleDb
Imports FarPoint.Win
Imports FarPoint.Win.Spread

Partial Public Class frmComposites
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cell value when editing began, written by EditModeOn and put back by EditModeOff when the
    ''' new entry is negative or not numeric.
    ''' </summary>
    Private holdVal As Single
    Private curRow As Integer
    ''' <summary>
    ''' Column of the cell being edited. EditModeOff totals this column and writes percentages two
    ''' columns to its right (curCol + 2).
    ''' </summary>
    Private curCol As Integer

    ''' <summary>
    ''' Set on every MouseDown and read by the CellClick that follows, so whether the shortcut menu
    ''' shows depends on MouseDown firing first.
    ''' </summary>
    Private compFeedsRtMouseBtn As Boolean


    ''' <summary>
    ''' Pads the weighted averages grid with locked blank rows so that it fills its visible area.
    ''' MinRows counts the rows before the first row tagged "Last Row", or every row if there is
    ''' none. For example, with NumRowsToFit = 20 and "Last Row" at index 12, the grid is resized to
    ''' 20 rows, rows 12 to 19 are locked, and the vertical scrollbar is always shown.
    ''' </summary>
    Public Sub SetUp_Weighted_Averages_Excess_Rows()

        Dim MaxRows As Integer

        MaxRows = NumRowsToFit(fpWeightedAverages)

        If fpWeightedAverages.ActiveSheet.Rows.Count > 0 Then
            Dim MinRows As Integer = 0
            For i As Integer = 0 To fpWeightedAverages.ActiveSheet.Rows.Count - 1
                ' CStr of an empty Tag gives an empty string, so untagged rows are counted in
                ' MinRows.
                If Trim(CStr(fpWeightedAverages.ActiveSheet.Rows.Item(i).Tag)) = "Last Row" Then
                    Exit For
                Else
                    MinRows = MinRows + 1
                End If
            Next

            If MinRows < MaxRows Then
                fpWeightedAverages.ActiveSheet.Rows.Count = MaxRows
                For j As Integer = MinRows To MaxRows - 1
                    fpWeightedAverages.ActiveSheet.Rows.Item(j).Locked = True
                Next j
                fpWeightedAverages.VerticalScrollBarPolicy = ScrollBarPolicy.Always
            Else
                fpWeightedAverages.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End If
        Else
            ' An empty grid gets MaxRows locked filler rows.
            fpWeightedAverages.ActiveSheet.Rows.Count = MaxRows
            For j As Integer = 0 To MaxRows - 1
                fpWeightedAverages.ActiveSheet.Rows.Item(j).Locked = True
            Next j
            fpWeightedAverages.VerticalScrollBarPolicy = ScrollBarPolicy.Always
        End If
    End Sub

    Private Sub fpCompFeeds_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fpCompFeeds.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            compFeedsRtMouseBtn = True
        Else
            compFeedsRtMouseBtn = False
        End If
    End Sub

    Private Sub fpCompFeeds_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpCompFeeds.CellClick
        Dim RowNum As Integer = e.Row
        Dim ColNum As Integer = e.Column

        ' A negative row index means a header was clicked, so selFeedID keeps its previous value.
        ' Any button on a data row updates selFeedID.
        If RowNum >= 0 Then selFeedID = CStr(fpCompFeeds.Sheets(0).Rows.Item(RowNum).Tag)

        If compFeedsRtMouseBtn Then
            If PwdProtected Then
                'if a password has been set on the feedbank
                'prevent the shortcut menu being displayed

                cmsCompFeeds.Visible = False

            Else
                ' An untagged first row means the composite has no feeds, so there is nothing to
                ' act on and the menu stays hidden.
                If fpCompFeeds.Sheets(0).Rows.Item(0).Tag <> "" Then

                    cmsCompFeeds.Visible = True

                    If RowNum >= 0 Then

                        ' The remove item is offered only for a real feed row, not for the Total
                        ' row or untagged filler rows.
                        If (selFeedID <> "") And (selFeedID <> RM.GetString("Total")) Then
                            sep_RemoveFeed.Visible = True
                            tsmRemoveFeedID.Text = RM.GetString("Remove") & " " & selFeedID & " " & RM.GetString("from Composite_")
                            tsmRemoveFeedID.Visible = True
                        Else
                            sep_RemoveFeed.Visible = False
                            tsmRemoveFeedID.Text = ""
                            tsmRemoveFeedID.Visible = False
                        End If
                    End If
                Else

                    cmsCompFeeds.Visible = False
                End If
            End If
        Else
            cmsCompFeeds.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Record initial value in case this is cancelled.
    ''' </summary>
    Private Sub fpCompFeeds_EditModeOn(ByVal sender As Object, ByVal e As EventArgs) Handles fpCompFeeds.EditModeOn
        ' Skipped while SettingUp so that filling the grid from code does not overwrite the stored
        ' cell position and value.
        If Not SettingUp Then
            curRow = fpCompFeeds.GetRootWorkbook.GetActiveWorkbook.Sheets(0).ActiveCell.Row.Index
            curCol = fpCompFeeds.GetRootWorkbook.GetActiveWorkbook.Sheets(0).ActiveCell.Column.Index

            ' An empty cell converts to 0, which then becomes the value restored if the edit is
            ' rejected.
            holdVal = CSng(fpCompFeeds.ActiveSheet.ActiveCell.Value)
        End If
    End Sub


    Private Sub fpCompFeeds_EditModeOff(ByVal sender As Object, ByVal e As EventArgs) Handles fpCompFeeds.EditModeOff
        Dim I As Integer, maxRow As Integer, TotalVal As Single, newVal As Single

        ' When the screen is not Composites, the stored value is cleared and the grid is left
        ' unchanged.
        If curScreen <> "Composites" Then
            holdVal = 0
            Exit Sub
        End If
        If Not SettingUp Then
            ' Zero is accepted; negative or non-numeric entries are replaced with the value stored
            ' by EditModeOn.
            If IsNumeric(fpCompFeeds.ActiveSheet.ActiveCell.Value) Then
                If CSng(fpCompFeeds.ActiveSheet.ActiveCell.Value) < 0 Then
                    fpCompFeeds.ActiveSheet.ActiveCell.Value = holdVal
                End If
            Else
                fpCompFeeds.ActiveSheet.ActiveCell.Value = holdVal
            End If
            TotalVal = 0
            newVal = 0

            ' Rows are summed in the edited column until the row tagged with the localised Total
            ' text. That row receives the sum, and maxRow is set two rows above it, so the row
            ' just above Total gets no percentage. If no Total row exists, maxRow stays 0.
            For I = 0 To fpCompFeeds.ActiveSheet.Rows.Count - 1
                If Trim(CStr(fpCompFeeds.ActiveSheet.Rows.Item(I).Tag)) = RM.GetString("Total") Then
                    'on the Total row write the total amount and save the last feed row
                    fpCompFeeds.Sheets(0).Cells(I, curCol).Value = TotalVal
                    maxRow = I - 2
                Else
                    TotalVal = TotalVal + CSng(fpCompFeeds.Sheets(0).Cells(I, curCol).Value)
                End If
            Next I
            ' For example, amounts 30 and 10 give TotalVal 40, so 75 and 25 are written to column
            ' curCol + 2.
            If TotalVal > 0 Then
                'calc % total values
                For I = 0 To maxRow
                    'calc %value record
                    newVal = CSng(fpCompFeeds.ActiveSheet.Cells(I, curCol).Value) / TotalVal * 100
                    fpCompFeeds.Sheets(0).Cells(I, curCol + 2).Value = newVal
                Next
            Else
                ' A zero total sets every percentage to 0 instead of dividing by zero.
                For I = 0 To maxRow
                    fpCompFeeds.Sheets(0).Cells(I, curCol + 2).Value = 0
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads column 1 of the feed grid and saves those quantities unchanged as the composite's
    ''' amounts. It also totals each quantity divided by its feed's dry-matter fraction to get the
    ''' figure shown in nudAFAmt. It returns False when no composite is selected or when that total
    ''' exceeds 100,000, and in both cases nothing is saved. It returns True after saving and
    ''' refreshing the screen.
    ''' </summary>
    Public Function EditComposite_DMamts() As Boolean
        Dim Comp As clsComposite
        Dim NewDM As Single
        Dim cFeed As clsFeed = Nothing
        Dim cComp As clsComposite = Nothing
        Dim isComp As Boolean = False
        Dim Qty As Single

        Dim Feeds As New ArrayList
        Dim Amounts As New List(Of Single)

        Dim TotalAFamt As Single = 0
        Dim Design_DMtot As Single = 0

        If selComp <> "" Then
            Comp = FarmDB_Get_Composite(Farm(selComp))

            'look through composites feeds (all rows)
            For i As Integer = 0 To fpCompFeeds.Sheets(0).Rows.Count - 3
                If Trim(CStr(fpCompFeeds.ActiveSheet.Rows.Item(i).Tag)) = "" Then
                    'not a Feed or Composite row
                    Exit For
                Else
                    ' Each row's Tag is the key into Comp.Feeds. The entry can be a plain feed or
                    ' a nested composite, and both provide a DM percentage.
                    If TypeOf Comp.Feeds(fpCompFeeds.ActiveSheet.Rows.Item(i).Tag) Is clsFeed Then
                        cFeed = CType(Comp.Feeds(fpCompFeeds.ActiveSheet.Rows.Item(i).Tag), clsFeed)
                        Feeds.Add(cFeed)
                        isComp = False
                    ElseIf TypeOf Comp.Feeds(fpCompFeeds.ActiveSheet.Rows.Item(i).Tag) Is clsComposite Then
                        cComp = CType(Comp.Feeds(fpCompFeeds.ActiveSheet.Rows.Item(i).Tag), clsComposite)
                        Feeds.Add(cComp)
                        isComp = True
                    End If
                    'extract actual amount
                    Qty = CSng(fpCompFeeds.Sheets(0).Cells(i, 1).Value)

                    Amounts.Add(Qty)

                    'prepare a values array for conversion
                    If isComp = False Then
                        ' For example, 5 in column 1 with DM 50 gives 5 / 0.5 = 10. A DM of 0
                        ' gives Infinity in Single arithmetic, which then fails the 100,000 check.
                        NewDM = Qty / (cFeed.DM / 100)
                    Else
                        NewDM = Qty / (cComp.DM / 100)
                    End If

                    TotalAFamt += Qty
                    Design_DMtot += NewDM
                End If
            Next

            ' The check runs before any save, so an oversized mix leaves the stored composite
            ' unchanged.
            If Design_DMtot > 100000 Then
                'there is a max limit of 100,000 kg because the Access Db stores single (32 bits) which can
                'only hold up to 6 decimal places. (which IS discarded in later action calculations)
                Return False
            End If

            'retain for later assignment when stored
            Dim myName, mySource, mySourceID, myMillID As String

            myName = GetFeedName(selComp)
            mySource = GetSource(selComp)
            mySourceID = GetSourceID(selComp)
            myMillID = GetMill_ID(selComp)

            ' Feeds and Amounts were filled together in row order, so index n in one matches index
            ' n in the other.
            Action__Edit_Farm_Composite(myName, mySource, mySourceID, myMillID,
                                        Feeds, Amounts,
                                        "", Action_Caller.Composites_Screen)

            'refresh local comp with (revised) composites data (which includes Design DM value)
            Comp = New clsComposite(FarmDB_Get_Composite(Farm(selComp)))


            DeltaAFamt = True 'set flag to skip autofilter first click reset of AF

            ' The converted total, not the column 1 sum, becomes the value shown in the amount
            ' box.
            Design_AFamt = Design_DMtot

            ' Totals below 1 get three decimal places and a minimum of 0.001, or 0 when the total
            ' is 0. For example, 0.25 shows as 0.250. Totals of 1 or more use whole numbers with a
            ' minimum of 1.
            If Design_AFamt < 1 Then
                nudAFAmt.Minimum = If(Design_AFamt > 0, 0.001D, 0D)
                nudAFAmt.DecimalPlaces = 3
            ElseIf Design_AFamt >= 1 Then
                nudAFAmt.Minimum = 1
                nudAFAmt.DecimalPlaces = 0
            End If
            ' Minimum and DecimalPlaces are set before Value so that a small total lies inside the
            ' allowed range when it is assigned.
            nudAFAmt.Value = CDec(Design_AFamt)

            btnAdjustAmounts.Text = RM.GetString("Set Amounts")
            ' Centres the button horizontally in panButtons after its text changes.
            btnAdjustAmounts.Left = CInt((panButtons.Width - btnAdjustAmounts.Width) / 2)
            btnRemoveFeeds_and_Cancel.Text = RM.GetString("Remove Feeds")
            btnRemoveFeeds_and_Cancel.Visible = True

            ' The grid is rebuilt from the reloaded composite, and the weighted averages are then
            ' recomputed from that grid.
            SetUp_Comp_Feeds_Grid(Comp)

            'update weighted averages
            SetUp_Weighted_Averages()

            ' Only this function, not EditComposite_AFamts, re-enables the feedbank grid.
            Me.fpFeedbankFeeds.Enabled = True
            Return True
        End If
    End Function

    ''' <summary>
    ''' Works in the opposite direction to EditComposite_DMamts. It reads column 2, multiplies each
    ''' value by its feed's dry-matter fraction, saves the products as the amounts, and totals the
    ''' raw column 2 values for the amount box. For example, 10 at DM 50 saves 5 and adds 10 to the
    ''' total. The return values and the 100,000 limit are the same as in EditComposite_DMamts.
    ''' </summary>
    Public Function EditComposite_AFamts() As Boolean
        Dim Comp As clsComposite
        Dim NewDM As Single
        Dim cFeed As clsFeed = Nothing
        Dim cComp As clsComposite = Nothing
        Dim isComp As Boolean = False
        Dim Qty As Single

        Dim Feeds As New ArrayList
        Dim Amounts As New List(Of Single)

        Dim TotalAFamt As Single = 0
        Dim Design_DMtot As Single = 0

        If selComp <> "" Then
            Comp = FarmDB_Get_Composite(Farm(selComp))

            'look through composites feeds (all rows)
            For i As Integer = 0 To fpCompFeeds.Sheets(0).Rows.Count - 3
                If Trim(CStr(fpCompFeeds.ActiveSheet.Rows.Item(i).Tag)) = "" Then
                    'not a Feed or Composite row
                    Exit For
                Else
                    If TypeOf Comp.Feeds(fpCompFeeds.ActiveSheet.Rows.Item(i).Tag) Is clsFeed Then
                        cFeed = CType(Comp.Feeds(fpCompFeeds.ActiveSheet.Rows.Item(i).Tag), clsFeed)
                        'retain for later assignment when stored
                        Feeds.Add(cFeed)
                        isComp = False
                    ElseIf TypeOf Comp.Feeds(fpCompFeeds.ActiveSheet.Rows.Item(i).Tag) Is clsComposite Then
                        cComp = CType(Comp.Feeds(fpCompFeeds.ActiveSheet.Rows.Item(i).Tag), clsComposite)
                        'retain for later assignment when stored
                        Feeds.Add(cComp)
                        isComp = True
                    End If

                    Qty = CSng(fpCompFeeds.Sheets(0).Cells(i, 2).Value)
                    'prepare a values array for conversion

                    If isComp = False Then
                        NewDM = Qty * (cFeed.DM / 100)
                    Else
                        NewDM = Qty * (cComp.DM / 100)
                    End If

                    'add the amount to the array and total it
                    Amounts.Add(NewDM)

                    TotalAFamt += NewDM
                    ' The raw column 2 value is totalled, so the amount box shows the same units
                    ' in both edit functions.
                    Design_DMtot += Qty
                End If
            Next

            If Design_DMtot > 100000 Then
                'there is a max limit of 100,000 kg because the Access Db stores single (32 bits) which can
                'only hold up to 6 decimal places. (which IS discarded in later action calculations)
                Return False
            End If

            'retain for later assignment when stored
            Dim myName, mySource, mySourceID, myMillID As String

            myName = GetFeedName(selComp)
            mySource = GetSource(selComp)
            mySourceID = GetSourceID(selComp)
            myMillID = GetMill_ID(selComp)

            Action__Edit_Farm_Composite(myName, mySource, mySourceID, myMillID,
                                        Feeds, Amounts,
                                        "", Action_Caller.Composites_Screen)

            'refresh local comp with (revised) composites data (which includes Design DM value)
            Comp = New clsComposite(FarmDB_Get_Composite(Farm(selComp)))


            DeltaAFamt = True 'set flag to skip autofilter first click reset of AF

            Design_AFamt = Design_DMtot

            If Design_AFamt < 1 Then
                nudAFAmt.Minimum = If(Design_AFamt > 0, 0.001D, 0D)
                nudAFAmt.DecimalPlaces = 3
            ElseIf Design_AFamt >= 1 Then
                nudAFAmt.Minimum = 1
                nudAFAmt.DecimalPlaces = 0
            End If
            nudAFAmt.Value = CDec(Design_AFamt)


            btnAdjustAmounts.Text = RM.GetString("Set Amounts")
            btnAdjustAmounts.Left = CInt((panButtons.Width - btnAdjustAmounts.Width) / 2)

            btnRemoveFeeds_and_Cancel.Text = RM.GetString("Remove Feeds")
            btnRemoveFeeds_and_Cancel.Visible = True

            SetUp_Comp_Feeds_Grid(Comp)

            'update weighted averages
            SetUp_Weighted_Averages()

            Return True
        End If
    End Function


    Private Sub btnCreateComposite_Click(sender As Object, e As EventArgs) Handles btnCreateComposite.Click

        Dim myDict As New Hashtable
        Dim newFeedName As String

        newFeedName = InputBox(RM.GetString("EnterNewCompositeName_msg"), RM.GetString("Create New Mix"))

        ' A blank entry, which is also what InputBox returns on Cancel, creates nothing.
        If Trim(newFeedName) <> "" Then

            If Farm.FeedIDs.Contains(newFeedName) Then

                MsgBox(RM.GetString("CompositeNameAlreadyExists_msg"), MsgBoxStyle.Information, RM.GetString("Invalid Mix Name"))
                Exit Sub
            ElseIf IsValidFeedName(newFeedName, True) = False Then
                MsgBox(RM.GetString("InvalidCharactersUsed") & vbCrLf & vbCrLf &
                       RM.GetString("Please select another."), MsgBoxStyle.Information, RM.GetString("Invalid Mix Name"))
                Exit Sub
            End If

            Dim myUserID As String = My.Settings.UserID

            Dim myID As String = ""
            Dim myMillID As String = DefaultMillID

            newFeedName = Trim(newFeedName)
            ' The ID is "C" followed by the two-digit day, hour and minute. For example, the 7th
            ' at 09:05 gives "C070905", so two composites created in the same minute get the same
            ' ID.
            myID = "C" & Format(Now.Day, "00") & Format(Now.Hour, "00") & Format(Now.Minute, "00")

            Dim newFeedID As String
            ' The feed ID is built from the same four values passed to the new composite, so SetUp
            ' can select the composite once the transfer has added it to the farm.
            newFeedID = GetFeedID(newFeedName, myUserID, myID, myMillID)

            Dim newComp As New clsComposite(newFeedName, myUserID, myID, myMillID)
            Action__Transfer_Feed_To_Farm(newComp, Action_Caller.Composites_Screen, False)

            SetUp(newFeedID)

        End If
    End Sub

    Private Sub btnRenameComposite_Click(sender As Object, e As EventArgs) Handles btnRenameComposite.Click

        Dim theSource As String
        Dim theUserID As String
        Dim theSourceID As String
        Dim theMill_ID As String

        Dim ucName As String
        Dim newUCname As String

        If Not IsNothing(Comp) Then

            newUCname = Comp.Name
            ucName = Comp.Name

            theSource = Comp.Source
            theUserID = My.Settings.UserID
            theSourceID = Comp.SourceID
            theMill_ID = Comp.Mill_ID

            'Only send to Rename if the name excludes invalid characters.

            Dim accepted As Boolean = False

            ' OrElse stops evaluating at the first true condition. The unlock prompt therefore
            ' appears only when the mix's source differs from UserID and confirmation is switched
            ' on, and any answer except Cancel continues.
            If theSource = UserID OrElse My.Settings.ConfirmFeedUnlocking = False OrElse
                    MsgBox(RM.GetString("This mix must be unlocked before it can be renamed, which will irrevocably set its Source to your User-ID.") & vbCrLf & vbCrLf &
                            RM.GetString("Do you wish to continue?"),
                            MsgBoxStyle.OkCancel Or MsgBoxStyle.Question,
                            RM.GetString("Confirm Mix Unlocking")) <> MsgBoxResult.Cancel Then

                ' The user is asked again until the name is unused and valid. A blank entry leaves
                ' the sub without renaming.
                While accepted = False

                    newUCname = InputBox(RM.GetString("Enter New Mix Name") & ":")

                    If Trim(newUCname) = "" Then
                        'user cancel
                        Exit Sub
                    ElseIf Farm.FeedIDs.Contains(newUCname) Then

                        MsgBox(RM.GetString("CompositeNameAlreadyExists_msg"), MsgBoxStyle.Information, RM.GetString("Invalid Mix Name"))
                    ElseIf IsValidFeedName(newUCname, True) = False Then
                        MsgBox(RM.GetString("InvalidCharactersUsed") & vbCrLf & vbCrLf &
                               RM.GetString("Please select another."), MsgBoxStyle.Information, RM.GetString("Invalid Mix Name"))
                    Else
                        accepted = True
                    End If

                End While

                ' The old identity uses the mix's current source and the new one uses the user's
                ' ID. Source ID and mill stay the same, which is why both appear on each side.
                Action__Rename_Feed("Farm",
                        ucName, theSource, theSourceID, theMill_ID,
                        newUCname, theUserID, theSourceID, theMill_ID,
                        Action_Caller.Composites_Screen)

                ' The new feed ID is built from the new name and the user ID so that SetUp
                ' reselects the renamed mix.
                Dim newFeedID As String = GetFeedID(newUCname, theUserID, theSourceID, theMill_ID)

                SetUp(newFeedID)
            End If
        End If
    End Sub

    Private Sub btnDeleteComposite_Click(sender As Object, e As EventArgs) Handles btnDeleteComposite.Click
        If Not IsNothing(Comp) Then

            Dim inUse As Boolean = False
            Dim RecNames As String = ""
            Dim NumRecs As Integer = 0

            Dim confTxt As String

            ' Every farm recipe is checked for selComp, and the names of the recipes using it are
            ' joined with ", " for the message.
            If Farm.Recipes.Count > 0 Then
                For i As Integer = 0 To Farm.Recipes.Count - 1
                    If FarmDB_Get_Recipe(Farm.Recipes(i)).Composite_Present(selComp) Then
                        inUse = True
                        If NumRecs > 0 Then RecNames = RecNames & ", "
                        RecNames = RecNames & Farm.Recipes(i)
                        NumRecs += 1
                    End If
                Next
            End If

            If inUse Then
                RecNames = RecNames.TrimEnd(New Char() {","c, " "c})


                ' The message changes between singular and plural wording depending on how many
                ' groups use the mix, and the delete is blocked in both cases.
                If NumRecs = 1 Then
                    confTxt = RM.GetString("This mix is currently used by the group:") & vbCrLf & vbCrLf &
                        "   " & RecNames & "." & vbCrLf & vbCrLf &
                        RM.GetString("Please remove it from this group's ration and try again.")
                Else
                    confTxt = RM.GetString("This mix is currently used by the following groups:") & vbCrLf & vbCrLf &
                        "   " & RecNames & "." & vbCrLf & vbCrLf &
                        RM.GetString("Please remove it from these groups' rations and try again.")
                End If
                MsgBox(confTxt, MsgBoxStyle.Information, RM.GetString("Cannot Delete Mix"))
            Else
                ' The irreversible-delete confirmation is shown only when the ConfirmFeedRemoval
                ' setting is on. Otherwise the delete goes ahead straight away.
                If My.Settings.ConfirmFeedRemoval Then

                    confTxt = RM.GetString("Are you sure you wish to delete the mix:") & " " & vbCrLf & vbCrLf &
                        vbTab & selComp & "?" & vbCrLf & vbCrLf &
                        RM.GetString("This action is NOT recoverable.")

                    If MsgBox(confTxt, MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical, RM.GetString("Confirm Mix Delete")) = MsgBoxResult.Cancel Then
                        Exit Sub
                    End If
                End If

                ' The mix's identity is copied from Comp before the delete so the action receives
                ' the values it had beforehand.
                Dim theName As String = Comp.Name
                Dim theSource As String = Comp.Source
                Dim theSourceID As String = Comp.SourceID
                Dim theMillID As String = Comp.Mill_ID

                Action__Delete_Feed("Farm",
                                    theName, theSource, theSourceID, theMillID,
                                    Action_Caller.Composites_Screen)

                ' An empty ID reloads the screen with no composite selected.
                SetUp("")
            End If

        End If
    End Sub

    Private Sub btnReorderComposites_Click(sender As Object, e As EventArgs) Handles btnReorderComposites.Click

        ' The reorder dialog is modal and receives CompID_List. After it closes, SetUp reloads the
        ' screen and keeps the current selection.
        Dim theOrderForm As New frmReorderComposites(CompID_List)
        theOrderForm.ShowDialog()
        theOrderForm.Dispose()

        SetUp(selComp)
    End Sub

    Private Sub frmCompositeFeeds_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        ' Refreshes the Farm Feeds screen, if it is open, so that it shows changes made here.
        If Not Farm_Feeds_Screen Is Nothing Then
            Farm_Feeds_Screen.SetUp()
        End If

        Try
            ' Clearing the shared reference lets the next request create a new Composites screen.
            Composites_Screen = Nothing
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tsmCompositeAnalysisReport_Click(sender As Object, e As EventArgs) Handles tsmCompositeAnalysisReport.Click
        ' The selected farm feed is cast to clsComposite, so this assumes selComp names a
        ' composite. The report form is set up, shown modally and disposed.
        Dim NutriReportForm As New frmCompositeAnalysisReport(CType(FarmDB_Get_Feed(Farm(selComp)), clsComposite))
        NutriReportForm.SetUp()
        NutriReportForm.ShowDialog()
        NutriReportForm.Dispose()

        ' After the report closes, the print preview's outline pane is hidden and the preview is
        ' brought to the front.
        ppdFeedAnalysis.PreviewOutlineView.Visible = False
        ppdFeedAnalysis.BringToFront()
    End Sub

End Class
