Imports FarPoint.Win.Spread

''' <summary>
''' The barns/lots screen: one column per location, one row per location value, edited in place
''' through Action__Edit_Location (names through Action__Rename_Location). Values are shown in the
''' units the settings choose and stored in metric units. Barns are added and deleted through
''' Action__Create_Location and Action__Delete_Location.
''' </summary>
Public Class frmLocations

    ''' <summary>
    ''' SettingUp is True only while SetUp_Locations_Spread fills the grid. fpLocations_Change
    ''' checks it so that the Change events raised by the refill are not sent back as user edits.
    ''' </summary>
    Private SettingUp As Boolean = False

    ''' <summary>
    ''' The stored (metric) captions Action__Edit_Location knows; row 0 is the name.
    ''' </summary>
    Private ReadOnly LocVars() As String = {"Location Name", "Location Type", "Animal Type", "Days In Cycle", "Temperature (deg. C)", _
        "Previous Temperature (deg. C)", "Relative Humidity (%)", "Previous Relative Humidity (%)", "Wind Speed (kph)", "Previous Wind Speed (kph)", _
        "Hours in Sun", "Previous Hours in Sun", "Storm Exposure?", "Minimum Night Temperature (deg. C)", "Hours Standing", _
        "Number of Position Changes", "Flat Distance Walked (m)", "Sloped Distance Walked (m)", "Mud Depth (cm)", "Rainfall (mm)"}

    ''' <summary>
    ''' New sets the button captions once. SetUp is public and rebuilds the window title and the
    ''' whole grid from Farm each time it runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        btnNewLocation.Text = RM.GetString("New")
        btnDeleteLocation.Text = RM.GetString("Delete")
        SetUp()
    End Sub

    Public Sub SetUp()
        Me.Text = RM.GetString("Barns/Lots")
        SetUp_Locations_Spread()
    End Sub

    ''' <summary>
    ''' Temperatures, wind speeds, distances and mud depth go through the Display* conversions into
    ''' the units the settings choose. Both type names go through CultureSpecificVal, and the other
    ''' values are returned as stored. A caption not in the list gives Nothing.
    ''' </summary>
    Private Function Display_Value(ByVal L As Loc, ByVal Variable As String) As Object
        With L
            Select Case Variable
                Case "Location Name" : Return .Name
                Case "Location Type" : Return CultureSpecificVal(.LocationType)
                Case "Animal Type" : Return CultureSpecificVal(.AnimalType)
                Case "Days In Cycle" : Return .DaysInCycle
                Case "Temperature (deg. C)" : Return DisplayTemp(.Temp)
                Case "Previous Temperature (deg. C)" : Return DisplayTemp(.Prev_Temp)
                Case "Relative Humidity (%)" : Return .RH
                Case "Previous Relative Humidity (%)" : Return .Prev_RH
                Case "Wind Speed (kph)" : Return DisplayWindSpeed(.Wind)
                Case "Previous Wind Speed (kph)" : Return DisplayWindSpeed(.Prev_Wind)
                Case "Hours in Sun" : Return .HrsInSun
                Case "Previous Hours in Sun" : Return .Prev_HrsInSun
                Case "Storm Exposure?" : Return .StormExposure
                Case "Minimum Night Temperature (deg. C)" : Return DisplayTemp(.MinNightTemp)
                Case "Hours Standing" : Return .HrsStanding
                Case "Number of Position Changes" : Return .NumPositionChanges
                Case "Flat Distance Walked (m)" : Return DisplayDistance(.FlatDistance)
                Case "Sloped Distance Walked (m)" : Return DisplayDistance(.SlopedDistance)
                Case "Mud Depth (cm)" : Return DisplaySmDepth(.MudDepth)
                Case "Rainfall (mm)" : Return .Rainfall
            End Select
        End With
        Return Nothing
    End Function

    ''' <summary>
    ''' A displayed value in the stored units of its caption.
    ''' </summary>
    Private Function Stored_Value(ByVal Variable As String, ByVal Value As Object) As Object
        ' Each Retrieve* call here is paired with the Display* call that Display_Value uses for
        ' the same captions. Location Type has no case here and is returned as given. CSng raises
        ' an error on text that is not a number, and fpLocations_Change catches it.
        Select Case Variable
            Case "Temperature (deg. C)", "Previous Temperature (deg. C)", "Minimum Night Temperature (deg. C)" : Return RetrieveTemp(CSng(Value))
            Case "Wind Speed (kph)", "Previous Wind Speed (kph)" : Return RetrieveWindSpeed(CSng(Value))
            Case "Flat Distance Walked (m)", "Sloped Distance Walked (m)" : Return RetrieveDistance(CSng(Value))
            Case "Mud Depth (cm)" : Return RetrieveSmDepth(CSng(Value))
            Case "Animal Type" : Return CultureNeutralVal(Value)
        End Select
        ' Location Name and the plain numeric captions are stored exactly as shown.
        Return Value
    End Function

    Public Sub SetUp_Locations_Spread()
        SettingUp = True
        With fpLocations.ActiveSheet
            ' Rows follow LocVars in order and columns follow Farm.Locations in order.
            ' fpLocations_Change relies on this to map a cell (r, c) back to LocVars(r) and
            ' Farm.Locations(c).
            .RowCount = LocVars.Length
            .ColumnCount = Farm.Locations.Count
            For r As Integer = 0 To LocVars.Length - 1
                .RowHeader.Cells(r, 0).Text = RM.GetString(LocVars(r))
                ' The header shows translated text, so the untranslated caption is kept in the
                ' row's Tag. That caption is the one passed to Action__Edit_Location.
                .Rows(r).Tag = LocVars(r)
            Next
            .RowHeader.Columns(0).Width = 240
            For c As Integer = 0 To Farm.Locations.Count - 1
                Dim L As Loc = Farm.Locations(c)
                .ColumnHeader.Cells(0, c).Text = L.Name
                .Columns(c).Width = 140
                For r As Integer = 0 To LocVars.Length - 1
                    ' Rows 0 to 2 (name, location type, animal type) keep the default cell type.
                    ' Storm Exposure? gets a check box. Every later row, such as row 3, Days In
                    ' Cycle, gets a number cell showing one decimal place.
                    If LocVars(r) = "Storm Exposure?" Then
                        .Cells(r, c).CellType = New CellType.CheckBoxCellType
                    ElseIf r > 2 Then
                        Dim Num As New CellType.NumberCellType
                        Num.DecimalPlaces = 1
                        .Cells(r, c).CellType = Num
                    End If
                    .Cells(r, c).Value = Display_Value(L, LocVars(r))
                Next
            Next
        End With
        SettingUp = False
    End Sub

    Private Sub fpLocations_Change(ByVal sender As Object, ByVal e As ChangeEventArgs) Handles fpLocations.Change
        If SettingUp Then Exit Sub
        ' e.Column can index Farm.Locations directly because the grid is rebuilt after every edit,
        ' which keeps the columns in step with the list.
        Dim L As Loc = Farm.Locations(e.Column)
        Dim Variable As String = CStr(fpLocations.ActiveSheet.Rows(e.Row).Tag)
        Dim newValue As Object = fpLocations.ActiveSheet.Cells(e.Row, e.Column).Value
        Try
            If Variable = "Location Name" Then
                Dim newName As String = Trim(CStr(newValue))
                ' A blank name, or one equal to the current name, does nothing here. The refill at
                ' the end then puts the current name back in the cell.
                If newName <> "" AndAlso newName <> L.Name Then
                    If Farm.Location_Names.Contains(newName) Then
                        MsgBox(RM.GetString("A barn/lot with this name already exists."), MsgBoxStyle.Information, Me.Text)
                    Else
                        Action__Rename_Location(L.Name, newName)
                    End If
                End If
            Else
                ' The old value is read from the Loc and goes through the same display-then-stored
                ' round trip as the new value. Both therefore reach Action__Edit_Location in the
                ' stored units.
                Action__Edit_Location(L.Name, Variable, Stored_Value(Variable, Display_Value(L, Variable)), Stored_Value(Variable, newValue), Action_Caller.Locations_Screen)
            End If
        Catch ex As Exception
            ' Conversion and action errors are shown as a message. The grid is still rebuilt
            ' below.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
        ' The rebuild always runs, so a refused or failed edit is replaced by the Loc's current
        ' value and a renamed barn shows its new column header.
        SetUp_Locations_Spread()
    End Sub

    Private Sub btnNewLocation_Click(sender As Object, e As EventArgs) Handles btnNewLocation.Click
        ' Cancelling the InputBox returns an empty string, so Cancel and a blank name both end at
        ' the next line.
        Dim Name As String = Trim(InputBox(RM.GetString("Enter the name of the new barn/lot:"), RM.GetString("New Barn/Lot")))
        If Name = "" Then Exit Sub
        If Farm.Location_Names.Contains(Name) Then
            MsgBox(RM.GetString("A barn/lot with this name already exists."), MsgBoxStyle.Information, Me.Text)
        Else
            Action__Create_Location(Name)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the barn/lot of the selected column, with its groups.
    ''' </summary>
    Private Sub btnDeleteLocation_Click(sender As Object, e As EventArgs) Handles btnDeleteLocation.Click
        Dim c As Integer = fpLocations.ActiveSheet.ActiveColumnIndex
        ' With no column selected, or an index past the list, the method returns without asking
        ' anything.
        If c < 0 OrElse c >= Farm.Locations.Count Then Exit Sub
        Dim Name As String = Farm.Locations(c).Name
        If MsgBox(RM.GetString("Delete the barn/lot") & " " & Name & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) <> MsgBoxResult.Yes Then Exit Sub
        Action__Delete_Location(Name)
    End Sub

    Private Sub frmLocations_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The size and position are saved only from the normal window state. A maximized or
        ' minimized window therefore leaves the last normal bounds in the settings.
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.Locations_Screen_Size = Me.Size
            My.Settings.Locations_Screen_Location = Me.Location
            My.Settings.Save()
        End If
        ' The shared Locations_Screen reference is cleared first, and then the Windows menu items
        ' are set up again.
        Locations_Screen = Nothing
        Set_Up_Windows_Menu_Items()
    End Sub

End Class
