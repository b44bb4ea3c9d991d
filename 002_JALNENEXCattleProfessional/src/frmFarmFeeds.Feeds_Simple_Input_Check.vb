' Validates and applies edits made in the simple farm-feeds grid, and loads the feed list for the
' expanded view. For an edited cell, the code picks a feed field from the cell's column and
' compares the new value with the prior value kept in Feeds_Simple_holdVal. If the value really
' changed, it calls the rename or edit actions using the feed key parts read from column 4 of the
' same row. It then swaps a fresh Fd record into Feeds_Simple_Feeds at the same position, so the
' list stays aligned with the grid rows. The returned string tells the caller to ignore ("EXIT"),
' accept ("OK") or undo ("CANCEL") the edit, or gives a message to show.
Imports System.Threading.Thread
Imports JALNENEX.Cattle.Professional.mod_Actions
Imports JALNENEX.Cattle_Class_Library
Imports AppVersionCheck
Imports DevComponents.DotNetBar
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports GrapeCity.Spreadsheet
Imports GrapeCity.Spreadsheet.Data
Imports GrapeCity.Spreadsheet.Drawing
Imports MathNet.Numerics
Imports SprightlySoft.AWS
Imports System.Runtime.InteropServices

Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form

#Region "Self-Declarations"

    ''' <summary>
    ''' Filled by SetUp_Feeds_Expanded_View with the farm's feeds of the feed type stored in
    ''' My.Settings.FarmFeeds_FeedType.
    ''' </summary>
    Private Feeds_Expanded_Feeds As ArrayList

#End Region

