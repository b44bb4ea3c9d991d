' Group commands and grid event handlers for the sheep and goat form: they create, rename, cut,
' copy, paste and delete animal groups, and they check cell edits on the spreadsheet. Each group
' command first gets a name from GetNewGroupName or GetUniqueGroupName. It then hands the work to
' an Action__ method, turns any failure into an ApplicationException that keeps only the message,
' and refreshes sheets, menus and buttons. Cell edits rely on the shared holdVal and noEditing:
' EditModeOn stores the value before the edit, and EditModeOff either accepts the new value or
' writes the old one back. MouseDown sets rtMouseBtn before CellClick runs, and CellClick reads
' that flag to enable the context menu items, then clears it. SG_clipGroup is the group clipboard,
' and the paste controls are enabled or disabled by whether it is set.
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmSheepGoats
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True while sheets are being rebuilt or the active sheet is changing; while it is
    ''' True, EditModeOff writes the held value back into the cell.
    ''' </summary>
    Private noEditing As Boolean
    ''' <summary>
    ''' Column of the last clicked cell, recorded by CellClick. Its row 0 value and its column label
    ''' identify the group under the mouse.
    ''' </summary>
    Private selCol As Integer

#Region "****Group Stuff*********"
    ''' <summary>
    ''' Picks a default group name from the location's animal type and adds a number if that name is
    ''' taken. It then asks the user for a name and creates the group only if the user did not
    ''' cancel.
    ''' </summary>
    Public Sub Group_Create(LocationName As String)
        ''-- Creates new group
        Dim animalType As String
        Dim grpName As String = ""
        Dim defaultNum As Integer = 1
        animalType = Farm.Locations(LocationName).AnimalType

        ' Set Default Group Name
        Select Case animalType
            Case "Lactating Sheep" : grpName = RM.GetString("LS")
            Case "Dry Sheep" : grpName = RM.GetString("DS")
            Case "Growing Sheep" : grpName = RM.GetString("GS")
            Case "Lactating Goat" : grpName = RM.GetString("LG")
            Case "Dry Goat" : grpName = RM.GetString("DG")
            Case "Growing Goat" : grpName = RM.GetString("GG")
            ' An unknown animal type is also rewritten here, so the new group is created as
            ' Lactating Sheep and not with the unmatched type.
            Case Else : animalType = "Lactating Sheep" : grpName = RM.GetString("LS")
        End Select

        ' Set default group name name if one already exists
        If Farm.Locations(LocationName).Contains_Cattle(grpName) Then
            ' The counter tries "name 1", "name 2" and so on. For example, if "Ewes" and "Ewes 1"
            ' are taken, grpName ends as "Ewes 2". The number of tries is capped at the location's
            ' group count.
            defaultNum = 1
            Dim baseName As String = grpName
            For cntr As Integer = 0 To Farm.Locations(LocationName).Cattle_Groups.Count - 1
                grpName = baseName & " " & defaultNum
                If Not Farm.Locations(LocationName).Contains_Cattle(grpName) Then Exit For
                defaultNum += 1
            Next
        End If

        ' Get Name from User
        Dim tmpName As String = GetNewGroupName(LocationName, grpName, RM.GetString("Create Group"))

        ' Create Group
        If tmpName <> "" Then
            Try
                ' Clearing holdVal makes EditModeOff stop at its IsNothing check, so no old
                ' pre-edit value is written into the grid after the group is created.
                holdVal = Nothing

                Action__Create_Cattle(LocationName, tmpName, animalType, True)
            Catch ex As Exception
                ' Only the message is carried over; the original exception type and stack trace
                ' are not kept.
                Throw New ApplicationException(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the combined sheet (sheet 0) when asked, then the tab whose SheetName equals
    ''' LocationName. noEditing stays True for the whole rebuild so that cell-edit handlers do not
    ''' restore values during it.
    ''' </summary>
    Public Sub Re_Set_Up_Location_Tab(LocationName As String, Optional ResetAllLocationsSheet As Boolean = True)
        Dim cntr As Integer
        Dim locNdx As Integer
        Dim sheetNdx As Integer = fpSheepGoats.ActiveSheetIndex
        noEditing = True

        If ResetAllLocationsSheet = True Then
            SetUp_Location_Sheet(Nothing, fpSheepGoats.Sheets(0))
            Customize_Sheet(fpSheepGoats.Sheets(0))
        End If

        ' With a single sheet there are no per-location tabs, so only the combined sheet is
        ' refreshed.
        If fpSheepGoats.Sheets.Count > 1 Then
            ' If no tab name matches, locNdx stays 0, and sheet 0 is rebuilt with that location's
            ' data.
            locNdx = 0
            For cntr = 0 To fpSheepGoats.Sheets.Count - 1
                If LocationName = fpSheepGoats.Sheets(cntr).SheetName Then
                    locNdx = cntr
                    Exit For
                End If
            Next cntr
            SetUp_Location_Sheet(Farm.Locations(LocationName), fpSheepGoats.Sheets(locNdx))
            Customize_Sheet(fpSheepGoats.Sheets(locNdx))
        End If

        ' This is the same refresh sequence as ActiveSheetChanged: excess rows, then column
        ' extension, row colours and menu state.
        SetUp_Excess_Rows()
        AppearanceFunctions.ExtendColumn(fpSheepGoats, 999, 0, False)
        Color_Rows(fpSheepGoats.ActiveSheet)

        SetUp_Menus_and_Buttons()

        noEditing = False
    End Sub


    ''' <summary>
    ''' An empty name from GetNewGroupName means the user cancelled, so nothing is renamed and the
    ''' menus are left as they are.
    ''' </summary>
    Public Sub Group_Rename(LocationName As String, GroupName As String)
        Dim newName As String

        newName = GetNewGroupName(LocationName, GroupName, RM.GetString("Rename Group"))

        'Process rename.
        If newName <> "" Then
            Try
                Action__Rename_Cattle(LocationName, GroupName, newName, True)
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try
            SetUp_Menus_and_Buttons()
        End If
    End Sub

    ''' <summary>
    ''' SetUp rebuilds the sheets, so the active sheet index is saved before it and set back after
    ''' it. This keeps the user on the same tab.
    ''' </summary>
    Public Sub Group_Cut(LocationName As String, GroupName As String)
        Dim aciSheepInd As Integer
        Try
            Action__Cut_SheepGoat_To_Clipboard(LocationName, GroupName, True)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try
        aciSheepInd = fpSheepGoats.ActiveSheetIndex
        SetUp()
        fpSheepGoats.ActiveSheetIndex = aciSheepInd
        SetUp_Menus_and_Buttons()

    End Sub

    ''' <summary>
    ''' Copying only fills the clipboard, so the only UI change needed is refreshing the paste
    ''' controls.
    ''' </summary>
    Public Sub Group_Copy(LocationName As String, GroupName As String)
        Action__Copy_SheepGoat_To_Clipboard(LocationName, GroupName)
        SetUp_Paste_Button()
    End Sub

    ''' <summary>
    ''' Enables or disables the three paste controls by whether SG_clipGroup is set. On the combined
    ''' sheet it also fills the toolbar paste button with one sub-item per location, each wired to
    ''' tbtnPasteGroupLocation_Click.
    ''' </summary>
    Public Sub SetUp_Paste_Button()
        Dim sheetInd As Integer
        Dim sheetName As String
        Dim loopCount As Integer
        Dim locBttn As DevComponents.DotNetBar.ButtonItem
        If IsNothing(SG_clipGroup) Then
            tsmPasteGroup.Enabled = False
            tbtnPasteGroup.Enabled = False
            con_tsmPasteGroup.Enabled = False
        Else
            sheetInd = fpSheepGoats.ActiveSheetIndex
            ' If there is no active sheet (index below 0), the paste controls keep whatever state
            ' they had before.
            If sheetInd >= 0 Then
                sheetName = fpSheepGoats.Sheets(sheetInd).SheetName
                ' The sub-items are cleared on every call, so repeated calls do not pile up
                ' duplicate location entries. On a location tab the list is left empty.
                tbtnPasteGroup.SubItems.Clear()
                If sheetName = RM.GetString("All Barns & Lots") Then
                    For loopCount = 0 To Farm.Location_Names.Count - 1
                        locBttn = New DevComponents.DotNetBar.ButtonItem With {
                         .Text = Farm.Location_Names(loopCount)
                        }

                        AddHandler locBttn.Click, AddressOf tbtnPasteGroupLocation_Click
                        tbtnPasteGroup.SubItems.Add(locBttn)

                    Next
                End If
                tsmPasteGroup.Enabled = True
                tbtnPasteGroup.Enabled = True
                con_tsmPasteGroup.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pastes the clipboard group into a target location. The target is pasteLocation if one is
    ''' given; otherwise it is the active sheet. The loop runs until the chosen name is not already
    ''' used by a group in that location, or until the user gives an empty name.
    ''' </summary>
    Public Sub Group_Paste(Optional pasteLocation As String = "")
        ''--LocationName should not be used here since the paste allows for changing groups.
        Dim sheetName As String, locName As String, newName As String = ""
        Dim tmpGrp As clsCattle
        Dim isValid As Boolean = False

        If Not IsNothing(SG_clipGroup) Then
            Dim oldName As String = SG_clipGroup.Name, oldLoc As String = SG_clipGroup.Location
            If pasteLocation = "" Then
                sheetName = fpSheepGoats.ActiveSheet.SheetName
            Else
                sheetName = pasteLocation
            End If
            While Not isValid
                ' On the combined sheet the group goes back to its own stored location, and the
                ' paste stops if that location no longer exists.
                If sheetName = RM.GetString("All Barns & Lots") Then
                    locName = SG_clipGroup.Location
                    If Not Farm.Location_Names.Contains(locName) Then
                        Exit Sub
                    End If
                Else
                    locName = sheetName
                    ' Pasting onto a location tab also changes SG_clipGroup.Location, so later
                    ' checks and pastes use this location.
                    SG_clipGroup.Location = sheetName
                End If

                newName = GetUniqueGroupName(locName, SG_clipGroup.Name)

                ' In both branches this equals locName, so the duplicate check below runs against
                ' the target location.
                Dim sheepLoc As String = SG_clipGroup.Location
                ' If the suggested name contains the localized "Copy" word, the user confirms or
                ' changes it, with a fresh unique name as the default. An empty name from either
                ' step ends the paste.
                If newName.Contains(RM.GetString("Copy")) Then
                    newName = Trim(InputBox(RM.GetString("Enter this new Group's name:"), RM.GetString("Create New Group"), GetUniqueGroupName(SG_clipGroup.Location, SG_clipGroup.Name)))
                End If
                If newName = "" Then
                    Exit Sub
                End If
                isValid = True
                ' Any exact name match in the target location marks the name invalid and goes
                ' round the loop again.
                If Farm.Locations(sheepLoc).Cattle_Groups.Count > 0 Then
                    For chkNdx As Integer = 0 To Farm.Locations(sheepLoc).Cattle_Groups.Count - 1
                        If Farm.Locations(sheepLoc).Cattle_Groups(chkNdx).Name = newName Then isValid = False
                    Next
                End If
            End While


            ' The paste works on tmpGrp, built from SG_clipGroup. Only tmpGrp's Location and Name
            ' are set here before it is handed to the paste action.
            tmpGrp = New clsCattle(SG_clipGroup, "N/A", True)

            If sheetName <> RM.GetString("All Barns & Lots") Then
                tmpGrp.Location = sheetName
            Else
                If Not Farm.Location_Names.Contains(SG_clipGroup.Location) Then
                    Exit Sub
                End If
            End If
            tmpGrp.Name = newName
            Action__Paste_Cattle_From_Clipboard(tmpGrp, True)
            ' noEditing is cleared after the paste, so later cell edits go through the normal
            ' checks.
            noEditing = False
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation; only Cancel stops the delete. After deleting, it rebuilds the sheets
    ''' and returns to the tab that was active.
    ''' </summary>
    Public Sub Group_Delete(LocationName As String, GroupName As String)

        Dim ans As MsgBoxResult
        Dim aciSheepInd As Integer
        ans = MsgBox(RM.GetString("Are you sure you wish to delete the group") & " '" & GroupName & "' " & RM.GetString("frmCI_DeleteGroup_Msg_2") & " '" & LocationName & "'" & RM.GetString("frmCI_DeleteGroup_Msg_3"), MsgBoxStyle.OkCancel + MsgBoxStyle.Question, RM.GetString("Confirm Group Deletetion"))

        If ans <> MsgBoxResult.Cancel Then
            Try
                Action__Delete_Cattle(LocationName, GroupName, True)
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try
            aciSheepInd = fpSheepGoats.ActiveSheetIndex
            SetUp()
            fpSheepGoats.ActiveSheetIndex = aciSheepInd

            SetUp_Menus_and_Buttons()
        End If
    End Sub
