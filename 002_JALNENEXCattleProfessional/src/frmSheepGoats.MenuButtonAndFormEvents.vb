' Routes the sheep/goat form's menu, toolbar and context-menu clicks to the Group_Create,
' Group_Rename, Group_Cut, Group_Copy, Group_Paste and Group_Delete routines, and handles the
' form's lifecycle events. Each group handler first works out a location name and a group name. It
' takes them from the clicked item's text, its owner item's text or its Tag, or from the active
' sheet's row 0 cell and column label at selCol. It calls the group routine only when both names
' are non-empty. Handlers that use the active sheet refuse the combined "All Barns & Lots" sheet,
' because that sheet is not one location. Other code here refreshes the water source combo cells
' and the column header notes, and saves window placement to My.Settings when the form closes.
Option Explicit On
Option Infer On

Imports Microsoft.VisualBasic
Imports FarPoint.Win.Spread
Imports JALNENEX.cModDB_Trans_Functions
Imports FarPoint.Win
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Data
Imports System.Data.OleDb
Imports JALNENEX.cData_Pipeline
Imports JALNENEX.cRanch
Imports JALNENEX.cLocation
Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.cCattlePlus
Imports JALNENEX.cTreatments
Imports JALNENEX.cVaccinations
Imports JALNENEX.cRptStructure
Imports JALNENEX.modDatabaseFunctions
Imports CustomClasses
Imports DevComponents.Editors
Imports DevComponents.Editors.DateTimeAdv
Imports DevComponents.Resources.Localization
Imports DevComponents.Schedule
Imports DevComponents.Schedule.Model
Imports DevComponents.DotNetBar.Rendering
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar.Metro
Imports DevComponents.Tree
Imports DevComponents.DotNetBar
Imports System.Linq

