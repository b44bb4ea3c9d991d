' Writes one field of one feed record to an OLE DB database through the shared connection Sim_CN,
' then can stamp that record's edit date or price date. FarmDB_Edit_Singleton_Feed turns a display
' label or column name into a column name and a table code. It then either writes the value into
' the SQL text as a literal or binds it as a parameter, and runs an UPDATE keyed by feed name,
' source, source ID and mill ID. Add_Feed_Key_Parameters adds those four keys. It has to run after
' any value parameter, because OLE DB binds ? placeholders by position and ignores parameter
' names. A label with no matching Case leaves the database untouched.
Imports System.Data.OleDb
Imports JALNENEX.cattle

Partial Module mod_Farm_DB_Functions

#Region "Feed Inventory Functions"


#Region "Farm Feeds DB Functions"



    ''' <summary>
    ''' Edit a singleton feed for the FarmFeeds table
    ''' </summary>
    ''' <param name="FeedName">Name of the feed</param>
    ''' <param name="Source">Source of the feed</param>
    ''' <param name="SourceID">ID from the source</param>
    ''' <param name="Mill_ID">Miller ID</param>
    ''' <param name="Variable">Variable To Edit</param>
    ''' <param name="Val">New value</param>
    ''' <param name="Update_Date">A boolean that indicates whether to update the "LastEditedBy Date"</param>
    ''' <remarks></remarks>
    Public Sub FarmDB_Edit_Singleton_Feed(ByVal FeedName As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String, ByVal Variable As String, ByVal Val As Object, Optional ByVal Update_Date As Boolean = True)

        ' Holds the SQL text of the table UPDATE, then is reused for the stamp UPDATE when
        ' Update_Date is True.
        Dim cmd As String = ""

        ' Every Case except Case Else assigns this column name, and Case Else leaves the method.
        ' So Varname is always set before either the table write or the stamp step reads it.
        Dim Varname As String
        ' Starts as the plain text of Val. Cases that need a quoted string or a #date# literal
        ' overwrite it. Comparing it with CStr(Val) later tells the write step whether to bind the
        ' value or put the literal into the SQL.
        Dim newvalue As String = CStr(Val)
        ' Table code set by the Case. -1 means no table write (stamp only), 0 is FarmFeeds, 1 to 4
        ' are FeedData1 to FeedData4, and 5 is Default_Opt_and_Amounts. The default of 0 is never
        ' used, because every Case that does not exit assigns a code.
        Dim DataType As Integer = 0
        ' Default name written to LastEditedBy by the stamp step. It is replaced only when the
        ' edited field is LastEditedBy itself.
        Dim UserName As String = My.Settings.UserName
        ' Default stamp values, built as Access-style #...# date literals from the current time.
        ' They go straight into the stamp SQL, not through a parameter.
        Dim Start_Date As String = "#" & To_US_Date_Format(Now()) & "#"
        Dim Price_Date As String = "#" & To_US_Date_Format(Now()) & "#"
        ' Turns any dots in the formatted date text into slashes, so a dotted date form still
        ' reaches the SQL in slashed form inside the # delimiters. The date-literal cases below
        ' apply the same replacement.
        Start_Date = Start_Date.Replace(".", "/")
        Price_Date = Price_Date.Replace(".", "/")
        ' Chooses which stamp runs at the end. True stamps only Price_LastUpdateDate; False stamps
        ' LastUpdateDate and LastEditedBy.
        Dim IsPrice As Boolean = False
        ' Opens the shared connection only when it is Closed, and leaves it open after the method
        ' returns, so later calls reuse it. The connection is opened even when the label turns out
        ' to be unknown.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        ' Variable is matched against the listed labels, which are either grid-style captions with
        ' units or bare column names. Select Case takes the first Case whose list holds an equal
        ' string, so a label that appears twice is handled by its earlier Case.
        Select Case Variable
            ' Text fields get a quoted SQL literal, with each single quote doubled so the value
            ' cannot end the string early. For example, it's becomes 'it''s'. Because newvalue now
            ' differs from CStr(Val), the write step puts this literal into the SQL instead of
            ' binding it.
            Case "TAG_ID" ' DataID
                Varname = "TAG_ID"
                newvalue = "'" & Replace(CStr(Val), "'", "''") & "'"
                DataType = 0
            Case "Alt_ID_1" ' DataID
                Varname = "Alt_ID_1"
                newvalue = "'" & Replace(CStr(Val), "'", "''") & "'"
                DataType = 0
            Case "Alt_ID_2" ' DataID
                Varname = "Alt_ID_2"
                newvalue = "'" & Replace(CStr(Val), "'", "''") & "'"
                DataType = 0
            Case "Alt_ID_3" ' DataID
                Varname = "Alt_ID_3"
                newvalue = "'" & Replace(CStr(Val), "'", "''") & "'"
                DataType = 0
            Case "Alt_ID_4" ' DataID
                Varname = "Alt_ID_4"
                newvalue = "'" & Replace(CStr(Val), "'", "''") & "'"
                DataType = 0
            Case "Product_Type" ' DataID
                Varname = "Product_Type"
                newvalue = "'" & Replace(CStr(Val), "'", "''") & "'"
                DataType = 0
            ' The Password label writes to the PWD column of FarmFeeds, as a quoted literal like
            ' the ID fields above.
            Case "Password"
                Varname = "PWD"
                newvalue = "'" & Replace(CStr(Val), "'", "''") & "'"
                DataType = 0
            ' The value is left as plain text, so the write step either prints it as a number or
            ' binds it. IsPrice routes the stamp to Price_LastUpdateDate. Because this Case comes
            ' first, a Variable of exactly WorkingPrice always lands here, with the same column,
            ' code and flag as the captioned Case further down.
            Case "WorkingPrice"
                Varname = "WorkingPrice"
                IsPrice = True
                DataType = 0
            ' CDate throws InvalidCastException when Val cannot be read as a date, and nothing is
            ' written. With code -1 there is no table write; the stamp step puts this literal into
            ' LastUpdateDate, and only when Update_Date is True.
            Case "LastUpdateDate", "Last Update Date", "Last Update", "LastUpdate"
                Varname = "LastUpdateDate"
                newvalue = "#" & To_US_Date_Format(CDate(Val)) & "#"
                newvalue = newvalue.Replace(".", "/")
                DataType = -1
            Case "LastEditedBy", "Last Edited By", "Edited By", "EditedBy"
                Varname = "LastEditedBy"
                newvalue = "'" & Replace(CStr(Val), "'", "''") & "'"
                ' DataType -1 has no table write below. With Update_Date True, the stamp step stores
                ' the supplied name in LastEditedBy.
                DataType = -1
            ' This date literal becomes Price_Date in the stamp step, and IsPrice makes sure that
            ' stamp runs. With Update_Date False the call stores nothing.
            Case "Price_LastUpdateDate"
                Varname = "Price_LastUpdateDate"
                newvalue = "#" & To_US_Date_Format(CDate(Val)) & "#"
                newvalue = newvalue.Replace(".", "/")
                IsPrice = True
                DataType = -1
            ' FeedType goes to FeedData1 as a quoted literal. A numeric-looking value such as 5 is
            ' still written as '5', because the quoting makes BindValue False.
            Case "Feed Type", "FeedType"
                Varname = "FeedType"
                newvalue = "'" & Replace(CStr(Val), "'", "''") & "'"
                DataType = 1
            ' VaryDM keeps the plain value. A numeric value is printed into the SQL as a Single;
            ' anything else is bound as a parameter.
            Case "VaryDM", "Vary DM", "Vary DM?"
                Varname = "VaryDM"
                DataType = 1
            ' These captions are built from My.Settings.CurrencyUnits at call time. A caption only
            ' matches when its currency text equals the current setting; the bare BasePrice name
            ' always matches.
            Case "Base Price (" & My.Settings.CurrencyUnits & "/MT)", "Base Price (" & My.Settings.CurrencyUnits & "/ton)", "BasePrice"
                Varname = "BasePrice"
                DataType = 1
                IsPrice = True
            ' The captioned working-price labels join the bare WorkingPrice name here. Both reach
            ' FarmFeeds with the price stamp.
            Case "Working Price (" & My.Settings.CurrencyUnits & "/MT)", "Working Price (" & My.Settings.CurrencyUnits & "/ton)", "WorkingPrice"
                Varname = "WorkingPrice"
                DataType = 0
                IsPrice = True
            ' Written to FarmFeeds and, like the other price fields, stamps Price_LastUpdateDate,
            ' not LastEditedBy.
            Case "Independent Working Price", "IndependentWorkingPrice"
                Varname = "IndependentWorkingPrice"
                DataType = 0
                IsPrice = True
            ' The inventory and usage fields go to FarmFeeds with IsPrice False. With Update_Date
            ' True, an edit here refreshes LastUpdateDate and LastEditedBy.
            Case "Inventory Amount"
                Varname = "InventoryAmount"
                DataType = 0
            Case "Inventory Days"
                Varname = "InventoryDays"
                DataType = 0
            Case "Shrink Percentage"
                Varname = "ShrinkPercentage"
                DataType = 0
            Case "Minimum Percentage Used"
                Varname = "MinPercentageUsed"
                DataType = 0
            Case "Notes"
                Varname = "Notes"
                newvalue = "'" & Replace(CStr(Val), "'", "''") & "'"
                DataType = 0
            Case "Purchased", "Purchased?"
                Varname = "Purchased"
                DataType = 1
            Case "OnFarm", "OnFarm?", "On Farm", "On Farm?"
                Varname = "OnFarm"
                DataType = 1
            Case "Available", "Available?"
                Varname = "Available"
                DataType = 1
            Case "Density", "Density (kg/cu. m)", "Density (lbs/cu. ft)"
                Varname = "Density"
                DataType = 1
            ' Any of the four data-source spellings writes a quoted literal into FeedData1.
            Case "Feed Data Source", "Data Source", "FeedDataSource", "DataSource"
                Varname = "FeedDataSource"
                newvalue = "'" & Replace(CStr(Val), "'", "''") & "'"
                DataType = 1
            ' Lab and LabSampleID are quoted text in FeedData1, even when the sample ID looks
            ' numeric.
            Case "Lab"
                Varname = "Lab"
                newvalue = "'" & Replace(CStr(Val), "'", "''") & "'"
                DataType = 1
            Case "LabSampleID"
                Varname = "LabSampleID"
                newvalue = "'" & Replace(CStr(Val), "'", "''") & "'"
                DataType = 1
            Case "LabSubmissionDate"
                Varname = "LabSubmissionDate"
                ' IsPrice stays False here, so saving this date stamps LastUpdateDate and
                ' LastEditedBy. The # literal is embedded in the SQL text.
                newvalue = "#" & To_US_Date_Format(CDate(Val)) & "#"
                newvalue = newvalue.Replace(".", "/")
                IsPrice = False
                DataType = 1

            ' Code 5 sends the composite bounds and the per-ration default and optimisation limits
            ' to Default_Opt_and_Amounts. All of them keep the plain value.
            Case "MinCompAmt", "Min Composite Amt"
                Varname = "MinCompAmt"
                DataType = 5
            Case "MaxCompAmt", "Max Composite Amt"
                Varname = "MaxCompAmt"
                DataType = 5

            Case "LDC_DefaultAmt"
                Varname = "LDC_DefaultAmt"
                DataType = 5
            Case "LBC_DefaultAmt"
                Varname = "LBC_DefaultAmt"
                DataType = 5
            Case "DC_DefaultAmt"
                Varname = "DC_DefaultAmt"
                DataType = 5
            Case "RH_DefaultAmt"
                Varname = "RH_DefaultAmt"
                DataType = 5
            Case "GF_DefaultAmt"
                Varname = "GF_DefaultAmt"
                DataType = 5
            Case "DP_DefaultAmt"
                Varname = "DP_DefaultAmt"
                DataType = 5
            Case "LDC_Opt_Min"
                Varname = "LDC_Opt_Min"
                DataType = 5
            Case "LDC_Opt_Max"
                Varname = "LDC_Opt_Max"
                DataType = 5
            Case "LBC_Opt_Min"
                Varname = "LBC_Opt_Min"
                DataType = 5
            Case "LBC_Opt_Max"
                Varname = "LBC_Opt_Max"
                DataType = 5
            Case "DC_Opt_Min"
                Varname = "DC_Opt_Min"
                DataType = 5
            Case "DC_Opt_Max"
                Varname = "DC_Opt_Max"
                DataType = 5
            Case "RH_Opt_Min"
                Varname = "RH_Opt_Min"
                DataType = 5
            Case "RH_Opt_Max"
                Varname = "RH_Opt_Max"
                DataType = 5
            Case "GF_Opt_Min"
                Varname = "GF_Opt_Min"
                DataType = 5
            Case "GF_Opt_Max"
                Varname = "GF_Opt_Max"
                DataType = 5
            Case "DP_Opt_Min"
                Varname = "DP_Opt_Min"
                DataType = 5
            Case "DP_Opt_Max"
                Varname = "DP_Opt_Max"
                DataType = 5

            ' Code 2 fields go to FeedData2. None of these Cases rewrites newvalue, so BindValue
            ' is always True for them. A numeric value is printed as a Single, and anything else
            ' is bound.
            Case "DM (%)", "DM"
                Varname = "DM"
                DataType = 2
            Case "Conc (%DM)", "Conc"
                Varname = "Conc"
                DataType = 2
            Case "Forage (%DM)", "Forage"
                Varname = "Forage"
                DataType = 2
            Case "CP (%DM)", "CP"
                Varname = "CP"
                DataType = 2
            Case "SP (%CP)", "SP"
                Varname = "SP"
                DataType = 2
            Case "NPN (%SP)", "NPN"
                Varname = "NPN"
                DataType = 2
            Case "ADIP (%CP)", "ADIP"
                Varname = "ADIP"
                DataType = 2
            Case "NDIP (%CP)", "NDIP"
                Varname = "NDIP"
                DataType = 2
            Case "NFC (%DM)", "NFC"
                Varname = "NFC"
                DataType = 2
            Case "Acetic (%DM)", "Acetic"
                Varname = "Acetic"
                DataType = 2
            Case "Propionic (%DM)", "Propionic"
                Varname = "Propionic"
                DataType = 2
            Case "Butyric (%DM)", "Butyric"
                Varname = "Butyric"
                DataType = 2
            Case "Lactic (%DM)", "Lactic"
                Varname = "Lactic"
                DataType = 2
            ' The label OtherOas differs in case from the column OtherOAs it writes.
            Case "Other OAs (%DM)", "OtherOas"
                Varname = "OtherOAs"
                DataType = 2
            Case "Sugar (%DM)", "Sugar"
                Varname = "Sugar"
                DataType = 2
            Case "Starch (%DM)", "Starch"
                Varname = "Starch"
                DataType = 2
            Case "Soluble Fiber (%DM)", "SolFiber"
                Varname = "SolFiber"
                DataType = 2
            Case "ADF (%DM)", "ADF"
                Varname = "ADF"
                DataType = 2
            Case "NDF (%DM)", "NDF"
                Varname = "NDF"
                DataType = 2
            ' Four spellings, including the pef labels, all write the peNDF column.
            Case "peNDF (%NDF)", "peNDF", "pef", "pef (%)"
                Varname = "peNDF"
                DataType = 2
            Case "Lignin (%NDF)", "Lignin"
                Varname = "Lignin"
                DataType = 2
            Case "Ash (%DM)", "Ash"
                Varname = "Ash"
                DataType = 2
            Case "Level-1 RUP-1X (%CP)", "L1_RUP_1X"
                Varname = "L1_RUP_1X"
                DataType = 2
            Case "Ether Extract (%DM)", "EE"
                Varname = "EE"
                DataType = 2
            Case "TFA (%EE)", "TFA_EE"
                Varname = "TFA_EE"
                DataType = 2
            Case "TFA (%DM)", "TFA_DM"
                Varname = "TFA_DM"
                DataType = 2
            Case "Glycerol (%DM)", "Glycerol"
                Varname = "Glycerol"
                DataType = 2
            Case "Pigment (%DM)", "Pigment"
                Varname = "Pigment"
                DataType = 2
            Case "C12:0 (%TFA)", "C12_0"
                Varname = "C12_0"
                DataType = 2
            Case "C14:0 (%TFA)", "C14_0"
                Varname = "C14_0"
                DataType = 2
            Case "C16:0 (%TFA)", "C16_0"
                Varname = "C16_0"
                DataType = 2
            Case "C16:1 (%TFA)", "C16_1"
                Varname = "C16_1"
                DataType = 2
            Case "C18:0 (%TFA)", "C18_0"
                Varname = "C18_0"
                DataType = 2
            Case "C18:1 Trans (%TFA)", "C18_1_Trans"
                Varname = "C18_1_Trans"
                DataType = 2
            Case "C18:1 Cis (%TFA)", "C18_1_Cis"
                Varname = "C18_1_Cis"
                DataType = 2
            Case "C18:2 (%TFA)", "C18_2"
                Varname = "C18_2"
                DataType = 2
            Case "C18:3 (%TFA)", "C18_3"
                Varname = "C18_3"
                DataType = 2
            Case "C18:4 (%TFA)", "C18_4"
                Varname = "C18_4"
                DataType = 2
            Case "DHA", "DHA (%TFA)"
                Varname = "DHA"
                DataType = 2
            Case "EPA", "EPA (%TFA)"
                Varname = "EPA"
                DataType = 2
            Case "DPA", "DPA (%TFA)"
                Varname = "DPA"
                DataType = 2
            ' Four spellings with and without a space or unit all write the OtherLipid column.
            Case "Other Lipid (%TFA)", "Other Lipid", "OtherLipid (%TFA)", "OtherLipid"
                Varname = "OtherLipid"
                DataType = 2
            Case "CHO-A1 kd (%/hr)", "CHO_A1_kd"
                Varname = "CHO_A1_kd"
                DataType = 2
            Case "CHO-A2 kd (%/hr)", "CHO_A2_kd"
                Varname = "CHO_A2_kd"
                DataType = 2
            Case "CHO-A3 kd (%/hr)", "CHO_A3_kd"
                Varname = "CHO_A3_kd"
                DataType = 2
            Case "CHO-A4 kd (%/hr)", "CHO_A4_kd"
                Varname = "CHO_A4_kd"
                DataType = 2
            Case "CHO-B1 kd (%/hr)", "CHO_B1_kd"
                Varname = "CHO_B1_kd"
                DataType = 2
            Case "CHO-B2 kd (%/hr)", "CHO_B2_kd"
                Varname = "CHO_B2_kd"
                DataType = 2
            Case "CHO-B3 kd (%/hr)", "CHO_B3_kd"
                Varname = "CHO_B3_kd"
                DataType = 2

            Case "CHO-C kd (%/hr)", "CHO_C_kd"
                Varname = "CHO_C_kd"
                DataType = 2
            ' The Prt labels map to columns spelled with Prot, so Prt_A_kd writes Prot_A_kd. The
            ' same holds for the Prt ID labels below.
            Case "Prt-A kd (%/hr)", "Prt_A_kd"
                Varname = "Prot_A_kd"
                DataType = 2
            Case "Prt-B1 kd (%/hr)", "Prt_B1_kd"
                Varname = "Prot_B1_kd"
                DataType = 2
            Case "Prt-B2 kd (%/hr)", "Prt_B2_kd"
                Varname = "Prot_B2_kd"
                DataType = 2
            Case "Prt-B3 kd (%/hr)", "Prt_B3_kd"
                Varname = "Prot_B3_kd"
                DataType = 2
            Case "Prt-C kd (%/hr)", "Prt_C_kd"
                Varname = "Prot_C_kd"
                DataType = 2
            Case "Lipolysis Rate (%/hr)", "LipolysisRate"
                Varname = "LipolysisRate"
                DataType = 2
            Case "Adjustment Factor", "AdjFactor"
                Varname = "AdjFactor"
                DataType = 2
            Case "CHO-A1 ID (%DM)", "CHO_A1_ID"
                Varname = "CHO_A1_ID"
                DataType = 2
            Case "CHO-A2 ID (%DM)", "CHO_A2_ID"
                Varname = "CHO_A2_ID"
                DataType = 2
            Case "CHO-A3 ID (%DM)", "CHO_A3_ID"
                Varname = "CHO_A3_ID"
                DataType = 2
            Case "CHO-A4 ID (%DM)", "CHO_A4_ID"
                Varname = "CHO_A4_ID"
                DataType = 2
            Case "CHO-B1 ID (%DM)", "CHO_B1_ID"
                Varname = "CHO_B1_ID"
                DataType = 2
            Case "CHO-B2 ID (%DM)", "CHO_B2_ID"
                Varname = "CHO_B2_ID"
                DataType = 2
            Case "CHO-B3 ID (%DM)", "CHO_B3_ID"
                Varname = "CHO_B3_ID"
                DataType = 2

            Case "CHO-C ID (%DM)", "CHO_C_ID"
                Varname = "CHO_C_ID"
                DataType = 2
            ' As with the rate labels, a Prt label writes the matching Prot column.
            Case "Prt-A ID (%DM)", "Prt_A_ID"
                Varname = "Prot_A_ID"
                DataType = 2
            Case "Prt-B1 ID (%DM)", "Prt_B1_ID"
                Varname = "Prot_B1_ID"
                DataType = 2
            Case "Prt-B2 ID (%DM)", "Prt_B2_ID"
                Varname = "Prot_B2_ID"
                DataType = 2
            Case "Prt-B3 ID (%DM)", "Prt_B3_ID"
                Varname = "Prot_B3_ID"
                DataType = 2
            Case "Prt-C ID (%DM)", "Prt_C_ID"
                Varname = "Prot_C_ID"
                DataType = 2
            Case "Fat ID (%DM)", "Fat_ID"
                Varname = "Fat_ID"
                DataType = 2
            Case "Ash ID (%DM)", "Ash_ID"
                Varname = "Ash_ID"
                DataType = 2
            Case "C12:0 ID (%DM)", "C12_0_ID"
                Varname = "C12_0_ID"
                DataType = 2
            Case "C14:0 ID (%DM)", "C14_0_ID"
                Varname = "C14_0_ID"
                DataType = 2
            Case "C16:0 ID (%DM)", "C16_0_ID"
                Varname = "C16_0_ID"
                DataType = 2
            Case "C16:1 ID (%DM)", "C16_1_ID"
                Varname = "C16_1_ID"
                DataType = 2
            Case "C18:0 ID (%DM)", "C18_0_ID"
                Varname = "C18_0_ID"
                DataType = 2
            Case "C18:1 Trans ID (%DM)", "C18_1_Trans_ID"
                Varname = "C18_1_Trans_ID"
                DataType = 2
            Case "C18:1 Cis ID (%DM)", "C18_1_Cis_ID"
                Varname = "C18_1_Cis_ID"
                DataType = 2
            Case "C18:2 ID (%DM)", "C18_2_ID"
                Varname = "C18_2_ID"
                DataType = 2
            Case "C18:3 ID (%DM)", "C18_3_ID"
                Varname = "C18_3_ID"
                DataType = 2
            Case "C18:4 ID (%DM)", "C18_4_ID"
                Varname = "C18_4_ID"
                DataType = 2
            Case "DHA ID (%DM)", "DHA_ID"
                Varname = "DHA_ID"
                DataType = 2
            Case "EPA ID (%DM)", "EPA_ID"
                Varname = "EPA_ID"
                DataType = 2
            Case "DPA ID (%DM)", "DPA_ID"
                Varname = "DPA_ID"
                DataType = 2
            Case "Other Lipid ID (%DM)", "OtherLipid_ID"
                Varname = "OtherLipid_ID"
                DataType = 2

            ' Matched only by its exact column name; there is no captioned form.
            Case "NEl_3X"
                Varname = "NEl_3X"
                DataType = 2

            ' Code 3 fields go to FeedData3. Like code 2, they never rewrite newvalue, so the
            ' value is either printed as a number or bound.
            Case "Ca (%DM)", "Ca"
                Varname = "Ca"
                DataType = 3
            Case "P (%DM)", "P"
                Varname = "P"
                DataType = 3
            Case "Mg (%DM)", "Mg"
                Varname = "Mg"
                DataType = 3
            Case "K (%DM)", "K"
                Varname = "K"
                DataType = 3
            Case "S (%DM)", "S"
                Varname = "S"
                DataType = 3
            Case "Na (%DM)", "Na"
                Varname = "Na"
                DataType = 3
            Case "Cl (%DM)", "Cl"
                Varname = "Cl"
                DataType = 3
            ' Ppm-based trace minerals share the same table and path as the percentage minerals
            ' above. Units appear only in the labels and are not converted.
            Case "Fe (ppm)", "Fe"
                Varname = "Fe"
                DataType = 3

            Case "Zn (ppm)", "Zn"
                Varname = "Zn"
                DataType = 3
            Case "Cu (ppm)", "Cu"
                Varname = "Cu"
                DataType = 3
            Case "Mn (ppm)", "Mn"
                Varname = "Mn"
                DataType = 3
            Case "Se (ppm)", "Se"
                Varname = "Se"
                DataType = 3
            Case "Co (ppm)", "Co"
                Varname = "Co"
                DataType = 3
            Case "I (ppm)", "I"
                Varname = "I"
                DataType = 3

            ' The per-kg and per-lb captions write the same column, and no unit conversion happens
            ' here. The stored number is whatever the caller passes.
            Case "Vit-A (KIU/kg)", "Vit-A (KIU/lb)", "VitA"
                Varname = "VitA"
                DataType = 3
            Case "Vit-D (KIU/kg)", "Vit-D (KIU/lb)", "VitD"
                Varname = "VitD"
                DataType = 3
            Case "Vit-E (IU/kg)", "Vit-E (IU/lb)", "VitE"
                Varname = "VitE"
                DataType = 3

            Case "MET (%CP)", "Met"
                Varname = "Met"
                DataType = 3
            Case "LYS (%CP)", "Lys"
                Varname = "Lys"
                DataType = 3
            Case "ARG (%CP)", "Arg"
                Varname = "Arg"
                DataType = 3
            Case "THR (%CP)", "Thr"
                Varname = "Thr"
                DataType = 3
            Case "LEU (%CP)", "Leu"
                Varname = "Leu"
                DataType = 3
            Case "ILE (%CP)", "Ile"
                Varname = "Ile"
                DataType = 3

            Case "VAL (%CP)", "Val"
                Varname = "Val"
                DataType = 3
            Case "HIS (%CP)", "His"
                Varname = "His"
                DataType = 3
            Case "PHE (%CP)", "Phe"
                Varname = "Phe"
                DataType = 3
            Case "TRP (%CP)", "Trp"
                Varname = "Trp"
                DataType = 3
            Case "Leucine (%DM)", "Leucine"
                Varname = "Leucine"
                DataType = 3
            Case "Isoleucine (%DM)", "Isoleucine"
                Varname = "Isoleucine"
                DataType = 3
            Case "Valine (%DM)", "Valine"
                Varname = "Valine"
                DataType = 3


            ' Every bioavailability label writes a column named with a _BioAvail suffix, in
            ' FeedData3.
            Case "Ca Bioavailability (g/g)", "Ca_BioAvail"
                Varname = "Ca_BioAvail"
                DataType = 3
            Case "P Bioavailability (g/g)", "P_BioAvail"
                Varname = "P_BioAvail"
                DataType = 3
            Case "Mg Bioavailability (g/g)", "Mg_BioAvail"
                Varname = "Mg_BioAvail"
                DataType = 3
            Case "K Bioavailability (g/g)", "K_BioAvail"
                Varname = "K_BioAvail"
                DataType = 3
            Case "S Bioavailability (g/g)", "S_BioAvail"
                Varname = "S_BioAvail"
                DataType = 3
            Case "Na Bioavailability (g/g)", "Na_BioAvail"
                Varname = "Na_BioAvail"
                DataType = 3
            Case "Cl Bioavailability (g/g)", "Cl_BioAvail"
                Varname = "Cl_BioAvail"
                DataType = 3
            Case "Fe Bioavailability (mg/mg)", "Fe_BioAvail"
                Varname = "Fe_BioAvail"
                DataType = 3

            Case "Zn Bioavailability (mg/mg)", "Zn_BioAvail"
                Varname = "Zn_BioAvail"
                DataType = 3
            Case "Cu Bioavailability (mg/mg)", "Cu_BioAvail"
                Varname = "Cu_BioAvail"
                DataType = 3
            Case "Mn Bioavailability (mg/mg)", "Mn_BioAvail"
                Varname = "Mn_BioAvail"
                DataType = 3
            Case "Se Bioavailability (mg/mg)", "Se_BioAvail"
                Varname = "Se_BioAvail"
                DataType = 3
            Case "Co Bioavailability (mg/mg)", "Co_BioAvail"
                Varname = "Co_BioAvail"
                DataType = 3
            Case "I Bioavailability (mg/mg)", "I_BioAvail"
                Varname = "I_BioAvail"
                DataType = 3

            Case "Vit-A Bioavailability (IU/IU)", "VitA_BioAvail"
                Varname = "VitA_BioAvail"
                DataType = 3
            Case "Vit-D Bioavailability (IU/IU)", "VitD_BioAvail"
                Varname = "VitD_BioAvail"
                DataType = 3
            Case "Vit-E Bioavailability (IU/IU)", "VitE_BioAvail"
                Varname = "VitE_BioAvail"
                DataType = 3

            ' The additive names are matched exactly. Two-word labels map to underscored columns,
            ' such as Beta Agonist to Beta_Agonist.
            Case "Monensin"
                Varname = "Monensin"
                DataType = 3
            Case "Lasalocid"
                Varname = "Lasalocid"
                DataType = 3
            Case "Decoquinate"
                Varname = "Decoquinate"
                DataType = 3
            Case "Yeast"
                Varname = "Yeast"
                DataType = 3
            Case "Beta Agonist"
                Varname = "Beta_Agonist"
                DataType = 3
            Case "Virginiamycin"
                Varname = "Virginiamycin"
                DataType = 3

            Case "Aureomycin"
                Varname = "Aureomycin"
                DataType = 3
            Case "Chlortetracycline"
                Varname = "Chlortetracycline"
                DataType = 3
            Case "Oxytetracycline"
                Varname = "Oxytetracycline"
                DataType = 3
            Case "Salinomycin"
                Varname = "Salinomycin"
                DataType = 3
            Case "Zinc Bacitracin"
                Varname = "Zinc_Bacitracin"
                DataType = 3

            Case "Niacin (%DM)", "Niacin"
                Varname = "Niacin"
                DataType = 3
            ' The ppm and %DM captions share one column, so the caller is responsible for the unit
            ' of the stored number.
            Case "Biotin (ppm)", "Biotin", "Biotin (%DM)"
                Varname = "Biotin"
                DataType = 3
            Case "Choline (ppm)", "Choline", "Choline (%DM)"
                Varname = "Choline"
                DataType = 3
            Case "Chromium (%DM)", "Chromium"
                Varname = "Chromium"
                DataType = 3
            Case "Organic Chromium (%Chromium)", "Org_Chromium"
                Varname = "Org_Chromium"
                DataType = 3
            Case "Organic Zinc (%Zn)", "Org_Zinc"
                Varname = "Org_Zinc"
                DataType = 3
            Case "Organic Copper (%Cu)", "Org_Copper"
                Varname = "Org_Copper"
                DataType = 3
            Case "Organic Manganese (%Mn)", "Org_Manganese"
                Varname = "Org_Manganese"
                DataType = 3
            Case "Organic Selenium (%Se)", "Org_Selenium"
                Varname = "Org_Selenium"
                DataType = 3
            Case "Organic Cobalt (%Co)", "Org_Cobalt"
                Varname = "Org_Cobalt"
                DataType = 3

            Case "Enzymes"
                Varname = "Enzymes"
                DataType = 3
            Case "Toxin Binders"
                Varname = "Toxin_Binders"
                DataType = 3
            Case "Flavor"
                Varname = "Flavor"
                DataType = 3
            ' The label's space becomes an underscore in the column, Inputted_DCAD1.
            Case "Inputted DCAD1"
                Varname = "Inputted_DCAD1"
                DataType = 3
            Case "Inputted DCAD2"
                Varname = "Inputted_DCAD2"
                DataType = 3

            ' Code 4 fields go to FeedData4. Almost all of them match only their exact column
            ' name, IUN Ross being the one spaced alternative.
            Case "RUP"
                Varname = "RUP"
                DataType = 4

            Case "Urea"
                Varname = "Urea"
                DataType = 4
            Case "Vegetable_Fat"
                Varname = "Vegetable_Fat"
                DataType = 4
            Case "Animal_Protein"
                Varname = "Animal_Protein"
                DataType = 4
            Case "Inputted_NEg"
                Varname = "Inputted_NEg"
                DataType = 4

            Case "Inputted_NEm"
                Varname = "Inputted_NEm"
                DataType = 4
            Case "Inputted_TDN"
                Varname = "Inputted_TDN"
                DataType = 4
            Case "Salt"
                Varname = "Salt"
                DataType = 4
            Case "Organic_Fe"
                Varname = "Organic_Fe"
                DataType = 4
            Case "Carotene"
                Varname = "Carotene"
                DataType = 4
            Case "Beta_Carotene"
                Varname = "Beta_Carotene"
                DataType = 4
            Case "Thiamine"
                Varname = "Thiamine"
                DataType = 4
            Case "Amprolium"
                Varname = "Amprolium"
                DataType = 4
            Case "Bambermycin"
                Varname = "Bambermycin"
                DataType = 4
            Case "Fenbendazole"
                Varname = "Fenbendazole"
                DataType = 4
            Case "MGA"
                Varname = "MGA"
                DataType = 4
            Case "Neomycin_Base"
                Varname = "Neomycin_Base"
                DataType = 4
            Case "Rabon"
                Varname = "Rabon"
                DataType = 4
            Case "Rumatel"
                Varname = "Rumatel"
                DataType = 4
            Case "Tylosin"
                Varname = "Tylosin"
                DataType = 4
            Case "Tilmicosin"
                Varname = "Tilmicosin"
                DataType = 4
            Case "EDDI"
                Varname = "EDDI"
                DataType = 4
            Case "Altosid"
                Varname = "Altosid"
                DataType = 4
            Case "Clarifly"
                Varname = "Clarifly"
                DataType = 4
            Case "Zilpaterol"
                Varname = "Zilpaterol"
                DataType = 4
            Case "Natural_Vit_E"
                Varname = "Natural_Vit_E"
                DataType = 4
            Case "TSI"
                Varname = "TSI"
                DataType = 4
            Case "Gosypol"
                Varname = "Gosypol"
                DataType = 4
            Case "Molybdenum"
                Varname = "Molybdenum"
                DataType = 4
            Case "Aflatoxin_B1"
                Varname = "Aflatoxin_B1"
                DataType = 4
            Case "Aflatoxin_B2"
                Varname = "Aflatoxin_B2"
                DataType = 4
            Case "Aflatoxin_G1"
                Varname = "Aflatoxin_G1"
                DataType = 4
            Case "Aflatoxin_G2"
                Varname = "Aflatoxin_G2"
                DataType = 4
            Case "Vomitoxin"
                Varname = "Vomitoxin"
                DataType = 4
            Case "DON_3_Acetyl"
                Varname = "DON_3_Acetyl"
                DataType = 4
            Case "DON_15_Acetyl"
                Varname = "DON_15_Acetyl"
                DataType = 4
            Case "Zearalenone"
                Varname = "Zearalenone"
                DataType = 4
            Case "Ochratoxin"
                Varname = "Ochratoxin"
                DataType = 4
            Case "T2"
                Varname = "T2"
                DataType = 4
            Case "Fumonisin_B1"
                Varname = "Fumonisin_B1"
                DataType = 4
            Case "Fumonisin_B2"
                Varname = "Fumonisin_B2"
                DataType = 4
            Case "Fumonisin_B3"
                Varname = "Fumonisin_B3"
                DataType = 4
            Case "Mold"
                Varname = "Mold"
                DataType = 4
            Case "Ergot"
                Varname = "Ergot"
                DataType = 4
            Case "Slaframine"
                Varname = "Slaframine"
                DataType = 4
            Case "Patulin"
                Varname = "Patulin"
                DataType = 4
            Case "Citrinin"
                Varname = "Citrinin"
                DataType = 4

            Case "P_Avail"
                Varname = "P_Avail"
                DataType = 4

            Case "uNDF"
                Varname = "uNDF"
                DataType = 4
            Case "dNDF_x"
                Varname = "dNDF_x"
                DataType = 4
            Case "dStarch2"
                Varname = "dStarch2"
                DataType = 4
            Case "dStarch7"
                Varname = "dStarch7"
                DataType = 4
            ' The digestibility fields that follow are plain values in FeedData4, on the same
            ' numeric-or-bound path as the other code 4 fields.
            Case "dNDF_In_Vitro_Hours"
                Varname = "dNDF_In_Vitro_Hours"
                DataType = 4
            Case "uNDF_For_CHO_C"
                Varname = "uNDF_For_CHO_C"
                DataType = 4
            Case "dNDF_12HR"
                Varname = "dNDF_12HR"
                DataType = 4
            Case "dNDF_30HR"
                Varname = "dNDF_30HR"
                DataType = 4
            Case "dNDF_72HR"
                Varname = "dNDF_72HR"
                DataType = 4
            Case "dNDF_120HR"
                Varname = "dNDF_120HR"
                DataType = 4
            Case "dNDF_240HR"
                Varname = "dNDF_240HR"
                DataType = 4

            ' Written through the same numeric-or-bound path. How a flag value is stored depends
            ' on what the caller passes.
            Case "Use_UN_Ross"
                Varname = "Use_UN_Ross"
                DataType = 4

            Case "RUN_Ross"
                Varname = "RUN_Ross"
                DataType = 4

            ' Both the spaced and underscored spellings write IUN_Ross.
            Case "IUN Ross", "IUN_Ross"
                Varname = "IUN_Ross"
                DataType = 4
            Case "CP_NPN"
                Varname = "CP_NPN"
                DataType = 4

            Case "BMD"
                Varname = "BMD"
                DataType = 4
            Case "Sulfamethazine"
                Varname = "Sulfamethazine"
                DataType = 4
            Case "Laidlomycin"
                Varname = "Laidlomycin"
                DataType = 4
            Case "Poloxalene"
                Varname = "Poloxalene"
                DataType = 4
            Case "Ractopamine"
                Varname = "Ractopamine"
                DataType = 4
            Case "Menadione"
                Varname = "Menadione"
                DataType = 4
            Case "Vit_C"
                Varname = "Vit_C"
                DataType = 4
            Case "Riboflavin"
                Varname = "Riboflavin"
                DataType = 4
            Case "PantothenicAcid"
                Varname = "PantothenicAcid"
                DataType = 4
            Case "Pyridoxine"
                Varname = "Pyridoxine"
                DataType = 4
            Case "FolicAcid"
                Varname = "FolicAcid"
                DataType = 4
            Case "Vit_B12"
                Varname = "Vit_B12"
                DataType = 4
            Case "Calibrate_Starch"
                Varname = "Calibrate_Starch"
                DataType = 4

            Case "Calibrate_Fiber"
                Varname = "Calibrate_Fiber"
                DataType = 4
            Case "GPN"
                Varname = "GPN"
                DataType = 4
            Case "FPN"
                Varname = "FPN"
                DataType = 4


            ' An unrecognised label writes nothing and skips the stamp step, so neither date
            ' changes. Sim_CN may already have been opened above.
            Case Else
                Exit Sub
        End Select

        ' Values that were not formatted as a literal above are passed as a command parameter
        Dim BindValue As Boolean = (newvalue = CStr(Val))

        ' BindValue is True only when the case above left newvalue as the plain CStr(Val). For
        ' example, VaryDM = "True" stays "True" and is sent as a ? parameter, while TAG_ID = "A1"
        ' became "'A1'" and goes into the SQL text as that literal. DataType -1 has no branch
        ' here, so LastUpdateDate, LastEditedBy and Price_LastUpdateDate are written only by the
        ' stamp step, and not at all when Update_Date is False.
        Select Case DataType
            ' FarmFeeds path. Quoted text, a date literal, or a non-numeric plain value takes the
            ' first branch. A plain numeric value takes the second.
            Case 0
                ' Example: Notes = 42 has a quoted newvalue of '42', so Not BindValue sends '42'
                ' into the SQL. Inventory Amount = 42 keeps BindValue True and IsNumeric True, so
                ' it goes to the Else branch as a number.
                If IsNumeric(Val) = False OrElse Not BindValue Then
                    cmd = "UPDATE FarmFeeds SET " & Varname & " = " & If(BindValue, "?", newvalue) & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
                Else
                    ' When Val passes IsNumeric and no quoted or # literal was built above, the
                    ' number itself goes into the SQL text. It is printed with the
                    ' invariant culture so the decimal mark is always a dot. On a comma-decimal
                    ' system "12,5" passes IsNumeric, CDbl gives 12.5, and the SQL gets 12.5.
                    cmd = "UPDATE FarmFeeds SET " & Varname & " = " & CDbl(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
                End If
                ' The command shares Sim_CN, which the earlier step left open.
                Dim cc As New OleDb.OleDbCommand(cmd, Sim_CN)
                ' Adds a value parameter exactly when the SQL text holds a value ?, which is when
                ' BindValue is True and Val is not numeric. That keeps the placeholder count equal
                ' to the number of parameters.
                If BindValue AndAlso IsNumeric(Val) = False Then cc.Parameters.AddWithValue("@Value", Val)
                ' The four key parameters come after the value, matching the order of the ? marks
                ' in SET ... WHERE.
                Add_Feed_Key_Parameters(cc, FeedName, Source, SourceID, Mill_ID)
                ' A key that matches no row updates zero rows without raising an error. The
                ' returned row count is not checked.
                cc.ExecuteNonQuery()
                cc.Dispose()
            ' FeedData1 uses the same rule as FarmFeeds, so the quoted text and the
            ' LabSubmissionDate literal go into the SQL as built. Numbers are printed as Single
            ' instead of Double.
            Case 1
                If IsNumeric(Val) = False OrElse Not BindValue Then
                    cmd = "UPDATE FeedData1 SET " & Varname & " = " & If(BindValue, "?", newvalue) & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
                Else
                    ' CSng keeps about seven significant digits, so 0.123456789 is written as
                    ' 0.1234568. The invariant culture keeps the dot as the decimal mark on any
                    ' system locale.
                    cmd = "UPDATE FeedData1 SET " & Varname & " = " & CSng(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
                End If
                Dim cc As New OleDb.OleDbCommand(cmd, Sim_CN)
                If BindValue AndAlso IsNumeric(Val) = False Then cc.Parameters.AddWithValue("@Value", Val)
                Add_Feed_Key_Parameters(cc, FeedName, Source, SourceID, Mill_ID)
                cc.ExecuteNonQuery()
                cc.Dispose()
            ' FeedData2 checks only IsNumeric. That is enough because every code 2 Case leaves
            ' BindValue True, so the non-numeric branch always writes a ?.
            Case 2
                If IsNumeric(Val) = False Then
                    cmd = "UPDATE FeedData2 SET " & Varname & " = " & If(BindValue, "?", newvalue) & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
                Else
                    ' The same Single rounding and invariant formatting as in FeedData1 apply.
                    cmd = "UPDATE FeedData2 SET " & Varname & " = " & CSng(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
                End If
                ' The value parameter, when present, goes ahead of the key parameters so that
                ' positional binding lines up.
                Dim cc As New OleDb.OleDbCommand(cmd, Sim_CN)
                If BindValue AndAlso IsNumeric(Val) = False Then cc.Parameters.AddWithValue("@Value", Val)
                Add_Feed_Key_Parameters(cc, FeedName, Source, SourceID, Mill_ID)
                cc.ExecuteNonQuery()
                cc.Dispose()
            ' FeedData3 path. The value is handled as in FeedData2, and the UPDATE is still keyed
            ' by the four feed fields.
            Case 3
                Dim id As String = GetFeedID(FeedName, Source, SourceID, Mill_ID)
                newvalue = CStr(Val)
                If IsNumeric(Val) = False Then
                    cmd = "UPDATE FeedData3 SET " & Varname & " = " & If(BindValue, "?", newvalue) & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
                Else
                    cmd = "UPDATE FeedData3 SET " & Varname & " = " & CSng(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
                End If
                ' The parameter order matches the FarmFeeds path: any value first, then the four
                ' keys.
                Dim cc As New OleDb.OleDbCommand(cmd, Sim_CN)
                If BindValue AndAlso IsNumeric(Val) = False Then cc.Parameters.AddWithValue("@Value", Val)
                Add_Feed_Key_Parameters(cc, FeedName, Source, SourceID, Mill_ID)
                cc.ExecuteNonQuery()
                cc.Dispose()

            ' FeedData4 path, the same as FeedData3: a non-numeric value is bound and a numeric
            ' one is printed as a Single.
            Case 4
                Dim id As String = GetFeedID(FeedName, Source, SourceID, Mill_ID)
                newvalue = CStr(Val)
                If IsNumeric(Val) = False Then
                    cmd = "UPDATE FeedData4 SET " & Varname & " = " & If(BindValue, "?", newvalue) & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
                Else
                    cmd = "UPDATE FeedData4 SET " & Varname & " = " & CSng(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
                End If
                ' As above, the ? for the value precedes the four key ?s in both the SQL and the
                ' parameter list.
                Dim cc As New OleDb.OleDbCommand(cmd, Sim_CN)
                If BindValue AndAlso IsNumeric(Val) = False Then cc.Parameters.AddWithValue("@Value", Val)
                Add_Feed_Key_Parameters(cc, FeedName, Source, SourceID, Mill_ID)
                cc.ExecuteNonQuery()
                cc.Dispose()
            ' Default_Opt_and_Amounts path, the same as the FeedData2 to FeedData4 paths.
            Case 5
                If IsNumeric(Val) = False Then
                    cmd = "UPDATE Default_Opt_and_Amounts SET " & Varname & " = " & If(BindValue, "?", newvalue) & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
                Else
                    cmd = "UPDATE Default_Opt_and_Amounts SET " & Varname & " = " & CSng(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
                End If
                ' Built on the same shared connection. It is disposed right after it runs, as the
                ' other paths do.
                Dim cc As New OleDb.OleDbCommand(cmd, Sim_CN)
                If BindValue AndAlso IsNumeric(Val) = False Then cc.Parameters.AddWithValue("@Value", Val)
                Add_Feed_Key_Parameters(cc, FeedName, Source, SourceID, Mill_ID)
                cc.ExecuteNonQuery()
                cc.Dispose()
        End Select

        ' The stamp step runs after any table write. For code -1 fields it is the only write.
        If Update_Date Then
            Dim c As OleDb.OleDbCommand
            ' Non-price edits record both when the change was made and who made it.
            If IsPrice = False Then
                ' An explicit LastUpdateDate edit replaces the current-time default with the
                ' caller's date literal. In that case the stamp is the edit itself.
                If Varname = "LastUpdateDate" Then
                    Start_Date = newvalue
                End If
                ' Likewise, an edit of LastEditedBy stores the supplied name.
                If Varname = "LastEditedBy" Then UserName = CStr(Val)
                ' The date goes into the SQL text as a literal, while LastEditedBy and the four
                ' keys are bound. So the LastEditedBy parameter has to be added first.
                cmd = "UPDATE FarmFeeds SET LastUpdateDate = " & Start_Date & ", LastEditedBy = ? WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
                c = New OleDb.OleDbCommand(cmd, Sim_CN)
                ' A Nothing user name is stored as an empty string.
                c.Parameters.AddWithValue("@LastEditedBy", If(UserName, ""))
            Else
                ' Price edits stamp only the price date. LastUpdateDate and LastEditedBy stay
                ' unchanged.
                If Varname = "Price_LastUpdateDate" Then
                    Price_Date = newvalue
                End If
                ' An explicit Price_LastUpdateDate edit writes the caller's literal here; other
                ' price fields get the current time.
                cmd = "UPDATE FarmFeeds SET Price_LastUpdateDate = " & Price_Date & " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
                c = New OleDb.OleDbCommand(cmd, Sim_CN)
            End If
            ' In the price branch the keys are the only parameters. In the other branch they
            ' follow LastEditedBy; both match their SQL.
            Add_Feed_Key_Parameters(c, FeedName, Source, SourceID, Mill_ID)
            ' Like the table write, a key that matches no FarmFeeds row changes nothing and raises
            ' no error.
            c.ExecuteNonQuery()
            c.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Adds the feed key values, in the order of the WHERE clause, as command parameters
    ''' </summary>
    Private Sub Add_Feed_Key_Parameters(ByVal cc As OleDb.OleDbCommand, ByVal FeedName As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String)
        ' Parameters are added in the order FeedName, Source, SourceID, Mill_ID, which every WHERE
        ' clause here expects. OLE DB ignores the names and binds by position. A Nothing key
        ' becomes an empty string, so it matches rows whose key field is empty text.
        cc.Parameters.AddWithValue("@FeedName", If(FeedName, ""))
        cc.Parameters.AddWithValue("@Source", If(Source, ""))
        cc.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
        cc.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))
    End Sub


#End Region

#End Region

End Module