#Region "Simple View"

    ''' <summary>
    ''' Expects Feeds_Simple_holdVal to hold the cell's value from before the edit. That value is
    ''' used both to detect a change and as the old value passed to the edit actions. Any result
    ''' other than "EXIT", "OK" or "CANCEL" is a message built from resource strings.
    ''' </summary>
    Public Function Feeds_Simple_Input_Check(ByVal FFCell As Cell) As String

        Dim TempVal As String = ""
        Dim NewVal As Object
        Dim r As Integer = FFCell.Row.Index
        Dim c As Integer = FFCell.Column.Index

        ' Column 4 holds the feed's key, and the four Get calls split it into the parts that the
        ' rename and edit actions need.
        Dim TempKey As String = fpFeeds_Simple.ActiveSheet.Cells(r, 4).Text

        Dim FeedName = GetFeedName(TempKey)
        Dim Source = GetSource(TempKey)
        Dim SourceID = GetSourceID(TempKey)
        Dim Mill_ID = GetMill_ID(TempKey)

        ' Only these columns are editable fields; any other column leaves TempVal empty, which
        ' makes the function return "EXIT" below.
        Select Case c
            Case 5
                TempVal = "Feed Name"
            Case 9
                TempVal = "DM"
            Case 11
                TempVal = "WorkingPrice"
            Case 12
                TempVal = "WorkingPricePer100"
            Case 13
                TempVal = "WorkingPriceAF"
            Case 14
                TempVal = "WorkingPriceDM"
            Case 15
                TempVal = "Purchased"
        End Select

        NewVal = fpFeeds_Simple.ActiveSheet.Cells(r, c).Value

        ' While the grid is being filled, value changes are not user edits, so nothing is applied.
        If SettingUp Then
            Return "EXIT"
        ElseIf TempVal = "" Then
            Return "EXIT"
        ElseIf TypeName(NewVal) = TypeName(Feeds_Simple_holdVal) Then
            If NewVal <> Feeds_Simple_holdVal Then
            Else
                Return "OK"
            End If
        ElseIf IsNumeric(NewVal) And IsNumeric(Feeds_Simple_holdVal) Then
            If NewVal <> Feeds_Simple_holdVal Then
            Else
                Return "OK"
            End If
        ElseIf TempVal <> "Edited By" Then
            Return "EXIT"
        End If


        TempVal = CultureNeutralVal(TempVal)

        ' Only non-numeric input is normalised, so numbers reach the arithmetic below unchanged.
        If Not IsNumeric(NewVal) Then
            NewVal = CultureNeutralVal(NewVal)
        End If

        Select Case TempVal

            Case "Feed Name"
                Dim NewBy = My.Settings.UserID
                ' The old name comes from the held cell value, not from the key. The held value is
                ' saved in holder so each cancel path can put it back.
                FeedName = Feeds_Simple_holdVal
                NewVal = Trim(NewVal)

                Dim holder As Object
                holder = Feeds_Simple_holdVal

                ' A feed whose Source is not the current user must be unlocked first. The prompt
                ' appears only when ConfirmFeedUnlocking is on, and otherwise the rename goes
                ' ahead without asking.
                If Source <> UserID Then
                    If My.Settings.ConfirmFeedUnlocking Then
                        If MsgBox(RM.GetString("This feed must be unlocked before it can be renamed, which will irrevocably set its Source to your User-ID.") & ControlChars.NewLine _
                                  & ControlChars.NewLine _
                                  & RM.GetString("Do you wish to continue?"), MsgBoxStyle.OkCancel + MsgBoxStyle.Question,
                                  RM.GetString("Confirm Feed Unlocking")) = MsgBoxResult.Cancel Then
                            Feeds_Simple_holdVal = holder
                            Return "CANCEL"
                        End If

                    End If

                    If Not IsValidString(NewVal, False, Nothing, False) Then
                        Return RM.GetString("InvalidCharactersUsed") & ControlChars.NewLine & ControlChars.NewLine _
                                & RM.GetString("Please select another.")
                    Else
                        ' For a locked feed, the new ID is built with the current user as Source.
                        ' A match therefore means an unlocked copy with that name already exists
                        ' on the farm.
                        If Farm.FeedIDs.Contains(GetFeedID(NewVal, NewBy, SourceID, Mill_ID)) Then
                            MsgBox(RM.GetString("UnlockedVersionOnFarm"), MsgBoxStyle.Information, RM.GetString("Invalid Feed Name"))
                            Feeds_Simple_holdVal = holder
                            Return "CANCEL"
                        End If
                    End If
                Else
                    If Farm.FeedIDs.Contains(GetFeedID(NewVal, NewBy, SourceID, Mill_ID)) Then
                        MsgBox(RM.GetString("A feed with this name already exists on this farm."), MsgBoxStyle.Information, RM.GetString("Invalid Feed Name"))
                        Feeds_Simple_holdVal = holder
                        Return "CANCEL"
                    End If
                End If

                If Not IsValidFeedName(NewVal, False) Then
                    Return RM.GetString("InvalidCharactersUsed") & ControlChars.NewLine _
                            & ControlChars.NewLine & RM.GetString("Please select another.")
                End If

                ' The old Source is passed as the current owner and NewBy as the new one, so a
                ' locked feed is renamed and unlocked in one action.
                Action__Rename_Feed("Farm", FeedName, Source, SourceID, Mill_ID, NewVal, NewBy, SourceID, Mill_ID, Action_Caller.Farm_Feeds_Screen, True, True)

                ' Mirrors the unlock in the grid by writing the user into column 6 and clearing
                ' the row header's cell type.
                If Source <> UserID Then
                    fpFeeds_Simple.Sheets(0).Cells(r, 6).Value = UserID
                    fpFeeds_Simple.Sheets(0).RowHeader.Rows(r).CellType = Nothing
                End If

                Dim Key As String = GetFeedID(FeedName, Source, SourceID, Mill_ID)
                Dim NewKey As String = GetFeedID(NewVal, NewBy, SourceID, Mill_ID)
                Dim Idx As Integer = -1

                ' The record is found through FeedIDs, not through the grid row r. The old key is
                ' rebuilt from the pre-rename name, so this search works only if FeedIDs still
                ' lists that key. If no entry matches, Idx stays -1 and the lists are left
                ' unchanged.
                For Ctr As Integer = 0 To FeedIDs.Count - 1
                    If FeedIDs(Ctr) = Key Then
                        Idx = Ctr
                        Exit For
                    End If
                Next

                If Idx >= 0 Then
                    ' The new record copies the old one under NewKey and takes the old one's
                    ' position. After the insert at Idx+1 and the removal at Idx, both lists keep
                    ' their order.
                    Dim FeedRecord As New Fd(Feeds_Simple_Feeds(Idx), NewKey)

                    'exploiting the fact that the renaming action generated the new FeedID
                    FeedIDs.Insert(Idx + 1, NewKey)
                    Feeds_Simple_Feeds.Insert(Idx + 1, FeedRecord)

                    FeedIDs.RemoveAt(Idx)
                    Feeds_Simple_Feeds.RemoveAt(Idx)
                End If

                ' The grid and the copy/delete/calculate buttons are refreshed from the updated
                ' FeedIDs. DoEvents lets the repaint run before control returns.
                Format_Feeds_Simple_Grid()
                SetUp_Copy_Delete_Calculate_Buttons(FeedIDs)
                System.Windows.Forms.Application.DoEvents()

            Case "DM"

                ' With DM pricing on, changing DM also moves the plain WorkingPrice. The new value
                ' is built from the per-weight DM price in column 14 times the new DM times 10,
                ' and is skipped if that gives NaN.
                If My.Settings.UseDMPricing Then
                    Dim OldPerTonnage_WP = RetrievePerTon(fpFeeds_Simple.ActiveSheet.Cells(r, 11).Value)
                    Dim NewPerTonnage_WP = DisplayPerTon(RetrievePerWeight(fpFeeds_Simple.ActiveSheet.Cells(r, 14).Value) * NewVal * 10)

                    If Not Double.IsNaN(NewPerTonnage_WP) Then
                        Action__Edit_Feed("Farm", FeedName, Source, SourceID, Mill_ID,
                                          "WorkingPrice", OldPerTonnage_WP, NewPerTonnage_WP, Action_Caller.Farm_Feeds_Screen, 100, True, True)
                    End If
                End If

                ' The DM edit itself is always recorded, with the held value converted to Single
                ' as the old value.
                Action__Edit_Feed("Farm", FeedName, Source, SourceID, Mill_ID, _
                                  TempVal, CSng(Feeds_Simple_holdVal), NewVal, _
                                  Action_Caller.Farm_Feeds_Screen, 100, True, True)

                ' Feeds_Simple_Feeds is indexed by grid row here, so row r and list item r must
                ' refer to the same feed. Inserting at r+1 before removing r puts the new record
                ' at r: for example, [A,B,C] with r=1 becomes [A,B,X,C] and then [A,X,C].
                Dim FeedRecord As New Fd(TempKey)

                ' Actually, because RowHeader for feedRecord must change, item replacement seems the only viable option. 
                Feeds_Simple_Feeds.Insert(r + 1, FeedRecord)
                Feeds_Simple_Feeds.RemoveAt(r)


            Case "Purchased"

                ' The checkbox value is converted to Boolean. The old value is read from the
                ' farm's feed record, not from Feeds_Simple_holdVal.
                Dim NewVal_Bool As Boolean = CBool(NewVal)

                Action__Edit_Feed("Farm", FeedName, Source, SourceID, Mill_ID, _
                                  TempVal, Farm(TempKey).Purchased, NewVal_Bool, _
                                  Action_Caller.Farm_Feeds_Screen, 100, True, True)


                Dim FeedRecord As New Fd(TempKey)
                ' Unlike the other cases, this record has the new value set directly, so the list
                ' holds the edited value even if Fd reads stored data.
                FeedRecord.Purchased = NewVal_Bool

                ' Actually, because RowHeader for feedRecord must change, item replacement seems the only viable option. 
                Feeds_Simple_Feeds.Insert(r + 1, FeedRecord)
                Feeds_Simple_Feeds.RemoveAt(r)

                Return "OK"

            Case Else

                ' The four price columns are scaled onto the same basis as the plain WorkingPrice
                ' column before being stored as "Working Price". For example, a metric per-100
                ' entry of 25 becomes 250, and an imperial AF entry of 0.05 becomes 100.
                If TempVal.Contains("WorkingPrice") Then
                    Dim isComposite = Farm(TempKey).IsComposite
                    Dim NewWorkingPrice, OldWorkingPrice As Single

                    If TempVal = "WorkingPrice" Then
                        NewWorkingPrice = CSng(NewVal)
                        OldWorkingPrice = CSng(Feeds_Simple_holdVal)

                    ElseIf TempVal = "WorkingPricePer100" Then
                        If My.Settings.Metric Then
                            NewWorkingPrice = NewVal * 10
                            OldWorkingPrice = Feeds_Simple_holdVal * 10
                        Else
                            NewWorkingPrice = NewVal * 20
                            OldWorkingPrice = Feeds_Simple_holdVal * 20
                        End If

                    ElseIf TempVal = "WorkingPriceAF" Then
                        If My.Settings.Metric Then
                            NewWorkingPrice = NewVal * 1000
                            OldWorkingPrice = Feeds_Simple_holdVal * 1000
                        Else
                            NewWorkingPrice = NewVal * 2000
                            OldWorkingPrice = Feeds_Simple_holdVal * 2000
                        End If

                    ElseIf TempVal = "WorkingPriceDM" Then
                        ' A DM-basis price is turned into an as-fed price using the feed's stored
                        ' DM. For example, a metric entry of 0.2 with DM 50 gives 0.2 * 1000 * 0.5
                        ' = 100. Composites read their DM through the composite lookup.
                        Dim DM As Single

                        If Not isComposite Then
                            DM = CType(FarmDB_Get_Feed(Farm(TempKey)), clsFeed).DM
                        Else
                            DM = FarmDB_Get_Composite(Farm(TempKey), Nothing).DM
                        End If

                        If My.Settings.Metric Then
                            NewWorkingPrice = NewVal * 1000 * (DM / 100)
                            OldWorkingPrice = Feeds_Simple_holdVal * 1000 * (DM / 100)
                        Else
                            NewWorkingPrice = NewVal * 2000 * (DM / 100)
                            OldWorkingPrice = Feeds_Simple_holdVal * 2000 * (DM / 100)
                        End If

                    Else
                        NewWorkingPrice = CSng(NewVal)
                        OldWorkingPrice = CSng(Feeds_Simple_holdVal)
                    End If


                    Dim SS = fpFeeds_Simple.Sheets(0)

                    If isComposite Then

                        ' For a mix whose price is still computed, editing the price first
                        ' switches on Independent Working Price and then stores the price. A
                        ' cancel at the prompt leaves both unchanged.
                        If Not (New clsComposite(FarmDB_Get_Composite(Farm(TempKey), Nothing))).IndependentWorkingPrice Then

                            If My.Settings.Confirm_Composite_IWP_Change Then
                                Dim currentWorkingPrice As Object = Feeds_Simple_holdVal

                                Dim TaskResult As eTaskDialogResult = TaskDialog.Show(CreateTaskDialogInfo(
                                    RM.GetString("Mix Independent Working Price"),
                                    eTaskDialogIcon.Information2,
                                    RM.GetString("Make Mix Price Editable?"),
                                    RM.GetString("IWP_1") & RM.GetString("IWP_2") & ControlChars.NewLine _
                                      & ControlChars.NewLine & RM.GetString("Do you wish to continue?") _
                                      & ControlChars.NewLine & ControlChars.NewLine & ControlChars.NewLine,
                                    eTaskDialogButton.Ok Or eTaskDialogButton.Cancel, eTaskDialogBackgroundColor.Default, commandCheckBox, ""))
                                ' Feeds_Simple_holdVal is set back to the value saved before the
                                ' dialog, so later code and the caller see the pre-edit value.
                                Feeds_Simple_holdVal = currentWorkingPrice

                                If TaskResult = eTaskDialogResult.Cancel Then
                                    Return "CANCEL"
                                End If

                                With fpFeeds_Simple.ActiveSheet.Cells(r, c)

                                    ' The cell is styled as an independently priced mix in black.
                                    ' This styling happens only when the confirmation setting is
                                    ' on.
                                    .CellType = Comp_IWP_CellType
                                    .ForeColor = Color.Black
                                End With
                            End If

                            'same price as working price, with independent working price set
                            Action__Edit_Feed("Farm", FeedName, Source, SourceID, Mill_ID,
                                              "Independent Working Price", False, True,
                                              Action_Caller.Farm_Feeds_Screen, 100, True, True)
                            Action__Edit_Feed("Farm", FeedName, Source, SourceID, Mill_ID,
                                              "Working Price", OldWorkingPrice, NewWorkingPrice,
                                              Action_Caller.Farm_Feeds_Screen, 100, True, True)

                            Dim FD0 As New Fd(TempKey)
                            FD0.WorkingPrice = RetrievePerTon(NewWorkingPrice)
                            ' Actually, because RowHeader for feedRecord must change, item replacement seems the only viable option. 
                            Feeds_Simple_Feeds.Insert(r + 1, FD0)
                            Feeds_Simple_Feeds.RemoveAt(r)

                        ElseIf NewVal < 0 Then

                            If My.Settings.Confirm_Composite_IWP_Change Then
                                Dim currentWorkingPrice As Object = Feeds_Simple_holdVal

                                Dim TaskResult As eTaskDialogResult = TaskDialog.Show(CreateTaskDialogInfo(
                                    RM.GetString("Mix Independent Working Price"),
                                    eTaskDialogIcon.Information2,
                                    RM.GetString("Compute Mix Price Automatically?"),
                                        RM.GetString("IWP_3") _
                                      & RM.GetString("IWP_4") _
                                      & ControlChars.NewLine _
                                      & RM.GetString("IWP_5") _
                                      & ControlChars.NewLine _
                                      & ControlChars.NewLine & RM.GetString("Do you wish to continue?") _
                                      & ControlChars.NewLine & ControlChars.NewLine & ControlChars.NewLine,
                                    eTaskDialogButton.Ok Or eTaskDialogButton.Cancel, eTaskDialogBackgroundColor.Default, commandCheckBox, ""))
                                Feeds_Simple_holdVal = currentWorkingPrice

                                If TaskResult = eTaskDialogResult.Cancel Then
                                    Return "CANCEL"
                                End If

                                With fpFeeds_Simple.ActiveSheet.Cells(r, c)

                                    .CellType = GetCellType("Price")
                                    .ForeColor = Color.Gray
                                End With
                            End If

                            ' Changed this to change the mixpricenon-composite mixes with IWP set() to false()
                            Action__Edit_Feed("Farm", FeedName, Source, SourceID, Mill_ID,
                                              "Independent Working Price", True, False,
                                              Action_Caller.Feeds_Screen, 100, True, True)

                            Dim FD0 As New Fd(TempKey)
                            ' The record gets the raw entered value here, without the
                            ' RetrievePerTon conversion used in the other branches.
                            FD0.WorkingPrice = CSng(NewVal)
                            ' Actually, because RowHeader for feedRecord must change, item replacement seems the only viable option. 
                            Feeds_Simple_Feeds.Insert(r + 1, FD0)
                            Feeds_Simple_Feeds.RemoveAt(r)
                        Else
                            ' A mix that already has an independent price and gets a non-negative
                            ' entry has its working price updated directly, as a plain feed does
                            ' below.
                            Action__Edit_Feed("Farm", FeedName, Source, SourceID, Mill_ID,
                                              "Working Price", OldWorkingPrice, NewWorkingPrice,
                                              Action_Caller.Feeds_Screen, 100, True, True)

                            Dim FD0 As New Fd(TempKey)
                            FD0.WorkingPrice = RetrievePerTon(NewWorkingPrice)
                            ' Actually, because RowHeader for feedRecord must change, item replacement seems the only viable option. 
                            Feeds_Simple_Feeds.Insert(r + 1, FD0)
                            Feeds_Simple_Feeds.RemoveAt(r)
                        End If
                    Else
                        Action__Edit_Feed("Farm", FeedName, Source, SourceID, Mill_ID,
                                          "Working Price", OldWorkingPrice, NewWorkingPrice,
                                          Action_Caller.Feeds_Screen, 100, True, True)

                        Dim FD1 As New Fd(TempKey)
                        FD1.WorkingPrice = RetrievePerTon(NewWorkingPrice)
                        ' Actually, because RowHeader for feedRecord must change, item replacement seems the only viable option. 
                        Feeds_Simple_Feeds.Insert(r + 1, FD1)
                        Feeds_Simple_Feeds.RemoveAt(r)

                    End If
                End If

        End Select

        ' Reached by the rename, DM and price cases once their actions have run. The cancel and
        ' message returns above end the function earlier.
        Return "OK"

    End Function

#End Region

#Region "Expanded View"


    ''' <summary>
    ''' The headers are set up first, and the list is loaded into Feeds_Expanded_Feeds before
    ''' SetUp_Feeds_Expanded_Tab runs.
    ''' </summary>
    Public Sub SetUp_Feeds_Expanded_View()

        SetUp_Feeds_Expanded_Grid_Headers()
        Feeds_Expanded_Feeds = FarmDB_Get_Feeds_By_FeedType(My.Settings.FarmFeeds_FeedType)

        SetUp_Feeds_Expanded_Tab()

    End Sub

#End Region

End Class
