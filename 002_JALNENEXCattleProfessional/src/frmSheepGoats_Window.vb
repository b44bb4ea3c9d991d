' Prepares the sheep and goat input form by localizing toolbar and menu captions, filling the
' animal-type and water-source drop-down lists, and rebuilding the spreadsheet control from the
' farm's locations. SetUp is the entry point and calls DefineComboBoxSettings and Set_Toolbar_Text
' before any sheet is built. The first sheet is always set up with no location, and one extra
' sheet per sheep or goat location is added only when the farm has more than one such location.
' SetUp finishes by setting noEditing and SettingUp to False.
Imports FarPoint.Win.Spread
Partial Public Class frmSheepGoats
    Inherits System.Windows.Forms.Form

#Region "Setting_up_spreadsheet"

    Dim cboAnimalTypestr() As String

    Public Sub SetUp()
        DefineComboBoxSettings()
        Set_Toolbar_Text()
        holdVal = Nothing
        ' Reset followed by Sheets.Count = 1 discards sheets left from an earlier call, so calling
        ' SetUp again rebuilds the sheets instead of adding more.
        fpSheepGoats.Reset()
        Me.Text = RM.GetString("Sheep & Goat Inputs")
        fpSheepGoats.Font = My.Settings.ProgramFont

        fpSheepGoats.EditModeReplace = True
        fpSheepGoats.EditModePermanent = False
        fpSheepGoats.InterfaceRenderer = ei
        fpSheepGoats.TabStripInsertTab = False
        fpSheepGoats.Sheets.Count = 1
        ' Sheet 0 gets Nothing as its location, unlike the per-location sheets added below.
        SetUp_Location_Sheet(Nothing, fpSheepGoats.Sheets(0))
        Customize_Sheet(fpSheepGoats.Sheets(0))
        Dim CurrentSheet As Integer = 0
        Dim NumberOfLocations As Integer = 0
        Dim LocType As String
        For Each Location As Loc In Farm.Locations
            LocType = Location.AnimalType
            ' These six type names must match the Select Case list below, or the count and the
            ' sheets actually added will disagree.
            If LocType = "Lactating Sheep" OrElse LocType = "Dry Sheep" OrElse LocType = "Growing Sheep" OrElse LocType = "Lactating Goat" OrElse LocType = "Dry Goat" OrElse LocType = "Growing Goat" Then
                NumberOfLocations += 1
            End If
        Next
        ' With exactly one sheep or goat location, only sheet 0 exists; with two, sheets 0, 1 and
        ' 2 are built.
        If NumberOfLocations > 1 Then
            For LocationIndex As Integer = 0 To Farm.Locations.Count - 1
                Select Case Farm.Locations(LocationIndex).AnimalType
                    Case "Lactating Sheep", "Dry Sheep", "Growing Sheep", "Lactating Goat", "Dry Goat", "Growing Goat"
                        ' Incrementing before Add keeps CurrentSheet equal to the index of the
                        ' sheet about to be added, because sheet 0 already exists.
                        CurrentSheet += 1
                        Dim objLoc As New FarPoint.Win.Spread.SheetView
                        objLoc.SelectionPolicy = Model.SelectionPolicy.Single
                        fpSheepGoats.Sheets.Add(objLoc)
                        ' The location is fetched by the name at the same index in Location_Names,
                        ' so that list must stay in step with Farm.Locations.
                        SetUp_Location_Sheet(Farm.Locations(Farm.Location_Names(LocationIndex)), fpSheepGoats.Sheets(CurrentSheet))
                        Customize_Sheet(fpSheepGoats.Sheets(CurrentSheet))
                End Select
            Next
        End If
        SetUp_Excess_Rows()
        AppearanceFunctions.ExtendColumn(fpSheepGoats, 999, 0, False)

        ' Only the active sheet is colored here.
        Color_Rows(fpSheepGoats.ActiveSheet)
        SetUp_Menus_and_Buttons()
        fpSheepGoats.Refresh()

        Me.StartPosition = FormStartPosition.Manual
        CIOptionsToolStripMenuItem.Text = RM.GetString("Sheep & Goat Input Options")
        tsmCreateNewGroup.Text = RM.GetString("Create Group")
        tsmRenameGroup.Text = RM.GetString("Rename Group")
        tsmCutGroup.Text = RM.GetString("Cut Group")
        tsmCopyGroup.Text = RM.GetString("Copy Group")
        tsmPasteGroup.Text = RM.GetString("Paste Group")
        tsmDeleteGroup.Text = RM.GetString("Delete Group")
        tsmCloseForm.Text = RM.GetString("Close Sheep & Goat Inputs")
        con_tsmCreateNewGroup.Text = RM.GetString("Create Group")
        con_tsmRenameGroup.Text = RM.GetString("Rename Group")
        con_tsmCutGroup.Text = RM.GetString("Cut Group")
        con_tsmCopyGroup.Text = RM.GetString("Copy Group")
        con_tsmPasteGroup.Text = RM.GetString("Paste Group")
        con_tsmDeleteGroup.Text = RM.GetString("Delete Group")

        SetUp_Cattle_Notes()
        noEditing = False

        SettingUp = False
    End Sub
    Sub Set_Toolbar_Text()
        tbtnCreateGroup.Text = RM.GetString("Create Group")
        tbtnRenameGroup.Text = RM.GetString("Rename Group")
        tbtnCopyGroup.Text = RM.GetString("Copy Group")
        tbtnCutGroup.Text = RM.GetString("Cut Group")
        tbtnPasteGroup.Text = RM.GetString("Paste Group")
        tbtnReorderCattle.Text = RM.GetString("Reorder")
        tbtnDeleteGroup.Text = RM.GetString("Delete Group")
        tbtnWaterSources.Text = RM.GetString("Water Sources")
        tbtnCattleNotes.Text = RM.GetString("Notes")
        tbtnADGCalculator.Text = RM.GetString("ADG Calculator")
    End Sub
    ''' <summary>
    ''' Fills the drop-down lists used by the sheet cells, which is why SetUp calls it first.
    ''' </summary>
    Sub DefineComboBoxSettings()
        ' The item texts are the localized names, while location matching in SetUp compares
        ' against the untranslated English type names.
        cboAnimalTypestr = New String() {RM.GetString("Lactating Sheep"), RM.GetString("Dry Sheep"), RM.GetString("Growing Sheep"), RM.GetString("Lactating Goat"), RM.GetString("Dry Goat"), RM.GetString("Growing Goat")}
        cboAnimalType.Items = cboAnimalTypestr
        cboAnimalType.MaxDrop = 5

        ' ReDim takes an upper bound, so Count sources give Count + 1 slots: slot 0 holds None and
        ' source i goes in slot i + 1.
        ReDim cboWaterSourcesStr(Farm.WaterSources.Count)
        cboWaterSourcesStr(0) = RM.GetString("None")
        If Farm.WaterSources.Count > 0 Then
            For Sources As Integer = 0 To Farm.WaterSources.Count - 1
                cboWaterSourcesStr(Sources + 1) = Farm.WaterSources(Sources).Name
            Next
        End If
        cboWaterSources.Items = cboWaterSourcesStr
        If Farm.WaterSources.Count > 0 Then
            ' With 5 sources there are 6 items and 3 are shown; with 1 source both items are
            ' shown.
            cboWaterSources.MaxDrop = Math.Min(Farm.WaterSources.Count + 1, 3)
        Else
            ' Only the None entry exists, so one visible row is enough.
            cboWaterSources.MaxDrop = 1
        End If

        noWrap.WordWrap = False
    End Sub

#End Region

End Class
