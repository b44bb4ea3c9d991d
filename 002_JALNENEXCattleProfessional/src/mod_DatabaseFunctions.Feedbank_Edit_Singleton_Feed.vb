' Writes one changed value into one feed record of an Access feed library, then stamps that record
' with the edit time and the current user. The caller names the field by a display label or by a
' column name. A long Select Case turns the label into a column and one of four tables: Feeds,
' Feeds_Chemical, Feeds_Chemical_II or Feeds_DefaultJalnenex. For most text and date columns it
' also prepares a quoted literal. A second Select Case builds and runs the UPDATE for the chosen
' table, keyed on FeedName, Source, SourceID and Mill_ID, and a last UPDATE on Feeds records
' LastUpdateDate and EditedBy unless the caller turns that off.
#Region " Option Statements "

Option Strict Off
Option Explicit On

#End Region

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Globalization
Imports ADODB
Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Data.Common
Imports C1.Win.C1Chart
Imports C1.C1Report
Imports MathNet
Imports dotCattle_to_Feedsheets
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports ADOX

Partial Module mod_DatabaseFunctions

	''' <summary>
	''' FeedName, Source, SourceID and Mill_ID together pick the row in whichever table is updated,
	''' and the same four keys are used for the stamp on Feeds. Variable is the label that selects
	''' the column, and Val is the new value as any object. Numeric values, strings, dates and
	''' Nothing each take a different path below. If no row matches the keys, the UPDATE changes
	''' nothing and no error is raised, because the affected-row count is never checked.
	''' </summary>
	Public Sub Feedbank_Edit_Singleton_Feed(ByVal FeedLibPathName As String, ByVal Pwd As String, ByVal FeedName As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String, ByVal Variable As String, ByVal Val As Object, Optional ByVal Update_User_Date As Boolean = True)

		' ******************************************************************************
		' This function edits a feedbank or a MasterFeedbank feed. 
		' ******************************************************************************

		Dim s_ConnectionString As String = "" 'connection string to connect to the feedbank 
		' A fresh connection is created for each call and is used by every command in this sub, so
		' all the UPDATEs run on the same open connection.
		Dim oleDBConnMill As OleDbConnection 'oleDbConnection to edit feedbank
		Dim s_sql_Update As String = "" 'query to update the feedbank 
		' This name is concatenated into the SQL as a column name. Every recognised label sets it
		' from the fixed list below, and any unknown label leaves the sub before any SQL is built.
		Dim s_FieldToUpdate As String 'Will hold english name for the Variable to update 
		' "?" works as a marker. While it is still "?", the value goes into the SQL either as an
		' invariant-culture numeric literal or as a bound parameter. The text and date cases below
		' replace it with a ready literal, and the Feeds branch tests for that.
		Dim s_FieldValue As String = "?" 'will hold the new value to change the variable to ("?" passes Val as a parameter)
		' Defaults to 0, but each matched case sets the table explicitly, so the default only
		' matters if a case were added without a table number.
		Dim i_table_num As Integer = 0 '0 = Feeds table, 1= Feeds_Chemical table, 2 = Feeds_Chemical_II, 3 = Feeds_DefaultJalnenex
		' The user name comes from application settings and is written to EditedBy by the stamp at
		' the end. A Nothing value is bound as an empty string there.
		Dim s_User As String = My.Settings.UserName
		' Computed once, before any edit, so the stamp records the time the call started. It is
		' wrapped in # delimiters so that Access reads it as a date literal.
		Dim s_dateFormat As String = "#" & To_US_Date_Format(Now) & "#"

		' A non-empty password adds the Jet database password property to the connection string.
		' An empty Pwd opens the file with provider and path only.
		If Pwd <> "" Then
			s_ConnectionString = DB_Provider & "Data Source=" & FeedLibPathName & ";Jet OLEDB:Database Password=" & Pwd
		Else
			s_ConnectionString = DB_Provider & "Data Source=" & FeedLibPathName
		End If

		' Constructing the connection does not open it. The Open call that follows does that.
		oleDBConnMill = New OleDbConnection(s_ConnectionString)
		' The connection is opened before the label is checked, and is closed in the Finally
		' block below however the edit ends.
		oleDBConnMill.Open()
		' Everything from here on runs inside the Try, so a failed conversion (CDate, CSng or
		' CDbl) or a failed command still reaches the Finally that closes the connection, and the
		' exception then passes to the caller.
		Try

		' The first matching Case wins, and a label may come in display form with units or as the
		' bare column name. For example, "CP (%DM)" and "CP" both select column CP in
		' Feeds_Chemical.
		Select Case Variable
			Case "FeedName", "Feed Name", "Name"
				s_FieldToUpdate = "FeedName"
				' Single quotes are doubled so the value fits inside a quoted SQL literal. For
				' example, a name of Farmer's Mix becomes 'Farmer''s Mix'. CStr(Nothing) yields an
				' empty string, so a Nothing value writes ''.
				s_FieldValue = "'" & Replace(CStr(Val), "'", "''") & "'"
				i_table_num = 0
			Case "Source"
				s_FieldToUpdate = "Source"
				s_FieldValue = "'" & Replace(CStr(Val), "'", "''") & "'"
				i_table_num = 0
			Case "SourceID", "Source ID", "Source-ID"
				s_FieldToUpdate = "SourceID"
				s_FieldValue = "'" & Replace(CStr(Val), "'", "''") & "'"
				i_table_num = 0
			Case "Mill_ID"
				s_FieldToUpdate = "Mill_ID"
				s_FieldValue = "'" & Replace(CStr(Val), "'", "''") & "'"
				i_table_num = 0
			Case "Password"
				s_FieldToUpdate = "PWD"
				s_FieldValue = "'" & Replace(CStr(Val), "'", "''") & "'"
				i_table_num = 0
			Case "Notes"
				s_FieldToUpdate = "Notes"
				s_FieldValue = "'" & Replace(CStr(Val), "'", "''") & "'"
				i_table_num = 0
			' No literal is built here, so WorkingPrice goes in as a number or a parameter. The
			' bare label "WorkingPrice" is caught by this case before the later Working Price
			' case, which sets the same column, so the outcome is the same either way.
			Case "WorkingPrice"
				s_FieldToUpdate = "WorkingPrice"
				i_table_num = 0
			Case "LastUpdateDate", "Last Update Date", "Last Update", "LastUpdate"
				s_FieldToUpdate = "LastUpdateDate"
				' CDate must succeed for the edit to happen. A value it cannot convert throws
				' before any SQL runs, and the Finally still closes the connection.
				s_FieldValue = "#" & To_US_Date_Format(CDate(Val)) & "#" 'Microsoft Access wants dates entered in the format mm/dd/yyyy 
				i_table_num = 0
			Case "LastEditedBy", "Last Edited By", "Edited By", "EditedBy"
				s_FieldToUpdate = "EditedBy"
				s_FieldValue = "'" & Replace(CStr(Val), "'", "''") & "'"
				i_table_num = 0
			Case "Feed Type", "FeedType"
				s_FieldToUpdate = "FeedType"
				s_FieldValue = "'" & Replace(CStr(Val), "'", "''") & "'"
				i_table_num = 0
			' These labels are built at run time from the currency setting. With a setting of USD,
			' "Base Price (USD/MT)" and "Base Price (USD/ton)" both match, while a label carrying
			' another currency text falls through to Case Else.
			Case "Base Price (" & My.Settings.CurrencyUnits & "/MT)", "Base Price (" & My.Settings.CurrencyUnits & "/ton)", "BasePrice"
				s_FieldToUpdate = "BasePrice"
				i_table_num = 0
			Case "Working Price (" & My.Settings.CurrencyUnits & "/MT)", "Working Price (" & My.Settings.CurrencyUnits & "/ton)", "WorkingPrice"
				s_FieldToUpdate = "WorkingPrice"
				i_table_num = 0
			Case "Independent Working Price", "IndependentWorkingPrice"
				s_FieldToUpdate = "IndependentWorkingPrice"
				i_table_num = 0
			Case "Price_LastUpdateDate"
				s_FieldToUpdate = "Price_LastUpdateDate"
				s_FieldValue = "#" & To_US_Date_Format(CDate(Val)) & "#" 'Microsoft Access wants dates entered in the format mm/dd/yyyy 
				i_table_num = 0
			' Purchased and AvailableInMill build no literal, so the value is written through the
			' numeric path when IsNumeric accepts it, and otherwise through the bound parameter.
			Case "Purchased", "Purchased?"
				s_FieldToUpdate = "Purchased"
				i_table_num = 0
			Case "Available", "Available?"
				s_FieldToUpdate = "AvailableInMill"
				i_table_num = 0
			' The three density labels carry different units but map to one column. No unit
			' conversion happens here, so the value is stored exactly as given.
			Case "Density", "Density (kg/cu. m)", "Density (lbs/cu. ft)"
				s_FieldToUpdate = "Density"
				i_table_num = 0
			Case "Feed Data Source", "Data Source", "FeedDataSource", "DataSource"
				s_FieldToUpdate = "FeedDataSource"
				i_table_num = 0
			Case "Lab"
				s_FieldToUpdate = "Lab"
				s_FieldValue = "'" & Replace(CStr(Val), "'", "''") & "'"
				i_table_num = 0
			Case "LabSampleID"
				s_FieldToUpdate = "LabSampleID"
				s_FieldValue = "'" & Replace(CStr(Val), "'", "''") & "'"
				i_table_num = 0
			Case "LabSubmissionDate"
				s_FieldToUpdate = "LabSubmissionDate"
				s_FieldValue = "#" & To_US_Date_Format(CDate(Val)) & "#" 'Microsoft Access wants dates entered in the format mm/dd/yyyy 
				i_table_num = 0
			' Unlike the other name and ID text fields, the three JALNENEX columns build no
			' literal. A non-numeric value reaches the database through the bound parameter
			' instead.
			Case "JALNENEX_Name"
				s_FieldToUpdate = "JALNENEX_Name"
				i_table_num = 0
			Case "JALNENEX_SourceID"
				s_FieldToUpdate = "JALNENEX_SourceID"
				i_table_num = 0
			Case "JALNENEX_CreateDate"
				s_FieldToUpdate = "JALNENEX_CreateDate"
				s_FieldValue = "#" & To_US_Date_Format(CDate(Val)) & "#" 'Microsoft Access wants dates entered in the format mm/dd/yyyy 
				i_table_num = 0
			Case "TAG_ID"
				s_FieldToUpdate = "TAG_ID"
				s_FieldValue = "'" & Replace(CStr(Val), "'", "''") & "'"
				i_table_num = 0
			Case "Alt_ID_1"
				s_FieldToUpdate = "Alt_ID_1"
				s_FieldValue = "'" & Replace(CStr(Val), "'", "''") & "'"
				i_table_num = 0
			Case "Alt_ID_2"
				s_FieldToUpdate = "Alt_ID_2"
				s_FieldValue = "'" & Replace(CStr(Val), "'", "''") & "'"
				i_table_num = 0
			Case "Alt_ID_3"
				s_FieldToUpdate = "Alt_ID_3"
				s_FieldValue = "'" & Replace(CStr(Val), "'", "''") & "'"
				i_table_num = 0
			Case "Alt_ID_4"
				s_FieldToUpdate = "Alt_ID_4"
				s_FieldValue = "'" & Replace(CStr(Val), "'", "''") & "'"
				i_table_num = 0
			Case "Product_Type"
				s_FieldToUpdate = "Product_Type"
				s_FieldValue = "'" & Replace(CStr(Val), "'", "''") & "'"
				i_table_num = 0
			' Composite limits, default amounts and Opt min/max values all go to
			' Feeds_DefaultJalnenex. None of them sets s_FieldValue, so they follow the numeric or
			' parameter path.
			Case "MinCompAmt", "Min Composite Amt"
				s_FieldToUpdate = "MinCompAmt"
				i_table_num = 3
			Case "MaxCompAmt", "Max Composite Amt"
				s_FieldToUpdate = "MaxCompAmt"
				i_table_num = 3
			Case "LDC_DefaultAmt"
				s_FieldToUpdate = "LDC_DefaultAmt"
				i_table_num = 3
			Case "LBC_DefaultAmt"
				s_FieldToUpdate = "LBC_DefaultAmt"
				i_table_num = 3
			Case "DC_DefaultAmt"
				s_FieldToUpdate = "DC_DefaultAmt"
				i_table_num = 3
			Case "RH_DefaultAmt"
				s_FieldToUpdate = "RH_DefaultAmt"
				i_table_num = 3
			Case "GF_DefaultAmt"
				s_FieldToUpdate = "GF_DefaultAmt"
				i_table_num = 3
			Case "DP_DefaultAmt"
				s_FieldToUpdate = "DP_DefaultAmt"
				i_table_num = 3
			Case "LDC_Opt_Min"
				s_FieldToUpdate = "LDC_Opt_Min"
				i_table_num = 3
			Case "LDC_Opt_Max"
				s_FieldToUpdate = "LDC_Opt_Max"
				i_table_num = 3
			Case "LBC_Opt_Min"
				s_FieldToUpdate = "LBC_Opt_Min"
				i_table_num = 3
			Case "LBC_Opt_Max"
				s_FieldToUpdate = "LBC_Opt_Max"
				i_table_num = 3
			Case "DC_Opt_Min"
				s_FieldToUpdate = "DC_Opt_Min"
				i_table_num = 3
			Case "DC_Opt_Max"
				s_FieldToUpdate = "DC_Opt_Max"
				i_table_num = 3
			Case "RH_Opt_Min"
				s_FieldToUpdate = "RH_Opt_Min"
				i_table_num = 3
			Case "RH_Opt_Max"
				s_FieldToUpdate = "RH_Opt_Max"
				i_table_num = 3
			Case "GF_Opt_Min"
				s_FieldToUpdate = "GF_Opt_Min"
				i_table_num = 3
			Case "GF_Opt_Max"
				s_FieldToUpdate = "GF_Opt_Max"
				i_table_num = 3
			Case "DP_Opt_Min"
				s_FieldToUpdate = "DP_Opt_Min"
				i_table_num = 3
			Case "DP_Opt_Max"
				s_FieldToUpdate = "DP_Opt_Max"
				i_table_num = 3

				'Chemical analysis 
			Case "DM (%)", "DM"
				' None of the Feeds_Chemical cases below builds a literal, so s_FieldValue stays
				' "?" for the whole of table 1.
				s_FieldToUpdate = "DM"
				i_table_num = 1
			Case "Conc (%DM)", "Conc"
				s_FieldToUpdate = "Conc"
				i_table_num = 1
			Case "Forage (%DM)", "Forage"
				s_FieldToUpdate = "Forage"
				i_table_num = 1
			Case "CP (%DM)", "CP"
				s_FieldToUpdate = "CP"
				i_table_num = 1
			Case "SP (%CP)", "SP"
				s_FieldToUpdate = "SP"
				i_table_num = 1
			Case "NPN (%SP)", "NPN"
				s_FieldToUpdate = "NPN"
				i_table_num = 1
			Case "ADIP (%CP)", "ADIP"
				s_FieldToUpdate = "ADIP"
				i_table_num = 1
			Case "NDIP (%CP)", "NDIP"
				s_FieldToUpdate = "NDIP"
				i_table_num = 1
			Case "NFC (%DM)", "NFC"
				s_FieldToUpdate = "NFC"
				i_table_num = 1
			Case "Acetic (%DM)", "Acetic"
				s_FieldToUpdate = "Acetic"
				i_table_num = 1
			Case "Propionic (%DM)", "Propionic"
				s_FieldToUpdate = "Propionic"
				i_table_num = 1
			Case "Butyric (%DM)", "Butyric"
				s_FieldToUpdate = "Butyric"
				i_table_num = 1
			Case "Lactic (%DM)", "Lactic"
				s_FieldToUpdate = "Lactic"
				i_table_num = 1
			Case "Other OAs (%DM)", "OtherOas"
				' The label "OtherOas" differs in case from the column OtherOAs that is actually
				' written.
				s_FieldToUpdate = "OtherOAs"
				i_table_num = 1
			Case "Sugar (%DM)", "Sugar"
				s_FieldToUpdate = "Sugar"
				i_table_num = 1
			Case "Starch (%DM)", "Starch"
				s_FieldToUpdate = "Starch"
				i_table_num = 1
			Case "Soluble Fiber (%DM)", "SolFiber"
				s_FieldToUpdate = "SolFiber"
				i_table_num = 1
			Case "ADF (%DM)", "ADF"
				s_FieldToUpdate = "ADF"
				i_table_num = 1
			Case "NDF (%DM)", "NDF"
				s_FieldToUpdate = "NDF"
				i_table_num = 1
			Case "peNDF (%NDF)", "peNDF", "pef", "pef (%)"
				s_FieldToUpdate = "peNDF"
				i_table_num = 1
			Case "Lignin (%NDF)", "Lignin"
				s_FieldToUpdate = "Lignin"
				i_table_num = 1
			Case "Ash (%DM)", "Ash"
				s_FieldToUpdate = "Ash"
				i_table_num = 1
			Case "Level-1 RUP-1X (%CP)", "L1_RUP_1X"
				s_FieldToUpdate = "L1_RUP_1X"
				i_table_num = 1
			Case "Ether Extract (%DM)", "EE"
				s_FieldToUpdate = "EE"
				i_table_num = 1
			Case "TFA (%EE)", "TFA_EE"
				s_FieldToUpdate = "TFA_EE"
				i_table_num = 1
			Case "TFA (%DM)", "TFA_DM"
				s_FieldToUpdate = "TFA_DM"
				i_table_num = 1
			Case "Glycerol (%DM)", "Glycerol"
				s_FieldToUpdate = "Glycerol"
				i_table_num = 1
			Case "Pigment (%DM)", "Pigment"
				s_FieldToUpdate = "Pigment"
				i_table_num = 1
			Case "C12:0 (%TFA)", "C12_0"
				s_FieldToUpdate = "C12_0"
				i_table_num = 1
			Case "C14:0 (%TFA)", "C14_0"
				s_FieldToUpdate = "C14_0"
				i_table_num = 1
			Case "C16:0 (%TFA)", "C16_0"
				s_FieldToUpdate = "C16_0"
				i_table_num = 1
			Case "C16:1 (%TFA)", "C16_1"
				s_FieldToUpdate = "C16_1"
				i_table_num = 1
			Case "C18:0 (%TFA)", "C18_0"
				s_FieldToUpdate = "C18_0"
				i_table_num = 1
			Case "C18:1 Trans (%TFA)", "C18_1_Trans"
				s_FieldToUpdate = "C18_1_Trans"
				i_table_num = 1
			Case "C18:1 Cis (%TFA)", "C18_1_Cis"
				s_FieldToUpdate = "C18_1_Cis"
				i_table_num = 1
			Case "C18:2 (%TFA)", "C18_2"
				s_FieldToUpdate = "C18_2"
				i_table_num = 1
			Case "C18:3 (%TFA)", "C18_3"
				s_FieldToUpdate = "C18_3"
				i_table_num = 1
			Case "C18:4 (%TFA)", "C18_4"
				s_FieldToUpdate = "C18_4"
				i_table_num = 1
			Case "DHA (%TFA)", "DHA"
				s_FieldToUpdate = "DHA"
				i_table_num = 1
			Case "EPA (%TFA)", "EPA"
				s_FieldToUpdate = "EPA"
				i_table_num = 1
			Case "DPA (%TFA)", "DPA"
				s_FieldToUpdate = "DPA"
				i_table_num = 1
			Case "Other Lipid (%TFA)", "Other Lipid", "OtherLipid (%TFA)", "OtherLipid"
				s_FieldToUpdate = "OtherLipid"
				i_table_num = 1
			Case "CHO-A1 kd (%/hr)", "CHO_A1_kd"
				s_FieldToUpdate = "CHO_A1_kd"
				i_table_num = 1
			Case "CHO-A2 kd (%/hr)", "CHO_A2_kd"
				s_FieldToUpdate = "CHO_A2_kd"
				i_table_num = 1
			Case "CHO-A3 kd (%/hr)", "CHO_A3_kd"
				s_FieldToUpdate = "CHO_A3_kd"
				i_table_num = 1
			Case "CHO-A4 kd (%/hr)", "CHO_A4_kd"
				s_FieldToUpdate = "CHO_A4_kd"
				i_table_num = 1
			Case "CHO-B1 kd (%/hr)", "CHO_B1_kd"
				s_FieldToUpdate = "CHO_B1_kd"
				i_table_num = 1
			Case "CHO-B2 kd (%/hr)", "CHO_B2_kd"
				s_FieldToUpdate = "CHO_B2_kd"
				i_table_num = 1
			Case "CHO-B3 kd (%/hr)", "CHO_B3_kd"
				s_FieldToUpdate = "CHO_B3_kd"
				i_table_num = 1
			Case "CHO-C kd (%/hr)", "CHO_C_kd"
				s_FieldToUpdate = "CHO_C_kd"
				i_table_num = 1
			Case "Prt-A kd (%/hr)", "Prt_A_kd"
				' The Prt labels are written to columns spelled Prot_, so the label text and the
				' column name differ for all the protein kd and ID fields.
				s_FieldToUpdate = "Prot_A_kd"
				i_table_num = 1
			Case "Prt-B1 kd (%/hr)", "Prt_B1_kd"
				s_FieldToUpdate = "Prot_B1_kd"
				i_table_num = 1
			Case "Prt-B2 kd (%/hr)", "Prt_B2_kd"
				s_FieldToUpdate = "Prot_B2_kd"
				i_table_num = 1
			Case "Prt-B3 kd (%/hr)", "Prt_B3_kd"
				s_FieldToUpdate = "Prot_B3_kd"
				i_table_num = 1
			Case "Prt-C kd (%/hr)", "Prt_C_kd"
				s_FieldToUpdate = "Prot_C_kd"
				i_table_num = 1
			Case "Lipolysis Rate (%/hr)", "LipolysisRate"
				s_FieldToUpdate = "LipolysisRate"
				i_table_num = 1
			Case "Adjustment Factor", "AdjFactor"
				s_FieldToUpdate = "AdjFactor"
				i_table_num = 1
			Case "CHO-A1 ID (%DM)", "CHO_A1_ID"
				s_FieldToUpdate = "CHO_A1_ID"
				i_table_num = 1
			Case "CHO-A2 ID (%DM)", "CHO_A2_ID"
				s_FieldToUpdate = "CHO_A2_ID"
				i_table_num = 1
			Case "CHO-A3 ID (%DM)", "CHO_A3_ID"
				s_FieldToUpdate = "CHO_A3_ID"
				i_table_num = 1
			Case "CHO-A4 ID (%DM)", "CHO_A4_ID"
				s_FieldToUpdate = "CHO_A4_ID"
				i_table_num = 1
			Case "CHO-B1 ID (%DM)", "CHO_B1_ID"
				s_FieldToUpdate = "CHO_B1_ID"
				i_table_num = 1
			Case "CHO-B2 ID (%DM)", "CHO_B2_ID"
				s_FieldToUpdate = "CHO_B2_ID"
				i_table_num = 1
			Case "CHO-B3 ID (%DM)", "CHO_B3_ID"
				s_FieldToUpdate = "CHO_B3_ID"
				i_table_num = 1
			Case "CHO-C ID (%DM)", "CHO_C_ID"
				s_FieldToUpdate = "CHO_C_ID"
				i_table_num = 1
			Case "Prt-A ID (%DM)", "Prt_A_ID"
				s_FieldToUpdate = "Prot_A_ID"
				i_table_num = 1
			Case "Prt-B1 ID (%DM)", "Prt_B1_ID"
				s_FieldToUpdate = "Prot_B1_ID"
				i_table_num = 1
			Case "Prt-B2 ID (%DM)", "Prt_B2_ID"
				s_FieldToUpdate = "Prot_B2_ID"
				i_table_num = 1
			Case "Prt-B3 ID (%DM)", "Prt_B3_ID"
				s_FieldToUpdate = "Prot_B3_ID"
				i_table_num = 1
			Case "Prt-C ID (%DM)", "Prt_C_ID"
				s_FieldToUpdate = "Prot_C_ID"
				i_table_num = 1
			Case "Fat ID (%DM)", "Fat_ID"
				s_FieldToUpdate = "Fat_ID"
				i_table_num = 1
			Case "Ash ID (%DM)", "Ash_ID"
				s_FieldToUpdate = "Ash_ID"
				i_table_num = 1
			Case "C12:0 ID (%DM)", "C12_0_ID"
				s_FieldToUpdate = "C12_0_ID"
				i_table_num = 1
			Case "C14:0 ID (%DM)", "C14_0_ID"
				s_FieldToUpdate = "C14_0_ID"
				i_table_num = 1
			Case "C16:0 ID (%DM)", "C16_0_ID"
				s_FieldToUpdate = "C16_0_ID"
				i_table_num = 1
			Case "C16:1 ID (%DM)", "C16_1_ID"
				s_FieldToUpdate = "C16_1_ID"
				i_table_num = 1
			Case "C18:0 ID (%DM)", "C18_0_ID"
				s_FieldToUpdate = "C18_0_ID"
				i_table_num = 1
			Case "C18:1 Trans ID (%DM)", "C18_1_Trans_ID"
				s_FieldToUpdate = "C18_1_Trans_ID"
				i_table_num = 1
			Case "C18:1 Cis ID (%DM)", "C18_1_Cis_ID"
				s_FieldToUpdate = "C18_1_Cis_ID"
				i_table_num = 1
			Case "C18:2 ID (%DM)", "C18_2_ID"
				s_FieldToUpdate = "C18_2_ID"
				i_table_num = 1
			Case "C18:3 ID (%DM)", "C18_3_ID"
				s_FieldToUpdate = "C18_3_ID"
				i_table_num = 1
			Case "C18:4 ID (%DM)", "C18_4_ID"
				s_FieldToUpdate = "C18_4_ID"
				i_table_num = 1
			Case "DHA ID(%DM)", "DHA_ID"
				s_FieldToUpdate = "DHA_ID"
				i_table_num = 1
			Case "EPA ID (%DM)", "EPA_ID"
				s_FieldToUpdate = "EPA_ID"
				i_table_num = 1
			Case "DPA ID (%DM)", "DPA_ID"
				s_FieldToUpdate = "DPA_ID"
				i_table_num = 1
			Case "Other Lipid ID (%DM)", "OtherLipid_ID"
				s_FieldToUpdate = "OtherLipid_ID"
				i_table_num = 1
			Case "Ca (%DM)", "Ca"
				s_FieldToUpdate = "Ca"
				i_table_num = 1
			Case "P (%DM)", "P"
				s_FieldToUpdate = "P"
				i_table_num = 1
			Case "Mg (%DM)", "Mg"
				s_FieldToUpdate = "Mg"
				i_table_num = 1
			Case "K (%DM)", "K"
				s_FieldToUpdate = "K"
				i_table_num = 1
			Case "S (%DM)", "S"
				s_FieldToUpdate = "S"
				i_table_num = 1
			Case "Na (%DM)", "Na"
				s_FieldToUpdate = "Na"
				i_table_num = 1
			Case "Cl (%DM)", "Cl"
				s_FieldToUpdate = "Cl"
				i_table_num = 1
			Case "Fe (ppm)", "Fe"
				s_FieldToUpdate = "Fe"
				i_table_num = 1
			Case "Zn (ppm)", "Zn"
				s_FieldToUpdate = "Zn"
				i_table_num = 1
			Case "Cu (ppm)", "Cu"
				s_FieldToUpdate = "Cu"
				i_table_num = 1
			Case "Mn (ppm)", "Mn"
				s_FieldToUpdate = "Mn"
				i_table_num = 1
			Case "Se (ppm)", "Se"
				s_FieldToUpdate = "Se"
				i_table_num = 1
			Case "Co (ppm)", "Co"
				s_FieldToUpdate = "Co"
				i_table_num = 1
			Case "I (ppm)", "I"
				s_FieldToUpdate = "I"
				i_table_num = 1
			' The kg and lb variants of each vitamin label map to the same column. No unit
			' conversion is applied, so the caller must supply the value in the unit the column
			' holds.
			Case "Vit-A (KIU/kg)", "Vit-A (KIU/lb)", "VitA"
				s_FieldToUpdate = "VitA"
				i_table_num = 1
			Case "Vit-D (KIU/kg)", "Vit-D (KIU/lb)", "VitD"
				s_FieldToUpdate = "VitD"
				i_table_num = 1
			Case "Vit-E (IU/kg)", "Vit-E (IU/lb)", "VitE"
				s_FieldToUpdate = "VitE"
				i_table_num = 1
			Case "MET (%CP)", "Met"
				s_FieldToUpdate = "Met"
				i_table_num = 1
			Case "LYS (%CP)", "Lys"
				s_FieldToUpdate = "Lys"
				i_table_num = 1
			Case "ARG (%CP)", "Arg"
				s_FieldToUpdate = "Arg"
				i_table_num = 1
			Case "THR (%CP)", "Thr"
				s_FieldToUpdate = "Thr"
				i_table_num = 1
			Case "LEU (%CP)", "Leu"
				s_FieldToUpdate = "Leu"
				i_table_num = 1
			Case "ILE (%CP)", "Ile"
				s_FieldToUpdate = "Ile"
				i_table_num = 1
			' This label selects the Val column in Feeds_Chemical. It is unrelated to the Val
			' parameter, which holds the new value.
			Case "VAL (%CP)", "Val"
				s_FieldToUpdate = "Val"
				i_table_num = 1
			Case "HIS (%CP)", "His"
				s_FieldToUpdate = "His"
				i_table_num = 1
			Case "PHE (%CP)", "Phe"
				s_FieldToUpdate = "Phe"
				i_table_num = 1
			Case "TRP (%CP)", "Trp"
				s_FieldToUpdate = "Trp"
				i_table_num = 1
			Case "Leucine (%DM)", "Leucine"
				s_FieldToUpdate = "Leucine"
				i_table_num = 1
			Case "Isoleucine (%DM)", "Isoleucine"
				s_FieldToUpdate = "Isoleucine"
				i_table_num = 1
			Case "Valine (%DM)", "Valine"
				s_FieldToUpdate = "Valine"
				i_table_num = 1
			Case "Ca Bioavailability (%)", "Ca_BioAvail"
				s_FieldToUpdate = "Ca_BioAvail"
				i_table_num = 1
			Case "P Bioavailability (%)", "P_BioAvail"
				s_FieldToUpdate = "P_BioAvail"
				i_table_num = 1
			Case "Mg Bioavailability (%)", "Mg_BioAvail"
				s_FieldToUpdate = "Mg_BioAvail"
				i_table_num = 1
			Case "K Bioavailability (%)", "K_BioAvail"
				s_FieldToUpdate = "K_BioAvail"
				i_table_num = 1
			Case "S Bioavailability (%)", "S_BioAvail"
				s_FieldToUpdate = "S_BioAvail"
				i_table_num = 1
			Case "Na Bioavailability (%)", "Na_BioAvail"
				s_FieldToUpdate = "Na_BioAvail"
				i_table_num = 1
			Case "Cl Bioavailability (%)", "Cl_BioAvail"
				s_FieldToUpdate = "Cl_BioAvail"
				i_table_num = 1
			Case "Fe Bioavailability (%)", "Fe_BioAvail"
				s_FieldToUpdate = "Fe_BioAvail"
				i_table_num = 1
			Case "Zn Bioavailability (%)", "Zn_BioAvail"
				s_FieldToUpdate = "Zn_BioAvail"
				i_table_num = 1
			Case "Cu Bioavailability (%)", "Cu_BioAvail"
				s_FieldToUpdate = "Cu_BioAvail"
				i_table_num = 1
			Case "Mn Bioavailability (%)", "Mn_BioAvail"
				s_FieldToUpdate = "Mn_BioAvail"
				i_table_num = 1
			Case "Se Bioavailability (%)", "Se_BioAvail"
				s_FieldToUpdate = "Se_BioAvail"
				i_table_num = 1
			Case "Co Bioavailability (%)", "Co_BioAvail"
				s_FieldToUpdate = "Co_BioAvail"
				i_table_num = 1
			Case "I Bioavailability (%)", "I_BioAvail"
				s_FieldToUpdate = "I_BioAvail"
				i_table_num = 1
			Case "Vit-A Bioavailability (%)", "VitA_BioAvail"
				s_FieldToUpdate = "VitA_BioAvail"
				i_table_num = 1
			Case "Vit-D Bioavailability (%)", "VitD_BioAvail"
				s_FieldToUpdate = "VitD_BioAvail"
				i_table_num = 1
			Case "Vit-E Bioavailability (%)", "VitE_BioAvail"
				s_FieldToUpdate = "VitE_BioAvail"
				i_table_num = 1
			' Some additive labels contain spaces, and the column names replace those spaces with
			' underscores. For example, "Beta Agonist" writes Beta_Agonist and "Zinc Bacitracin"
			' writes Zinc_Bacitracin.
			Case "Monensin"
				s_FieldToUpdate = "Monensin"
				i_table_num = 1
			Case "Lasalocid"
				s_FieldToUpdate = "Lasalocid"
				i_table_num = 1
			Case "Decoquinate"
				s_FieldToUpdate = "Decoquinate"
				i_table_num = 1
			Case "Yeast"
				s_FieldToUpdate = "Yeast"
				i_table_num = 1
			Case "Beta Agonist"
				s_FieldToUpdate = "Beta_Agonist"
				i_table_num = 1
			Case "Virginiamycin"
				s_FieldToUpdate = "Virginiamycin"
				i_table_num = 1
			Case "Aureomycin"
				s_FieldToUpdate = "Aureomycin"
				i_table_num = 1
			Case "Chlortetracycline"
				s_FieldToUpdate = "Chlortetracycline"
				i_table_num = 1
			Case "Oxytetracycline"
				s_FieldToUpdate = "Oxytetracycline"
				i_table_num = 1
			Case "Salinomycin"
				s_FieldToUpdate = "Salinomycin"
				i_table_num = 1
			Case "Zinc Bacitracin"
				s_FieldToUpdate = "Zinc_Bacitracin"
				i_table_num = 1
			Case "Niacin (%DM)", "Niacin"
				s_FieldToUpdate = "Niacin"
				i_table_num = 1
			Case "Biotin (ppm)", "Biotin", "Biotin (%DM)"
				s_FieldToUpdate = "Biotin"
				i_table_num = 1
			Case "Choline (ppm)", "Choline", "Choline (%DM)"
				s_FieldToUpdate = "Choline"
				i_table_num = 1
			Case "Chromium (ppm)", "Chromium", "Chromium (%DM)"
				s_FieldToUpdate = "Chromium"
				i_table_num = 1
			Case "Organic Chromium (%Chromium)", "Org_Chromium"
				s_FieldToUpdate = "Org_Chromium"
				i_table_num = 1
			Case "Organic Zinc (%Zn)", "Org_Zinc"
				s_FieldToUpdate = "Org_Zinc"
				i_table_num = 1
			Case "Organic Copper (%Cu)", "Org_Copper"
				s_FieldToUpdate = "Org_Copper"
				i_table_num = 1
			Case "Organic Manganese (%Mn)", "Org_Manganese"
				s_FieldToUpdate = "Org_Manganese"
				i_table_num = 1
			Case "Organic Selenium (%Se)", "Org_Selenium"
				s_FieldToUpdate = "Org_Selenium"
				i_table_num = 1
			Case "Organic Cobalt (%Co)", "Org_Cobalt"
				s_FieldToUpdate = "Org_Cobalt"
				i_table_num = 1
			Case "Enzymes"
				s_FieldToUpdate = "Enzymes"
				i_table_num = 1
			Case "Toxin Binders"
				s_FieldToUpdate = "Toxin_Binders"
				i_table_num = 1
			Case "Flavor"
				s_FieldToUpdate = "Flavor"
				i_table_num = 1
			Case "Inputted DCAD1"
				s_FieldToUpdate = "Inputted_DCAD1"
				i_table_num = 1
			Case "Inputted DCAD2"
				s_FieldToUpdate = "Inputted_DCAD2"
				i_table_num = 1
			Case "NEl_3X"
				s_FieldToUpdate = "NEl_3X"
				i_table_num = 1

				'Chemical analysis II
			Case "RUP"
				' The Feeds_Chemical_II cases accept only the exact column name as the label, with
				' no display or unit variants.
				s_FieldToUpdate = "RUP"
				i_table_num = 2
			Case "Urea"
				s_FieldToUpdate = "Urea"
				i_table_num = 2
			Case "Vegetable_Fat"
				s_FieldToUpdate = "Vegetable_Fat"
				i_table_num = 2
			Case "Animal_Protein"
				s_FieldToUpdate = "Animal_Protein"
				i_table_num = 2
			Case "Inputted_NEg"
				s_FieldToUpdate = "Inputted_NEg"
				i_table_num = 2
			Case "Inputted_NEm"
				s_FieldToUpdate = "Inputted_NEm"
				i_table_num = 2
			Case "Inputted_TDN"
				s_FieldToUpdate = "Inputted_TDN"
				i_table_num = 2
			Case "Salt"
				s_FieldToUpdate = "Salt"
				i_table_num = 2
			Case "Organic_Fe"
				s_FieldToUpdate = "Organic_Fe"
				i_table_num = 2
			Case "Carotene"
				s_FieldToUpdate = "Carotene"
				i_table_num = 2
			Case "Beta_Carotene"
				s_FieldToUpdate = "Beta_Carotene"
				i_table_num = 2
			Case "Thiamine"
				s_FieldToUpdate = "Thiamine"
				i_table_num = 2
			Case "Amprolium"
				s_FieldToUpdate = "Amprolium"
				i_table_num = 2
			Case "Bambermycin"
				s_FieldToUpdate = "Bambermycin"
				i_table_num = 2
			Case "Fenbendazole"
				s_FieldToUpdate = "Fenbendazole"
				i_table_num = 2
			Case "MGA"
				s_FieldToUpdate = "MGA"
				i_table_num = 2
			Case "Neomycin_Base"
				s_FieldToUpdate = "Neomycin_Base"
				i_table_num = 2
			Case "Rabon"
				s_FieldToUpdate = "Rabon"
				i_table_num = 2
			Case "Rumatel"
				s_FieldToUpdate = "Rumatel"
				i_table_num = 2
			Case "Tylosin"
				s_FieldToUpdate = "Tylosin"
				i_table_num = 2
			Case "Tilmicosin"
				s_FieldToUpdate = "Tilmicosin"
				i_table_num = 2
			Case "EDDI"
				s_FieldToUpdate = "EDDI"
				i_table_num = 2
			Case "Altosid"
				s_FieldToUpdate = "Altosid"
				i_table_num = 2
			Case "Clarifly"
				s_FieldToUpdate = "Clarifly"
				i_table_num = 2
			Case "Zilpaterol"
				s_FieldToUpdate = "Zilpaterol"
				i_table_num = 2
			Case "Natural_Vit_E"
				s_FieldToUpdate = "Natural_Vit_E"
				i_table_num = 2
			Case "TSI"
				s_FieldToUpdate = "TSI"
				i_table_num = 2
			Case "Gosypol"
				s_FieldToUpdate = "Gosypol"
				i_table_num = 2
			Case "Molybdenum"
				s_FieldToUpdate = "Molybdenum"
				i_table_num = 2
			Case "Aflatoxin_B1"
				s_FieldToUpdate = "Aflatoxin_B1"
				i_table_num = 2
			Case "Aflatoxin_B2"
				s_FieldToUpdate = "Aflatoxin_B2"
				i_table_num = 2
			Case "Aflatoxin_G1"
				s_FieldToUpdate = "Aflatoxin_G1"
				i_table_num = 2
			Case "Aflatoxin_G2"
				s_FieldToUpdate = "Aflatoxin_G2"
				i_table_num = 2
			Case "Vomitoxin"
				s_FieldToUpdate = "Vomitoxin"
				i_table_num = 2
			Case "DON_3_Acetyl"
				s_FieldToUpdate = "DON_3_Acetyl"
				i_table_num = 2
			Case "DON_15_Acetyl"
				s_FieldToUpdate = "DON_15_Acetyl"
				i_table_num = 2
			Case "Zearalenone"
				s_FieldToUpdate = "Zearalenone"
				i_table_num = 2
			Case "Ochratoxin"
				s_FieldToUpdate = "Ochratoxin"
				i_table_num = 2
			Case "T2"
				s_FieldToUpdate = "T2"
				i_table_num = 2
			Case "Fumonisin_B1"
				s_FieldToUpdate = "Fumonisin_B1"
				i_table_num = 2
			Case "Fumonisin_B2"
				s_FieldToUpdate = "Fumonisin_B2"
				i_table_num = 2
			Case "Fumonisin_B3"
				s_FieldToUpdate = "Fumonisin_B3"
				i_table_num = 2
			Case "Mold"
				s_FieldToUpdate = "Mold"
				i_table_num = 2
			Case "Ergot"
				s_FieldToUpdate = "Ergot"
				i_table_num = 2
			Case "Slaframine"
				s_FieldToUpdate = "Slaframine"
				i_table_num = 2
			Case "Patulin"
				s_FieldToUpdate = "Patulin"
				i_table_num = 2
			Case "Citrinin"
				s_FieldToUpdate = "Citrinin"
				i_table_num = 2
			Case "P_Avail"
				s_FieldToUpdate = "P_Avail"
				i_table_num = 2
			Case "uNDF"
				s_FieldToUpdate = "uNDF"
				i_table_num = 2
			Case "dNDF_x"
				s_FieldToUpdate = "dNDF_x"
				i_table_num = 2
			Case "dStarch2"
				s_FieldToUpdate = "dStarch2"
				i_table_num = 2
			Case "dStarch7"
				s_FieldToUpdate = "dStarch7"
				i_table_num = 2
			Case "dNDF_In_Vitro_Hours"
				s_FieldToUpdate = "dNDF_In_Vitro_Hours"
				i_table_num = 2
			Case "uNDF_For_CHO_C"
				s_FieldToUpdate = "uNDF_For_CHO_C"
				i_table_num = 2
			Case "dNDF_12HR"
				s_FieldToUpdate = "dNDF_12HR"
				i_table_num = 2
			Case "dNDF_30HR"
				s_FieldToUpdate = "dNDF_30HR"
				i_table_num = 2
			Case "dNDF_72HR"
				s_FieldToUpdate = "dNDF_72HR"
				i_table_num = 2
			Case "dNDF_120HR"
				s_FieldToUpdate = "dNDF_120HR"
				i_table_num = 2
			Case "dNDF_240HR"
				s_FieldToUpdate = "dNDF_240HR"
				i_table_num = 2
			Case "Use_UN_Ross"
				s_FieldToUpdate = "Use_UN_Ross"
				i_table_num = 2
			Case "RUN_Ross"
				s_FieldToUpdate = "RUN_Ross"
				i_table_num = 2
			Case "IUN_Ross"
				s_FieldToUpdate = "IUN_Ross"
				i_table_num = 2
			Case "CP_NPN"
				s_FieldToUpdate = "CP_NPN"
				i_table_num = 2
			Case "BMD"
				s_FieldToUpdate = "BMD"
				i_table_num = 2
			Case "Sulfamethazine"
				s_FieldToUpdate = "Sulfamethazine"
				i_table_num = 2
			Case "Laidlomycin"
				s_FieldToUpdate = "Laidlomycin"
				i_table_num = 2
			Case "Poloxalene"
				s_FieldToUpdate = "Poloxalene"
				i_table_num = 2
			Case "Ractopamine"
				s_FieldToUpdate = "Ractopamine"
				i_table_num = 2
			Case "Menadione"
				s_FieldToUpdate = "Menadione"
				i_table_num = 2
			Case "Vit_C"
				s_FieldToUpdate = "Vit_C"
				i_table_num = 2
			Case "Riboflavin"
				s_FieldToUpdate = "Riboflavin"
				i_table_num = 2
			Case "PantothenicAcid"
				s_FieldToUpdate = "PantothenicAcid"
				i_table_num = 2
			Case "Pyridoxine"
				s_FieldToUpdate = "Pyridoxine"
				i_table_num = 2
			Case "FolicAcid"
				s_FieldToUpdate = "FolicAcid"
				i_table_num = 2
			Case "Vit_B12"
				s_FieldToUpdate = "Vit_B12"
				i_table_num = 2
			Case "Calibrate_Starch"
				s_FieldToUpdate = "Calibrate_Starch"
				i_table_num = 2
			Case "Calibrate_Fiber"
				s_FieldToUpdate = "Calibrate_Fiber"
				i_table_num = 2
			Case "GPN"
				s_FieldToUpdate = "GPN"
				i_table_num = 2
			Case "FPN"
				s_FieldToUpdate = "FPN"
				i_table_num = 2
			' An unrecognised label writes nothing and also skips the user/date stamp, and the sub
			' returns without reporting an error. Exit Sub inside the Try still passes through the
			' Finally.
			Case Else
				oleDBConnMill.Close()
				Exit Sub
		End Select

		' Each branch builds the UPDATE for its own table with the same four-key WHERE clause, so
		' a caller can edit any of the four tables with the same key values.
		Select Case i_table_num
			Case 0
				' A numeric Val is written as a number only when no literal was prepared above;
				' the text and date columns mapped above always use s_FieldValue.
				If Not IsNumeric(Val) OrElse s_FieldValue <> "?" Then
					' A prepared literal takes priority even when Val is numeric. For example,
					' Mill_ID with Val 42 writes '42'. A non-numeric value with no literal leaves
					' "?" in the SQL to be filled by the parameter below.
					s_sql_Update = "UPDATE Feeds SET " & s_FieldToUpdate & " = " & s_FieldValue & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
				Else
					' The number is written with invariant culture so the SQL always uses a dot as
					' the decimal separator. Under a culture that writes 2,5, the string "2,5"
					' passes IsNumeric, converts to 2.5 and is written as 2.5, not as 2,5, which
					' would break the statement.
					s_sql_Update = "UPDATE Feeds SET " & s_FieldToUpdate & " = " & CDbl(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
				End If
				Dim cmd As New OleDbCommand(s_sql_Update, oleDBConnMill)
				' The value parameter is added only when the SQL holds its placeholder, and it
				' must be added before the key parameters because OLE DB binds ? markers by
				' position, not by the @ names. A Nothing Val becomes DBNull, so the column is set
				' to NULL.
				If Not IsNumeric(Val) AndAlso s_FieldValue = "?" Then cmd.Parameters.AddWithValue("@Value", If(Val, DBNull.Value))
				' A Nothing key is bound as an empty string. It therefore matches only rows whose
				' key is an empty string, not rows where the key is NULL.
				cmd.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
				cmd.Parameters.AddWithValue("@Source", If(Source, ""))
				cmd.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
				cmd.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))
				' The number of rows affected is discarded, so a key that matches no row is
				' indistinguishable from a successful edit.
				cmd.ExecuteNonQuery()
				cmd.Dispose()
			Case 1
				' Tables 1 to 3 test only IsNumeric, because none of their cases prepares a
				' literal. Any non-numeric Val, including Nothing, goes through the placeholder
				' and the bound parameter.
				If Not IsNumeric(Val) Then
					s_sql_Update = "UPDATE Feeds_Chemical SET " & s_FieldToUpdate & " = " & s_FieldValue & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
				Else
					' CSng narrows the value to single precision before formatting, unlike the
					' CDbl used for Feeds. For example, 12.3456789 keeps only about seven
					' significant digits when written.
					s_sql_Update = "UPDATE Feeds_Chemical SET " & s_FieldToUpdate & " = " & CSng(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
				End If
				Dim cmd As New OleDbCommand(s_sql_Update, oleDBConnMill)
				If Not IsNumeric(Val) AndAlso s_FieldValue = "?" Then cmd.Parameters.AddWithValue("@Value", If(Val, DBNull.Value))
				cmd.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
				cmd.Parameters.AddWithValue("@Source", If(Source, ""))
				cmd.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
				cmd.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))
				cmd.ExecuteNonQuery()
				cmd.Dispose()
			Case 2
				' Same two paths as Feeds_Chemical: an invariant single-precision literal for
				' numeric values, or a positional parameter for anything else.
				If Not IsNumeric(Val) Then
					s_sql_Update = "UPDATE Feeds_Chemical_II SET " & s_FieldToUpdate & " = " & s_FieldValue & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
				Else
					s_sql_Update = "UPDATE Feeds_Chemical_II SET " & s_FieldToUpdate & " = " & CSng(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
				End If
				Dim cmd As New OleDbCommand(s_sql_Update, oleDBConnMill)
				If Not IsNumeric(Val) AndAlso s_FieldValue = "?" Then cmd.Parameters.AddWithValue("@Value", If(Val, DBNull.Value))
				cmd.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
				cmd.Parameters.AddWithValue("@Source", If(Source, ""))
				cmd.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
				cmd.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))
				cmd.ExecuteNonQuery()
				cmd.Dispose()
			' Feeds_DefaultJalnenex is keyed by the same four values as Feeds, so the default and
			' optimisation amounts are edited on the matching row of this table.
			Case 3
				If Not IsNumeric(Val) Then
					s_sql_Update = "UPDATE Feeds_DefaultJalnenex SET " & s_FieldToUpdate & " = " & s_FieldValue & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
				Else
					s_sql_Update = "UPDATE Feeds_DefaultJalnenex SET " & s_FieldToUpdate & " = " & CSng(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
				End If
				Dim cmd As New OleDbCommand(s_sql_Update, oleDBConnMill)
				If Not IsNumeric(Val) AndAlso s_FieldValue = "?" Then cmd.Parameters.AddWithValue("@Value", If(Val, DBNull.Value))
				cmd.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
				cmd.Parameters.AddWithValue("@Source", If(Source, ""))
				cmd.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
				cmd.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))
				cmd.ExecuteNonQuery()
				cmd.Dispose()
		End Select

		' The stamp runs after the field edit. An explicit edit of LastUpdateDate or EditedBy is
		' therefore overwritten by the call-start time and the settings user, unless the caller
		' passes Update_User_Date as False.
		If Update_User_Date Then
			' The date goes in as the literal built at the start, while EditedBy is a parameter.
			' Its placeholder comes first in the SQL, so its parameter is added first, ahead of
			' the four keys.
			s_sql_Update = "UPDATE Feeds SET LastUpdateDate = " & s_dateFormat & ", EditedBy = ? WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
			Dim cmd As New OleDbCommand(s_sql_Update, oleDBConnMill)
			cmd.Parameters.AddWithValue("@EditedBy", If(s_User, ""))
			cmd.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
			cmd.Parameters.AddWithValue("@Source", If(Source, ""))
			cmd.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
			cmd.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))
			' The stamp uses the same keys as the edit, so it lands on the Feeds row of the same
			' feed even when the edited value was in one of the other three tables.
			cmd.ExecuteNonQuery()
			cmd.Dispose()
		End If

		Finally
			' This close runs on normal completion, after an exception, and after the Exit Sub for
			' an unknown label, so the connection opened before the Try is closed on every one of
			' those paths.
			oleDBConnMill.Close()
		End Try

	End Sub

End Module
