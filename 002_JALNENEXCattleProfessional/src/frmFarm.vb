Imports FarPoint.Win.Spread

''' <summary>
''' The farm screen: the farm's details (fpFarmInputs) and its milk and animal pricing
''' (fpFarmPricing), one row each, edited in place through Action__Edit_Farm. Prices are shown
''' per kg or per lb as the settings say.
''' </summary>
Public Class frmFarm

    ''' <summary>
    ''' Shows the current farm's details and pricing as two single-column sheets, one row per
    ''' variable. Fill_Sheet builds either sheet from a list of variable names. It stores each name
    ''' in its row's Tag and reads values through Farm_Value. fpFarm_Change uses that Tag to send a
    ''' user edit to Action__Edit_Farm and then rebuilds the edited sheet. SettingUp is raised while
    ''' a sheet is being filled, and the change handler ignores events during that time, so filling
    ''' a sheet does not feed back into farm edits.
    ''' </summary>
    Private SettingUp As Boolean = False

    ''' <summary>
    ''' The row order here sets the row order on the sheet.
    ''' </summary>
    Private ReadOnly InputVars() As String = {"Farm Name", "Owner Name", "Contact Name", "Address", "City", "State", "Zip", "Country", "Phone", _
                                              "Phone-2", "Cell", "Fax", "Email", "Herd Code", "RAC", "Formulator", "Rolling Herd Average", "Comments"}
    ''' <summary>
    ''' SetUp_Farm_Pricing locks rows by fixed index into this array: 1 is Net Milk Price and 2 to 6
    ''' run from Protein Price to Total Deductions. Reordering this array changes which rows get
    ''' locked.
    ''' </summary>
    Private ReadOnly PriceVars() As String = {"Use Milk Component Pricing", "Net Milk Price", "Protein Price", "Fat Price", "Other Solids Price", _
                                              "Total Premiums", "Total Deductions", "Net Animal Value"}

    Public Sub New()
        InitializeComponent()
        Me.Text = RM.GetString("Farm")
        lblFarmInputs.Text = RM.GetString("Farm Information")
        lblFarmPricing.Text = RM.GetString("Pricing")
        SetUp_Farm_Inputs()
        SetUp_Farm_Pricing()
    End Sub

    ''' <summary>
    ''' The value shown for a row: prices in display units, everything else as stored.
    ''' </summary>
    Private Function Farm_Value(ByVal Variable As String) As Object
        With Farm
            Select Case Variable
                Case "Farm Name" : Return .Name
                Case "Owner Name" : Return .OwnerName
                Case "Contact Name" : Return .ContactName
                Case "Address" : Return .Address
                Case "City" : Return .City
                Case "State" : Return .State
                Case "Zip" : Return .Zip
                Case "Country" : Return .Country
                Case "Phone" : Return .Phone
                Case "Phone-2" : Return .Phone2
                Case "Cell" : Return .CellPhone
                Case "Fax" : Return .Fax
                Case "Email" : Return .Email
                Case "Herd Code" : Return .HerdCode
                Case "RAC" : Return .RAC
                Case "Formulator" : Return .Formulator
                Case "Rolling Herd Average" : Return .RollingHerdAverage
                Case "Comments" : Return .Comments
                Case "Use Milk Component Pricing" : Return .UseMilkComponentPricing
                Case "Net Milk Price" : Return DisplayPerWeight(.NetMilkPrice)
                Case "Protein Price" : Return DisplayPerWeight(.ProteinPrice)
                Case "Fat Price" : Return DisplayPerWeight(.FatPrice)
                Case "Other Solids Price" : Return DisplayPerWeight(.OtherSolidsPrice)
                Case "Total Premiums" : Return DisplayPerWeight(.TotalPremiums)
                Case "Total Deductions" : Return DisplayPerWeight(.TotalDeductions)
                Case "Net Animal Value" : Return DisplayPerWeight(.NetAnimalValue)
            End Select
        End With
        ' Reached for a name not listed above. The cell is then left empty.
        Return Nothing
    End Function

    Private Sub Fill_Sheet(ByVal Spread As FpSpread, ByVal Vars() As String)
        SettingUp = True
        With Spread.ActiveSheet
            .RowCount = Vars.Length
            .ColumnCount = 1
            .ColumnHeader.Cells(0, 0).Text = RM.GetString("Value")
            For r As Integer = 0 To Vars.Length - 1
                Dim Label As String = RM.GetString(Vars(r))
                ' Using > 0 rather than >= 0 leaves out index 0, the checkbox row, and any name
                ' missing from PriceVars. For example, "Fat Price" gets a label such as "Fat Price
                ' (" plus CurrencyUnits plus perkgORlb() plus ")".
                If Array.IndexOf(PriceVars, Vars(r)) > 0 Then Label &= " (" & My.Settings.CurrencyUnits & perkgORlb() & ")"
                .RowHeader.Cells(r, 0).Text = Label
                ' The untranslated variable name is kept in the Tag because the row header holds
                ' translated text. The change handler reads this Tag to find out which variable
                ' was edited.
                .Rows(r).Tag = Vars(r)
                If Vars(r) = "Use Milk Component Pricing" Then
                    .Cells(r, 0).CellType = New CellType.CheckBoxCellType
                ElseIf Array.IndexOf(PriceVars, Vars(r)) > 0 OrElse Vars(r) = "Rolling Herd Average" Then
                    Dim Num As New CellType.NumberCellType
                    Num.DecimalPlaces = 2
                    .Cells(r, 0).CellType = Num
                End If
                .Cells(r, 0).Value = Farm_Value(Vars(r))
            Next
            .RowHeader.Columns(0).Width = 200
            .Columns(0).Width = 190
        End With
        SettingUp = False
    End Sub

    Public Sub SetUp_Farm_Inputs()
        Fill_Sheet(fpFarmInputs, InputVars)
    End Sub

    Public Sub SetUp_Farm_Pricing()
        Fill_Sheet(fpFarmPricing, PriceVars)
        ' The component prices only apply with component pricing, and the net price only without it.
        With fpFarmPricing.ActiveSheet
            Dim Components As Boolean = Farm.UseMilkComponentPricing
            ' With component pricing on, the net milk price is locked. Protein, fat, other solids,
            ' premiums and deductions are locked when it is off. Net Animal Value is never locked
            ' here.
            .Rows(1).Locked = Components
            For r As Integer = 2 To 6
                .Rows(r).Locked = Not Components
            Next
        End With
    End Sub

    ''' <summary>
    ''' Shows a farm value edited elsewhere (Action__Edit_Farm calls this for edits not made here).
    ''' </summary>
    Public Sub Edit_Farm_Value(ByVal Variable As String, ByVal newValue As Object)
        ' Both arguments are ignored. Both sheets are simply rebuilt from the current farm.
        SetUp_Farm_Inputs()
        SetUp_Farm_Pricing()
    End Sub

    Private Sub fpFarm_Change(ByVal sender As Object, ByVal e As ChangeEventArgs) Handles fpFarmInputs.Change, fpFarmPricing.Change
        If SettingUp Then Exit Sub
        Dim Sheet As SheetView = CType(sender, FpSpread).ActiveSheet
        ' The Tag set in Fill_Sheet gives the untranslated variable name for the edited row.
        Dim Variable As String = CStr(Sheet.Rows(e.Row).Tag)
        ' For price rows the original value is taken in display units, the same units as the new
        ' cell value.
        Dim orgValue As Object = Farm_Value(Variable)
        Dim newValue As Object = Sheet.Cells(e.Row, e.Column).Value
        ' A cleared cell is passed on as an empty string, not Nothing.
        If IsNothing(newValue) Then newValue = ""
        Try
            Action__Edit_Farm(Variable, orgValue, newValue, Action_Caller.Farm_Screen)
            If Variable = "Farm Name" Then MainForm.Text = "JALNENEX.Cattle.Professional (" & Farm.Name & ")"
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
        End Try
        ' Rebuilding the sheet shows the stored value again, including the old value if the edit
        ' failed. For the pricing sheet it also re-applies row locking after the component-pricing
        ' tick changes.
        If sender Is fpFarmPricing Then SetUp_Farm_Pricing() Else SetUp_Farm_Inputs()
    End Sub

    Private Sub frmFarm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Size and location are saved only in the normal state, so the bounds of a maximized or
        ' minimized window are not stored.
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.Farm_Screen_Size = Me.Size
            My.Settings.Farm_Screen_Location = Me.Location
            My.Settings.Save()
        End If
        ' Clears the shared reference to this screen before the windows menu items are rebuilt.
        Farm_Screen = Nothing
        Set_Up_Windows_Menu_Items()
    End Sub

End Class
