' Runs the Calibrate tab and the ration shot commands of the recipe form. Calibrate rows sit in
' fpCalibrate, where a composite row's label toggles its child rows between shown and hidden, and
' blank locked rows pad the grid to fit its height. Editing a cell is a two-step handshake:
' EditModeOn stores the cell's prior value in CalibrateHoldVal, and EditModeOff compares against
' it, validates through Calibrate_Input_Check and saves the feed or reverts the cell. Save buttons
' export the working ration as XML to disk and to an upload, and ration shots keep copies of
' workingC in the RationShots list.
#Region " Option Statements "

Option Explicit On

#End Region

#Region " Imports Statements "

Imports System.IO
Imports System.Text
Imports System.Xml

Imports JALNENEX.Cattle_Class_Library

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Imports c1rpt = C1.C1Report
Imports GrapeCity.Spreadsheet

#End Region

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

#Region " Private/Friend Class-Level Variables (Declarations) "

#Region " Print our reports "

#End Region

#Region " Ration Shot Management "

#End Region

#Region " interface for Googles crud "

#End Region

#End Region

#Region " Tab - Calibrate Functions "

#Region " Excess Calibrate Row Setup Function "

    ''' <summary>
    ''' Pads fpCalibrate with blank locked rows so it fills its visible height. Rows are counted up
    ''' to and including the row tagged "Last Row", and hidden rows before it are added to the
    ''' target, since they take no space on screen.
    ''' </summary>
    Public Sub SetUp_Calibrate_Excess_Rows()
        Dim NumRowsInSpread As Integer
        Dim i As Integer
        Dim NumRows2Add As Integer
        Dim tmpTot As Integer

        Dim tmpTag As String

        NumRows2Add = 0
        tmpTot = 0

        ' NumRowsToFit gives how many rows the visible area holds. It is the padding target when
        ' the sheet is empty.
        NumRowsInSpread = NumRowsToFit(fpCalibrate)

        If fpCalibrate.ActiveSheet.Rows.Count > 0 Then
            tmpTot = 0
            ' The tally stops at the "Last Row" marker, so padding goes right after the final real
            ' row. With no marker, every row is counted.
            For i = 0 To fpCalibrate.ActiveSheet.Rows.Count - 1
                If TypeOf fpCalibrate.ActiveSheet.Rows(i).Tag Is String Then
                    tmpTag = CType(fpCalibrate.ActiveSheet.Rows(i).Tag, String)
                    If Trim(tmpTag) = "Last Row" Then
                        tmpTot += 1
                        Exit For
                    End If
                End If
                tmpTot += 1
                ' The marker row is never counted as hidden, because the loop exits before this
                ' check on that row.
                If fpCalibrate.ActiveSheet.Rows(i).Visible = False Then NumRows2Add += 1
            Next
            ' Example: NumRowsToFit gives 20, the marker is at index 11 and 3 earlier rows are
            ' hidden. Then tmpTot is 12 and the target is 23, so rows 12 to 22 become blank rows.
            If tmpTot < (NumRowsInSpread + NumRows2Add) Then
                fpCalibrate.ActiveSheet.Rows.Count = NumRowsInSpread + NumRows2Add
                For i = tmpTot To (NumRowsInSpread + NumRows2Add) - 1
                    SetUp_Blank_Calibrate_Row(i)
                Next i
                ' The scroll bar is always shown once padding is added. Otherwise it appears only
                ' when needed.
                fpCalibrate.VerticalScrollBarPolicy = ScrollBarPolicy.Always
            Else
                fpCalibrate.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End If
        Else
            ' With no rows at all, the sheet is filled with blank rows only.
            fpCalibrate.ActiveSheet.Rows.Count = NumRowsInSpread
            For i = 0 To NumRowsInSpread - 1
                SetUp_Blank_Calibrate_Row(i)
            Next i
            fpCalibrate.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
        End If

    End Sub

    ''' <summary>
    ''' Turns a row into empty filler: every column becomes locked read-only text holding a single
    ''' space, and the row cannot expand. All cells share one TextCellType instance.
    ''' </summary>
    Public Sub SetUp_Blank_Calibrate_Row(ByVal Row As Integer)
        Dim cReadOnly As TextCellType
        Dim j As Integer

        cReadOnly = New TextCellType
        With fpCalibrate.ActiveSheet
            ' Grows the sheet when Row is past the end, so callers can pass any index from zero
            ' upward.
            If (.Rows.Count - 1) < Row Then .Rows.Count = Row + 1
            For j = 0 To .Columns.Count - 1
                .Cells(Row, j).CellType = cReadOnly
                .Cells(Row, j).Text = " "
                .Cells(Row, j).Locked = True
            Next
            .SetRowExpandable(Row, False)
        End With

    End Sub

#End Region

    ''' <summary>
    ''' Toggles the children of a composite row. Only rows whose Tag is a clsComposite react, and
    ''' column 0 holds the label that carries the expand or close hint.
    ''' </summary>
    Private Sub fpCalibrate_CellClick(ByVal sender As Object, ByVal e As CellClickEventArgs) Handles fpCalibrate.CellClick
        Dim showing As Boolean
        Dim clickrow As Integer
        Dim tmpTxt As String
        Dim newTxt As String
        Dim i As Integer
        Dim compID As String

        clickrow = e.Row
        If TypeOf fpCalibrate.ActiveSheet.Rows(clickrow).Tag Is clsComposite Then

            tmpTxt = fpCalibrate.ActiveSheet.Cells(clickrow, 0).Text
            ' Column 9 holds this row's feed or composite ID. Columns 10 and 11 are matched
            ' against it to find related rows.
            compID = fpCalibrate.ActiveSheet.Cells(clickrow, 9).Text
            ' The label text decides the direction. "Click to expand..." means the rows are about
            ' to be shown, and the label is swapped to "Click to close...".
            If tmpTxt.Contains(RM.GetString("Click to expand...")) Then
                showing = True
                newTxt = tmpTxt.Replace("  (" & RM.GetString("Click to expand...") & ")", "") & "  (" & RM.GetString("Click to close...") & ")"
                Dim tmp As Integer = DirectCast(fpCalibrate.ActiveSheet.Rows(clickrow).Tag, clsComposite).Feeds.Count
            Else
                showing = False
                newTxt = tmpTxt.Replace("  (" & RM.GetString("Click to close...") & ")", "") & "  (" & RM.GetString("Click to expand...") & ")"
                Get_Num_Mix_Feed_Rows(DirectCast(fpCalibrate.ActiveSheet.Rows(clickrow).Tag, clsComposite))
            End If


            fpCalibrate.ActiveSheet.Cells(e.Row, 0).Value = newTxt


            With fpCalibrate.ActiveSheet
                For i = 0 To .Rows.Count - 1
                    If showing Then
                        ' Expanding shows only rows whose column 10 equals the ID exactly, so
                        ' nested composites stay collapsed.
                        If .Cells(i, 10).Text = compID Then
                            .Rows(i).Visible = True
                        End If
                    Else
                        ' Collapsing hides every row whose column 11 contains the ID, deeper
                        ' levels included.
                        If .Cells(i, 11).Text.Contains(compID) Then
                            .Rows(i).Visible = False

                            ' A nested composite hidden while open gets its label reset to
                            ' "expand". Its children are already hidden, so the label now matches
                            ' their state when the parent is reopened.
                            If .Cells(i, 0).Text.Contains(RM.GetString("Click to close...")) Then
                                tmpTxt = fpCalibrate.ActiveSheet.Cells(i, 0).Text
                                newTxt = tmpTxt.Replace("  (" & RM.GetString("Click to close...") & ")", "") & "  (" & RM.GetString("Click to expand...") & ")"
                                .Cells(i, 0).Value = newTxt
                            End If

                        End If
                    End If
                Next i
            End With

            ' Visibility changes alter the hidden-row count, so padding is worked out again.
            SetUp_Calibrate_Excess_Rows()

        End If


    End Sub

    ''' <summary>
    ''' Records the cell being edited and its value before the edit. EditModeOff depends on both.
    ''' Column 0 stores Nothing, so edits there are never saved.
    ''' </summary>
    Private Sub fpCalibrate_EditModeOn(ByVal sender As Object, ByVal e As EventArgs) Handles fpCalibrate.EditModeOn

        selRow = fpCalibrate.Sheets(0).ActiveCell.Row.Index
        selCol = fpCalibrate.Sheets(0).ActiveCell.Column.Index

        If fpCalibrate.ActiveSheet.ActiveCell.Column.Index = 0 Then
            CalibrateHoldVal = Nothing
        Else
            CalibrateHoldVal = fpCalibrate.ActiveSheet.ActiveCell.Value
        End If
    End Sub

    ''' <summary>
    ''' Validates and saves a finished cell edit. It does nothing during setup, and away from the
    ''' recipe screen it only clears the held value.
    ''' </summary>
    Private Sub fpCalibrate_EditModeOff(ByVal sender As Object, ByVal e As EventArgs) Handles fpCalibrate.EditModeOff
        Dim er_str As String

        If Not SettingUp Then

            er_str = "OK"

            If Not (curScreen = Recipe_Screen_ID) Then
                CalibrateHoldVal = Nothing
            Else

                ' Column 8 (the Calibrate ID) goes on even with no held value. Other columns need
                ' a held value from EditModeOn.
                If selCol >= 8 OrElse Not IsNothing(CalibrateHoldVal) Then

                    If Not IsNothing(fpCalibrate.ActiveSheet.ActiveCell) Then

                        ' Numeric columns: text that isn't a number puts the old value back, and
                        ' an unchanged number returns early with no save.
                        If selCol <> 8 Then
                            If Not IsNumeric(fpCalibrate.ActiveSheet.ActiveCell.Value) Then
                                fpCalibrate.ActiveSheet.ActiveCell.Value = CalibrateHoldVal
                                Exit Sub
                            Else
                                ' Example: a held 12 and a typed "12.0" both convert to Single 12,
                                ' so nothing is saved.
                                If CType(fpCalibrate.ActiveSheet.ActiveCell.Value, Single) = CType(CalibrateHoldVal, Single) Then
                                    Exit Sub
                                End If
                            End If
                        Else
                            ' Column 8 compares as strings. An unchanged ID jumps to the end with
                            ' no check.
                            If CType(fpCalibrate.ActiveSheet.ActiveCell.Value, String) = CType(CalibrateHoldVal, String) Then
                                GoTo Done
                            End If

                        End If


                        fpCalibrate.SuspendLayout()
                        ' Layout is suspended during the check and save, so the grid redraws once
                        ' afterward.
                        er_str = Calibrate_Input_Check(fpCalibrate.ActiveSheet.ActiveCell)
                        ' "OK" and "EXIT" both count as success. Any other string is an error
                        ' message: the cell is reverted and editing is stopped before the message
                        ' box shows.
                        If Not er_str = "OK" And Not er_str = "EXIT" Then
                            fpCalibrate.ActiveSheet.ActiveCell.Value = CalibrateHoldVal
                            CalibrateHoldVal = Nothing
                            fpCalibrate.StopCellEditing()
                            fpCalibrate.ResumeLayout()
                            MsgBox(RM.GetString("The change you attempted raises the following error:") & ControlChars.NewLine _
                                   & ControlChars.NewLine _
                                   & er_str, MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, _
                                   RM.GetString("Invalid Entry"))
                        End If

                        fpCalibrate.StopCellEditing()
                        fpCalibrate.ResumeLayout()

                    End If
                End If

            End If

        End If
Done:
    End Sub

    ''' <summary>
    ''' Checks and saves one edited Calibrate cell. It returns "OK" when saved or unchanged, "EXIT"
    ''' when nothing should happen, or a localized error message for the caller to show.
    ''' </summary>
    Private Function Calibrate_Input_Check(ByVal CalibrateCell As Cell) As String

        Dim Row As Integer
        Dim Col As Integer
        Dim FeedTypeName As String
        Dim FeedName As String

        Dim CurValue As Object

        Dim FeedSource As String
        Dim FeedSourceID As String
        Dim FeedMill_ID As String

        Row = CalibrateCell.Row.Index
        Col = CalibrateCell.Column.Index

        Dim FeedID As String

        ' The feed's identity comes from the ID in column 9, split into name, source, source ID
        ' and mill ID by the helper lookups.
        FeedID = fpCalibrate.ActiveSheet.Cells(Row, 9).Text

        FeedName = GetFeedName(FeedID)
        FeedSource = GetSource(FeedID)
        FeedSourceID = GetSourceID(FeedID)
        FeedMill_ID = GetMill_ID(FeedID)

        ' Maps the column to the feed field to update. Only columns 2, 4, 5, 7 and 8 are editable
        ' fields, and any other column returns "EXIT".
        Select Case Col
            Case 2
                FeedTypeName = "Calibrate_Starch"
            Case 4
                FeedTypeName = "GPN"
            Case 5
                FeedTypeName = "Calibrate_Fiber"
            Case 7
                FeedTypeName = "FPN"
            Case 8
                FeedTypeName = "Alt_ID_4"
            Case Else
                FeedTypeName = ""
        End Select

        CurValue = fpCalibrate.ActiveSheet.Cells(Row, Col).Value

        If SettingUp Then
            Calibrate_Input_Check = "EXIT"
            Exit Function
        End If

        If FeedTypeName = "" Then
            Calibrate_Input_Check = "EXIT"

            Exit Function
        End If

        ' Same runtime type and equal value means no change, so no save happens.
        If TypeName(CurValue) = TypeName(CalibrateHoldVal) AndAlso CurValue = CalibrateHoldVal Then
            Calibrate_Input_Check = "OK"
            Exit Function
        End If
        Select Case Col

            ' Numeric columns save only when both the old and new values are numeric and differ. A
            ' non-numeric side returns "EXIT" and nothing is saved.
            Case Is < 8
                If IsNumeric(CurValue) And IsNumeric(CalibrateHoldVal) Then
                    If CurValue = CalibrateHoldVal Then
                        Calibrate_Input_Check = "OK"
                        Exit Function
                    End If
                Else
                    If FeedTypeName = "Edited By" Then
                        Exit Select
                    End If
                    Calibrate_Input_Check = "EXIT"
                    Exit Function
                End If
            ' Only column 8 reaches this branch, since every other column has already exited.
            Case Else
                If CurValue = CalibrateHoldVal Then
                    Calibrate_Input_Check = "OK"
                    Exit Function
                Else
                    ' The ID is trimmed before the length check and before saving. Example: "  ABC
                    ' " is stored as "ABC".
                    CurValue = Trim(CType(CurValue, String))
                    If CType(CurValue, String).Length > 15 Then

                        Calibrate_Input_Check = RM.GetString("The Calibrate ID for a feed must be 15 characters or less.")
                        Exit Function
                    Else
                        ' Rejects an ID already used by another top-level feed in the working
                        ' ration.
                        If Calibrate_ID_Unique(FeedName, FeedSource, FeedSourceID, FeedMill_ID, CType(CurValue, String)) = False Then
                            Calibrate_Input_Check = RM.GetString("Calibrate IDs must be unique.")
                            Exit Function
                        End If
                    End If
                End If
        End Select

        ' Saves the single field on the farm's feed, passing the old and new values so the edit
        ' action has both.
        Action__Edit_Feed("Farm", FeedName, FeedSource, FeedSourceID, FeedMill_ID, FeedTypeName, _
                              CalibrateHoldVal, CurValue, Action_Caller.Recipe_Screen, 100.0F, True, True)
        Calibrate_Input_Check = "OK"

    End Function

    ''' <summary>
    ''' Counts the rows a composite fills when fully expanded. Each feed counts one, and each nested
    ''' composite counts one plus its own rows. Example: two feeds plus a sub-composite of three
    ''' feeds gives 2 + 1 + 3 = 6.
    ''' </summary>
    Public Function Get_Num_Mix_Feed_Rows(ByVal M As clsComposite) As Integer
        Dim C As clsComposite
        Dim tmpTot As Integer
        Dim i As Integer

        tmpTot = 0
        C = M

        If C.Feeds.Count > 0 Then
            For i = 0 To C.Feeds.Count - 1
                If TypeOf C.Feeds(i) Is clsFeed Then
                    tmpTot += 1
                Else
                    ' Any entry that isn't a clsFeed is treated as a clsComposite and counted
                    ' recursively.
                    tmpTot += 1
                    tmpTot += Get_Num_Mix_Feed_Rows(CType(C.Feeds(i), clsComposite))
                End If
            Next
        End If
        Return tmpTot
    End Function

