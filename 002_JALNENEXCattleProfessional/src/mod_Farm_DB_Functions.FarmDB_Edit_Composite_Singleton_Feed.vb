' Writes one field of one ingredient row of a composite feed. The caller names the field by a grid
' header or by a column name, and the value goes into whichever of five tables holds that column:
' CompositeFeeds or CompositeFeedData1 to CompositeFeedData4. A first Select Case turns the name
' into a column and a table number, and decides whether the value goes in as a ready SQL literal,
' as invariant-culture numeric text, or as a single OleDb parameter. A second statement then
' stamps the same row, either with LastUpdateDate and LastEditedBy or, for price edits, with
' Price_LastUpdateDate. Both statements use the shared Sim_CN connection, which is opened if
' closed and left open; an unrecognized name returns before either runs.
Imports JALNENEX.DAL
Imports JALNENEX.Data
Imports System.Data.OleDb
Imports combit.ListLabel25.DataProviders.Database
Imports System.Management
Imports JALNENEX.Cattle.Data
Imports System.Windows.Forms.DialogResult
Imports JALNENEX.Source
Imports C1.C1Excel.C1XLBook
Imports Microsoft.VisualBasic.Logging
Imports JALNENEX.Cattle.DLL.mod_Farm_DB_Management
Imports JALNENEX.Cattle.DLL.mod_Utilities
Imports JALNENEX.Cattle.DLL.mod_Feed_Tests
Imports JALNENEX.Cattle.DLL.mod_LDC_Validation
Imports JALNENEX.Cattle.BL.Nutrient_Calculation_Functions

Imports JALNENEX.Cattle.DLL.mod_Diet_Optimization
Imports dotCattle_to_Feedsheets

Imports JALNENEX.Cattle.Conversion_Procedures
Imports JALNENEX.Cattle.Cost_Data_Conversion_Procedures


Imports DevComponents.DotNetBar

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType

Imports VB = Microsoft.VisualBasic

Imports NumbersNet
Imports System.Globalization
Imports System.Drawing.Printing
Imports Newtonsoft.Json

Imports JALNENEX.Encrypter