Partial Public Class frmSheepGoats
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the water source combo list from Farm.WaterSources as it stands, with "None" first.
    ''' It then revisits the "Water Source" row on every sheet. Each group cell keeps its current
    ''' source unless it showed WS_Name or was blank; those cells become "None". When no sources are
    ''' left, the combo cells turn into locked text cells that read "None".
    ''' </summary>
    Public Sub Delete_Water_Source(ByVal WS_Name As String)

        'Delete the Water Source from the combo box. 
        ReDim cboWaterSourcesStr(Farm.WaterSources.Count)

        cboWaterSourcesStr(0) = RM.GetString("None")

        If Farm.WaterSources.Count > 0 Then
            For i As Integer = 0 To Farm.WaterSources.Count - 1
                cboWaterSourcesStr(i + 1) = Farm.WaterSources(i).Name
            Next
        End If

        cboWaterSources.Items = cboWaterSourcesStr
        If Farm.WaterSources.Count > 0 Then
            ' The dropdown shows at most 3 entries: 1 source gives 2 ("None" plus the source),
            ' while 5 sources are capped at 3.
            cboWaterSources.MaxDrop = Math.Min(Farm.WaterSources.Count + 1, 3)
        Else
            cboWaterSources.MaxDrop = 1
        End If

        ' Each sheet is searched separately for the row tagged "Water Source". If a sheet has no
        ' such row, row stays -1 and that sheet is skipped.
        For k = 0 To fpSheepGoats.Sheets.Count - 1

            Dim row = -1
            With fpSheepGoats.Sheets(k)

                For j = 0 To .Rows.Count - 1
                    If .Rows(j).Tag = "Water Source" Then
                        row = j
                        Exit For
                    End If
                Next

                If row >= 0 Then
                    For i = 0 To .Columns.Count - 1
                        ' Only columns with a non-blank header label hold a group, so empty filler
                        ' columns are left alone.
                        If Trim(.ColumnHeader.Columns(i).Label) <> "" Then

                            ' The cell text is read before the cell type is swapped, so the source
                            ' selected before the swap can be restored.
                            Dim ws As String = .Cells(row, i).Text

                            If Farm.WaterSources.Count > 0 Then

                                'Replace the Text Fields with the Combo Box. 
                                .Cells(row, i).CellType = cboWaterSources
                                If ws <> "" Then
                                    ' Only a cell that showed the source named WS_Name is reset to
                                    ' "None"; cells showing any other source keep it.
                                    If WS_Name <> ws Then
                                        .Cells(row, i).Value = ws
                                    Else
                                        ' Combo cells are given "None" through CultureSpecificVal,
                                        ' while the text-cell branch below stores the plain
                                        ' resource string.
                                        .Cells(row, i).Value = CultureSpecificVal(RM.GetString("None"))
                                    End If
                                Else
                                    .Cells(row, i).Value = CultureSpecificVal(RM.GetString("None"))
                                End If

                            Else

                                'Replace the Combo Box, with Text Fields. 
                                .Cells(row, i).CellType = txtCell
                                .Cells(row, i).Value = RM.GetString("None")
                                ' The cell is locked because there is nothing left to choose from.
                                .Cells(row, i).Locked = True

                            End If

                        End If
                    Next
                End If

            End With
        Next

    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only when attached with AddHandler. The clicked item's
    ''' text is used as the location in which to create the group.
    ''' </summary>
    Private Sub mnuCreateGroupLocation_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim location As String = CType(sender, ToolStripMenuItem).Text
        Group_Create(location)

    End Sub
    Private Sub tbtnCreateGroupLocation_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim location As String = CType(sender, ButtonItem).Text
        Group_Create(location)

    End Sub
    ''' <summary>
    ''' When the menu has sub-items, the location-specific items do the work and this parent click
    ''' does nothing. This check reads tsmCreateNewGroup's items even when the context-menu item
    ''' raised the click.
    ''' </summary>
    Private Sub tsmCreateNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCreateNewGroup.Click, con_tsmCreateNewGroup.Click
        'The user can create groups anywhere.
        'if it is an All Barns & Lots sheet the user can create Groups on a sheet by sheet basis. 
        If tsmCreateNewGroup.DropDownItems.Count > 0 Then Exit Sub

        Dim curSheet As String = fpSheepGoats.ActiveSheet.SheetName
        ' The combined sheet has no single location to put a new group in, so the click is ignored
        ' without any message.
        If curSheet = RM.GetString("All Barns & Lots") Then Exit Sub
        If curSheet = "" Then Exit Sub
        Group_Create(curSheet)
    End Sub
    Private Sub tbtnCreateGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnCreateGroup.Click
        'The user can create groups anywhere.
        'if it is an All Barns & Lots sheet the user can create Groups on a sheet by sheet basis. 
        If tbtnCreateGroup.SubItems.Count > 0 Then Exit Sub

        Dim curSheet As String = fpSheepGoats.ActiveSheet.SheetName
        If curSheet = RM.GetString("All Barns & Lots") Then Exit Sub
        If curSheet = "" Then Exit Sub
        Group_Create(curSheet)
    End Sub
    ''' <summary>
    ''' In these location menus, the parent item's text is the location and the clicked item's text
    ''' is the group.
    ''' </summary>
    Private Sub tsmRenameGroupLocation_Name_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim location As String = CType(sender, ToolStripMenuItem).OwnerItem.Text
        Dim curGroup As String = CType(sender, ToolStripMenuItem).Text
        If location <> "" And curGroup <> "" Then Group_Rename(location, curGroup)
        'locked sheets/groups will return the above as empty.  nothing more needed

    End Sub
    ''' <summary>
    ''' Here the active sheet gives the location and the clicked item's text is the group name, even
    ''' though the variable is called location.
    ''' </summary>
    Private Sub tsmRenameGroup_Name_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim curSheet As String = fpSheepGoats.ActiveSheet.SheetName
        Dim location As String = CType(sender, ToolStripMenuItem).Text
        If curSheet <> RM.GetString("All Barns & Lots") And curSheet <> "" And location <> "" Then
            Group_Rename(curSheet, location)
        End If
        'locked sheets/groups will return the above as empty.  nothing more needed

    End Sub
    ''' <summary>
    ''' Toolbar sub-buttons carry the location in Tag and the group name in Text.
    ''' </summary>
    Private Sub tbtnRenameGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim location As String = CType(CType(sender, ButtonItem).Tag, String)
        Dim curGroup As String = CType(sender, ButtonItem).Text
        If location <> "" And curGroup <> "" Then Group_Rename(location, curGroup)

    End Sub
    Private Sub tsmCutGroupLocation_Name_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim location As String = CType(sender, ToolStripMenuItem).OwnerItem.Text
        Dim curGroup As String = CType(sender, ToolStripMenuItem).Text
        If location <> "" And curGroup <> "" Then Group_Cut(location, curGroup)

    End Sub
    Private Sub tsmCutGroup_Name_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim curSheet As String = fpSheepGoats.ActiveSheet.SheetName
        Dim location As String = CType(sender, ToolStripMenuItem).Text
        If curSheet <> RM.GetString("All Barns & Lots") And curSheet <> "" And location <> "" Then
            Group_Cut(curSheet, location)
        End If

    End Sub
    Private Sub tbtnCutGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim location As String = CType(CType(sender, ButtonItem).Tag, String)
        Dim curGroup As String = CType(sender, ButtonItem).Text
        If location <> "" And curGroup <> "" Then Group_Cut(location, curGroup)

    End Sub
    Private Sub tsmCopyGroupLocation_Name_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim location As String = CType(sender, ToolStripMenuItem).OwnerItem.Text
        Dim curGroup As String = CType(sender, ToolStripMenuItem).Text
        If location <> "" And curGroup <> "" Then Group_Copy(location, curGroup)

    End Sub
    Private Sub tsmCopyGroup_Name_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim curSheet As String = fpSheepGoats.ActiveSheet.SheetName
        Dim location As String = CType(sender, ToolStripMenuItem).Text
        If curSheet <> RM.GetString("All Barns & Lots") And curSheet <> "" And location <> "" Then
            Group_Copy(curSheet, location)
        End If
        'locked sheets/groups will return the above as empty.  nothing more needed
    End Sub
    Private Sub tbtnCopyGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim location As String = CType(CType(sender, ButtonItem).Tag, String)
        Dim curGroup As String = CType(sender, ButtonItem).Text
        If location <> "" And curGroup <> "" Then Group_Copy(location, curGroup)

    End Sub
    ''' <summary>
    ''' Passes an empty location, so choosing where to paste is left to Group_Paste.
    ''' </summary>
    Private Sub tsmPasteGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPasteGroup.Click, con_tsmPasteGroup.Click
        Group_Paste("")

    End Sub
    Private Sub tbtnPasteGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtnPasteGroup.Click
        ' When per-location paste buttons exist, they handle the paste. On the combined sheet an
        ' empty location is passed, the same as the menu paste, and an unnamed sheet does nothing.
        If tbtnPasteGroup.SubItems.Count > 0 Then Exit Sub
        Dim curSheet As String = fpSheepGoats.ActiveSheet.SheetName
        If curSheet <> RM.GetString("All Barns & Lots") Then
            If curSheet <> "" Then Group_Paste(curSheet)
        Else
            Group_Paste("")
        End If
    End Sub
    Private Sub tbtnPasteGroupLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim location As String = CType(sender, ButtonItem).Text
        If location <> "" Then
            Group_Paste(location)
        End If

    End Sub
    Private Sub tsmDeleteGroupLocation_Name_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim location As String = CType(sender, ToolStripMenuItem).OwnerItem.Text
        Dim curGroup As String = CType(sender, ToolStripMenuItem).Text
        If location <> "" And curGroup <> "" Then Group_Delete(location, curGroup)

    End Sub
    Private Sub tsmDeleteGroup_Name_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim curSheet As String = fpSheepGoats.ActiveSheet.SheetName
        Dim location As String = CType(sender, ToolStripMenuItem).Text
        If curSheet <> RM.GetString("All Barns & Lots") And curSheet <> "" And location <> "" Then
            Group_Delete(curSheet, location)
        End If

    End Sub
    Private Sub tbtnDeleteGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim location As String = CType(CType(sender, ButtonItem).Tag, String)
        Dim curGroup As String = CType(sender, ButtonItem).Text
        If location <> "" And curGroup <> "" Then Group_Delete(location, curGroup)

    End Sub

    ''' <summary>
    ''' Shared by both reorder buttons. Barn is empty, meaning no single barn, when the combined
    ''' sheet is active or there is only one sheet. Otherwise Barn is the sheet name. Example: with
    ''' sheets "Barn A" and "Barn B" and "Barn A" active, the dialog opens with Barn "Barn A" and
    ''' the title "Reorder Groups - Barn A".
    ''' </summary>
    Private Sub tbtnReorderGroups_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtnReorderGroups.Click, tbtnReorderCattle.Click

        Dim TabIndex As Integer = fpSheepGoats.ActiveSheetIndex
        Dim Location As String = fpSheepGoats.Sheets(TabIndex).SheetName
        Dim Barn As String
        If Location = RM.GetString("All Barns & Lots") Then
            Barn = ""
        Else
            If fpSheepGoats.Sheets.Count > 1 Then
                Barn = Location
            Else
                Barn = ""
            End If
        End If

        ' A blank label on column 1 means the sheet has no groups, so the dialog is not opened.
        If Trim(fpSheepGoats.ActiveSheet.Columns(1).Label) <> "" Then
            Dim frm As New frmReorderCattle(Barn, "SHEEP/GOAT")
            If Barn = "" Then
                frm.Text = RM.GetString("Reorder Groups")
            Else
                frm.Text = RM.GetString("Reorder Groups") & " - " & Barn
            End If
            ' The reorder dialog's column 1 is relabelled "Group Name" for this screen.
            frm.fpCattle.Sheets(0).Columns(1).Label = RM.GetString("Group Name")
            frm.ShowDialog()
            ' The modal dialog is disposed once it returns, since ShowDialog does not dispose it.
            frm.Dispose()
            frm = Nothing
        End If

    End Sub

    Private Sub con_tsmRenameGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles con_tsmRenameGroup.Click

        ' selCol is the right-clicked column. Row 0 of that column holds the location, and the
        ' column label holds the group, the same layout that SetUp_Cattle_Notes reads.
        Dim location As String = fpSheepGoats.ActiveSheet.Cells(0, selCol).Value
        Dim curGroup As String = fpSheepGoats.ActiveSheet.Columns(selCol).Label
        If location <> "" And curGroup <> "" Then Group_Rename(location, curGroup)

    End Sub
    Private Sub con_tsmCutGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles con_tsmCutGroup.Click

        Dim location As String = fpSheepGoats.ActiveSheet.Cells(0, selCol).Value
        Dim curGroup As String = fpSheepGoats.ActiveSheet.Columns(selCol).Label
        If location <> "" And curGroup <> "" Then Group_Cut(location, curGroup)

    End Sub
    Private Sub con_tsmCopyGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles con_tsmCopyGroup.Click

        Dim location As String = fpSheepGoats.ActiveSheet.Cells(0, selCol).Value
        Dim curGroup As String = fpSheepGoats.ActiveSheet.Columns(selCol).Label
        If location <> "" And curGroup <> "" Then Group_Copy(location, curGroup)

    End Sub

    Private Sub con_tsmDeleteGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles con_tsmDeleteGroup.Click

        Dim location As String = fpSheepGoats.ActiveSheet.Cells(0, selCol).Value
        Dim curGroup As String = fpSheepGoats.ActiveSheet.Columns(selCol).Label
        If location <> "" And curGroup <> "" Then
            ' Window location and size are saved before the delete runs. Unlike FormClosing, the
            ' window state is not saved here.
            My.Settings.SheepGoats_Screen_Location = Me.Location
            My.Settings.SheepGoats_Screen_Size = Me.Size
            My.Settings.Save()
            Group_Delete(location, curGroup)
        End If

    End Sub

    Private Sub tbtnCattleNotes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtnCattleNotes.Click
        'Display the notes screen. 
        Show_Cattle_Notes_Screen(False)
        ' Header notes are refreshed after the notes screen is shown, so every group column shows
        ' its current note.
        SetUp_Cattle_Notes()

    End Sub
    ''' <summary>
    ''' For every labelled column on every sheet, looks up the group's Notes through
    ''' Farm.Locations(location).Cattle(group). Any exception during the lookup, such as a missing
    ''' location or group, counts as an empty note. A group with a note gets a sticky note with a 7
    ''' by 7 green indicator; other columns get an empty popup note. Unlabelled columns are cleared
    ''' as well, so a column that no longer holds a group keeps no old note.
    ''' </summary>
    Private Sub SetUp_Cattle_Notes()

        Dim Note As String
        Dim Group As String
        Dim Loc As String

        With fpSheepGoats
            For Each sh As SheetView In .Sheets
                For j As Integer = 0 To sh.Columns.Count - 1
                    If Trim(sh.ColumnHeader.Columns(j).Label) <> "" Then
                        Loc = sh.Cells(0, j).Text
                        Group = sh.ColumnHeader.Columns(j).Label
                        Try
                            Note = Farm.Locations(Loc).Cattle(Group).Notes
                        Catch ex As Exception
                            Note = ""
                        End Try
                        If Note = "" Then
                            sh.ColumnHeader.Cells(0, j).NoteStyle = NoteStyle.PopupNote
                            sh.ColumnHeader.Cells(0, j).Note = ""
                        Else
                            sh.ColumnHeader.Cells(0, j).NoteStyle = NoteStyle.StickyNote
                            sh.ColumnHeader.Cells(0, j).NoteIndicatorColor = Color.Green
                            sh.ColumnHeader.Cells(0, j).NoteIndicatorSize = New Size(7, 7)
                            sh.ColumnHeader.Cells(0, j).Note = Note
                        End If
                    Else
                        sh.ColumnHeader.Cells(0, j).NoteStyle = NoteStyle.PopupNote
                        sh.ColumnHeader.Cells(0, j).Note = ""
                    End If
                Next j
            Next
        End With

    End Sub
    Private Sub tbtnADGCalculator_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The clicked button's Tag holds the location and its Text holds the group; the group's
        ' cattle are loaded from the database before the calculator opens.
        Dim Loc As String = CType(CType(sender, ButtonItem).Tag, String)
        Dim Grp As String = CType(sender, ButtonItem).Text

        If Loc <> "" And Grp <> "" Then
            Dim ADG_Cattle As clsCattle = FarmDB_Get_Cattle(Loc, Grp)
            Dim frm As New frmADG_Calculator(ADG_Cattle, False)
            frm.ShowDialog()
        End If

        ' curScreen is set back to this screen whether or not the calculator was shown.
        curScreen = "Sheep/Goat Inputs"

    End Sub
    Private Sub tbtnWaterSources_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtnWaterSources.Click
        'Display the resource screen. 
        Show_Water_Sources_Screen()

    End Sub
    Private Sub frmSheepGoats_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Each time the form is activated it records itself as the current screen.
        curScreen = "Sheep/Goat Inputs"

    End Sub
    ''' <summary>
    ''' Opens group creation automatically only when no location has any groups and there is exactly
    ''' one location. With two or more empty locations, or with no locations at all, nothing opens.
    ''' </summary>
    Private Sub frmSheepGoats_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        'if there are no cattle groups in any locations open Create Cattle Group screen
        Dim TotalGroups As Boolean = False
        Dim locCount As Integer
        If Farm.Locations.Count > 0 Then
            For locCount = 0 To Farm.Locations.Count - 1
                If Farm.Locations(locCount).Cattle_Groups.Count > 0 Then
                    TotalGroups = True
                    Exit For
                End If
            Next
            If TotalGroups = False AndAlso Farm.Locations.Count = 1 Then
                ' With exactly one location, Location_Names(0) is that location's name.
                Dim loc As String = Farm.Location_Names(0)
                Group_Create(loc)
            End If

        End If
    End Sub
    Private Sub frmSheepGoats_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Refreshes the layout after any size change: fills the excess rows, extends the column
        ' and recolours the rows. Only the active sheet is recoloured.
        SetUp_Excess_Rows()
        AppearanceFunctions.ExtendColumn(fpSheepGoats, 999, 0, False)
        Color_Rows(fpSheepGoats.ActiveSheet)

    End Sub
    Private Sub frmSheepGoats_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Tell the main sub that the screen is gone. 
        Try
            ' Clearing the shared reference marks the screen as gone; any error while doing so is
            ' ignored.
            SheepGoats_Screen = Nothing
        Catch ex As Exception

        End Try

    End Sub
    Private Sub frmSheepGoats_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Saves location, size and window state so they can be stored between sessions.
        My.Settings.SheepGoats_Screen_Location = Me.Location
        My.Settings.SheepGoats_Screen_Size = Me.Size
        My.Settings.SheepGoats_Screen_Window_State = Me.WindowState
        My.Settings.Save()

    End Sub
    Private Sub frmSheepGoats_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Maximizing is intercepted: the form goes back to Normal, is moved to (0, 0) and is sized
        ' to AppearanceFunctions.MaxSize. Setting WindowState raises Resize again, but the state
        ' is then Normal, so this block does not run twice.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then

            ' Suspending layout lets the state, location and size changes be applied in a single
            ' layout pass.
            Me.SuspendLayout()
            Me.WindowState = FormWindowState.Normal
            Me.Location = New Point(0, 0)
            Me.Size = AppearanceFunctions.MaxSize()
            Me.ResumeLayout(True)
            ' Repeats the SizeChanged refresh so the grid fills the new size.
            SetUp_Excess_Rows()
            AppearanceFunctions.ExtendColumn(fpSheepGoats, 999, 0, False)
            Color_Rows(fpSheepGoats.ActiveSheet)
        End If

    End Sub
End Class