#End Region 'Groups

#Region "******NAME CHECK*********"
    ''' <summary>
    ''' Asks repeatedly until the name passes IsValidString and is not already a group name in
    ''' Location. Each prompt shows DefaultName again, not the user's last entry. An empty InputBox
    ''' result (Cancel, or a cleared field) returns "".
    ''' </summary>
    Public Function GetNewGroupName(Location As String, DefaultName As String, grpType As String) As String
        Dim newName As String = ""
        Dim usedNewName As Boolean = False
        Dim isValid As Boolean = False

        ''Check user response to new name.  Continue until name is not already present
        ''   or user hits Cancel.
        isValid = False
        While isValid = False
            newName = InputBox(RM.GetString("Enter Group Name:"), grpType, DefaultName)
            ''Check for CANCEL button hit.
            If newName = "" Then
                GetNewGroupName = ""
                Exit Function
            End If

            usedNewName = False
            ' The trimmed input is compared exactly, including case, with each existing name. For
            ' example, " Ewes " clashes with "Ewes", but "ewes" does not.
            For Index = 0 To (Farm.Locations(Location).Cattle_Names).Count - 1
                If Trim(newName) = (Farm.Locations(Location).Cattle_Names().Item(Index)) Then
                    usedNewName = True
                    Exit For
                End If
            Next Index

            If Not IsValidString(newName, False, Nothing, False) Then
                MsgBox(RM.GetString("InvalidCharactersUsed"), MsgBoxStyle.Information, RM.GetString("Illegal Group Name"))
            ElseIf usedNewName Then
                MsgBox(RM.GetString("frmCI_CattleNameAlreadyAssigned"), MsgBoxStyle.Information, RM.GetString("Group Name Already Exists"))
            Else
                isValid = True
            End If
        End While
        ' The returned name is trimmed, which matches the trimmed form used in the duplicate
        ' check.
        Return Trim(newName)
    End Function

    ''' <summary>
    ''' Returns GroupName unchanged if Location has no group of that name. Otherwise it builds a
    ''' "Copy of" variant with a counter that starts at (2), because index is increased before it is
    ''' used.
    ''' </summary>
    Public Function GetUniqueGroupName(LocationName As String, GroupName As String) As String

        Dim index As Integer, grpName As String

        ' ------- Get unique name substitution group name
        If Not Farm.Locations(LocationName).Cattle_Names.Contains(GroupName) Then
            GetUniqueGroupName = GroupName
        Else
            ' For a name without the copy prefix, the plain "Copy of Name" is tried first. If that
            ' is taken, it tries "Copy of Name (2)", "Copy of Name (3)" and so on until one is
            ' free.
            If Not GroupName.Contains(RM.GetString("Copy of") & " ") Then
                grpName = RM.GetString("Copy of") & " " & GroupName
                If Not Farm.Locations(LocationName).Cattle_Names.Contains(grpName) Then
                    GetUniqueGroupName = grpName
                Else
                    index = 1
                    While (1 = 1)
                        index = index + 1
                        grpName = RM.GetString("Copy of") & " " & GroupName & " (" & CStr(index) & ")"
                        If Not Farm.Locations(LocationName).Cattle_Names.Contains(grpName) Then
                            GetUniqueGroupName = grpName
                            Exit Function
                        End If
                    End While
                End If
            Else
                ' Takes the text after a leading copy prefix as the base name and drops a
                ' trailing " (n)" counter, so the new counter replaces the old one instead of
                ' stacking. "Copy of Ewes (2)" gives base "Ewes", and the loop then tries "Copy of
                ' Ewes (2)", "Copy of Ewes (3)" and so on.
                Dim copyPrefix As String = RM.GetString("Copy of") & " "
                Dim grpNameBase As String = GroupName
                If GroupName.StartsWith(copyPrefix) Then grpNameBase = GroupName.Substring(copyPrefix.Length)
                If grpNameBase.EndsWith(")") Then
                    Dim parenStart As Integer = grpNameBase.LastIndexOf(" (")
                    If parenStart >= 0 Then grpNameBase = grpNameBase.Remove(parenStart)
                End If
                index = 1
                While (1 = 1)
                    index = index + 1
                    grpName = RM.GetString("Copy of") & " " & grpNameBase & " (" & CStr(index) & ")"
                    If Not Farm.Locations(LocationName).Cattle_Names.Contains(grpName) Then
                        GetUniqueGroupName = grpName
                        Exit Function
                    End If
                End While
            End If
            GetUniqueGroupName = ""
        End If
    End Function