#Region " Calibrate Save "

    ''' <summary>
    ''' Checks the whole ration before export. Every top-level feed or composite needs a non-empty
    ''' Alt_ID_4 with no repeats. No working cattle or an empty ration returns False.
    ''' </summary>
    Private Function Calibrate_IDs_Unique() As Boolean
        Dim CalibrateIDs As List(Of String)
        Dim CurID As String
        Dim i As Integer

        CalibrateIDs = New List(Of String)

        If IsNothing(workingC) Then Return False
        If Not (workingC.Ration.Feeds.Count > 0) Then Return False

        ' Only direct ration entries are checked. Feeds inside composites are not. Example: IDs
        ' "A", "B", "A" fail on the third entry.
        For i = 0 To workingC.Ration.Feeds.Count - 1
            If TypeOf workingC.Ration.Feeds(i) Is clsFeed Then
                CurID = CType(workingC.Ration.Feeds(i), clsFeed).Alt_ID_4
            Else
                CurID = CType(workingC.Ration.Feeds(i), clsComposite).Alt_ID_4
            End If

            If CurID = "" Then Return False

            If CalibrateIDs.Count > 0 Then
                For j = 0 To CalibrateIDs.Count - 1
                    If CalibrateIDs(j) = CurID Then Return False
                Next
            End If
            CalibrateIDs.Add(CurID)
        Next
        Return True

    End Function

    ''' <summary>
    ''' Checks one proposed ID against the other top-level ration entries. It returns False when no
    ''' working cattle or ration feeds exist, so edits are rejected then.
    ''' </summary>
    Private Function Calibrate_ID_Unique(ByVal Name As String, ByVal Source As String, _
                                         ByVal SourceID As String, ByVal Mill_ID As String, _
                                         ByVal ID As String) As Boolean
        Dim FeedID As String
        Dim i As Integer
        Dim CurID As String

        FeedID = GetFeedID(Name, Source, SourceID, Mill_ID)

        If IsNothing(workingC) Then Return False
        If Not (workingC.Ration.Feeds.Count > 0) Then Return False

        For i = 0 To workingC.Ration.Feeds.Count - 1
            ' The edited feed's own entry is skipped, so it never clashes with its own old ID.
            ' This relies on Recipe.FeedID(i) lining up with Ration.Feeds(i).
            If FeedID = workingC.Ration.Recipe.FeedID(i) Then

            ElseIf TypeOf workingC.Ration.Feeds(i) Is clsFeed Then
                CurID = CType(workingC.Ration.Feeds(i), clsFeed).Alt_ID_4
                If ID = CurID Then Return False
            Else
                CurID = CType(workingC.Ration.Feeds(i), clsComposite).Alt_ID_4
                If ID = CurID Then Return False
            End If
        Next
        Return True

    End Function

    ''' <summary>
    ''' Exports the working ration as an "A" (actual) calibrate file, using the actual date, the
    ''' production effective date and the actual DMI.
    ''' </summary>
    Private Sub btnCalibrate_SaveAsActual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalibrate_SaveAsActual.Click
        Dim CalibrateXML As XmlDocument
        Dim Calibrate_File_Name As String

        ' Export stops unless every top-level feed has a unique, non-empty Calibrate ID.
        If Not Calibrate_IDs_Unique() Then
            MsgBox(RM.GetString("The Calibrate ID for every feed in a ration must contain a value and be unique.") & _
                   "  " & _
                   RM.GetString("Please ensure that all of the feeds have a unique Calibrate ID and try again."), _
                   MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, _
                   RM.GetString("Invalid Calibrate IDs"))
            Exit Sub
        End If

        CalibrateXML = Create_Calibrate_XML_File(workingC, "A", dtpCalibrate_ActualDate.Value, _
                                                 dtpCalibrate_ProductionEffectiveDate.Value, CSng(nudCalibrate_ActualDMI.Value))

        ' Month and day are not zero-padded and time is kept only to the minute, so two saves of
        ' the same kind for the same recipe within one minute write the same file name.
        Calibrate_File_Name = Calibrate_Folder_Path & "\" & Farm.Name & " - " & workingC.Ration.Recipe.Name & " (" & _
                              Now.Month & "-" & Now.Day & "-" & Now.Year & " " & Format(Hour(Now), "00") & _
                              Format(Minute(Now), "00") & ") A.xml"

        ' Failures creating the folder are ignored. Failures saving the file or uploading are
        ' shown. The upload sends the XML itself, so it still runs if the file save failed.
        Try
            Directory.CreateDirectory(Calibrate_Folder_Path)
        Catch ex As Exception

        End Try

        Try
            CalibrateXML.Save(Calibrate_File_Name)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End Try

        Try
            Upload_Calibrate_XML(CalibrateXML.OuterXml)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Same export as the actual save, but typed "P" and dated with the proposed date. It still
    ''' passes the actual DMI value.
    ''' </summary>
    Private Sub btnCalibrate_SaveAsProposed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalibrate_SaveAsProposed.Click
        Dim CalibrateXML As XmlDocument
        Dim Calibrate_File_Name As String

        If Not Calibrate_IDs_Unique() Then
            MsgBox(RM.GetString("The Calibrate ID for every feed in a ration must be unique.") & _
            "  " & _
            RM.GetString("Please ensure that all of the feeds have a unique Calibrate ID and try again."), _
            MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, _
            RM.GetString("Calibrate IDs Not Unique"))
            Exit Sub
        End If

        ' The "P" type and the " P.xml" suffix are what set this save apart from the actual save.
        CalibrateXML = Create_Calibrate_XML_File(workingC, "P", dtpCalibrate_ProposedDate.Value, _
                                                 dtpCalibrate_ProductionEffectiveDate.Value, CSng(nudCalibrate_ActualDMI.Value))

        Calibrate_File_Name = Calibrate_Folder_Path & "\" & Farm.Name & " - " & workingC.Ration.Recipe.Name & " (" & _
                              Now.Month & "-" & Now.Day & "-" & Now.Year & " " & Format(Hour(Now), "00") & _
                              Format(Minute(Now), "00") & ") P.xml"

        Try
            Directory.CreateDirectory(Calibrate_Folder_Path)
        Catch ex As Exception

        End Try

        Try
            CalibrateXML.Save(Calibrate_File_Name)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End Try

        Try
            Upload_Calibrate_XML(CalibrateXML.OuterXml)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End Try

    End Sub

#End Region


    ''' <summary>
    ''' Saves a composite's feed list and dry matter amounts, optionally adding newFd with zero
    ''' amount. When the composite sits on a nested sheet, the change is pushed up through each
    ''' parent composite by recursion.
    ''' </summary>
    Public Sub AddFeedToRecipeComposite(ByVal CompID As String, _
                                        ByVal ParentSheet As SheetView, _
                                        ByVal Recipe_FeedIDs As List(Of String), _
                                        ByVal DMAmounts As List(Of Single), _
                                        Optional ByVal newFd As Object = Nothing)
        Dim C As clsComposite

        ' Resolves the composite by walking from the top sheet down to this sheet.
        C = GetComposite(CompID, ParentSheet)

        Dim FeedList As New ArrayList
        Dim tmpTot As Single = 0

        Dim FeedName As String
        Dim FeedSource As String
        Dim FeedSourceID As String
        Dim FeedMill_ID As String


        ' Recipe_FeedIDs and DMAmounts are paired by index. tmpTot is their sum taken before any
        ' new feed is added.
        If Recipe_FeedIDs.Count > 0 Then
            For i = 0 To Recipe_FeedIDs.Count - 1
                FeedList.Add(C.Feeds(Recipe_FeedIDs(i)))
                tmpTot += DMAmounts(i)
            Next
        End If
        ' The new feed is added to the caller's own DMAmounts list with zero, so the caller's list
        ' changes too.
        If Not newFd Is Nothing Then
            FeedList.Add(newFd)
            DMAmounts.Add(0)
        End If

        FeedName = GetFeedName(CompID)
        FeedSource = GetSource(CompID)
        FeedSourceID = GetSourceID(CompID)
        FeedMill_ID = GetMill_ID(CompID)

        ' Saves the composite under the working cattle's ID.
        Action__Edit_Farm_Composite(FeedName, FeedSource, FeedSourceID, FeedMill_ID, FeedList, DMAmounts, workingC.ID, _
                                   Action_Caller.Recipe_Screen, True, True)

        ' A nested sheet's Tag holds the parent composite's ID. The top sheet has no Tag, which
        ' ends the recursion.
        If Not ParentSheet.Tag Is Nothing Then

            C.SetFeeds_DM(FeedList, DMAmounts)

            Dim ParentCompID As String
            ParentCompID = CType(ParentSheet.Tag, String)
            GetComposite(ParentCompID, ParentSheet.Parent)

            Dim Parent_Recipe_FeedIDs As New List(Of String)
            Dim Parent_DMAmounts As New List(Of Single)

            ' Rebuilds the parent's list from its sheet: IDs come from column 3 and weights from
            ' column 1 through RetrieveWeight.
            If ParentSheet.Rows.Count > 0 Then
                For i = 0 To ParentSheet.Rows.Count - 1
                    If Not ParentSheet.Cells(i, 3).Text = CompID Then
                        Parent_Recipe_FeedIDs.Add(ParentSheet.Cells(i, 3).Text)
                        Parent_DMAmounts.Add(RetrieveWeight(CType(ParentSheet.Cells(i, 1).Value, Single)))
                    Else

                        ' The edited composite's row takes the summed amount of its children.
                        ' Example: children of 2.0 and 3.5 make the parent row 5.5.
                        Parent_Recipe_FeedIDs.Add(CompID)
                        Parent_DMAmounts.Add(tmpTot)

                    End If
                Next
            End If

            ' Repeats the save one level up, using the parent sheet's own parent.
            AddFeedToRecipeComposite(ParentCompID, ParentSheet.Parent, Parent_Recipe_FeedIDs, Parent_DMAmounts)
        End If

    End Sub

    ''' <summary>
    ''' Finds a composite by recursion up the sheet chain. The top level loads it from the farm
    ''' database, and each nested level looks up CompID in the composite resolved for its parent
    ''' sheet.
    ''' </summary>
    Public Function GetComposite(ByVal CompID As String, ByVal ParentSheet As SheetView) As clsComposite
        Dim C As clsComposite

        If ParentSheet.Tag Is Nothing Then
            C = FarmDB_Get_Composite(Farm.Feed(CompID), Nothing)
        Else
            Dim ParentCompID As String
            Dim Tmp_C As clsComposite
            ParentCompID = CType(ParentSheet.Tag, String)
            Tmp_C = GetComposite(ParentCompID, ParentSheet.Parent)
            C = CType(Tmp_C.Feeds(CompID), clsComposite)
        End If
        Return C

    End Function

    ''' <summary>
    ''' Walks up the sheet chain and loads the composite named at the top level. The result is the
    ''' outermost composite, not the immediate parent.
    ''' </summary>
    Public Function GetParentComposite(ByVal CompID As String, ByVal ParentSheet As SheetView) As clsComposite
        Dim C As clsComposite

        If ParentSheet.Tag Is Nothing Then
            C = FarmDB_Get_Composite(Farm.Feed(CompID), Nothing)
        Else
            Dim ParentCompID As String
            ParentCompID = CType(ParentSheet.Tag, String)
            C = GetParentComposite(ParentCompID, ParentSheet.Parent)
        End If
        Return C

    End Function

#End Region


#Region " Ration Shot / Screen Shot Setup Code "

#Region " Ration Shot Management "


    ''' <summary>
    ''' Takes a ration shot of the working cattle. The default name is the localized "RS" plus "#"
    ''' and one more than the current count, such as RS#4 when three shots exist.
    ''' </summary>
    Private Sub con_tsmTakeRationShot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles con_tsmTakeRationShot.Click, cbtnRationShot.Click
        Dim i As Integer
        Dim tmpName As String

        i = RationShots.Count + 1

        tmpName = RM.GetString("RS") & "#" & CStr(i)

        ' No snapshot is taken without working cattle, recipe feeds, or dry matter fed above zero.
        If IsNothing(workingC) Then Exit Sub
        If workingC.Ration.Recipe.Feeds.Count <= 0 Then Exit Sub
        If workingC.TotalDMFed <= 0 Then Exit Sub

        ' With the dialog setting on, the dialog collects the name and notes. The snapshot is then
        ' added by RationShotInfo_RationShotInfoSet, not here.
        If My.Settings.Recipes_Ration_Shot_Dialog Then

            RationShotInfo = New frmRationShotInfo(workingC.Location, tmpName, workingC.Notes)
            RationShotInfo.ShowDialog()

        Else

            ' The snapshot is built from workingC at this moment, and the grids are then rebuilt
            ' to show it.
            RationShots.Add(New clsCattle(workingC, RM.GetString("RS") & "#" & CStr(i), True))

            Play_Ration_Shot()

            SetUp_RationShots()
        End If

    End Sub

    ''' <summary>
    ''' Raised by the ration shot dialog once the user confirms a name and notes. It adds the
    ''' snapshot and then closes the dialog.
    ''' </summary>
    Private Sub RationShotInfo_RationShotInfoSet(ByVal sender As Object, ByVal e As System.EventArgs) Handles RationShotInfo.RationShotInfoSet

        Play_Ration_Shot()
        Dim tmpName As String
        Dim tmpNotes As String

        tmpName = RationShotInfo.RS_Name
        tmpNotes = RationShotInfo.RS_Notes

        Dim tmp_rs As clsCattle

        ' The dialog's name replaces the default, and its notes are set on the snapshot.
        tmp_rs = New clsCattle(workingC, tmpName, True)
        tmp_rs.Notes = tmpNotes

        RationShots.Add(tmp_rs)
        SetUp_RationShots()

        ' Closing ends the modal ShowDialog. Clearing the reference detaches the event handler, so
        ' the next shot creates a new dialog.
        RationShotInfo.Close()

        RationShotInfo = Nothing

    End Sub

    ''' <summary>
    ''' Empties the ration shot album after an OK/Cancel prompt where Cancel is the default button.
    ''' </summary>
    Private Sub con_tsmResetRationShots_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles con_tsmResetRationShots.Click
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' 9/27/06 - 
        ' Cleanup of Ration Shots
        Dim MB_RTN As MsgBoxResult

        MB_RTN = MsgBox(RM.GetString("This action will empty your Ration Shots album and is NOT reversible.") & ControlChars.NewLine _
               & ControlChars.NewLine _
               & RM.GetString("Do you wish to continue?"), MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Exclamation, RM.GetString("Reset Ration Shots?"))

        ' A new empty list replaces the old one, so the next shot is numbered from one again.
        If MB_RTN = MsgBoxResult.Ok Then

            RationShots = New List(Of clsCattle)

            Reset_RationShots()
        End If

    End Sub

    ''' <summary>
    ''' Chooses the single-grid or double-grid ration shot layout from the user setting.
    ''' </summary>
    Public Sub SetUp_RationShots()
        If My.Settings.Ration_Shots_Single_Grid Then
            SetUp_RationShots_Single_Grid()
        Else
            SetUp_RationShots_Double_Grid()
        End If

    End Sub

#End Region

#End Region


End Class