Partial Module mod_Farm_DB_Functions

    ''' <summary>
    ''' Every statement matches the row on all eight key strings: CompositeName, Source, SourceID
    ''' and Mill_ID for the composite, plus FeedName, FeedSource, FeedSourceID and FeedMill_ID for
    ''' the ingredient. Val may be of any type, and how it is written depends on the matched field
    ''' and on IsNumeric. Nothing is returned and the row count from ExecuteNonQuery is not read, so
    ''' a key that matches no row changes nothing and raises no error.
    ''' </summary>
    Public Sub FarmDB_Edit_Composite_Singleton_Feed(ByVal CompositeName As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String, ByVal FeedName As String, ByVal FeedSource As String, ByVal FeedSourceID As String, _
                                                    ByVal FeedMill_ID As String, ByVal Variable As String, ByVal Val As Object)
        ' Holds the SQL text of the field update first, and is then reused for the closing stamp
        ' statement.
        Dim strUpdateCommand As String = ""

        ' The column name in the target table can differ from the caller's name. For example,
        ' Prt_A_kd is written to Prot_A_kd and Beta Agonist to Beta_Agonist. It is left unassigned
        ' only on the Case Else path, which exits at once.
        Dim tmpVar As String
        ' Text form of Val. Fields that set tmpValIsLiteral overwrite it with a quoted, dated or
        ' Boolean SQL literal, and only then does it enter a statement.
        Dim tmpVal As String = CStr(Val)

        ' Selects the target table: 0 is CompositeFeeds and 1 to 4 are CompositeFeedData1 to
        ' CompositeFeedData4. The value -1 has no branch in the second Select Case, so those
        ' fields are written only by the closing stamp statement.
        Dim tmpVarType As Integer = 0
        ' True when tmpVal already holds finished SQL (a #date#, a single-quoted string with
        ' doubled quotes, or the word True or False). That text is placed in the statement as it
        ' is, bypassing both the numeric path and the parameter path.
        Dim tmpValIsLiteral As Boolean = False

        ' The current user is written to LastEditedBy. Quotes are doubled because the name is
        ' inlined between single quotes in the stamp, so O'Neil becomes O''Neil.
        Dim tmpUserName As String = Replace(My.Settings.UserName, "'", "''")
        ' Default LastUpdateDate for the stamp: the current moment in the form To_US_Date_Format
        ' returns, wrapped in # delimiters so it can be inlined unquoted as a date literal.
        Dim tmpThisDate As String = "#" & To_US_Date_Format(Now) & "#"
        ' Built the same way but kept apart for Price_LastUpdateDate, so an edit of one date field
        ' can replace its value without touching the other.
        Dim tmpThisDate2 As String = "#" & To_US_Date_Format(Now) & "#"
        ' Any dots in the formatted date become slashes before the value goes between the # signs.
        ' Every date literal built in this method gets the same replacement.
        tmpThisDate = tmpThisDate.Replace(".", "/")
        tmpThisDate2 = tmpThisDate2.Replace(".", "/")

        ' The eight key strings are quote-doubled once, here, because every statement below
        ' inlines them between single quotes in its WHERE clause. Doubling them again later would
        ' stop the key from matching stored names that contain a quote.
        CompositeName = Replace(CompositeName, "'", "''")
        Source = Replace(Source, "'", "''")
        SourceID = Replace(SourceID, "'", "''")
        Mill_ID = Replace(Mill_ID, "'", "''")
        FeedName = Replace(FeedName, "'", "''")
        FeedSource = Replace(FeedSource, "'", "''")
        FeedSourceID = Replace(FeedSourceID, "'", "''")
        FeedMill_ID = Replace(FeedMill_ID, "'", "''")

        ' Set for BasePrice and Price_LastUpdateDate. It switches the closing stamp from the
        ' LastUpdateDate/LastEditedBy pair to Price_LastUpdateDate.
        Dim tmpRecalcNeeded As Boolean = False

        ' Sim_CN is shared module state. It is opened here only when its state is Closed and is
        ' not closed afterwards, so later calls reuse the open connection; any other state is left
        ' as it is.
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If


        ' Maps each accepted name to a column and a table. A name can be a display header with
        ' units, such as CP (%DM), or a bare column name, such as CP. A name must match one of the
        ' listed strings to be written, and several aliases may share one column.
        Select Case Variable
            ' All four spellings reach LastUpdateDate. The value is turned into a literal here,
            ' but with table -1 it is written only by the stamp, which then uses it in place of
            ' the current moment.
            Case "LastUpdateDate", "Last Update Date", "Last Update", "LastUpdate"
                tmpVar = "LastUpdateDate"
                tmpValIsLiteral = True

                ' CDate throws if Val cannot be read as a date; this happens before any SQL runs.
                tmpVal = "#" & To_US_Date_Format(CDate(Val)) & "#"
                tmpVal = tmpVal.Replace(".", "/")

                tmpVarType = -1
            ' The quoted text built here only marks the field as a literal. The stamp rebuilds the
            ' name from Val itself.
            Case "LastEditedBy", "Last Edited By", "Edited By"
                tmpVar = "LastEditedBy"
                tmpVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                tmpValIsLiteral = True
                tmpVarType = -1

            ' The recalc flag routes this date to the Price_LastUpdateDate stamp, so this edit
            ' leaves LastUpdateDate and LastEditedBy unchanged.
            Case "Price_LastUpdateDate"
                tmpVar = "Price_LastUpdateDate"
                tmpValIsLiteral = True

                tmpVal = "#" & To_US_Date_Format(CDate(Val)) & "#"
                tmpVal = tmpVal.Replace(".", "/")

                tmpRecalcNeeded = True

                tmpVarType = -1
            ' CBool accepts a Boolean, a number (zero gives False) or text such as True. CStr then
            ' produces the word True or False, which is inlined unquoted.
            Case "Unlockable"

                tmpVar = "Unlockable"
                tmpVal = CStr(CBool(Val))
                tmpValIsLiteral = True
                tmpVarType = 0
            ' The caller's name Password maps to the column PWD. The value is stored as a quoted
            ' string, unchanged apart from doubled quotes.
            Case "Password"
                tmpVar = "PWD"
                tmpVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                tmpValIsLiteral = True
                tmpVarType = 0
            ' From here through LabSubmissionDate, the columns live in CompositeFeedData1 (table
            ' 1).
            Case "Feed Type", "FeedType"
                tmpVar = "FeedType"
                tmpVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                tmpValIsLiteral = True
                tmpVarType = 1
            ' Without the literal flag, a numeric Val is written as a number and anything else
            ' goes through the ? parameter, so the database's own conversion decides what
            ' non-numeric input becomes.
            Case "VaryDM", "Vary DM", "Vary DM?"
                tmpVar = "VaryDM"
                tmpVarType = 1
            ' These labels are built at run time from My.Settings.CurrencyUnits. With units set to
            ' USD, the accepted headers are Base Price (USD/MT) and Base Price (USD/ton); a header
            ' carrying other units does not match and falls to Case Else.
            Case "Base Price (" & My.Settings.CurrencyUnits & "/MT)", "Base Price (" & My.Settings.CurrencyUnits & "/ton)", "BasePrice"
                tmpVar = "BasePrice"
                tmpVarType = 1
                ' A price edit stamps Price_LastUpdateDate with the current moment, instead of the
                ' general LastUpdateDate/LastEditedBy pair.
                tmpRecalcNeeded = True


            Case "Purchased", "Purchased?"
                tmpVar = "Purchased"
                tmpVarType = 1
            Case "OnFarm", "OnFarm?", "On Farm", "On Farm?"
                tmpVar = "OnFarm"
                tmpVarType = 1
            Case "Available", "Available?"
                tmpVar = "Available"
                tmpVarType = 1
            ' Both unit headers write the same Density column. No conversion happens here, so the
            ' stored number is in whatever unit the caller passed.
            Case "Density", "Density (kg/cu. m)", "Density (lbs/cu. ft)"
                tmpVar = "Density"
                tmpVarType = 1
            ' Four spellings reach FeedDataSource, which is stored as a quoted string.
            Case "Feed Data Source", "Data Source", "FeedDataSource", "DataSource"
                tmpVar = "FeedDataSource"
                tmpVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                tmpValIsLiteral = True
                tmpVarType = 1
            Case "Lab"
                tmpVar = "Lab"
                tmpVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                tmpValIsLiteral = True
                tmpVarType = 1
            Case "LabSampleID"
                tmpVar = "LabSampleID"
                tmpVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                tmpValIsLiteral = True
                tmpVarType = 1
            ' The date itself goes to CompositeFeedData1. With no flag set, the edit stamps
            ' LastUpdateDate and LastEditedBy.
            Case "LabSubmissionDate"

                tmpVar = "LabSubmissionDate"
                tmpValIsLiteral = True

                tmpVal = "#" & To_US_Date_Format(CDate(Val)) & "#"
                tmpVal = tmpVal.Replace(".", "/")

                tmpVarType = 1
            ' Notes is a quoted literal with doubled quotes, so a note made only of digits stays
            ' text.
            Case "Notes"
                tmpVar = "Notes"
                tmpVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                tmpValIsLiteral = True
                tmpVarType = 0
            ' The composite amount limits, and the default amounts and optimizer bounds below, are
            ' numeric columns of CompositeFeeds. They are written through the numeric path or the
            ' parameter path.
            Case "MinCompAmt", "Min Composite Amt"
                tmpVar = "MinCompAmt"
                tmpVarType = 0
            Case "MaxCompAmt", "Max Composite Amt"
                tmpVar = "MaxCompAmt"
                tmpVarType = 0


            ' Six group prefixes (LDC, LBC, DC, RH, GF, DP) each have a _DefaultAmt column. Only
            ' the exact column name is accepted for them.
            Case "LDC_DefaultAmt"
                tmpVar = "LDC_DefaultAmt"
                tmpVarType = 0
            Case "LBC_DefaultAmt"
                tmpVar = "LBC_DefaultAmt"
                tmpVarType = 0
            Case "DC_DefaultAmt"
                tmpVar = "DC_DefaultAmt"
                tmpVarType = 0
            Case "RH_DefaultAmt"
                tmpVar = "RH_DefaultAmt"
                tmpVarType = 0
            Case "GF_DefaultAmt"
                tmpVar = "GF_DefaultAmt"
                tmpVarType = 0
            Case "DP_DefaultAmt"
                tmpVar = "DP_DefaultAmt"
                tmpVarType = 0

            ' The same six prefixes each have an _Opt_Min and an _Opt_Max column, and each is
            ' accepted only by its column name.
            Case "LDC_Opt_Min"
                tmpVar = "LDC_Opt_Min"
                tmpVarType = 0
            Case "LDC_Opt_Max"
                tmpVar = "LDC_Opt_Max"
                tmpVarType = 0
            Case "LBC_Opt_Min"
                tmpVar = "LBC_Opt_Min"
                tmpVarType = 0
            Case "LBC_Opt_Max"
                tmpVar = "LBC_Opt_Max"
                tmpVarType = 0
            Case "DC_Opt_Min"
                tmpVar = "DC_Opt_Min"
                tmpVarType = 0
            Case "DC_Opt_Max"
                tmpVar = "DC_Opt_Max"
                tmpVarType = 0
            Case "RH_Opt_Min"
                tmpVar = "RH_Opt_Min"
                tmpVarType = 0
            Case "RH_Opt_Max"
                tmpVar = "RH_Opt_Max"
                tmpVarType = 0
            Case "GF_Opt_Min"
                tmpVar = "GF_Opt_Min"
                tmpVarType = 0
            Case "GF_Opt_Max"
                tmpVar = "GF_Opt_Max"
                tmpVarType = 0
            Case "DP_Opt_Min"
                tmpVar = "DP_Opt_Min"
                tmpVarType = 0
            Case "DP_Opt_Max"
                tmpVar = "DP_Opt_Max"
                tmpVarType = 0
            ' The ID and type fields below are quoted literals with doubled quotes, even when an
            ' ID is made only of digits.
            Case "TAG_ID"
                tmpVar = "TAG_ID"
                tmpVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                tmpValIsLiteral = True
                tmpVarType = 0
            Case "Alt_ID_1"
                tmpVar = "Alt_ID_1"
                tmpVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                tmpValIsLiteral = True
                tmpVarType = 0
            Case "Alt_ID_2"
                tmpVar = "Alt_ID_2"
                tmpVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                tmpValIsLiteral = True
                tmpVarType = 0
            Case "Alt_ID_3"
                tmpVar = "Alt_ID_3"
                tmpVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                tmpValIsLiteral = True
                tmpVarType = 0
            Case "Alt_ID_4"
                tmpVar = "Alt_ID_4"
                tmpVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                tmpValIsLiteral = True
                tmpVarType = 0
            Case "Product_Type"
                tmpVar = "Product_Type"
                tmpVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                tmpValIsLiteral = True
                tmpVarType = 0

            ' Type 2 fields go to CompositeFeedData2. None of them sets the literal flag, so each
            ' is written either as an invariant-culture number or through the parameter.
            Case "DM (%)", "DM"
                tmpVar = "DM"
                tmpVarType = 2
            Case "Conc (%DM)", "Conc"
                tmpVar = "Conc"
                tmpVarType = 2
            Case "Forage (%DM)", "Forage"
                tmpVar = "Forage"
                tmpVarType = 2
            Case "CP (%DM)", "CP"
                tmpVar = "CP"
                tmpVarType = 2

            Case "SP (%CP)", "SP"
                tmpVar = "SP"
                tmpVarType = 2
            Case "NPN (%SP)", "NPN"
                tmpVar = "NPN"
                tmpVarType = 2
            Case "ADIP (%CP)", "ADIP"
                tmpVar = "ADIP"
                tmpVarType = 2
            Case "NDIP (%CP)", "NDIP"
                tmpVar = "NDIP"
                tmpVarType = 2

            Case "NFC (%DM)", "NFC"
                tmpVar = "NFC"
                tmpVarType = 2
            Case "Acetic (%DM)", "Acetic"
                tmpVar = "Acetic"
                tmpVarType = 2
            Case "Propionic (%DM)", "Propionic"
                tmpVar = "Propionic"
                tmpVarType = 2
            Case "Butyric (%DM)", "Butyric"
                tmpVar = "Butyric"
                tmpVarType = 2
            Case "Lactic (%DM)", "Lactic"
                tmpVar = "Lactic"
                tmpVarType = 2
            Case "Other OAs (%DM)", "OtherOas"
                tmpVar = "OtherOAs"
                tmpVarType = 2

            Case "Sugar (%DM)", "Sugar"
                tmpVar = "Sugar"
                tmpVarType = 2
            Case "Starch (%DM)", "Starch"
                tmpVar = "Starch"
                tmpVarType = 2
            Case "Soluble Fiber (%DM)", "SolFiber"
                tmpVar = "SolFiber"
                tmpVarType = 2
            Case "ADF (%DM)", "ADF"
                tmpVar = "ADF"
                tmpVarType = 2
            Case "NDF (%DM)", "NDF"
                tmpVar = "NDF"
                tmpVarType = 2
            ' Four aliases, including pef and pef (%), all write the peNDF column.
            Case "peNDF (%NDF)", "peNDF", "pef", "pef (%)"
                tmpVar = "peNDF"
                tmpVarType = 2
            Case "Lignin (%NDF)", "Lignin"
                tmpVar = "Lignin"
                tmpVarType = 2
            Case "Ash (%DM)", "Ash"
                tmpVar = "Ash"
                tmpVarType = 2
            Case "Level-1 RUP-1X (%CP)", "L1_RUP_1X"
                tmpVar = "L1_RUP_1X"
                tmpVarType = 2
            Case "Ether Extract (%DM)", "EE"
                tmpVar = "EE"
                tmpVarType = 2
            Case "TFA (%EE)", "TFA_EE"
                tmpVar = "TFA_EE"
                tmpVarType = 2
            Case "TFA (%DM)", "TFA_DM"
                tmpVar = "TFA_DM"
                tmpVarType = 2
            Case "Glycerol (%DM)", "Glycerol"
                tmpVar = "Glycerol"
                tmpVarType = 2
            Case "Pigment (%DM)", "Pigment"
                tmpVar = "Pigment"
                tmpVarType = 2

            ' The fatty-acid headers use a colon, as in C18:1, while the columns use underscores,
            ' as in C18_1.
            Case "C12:0 (%TFA)", "C12_0"
                tmpVar = "C12_0"
                tmpVarType = 2
            Case "C14:0 (%TFA)", "C14_0"
                tmpVar = "C14_0"
                tmpVarType = 2
            Case "C16:0 (%TFA)", "C16_0"
                tmpVar = "C16_0"
                tmpVarType = 2
            Case "C16:1 (%TFA)", "C16_1"
                tmpVar = "C16_1"
                tmpVarType = 2

            Case "C18:0 (%TFA)", "C18_0"
                tmpVar = "C18_0"
                tmpVarType = 2
            Case "C18:1 Trans (%TFA)", "C18_1_Trans"
                tmpVar = "C18_1_Trans"
                tmpVarType = 2
            Case "C18:1 Cis (%TFA)", "C18_1_Cis"
                tmpVar = "C18_1_Cis"
                tmpVarType = 2
            Case "C18:2 (%TFA)", "C18_2"
                tmpVar = "C18_2"
                tmpVarType = 2
            Case "C18:3 (%TFA)", "C18_3"
                tmpVar = "C18_3"
                tmpVarType = 2
            Case "C18:4 (%TFA)", "C18_4"
                tmpVar = "C18_4"
                tmpVarType = 2

            Case "DHA", "DHA (%TFA)"
                tmpVar = "DHA"
                tmpVarType = 2
            Case "EPA", "EPA (%TFA)"
                tmpVar = "EPA"
                tmpVarType = 2
            Case "DPA", "DPA (%TFA)"
                tmpVar = "DPA"
                tmpVarType = 2
            Case "Other Lipid (%TFA)", "Other Lipid", "OtherLipid (%TFA)", "OtherLipid"
                tmpVar = "OtherLipid"
                tmpVarType = 2

            Case "CHO-A1 kd (%/hr)", "CHO_A1_kd"
                tmpVar = "CHO_A1_kd"
                tmpVarType = 2
            Case "CHO-A2 kd (%/hr)", "CHO_A2_kd"
                tmpVar = "CHO_A2_kd"
                tmpVarType = 2
            Case "CHO-A3 kd (%/hr)", "CHO_A3_kd"
                tmpVar = "CHO_A3_kd"
                tmpVarType = 2
            Case "CHO-A4 kd (%/hr)", "CHO_A4_kd"
                tmpVar = "CHO_A4_kd"
                tmpVarType = 2
            Case "CHO-B1 kd (%/hr)", "CHO_B1_kd"
                tmpVar = "CHO_B1_kd"
                tmpVarType = 2
            Case "CHO-B2 kd (%/hr)", "CHO_B2_kd"
                tmpVar = "CHO_B2_kd"
                tmpVarType = 2
            Case "CHO-B3 kd (%/hr)", "CHO_B3_kd"
                tmpVar = "CHO_B3_kd"
                tmpVarType = 2
            Case "CHO-C kd (%/hr)", "CHO_C_kd"
                tmpVar = "CHO_C_kd"
                tmpVarType = 2

            ' The Prt- aliases write columns named with Prot_. A new protein field therefore needs
            ' the Prot_ column name in tmpVar, not the alias.
            Case "Prt-A kd (%/hr)", "Prt_A_kd"
                tmpVar = "Prot_A_kd"
                tmpVarType = 2
            Case "Prt-B1 kd (%/hr)", "Prt_B1_kd"
                tmpVar = "Prot_B1_kd"
                tmpVarType = 2
            Case "Prt-B2 kd (%/hr)", "Prt_B2_kd"
                tmpVar = "Prot_B2_kd"
                tmpVarType = 2
            Case "Prt-B3 kd (%/hr)", "Prt_B3_kd"
                tmpVar = "Prot_B3_kd"
                tmpVarType = 2
            Case "Prt-C kd (%/hr)", "Prt_C_kd"
                tmpVar = "Prot_C_kd"
                tmpVarType = 2
            Case "Lipolysis Rate (%/hr)", "LipolysisRate"
                tmpVar = "LipolysisRate"
                tmpVarType = 2

            Case "Adjustment Factor", "AdjFactor"
                tmpVar = "AdjFactor"
                tmpVarType = 2

            Case "CHO-A1 ID (%DM)", "CHO_A1_ID"
                tmpVar = "CHO_A1_ID"
                tmpVarType = 2
            Case "CHO-A2 ID (%DM)", "CHO_A2_ID"
                tmpVar = "CHO_A2_ID"
                tmpVarType = 2
            Case "CHO-A3 ID (%DM)", "CHO_A3_ID"
                tmpVar = "CHO_A3_ID"
                tmpVarType = 2
            Case "CHO-A4 ID (%DM)", "CHO_A4_ID"
                tmpVar = "CHO_A4_ID"
                tmpVarType = 2

            Case "CHO-B1 ID (%DM)", "CHO_B1_ID"
                tmpVar = "CHO_B1_ID"
                tmpVarType = 2
            Case "CHO-B2 ID (%DM)", "CHO_B2_ID"
                tmpVar = "CHO_B2_ID"
                tmpVarType = 2
            Case "CHO-B3 ID (%DM)", "CHO_B3_ID"
                tmpVar = "CHO_B3_ID"
                tmpVarType = 2
            Case "CHO-C ID (%DM)", "CHO_C_ID"
                tmpVar = "CHO_C_ID"
                tmpVarType = 2

            Case "Prt-A ID (%DM)", "Prt_A_ID"
                tmpVar = "Prot_A_ID"
                tmpVarType = 2
            Case "Prt-B1 ID (%DM)", "Prt_B1_ID"
                tmpVar = "Prot_B1_ID"
                tmpVarType = 2
            Case "Prt-B2 ID (%DM)", "Prt_B2_ID"
                tmpVar = "Prot_B2_ID"
                tmpVarType = 2
            Case "Prt-B3 ID (%DM)", "Prt_B3_ID"
                tmpVar = "Prot_B3_ID"
                tmpVarType = 2
            Case "Prt-C ID (%DM)", "Prt_C_ID"
                tmpVar = "Prot_C_ID"
                tmpVarType = 2

            Case "Fat ID (%DM)", "Fat_ID"
                tmpVar = "Fat_ID"
                tmpVarType = 2
            Case "Ash ID (%DM)", "Ash_ID"
                tmpVar = "Ash_ID"
                tmpVarType = 2

            ' These ID headers spell the fatty acid with dashes, as in C18-1-Trans ID, unlike the
            ' colon form in the %TFA headers above. Each form matches only as written.
            Case "C12-0 ID (%DM)", "C12_0_ID"
                tmpVar = "C12_0_ID"
                tmpVarType = 2
            Case "C14-0 ID (%DM)", "C14_0_ID"
                tmpVar = "C14_0_ID"
                tmpVarType = 2
            Case "C16-0 ID (%DM)", "C16_0_ID"
                tmpVar = "C16_0_ID"
                tmpVarType = 2
            Case "C16-1 ID (%DM)", "C16_1_ID"
                tmpVar = "C16_1_ID"
                tmpVarType = 2

            Case "C18-0 ID (%DM)", "C18_0_ID"
                tmpVar = "C18_0_ID"
                tmpVarType = 2
            Case "C18-1-Trans ID (%DM)", "C18_1_Trans_ID"
                tmpVar = "C18_1_Trans_ID"
                tmpVarType = 2
            Case "C18-1-Cis ID (%DM)", "C18_1_Cis_ID"
                tmpVar = "C18_1_Cis_ID"
                tmpVarType = 2
            Case "C18-2 ID (%DM)", "C18_2_ID"
                tmpVar = "C18_2_ID"
                tmpVarType = 2
            Case "C18-3 ID (%DM)", "C18_3_ID"
                tmpVar = "C18_3_ID"
                tmpVarType = 2
            Case "C18-4 ID (%DM)", "C18_4_ID"
                tmpVar = "C18_4_ID"
                tmpVarType = 2

            Case "DHA ID (%DM)", "DHA_ID"
                tmpVar = "DHA_ID"
                tmpVarType = 2
            Case "EPA ID (%DM)", "EPA_ID"
                tmpVar = "EPA_ID"
                tmpVarType = 2
            Case "DPA ID (%DM)", "DPA_ID"
                tmpVar = "DPA_ID"
                tmpVarType = 2

            Case "Other Lipid ID (%DM)", "OtherLipid_ID"
                tmpVar = "OtherLipid_ID"
                tmpVarType = 2

            ' NEl_3X is accepted only by its column name.
            Case "NEl_3X"
                tmpVar = "NEl_3X"
                tmpVarType = 2

            ' Type 3 fields go to CompositeFeedData3. Mineral, vitamin and amino-acid headers in
            ' different units map to one column each, with no unit conversion.
            Case "Ca (%DM)", "Ca"
                tmpVar = "Ca"
                tmpVarType = 3
            Case "P (%DM)", "P"
                tmpVar = "P"
                tmpVarType = 3
            Case "Mg (%DM)", "Mg"
                tmpVar = "Mg"
                tmpVarType = 3
            Case "K (%DM)", "K"
                tmpVar = "K"
                tmpVarType = 3
            Case "S (%DM)", "S"
                tmpVar = "S"
                tmpVarType = 3
            Case "Na (%DM)", "Na"
                tmpVar = "Na"
                tmpVarType = 3
            Case "Cl (%DM)", "Cl"
                tmpVar = "Cl"
                tmpVarType = 3

            Case "Fe (ppm)", "Fe"
                tmpVar = "Fe"
                tmpVarType = 3
            Case "Zn (ppm)", "Zn"
                tmpVar = "Zn"
                tmpVarType = 3
            Case "Cu (ppm)", "Cu"
                tmpVar = "Cu"
                tmpVarType = 3
            Case "Mn (ppm)", "Mn"
                tmpVar = "Mn"
                tmpVarType = 3
            Case "Se (ppm)", "Se"
                tmpVar = "Se"
                tmpVarType = 3
            Case "Co (ppm)", "Co"
                tmpVar = "Co"
                tmpVarType = 3
            Case "I (ppm)", "I"
                tmpVar = "I"
                tmpVarType = 3

            ' The kg and lb headers share the VitA column, and the value is stored as passed.
            Case "Vit-A (KIU/kg)", "Vit-A (KIU/lb)", "VitA"
                tmpVar = "VitA"
                tmpVarType = 3
            Case "Vit-D (KIU/kg)", "Vit-D (KIU/lb)", "VitD"
                tmpVar = "VitD"
                tmpVarType = 3
            Case "Vit-E (IU/kg)", "Vit-E (IU/lb)", "VitE"
                tmpVar = "VitE"
                tmpVarType = 3

            Case "MET (%CP)", "Met"
                tmpVar = "Met"
                tmpVarType = 3
            Case "LYS (%CP)", "Lys"
                tmpVar = "Lys"
                tmpVarType = 3
            Case "ARG (%CP)", "Arg"
                tmpVar = "Arg"
                tmpVarType = 3
            Case "THR (%CP)", "Thr"
                tmpVar = "Thr"
                tmpVarType = 3
            Case "LEU (%CP)", "Leu"
                tmpVar = "Leu"
                tmpVarType = 3
            Case "ILE (%CP)", "Ile"
                tmpVar = "Ile"
                tmpVarType = 3
            Case "VAL (%CP)", "Val"
                tmpVar = "Val"
                tmpVarType = 3
            Case "HIS (%CP)", "His"
                tmpVar = "His"
                tmpVarType = 3
            Case "PHE (%CP)", "Phe"
                tmpVar = "Phe"
                tmpVarType = 3
            Case "TRP (%CP)", "Trp"
                tmpVar = "Trp"
                tmpVarType = 3

            Case "Leucine (%DM)", "Leucine"
                tmpVar = "Leucine"
                tmpVarType = 3
            Case "Isoleucine (%DM)", "Isoleucine"
                tmpVar = "Isoleucine"
                tmpVarType = 3
            Case "Valine (%DM)", "Valine"
                tmpVar = "Valine"
                tmpVarType = 3

            Case "Ca Bioavailability (%)", "Ca_BioAvail"
                tmpVar = "Ca_BioAvail"
                tmpVarType = 3
            Case "P Bioavailability (%)", "P_BioAvail"
                tmpVar = "P_BioAvail"
                tmpVarType = 3
            Case "Mg Bioavailability (%)", "Mg_BioAvail"
                tmpVar = "Mg_BioAvail"
                tmpVarType = 3
            Case "K Bioavailability (%)", "K_BioAvail"
                tmpVar = "K_BioAvail"
                tmpVarType = 3
            Case "S Bioavailability (%)", "S_BioAvail"
                tmpVar = "S_BioAvail"
                tmpVarType = 3
            Case "Na Bioavailability (%)", "Na_BioAvail"
                tmpVar = "Na_BioAvail"
                tmpVarType = 3
            Case "Cl Bioavailability (%)", "Cl_BioAvail"
                tmpVar = "Cl_BioAvail"
                tmpVarType = 3

            Case "Fe Bioavailability (%)", "Fe_BioAvail"
                tmpVar = "Fe_BioAvail"
                tmpVarType = 3
            Case "Zn Bioavailability (%)", "Zn_BioAvail"
                tmpVar = "Zn_BioAvail"
                tmpVarType = 3
            Case "Cu Bioavailability (%)", "Cu_BioAvail"
                tmpVar = "Cu_BioAvail"
                tmpVarType = 3
            Case "Mn Bioavailability (%)", "Mn_BioAvail"
                tmpVar = "Mn_BioAvail"
                tmpVarType = 3
            Case "Se Bioavailability (%)", "Se_BioAvail"
                tmpVar = "Se_BioAvail"
                tmpVarType = 3
            Case "Co Bioavailability (%)", "Co_BioAvail"
                tmpVar = "Co_BioAvail"
                tmpVarType = 3
            Case "I Bioavailability (%)", "I_BioAvail"
                tmpVar = "I_BioAvail"
                tmpVarType = 3

            Case "Vit-A Bioavailability (%)", "VitA_BioAvail"
                tmpVar = "VitA_BioAvail"
                tmpVarType = 3
            Case "Vit-D Bioavailability (%)", "VitD_BioAvail"
                tmpVar = "VitD_BioAvail"
                tmpVarType = 3
            Case "Vit-E Bioavailability (%)", "VitE_BioAvail"
                tmpVar = "VitE_BioAvail"
                tmpVarType = 3

            ' The additive names here are accepted only as listed, with no unit suffix. Names
            ' containing a space map to columns with an underscore, as in Beta Agonist and Zinc
            ' Bacitracin.
            Case "Monensin"
                tmpVar = "Monensin"
                tmpVarType = 3
            Case "Lasalocid"
                tmpVar = "Lasalocid"
                tmpVarType = 3
            Case "Decoquinate"
                tmpVar = "Decoquinate"
                tmpVarType = 3
            Case "Yeast"
                tmpVar = "Yeast"
                tmpVarType = 3
            Case "Beta Agonist"
                tmpVar = "Beta_Agonist"
                tmpVarType = 3
            Case "Virginiamycin"
                tmpVar = "Virginiamycin"
                tmpVarType = 3
            Case "Aureomycin"
                tmpVar = "Aureomycin"
                tmpVarType = 3
            Case "Chlortetracycline"
                tmpVar = "Chlortetracycline"
                tmpVarType = 3
            Case "Oxytetracycline"
                tmpVar = "Oxytetracycline"
                tmpVarType = 3
            Case "Salinomycin"
                tmpVar = "Salinomycin"
                tmpVarType = 3
            Case "Zinc Bacitracin"
                tmpVar = "Zinc_Bacitracin"
                tmpVarType = 3
            Case "Niacin (%DM)", "Niacin"
                tmpVar = "Niacin"
                tmpVarType = 3
            ' Three spellings reach Biotin, including both a ppm header and a %DM header, and the
            ' stored number is not converted.
            Case "Biotin (ppm)", "Biotin", "Biotin (%DM)"
                tmpVar = "Biotin"
                tmpVarType = 3
            Case "Choline (ppm)", "Choline", "Choline (%DM)"
                tmpVar = "Choline"
                tmpVarType = 3
            Case "Chromium (%DM)", "Chromium"
                tmpVar = "Chromium"
                tmpVarType = 3
            Case "Organic Chromium (%Chromium)", "Org_Chromium"
                tmpVar = "Org_Chromium"
                tmpVarType = 3
            Case "Organic Zinc (%Zn)", "Org_Zinc"
                tmpVar = "Org_Zinc"
                tmpVarType = 3
            Case "Organic Copper (%Cu)", "Org_Copper"
                tmpVar = "Org_Copper"
                tmpVarType = 3
            Case "Organic Manganese (%Mn)", "Org_Manganese"
                tmpVar = "Org_Manganese"
                tmpVarType = 3
            Case "Organic Selenium (%Se)", "Org_Selenium"
                tmpVar = "Org_Selenium"
                tmpVarType = 3
            Case "Organic Cobalt (%Co)", "Org_Cobalt"
                tmpVar = "Org_Cobalt"
                tmpVarType = 3
            Case "Enzymes"
                tmpVar = "Enzymes"
                tmpVarType = 3
            Case "Toxin Binders"
                tmpVar = "Toxin_Binders"
                tmpVarType = 3
            Case "Flavor"
                tmpVar = "Flavor"
                tmpVarType = 3
            Case "Inputted DCAD1"
                tmpVar = "Inputted_DCAD1"
                tmpVarType = 3
            Case "Inputted DCAD2"
                tmpVar = "Inputted_DCAD2"
                tmpVarType = 3

            ' Type 4 fields go to CompositeFeedData4. These cases list no header variants, so the
            ' caller must pass the bare column name.
            Case "RUP"
                tmpVar = "RUP"
                tmpVarType = 4
            Case "Urea"
                tmpVar = "Urea"
                tmpVarType = 4
            Case "Vegetable_Fat"
                tmpVar = "Vegetable_Fat"
                tmpVarType = 4
            Case "Animal_Protein"
                tmpVar = "Animal_Protein"
                tmpVarType = 4
            Case "Inputted_NEg"
                tmpVar = "Inputted_NEg"
                tmpVarType = 4
            Case "Inputted_NEm"
                tmpVar = "Inputted_NEm"
                tmpVarType = 4
            Case "Inputted_TDN"
                tmpVar = "Inputted_TDN"
                tmpVarType = 4


            Case "Salt"
                tmpVar = "Salt"
                tmpVarType = 4
            Case "Organic_Fe"
                tmpVar = "Organic_Fe"
                tmpVarType = 4
            Case "Carotene"
                tmpVar = "Carotene"
                tmpVarType = 4
            Case "Beta_Carotene"
                tmpVar = "Beta_Carotene"
                tmpVarType = 4
            Case "Thiamine"
                tmpVar = "Thiamine"
                tmpVarType = 4
            Case "Amprolium"
                tmpVar = "Amprolium"
                tmpVarType = 4


            Case "Bambermycin"
                tmpVar = "Bambermycin"
                tmpVarType = 4
            Case "Fenbendazole"
                tmpVar = "Fenbendazole"
                tmpVarType = 4
            Case "MGA"
                tmpVar = "MGA"
                tmpVarType = 4
            Case "Neomycin_Base"
                tmpVar = "Neomycin_Base"
                tmpVarType = 4
            Case "Rabon"
                tmpVar = "Rabon"
                tmpVarType = 4


            Case "Rumatel"
                tmpVar = "Rumatel"
                tmpVarType = 4
            Case "Tylosin"
                tmpVar = "Tylosin"
                tmpVarType = 4
            Case "Tilmicosin"
                tmpVar = "Tilmicosin"
                tmpVarType = 4

            Case "EDDI"
                tmpVar = "EDDI"
                tmpVarType = 4
            Case "Altosid"
                tmpVar = "Altosid"
                tmpVarType = 4
            Case "Clarifly"
                tmpVar = "Clarifly"
                tmpVarType = 4
            Case "Zilpaterol"
                tmpVar = "Zilpaterol"
                tmpVarType = 4
            Case "Natural_Vit_E"
                tmpVar = "Natural_Vit_E"
                tmpVarType = 4
            Case "TSI"
                tmpVar = "TSI"
                tmpVarType = 4
            Case "Gosypol"
                tmpVar = "Gosypol"
                tmpVarType = 4
            Case "Molybdenum"
                tmpVar = "Molybdenum"
                tmpVarType = 4

            Case "Aflatoxin_B1"
                tmpVar = "Aflatoxin_B1"
                tmpVarType = 4
            Case "Aflatoxin_B2"
                tmpVar = "Aflatoxin_B2"
                tmpVarType = 4
            Case "Aflatoxin_G1"
                tmpVar = "Aflatoxin_G1"
                tmpVarType = 4
            Case "Aflatoxin_G2"
                tmpVar = "Aflatoxin_G2"
                tmpVarType = 4
            Case "Vomitoxin"
                tmpVar = "Vomitoxin"
                tmpVarType = 4
            Case "DON_3_Acetyl"
                tmpVar = "DON_3_Acetyl"
                tmpVarType = 4
            Case "DON_15_Acetyl"
                tmpVar = "DON_15_Acetyl"
                tmpVarType = 4
            Case "Zearalenone"
                tmpVar = "Zearalenone"
                tmpVarType = 4
            Case "Ochratoxin"
                tmpVar = "Ochratoxin"
                tmpVarType = 4
            Case "T2"
                tmpVar = "T2"
                tmpVarType = 4
            Case "Fumonisin_B1"
                tmpVar = "Fumonisin_B1"
                tmpVarType = 4
            Case "Fumonisin_B2"
                tmpVar = "Fumonisin_B2"
                tmpVarType = 4
            Case "Fumonisin_B3"
                tmpVar = "Fumonisin_B3"
                tmpVarType = 4
            Case "Mold"
                tmpVar = "Mold"
                tmpVarType = 4
            Case "Ergot"
                tmpVar = "Ergot"
                tmpVarType = 4
            Case "Slaframine"
                tmpVar = "Slaframine"
                tmpVarType = 4
            Case "Patulin"
                tmpVar = "Patulin"
                tmpVarType = 4
            Case "Citrinin"
                tmpVar = "Citrinin"
                tmpVarType = 4

            Case "P_Avail"
                tmpVar = "P_Avail"
                tmpVarType = 4
            Case "uNDF"
                tmpVar = "uNDF"
                tmpVarType = 4
            Case "dNDF_x"
                tmpVar = "dNDF_x"
                tmpVarType = 4
            Case "dStarch2"
                tmpVar = "dStarch2"
                tmpVarType = 4
            Case "dStarch7"
                tmpVar = "dStarch7"
                tmpVarType = 4
            Case "dNDF_In_Vitro_Hours"
                tmpVar = "dNDF_In_Vitro_Hours"
                tmpVarType = 4
            Case "uNDF_For_CHO_C"
                tmpVar = "uNDF_For_CHO_C"
                tmpVarType = 4
            Case "dNDF_12HR"
                tmpVar = "dNDF_12HR"
                tmpVarType = 4
            Case "dNDF_30HR"
                tmpVar = "dNDF_30HR"
                tmpVarType = 4
            Case "dNDF_72HR"
                tmpVar = "dNDF_72HR"
                tmpVarType = 4
            Case "dNDF_120HR"
                tmpVar = "dNDF_120HR"
                tmpVarType = 4
            Case "dNDF_240HR"
                tmpVar = "dNDF_240HR"
                tmpVarType = 4
            Case "Use_UN_Ross"
                tmpVar = "Use_UN_Ross"
                tmpVarType = 4
            Case "RUN_Ross"
                tmpVar = "RUN_Ross"
                tmpVarType = 4
            Case "IUN_Ross"
                tmpVar = "IUN_Ross"
                tmpVarType = 4
            Case "CP_NPN"
                tmpVar = "CP_NPN"
                tmpVarType = 4
            Case "BMD"
                tmpVar = "BMD"
                tmpVarType = 4
            Case "Sulfamethazine"
                tmpVar = "Sulfamethazine"
                tmpVarType = 4
            Case "Laidlomycin"
                tmpVar = "Laidlomycin"
                tmpVarType = 4
            Case "Poloxalene"
                tmpVar = "Poloxalene"
                tmpVarType = 4

            Case "Ractopamine"
                tmpVar = "Ractopamine"
                tmpVarType = 4
            Case "Menadione"
                tmpVar = "Menadione"
                tmpVarType = 4
            Case "Vit_C"
                tmpVar = "Vit_C"
                tmpVarType = 4
            Case "Riboflavin"
                tmpVar = "Riboflavin"
                tmpVarType = 4
            Case "PantothenicAcid"
                tmpVar = "PantothenicAcid"
                tmpVarType = 4
            Case "Pyridoxine"
                tmpVar = "Pyridoxine"
                tmpVarType = 4
            Case "FolicAcid"
                tmpVar = "FolicAcid"
                tmpVarType = 4
            Case "Vit_B12"
                tmpVar = "Vit_B12"
                tmpVarType = 4
            Case "Calibrate_Starch"
                tmpVar = "Calibrate_Starch"
                tmpVarType = 4
            Case "Calibrate_Fiber"
                tmpVar = "Calibrate_Fiber"
                tmpVarType = 4

            Case "GPN"
                tmpVar = "GPN"
                tmpVarType = 4
            Case "FPN"
                tmpVar = "FPN"
                tmpVarType = 4

            ' An unlisted name returns before either statement runs. Neither the field nor the
            ' stamp changes and no error is raised, so a misspelled header does nothing.
            Case Else
                Exit Sub
        End Select


        ' Writes the field into the table chosen by tmpVarType. Fields of type -1 have no branch
        ' here and go straight to the stamp.
        Select Case tmpVarType
            ' The first branch inlines tmpVal when the literal flag is set, and otherwise puts a ?
            ' placeholder for a non-numeric Val. For example, Notes given it's dry yields UPDATE
            ' CompositeFeeds SET Notes = 'it''s dry' WHERE followed by the eight key tests.
            Case 0
                If Not IsNumeric(Val) OrElse tmpValIsLiteral Then
                    strUpdateCommand = "UPDATE CompositeFeeds SET " & tmpVar & " = " & If(tmpValIsLiteral, tmpVal, "?") & " WHERE CompositeName = '" & CompositeName & "' AND Source = '" & Source & "' AND SourceID = '" & SourceID & "' AND Mill_ID = '" & Mill_ID & "' AND FeedName = '" & FeedName & "' AND FeedSource = '" & FeedSource & "' AND FeedSourceID = '" & FeedSourceID & "' AND FeedMill_ID = '" & FeedMill_ID & "'"
                Else
                    ' A numeric value lands here unless the field prepared a literal above. CSng
                    ' keeps about seven significant digits: 123456.789 is written as 123456.8. The
                    ' invariant culture always emits a dot as the decimal sign, whatever the
                    ' user's locale.
                    strUpdateCommand = "UPDATE CompositeFeeds SET " & tmpVar & " = " & CSng(Val).ToString(Globalization.CultureInfo.InvariantCulture) & " WHERE CompositeName = '" & CompositeName & "' AND Source = '" & Source & "' AND SourceID = '" & SourceID & "' AND Mill_ID = '" & Mill_ID & "' AND FeedName = '" & FeedName & "' AND FeedSource = '" & FeedSource & "' AND FeedSourceID = '" & FeedSourceID & "' AND FeedMill_ID = '" & FeedMill_ID & "'"
                End If

                ' The command runs on the shared Sim_CN. OleDb binds ? placeholders by position,
                ' and this statement has at most one.
                Dim objUpdateCommand As New OleDbCommand(strUpdateCommand, Sim_CN)
                ' This is the same test that chose the SQL text above, so a parameter is added
                ' exactly when the statement holds a ? placeholder.
                If Not IsNumeric(Val) AndAlso Not tmpValIsLiteral Then
                    ' AddWithValue takes the parameter type from Val's runtime type; a String, for
                    ' example, becomes a text parameter.
                    objUpdateCommand.Parameters.AddWithValue("?", Val)
                End If

                ' The field update runs before the stamp. If it throws, the stamp statement is not
                ' reached.
                objUpdateCommand.ExecuteNonQuery()
                objUpdateCommand.Dispose()
            ' Same pattern as case 0, against CompositeFeedData1. Here the literal fields Feed
            ' Type, FeedDataSource, Lab, LabSampleID and LabSubmissionDate take the first branch.
            Case 1
                If Not IsNumeric(Val) OrElse tmpValIsLiteral Then
                    strUpdateCommand = "UPDATE CompositeFeedData1 SET " & tmpVar & " = " & If(tmpValIsLiteral, tmpVal, "?") & " WHERE CompositeName = '" & CompositeName & "' AND Source = '" & Source & "' AND SourceID = '" & SourceID & "' AND Mill_ID = '" & Mill_ID & "' AND FeedName = '" & FeedName & "' AND FeedSource = '" & FeedSource & "' AND FeedSourceID = '" & FeedSourceID & "' AND FeedMill_ID = '" & FeedMill_ID & "'"
                Else
                    ' Example: Density with Val 1.25, or the text 1.25 where the current culture
                    ' reads a dot as the decimal sign, gives SET Density = 1.25.
                    strUpdateCommand = "UPDATE CompositeFeedData1 SET " & tmpVar & " = " & CSng(Val).ToString(Globalization.CultureInfo.InvariantCulture) & " WHERE CompositeName = '" & CompositeName & "' AND Source = '" & Source & "' AND SourceID = '" & SourceID & "' AND Mill_ID = '" & Mill_ID & "' AND FeedName = '" & FeedName & "' AND FeedSource = '" & FeedSource & "' AND FeedSourceID = '" & FeedSourceID & "' AND FeedMill_ID = '" & FeedMill_ID & "'"
                End If

                Dim objUpdateCommand As New OleDbCommand(strUpdateCommand, Sim_CN)
                If Not IsNumeric(Val) AndAlso Not tmpValIsLiteral Then
                    objUpdateCommand.Parameters.AddWithValue("?", Val)
                End If

                objUpdateCommand.ExecuteNonQuery()
                objUpdateCommand.Dispose()
            ' Types 2 to 4 test only IsNumeric, because none of their fields sets the literal
            ' flag. A literal field added to these types would still take the numeric branch when
            ' its value is numeric.
            Case 2
                ' Example: CP with Val 16.5 yields UPDATE CompositeFeedData2 SET CP = 16.5
                ' followed by the WHERE key. CP given non-numeric text is bound as a text
                ' parameter instead.
                If Not IsNumeric(Val) Then
                    strUpdateCommand = "UPDATE CompositeFeedData2 SET " & tmpVar & " = " & If(tmpValIsLiteral, tmpVal, "?") & " WHERE CompositeName = '" & CompositeName & "' AND Source = '" & Source & "' AND SourceID = '" & SourceID & "' AND Mill_ID = '" & Mill_ID & "' AND FeedName = '" & FeedName & "' AND FeedSource = '" & FeedSource & "' AND FeedSourceID = '" & FeedSourceID & "' AND FeedMill_ID = '" & FeedMill_ID & "'"
                Else
                    strUpdateCommand = "UPDATE CompositeFeedData2 SET " & tmpVar & " = " & CSng(Val).ToString(Globalization.CultureInfo.InvariantCulture) & " WHERE CompositeName = '" & CompositeName & "' AND Source = '" & Source & "' AND SourceID = '" & SourceID & "' AND Mill_ID = '" & Mill_ID & "' AND FeedName = '" & FeedName & "' AND FeedSource = '" & FeedSource & "' AND FeedSourceID = '" & FeedSourceID & "' AND FeedMill_ID = '" & FeedMill_ID & "'"
                End If

                Dim objUpdateCommand As New OleDbCommand(strUpdateCommand, Sim_CN)
                If Not IsNumeric(Val) AndAlso Not tmpValIsLiteral Then
                    objUpdateCommand.Parameters.AddWithValue("?", Val)
                End If

                objUpdateCommand.ExecuteNonQuery()
                objUpdateCommand.Dispose()
            ' Same as case 2, against CompositeFeedData3.
            Case 3
                If Not IsNumeric(Val) Then
                    strUpdateCommand = "UPDATE CompositeFeedData3 SET " & tmpVar & " = " & If(tmpValIsLiteral, tmpVal, "?") & " WHERE CompositeName = '" & CompositeName & "' AND Source = '" & Source & "' AND SourceID = '" & SourceID & "' AND Mill_ID = '" & Mill_ID & "' AND FeedName = '" & FeedName & "' AND FeedSource = '" & FeedSource & "' AND FeedSourceID = '" & FeedSourceID & "' AND FeedMill_ID = '" & FeedMill_ID & "'"
                Else
                    strUpdateCommand = "UPDATE CompositeFeedData3 SET " & tmpVar & " = " & CSng(Val).ToString(Globalization.CultureInfo.InvariantCulture) & " WHERE CompositeName = '" & CompositeName & "' AND Source = '" & Source & "' AND SourceID = '" & SourceID & "' AND Mill_ID = '" & Mill_ID & "' AND FeedName = '" & FeedName & "' AND FeedSource = '" & FeedSource & "' AND FeedSourceID = '" & FeedSourceID & "' AND FeedMill_ID = '" & FeedMill_ID & "'"
                End If

                Dim objUpdateCommand As New OleDbCommand(strUpdateCommand, Sim_CN)
                If Not IsNumeric(Val) AndAlso Not tmpValIsLiteral Then
                    objUpdateCommand.Parameters.AddWithValue("?", Val)
                End If

                objUpdateCommand.ExecuteNonQuery()
                objUpdateCommand.Dispose()
            ' Same as case 2, against CompositeFeedData4.
            Case 4
                If Not IsNumeric(Val) Then
                    strUpdateCommand = "UPDATE CompositeFeedData4 SET " & tmpVar & " = " & If(tmpValIsLiteral, tmpVal, "?") & " WHERE CompositeName = '" & CompositeName & "' AND Source = '" & Source & "' AND SourceID = '" & SourceID & "' AND Mill_ID = '" & Mill_ID & "' AND FeedName = '" & FeedName & "' AND FeedSource = '" & FeedSource & "' AND FeedSourceID = '" & FeedSourceID & "' AND FeedMill_ID = '" & FeedMill_ID & "'"
                Else
                    strUpdateCommand = "UPDATE CompositeFeedData4 SET " & tmpVar & " = " & CSng(Val).ToString(Globalization.CultureInfo.InvariantCulture) & " WHERE CompositeName = '" & CompositeName & "' AND Source = '" & Source & "' AND SourceID = '" & SourceID & "' AND Mill_ID = '" & Mill_ID & "' AND FeedName = '" & FeedName & "' AND FeedSource = '" & FeedSource & "' AND FeedSourceID = '" & FeedSourceID & "' AND FeedMill_ID = '" & FeedMill_ID & "'"
                End If

                Dim objUpdateCommand As New OleDbCommand(strUpdateCommand, Sim_CN)
                If Not IsNumeric(Val) AndAlso Not tmpValIsLiteral Then
                    objUpdateCommand.Parameters.AddWithValue("?", Val)
                End If

                objUpdateCommand.ExecuteNonQuery()
                objUpdateCommand.Dispose()
        End Select

        ' The closing stamp runs for every recognized field, including the -1 fields, which are
        ' written nowhere else.
        If tmpRecalcNeeded = False Then
            ' An edit of LastUpdateDate writes the supplied #date# literal rather than the current
            ' moment, while LastEditedBy still gets the current user.
            If tmpVar = "LastUpdateDate" Then
                tmpThisDate = tmpVal
            End If
            ' Likewise, an edit of LastEditedBy stores the supplied name.
            If tmpVar = "LastEditedBy" Then
                ' Val is used here rather than tmpVal, because tmpVal already carries the
                ' surrounding quotes that the stamp adds itself.
                tmpUserName = Replace(CStr(Val), "'", "''")
            End If

            ' Both stamp columns go to CompositeFeeds for the same eight-part key, whichever table
            ' the field itself went to.
            strUpdateCommand = "UPDATE CompositeFeeds SET LastUpdateDate = " & tmpThisDate & ", LastEditedBy = '" & tmpUserName & "' WHERE CompositeName = '" & CompositeName & "' AND Source = '" & Source & "' AND SourceID = '" & SourceID & "' AND Mill_ID = '" & Mill_ID & "' AND FeedName = '" & FeedName & "' AND FeedSource = '" & FeedSource & "' AND FeedSourceID = '" & FeedSourceID & "' AND FeedMill_ID = '" & FeedMill_ID & "'"

        Else
            ' An edit of Price_LastUpdateDate likewise stores the supplied date. For BasePrice,
            ' the price date becomes now.
            If tmpVar = "Price_LastUpdateDate" Then
                ' tmpVal already holds the #date# literal built in the Select Case, so it goes in
                ' directly.
                tmpThisDate2 = tmpVal
            End If
            ' For BasePrice, tmpThisDate2 still holds the current moment. LastUpdateDate and
            ' LastEditedBy are not touched on this path.
            strUpdateCommand = "UPDATE CompositeFeeds SET Price_LastUpdateDate = " & tmpThisDate2 & " WHERE CompositeName = '" & CompositeName & "' AND Source = '" & Source & "' AND SourceID = '" & SourceID & "' AND Mill_ID = '" & Mill_ID & "' AND FeedName = '" & FeedName & "' AND FeedSource = '" & FeedSource & "' AND FeedSourceID = '" & FeedSourceID & "' AND FeedMill_ID = '" & FeedMill_ID & "'"
        End If

        ' A second command on the same connection. No transaction is begun in this method, so the
        ' field update and the stamp are separate writes.
        Dim objUpdateCommand6 As New OleDbCommand(strUpdateCommand, Sim_CN)

        ' As with the field update, the affected-row count is not checked, so a stamp that matches
        ' no row passes without notice.
        objUpdateCommand6.ExecuteNonQuery()
        objUpdateCommand6.Dispose()


    End Sub


End Module
