' Builds the settings dialog: SetUp first gives every tab its localized captions and list items
' through the Format_ methods, then loads stored values into those controls through the SetUp_
' methods. Format_ must run before SetUp_ because the SetUp_ methods select list positions that
' only exist once the Format_ methods have added the items. The decimal-format lists and the two
' lookup functions share one seven-step order, from index 0 for "0" up to index 6 for "0.000000".
' Setting_Up is raised while a SetUp_ method fills controls and lowered when it ends. The user
' grid is padded with locked blank rows so it fills its visible area.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports System.Windows.Forms

Partial Public Class frmSettings
	Inherits System.Windows.Forms.Form
	' Program Settings & Preferences - Cattle
	
	Dim EnteredPwd As String = "" 'used for checking matching for password
	Dim HidePasswords As Boolean = True 'used for showing/ hiding passwords
	''' <summary>
	''' Field-level cell type with word wrap turned off by SetUp; SetUp_User_Company_Info_Tabs
	''' declares its own local noWrap of a different type, which shadows this one inside that
	''' method.
	''' </summary>
	Dim noWrap As New CellType.GeneralCellType()
	
	''' <summary>
	''' Starts True, so the form counts as loading from construction onward; each SetUp_ method
	''' shown here sets it True on entry and False on exit.
	''' </summary>
	Friend Setting_Up As Boolean = True

	''' <summary>
	''' InitializeComponent must run first, since SetUp writes to the designer-created controls.
	''' </summary>
	Public Sub New()
		InitializeComponent()
		SetUp()
	End Sub

	Private Sub frmSettings_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		' Runs on every activation, not just the first, so curScreen reads "Settings" whenever the
		' form regains focus.
		curScreen = "Settings"
		
	End Sub
	
	''' <summary>
	''' The user grid is extended and padded once inside SetUp_User_Company_Info_Tabs and again
	''' here, after all tabs are filled and the first tab is selected.
	''' </summary>
	Public Sub SetUp()
		noWrap.WordWrap = False
		fpUserInfo.InterfaceRenderer = ei
		
		Me.Text = RM.GetString("Settings & Preferences")
		
		' Tab positions are fixed: eleven tabs, 0 to 10, in this order.
		With stcSettings
			.Tabs(0).Text = RM.GetString("User Information")
			.Tabs(1).Text = RM.GetString("Company Information")
			.Tabs(2).Text = RM.GetString("Program Settings")
			.Tabs(3).Text = RM.GetString("Start-Up Settings")
			.Tabs(4).Text = RM.GetString("Screen Settings")
			.Tabs(5).Text = RM.GetString("Report Settings")
			.Tabs(6).Text = RM.GetString("Disclaimers")
			.Tabs(7).Text = RM.GetString("Reports Signature")
			.Tabs(8).Text = RM.GetString("Reconciling")
			.Tabs(9).Text = RM.GetString("Advanced Settings")
			.Tabs(10).Text = RM.GetString("Calculation Settings")
		End With
		
		' Must come before SetUp_Program_Settings_Tab, which selects positions in these four
		' lists.
		Format_Decimal_Formats()
		
		Format_User_Company_Info_Tabs()
		Format_Program_Settings_Tab()
		Format_StartUp_Settings_Tab()
		Format_Screen_Settings_Tab()
		Format_Report_Settings_Tab()
		Format_Disclaimers_Tab()
		Format_Reports_Signature_Tab()
		Format_Reconciling_Tab()
		Format_Advanced_Settings_Tab()
		Format_Calculation_Settings_Tab()
		
		SetUp_User_Company_Info_Tabs()
		SetUp_Program_Settings_Tab()
		SetUp_StartUp_Settings_Tab()
		SetUp_Screen_Settings_Tab()
		SetUp_Report_Settings_Tab()
		SetUp_Disclaimers_Tab()
		SetUp_Reports_Signature_Tab()
		SetUp_Reconciling_Tab()
		SetUp_Advanced_Settings_Tab()
		SetUp_Calculation_Settings_Tab()
		
		stcSettings.SelectedTabIndex = 0
		
		AppearanceFunctions.ExtendColumn(fpUserInfo, 0, 0, False)
		SetUp_UserInfo_Excess_Rows()
	End Sub
	
	Public Sub Format_Decimal_Formats()
		Dim myNFI As New Globalization.NumberFormatInfo
		
		' Clearing first keeps the lists at exactly seven items if this runs again.
		cboForageDecFormat.Items.Clear()
		cboConcDecFormat.Items.Clear()
		cboMinDecFormat.Items.Clear()
		cboCompDecFormat.Items.Clear()
		
		' Each item is zero shown with 0 to 6 decimals, so the item's position equals its decimal
		' count; Format uses the current culture, so the separator may be a comma.
		cboForageDecFormat.Items.Add(Format(0, "0"))
		cboForageDecFormat.Items.Add(Format(0, "0.0"))
		cboForageDecFormat.Items.Add(Format(0, "0.00"))
		cboForageDecFormat.Items.Add(Format(0, "0.000"))
		cboForageDecFormat.Items.Add(Format(0, "0.0000"))
		cboForageDecFormat.Items.Add(Format(0, "0.00000"))
		cboForageDecFormat.Items.Add(Format(0, "0.000000"))
		
		cboConcDecFormat.Items.Add(Format(0, "0"))
		cboConcDecFormat.Items.Add(Format(0, "0.0"))
		cboConcDecFormat.Items.Add(Format(0, "0.00"))
		cboConcDecFormat.Items.Add(Format(0, "0.000"))
		cboConcDecFormat.Items.Add(Format(0, "0.0000"))
		cboConcDecFormat.Items.Add(Format(0, "0.00000"))
		cboConcDecFormat.Items.Add(Format(0, "0.000000"))
		
		cboMinDecFormat.Items.Add(Format(0, "0"))
		cboMinDecFormat.Items.Add(Format(0, "0.0"))
		cboMinDecFormat.Items.Add(Format(0, "0.00"))
		cboMinDecFormat.Items.Add(Format(0, "0.000"))
		cboMinDecFormat.Items.Add(Format(0, "0.0000"))
		cboMinDecFormat.Items.Add(Format(0, "0.00000"))
		cboMinDecFormat.Items.Add(Format(0, "0.000000"))

		cboCompDecFormat.Items.Add(Format(0, "0"))
		cboCompDecFormat.Items.Add(Format(0, "0.0"))
		cboCompDecFormat.Items.Add(Format(0, "0.00"))
		cboCompDecFormat.Items.Add(Format(0, "0.000"))
		cboCompDecFormat.Items.Add(Format(0, "0.0000"))
		cboCompDecFormat.Items.Add(Format(0, "0.00000"))
		cboCompDecFormat.Items.Add(Format(0, "0.000000"))
	End Sub
	
	''' <summary>
	''' Maps a stored pattern to its combo position, the inverse of Get_Decimal_Format for 0 to 6;
	''' any other text, such as an empty string or "0.0000000" with seven decimals, falls to 0.
	''' </summary>
	Public Function Get_Decimal_Format_Index(ByVal DecimalStr As String) As Integer
		Select Case DecimalStr
			Case "0"
				Get_Decimal_Format_Index = 0
			Case "0.0"
				Get_Decimal_Format_Index = 1
			Case "0.00"
				Get_Decimal_Format_Index = 2
			Case "0.000"
				Get_Decimal_Format_Index = 3
			Case "0.0000"
				Get_Decimal_Format_Index = 4
			Case "0.00000"
				Get_Decimal_Format_Index = 5
			Case "0.000000"
				Get_Decimal_Format_Index = 6
			Case Else
				Get_Decimal_Format_Index = 0
		End Select
	End Function
	
	''' <summary>
	''' Out-of-range input, such as -1 when nothing is selected or 7, yields "0", the same as index
	''' 0.
	''' </summary>
	Public Function Get_Decimal_Format(ByVal Decimal_Index As Integer) As String
		Select Case Decimal_Index
			Case 0
				Get_Decimal_Format = "0"
			Case 1
				Get_Decimal_Format = "0.0"
			Case 2
				Get_Decimal_Format = "0.00"
			Case 3
				Get_Decimal_Format = "0.000"
			Case 4
				Get_Decimal_Format = "0.0000"
			Case 5
				Get_Decimal_Format = "0.00000"
			Case 6
				Get_Decimal_Format = "0.000000"
			Case Else
				Get_Decimal_Format = "0"
		End Select
	End Function
	
	Public Sub Format_User_Company_Info_Tabs()
		lblUserID.Text = RM.GetString("User ID")
		btnSetUserID.Text = RM.GetString("Set User ID")
		lblCompanyID.Text = RM.GetString("Company ID")
		
		lblSecondaryCompanyID.Text = RM.GetString("Secondary Company ID")
		' An empty ID gives the button "Set"; any existing ID gives it "Reset".
		If CompanyID = "" Then
			btnSetCompanyID.Text = RM.GetString("Set Company ID")
		Else
			btnSetCompanyID.Text = RM.GetString("Reset Company ID")
		End If
		If SecondaryCompanyID = "" Then
			btnSetSecondaryCompanyID.Text = RM.GetString("Set Company ID")
		Else
			btnSetSecondaryCompanyID.Text = RM.GetString("Reset Company ID")
		End If
		lblAccessCompanyID.Text = RM.GetString("Access Company ID")
		' The access button always reads "Set", whatever its ID holds.
		btnSetAccessCompanyID.Text = RM.GetString("Set Company ID")
	End Sub
	
	Public Sub SetUp_User_Company_Info_Tabs()
		Dim r, i As Integer
		' This local TextCellType hides the field of the same name, so the loop below applies this
		' type rather than the field.
		Dim noWrap As New CellType.TextCellType
		
		Setting_Up = True
		
		'set up user ID and Company ID's
		txtUserID.Text = UserID
		
		'set up spread
		With fpUserInfo.Sheets(0)
			' Row colours come from the same settings that the Program Settings colour panels
			' show.
			.AlternatingRows.Item(0).BackColor = My.Settings.OddRowColor
			.AlternatingRows.Item(1).BackColor = My.Settings.EvenRowColor
			
			.RowHeader.Visible = True
			.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
			.RowHeader.DefaultStyle.Renderer = erhr
			
			.Columns.Count = 1
			
			' Labels are localized, but Tag keeps the English key, so rows can be found by Tag in
			' any language; the final row is tagged "Last Row" instead of its own name.
			r = 0
			.Rows(r).Label = RM.GetString("User Name")
			.Rows(r).Tag = "User Name"
			r = r + 1
			.Rows(r).Label = RM.GetString("Address")
			.Rows(r).Tag = "Address"
			r = r + 1
			.Rows(r).Label = RM.GetString("Address-2")
			.Rows(r).Tag = "Address-2"
			r = r + 1
			.Rows(r).Label = RM.GetString("City")
			.Rows(r).Tag = "City"
			r = r + 1
			.Rows(r).Label = RM.GetString("State")
			.Rows(r).Tag = "State"
			r = r + 1
			.Rows(r).Label = RM.GetString("Zip")
			.Rows(r).Tag = "Zip"
			r = r + 1
			.Rows(r).Label = RM.GetString("Country")
			.Rows(r).Tag = "Country"
			r = r + 1
			
			.Rows(r).Label = RM.GetString("Phone")
			.Rows(r).Tag = "Phone"
			r = r + 1
			.Rows(r).Label = RM.GetString("Fax")
			.Rows(r).Tag = "Fax"
			r = r + 1
			.Rows(r).Label = RM.GetString("E-Mail")
			.Rows(r).Tag = "E-Mail"
			r = r + 1
			
			.Rows(r).Label = RM.GetString("Company Name")
			.Rows(r).Tag = "Company Name"
			r = r + 1
			.Rows(r).Label = RM.GetString("Company Phone")
			.Rows(r).Tag = "Company Phone"
			r = r + 1
			.Rows(r).Label = RM.GetString("Company Fax")
			.Rows(r).Tag = "Last Row"
			r = r + 1
			
			' Values are written in the same order as the labels, thirteen in all, so afterwards r
			' is 13.
			r = 0
			'user info
			.Cells(r, 0).Value = My.Settings.UserName
			r = r + 1
			.Cells(r, 0).Value = My.Settings.UserAddress
			r = r + 1
			.Cells(r, 0).Value = My.Settings.UserAddress2
			r = r + 1
			.Cells(r, 0).Value = My.Settings.UserCity
			r = r + 1
			.Cells(r, 0).Value = My.Settings.UserState
			r = r + 1
			.Cells(r, 0).Value = My.Settings.UserZip
			r = r + 1
			.Cells(r, 0).Value = My.Settings.UserCountry
			r = r + 1
			
			.Cells(r, 0).Value = My.Settings.UserPhone
			r = r + 1
			.Cells(r, 0).Value = My.Settings.UserFax
			r = r + 1
			.Cells(r, 0).Value = My.Settings.UserEmail
			r = r + 1
			
			.Cells(r, 0).Value = My.Settings.CompanyName
			r = r + 1
			.Cells(r, 0).Value = My.Settings.CompanyPhone
			r = r + 1
			.Cells(r, 0).Value = My.Settings.CompanyFax
			r = r + 1
			
			' Sets the count to exactly thirteen, dropping any rows left over from earlier
			' padding.
			.Rows.Count = r
			
			For i = 0 To .Rows.Count - 1
				.Cells(i, 0).CellType = noWrap
			Next i
			
			' Widens the header to 110% of its preferred width, for example 100 pixels becomes
			' 110.
			.RowHeader.Columns(0).Width = 1.1 * .RowHeader.Columns(0).GetPreferredWidth
			.Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
			.Columns(0).Locked = False
			
		End With
		
		
		' Runs after the count is trimmed, so padding is rebuilt from the thirteen real rows.
		AppearanceFunctions.ExtendColumn(fpUserInfo, 0, 0, False)
		SetUp_UserInfo_Excess_Rows()
		
		' With no LicInfo the button is always shown. With LicInfo it is shown only when
		' Is_JALNENEX_User_ID returns True.
		If IsNothing(LicInfo) Then
			btnSetCompanyID.Visible = True
		Else
			If Is_JALNENEX_User_ID() = False Then
				btnSetCompanyID.Visible = False
			Else
				btnSetCompanyID.Visible = True
			End If
		End If
		
		txtCompanyID.Text = CompanyID
		txtSecondaryCompanyID.Text = SecondaryCompanyID
		
		' With LicInfo the whole CompanyID, including any "_ADMIN", labels the button; without it
		' the suffix is stripped, so "ABC_ADMIN" becomes "ABC", and the name is used only if
		' Companies contains it.
		If CompanyID <> "" Then
			Dim Temp_Company_ID As String
			Temp_Company_ID = CompanyID.Replace("_ADMIN", "")
			If IsNothing(LicInfo) = False Then
				btnUseLogo.Text = CompanyID & " " & RM.GetString("Logo")
			Else
				If Companies.Contains(Temp_Company_ID) Then
					btnUseLogo.Text = Temp_Company_ID & " " & RM.GetString("Logo")
				Else
					btnUseLogo.Text = RM.GetString("Use JALNENEX Logo")
				End If
			End If
		Else
			btnUseLogo.Text = RM.GetString("Use JALNENEX Logo")
		End If
		btnNoLogo.Text = RM.GetString("No Logo")
		
		lblCompanyLogo.Text = RM.GetString("Company Logo")
		lblSecondaryCompanyLogo.Text = RM.GetString("Secondary Company Logo")
		picCompanyLogo.Image = ProgramLogo
		picSecondaryCompanyLogo.Image = SecondaryProgramLogo
		
		Setting_Up = False
	End Sub
	
	''' <summary>
	''' Fills the visible area of the user grid with locked blank filler rows so the grid never
	''' shows empty space below the data.
	''' </summary>
	Public Sub SetUp_UserInfo_Excess_Rows()
		Dim spreadrows, datarows As Integer
		Dim i As Integer
		
		' spreadrows is how many rows fit in the control's visible height.
		spreadrows = AppearanceFunctions.NumRowsToFit(fpUserInfo)
		If fpUserInfo.ActiveSheet.Rows.Count > 0 Then
			datarows = 0
			' Counts rows from the top until a cell's trimmed column-0 text is "Last Row"; this
			' reads cell text, not Tag, so if no cell holds that text every row counts.
			For i = 0 To fpUserInfo.ActiveSheet.Rows.Count - 1
				If Trim(fpUserInfo.ActiveSheet.Cells(i, 0).Text) = "Last Row" Then
					Exit For
				Else
					datarows = datarows + 1
				End If
			Next i
			
			' Example: 13 data rows and 20 rows that fit; the count drops to 13 and then rises to
			' 20, and rows 13 to 19 become locked blanks.
			If datarows < spreadrows Then
				' Cutting back to the data rows first discards old filler, so the re-added rows
				' start empty.
				fpUserInfo.ActiveSheet.Rows.Count = datarows
				fpUserInfo.ActiveSheet.Rows.Count = spreadrows
				
				For i = datarows To spreadrows - 1
					With fpUserInfo.ActiveSheet
						' A single space, not empty text, marks the filler cells, and locking
						' keeps them uneditable.
						.Cells(i, 0).Text = " "
						.Cells(i, 0).Locked = True
					End With
				Next i
				' The scroll bar stays visible whenever filler exists; when data fills or
				' overflows the view it shows only as needed.
				fpUserInfo.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
			Else
				fpUserInfo.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
			End If
		Else
			' With no rows, every visible row becomes filler.
			fpUserInfo.ActiveSheet.Rows.Count = 0
			fpUserInfo.ActiveSheet.Rows.Count = spreadrows
			
			For i = 0 To spreadrows - 1
				With fpUserInfo.ActiveSheet
					.Cells(i, 0).Text = " "
					.Cells(i, 0).Locked = True
				End With
			Next i
			fpUserInfo.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
		End If
	End Sub
	
	Public Sub Format_Program_Settings_Tab()
		lblProgramFont.Text = RM.GetString("Program Font")
		btnProgramFont.Text = RM.GetString("Set Font")
		lblUnits.Text = RM.GetString("Units")
		lblMetric.Text = RM.GetString("Metric/English")
		lblEnergy.Text = RM.GetString("Energy")
		lblCurrency.Text = RM.GetString("Currency Units")
		lblMinorCurrency.Text = RM.GetString("Minor Currency Units")
		
		cboUnits.Items.Clear()
		' These two items are not localized, and their order, Metric at 0 and English at 1, is
		' what SetUp_Program_Settings_Tab relies on.
		cboUnits.Items.Add("Metric")
		cboUnits.Items.Add("English")
		
		lblFeedDecimalFormats.Text = RM.GetString("Feed Decimal Formats")
		lblForages.Text = RM.GetString("Forages")
		lblConcentrates.Text = RM.GetString("Concentrates")
		lblMinerals.Text = RM.GetString("Minerals")
		lblComposites.Text = RM.GetString("Mixes")
		
		lblGridRowColors.Text = RM.GetString("Grid Row Colors")
		lblOddRowColor.Text = RM.GetString("Odd Row Color")
		lblEvenRowColor.Text = RM.GetString("Even Row Color")
		btnOddRowColor.Text = RM.GetString("Set Odd Row Color")
		btnEvenRowColor.Text = RM.GetString("Set Even Row Color")
		btnRowColorsDefaults.Text = RM.GetString("Use Default Grid Row Colors")
	End Sub
	
	Public Sub SetUp_Program_Settings_Tab()
		Setting_Up = True
		
		txtProgramFont.Font = My.Settings.ProgramFont
		' For example "Arial - 9pt", where the "pt" suffix is localized.
		txtProgramFont.Text = My.Settings.ProgramFont.Name & " - " & My.Settings.ProgramFont.Size & RM.GetString("pt")
		
		' Metric True selects index 0; anything else selects English at index 1.
		If My.Settings.Metric = True Then
			cboUnits.SelectedIndex = 0
		Else
			cboUnits.SelectedIndex = 1
		End If
		
		cboEnergyUnits.Text = My.Settings.EnergyUnits
		txtCurrencyUnits.Text = My.Settings.CurrencyUnits
		txtMinorCurrencyUnits.Text = My.Settings.MinorCurrencyUnits
		chk_Milk_Price_Minor.Checked = My.Settings.MilkPrice_Minor_Currency
		chk_Milk_Price_CWT.Checked = My.Settings.MilkPrice_cwt
		
		' Each stored pattern becomes its list position, and an unrecognized pattern selects the
		' first item, "0".
		cboForageDecFormat.SelectedIndex = Get_Decimal_Format_Index(My.Settings.ForagesDecimalStr)
		cboConcDecFormat.SelectedIndex = Get_Decimal_Format_Index(My.Settings.ConcDecimalStr)
		cboMinDecFormat.SelectedIndex = Get_Decimal_Format_Index(My.Settings.MinVitDecimalStr)
		cboCompDecFormat.SelectedIndex = Get_Decimal_Format_Index(My.Settings.CompositesDecimalStr)
		
		panOddRowColor.BackColor = My.Settings.OddRowColor
		panEvenRowColor.BackColor = My.Settings.EvenRowColor
		
		Setting_Up = False
	End Sub
	
	Public Sub Format_StartUp_Settings_Tab()
		lblDefaultOpeningScreen.Text = RM.GetString("Default Opening Screen")
		' Item order is the stored opening-screen index: Farm at 0 through Mixes at 5, plus
		' Sheep/Goats at 6 only when SheepGoats is True.
		With cboDefaultOpeningScreen.Items
			.Clear()
			.Add(RM.GetString("Farm"))
			.Add(RM.GetString("Barns/Lots"))
			.Add(RM.GetString("Cattle"))
			.Add(RM.GetString("Feeds"))
			.Add(RM.GetString("Recipes"))
			.Add(RM.GetString("Mixes"))
			If SheepGoats = True Then .Add(RM.GetString("Sheep/Goats"))
		End With
		
		chkAutoOpenTree.Text = RM.GetString("Automatically Open Tree on Farm Load")
		
		lblAnnouncements_Check_Rate.Text = RM.GetString("JALNENEX Announcements Check Rate")
		' Positions 0 to 4, from On Program Open to Never, are the values stored as
		' Announcements_Check_Rate.
		With cboAnnouncements_Check_Rate.Items
			.Clear()
			.Add(RM.GetString("On Program Open"))
			.Add(RM.GetString("Daily"))
			.Add(RM.GetString("Weekly"))
			.Add(RM.GetString("Monthly"))
			.Add(RM.GetString("Never"))
		End With
		btnView_Latest_Announcements.Text = RM.GetString("View Latest Announcements")
		
		lblAutoChecks.Text = RM.GetString("Automatic Checks (Recommended)")
		chkAutoCheck_JALNENEX_Feeds.Text = RM.GetString("JALNENEX Feeds Feedbank")
		chkAutoCheck_JALNENEX_Commercial.Text = RM.GetString("JALNENEX Commercial Feedbank")
		chkAutoCheck_JALNENEX_Tropical.Text = RM.GetString("JALNENEX Tropical Feedbank")
		chkAutoCheck_JALNENEX_EU_Feeds.Text = RM.GetString("JALNENEX EU Feeds Feedbank")
		chkAutoCheck_Users_Guide.Text = RM.GetString("JALNENEX.Cattle.Pro User's Guide")
	End Sub
	
	Public Sub SetUp_StartUp_Settings_Tab()
		Setting_Up = True
		
		' A stored index with no matching item, such as 6 when SheepGoats is False, makes the
		' ComboBox throw, and the catch falls back to Farm at index 0.
		Try
			cboDefaultOpeningScreen.SelectedIndex = My.Settings.Default_Opening_Screen
		Catch ex As Exception
			cboDefaultOpeningScreen.SelectedIndex = 0
		End Try
		chkAutoOpenTree.Checked = My.Settings.Auto_Open_Tree_on_Farm_Load
		
		' The stored rate goes straight to SelectedIndex, so it must be -1 or between 0 and 4.
		cboAnnouncements_Check_Rate.SelectedIndex = My.Settings.Announcements_Check_Rate
		chkAutoCheck_JALNENEX_Feeds.Checked = My.Settings.Auto_Check_JALNENEX_Feeds_Feedbank
		chkAutoCheck_JALNENEX_Commercial.Checked = My.Settings.Auto_Check_JALNENEX_Commercial_Feedbank
		chkAutoCheck_JALNENEX_Tropical.Checked = My.Settings.Auto_Check_JALNENEX_Tropical_Feedbank
		chkAutoCheck_JALNENEX_EU_Feeds.Checked = My.Settings.Auto_Check_JALNENEX_EU_Feeds_Feedbank
		chkAutoCheck_Users_Guide.Checked = My.Settings.Auto_Check_Users_Guide
		
		Setting_Up = False
	End Sub
	
	
End Class