#End Region 'Name Check


#Region "*******************Event Handlers*************"
    Private Sub tsmCloseForm_Click(sender As System.Object, e As System.EventArgs) Handles tsmCloseForm.Click     'Close action for Window..
        Me.Close()
    End Sub

    ''' <summary>
    ''' Acts only on rows tagged "Recipe" in columns with a non-blank label. It opens the recipe
    ''' screen with the column's row 0 value and its header label.
    ''' </summary>
    Private Sub fpSheepGoats_ButtonClicked(sender As System.Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles fpSheepGoats.ButtonClicked
        Dim anm As String
        Dim comp As String
        If CStr(fpSheepGoats.ActiveSheet.Rows(e.Row).Tag) = "Recipe" Then
            If Trim(fpSheepGoats.ActiveSheet.Columns(e.Column).Label) <> "" Then
                anm = fpSheepGoats.ActiveSheet.Cells(0, e.Column).Value
                comp = fpSheepGoats.ActiveSheet.ColumnHeader.Columns(e.Column).Label
                Show_Recipes_Screen("", anm, comp)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The stored value is what EditModeOff compares against and writes back when an edit is
    ''' refused.
    ''' </summary>
    Private Sub fpSheepGoats_EditModeOn(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fpSheepGoats.EditModeOn
        ''--Save value prior to editing
        holdVal = fpSheepGoats.ActiveSheet.ActiveCell.Value
    End Sub

    ''' <summary>
    ''' Handles edits only on the "Sheep/Goat Inputs" screen and only when a pre-edit value was
    ''' stored. An unchanged value is ignored. Input_Check then decides the result: "OK" keeps the
    ''' edit, "EXIT" or "CANCEL" silently restores the old value, and any other text is shown as a
    ''' message after the old value is restored.
    ''' </summary>
    Private Sub fpSheepGoats_EditModeOff(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fpSheepGoats.EditModeOff
        Dim inputState As String

        If curScreen <> "Sheep/Goat Inputs" Then
            holdVal = Nothing
            Exit Sub
        End If

        If IsNothing(holdVal) Then Exit Sub

        'Prevent editing if not allowed.
        If noEditing Then
            ' When editing is blocked, the old value is restored first. The equality check below
            ' then finds no change and exits.
            If holdVal IsNot Nothing Then
                fpSheepGoats.ActiveSheet.ActiveCell.Value = holdVal
            End If
        End If

        ' Comparing two Object values can throw when their types do not fit together. The error is
        ' ignored, and the edit goes on to Input_Check.
        Try
            If fpSheepGoats.ActiveSheet.ActiveCell.Value = holdVal Then
                holdVal = Nothing
                Exit Sub
            End If
        Catch ex As Exception
        End Try


        inputState = "OK"
        ' With no active cell, inputState stays "OK" and the held value is simply cleared.
        If fpSheepGoats.ActiveSheet.ActiveCell IsNot Nothing Then inputState = Input_Check(fpSheepGoats.ActiveSheet.ActiveCell)

        If inputState = "OK" Then
            holdVal = Nothing
        ElseIf inputState = "EXIT" Or inputState = "CANCEL" Then
            fpSheepGoats.ActiveSheet.ActiveCell.Value = holdVal
        Else
            fpSheepGoats.ActiveSheet.ActiveCell.Value = holdVal
            MsgBox(inputState, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, RM.GetString("Invalid Entry"))
        End If
    End Sub

    ''' <summary>
    ''' Blocks edit handling from here until ActiveSheetChanged clears the flag.
    ''' </summary>
    Private Sub fpSheepGoats_ActiveSheetChanging(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ActiveSheetChangingEventArgs) Handles fpSheepGoats.ActiveSheetChanging
        'Prevent editing if not allowed
        noEditing = True
    End Sub

    ''' <summary>
    ''' Re-enables editing, then refreshes rows, columns, colours and menus for the sheet that is
    ''' now shown.
    ''' </summary>
    Private Sub fpSheepGoats_ActiveSheetChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fpSheepGoats.ActiveSheetChanged
        noEditing = False

        SetUp_Excess_Rows()

        AppearanceFunctions.ExtendColumn(fpSheepGoats, 999, 0, False)
        Color_Rows(fpSheepGoats.ActiveSheet)
        SetUp_Menus_and_Buttons()
    End Sub

    ''' <summary>
    ''' Records the clicked column and rebuilds the "create new group" submenu. On the combined
    ''' sheet, that submenu lists every location whose Species is not "Cattle". The context menu
    ''' items are set only when the click came from the right mouse button.
    ''' </summary>
    Private Sub fpSheepGoats_CellClick(sender As System.Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles fpSheepGoats.CellClick

        Dim cntr As Integer
        Dim aciSheepInd As Integer
        Dim locName As String
        Dim grpName As String, dafID As String
        Dim locString As String, newMnu As ToolStripMenuItem
        aciSheepInd = fpSheepGoats.ActiveSheetIndex
        locName = fpSheepGoats.Sheets(aciSheepInd).SheetName

        selCol = e.Column
        ''--Setup con_tsmCreateNewGroup menu
        con_tsmCreateNewGroup.DropDownItems.Clear()
        If locName = RM.GetString("All Barns & Lots") Then
            For cntr = 0 To Farm.Location_Names.Count - 1
                If Farm.Locations(cntr).Species <> "Cattle" Then
                    locString = Farm.Location_Names(cntr)
                    newMnu = New ToolStripMenuItem With {
                        .Text = locString
                    }
                    con_tsmCreateNewGroup.DropDownItems.Add(newMnu)
                    AddHandler newMnu.Click, AddressOf mnuCreateGroupLocation_Click
                End If
            Next
        End If
        con_tsmCreateNewGroup.Enabled = True

        If Me.rtMouseBtn Then
            ''-- Enable/disable group functions
            If Not e.RowHeader And Not e.ColumnHeader Then
                ' A label of exactly one space marks a column with no group, so group actions stay
                ' disabled there.
                If fpSheepGoats.ActiveSheet.Columns(selCol).Label <> " " Then
                    con_tsmRenameGroup.Enabled = True
                    con_tsmCutGroup.Enabled = True
                    con_tsmCopyGroup.Enabled = True
                    If IsNothing(SG_clipGroup) Then
                        con_tsmPasteGroup.Enabled = False
                    Else
                        con_tsmPasteGroup.Enabled = True
                    End If
                    con_tsmDeleteGroup.Enabled = True
                    dafID = fpSheepGoats.ActiveSheet.Cells(0, selCol).Value
                    grpName = fpSheepGoats.ActiveSheet.Columns(selCol).Label
                    con_tsmActivitySep.Visible = True
                Else
                    con_tsmRenameGroup.Enabled = False
                    con_tsmCutGroup.Enabled = False
                    con_tsmCopyGroup.Enabled = False
                    If IsNothing(SG_clipGroup) Then
                        con_tsmPasteGroup.Enabled = False
                    Else
                        con_tsmPasteGroup.Enabled = True
                    End If
                    con_tsmDeleteGroup.Enabled = False

                    con_tsmActivitySep.Visible = False
                End If
            ElseIf e.RowHeader And Not e.ColumnHeader Then
                con_tsmRenameGroup.Enabled = False
                con_tsmCutGroup.Enabled = False
                con_tsmCopyGroup.Enabled = False
                If IsNothing(SG_clipGroup) Then
                    con_tsmPasteGroup.Enabled = False
                Else
                    con_tsmPasteGroup.Enabled = True
                End If
                con_tsmDeleteGroup.Enabled = False

                con_tsmActivitySep.Visible = False
            ElseIf Not e.RowHeader And e.ColumnHeader Then
                ' On a column header, the group actions are enabled only when both the row 0 value
                ' and the column label are non-empty.
                dafID = fpSheepGoats.ActiveSheet.Cells(0, selCol).Value
                grpName = fpSheepGoats.ActiveSheet.Columns(selCol).Label
                If IsNothing(SG_clipGroup) Then
                    con_tsmPasteGroup.Enabled = False
                Else
                    con_tsmPasteGroup.Enabled = True
                End If
                If dafID = "" Or grpName = "" Then
                    con_tsmRenameGroup.Enabled = False
                    con_tsmCutGroup.Enabled = False
                    con_tsmCopyGroup.Enabled = False
                    con_tsmDeleteGroup.Enabled = False
                    con_tsmActivitySep.Visible = False
                Else
                    con_tsmRenameGroup.Enabled = True
                    con_tsmCutGroup.Enabled = True
                    con_tsmCopyGroup.Enabled = True
                    con_tsmDeleteGroup.Enabled = True
                End If
            Else
                con_tsmRenameGroup.Enabled = False
                con_tsmCutGroup.Enabled = False
                con_tsmCopyGroup.Enabled = False
                con_tsmPasteGroup.Enabled = False
                con_tsmDeleteGroup.Enabled = False
                con_tsmActivitySep.Visible = False
            End If

            ' The flag is cleared so that a later left click does not reuse this right-click
            ' state.
            Me.rtMouseBtn = False
        End If
    End Sub

    ''' <summary>
    ''' Records whether the right button was pressed, so that the CellClick that follows can set up
    ''' the context menu.
    ''' </summary>
    Private Sub fpSheepGoats_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles fpSheepGoats.MouseDown
        ''--WARNING:  Mouse Down is called before EditModeOff, Click, ActiveCell Changed, Paste from right click, etc.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.rtMouseBtn = True
        Else
            Me.rtMouseBtn = False
        End If
    End Sub

#End Region

End Class
