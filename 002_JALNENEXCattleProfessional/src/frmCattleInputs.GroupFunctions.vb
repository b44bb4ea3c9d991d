' Runs the group-level commands of the cattle input form: create, rename, cut, copy, paste and
' delete a cattle group, and rebuild the menus that offer these commands. Each public command asks
' the user for a name or a confirmation, calls the matching Action__ routine, and then refreshes
' the form, either fully through SetUp or only through SetUp_Menus_and_Buttons or
' SetUp_Paste_Button. Sheet 0 of fpCattleInputs is the all-locations sheet, and any further sheet
' is named after one location. The shared clipGroup decides whether paste is enabled, and
' clipGroup.Location is rewritten when a group is pasted onto a location sheet.
Imports JALNENEX.Cattle_Class_Library
Imports System.Math
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Cattle.Professional.modGlobals
Imports DevComponents.DotNetBar

Partial Public Class frmCattleInputs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form-level value that Cattle_Create resets to Nothing just before each new group is created.
    ''' </summary>
    Dim holdVal As Object

#Region "Group Functions"

    ''' <summary>
    ''' Removes a group's column from sheet 0 and from the sheet named after its location. A column
    ''' matches only when its header label is the group name and its row 0 cell holds the location
    ''' name, so groups with the same name in different locations stay apart. Only the first
    ''' matching column on each sheet is removed.
    ''' </summary>
    Public Sub Delete_Cattle_Columns(ByVal LocationName As String, ByVal CattleName As String)

        Dim tempIndex As Integer = -1
        Dim SpreadIndex As Integer = -1

        With fpCattleInputs.Sheets(0)
            For c As Integer = 0 To .Columns.Count - 1
                If .ColumnHeader.Columns(c).Label = CattleName And .Cells(0, c).Value = LocationName Then
                    tempIndex = c
                    Exit For
                End If
            Next
            ' With no match the sheet is left as it is. Customize_Sheet runs only after a removal,
            ' to reformat the sheet.
            If tempIndex >= 0 Then
                .Columns.Remove(tempIndex, 1)
                Customize_Sheet(fpCattleInputs.Sheets(0))
            End If
        End With

        ' Location sheets can exist only beside sheet 0, so the search runs only when there is
        ' more than one sheet. SpreadIndex stays -1 when no sheet has the location's name.
        If fpCattleInputs.Sheets.Count > 1 Then
            For i As Integer = 0 To fpCattleInputs.Sheets.Count - 1
                If fpCattleInputs.Sheets(i).SheetName = LocationName Then
                    SpreadIndex = i
                    Exit For
                End If
            Next
        End If


        tempIndex = -1 'So it doesn't reuse the value from above
        ' Starting above 0 skips sheet 0, which the first pass has already handled.
        If SpreadIndex > 0 Then
            With fpCattleInputs.Sheets(SpreadIndex)
                For c As Integer = 0 To .Columns.Count - 1
                    If .ColumnHeader.Columns(c).Label = CattleName And .Cells(0, c).Value = LocationName Then
                        tempIndex = c
                        Exit For
                    End If
                Next
                If tempIndex >= 0 Then
                    .Columns.Remove(tempIndex, 1)
                    Customize_Sheet(fpCattleInputs.Sheets(SpreadIndex))
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Clears and rebuilds every group drop-down in the top menu and in the ribbon for the active
    ''' sheet. On the all-locations sheet the entries are two levels deep (location, then its
    ''' groups). On a location sheet they are a flat list of that location's groups. Ribbon entries
    ''' for a group carry the location name in Tag, which their click handlers receive.
    ''' </summary>
    Public Sub SetUp_Menus_and_Buttons()
        'This code will add in the cattle groups into the menu for create, rename, copy, cut, paste, 
        'delete, and ADG Calculator. It takes into account the selected tab

        Dim SheetIndex As Integer = fpCattleInputs.ActiveSheetIndex
        Dim SheetName As String
        Dim defaultSelected As Boolean = False

        ' With no active sheet (index -1) nothing is rebuilt, and the menus keep their old items.
        If SheetIndex >= 0 Then
            SheetName = fpCattleInputs.Sheets(SheetIndex).SheetName

            If Not Farm.Locations Is Nothing AndAlso Farm.Location_Names.Count > 0 Then
                For i As Integer = 0 To Farm.Location_Names.Count - 1
                    If SheetName = Farm.Location_Names(i) Then defaultSelected = True : Exit For
                Next i
            End If

            ' Any active sheet whose name is not a known location, sheet 0 included, is handled as
            ' the all-locations sheet. For example, a tab named "Summary" falls into the two-level
            ' branch.
            If Not defaultSelected Then SheetIndex = 0 : SheetName = RM.GetString("All Barns & Lots")

            ' Clearing first stops entries from piling up, since this runs after every rename,
            ' cut, delete and sheet rebuild.
            Me.tsmCreateNewCattleGroup.DropDownItems.Clear() 'This is the menu on the top
            Me.tsmRenameCattleGroup.DropDownItems.Clear()
            Me.tsmCutCattleGroup.DropDownItems.Clear()
            Me.tsmCopyCattleGroup.DropDownItems.Clear()
            Me.tsmDeleteCattleGroup.DropDownItems.Clear()

            Me.tbtnCreateGroup.SubItems.Clear() 'This is for the buttons inside the ribbon
            Me.tbtnRenameGroup.SubItems.Clear()
            Me.tbtnCopyCattleGroup.SubItems.Clear()
            Me.tbtnCutCattleGroup.SubItems.Clear()
            Me.tbtnPasteCattleGroup.SubItems.Clear()
            Me.tbtnDeleteGroup.SubItems.Clear()
            Me.tbtnADGCalculator.SubItems.Clear()

            If SheetName = RM.GetString("All Barns & Lots") Then 'If this is all cattle sheet
                ' The Create dropdown is hidden on a location tab, where no location list is built
                ' for it.
                ' Locations is read by index x and also by the name Location_Names(x), so both
                ' collections must list the locations in the same order.
                For x As Integer = 0 To Farm.Location_Names.Count - 1
                    ' Only locations of these six animal types get entries. A location of any
                    ' other type appears in none of the drop-downs, not even create or paste.
                    Select Case Farm.Locations(x).AnimalType
                        Case "Lactating Dairy Cow", "Lactating Beef Cow", "Replacement Heifer", "Dry Cow", "Dual Purpose", "Growing/Finishing"

                            ' Create and paste entries at location level have their own click
                            ' handlers. The rename, cut, copy and delete location items have none
                            ' and serve only as parents of the group entries added below.
                            Dim tmi As New ToolStripMenuItem()
                            tmi.Text = Farm.Location_Names(x)
                            Me.tsmCreateNewCattleGroup.DropDownItems.Add(tmi) 'Add individual locations to this selection
                            AddHandler tmi.Click, AddressOf mnuCreateCattleLocation_Click

                            Dim tmiR As New ToolStripMenuItem()
                            tmiR.Text = Farm.Location_Names(x)
                            Me.tsmRenameCattleGroup.DropDownItems.Add(tmiR) 'Add individual locations to this selection

                            Dim tmiCut As New ToolStripMenuItem()
                            tmiCut.Text = Farm.Location_Names(x)
                            Me.tsmCutCattleGroup.DropDownItems.Add(tmiCut)

                            Dim tmiCopy As New ToolStripMenuItem()
                            tmiCopy.Text = Farm.Location_Names(x)
                            Me.tsmCopyCattleGroup.DropDownItems.Add(tmiCopy)

                            Dim tmiDel As New ToolStripMenuItem()
                            tmiDel.Text = Farm.Location_Names(x)
                            Me.tsmDeleteCattleGroup.DropDownItems.Add(tmiDel)

                            Dim tbi As New DevComponents.DotNetBar.ButtonItem
                            AddHandler tbi.Click, AddressOf tbtnCreateCattleLocation_Click

                            Dim tbiR As New DevComponents.DotNetBar.ButtonItem
                            Dim tbiCopy As New DevComponents.DotNetBar.ButtonItem
                            Dim tbiCut As New DevComponents.DotNetBar.ButtonItem
                            Dim tbiPaste As New DevComponents.DotNetBar.ButtonItem
                            AddHandler tbiPaste.Click, AddressOf tbtnPasteCattleLocation_Click
                            Dim tbiDel As New DevComponents.DotNetBar.ButtonItem
                            Dim tbiADG As New DevComponents.DotNetBar.ButtonItem

                            tbi.Text = Farm.Location_Names(x)
                            tbiR.Text = Farm.Location_Names(x)
                            tbiCopy.Text = Farm.Location_Names(x)
                            tbiCut.Text = Farm.Location_Names(x)
                            tbiPaste.Text = Farm.Location_Names(x)
                            tbiDel.Text = Farm.Location_Names(x)
                            tbiADG.Text = Farm.Location_Names(x)

                            ' Groups whose Species is not "Cattle" are left out of every submenu.
                            For Each cString As String In Farm.Locations(Farm.Location_Names(x)).Cattle_Names
                                If Farm.Locations(Farm.Location_Names(x)).Get_Group(cString).Species = "Cattle" Then
                                    Dim tmiRC As New ToolStripMenuItem() 'this is putting cattle groups within each location for rename
                                    tmiRC.Text = cString
                                    tmiR.DropDownItems.Add(tmiRC)
                                    AddHandler tmiRC.Click, AddressOf tsmRenameCattleLocation_Name_Click

                                    Dim tbiRC As New DevComponents.DotNetBar.ButtonItem()
                                    tbiRC.Text = cString
                                    ' Tag holds the location so the shared ribbon handler can tell
                                    ' which location the clicked group belongs to.
                                    tbiRC.Tag = Farm.Location_Names(x)
                                    AddHandler tbiRC.Click, AddressOf tbtnRenameCattle_Click
                                    tbiR.SubItems.Add(tbiRC)

                                    Dim tbiCpy As New DevComponents.DotNetBar.ButtonItem()
                                    tbiCpy.Text = cString
                                    tbiCpy.Tag = Farm.Location_Names(x)
                                    AddHandler tbiCpy.Click, AddressOf tbtnCopyCattle_Click
                                    tbiCopy.SubItems.Add(tbiCpy)

                                    Dim tbiCt As New DevComponents.DotNetBar.ButtonItem()
                                    tbiCt.Text = cString
                                    tbiCt.Tag = Farm.Location_Names(x)
                                    AddHandler tbiCt.Click, AddressOf tbtnCutCattle_Click
                                    tbiCut.SubItems.Add(tbiCt)

                                    Dim tbiDC As New DevComponents.DotNetBar.ButtonItem()
                                    tbiDC.Text = cString
                                    tbiDC.Tag = Farm.Location_Names(x)
                                    AddHandler tbiDC.Click, AddressOf tbtnDeleteCattle_Click
                                    tbiDel.SubItems.Add(tbiDC)

                                    ' The ADG entry is offered only for groups that are not
                                    ' Growing/Finishing. This looks the group up through the
                                    ' location index x, not through its name.
                                    If Farm.Locations(x).Cattle(cString).AnimalType <> "Growing/Finishing" Then
                                        Dim tbiADGC As New DevComponents.DotNetBar.ButtonItem()
                                        tbiADGC.Text = cString
                                        tbiADGC.Tag = Farm.Location_Names(x)
                                        AddHandler tbiADGC.Click, AddressOf tbtnADGCalculator_Click
                                        tbiADG.SubItems.Add(tbiADGC)
                                    End If

                                    Dim tmiCutrC As New ToolStripMenuItem() 'this is putting cattle groups within each location for cut
                                    tmiCutrC.Text = cString
                                    tmiCut.DropDownItems.Add(tmiCutrC)
                                    AddHandler tmiCutrC.Click, AddressOf tsmCutCattleLocation_Name_Click

                                    Dim tmiCopyC As New ToolStripMenuItem()
                                    tmiCopyC.Text = cString
                                    tmiCopy.DropDownItems.Add(tmiCopyC)
                                    AddHandler tmiCopyC.Click, AddressOf tsmCopyCattleLocation_Name_Click

                                    Dim tmiDelC As New ToolStripMenuItem()
                                    tmiDelC.Text = cString
                                    tmiDel.DropDownItems.Add(tmiDelC)
                                    AddHandler tmiDelC.Click, AddressOf tsmDeleteCattleLocation_Name_Click
                                End If
                            Next

                            ' Location items go into the ribbon only after their group subitems
                            ' are filled in. A location with no cattle groups still gets empty
                            ' rename, copy, cut and delete items.
                            Me.tbtnCreateGroup.SubItems.Add(tbi)
                            Me.tbtnRenameGroup.SubItems.Add(tbiR)
                            Me.tbtnCopyCattleGroup.SubItems.Add(tbiCopy)
                            Me.tbtnCutCattleGroup.SubItems.Add(tbiCut)
                            Me.tbtnPasteCattleGroup.SubItems.Add(tbiPaste)
                            Me.tbtnDeleteGroup.SubItems.Add(tbiDel)

                            'This is so the ADG button will only come up if there's are non Grow/Fin groups
                            Dim NotGrowFin As Boolean = False
                            ' The ADG location item is added only if at least one of its groups is
                            ' not Growing/Finishing. For example, a location holding just two
                            ' Growing/Finishing groups gets no ADG entry at all. This scan reads
                            ' Cattle_Groups and does not filter on Species.
                            If Farm.Locations(x).Cattle_Groups.Count > 0 Then
                                For a As Integer = 0 To Farm.Locations(x).Cattle_Groups.Count - 1
                                    If Farm.Locations(x).Cattle_Groups(a).AnimalType <> "Growing/Finishing" Then
                                        NotGrowFin = True
                                        Exit For
                                    End If
                                Next
                            End If
                            If NotGrowFin Then Me.tbtnADGCalculator.SubItems.Add(tbiADG)
                    End Select

                Next
            Else 'This will add in groups from the individual tab
                Me.tsmCreateNewCattleGroup.HideDropDown()
                ' SheetName is known to match a location here, so it serves both as the lookup key
                ' and as the Tag on each ribbon entry.
                For Each cString As String In Farm.Locations(SheetName).Cattle_Names 'Cattle groups within location
                    If Farm.Locations(SheetName).Get_Group(cString).Species = "Cattle" Then
                        Dim tmiR As New ToolStripMenuItem()
                        tmiR.Text = cString
                        Me.tsmRenameCattleGroup.DropDownItems.Add(tmiR)
                        ' The flat list uses the tsm*Cattle_Name_Click handlers, not the
                        ' *Location_Name_Click ones that the two-level branch attaches.
                        AddHandler tmiR.Click, AddressOf tsmRenameCattle_Name_Click

                        Dim tbiR As New DevComponents.DotNetBar.ButtonItem()
                        tbiR.Text = cString
                        tbiR.Tag = SheetName
                        AddHandler tbiR.Click, AddressOf tbtnRenameCattle_Click
                        Me.tbtnRenameGroup.SubItems.Add(tbiR)

                        Dim tbiCopy As New DevComponents.DotNetBar.ButtonItem()
                        tbiCopy.Text = cString
                        tbiCopy.Tag = SheetName
                        AddHandler tbiCopy.Click, AddressOf tbtnCopyCattle_Click
                        Me.tbtnCopyCattleGroup.SubItems.Add(tbiCopy)

                        Dim tbiCt As New DevComponents.DotNetBar.ButtonItem()
                        tbiCt.Text = cString
                        tbiCt.Tag = SheetName
                        AddHandler tbiCt.Click, AddressOf tbtnCutCattle_Click
                        Me.tbtnCutCattleGroup.SubItems.Add(tbiCt)

                        Dim tbiDC As New DevComponents.DotNetBar.ButtonItem()
                        tbiDC.Text = cString
                        tbiDC.Tag = SheetName
                        AddHandler tbiDC.Click, AddressOf tbtnDeleteCattle_Click
                        Me.tbtnDeleteGroup.SubItems.Add(tbiDC)

                        If Farm.Locations(SheetName).Cattle(cString).AnimalType <> "Growing/Finishing" Then
                            Dim tbiADGC As New DevComponents.DotNetBar.ButtonItem()
                            tbiADGC.Text = cString
                            tbiADGC.Tag = SheetName
                            AddHandler tbiADGC.Click, AddressOf tbtnADGCalculator_Click
                            Me.tbtnADGCalculator.SubItems.Add(tbiADGC)
                        End If

                        Dim tmiCutrC As New ToolStripMenuItem()
                        tmiCutrC.Text = cString
                        Me.tsmCutCattleGroup.DropDownItems.Add(tmiCutrC)
                        AddHandler tmiCutrC.Click, AddressOf tsmCutCattle_Name_Click

                        Dim tmiCopyC As New ToolStripMenuItem()
                        tmiCopyC.Text = cString
                        Me.tsmCopyCattleGroup.DropDownItems.Add(tmiCopyC)
                        AddHandler tmiCopyC.Click, AddressOf tsmCopyCattle_Name_Click

                        Dim tmiDelC As New ToolStripMenuItem()
                        tmiDelC.Text = cString
                        Me.tsmDeleteCattleGroup.DropDownItems.Add(tmiDelC)
                        AddHandler tmiDelC.Click, AddressOf tsmDeleteCattle_Name_Click

                    End If
                Next
            End If

            ' When no location and no group produced an ADG entry, the ADG button is hidden
            ' instead of showing an empty drop-down.
            If Me.tbtnADGCalculator.SubItems.Count = 0 Then
                Me.tbtnADGCalculator.Visible = False
            Else
                Me.tbtnADGCalculator.Visible = True
            End If


            ' Paste is enabled in the menu, the ribbon and the context menu only while a group is
            ' on the clipboard.
            If IsNothing(clipGroup) Then
                tsmPasteCattleGroup.Enabled = False
                tbtnPasteCattleGroup.Enabled = False
                con_tsmPasteCattleGroup.Enabled = False
            Else
                tsmPasteCattleGroup.Enabled = True
                tbtnPasteCattleGroup.Enabled = True
                con_tsmPasteCattleGroup.Enabled = True
            End If
            ' Makes the ribbon lay out again after its subitems and visibility change.
            CattleBar.RecalcLayout()
        End If

    End Sub

    ''' <summary>
    ''' Proposes a localized default name based on the location's animal type. An unrecognised type
    ''' falls back to Lactating Dairy Cow for both the name and the type of the new group.
    ''' </summary>
    Public Sub Cattle_Create(ByVal LocationName As String)

        Dim newCattleName As String = ""
        Dim i As Integer = 1
        Dim newCType As String = Farm.Locations(LocationName).AnimalType
        Select Case newCType
            Case "Lactating Dairy Cow"
                newCattleName = RM.GetString("LDC")
            Case "Lactating Beef Cow"
                newCattleName = RM.GetString("LBC")
            Case "Dry Cow"
                newCattleName = RM.GetString("DC")
            Case "Replacement Heifer"
                newCattleName = RM.GetString("RH")
            Case "Growing/Finishing"
                newCattleName = RM.GetString("GF")
            Case "Dual Purpose"
                newCattleName = RM.GetString("DP")
            Case Else
                newCType = "Lactating Dairy Cow"
                newCattleName = RM.GetString("LDC")
        End Select

        ' When the default name is taken, numbered names are tried in turn. For example, if "LDC"
        ' and "LDC 1" exist, "LDC 1" is tested and rejected, then "LDC 2" is accepted. The number
        ' of tries is capped at the location's group count.
        If Farm.Locations(LocationName).Contains_Cattle(newCattleName) Then
            i = 1
            Dim baseName As String = newCattleName
            For x As Integer = 0 To Farm.Locations(LocationName).Cattle_Groups.Count - 1
                newCattleName = baseName & " " & i
                If Not Farm.Locations(LocationName).Contains_Cattle(newCattleName) Then Exit For
                i = i + 1
            Next
        End If

        ' The proposed name goes to the naming dialog, where the user can change it or cancel.
        Dim newCName As String = GetNewCattleName(LocationName, newCattleName, RM.GetString("Create Cattle Group"))

        If newCName <> "" Then 'If "" is returned, they clicked cancel so we don't want to run this.
            Try
                holdVal = Nothing
                Action__Create_Cattle(LocationName, newCName, newCType, True)

            Catch ex As Exception
                ' Only the message is kept. Callers receive an ApplicationException whatever the
                ' original exception type was.
                Throw New System.ApplicationException(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds sheet 0 (unless asked not to) and the location's own sheet from the farm data. It
    ''' then redoes the excess rows, the column extension, the row colours and the menus. noEditing
    ''' is True during the rebuild and set back to False at the end.
    ''' </summary>
    Public Sub Re_Set_Up_Location_Tab(ByVal LocationName As String, Optional ByVal ResetAllLocationsSheet As Boolean = True)

        Dim currSheetIndex As Integer = fpCattleInputs.ActiveSheetIndex
        noEditing = True

        If ResetAllLocationsSheet Then
            SetUp_Location_Sheet(Nothing, fpCattleInputs.Sheets(0))
            Customize_Sheet(fpCattleInputs.Sheets(0))
        End If

        'SetUp_Location_Sheet for All does not require a location so Nothing can be entered

        If fpCattleInputs.Sheets.Count > 1 Then
            ' Finds the index of the sheet named after the location.
            Dim tabCount As Integer = 0
            For x As Integer = 0 To fpCattleInputs.Sheets.Count - 1
                If LocationName = fpCattleInputs.Sheets(x).SheetName Then
                    tabCount = x
                    Exit For
                End If
            Next x
            SetUp_Location_Sheet(Farm.Locations(LocationName), fpCattleInputs.Sheets(tabCount)) 'resets starting herd
            Customize_Sheet(fpCattleInputs.Sheets(tabCount))
        End If
        SetUp_Cattle_Inputs_Excess_Rows()
        AppearanceFunctions.ExtendColumn(fpCattleInputs, 999, 0, False)


        ' Only the active sheet is recoloured, whichever sheets were rebuilt above.
        Color_Rows(fpCattleInputs.ActiveSheet)
        SetUp_Menus_and_Buttons()
        noEditing = False

    End Sub

    ''' <summary>
    ''' Offers the current name in the dialog. An empty result means the dialog was cancelled and
    ''' nothing changes.
    ''' </summary>
    Public Sub Cattle_Rename(ByVal LocationName As String, ByVal CattleName As String)

        Dim newName As String
        newName = GetNewCattleName(LocationName, CattleName, RM.GetString("Rename Cattle Group"))

        If newName <> "" Then

            'User clicked 'Rename', so we can rename/overwrite the proposed cattlename
            Try
                Action__Rename_Cattle(LocationName, CattleName, newName, True)
            Catch ex As Exception
                Throw New System.ApplicationException(ex.Message)
            End Try

            ' The menus are rebuilt after the rename so that their entries show the new name.
            SetUp_Menus_and_Buttons()
        End If

    End Sub

    ''' <summary>
    ''' Moves the group to the clipboard, then rebuilds the whole form. SetUp can change the active
    ''' sheet, so the index is saved and restored before the menus are rebuilt, because
    ''' SetUp_Menus_and_Buttons depends on the active sheet.
    ''' </summary>
    Public Sub Cattle_Cut(ByVal LocationName As String, ByVal CattleName As String)
        Try
            Action__Cut_Cattle_To_Clipboard(LocationName, CattleName, True)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        Dim temp As Integer = fpCattleInputs.ActiveSheetIndex
        SetUp()
        fpCattleInputs.ActiveSheetIndex = temp
        SetUp_Menus_and_Buttons()

    End Sub

    ''' <summary>
    ''' Copying leaves the farm data as it is, so only the paste controls need refreshing, not the
    ''' sheets.
    ''' </summary>
    Public Sub Cattle_Copy(ByVal LocationName As String, ByVal CattleName As String)

        Action__Copy_Cattle_To_Clipboard(LocationName, CattleName)
        SetUp_Paste_Button()
    End Sub

    ''' <summary>
    ''' Refreshes the paste controls from clipGroup. On the all-locations sheet the ribbon paste
    ''' button gets one subitem per location name, with no animal-type filter. On a location sheet
    ''' its subitems are cleared. With a clipboard group but no active sheet, nothing is changed.
    ''' </summary>
    Public Sub SetUp_Paste_Button()
        If IsNothing(clipGroup) Then
            tsmPasteCattleGroup.Enabled = False
            tbtnPasteCattleGroup.Enabled = False
            con_tsmPasteCattleGroup.Enabled = False
        Else
            Dim sheetInd = Me.fpCattleInputs.ActiveSheetIndex
            If sheetInd >= 0 Then
                Dim sheetNm = fpCattleInputs.Sheets(sheetInd).SheetName
                Me.tbtnPasteCattleGroup.SubItems.Clear()
                If sheetNm = RM.GetString("All Barns & Lots") Then
                    For i As Integer = 0 To Farm.Location_Names.Count - 1
                        Dim tbPasteCattle As New ButtonItem()
                        tbPasteCattle.Text = Farm.Location_Names(i)
                        AddHandler tbPasteCattle.Click, AddressOf tbtnPasteCattleLocation_Click
                        Me.tbtnPasteCattleGroup.SubItems.Add(tbPasteCattle)
                    Next
                End If
                tsmPasteCattleGroup.Enabled = True
                tbtnPasteCattleGroup.Enabled = True
                con_tsmPasteCattleGroup.Enabled = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Pastes clipGroup into pasteLocation, or into the active sheet's location when no argument is
    ''' given. It loops until it has a name not used by any group in the target location, and leaves
    ''' without pasting if the user cancels.
    ''' </summary>
    Public Sub Cattle_Paste(Optional ByVal pasteLocation As String = "")

        If Not IsNothing(clipGroup) Then
            Dim uniqueName As String = ""
            Dim newName As String
            Dim locNm As String
            Dim oldLocNm As String = clipGroup.Name
            Dim currLoc As String = clipGroup.Location
            Dim newCattle As clsCattle
            Dim addNew As Boolean = False

            If pasteLocation = "" Then
                locNm = fpCattleInputs.ActiveSheet.SheetName
            Else
                locNm = pasteLocation
            End If
            Do While Not addNew
                ' On the all-locations sheet the group returns to the location it was taken from.
                ' If that location no longer exists, the paste is dropped.
                If locNm = RM.GetString("All Barns & Lots") Then
                    If Not Farm.Location_Names.Contains(clipGroup.Location) Then Exit Sub
                    locNm = clipGroup.Location
                Else
                    ' This writes the target into the clipboard group itself. A later paste from
                    ' the all-locations sheet therefore goes to the location most recently pasted
                    ' into.
                    clipGroup.Location = locNm
                End If
                uniqueName = GetUniqueCattleName(locNm, clipGroup.Name)
                ' A suggested name containing "Copy" goes to the user as the default in an input
                ' box. Pressing Cancel there returns "", which ends the paste at the next test.
                If uniqueName.Contains("Copy") Then 'A unique name for the group was NOT found
                    uniqueName = InputBox(RM.GetString("Enter this new Cattle Group's name:"), RM.GetString("Create New Group"), GetUniqueCattleName(clipGroup.Location, clipGroup.Name))
                End If
                If uniqueName = "" Then 'A unique name for the group was NOT found
                    Exit Sub
                Else
                    addNew = True
                    Dim currLocNm = clipGroup.Location
                    ' If the chosen name already belongs to a group in the target location, addNew
                    ' turns False and the loop runs again.
                    If Farm.Locations(currLocNm).Cattle_Groups.Count > 0 Then  'location has at least 1 group
                        For x As Integer = 0 To Farm.Locations(currLocNm).Cattle_Groups.Count - 1
                            If Farm.Locations(currLocNm).Cattle_Groups(x).Name = uniqueName Then
                                addNew = False
                            End If
                        Next
                    End If
                End If
            Loop
            ' The group to insert is built from the clipboard group and then given the target
            ' location and the chosen name.
            newCattle = New clsCattle(clipGroup, "N/A", True)
            If Not locNm = RM.GetString("All Barns & Lots") Then
                newCattle.Location = locNm
            ElseIf Not Farm.Location_Names.Contains(clipGroup.Location) Then
                Exit Sub
            End If
            newCattle.Name = uniqueName
            Action__Paste_Cattle_From_Clipboard(newCattle, True)
            ' Clears noEditing after the paste.
            noEditing = False
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation with a message built from three localized parts, with the group and
    ''' location names in quotes. Cancel returns before any data changes. After deleting, the form
    ''' is rebuilt with the same save-and-restore of the active sheet that Cattle_Cut uses.
    ''' </summary>
    Public Sub Cattle_Delete(ByVal LocationName As String, ByVal CattleName As String)

        If MsgBox(RM.GetString("frmCI_DeleteGroup_Msg_1") & " '" & CattleName & "' " & RM.GetString("frmCI_DeleteGroup_Msg_2") & " '" & LocationName & "'" & RM.GetString("frmCI_DeleteGroup_Msg_3"), MsgBoxStyle.OkCancel + MsgBoxStyle.Question, RM.GetString("Confirm Cattle Group Deletetion")) = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        Try
            Action__Delete_Cattle(LocationName, CattleName, True)
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message)
        End Try

        ' SetUp can move the active sheet, so the index is restored before the menus are rebuilt
        ' for it.
        Dim temp As Integer = fpCattleInputs.ActiveSheetIndex
        SetUp()
        fpCattleInputs.ActiveSheetIndex = temp
        SetUp_Menus_and_Buttons()
    End Sub
#End Region


End Class
