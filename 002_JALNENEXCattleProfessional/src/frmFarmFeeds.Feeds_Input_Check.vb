' Validates and applies one edited cell of the expanded feeds grid, returning "OK" when the edit
' is accepted or nothing changed, "EXIT" for column 0 or a blank value, "CANCEL" when the user
' backs out of a prompt, and otherwise a message to show. The row index picks the feed through
' FeedIDs, and the column's Tag picks the branch: renaming, working price changes, or recomputing
' linked nutrient columns from other values in the same row. Other edits are then saved through
' Action__Edit_Feed, copied into the matching in-memory feed in Feeds_Expanded_Feeds, and followed
' by lipid and mass recomputation. Each path that reaches the final "OK" ends by updating
' composites that contain the feed. Change detection compares against Feeds_Expanded_holdVal, so
' that field must hold the pre-edit value before this runs.
Imports DevComponents.DotNetBar
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the row and column indexes of FFCell are used; the new value is read again from the
    ''' active sheet of fpFeeds_Expanded at those indexes.
    ''' </summary>
    Public Function Feeds_Input_Check(ByVal FFCell As Cell) As String

        Dim row As Integer = FFCell.Row.Index
        Dim col As Integer = FFCell.Column.Index

        ' FeedIDs runs parallel to the grid rows, so row n belongs to FeedIDs(n). The name, source
        ' and mill values read here form the key for every save below, and these lookups run
        ' before the SettingUp check.
        Dim ID As String = FeedIDs.Item(row)
        Dim Name As String = GetFeedName(ID)
        Dim Source As String = GetSource(ID)
        Dim SourceID As String = GetSourceID(ID)
        Dim MillID As String = GetMill_ID(ID)

        ' The column Tag, not the header text, chooses the branch. Several cases below reassign
        ' ColTag, so the column saved later can differ from the one the user edited.
        Dim ColTag As String = fpFeeds_Expanded.ActiveSheet.Columns(col).Tag

        Dim NewValue As Object = fpFeeds_Expanded.ActiveSheet.Cells(row, col).Value

        ' DM is passed to Action__Edit_Feed and is later used to turn a %DM entry back into the
        ' stored basis. It stays 1 unless an ADIP, NDIP or Lignin %DM edit sets it to the row's CP
        ' or NDF.
        Dim DM As Single = 1

        ' The pre-edit value is kept locally because the prompts below reassign
        ' Feeds_Expanded_holdVal, and the edit calls need the value from before the change.
        Dim holdValue As Object = Feeds_Expanded_holdVal

        ' While the grid is being filled, cell changes are accepted at once, with no checks or
        ' saves.
        If SettingUp Then Return "OK"
        If col = 0 Then Return "EXIT"
        If NewValue Is Nothing Or Trim(NewValue) = "" Then Return "EXIT"
        ' An unchanged value needs no work. When both values are numeric they are compared as
        ' Single, so 5 and 5.0 count as equal; otherwise they are compared as strings.
        If IsNumeric(NewValue) And IsNumeric(Feeds_Expanded_holdVal) Then
            If CSng(NewValue) = CSng(Feeds_Expanded_holdVal) Then Return "OK"
        Else
            If CStr(NewValue) = CStr(Feeds_Expanded_holdVal) Then
                Return "OK"
            End If
        End If

        Select Case ColTag
            Case "Feed Name"
                ' A rename gives the feed the current user's ID as its Source. That is why a feed
                ' whose Source is someone else must be confirmed as unlocked first.
                Dim NewSource As String = My.Settings.UserID
                ' The old name is taken from the held pre-edit cell text, and the old feed ID
                ' below is rebuilt from it.
                Name = Feeds_Expanded_holdVal
                NewValue = Trim(NewValue)
                ' xValue lets each cancel path put the held value back after a message box has
                ' been shown.
                Dim xValue As Object = Feeds_Expanded_holdVal
                If Not Source = UserID Then
                    ' With the confirmation setting off, the unlock goes ahead with no prompt.
                    If My.Settings.ConfirmFeedUnlocking = True Then
                        If MsgBox(RM.GetString("This feed must be unlocked before it can be renamed, which will irrevocably set its Source to your User-ID.") & vbCrLf & vbCrLf & _
                            RM.GetString("Do you wish to continue?"), _
                            MsgBoxStyle.OkCancel + MsgBoxStyle.Question, RM.GetString("Confirm Feed Unlocking")) = MsgBoxResult.Cancel Then
                            Feeds_Expanded_holdVal = xValue
                            Return "CANCEL"
                        End If
                    End If

                    ' This character check runs only when unlocking. IsValidFeedName below runs
                    ' for both branches.
                    If Not IsValidString(NewValue, False, Nothing, False) Then
                        Return RM.GetString("InvalidCharactersUsed") & vbCrLf & vbCrLf & _
                                RM.GetString("Please select another.")
                    End If

                    ' The candidate ID pairs the new name with the user's Source and keeps the old
                    ' SourceID and MillID. A match on the farm means an unlocked copy with this
                    ' name already exists.
                    Dim a_Feed_ID As String = GetFeedID(NewValue, NewSource, SourceID, MillID)
                    If Farm.FeedIDs.Contains(a_Feed_ID) Then
                        MsgBox(RM.GetString("UnlockedVersionOnFarm"), MsgBoxStyle.Information, RM.GetString("Invalid Feed Name"))
                        Feeds_Expanded_holdVal = xValue
                        Return "CANCEL"
                    End If

                Else
                    'Has Source = UserID
                    Dim a_Feed_ID As String = GetFeedID(NewValue, NewSource, SourceID, MillID)
                    ' For a feed the user already owns, the same ID check catches a duplicate name
                    ' on this farm.
                    If Farm.FeedIDs.Contains(a_Feed_ID) Then
                        MsgBox(RM.GetString("A feed with this name already exists on this farm."), MsgBoxStyle.Information, RM.GetString("Invalid Feed Name"))
                        Feeds_Expanded_holdVal = xValue
                        Return "CANCEL"
                    End If

                End If

                ' The name check happens after the duplicate checks, so a duplicate is reported
                ' before invalid characters in the own-feed branch.
                If Not IsValidFeedName(NewValue, False) Then
                    Return RM.GetString("InvalidCharactersUsed") & vbCrLf & vbCrLf & RM.GetString("Please select another.")
                End If

                ' Action__Rename_Feed performs the persistent rename. Any result other than "OK"
                ' is returned unchanged, and the grid, FeedIDs and the feed objects are left as
                ' they were.
                Dim Result As String = Action__Rename_Feed("Farm", Name, Source, SourceID, MillID, NewValue, NewSource, SourceID, MillID, Action_Caller.Feeds_Screen, True, True)
                If Not Result = "OK" Then Return Result

                If Not Source = UserID Then
                    ' Column 4 is set by fixed index, so the Source column must stay at that
                    ' position. The row header's cell type is cleared for a feed that has just
                    ' become the user's own.
                    Me.fpFeeds_Expanded.Sheets(0).Cells(row, 4).Value = UserID

                    fpFeeds_Expanded.Sheets(0).RowHeader.Rows(row).CellType = Nothing
                End If

                ' The old and new IDs are rebuilt from the same parts used for the rename, and the
                ' loop finds the old ID's position in FeedIDs.
                Dim theOldFeedID As String = GetFeedID(Name, Source, SourceID, MillID)
                Dim theNewFeedID As String = GetFeedID(NewValue, NewSource, SourceID, MillID)
                Dim theIndex As Integer = -1
                For i As Integer = 0 To FeedIDs.Count - 1
                    If FeedIDs.Item(i) = theOldFeedID Then
                        theIndex = i
                        Exit For
                    End If
                Next

                If theIndex >= 0 Then
                    ' Inserting after the old ID and then removing it puts the new ID at the same
                    ' index, which keeps rows and FeedIDs aligned. For example, with the old ID at
                    ' 3, the insert goes to 4, then 3 is removed and the new ID sits at 3.
                    FeedIDs.Insert(theIndex + 1, theNewFeedID)
                    FeedIDs.RemoveAt(theIndex)
                    ' Feeds_Expanded_Feeds is read at the same index as FeedIDs and holds either
                    ' clsFeed or clsComposite objects. The ID comparison means only an object that
                    ' really matches the old ID is renamed.
                    If TypeOf (Feeds_Expanded_Feeds.Item(theIndex)) Is clsFeed Then
                        If CType(Feeds_Expanded_Feeds.Item(theIndex), clsFeed).ID = theOldFeedID Then
                            CType(Feeds_Expanded_Feeds(theIndex), clsFeed).Name = NewValue
                            CType(Feeds_Expanded_Feeds(theIndex), clsFeed).Source = NewSource
                        End If
                    Else
                        If CType(Feeds_Expanded_Feeds.Item(theIndex), clsComposite).ID = theOldFeedID Then
                            CType(Feeds_Expanded_Feeds(theIndex), clsComposite).Name = NewValue
                            CType(Feeds_Expanded_Feeds(theIndex), clsComposite).Source = NewSource
                        End If
                    End If
                End If

                ' Grid formatting and the copy/delete/calculate buttons are rebuilt from the
                ' updated FeedIDs. DoEvents lets pending UI messages run before the method
                ' continues.
                Format_Feeds_Expanded_Grid()
                SetUp_Copy_Delete_Calculate_Buttons(FeedIDs)

                Application.DoEvents()

            ' Price edits are saved in this branch and are excluded from the generic save below.
            Case "Working Price", "Price"

                ' A composite's independence flag is read from a fresh clsComposite built from the
                ' farm database, not from the grid.
                If Farm.Feed(ID).IsComposite Then

                    ' When the composite is not independent, this branch switches it to an
                    ' independent working price set by the user.
                    If New clsComposite(FarmDB_Get_Composite(Farm.Feed(ID), Nothing)).IndependentWorkingPrice = False Then

                        If My.Settings.Confirm_Composite_IWP_Change = True Then

                            Dim yValue As Object = Feeds_Expanded_holdVal
                            ' Only Cancel stops the change; any other dialog result lets it go
                            ' ahead.
                            Dim Result = TaskDialog.Show( _
                                CreateTaskDialogInfo(RM.GetString("Mix Independent Working Price"), _
                            eTaskDialogIcon.Information, RM.GetString("Make Mix Price Editable?"), _
                                RM.GetString("IWP_1") & RM.GetString("IWP_2") & vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?") & vbCrLf & vbCrLf & vbCrLf, _
                                eTaskDialogButton.Ok + eTaskDialogButton.Cancel, _
                                eTaskDialogBackgroundColor.Default, commandCheckBox, ""))
                            ' The held value is restored after the dialog so the edit calls below
                            ' use the same old value.
                            Feeds_Expanded_holdVal = yValue
                            If Result = eTaskDialogResult.Cancel Then
                                Return "CANCEL"
                            End If
                            ' The cell is restyled to the editable composite price type in black
                            ' only inside the confirmation branch; with confirmation off, its cell
                            ' type is left unchanged.
                            With fpFeeds_Expanded.ActiveSheet.Cells(row, col)
                                .CellType = Comp_IWP_CellType
                                .ForeColor = Color.Black
                            End With

                        End If

                        ' Two edits are saved in order: the independence flag from False to True,
                        ' then the working price from the held value to the new one. Both pass 100
                        ' as the DM argument.
                        Action__Edit_Feed("Farm", Name, Source, SourceID, MillID, "Independent Working Price", False, True, Action_Caller.Farm_Feeds_Screen, 100, True, True)
                        Action__Edit_Feed("Farm", Name, Source, SourceID, MillID, "Working Price", holdValue, NewValue, Action_Caller.Farm_Feeds_Screen, 100, True, True)
                        ' The matching in-memory composite gets the same two changes.
                        ' RetrievePerTon converts the displayed price to the per-ton value stored
                        ' on the object.
                        For i As Integer = 0 To Feeds_Expanded_Feeds.Count - 1
                            If TypeOf (Feeds_Expanded_Feeds.Item(i)) Is clsComposite Then
                                If CType(Feeds_Expanded_Feeds(i), clsComposite).ID = ID Then
                                    CType(Feeds_Expanded_Feeds(i), clsComposite).IndependentWorkingPrice = True
                                    CType(Feeds_Expanded_Feeds(i), clsComposite).WorkingPrice = RetrievePerTon(NewValue)
                                    Exit For
                                End If
                            End If
                        Next
                    Else
                        ' For a composite that is already independent, a negative entry means
                        ' going back to computed pricing. Zero or any positive value is stored as
                        ' the new independent price.
                        If NewValue < 0 Then
                            ' going back to automatic computing of mix prices

                            If My.Settings.Confirm_Composite_IWP_Change = True Then

                                Dim yValue As Object = Feeds_Expanded_holdVal
                                Dim Result = TaskDialog.Show( _
                                    CreateTaskDialogInfo(RM.GetString("Mix Independent Working Price"), _
                                eTaskDialogIcon.Information, RM.GetString("Compute Mix Price Automatically?"), _
                                    RM.GetString("IWP_3") & RM.GetString("IWP_4") & vbCrLf & RM.GetString("IWP_5") & vbCrLf & vbCrLf & RM.GetString("Do you wish to continue?") & vbCrLf & vbCrLf & vbCrLf, _
                                    eTaskDialogButton.Ok + eTaskDialogButton.Cancel, _
                                    eTaskDialogBackgroundColor.Default, commandCheckBox, ""))
                                Feeds_Expanded_holdVal = yValue
                                If Result = eTaskDialogResult.Cancel Then
                                    Return "CANCEL"
                                End If
                                ' On confirmation the cell goes back to the standard price cell
                                ' type, shown in gray.
                                With fpFeeds_Expanded.ActiveSheet.Cells(row, col)
                                    .CellType = GetCellType("Price")
                                    .ForeColor = Color.Gray
                                End With

                            End If

                            ' Only the flag is saved here; no price is written, and the object's
                            ' WorkingPrice keeps its previous value.
                            Action__Edit_Feed("Farm", Name, Source, SourceID, MillID, "Independent Working Price", True, False, Action_Caller.Feeds_Screen, 100, True, True)
                            For i As Integer = 0 To Feeds_Expanded_Feeds.Count - 1
                                If TypeOf (Feeds_Expanded_Feeds.Item(i)) Is clsComposite Then
                                    If CType(Feeds_Expanded_Feeds(i), clsComposite).ID = ID Then
                                        CType(Feeds_Expanded_Feeds(i), clsComposite).IndependentWorkingPrice = False
                                        Exit For
                                    End If
                                End If
                            Next
                        Else
                            ' The new independent price is saved and copied, converted per ton,
                            ' into the matching composite object.
                            Action__Edit_Feed("Farm", Name, Source, SourceID, MillID, "Working Price", holdValue, NewValue, Action_Caller.Feeds_Screen, 100, True, True)
                            For i As Integer = 0 To Feeds_Expanded_Feeds.Count - 1
                                If TypeOf (Feeds_Expanded_Feeds.Item(i)) Is clsComposite Then
                                    If CType(Feeds_Expanded_Feeds(i), clsComposite).ID = ID Then
                                        CType(Feeds_Expanded_Feeds(i), clsComposite).WorkingPrice = RetrievePerTon(NewValue)
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                    End If
                Else
                    ' A plain feed's price is saved directly, and its clsFeed object gets the
                    ' per-ton value.
                    Action__Edit_Feed("Farm", Name, Source, SourceID, MillID, "Working Price", holdValue, NewValue, Action_Caller.Feeds_Screen, 100, True, True)

                    For i As Integer = 0 To Feeds_Expanded_Feeds.Count - 1
                        If TypeOf (Feeds_Expanded_Feeds.Item(i)) Is clsFeed Then
                            If CType(Feeds_Expanded_Feeds(i), clsFeed).ID = ID Then
                                CType(Feeds_Expanded_Feeds(i), clsFeed).WorkingPrice = RetrievePerTon(NewValue)
                                Exit For
                            End If
                        End If
                    Next
                End If

            ' A CP change rescales the row's ADIP and NDIP %DM cells from their %CP values. For
            ' example, ADIP 10 %CP at CP 20 gives 10 × 20/100 = 2 %DM. CP itself is saved by the
            ' generic save below.
            Case "CP (%DM)"
                Dim percent As Single = NewValue

                ' A value of -1 means the column was not found; the search stops once both values
                ' have been read.
                Dim ADIP As Single = -1
                Dim NDIP As Single = -1
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "ADIP (%CP)" Then
                        ADIP = fpFeeds_Expanded.Sheets(0).Cells(row, i).Value
                    End If
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "NDIP (%CP)" Then
                        NDIP = fpFeeds_Expanded.Sheets(0).Cells(row, i).Value
                    End If
                    If ADIP >= 0 And NDIP >= 0 Then Exit For
                Next

                ' NumSheets reaches 2 once both target columns on this sheet have been written,
                ' which ends the loop.
                Dim NumSheets As Integer = 0
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "ADIP (%DM)" Then
                        fpFeeds_Expanded.Sheets(0).Cells(row, i).Value = ADIP * (percent / 100)
                        NumSheets += 1
                    End If
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "NDIP (%DM)" Then
                        fpFeeds_Expanded.Sheets(0).Cells(row, i).Value = NDIP * (percent / 100)
                        NumSheets += 1
                    End If
                    If NumSheets = 2 Then Exit For
                Next
                NumSheets = 0
                ' Sheet 1 holds its own ADIP and NDIP %DM cells, so the same values are written
                ' there in a separate scan.
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(1).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(1).Columns(i).Tag = "ADIP (%DM)" Then
                        fpFeeds_Expanded.Sheets(1).Cells(row, i).Value = ADIP * (percent / 100)
                        NumSheets += 1
                    End If
                    If fpFeeds_Expanded.Sheets(1).Columns(i).Tag = "NDIP (%DM)" Then
                        fpFeeds_Expanded.Sheets(1).Cells(row, i).Value = NDIP * (percent / 100)
                        NumSheets += 1
                    End If
                    If NumSheets = 2 Then Exit For
                Next
            ' An NDF change recomputes Lignin %DM as Lignin %NDF × NDF/100. For example, 8 %NDF at
            ' NDF 40 gives 3.2 %DM, written on sheets 0 and 2.
            Case "NDF (%DM)"
                Dim AmtEntered As Single = NewValue
                Dim Lignin As Single = -1
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "Lignin (%NDF)" Then
                        Lignin = fpFeeds_Expanded.Sheets(0).Cells(row, i).Value
                        Exit For
                    End If
                Next
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "Lignin (%DM)" Then
                        fpFeeds_Expanded.Sheets(0).Cells(row, i).Value = Lignin * (AmtEntered / 100)
                        Exit For
                    End If
                Next
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(2).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(2).Columns(i).Tag = "Lignin (%DM)" Then
                        fpFeeds_Expanded.Sheets(2).Cells(row, i).Value = Lignin * (AmtEntered / 100)
                    End If
                Next
            ' ADIP %DM is ADIP %CP × CP/100. For example, 10 %CP at CP 18 gives 1.8, written to
            ' the %DM cells on sheets 0 and 1.
            Case "ADIP (%CP)"
                Dim AmtEntered As Single = NewValue
                Dim CP As Single
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "CP (%DM)" Then
                        CP = fpFeeds_Expanded.Sheets(0).Cells(row, i).Value
                        Exit For
                    End If
                Next
                Dim ADIP_CP As Single = AmtEntered * (CP / 100)
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "ADIP (%DM)" Then
                        fpFeeds_Expanded.Sheets(0).Cells(row, i).Value = ADIP_CP
                        Exit For
                    End If
                Next
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(1).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(1).Columns(i).Tag = "ADIP (%DM)" Then
                        fpFeeds_Expanded.Sheets(1).Cells(row, i).Value = ADIP_CP
                        Exit For
                    End If
                Next
            ' A %DM entry is saved as typed, and CP becomes DM so the value can be converted back
            ' to %CP after the save. For example, 1.8 %DM at CP 18 gives 1.8 / 0.18 = 10.
            Case "ADIP (%DM)"
                Dim CP As Single
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "CP (%DM)" Then
                        CP = fpFeeds_Expanded.Sheets(0).Cells(row, i).Value
                        Exit For
                    End If
                Next
                DM = CP
            ' Same conversion as ADIP (%CP): NDIP %DM = NDIP %CP × CP/100, written on sheets 0 and
            ' 1.
            Case "NDIP (%CP)"
                Dim AmtEntered As Single = NewValue
                Dim CP As Single
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "CP (%DM)" Then
                        CP = fpFeeds_Expanded.Sheets(0).Cells(row, i).Value
                        Exit For
                    End If
                Next
                Dim NDIP_CP As Single = AmtEntered * (CP / 100)
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "NDIP (%DM)" Then
                        fpFeeds_Expanded.Sheets(0).Cells(row, i).Value = NDIP_CP
                        Exit For
                    End If
                Next
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(1).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(1).Columns(i).Tag = "NDIP (%DM)" Then
                        fpFeeds_Expanded.Sheets(1).Cells(row, i).Value = NDIP_CP
                        Exit For
                    End If
                Next
            ' As with ADIP (%DM), CP becomes DM for the conversion back to %CP after the save.
            Case "NDIP (%DM)"
                Dim CP As Single
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "CP (%DM)" Then
                        CP = fpFeeds_Expanded.Sheets(0).Cells(row, i).Value
                        Exit For
                    End If
                Next
                DM = CP
            ' Lignin %DM = Lignin %NDF × NDF/100. For example, 8 at NDF 40 gives 3.2, written on
            ' sheets 0 and 2.
            Case "Lignin (%NDF)"
                Dim AmtEntered As Single = NewValue
                Dim NDF As Single
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "NDF (%DM)" Then
                        NDF = fpFeeds_Expanded.Sheets(0).Cells(row, i).Value
                        Exit For
                    End If
                Next
                Dim Lignin_NDF As Single = AmtEntered * (NDF / 100)
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "Lignin (%DM)" Then
                        fpFeeds_Expanded.Sheets(0).Cells(row, i).Value = Lignin_NDF
                        Exit For
                    End If
                Next
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(2).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(2).Columns(i).Tag = "Lignin (%DM)" Then
                        fpFeeds_Expanded.Sheets(2).Cells(row, i).Value = Lignin_NDF
                        Exit For
                    End If
                Next
            ' NDF becomes DM, so a Lignin %DM entry is turned back into %NDF after the save. For
            ' example, 3.2 at NDF 40 gives 8.
            Case "Lignin (%DM)"
                Dim NDF As Single
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "NDF (%DM)" Then
                        NDF = fpFeeds_Expanded.Sheets(0).Cells(row, i).Value
                        Exit For
                    End If
                Next
                DM = NDF
            ' From RUP %CP and the row's CP: RUP %DM = RUP × CP/100, RDP %DM = CP − RUP %DM, and
            ' RDP %CP = 100 − RUP %CP. For example, CP 20 and RUP 35 %CP give 7, 13 and 65. The
            ' results go to the active sheet.
            Case "RUP (%CP)"
                Dim CP As Single
                Dim RUP_DM As Single
                Dim RDP_DM As Single
                Dim RDP_CP As Single
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "CP (%DM)" Then
                        CP = fpFeeds_Expanded.Sheets(0).Cells(row, i).Value
                        Exit For
                    End If
                Next
                RUP_DM = CSng(NewValue) * (CP / 100)
                RDP_DM = CP - RUP_DM
                RDP_CP = 100 - CSng(NewValue)
                For i As Integer = 0 To fpFeeds_Expanded.ActiveSheet.ColumnCount - 1
                    If fpFeeds_Expanded.ActiveSheet.Columns(i).Tag = "RUP (%DM)" Then
                        fpFeeds_Expanded.ActiveSheet.Cells(row, i).Value = RUP_DM
                    End If
                    If fpFeeds_Expanded.ActiveSheet.Columns(i).Tag = "RDP (%DM)" Then
                        fpFeeds_Expanded.ActiveSheet.Cells(row, i).Value = RDP_DM
                    End If
                    If fpFeeds_Expanded.ActiveSheet.Columns(i).Tag = "RDP (%CP)" Then
                        fpFeeds_Expanded.ActiveSheet.Cells(row, i).Value = RDP_CP
                    End If
                Next
                ' The save is redirected to the RUP %DM column with the derived value.
                ColTag = "RUP (%DM)"
                NewValue = RUP_DM
            ' From RUP %DM: RUP %CP = RUP / (CP/100), RDP %DM = CP − RUP, and RDP %CP = 100 − RUP
            ' %CP. For example, CP 20 and RUP 7 give 35, 13 and 65.
            Case "RUP (%DM)"
                Dim CP As Single
                Dim RUP_CP As Single
                Dim RDP_DM As Single
                Dim RDP_CP As Single
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "CP (%DM)" Then
                        CP = fpFeeds_Expanded.Sheets(0).Cells(row, i).Value
                        Exit For
                    End If
                Next
                RUP_CP = CSng(NewValue) / (CP / 100)
                RDP_DM = CP - CSng(NewValue)
                RDP_CP = 100 - RUP_CP
                For i As Integer = 0 To fpFeeds_Expanded.ActiveSheet.ColumnCount - 1
                    If fpFeeds_Expanded.ActiveSheet.Columns(i).Tag = "RUP (%CP)" Then
                        fpFeeds_Expanded.ActiveSheet.Cells(row, i).Value = RUP_CP
                    End If
                    If fpFeeds_Expanded.ActiveSheet.Columns(i).Tag = "RDP (%DM)" Then
                        fpFeeds_Expanded.ActiveSheet.Cells(row, i).Value = RDP_DM
                    End If
                    If fpFeeds_Expanded.ActiveSheet.Columns(i).Tag = "RDP (%CP)" Then
                        fpFeeds_Expanded.ActiveSheet.Cells(row, i).Value = RDP_CP
                    End If
                Next
                ColTag = "RUP (%DM)"
            Case "RDP (%DM)"
                Dim CP As Single
                Dim RUP_DM As Single
                Dim RDP_DM As Single
                Dim RDP_CP As Single
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "CP (%DM)" Then
                        CP = fpFeeds_Expanded.Sheets(0).Cells(row, i).Value
                        Exit For
                    End If
                Next
                RUP_DM = CP - CSng(NewValue)
                RDP_DM = RUP_DM / (CP / 100)
                RDP_CP = 100 - RDP_DM
                For i As Integer = 0 To fpFeeds_Expanded.ActiveSheet.ColumnCount - 1
                    If fpFeeds_Expanded.ActiveSheet.Columns(i).Tag = "RUP (%DM)" Then
                        fpFeeds_Expanded.ActiveSheet.Cells(row, i).Value = RUP_DM
                    End If
                    If fpFeeds_Expanded.ActiveSheet.Columns(i).Tag = "RUP (%CP)" Then
                        fpFeeds_Expanded.ActiveSheet.Cells(row, i).Value = RDP_DM
                    End If
                    If fpFeeds_Expanded.ActiveSheet.Columns(i).Tag = "RDP (%CP)" Then
                        fpFeeds_Expanded.ActiveSheet.Cells(row, i).Value = RDP_CP
                    End If
                Next
                ' As with RUP (%CP), the save is redirected to RUP (%DM) with the value computed
                ' above.
                ColTag = "RUP (%DM)"
                NewValue = RUP_DM
            Case "RDP (%CP)"
                Dim CP As Single
                Dim RUP_DM As Single
                Dim RDP_DM As Single
                Dim RDP_CP As Single
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "CP (%DM)" Then
                        CP = fpFeeds_Expanded.Sheets(0).Cells(row, i).Value
                        Exit For
                    End If
                Next
                RUP_DM = 100 - CSng(NewValue)
                RDP_DM = RUP_DM * (CP / 100)
                RDP_CP = CP - RDP_DM
                For i As Integer = 0 To fpFeeds_Expanded.ActiveSheet.ColumnCount - 1
                    If fpFeeds_Expanded.ActiveSheet.Columns(i).Tag = "RUP (%DM)" Then
                        fpFeeds_Expanded.ActiveSheet.Cells(row, i).Value = RDP_DM
                    End If
                    If fpFeeds_Expanded.ActiveSheet.Columns(i).Tag = "RUP (%CP)" Then
                        fpFeeds_Expanded.ActiveSheet.Cells(row, i).Value = RUP_DM
                    End If
                    If fpFeeds_Expanded.ActiveSheet.Columns(i).Tag = "RDP (%DM)" Then
                        fpFeeds_Expanded.ActiveSheet.Cells(row, i).Value = RDP_CP
                    End If
                Next
                ColTag = "RUP (%DM)"
                NewValue = RDP_DM
            ' Degraded starch after t hours is 100 − 100·e^(−kd·t/100). For example, kd 10 gives
            ' dStarch2 ≈ 18.13 and dStarch7 ≈ 50.34.
            Case "CHO-B1 kd (%/hr)"
                Dim kd As Single = NewValue
                Dim Starch_Amt As Single

                Dim NumSheets As Integer = 0
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "Starch (%DM)" Then
                        Starch_Amt = fpFeeds_Expanded.Sheets(0).Cells(row, i).Value
                        Exit For
                    End If
                Next

                ' Exp(Log(S) − x)/S equals e^(−x), so the starch amount cancels. With a starch
                ' amount of 0, though, the expression gives NaN.
                Dim D_Starch2 As Single = 100 - ((Math.Exp(Math.Log(Starch_Amt) - kd / 100 * 2) / Starch_Amt * 100))
                Dim D_Starch7 As Single = 100 - ((Math.Exp(Math.Log(Starch_Amt) - kd / 100 * 7) / Starch_Amt * 100))

                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "dStarch2 (%Starch)" Then
                        fpFeeds_Expanded.Sheets(0).Cells(row, i).Value = D_Starch2
                        NumSheets += 1
                    End If
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "dStarch7 (%Starch)" Then
                        fpFeeds_Expanded.Sheets(0).Cells(row, i).Value = D_Starch7
                        NumSheets += 1
                    End If

                    If NumSheets = 2 Then Exit For
                Next
            Case "dStarch2 (%Starch)"
                Dim Starch_Amt As Single

                Dim NumSheets As Integer = 0
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "Starch (%DM)" Then
                        Starch_Amt = fpFeeds_Expanded.Sheets(0).Cells(row, i).Value
                        Exit For
                    End If
                Next

                ' This is the inverse of the dStarch formula: kd = −ln(1 − d/100) / 2 × 100, so
                ' 18.13 gives a kd of about 10. The starch amount cancels out, so a feed without
                ' starch gets a finite kd too; only a value of 100 or more leaves no finite logarithm.
                Dim kd As Single = -Math.Log((100 - NewValue) / 100) / 2 * 100

                ' dStarch7 is recomputed from the derived kd at 7 hours. An entry of 18.13 gives
                ' kd ≈ 10 and dStarch7 ≈ 50.34.
                Dim D_Starch7 As Single = 100 - ((Math.Exp(-kd / 100 * 7) * 100))
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "CHO-B1 kd (%/hr)" Then
                        fpFeeds_Expanded.Sheets(0).Cells(row, i).Value = kd
                        NumSheets += 1
                    End If
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "dStarch7 (%Starch)" Then
                        fpFeeds_Expanded.Sheets(0).Cells(row, i).Value = D_Starch7
                        NumSheets += 1
                    End If

                    If NumSheets = 2 Then Exit For
                Next
                ' The kd column is what gets saved, not the dStarch2 column that was edited.
                ColTag = "CHO-B1 kd (%/hr)"
                NewValue = kd
            Case "dStarch7 (%Starch)"
                Dim Starch_Amt As Single

                Dim NumSheets As Integer = 0
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "Starch (%DM)" Then
                        Starch_Amt = fpFeeds_Expanded.Sheets(0).Cells(row, i).Value
                        Exit For
                    End If
                Next

                ' This inverts the 7-hour formula: kd = −ln(1 − d/100)/7 × 100. For example, 50.34
                ' gives kd ≈ 10, and then dStarch2 ≈ 18.13. An entry of 100 or more has no finite
                ' logarithm.
                Dim kd As Single = -Math.Log((100 - NewValue) / 100) / 7 * 100

                Dim D_Starch2 As Single = 100 - ((Math.Exp(-kd / 100 * 2) * 100))
                For i As Integer = 0 To fpFeeds_Expanded.Sheets(0).ColumnCount - 1
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "CHO-B1 kd (%/hr)" Then
                        fpFeeds_Expanded.Sheets(0).Cells(row, i).Value = kd
                        NumSheets += 1
                    End If
                    If fpFeeds_Expanded.Sheets(0).Columns(i).Tag = "dStarch2 (%Starch)" Then
                        fpFeeds_Expanded.Sheets(0).Cells(row, i).Value = D_Starch2
                        NumSheets += 1
                    End If

                    If NumSheets = 2 Then Exit For
                Next
                ' As with dStarch2, the derived kd is saved in place of the edited column.
                ColTag = "CHO-B1 kd (%/hr)"
                NewValue = kd

        End Select

        ' Names and prices were saved in their own branches. The test uses ColTag after any
        ' redirect, so a redirected edit is saved under its new column.
        If Not ColTag = "Feed Name" AndAlso Not ColTag = "Working Price" AndAlso Not ColTag = "Price" Then

            Dim ColName As String = ColTag

            ' dbColName and dbValue are the field name and base-unit value applied to the
            ' in-memory feed object. The save itself receives ColTag and the display value.
            Dim dbColName As String = ColName
            Dim dbValue As Object = NewValue

            Select Case dbColName
                Case "Feed Name"
                    dbColName = "FeedName"
                Case "Source"
                    dbColName = "Source"
                Case "Source ID"
                    dbColName = "SourceID"
                Case "Last Update Date"
                    dbColName = "Last Update Date"
                Case "Edited By"
                    dbColName = "EditedBy"
                ' These header texts include the current currency-unit setting, so they match only
                ' headers built with that setting.
                Case "Base Price (" & My.Settings.CurrencyUnits & "/MT)", "Base Price (" & My.Settings.CurrencyUnits & "/ton)", "BasePrice", "Base Price"
                    dbValue = RetrievePerTon(NewValue)
                    dbColName = "BasePrice"
                Case "Working Price (" & My.Settings.CurrencyUnits & "/MT)", "Working Price (" & My.Settings.CurrencyUnits & "/ton)", "Working Price", "Price"
                    dbValue = RetrievePerTon(NewValue)
                    dbColName = "Working Price"
                Case "Independent Working Price"
                    ' Flag columns are stored as Boolean on the object.
                    dbValue = CBool(NewValue)
                    dbColName = "IndependentWorkingPrice"
                Case "Feed Type"
                    dbColName = "FeedType"
                Case "Purchased"
                    dbValue = CBool(NewValue)
                Case "On Farm"
                    dbColName = "OnFarm"
                    dbValue = CBool(NewValue)
                Case "Availalbe"
                    dbValue = CBool(NewValue)
                ' Each unit-specific header maps to one field, and the Retrieve helpers convert
                ' the displayed value to the stored unit.
                Case "Density (kg/cu. m)", "Density (lbs/cu. ft)"
                    dbColName = "Density"
                    dbValue = RetrieveKGPerCubicMeter(NewValue)
                ' One field is picked by which vitamin name the header contains, after the
                ' per-weight conversion.
                Case "Vit-A (KIU/kg)", "Vit-A (KIU/lb)", "Vit-D (KIU/kg)", "Vit-D (KIU/lb)", "Vit-E (IU/kg)", "Vit-E (IU/lb)"
                    dbValue = RetrievePerWeight(NewValue)
                    If ColTag.Contains("Vit-A") Then
                        dbColName = "VitA"
                    ElseIf ColTag.Contains("Vit-D") Then
                        dbColName = "VitD"
                    Else
                        dbColName = "VitE"
                    End If
                Case "NEl-3X (Mcal/kg)", "NEl-3X (Mcal/lb)", "NEl-3X (MJ/kg)", "NEl-3X (MJ/lb)"
                    dbColName = "NEl_3X"
                    ' NEl-3X is first converted per weight and then to the stored energy unit.
                    dbValue = RetrieveEnergy(RetrievePerWeight(NewValue))
                ' Default amounts and optimizer bounds for each group are converted from displayed
                ' weight to stored weight.
                Case "LDC Default Amount (kg)", "LDC Default Amount (lbs)"
                    dbColName = "LDC_DefaultAmt"
                    dbValue = RetrieveWeight(NewValue)
                Case "LBC Default Amount (kg)", "LBC Default Amount (lbs)"
                    dbColName = "LBC_DefaultAmt"
                    dbValue = RetrieveWeight(NewValue)
                Case "DC Default Amount (kg)", "DC Default Amount (lbs)"
                    dbColName = "DC_DefaultAmt"
                    dbValue = RetrieveWeight(NewValue)
                Case "RH Default Amount (kg)", "RH Default Amount (lbs)"
                    dbColName = "RH_DefaultAmt"
                    dbValue = RetrieveWeight(NewValue)
                Case "GF Default Amount (kg)", "GF Default Amount (lbs)"
                    dbColName = "GF_DefaultAmt"
                    dbValue = RetrieveWeight(NewValue)
                Case "DP Default Amount (kg)", "DP Default Amount (lbs)"
                    dbColName = "DP_DefaultAmt"
                    dbValue = RetrieveWeight(NewValue)
                Case "LDC Opt. Min (kg)", "LDC Opt. Min (lbs)"
                    dbColName = "LDC_Opt_Min"
                    dbValue = RetrieveWeight(NewValue)
                Case "LDC Opt. Max (kg)", "LDC Opt. Max (lbs)"
                    dbColName = "LDC_Opt_Max"
                    dbValue = RetrieveWeight(NewValue)
                Case "LBC Opt. Min (kg)", "LBC Opt. Min (lbs)"
                    dbColName = "LBC_Opt_Min"
                    dbValue = RetrieveWeight(NewValue)
                Case "LBC Opt. Max (kg)", "LBC Opt. Max (lbs)"
                    dbColName = "LBC_Opt_Max"
                    dbValue = RetrieveWeight(NewValue)
                Case "DC Opt. Min (kg)", "DC Opt. Min (lbs)"
                    dbColName = "DC_Opt_Min"
                    dbValue = RetrieveWeight(NewValue)
                Case "DC Opt. Max (kg)", "DC Opt. Max (lbs)"
                    dbColName = "DC_Opt_Max"
                    dbValue = RetrieveWeight(NewValue)
                Case "RH Opt. Min (kg)", "RH Opt. Min (lbs)"
                    dbColName = "RH_Opt_Min"
                    dbValue = RetrieveWeight(NewValue)
                Case "RH Opt. Max (kg)", "RH Opt. Max (lbs)"
                    dbColName = "RH_Opt_Max"
                    dbValue = RetrieveWeight(NewValue)
                Case "GF Opt. Min (kg)", "GF Opt. Min (lbs)"
                    dbColName = "GF_Opt_Min"
                    dbValue = RetrieveWeight(NewValue)
                Case "GF Opt. Max (kg)", "GF Opt. Max (lbs)"
                    dbColName = "GF_Opt_Max"
                    dbValue = RetrieveWeight(NewValue)
                Case "DP Opt. Min (kg)", "DP Opt. Min (lbs)"
                    dbColName = "DP_Opt_Min"
                    dbValue = RetrieveWeight(NewValue)
                Case "DP Opt. Max (kg)", "DP Opt. Max (lbs)"
                    dbColName = "DP_Opt_Max"
                    dbValue = RetrieveWeight(NewValue)
                ' These additive columns keep their header text as the field name and their value
                ' unconverted.
                Case "Monensin"
                    dbColName = "Monensin"
                Case "Lasalocid"
                    dbColName = "Lasalocid"
                Case "Decoquinate"
                    dbColName = "Decoquinate"
                Case "Yeast"
                    dbColName = "Yeast"
                Case "Beta Agonist"
                    dbColName = "Beta Agonist"
                Case "Virginiamycin"
                    dbColName = "Virginiamycin"
                Case "Aureomycin"
                    dbColName = "Aureomycin"
                Case "Chlortetracycline"
                    dbColName = "Chlortetracycline"
                Case "Oxytetracycline"
                    dbColName = "Oxytetracycline"
                Case "Salinomycin"
                    dbColName = "Salinomycin"
                Case "Zinc Bacitracin"
                    dbColName = "Zinc Bacitracin"
                Case "Enzymes"
                    dbColName = "Enzymes"
                Case "Toxin Binders"
                    dbColName = "Toxin Binders"
                Case "Flavor"
                    dbColName = "Flavor"
            End Select

            ' Compared in display units straight from the grid, and each Min column must sit
            ' immediately left of its Max. This runs before the Action__Edit_Feed call below, so a
            ' failed check saves nothing.
            Select Case dbColName
                Case "LDC_Opt_Min", "LBC_Opt_Min", "DC_Opt_Min", "RH_Opt_Min", "GF_Opt_Min", "DP_Opt_Min"
                    Dim theMinValue As Single = CType(fpFeeds_Expanded.ActiveSheet.Cells(row, col).Value, Single)
                    Dim theMaxValue As Single = CType(fpFeeds_Expanded.ActiveSheet.Cells(row, col + 1).Value, Single)
                    If theMinValue > theMaxValue Then Return "Minimum value must be less than or equal to the Maximum value."
                Case "LDC_Opt_Max", "LBC_Opt_Max", "DC_Opt_Max", "RH_Opt_Max", "GF_Opt_Max", "DP_Opt_Max"
                    Dim theMinValue As Single = CType(fpFeeds_Expanded.ActiveSheet.Cells(row, col - 1).Value, Single)
                    Dim theMaxValue As Single = CType(fpFeeds_Expanded.ActiveSheet.Cells(row, col).Value, Single)
                    If theMaxValue < theMinValue Then Return "Maximum value must be greater than or equal to the Minimum value."
            End Select

            ' A failed save returns the exception message, and the in-memory object and composites
            ' are then not updated.
            Try
                Action__Edit_Feed("Farm", Name, Source, SourceID, MillID, ColTag, holdValue, NewValue, Action_Caller.Farm_Feeds_Screen, DM, True, True)
            Catch ex As Exception
                Return ex.Message
            End Try

            ' After the save, %DM entries become the stored basis: value / (DM/100). For example,
            ' NDIP 1.8 %DM with CP 18 gives 10. Other columns keep dbValue as set above.
            Select Case dbColName
                Case "ADIP (%DM)"
                    dbColName = "ADIP"
                    dbValue = CSng(NewValue) / (DM / 100)
                Case "NDIP (%DM)"
                    dbColName = "NDIP"
                    dbValue = CSng(NewValue) / (DM / 100)
                Case "Lignin (%DM)"
                    dbColName = "Lignin"
                    dbValue = CSng(NewValue) / (DM / 100)
            End Select

            ' Only a clsFeed with this ID is updated. It gets the new value, the update date set
            ' to today, and a recomputed other-lipid cell for the row.
            For i As Integer = 0 To Me.Feeds_Expanded_Feeds.Count - 1
                If TypeOf (Me.Feeds_Expanded_Feeds.Item(i)) Is clsFeed Then
                    If CType(Me.Feeds_Expanded_Feeds.Item(i), clsFeed).ID = ID Then
                        CType(Feeds_Expanded_Feeds.Item(i), clsFeed).Edit_Feed_Value(dbColName, dbValue, "", #1/1/1900#)
                        CType(Feeds_Expanded_Feeds.Item(i), clsFeed).Edit_Feed_Value("Last Update Date", Now.Date, "", #1/1/1900#)
                        Compute_OtherLipid(row, CType(Me.Feeds_Expanded_Feeds.Item(i), clsFeed).OtherLipid)
                        Exit For
                    End If
                End If
            Next
            ' The mass check for the row runs whether or not a matching feed object was found.
            ComputeMassCheck(row, False)
        End If

        ' An IUN Ross edit also saves Prt-B3 ID (%DM) as changed from 0 to 100.
        If ColTag = "IUN Ross" Then
            Try
                Action__Edit_Feed("Farm", Name, Source, SourceID, MillID, "Prt-B3 ID (%DM)", 0, 100, Action_Caller.Farm_Feeds_Screen, DM, True, True)
            Catch ex As Exception
                Return ex.Message
            End Try
        End If

        ' Composites containing this feed are updated using the ID rebuilt from the values read at
        ' the start of the call.
        Update_Composites_With_This_Constituent_Feed(GetFeedID(Name, Source, SourceID, MillID))

        Return "OK"
    End Function


End Class
