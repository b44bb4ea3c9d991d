' Writes one field of one composite feed record, then stamps the record's edit date or price date.
' The edit method turns the caller's field label into a column name and a table number. It builds
' the SQL literal for the value and runs an UPDATE on CompositeFeeds or on one of
' CompositeFeedData1 to CompositeFeedData4, over the shared connection Sim_CN. Every statement
' finds the record by the same four strings: FeedName, FeedSource, FeedSourceID and FeedMill_ID. A
' second UPDATE on CompositeFeeds then records who changed the feed and when, or when its price
' changed. The private helper supplies the default literal that flag fields and non-numeric values
' fall back on.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls ' not absolutely needed, but handy!

Imports System.Data.OleDb

Imports FarPoint.Win
Imports FarPoint.Win.Spread

Partial Module mod_Farm_DB_Functions


#Region "FARM DATABASE FUNCTIONS - Edit Multiple Composite Feeds At Once - used in Multiple_Edit_DBs"


    ''' <summary>
    ''' Takes the record key, a field label and the new value, and runs at most two UPDATE
    ''' statements. The first goes to the table that holds the column. The second is a stamp on
    ''' CompositeFeeds, run only when Update_Date is True. Each call handles one field, so editing
    ''' several fields of several feeds takes one call per field per feed. Val is an Object so it
    ''' can carry text, numbers, dates or flags, and each case decides how it becomes SQL. A label
    ''' that matches no case returns without writing anything.
    ''' </summary>
    Public Sub FarmDB_Edit_Multiple_Composite_Singleton_Feeds(ByVal FeedName As String, _
                                                              ByVal FeedSource As String, _
                                                              ByVal FeedSourceID As String, _
                                                              ByVal FeedMill_ID As String, _
                                                              ByVal Variable As String, _
                                                              ByVal Val As Object, _
                                                              Optional ByVal Update_Date As Boolean = True)

        ' Holds the data UPDATE first and is then reused for the stamp statement, so each
        ' statement is executed before sSQL is overwritten.
        Dim sSQL As String = ""
        ' Every case that does not exit sets this, so it always has a value when the SQL is built.
        ' It is spliced into the statement as the column name.
        Dim DB_Variable As String
        ' This is the default literal for the value; cases that need a specific form overwrite
        ' it. It is used when Val fails IsNumeric or the column holds text, and numbers are
        ' formatted separately below.
        Dim sVal As String = Composite_Feed_SQL_Value(Val)
        ' Picks the target table further down: 0 is CompositeFeeds and 1 to 4 are
        ' CompositeFeedData1 to CompositeFeedData4. The value -1, used by the date and editor
        ' fields, matches no table case, so only the stamp can write those fields.
        Dim TableNo As Integer = 0
        ' The apostrophes in the settings user name are doubled once here because the stamp places
        ' the name between apostrophes; the text ab'c is written as 'ab''c'.
        Dim UserName As String = Replace(My.Settings.UserName, "'", "''")
        ' Today's date is built twice as a # delimited literal, so each stamp branch can swap its
        ' own copy for a supplied date without touching the other.
        Dim Today_US_String1 As String = "#" & To_US_Date_Format(Now) & "#"
        Dim Today_US_String2 As String = "#" & To_US_Date_Format(Now) & "#"
        ' Dots in the formatted date become slashes, so a date formatted with dots still forms a
        ' #.../...# literal. Every date built in this method repeats this step.
        Today_US_String1 = Today_US_String1.Replace(".", "/")
        Today_US_String2 = Today_US_String2.Replace(".", "/")
        ' Only the price cases set this flag. It decides which stamp runs at the end, not which
        ' table the field itself goes to.
        Dim Update_Price_Date As Boolean = False

        ' The apostrophes in the four key parts are doubled before the parts go between
        ' apostrophes in each WHERE clause, so a feed named Farmer's Mix is matched as 'Farmer''s
        ' Mix'. The stamp reuses these doubled values, so they must not be doubled again.
        FeedName = Replace(FeedName, "'", "''")
        FeedSource = Replace(FeedSource, "'", "''")
        FeedSourceID = Replace(FeedSourceID, "'", "''")
        FeedMill_ID = Replace(FeedMill_ID, "'", "''")


        ' The shared connection is opened only when it is closed and is never closed here, so a
        ' caller that edits many fields in a row keeps one open connection. It is opened before
        ' the label is checked, so an unknown label still leaves it open.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()


        ' Each case maps one or more accepted labels to a column name and a table number. A label
        ' is either a grid heading with units or a bare column name. Cases holding text or dates
        ' also replace the default literal, and price cases set the price stamp flag. A label must
        ' equal one of the listed strings to be written.
        Select Case Variable

            Case "Password"
                ' The label Password is stored in the PWD column of CompositeFeeds. It is always
                ' written as quoted text because PWD is in the text list below.
                DB_Variable = "PWD"
                sVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                TableNo = 0

            Case "WorkingPrice"
                ' Price fields are written to their own table like any other field, but they
                ' switch the final stamp to Price_LastUpdateDate alone.
                DB_Variable = "WorkingPrice"
                TableNo = 0
                Update_Price_Date = True

            Case "Independent Working Price", "IndependentWorkingPrice"
                ' Two spellings write the same IndependentWorkingPrice column, and both count as a
                ' price edit for the stamp.
                DB_Variable = "IndependentWorkingPrice"
                TableNo = 0
                Update_Price_Date = True

            Case "LastUpdateDate", "Last Update Date", "Last Update", "LastUpdate"
                DB_Variable = "LastUpdateDate"
                ' CDate converts the supplied value, so a value that cannot be read as a date
                ' throws here before anything is written.
                sVal = "#" & To_US_Date_Format(CDate(Val)) & "#"
                sVal = sVal.Replace(".", "/")
                TableNo = -1

            Case "LastEditedBy", "Last Edited By", "Edited By"
                DB_Variable = "LastEditedBy"
                sVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                ' With TableNo -1 and a general stamp, LastEditedBy is written only by the
                ' stamp below, which stores the Val passed in.
                TableNo = -1

            Case "Price_LastUpdateDate"  ' price update date
                ' Like LastUpdateDate, this field has no data table write. With the price flag
                ' set, the price stamp writes the supplied date into Price_LastUpdateDate. When
                ' Update_Date is False, nothing is written for it at all.
                DB_Variable = "Price_LastUpdateDate"
                sVal = "#" & To_US_Date_Format(CDate(Val)) & "#"
                sVal = sVal.Replace(".", "/")
                TableNo = -1
                Update_Price_Date = True

            Case "Unlockable"
                DB_Variable = "Unlockable"
                ' CBool turns Val into a Boolean, and assigning that to the string gives the text
                ' True or False, which is used when Val is not numeric. A value CBool cannot read,
                ' such as the text maybe, throws here.
                sVal = CBool(Val)
                TableNo = 0

            Case "Notes"
                DB_Variable = "Notes"
                sVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                TableNo = 0

            Case "Feed Type", "FeedType"
                DB_Variable = "FeedType"
                ' FeedType and the other quoted cases build their own literal instead of using the
                ' helper's, so the text True is stored as 'True' rather than as a bare flag.
                sVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                TableNo = 1

            Case "VaryDM", "Vary DM", "Vary DM?"
                ' No literal is built here, so the helper's default applies: the text True is
                ' written as the bare keyword True, and the text Yes becomes 'Yes'.
                DB_Variable = "VaryDM"
                TableNo = 1

            ' The first two labels include My.Settings.CurrencyUnits, read at each call, so with
            ' units of EUR the heading Base Price (EUR/MT) matches. If the currency setting
            ' changes, headings built with the old units no longer match and the call writes
            ' nothing.
            Case "Base Price (" & My.Settings.CurrencyUnits & "/MT)", "Base Price (" & My.Settings.CurrencyUnits & "/ton)", "BasePrice"
                DB_Variable = "BasePrice"
                TableNo = 1
                ' BasePrice lives in CompositeFeedData1, yet its stamp goes to
                ' Price_LastUpdateDate on CompositeFeeds, so one call touches two tables.
                Update_Price_Date = True

            Case "Purchased", "Purchased?"
                ' Purchased, OnFarm and Available take the helper default like VaryDM: the text
                ' True is written bare, and a number such as 1 goes through the number branch.
                DB_Variable = "Purchased"
                TableNo = 1

            Case "OnFarm", "OnFarm?", "On Farm", "On Farm?"
                DB_Variable = "OnFarm"
                TableNo = 1

            Case "Available", "Available?"
                DB_Variable = "Available"
                TableNo = 1

            Case "Density", "Density (kg/cu. m)", "Density (lbs/cu. ft)"
                ' All three labels write one Density column, and the value is stored exactly as
                ' passed. Any conversion between kg/cu. m and lbs/cu. ft must happen before this
                ' call. The same holds for the vitamin headings that come in two units.
                DB_Variable = "Density"
                TableNo = 1

            Case "Feed Data Source", "Data Source", "FeedDataSource", "DataSource"
                ' Four spellings share one text column in CompositeFeedData1.
                DB_Variable = "FeedDataSource"
                sVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                TableNo = 1

            Case "Lab"
                DB_Variable = "Lab"
                sVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                TableNo = 1


            Case "LabSampleID"
                DB_Variable = "LabSampleID"
                sVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                TableNo = 1

            Case "LabSubmissionDate"
                DB_Variable = "LabSubmissionDate"
                ' Unlike LastUpdateDate, the lab date has a data table, so it is written to
                ' CompositeFeedData1 even when Update_Date is False.
                sVal = "#" & To_US_Date_Format(CDate(Val)) & "#"
                sVal = sVal.Replace(".", "/")
                ' Update_Price_Date stays False, so a lab submission date edit refreshes
                ' LastUpdateDate and LastEditedBy.
                TableNo = 1

            Case "MinCompAmt", "Min Composite Amt"
                ' The composite amount limits, and the DefaultAmt and Opt_Min/Opt_Max pairs after
                ' them, are plain numbers in CompositeFeeds. None of them builds a literal, so a
                ' numeric value is written by the invariant-culture number branch below.
                DB_Variable = "MinCompAmt"
                TableNo = 0

            Case "MaxCompAmt", "Max Composite Amt"
                DB_Variable = "MaxCompAmt"
                TableNo = 0

            Case "LDC_DefaultAmt"
                DB_Variable = "LDC_DefaultAmt"
                TableNo = 0

            Case "LBC_DefaultAmt"
                DB_Variable = "LBC_DefaultAmt"
                TableNo = 0

            Case "DC_DefaultAmt"
                DB_Variable = "DC_DefaultAmt"
                TableNo = 0

            Case "RH_DefaultAmt"
                DB_Variable = "RH_DefaultAmt"
                TableNo = 0

            Case "GF_DefaultAmt"
                DB_Variable = "GF_DefaultAmt"
                TableNo = 0

            Case "DP_DefaultAmt"
                DB_Variable = "DP_DefaultAmt"
                TableNo = 0

            Case "LDC_Opt_Min"
                DB_Variable = "LDC_Opt_Min"
                TableNo = 0

            Case "LDC_Opt_Max"
                DB_Variable = "LDC_Opt_Max"
                TableNo = 0

            Case "LBC_Opt_Min"
                DB_Variable = "LBC_Opt_Min"
                TableNo = 0

            Case "LBC_Opt_Max"
                DB_Variable = "LBC_Opt_Max"
                TableNo = 0

            Case "DC_Opt_Min"
                DB_Variable = "DC_Opt_Min"
                TableNo = 0

            Case "DC_Opt_Max"
                DB_Variable = "DC_Opt_Max"
                TableNo = 0

            Case "RH_Opt_Min"
                DB_Variable = "RH_Opt_Min"
                TableNo = 0

            Case "RH_Opt_Max"
                DB_Variable = "RH_Opt_Max"
                TableNo = 0

            Case "GF_Opt_Min"
                DB_Variable = "GF_Opt_Min"
                TableNo = 0

            Case "GF_Opt_Max"
                DB_Variable = "GF_Opt_Max"
                TableNo = 0

            Case "DP_Opt_Min"
                DB_Variable = "DP_Opt_Min"
                TableNo = 0

            Case "DP_Opt_Max"
                DB_Variable = "DP_Opt_Max"
                TableNo = 0

            Case "TAG_ID"
                DB_Variable = "TAG_ID"
                ' TAG_ID, the Alt_ID columns and Product_Type are quoted and listed as text, so an
                ' identifier made only of digits, such as 00123, keeps its leading zeros.
                sVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                TableNo = 0

            Case "Alt_ID_1"
                DB_Variable = "Alt_ID_1"
                sVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                TableNo = 0

            Case "Alt_ID_2"
                DB_Variable = "Alt_ID_2"
                sVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                TableNo = 0

            Case "Alt_ID_3"
                DB_Variable = "Alt_ID_3"
                sVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                TableNo = 0

            Case "Alt_ID_4"
                DB_Variable = "Alt_ID_4"
                sVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                TableNo = 0

            Case "Product_Type"
                DB_Variable = "Product_Type"
                sVal = "'" & Replace(CStr(Val), "'", "''") & "'"
                TableNo = 0



                ' ======= Table 2 Absolute Value Data  ======= 

            Case "DM (%)", "DM"
                ' From here down to NEl_3X every field goes to CompositeFeedData2. Each accepts
                ' either the grid heading with its unit or the bare column name, and none of these
                ' cases builds its own literal.
                DB_Variable = "DM"
                TableNo = 2

            Case "Conc (%DM)", "Conc"
                DB_Variable = "Conc"
                TableNo = 2

            Case "Forage (%DM)", "Forage"
                DB_Variable = "Forage"
                TableNo = 2

            Case "CP (%DM)", "CP"
                DB_Variable = "CP"
                TableNo = 2

            Case "SP (%CP)", "SP"
                DB_Variable = "SP"
                TableNo = 2

            Case "NPN (%SP)", "NPN"
                DB_Variable = "NPN"
                TableNo = 2

            Case "ADIP (%CP)", "ADIP"
                DB_Variable = "ADIP"
                TableNo = 2

            Case "NDIP (%CP)", "NDIP"
                DB_Variable = "NDIP"
                TableNo = 2

                'Carbohydrates...

            Case "NFC (%DM)", "NFC"
                DB_Variable = "NFC"
                TableNo = 2

            Case "Acetic (%DM)", "Acetic"
                DB_Variable = "Acetic"
                TableNo = 2

            Case "Propionic (%DM)", "Propionic"
                DB_Variable = "Propionic"
                TableNo = 2

            Case "Butyric (%DM)", "Butyric"
                DB_Variable = "Butyric"
                TableNo = 2

            Case "Lactic (%DM)", "Lactic"
                DB_Variable = "Lactic"
                TableNo = 2

            Case "Other OAs (%DM)", "OtherOas"
                DB_Variable = "OtherOAs"
                TableNo = 2

            Case "Sugar (%DM)", "Sugar"
                DB_Variable = "Sugar"
                TableNo = 2

            Case "Starch (%DM)", "Starch"
                DB_Variable = "Starch"
                TableNo = 2

            Case "Soluble Fiber (%DM)", "SolFiber"
                DB_Variable = "SolFiber"
                TableNo = 2

            Case "ADF (%DM)", "ADF"
                DB_Variable = "ADF"
                TableNo = 2

            Case "NDF (%DM)", "NDF"
                DB_Variable = "NDF"
                TableNo = 2

            Case "peNDF (%NDF)", "peNDF", "pef", "pef (%)"
                ' Four labels, the pef spellings among them, all write the peNDF column.
                DB_Variable = "peNDF"
                TableNo = 2

            Case "Lignin (%NDF)", "Lignin"
                DB_Variable = "Lignin"
                TableNo = 2

            Case "Ash (%DM)", "Ash"
                DB_Variable = "Ash"
                TableNo = 2

            Case "Level-1 RUP-1X (%CP)", "L1_RUP_1X"
                DB_Variable = "L1_RUP_1X"
                TableNo = 2

            Case "Ether Extract (%DM)", "EE"
                DB_Variable = "EE"
                TableNo = 2

            Case "TFA (%EE)", "TFA_EE"
                DB_Variable = "TFA_EE"
                TableNo = 2

            Case "TFA (%DM)", "TFA_DM"
                DB_Variable = "TFA_DM"
                TableNo = 2

            Case "Glycerol (%DM)", "Glycerol"
                DB_Variable = "Glycerol"
                TableNo = 2

            Case "Pigment (%DM)", "Pigment"
                DB_Variable = "Pigment"
                TableNo = 2

            Case "C12-0 (%DM)", "C12_0"
                DB_Variable = "C12_0"
                TableNo = 2

            Case "C14-0 (%DM)", "C14_0"
                DB_Variable = "C14_0"
                TableNo = 2

            Case "C16-0 (%DM)", "C16_0"
                DB_Variable = "C16_0"
                TableNo = 2

            Case "C16-1 (%DM)", "C16_1"
                DB_Variable = "C16_1"
                TableNo = 2

            Case "C18-0 (%DM)", "C18_0"
                DB_Variable = "C18_0"
                TableNo = 2

            Case "C18-1-Trans (%DM)", "C18_1_Trans"
                DB_Variable = "C18_1_Trans"
                TableNo = 2

            Case "C18-1-Cis (%DM)", "C18_1_Cis"
                DB_Variable = "C18_1_Cis"
                TableNo = 2

            Case "C18-2 (%DM)", "C18_2"
                DB_Variable = "C18_2"
                TableNo = 2

            Case "C18-3 (%DM)", "C18_3"
                DB_Variable = "C18_3"
                TableNo = 2

            Case "C18-4 (%DM)", "C18_4"
                DB_Variable = "C18_4"
                TableNo = 2

            Case "DHA", "DHA (%TFA)"
                DB_Variable = "DHA"
                TableNo = 2

            Case "EPA", "EPA (%TFA)"
                DB_Variable = "EPA"
                TableNo = 2

            Case "DPA", "DPA (%TFA)"
                DB_Variable = "DPA"
                TableNo = 2

            Case "OtherLipid (%DM)", "OtherLipid"
                DB_Variable = "OtherLipid"
                TableNo = 2

            Case "CHO-A1 kd (%/hr)", "CHO_A1_kd"
                DB_Variable = "CHO_A1_kd"
                TableNo = 2

            Case "CHO-A2 kd (%/hr)", "CHO_A2_kd"
                DB_Variable = "CHO_A2_kd"
                TableNo = 2

            Case "CHO-A3 kd (%/hr)", "CHO_A3_kd"
                DB_Variable = "CHO_A3_kd"
                TableNo = 2

            Case "CHO-A4 kd (%/hr)", "CHO_A4_kd"
                DB_Variable = "CHO_A4_kd"
                TableNo = 2

            Case "CHO-B1 kd (%/hr)", "CHO_B1_kd"
                DB_Variable = "CHO_B1_kd"
                TableNo = 2

            Case "CHO-B2 kd (%/hr)", "CHO_B2_kd"
                DB_Variable = "CHO_B2_kd"
                TableNo = 2

            Case "CHO-B3 kd (%/hr)", "CHO_B3_kd"
                DB_Variable = "CHO_B3_kd"
                TableNo = 2

            Case "CHO-C kd (%/hr)", "CHO_C_kd"
                DB_Variable = "CHO_C_kd"
                TableNo = 2

            Case "Prt-A kd (%/hr)", "Prt_A_kd"
                ' Protein labels use the Prt prefix while the columns use Prot, so Prt_A_kd is
                ' written to Prot_A_kd. The Prt ID fields below are renamed the same way.
                DB_Variable = "Prot_A_kd"
                TableNo = 2

            Case "Prt-B1 kd (%/hr)", "Prt_B1_kd"
                DB_Variable = "Prot_B1_kd"
                TableNo = 2

            Case "Prt-B2 kd (%/hr)", "Prt_B2_kd"
                DB_Variable = "Prot_B2_kd"
                TableNo = 2

            Case "Prt-B3 kd (%/hr)", "Prt_B3_kd"
                DB_Variable = "Prot_B3_kd"
                TableNo = 2

            Case "Prt-C kd (%/hr)", "Prt_C_kd"
                DB_Variable = "Prot_C_kd"
                TableNo = 2

            Case "Lipolysis Rate (%/hr)", "LipolysisRate"
                DB_Variable = "LipolysisRate"
                TableNo = 2

            Case "Adjustment Factor", "AdjFactor"
                DB_Variable = "AdjFactor"
                TableNo = 2

            Case "CHO-A1 ID (%DM)", "CHO_A1_ID"
                DB_Variable = "CHO_A1_ID"
                TableNo = 2

            Case "CHO-A2 ID (%DM)", "CHO_A2_ID"
                DB_Variable = "CHO_A2_ID"
                TableNo = 2

            Case "CHO-A3 ID (%DM)", "CHO_A3_ID"
                DB_Variable = "CHO_A3_ID"
                TableNo = 2

            Case "CHO-A4 ID (%DM)", "CHO_A4_ID"
                DB_Variable = "CHO_A4_ID"
                TableNo = 2

            Case "CHO-B1 ID (%DM)", "CHO_B1_ID"
                DB_Variable = "CHO_B1_ID"
                TableNo = 2

            Case "CHO-B2 ID (%DM)", "CHO_B2_ID"
                DB_Variable = "CHO_B2_ID"
                TableNo = 2

            Case "CHO-B3 ID (%DM)", "CHO_B3_ID"
                DB_Variable = "CHO_B3_ID"
                TableNo = 2

            Case "CHO-C ID (%DM)", "CHO_C_ID"
                DB_Variable = "CHO_C_ID"
                TableNo = 2

            Case "Prt-A ID (%DM)", "Prt_A_ID"
                DB_Variable = "Prot_A_ID"
                TableNo = 2

            Case "Prt-B1 ID (%DM)", "Prt_B1_ID"
                DB_Variable = "Prot_B1_ID"
                TableNo = 2

            Case "Prt-B2 ID (%DM)", "Prt_B2_ID"
                DB_Variable = "Prot_B2_ID"
                TableNo = 2

            Case "Prt-B3 ID (%DM)", "Prt_B3_ID"
                DB_Variable = "Prot_B3_ID"
                TableNo = 2

            Case "Prt-C ID (%DM)", "Prt_C_ID"
                DB_Variable = "Prot_C_ID"
                TableNo = 2

            Case "Fat ID (%DM)", "Fat_ID"
                DB_Variable = "Fat_ID"
                TableNo = 2

            Case "Ash ID (%DM)", "Ash_ID"
                DB_Variable = "Ash_ID"
                TableNo = 2

            Case "C12-0 ID (%DM)", "C12_0_ID"
                DB_Variable = "C12_0_ID"
                TableNo = 2

            Case "C14-0 ID (%DM)", "C14_0_ID"
                DB_Variable = "C14_0_ID"
                TableNo = 2

            Case "C16-0 ID (%DM)", "C16_0_ID"
                DB_Variable = "C16_0_ID"
                TableNo = 2

            Case "C16-1 ID (%DM)", "C16_1_ID"
                DB_Variable = "C16_1_ID"
                TableNo = 2

            Case "C18-0 ID (%DM)", "C18_0_ID"
                DB_Variable = "C18_0_ID"
                TableNo = 2

            Case "C18-1-Trans ID (%DM)", "C18_1_Trans_ID"
                DB_Variable = "C18_1_Trans_ID"
                TableNo = 2

            Case "C18-1-Cis ID (%DM)", "C18_1_Cis_ID"
                DB_Variable = "C18_1_Cis_ID"
                TableNo = 2

            Case "C18-2 ID (%DM)", "C18_2_ID"
                DB_Variable = "C18_2_ID"
                TableNo = 2

            Case "C18-3 ID (%DM)", "C18_3_ID"
                DB_Variable = "C18_3_ID"
                TableNo = 2

            Case "C18-4 ID (%DM)", "C18_4_ID"
                DB_Variable = "C18_4_ID"
                TableNo = 2

            Case "DHA ID (%DM)", "DHA_ID"
                DB_Variable = "DHA_ID"
                TableNo = 2

            Case "EPA ID (%DM)", "EPA_ID"
                DB_Variable = "EPA_ID"
                TableNo = 2

            Case "DPA ID (%DM)", "DPA_ID"
                DB_Variable = "DPA_ID"
                TableNo = 2

            Case "Other Lipid ID (%DM)", "OtherLipid_ID"
                DB_Variable = "OtherLipid_ID"
                TableNo = 2

            Case "NEl_3X"
                ' This field accepts only its column name.
                DB_Variable = "NEl_3X"
                TableNo = 2


                '  ========== Table 3 Absolute Value Data ==========

            Case "Ca (%DM)", "Ca"
                ' From here to Inputted DCAD2 every field goes to CompositeFeedData3.
                DB_Variable = "Ca"
                TableNo = 3

            Case "P (%DM)", "P"
                DB_Variable = "P"
                TableNo = 3

            Case "Mg (%DM)", "Mg"
                DB_Variable = "Mg"
                TableNo = 3


            Case "K (%DM)", "K"
                DB_Variable = "K"
                TableNo = 3

            Case "S (%DM)", "S"
                DB_Variable = "S"
                TableNo = 3

            Case "Na (%DM)", "Na"
                DB_Variable = "Na"
                TableNo = 3

            Case "Cl (%DM)", "Cl"
                DB_Variable = "Cl"
                TableNo = 3

            Case "Fe (ppm)", "Fe"
                DB_Variable = "Fe"
                TableNo = 3

            Case "Zn (ppm)", "Zn"
                DB_Variable = "Zn"
                TableNo = 3

            Case "Cu (ppm)", "Cu"
                DB_Variable = "Cu"
                TableNo = 3

            Case "Mn (ppm)", "Mn"
                DB_Variable = "Mn"
                TableNo = 3

            Case "Se (ppm)", "Se"
                DB_Variable = "Se"
                TableNo = 3

            Case "Co (ppm)", "Co"
                DB_Variable = "Co"
                TableNo = 3

            Case "I (ppm)", "I"
                DB_Variable = "I"
                TableNo = 3

            Case "Vit-A (KIU/kg)", "Vit-A (KIU/lb)", "VitA"
                ' The per kg and per lb headings both write one VitA column, and the number is
                ' stored as passed, whichever unit the heading names.
                DB_Variable = "VitA"
                TableNo = 3

            Case "Vit-D (KIU/kg)", "Vit-D (KIU/lb)", "VitD"
                DB_Variable = "VitD"
                TableNo = 3


            Case "Vit-E (IU/kg)", "Vit-E (IU/lb)", "VitE"
                DB_Variable = "VitE"
                TableNo = 3

            Case "MET (%CP)", "Met"
                DB_Variable = "Met"
                TableNo = 3

            Case "LYS (%CP)", "Lys"
                DB_Variable = "Lys"
                TableNo = 3

            Case "ARG (%CP)", "Arg"
                DB_Variable = "Arg"
                TableNo = 3

            Case "THR (%CP)", "Thr"
                DB_Variable = "Thr"
                TableNo = 3

            Case "LEU (%CP)", "Leu"
                DB_Variable = "Leu"
                TableNo = 3

            Case "ILE (%CP)", "Ile"
                DB_Variable = "Ile"
                TableNo = 3

            Case "VAL (%CP)", "Val"
                DB_Variable = "Val"
                TableNo = 3

            Case "HIS (%CP)", "His"
                DB_Variable = "His"
                TableNo = 3

            Case "PHE (%CP)", "Phe"
                DB_Variable = "Phe"
                TableNo = 3

            Case "TRP (%CP)", "Trp"
                DB_Variable = "Trp"
                TableNo = 3

            Case "Leucine (%DM)", "Leucine"
                DB_Variable = "Leucine"
                TableNo = 3

            Case "Isoleucine (%DM)", "Isoleucine"
                DB_Variable = "Isoleucine"
                TableNo = 3

            Case "Valine (%DM)", "Valine"
                DB_Variable = "Valine"
                TableNo = 3


            Case "Ca Bioavailability (%)", "Ca_BioAvail"
                DB_Variable = "Ca_BioAvail"
                TableNo = 3

            Case "P Bioavailability (%)", "P_BioAvail"
                DB_Variable = "P_BioAvail"
                TableNo = 3

            Case "Mg Bioavailability (%)", "Mg_BioAvail"
                DB_Variable = "Mg_BioAvail"
                TableNo = 3

            Case "K Bioavailability (%)", "K_BioAvail"
                DB_Variable = "K_BioAvail"
                TableNo = 3

            Case "S Bioavailability (%)", "S_BioAvail"
                DB_Variable = "S_BioAvail"
                TableNo = 3

            Case "Na Bioavailability (%)", "Na_BioAvail"
                DB_Variable = "Na_BioAvail"
                TableNo = 3


            Case "Cl Bioavailability (%)", "Cl_BioAvail"
                DB_Variable = "Cl_BioAvail"
                TableNo = 3

            Case "Fe Bioavailability (%)", "Fe_BioAvail"
                DB_Variable = "Fe_BioAvail"
                TableNo = 3

            Case "Zn Bioavailability (%)", "Zn_BioAvail"
                DB_Variable = "Zn_BioAvail"
                TableNo = 3


            Case "Cu Bioavailability (%)", "Cu_BioAvail"
                DB_Variable = "Cu_BioAvail"
                TableNo = 3

            Case "Mn Bioavailability (%)", "Mn_BioAvail"
                DB_Variable = "Mn_BioAvail"
                TableNo = 3

            Case "Se Bioavailability (%)", "Se_BioAvail"
                DB_Variable = "Se_BioAvail"
                TableNo = 3

            Case "Co Bioavailability (%)", "Co_BioAvail"
                DB_Variable = "Co_BioAvail"
                TableNo = 3

            Case "I Bioavailability (%)", "I_BioAvail"
                DB_Variable = "I_BioAvail"
                TableNo = 3


            Case "Vit-A Bioavailability (%)", "VitA_BioAvail"
                DB_Variable = "VitA_BioAvail"
                TableNo = 3

            Case "Vit-D Bioavailability (%)", "VitD_BioAvail"
                DB_Variable = "VitD_BioAvail"
                TableNo = 3

            Case "Vit-E Bioavailability (%)", "VitE_BioAvail"
                DB_Variable = "VitE_BioAvail"
                TableNo = 3

            Case "Monensin"
                DB_Variable = "Monensin"
                TableNo = 3

            Case "Lasalocid"
                DB_Variable = "Lasalocid"
                TableNo = 3

            Case "Decoquinate"
                DB_Variable = "Decoquinate"
                TableNo = 3

            Case "Yeast"
                DB_Variable = "Yeast"
                TableNo = 3

            Case "Beta Agonist"
                ' The label has a space where the column has an underscore, as with Zinc
                ' Bacitracin, Toxin Binders and the Inputted DCAD fields.
                DB_Variable = "Beta_Agonist"
                TableNo = 3


            Case "Virginiamycin"
                DB_Variable = "Virginiamycin"
                TableNo = 3

            Case "Aureomycin"
                DB_Variable = "Aureomycin"
                TableNo = 3


            Case "Chlortetracycline"
                DB_Variable = "Chlortetracycline"
                TableNo = 3

            Case "Oxytetracycline"
                DB_Variable = "Oxytetracycline"
                TableNo = 3

            Case "Salinomycin"
                DB_Variable = "Salinomycin"
                TableNo = 3

            Case "Zinc Bacitracin"
                DB_Variable = "Zinc_Bacitracin"
                TableNo = 3

                ' Additional Properties
            Case "Niacin (%DM)", "Niacin"
                DB_Variable = "Niacin"
                TableNo = 3

            Case "Biotin (ppm)", "Biotin", "Biotin (%DM)"
                ' Biotin accepts both a ppm and a %DM heading, as does Choline, and each pair
                ' writes a single column.
                DB_Variable = "Biotin"
                TableNo = 3

            Case "Choline (ppm)", "Choline", "Choline (%DM)"
                DB_Variable = "Choline"
                TableNo = 3

            Case "Chromium (%DM)", "Chromium"
                DB_Variable = "Chromium"
                TableNo = 3

            Case "Organic Chromium (%Chromium)", "Org_Chromium"
                DB_Variable = "Org_Chromium"
                TableNo = 3

            Case "Organic Zinc (%Zn)", "Org_Zinc"
                DB_Variable = "Org_Zinc"
                TableNo = 3

            Case "Organic Copper (%Cu)", "Org_Copper"
                DB_Variable = "Org_Copper"
                TableNo = 3

            Case "Organic Manganese (%Mn)", "Org_Manganese"
                DB_Variable = "Org_Manganese"
                TableNo = 3

            Case "Organic Selenium (%Se)", "Org_Selenium"
                DB_Variable = "Org_Selenium"
                TableNo = 3

            Case "Organic Cobalt (%Co)", "Org_Cobalt"
                DB_Variable = "Org_Cobalt"
                TableNo = 3

            Case "Enzymes"
                DB_Variable = "Enzymes"
                TableNo = 3

            Case "Toxin Binders"
                DB_Variable = "Toxin_Binders"
                TableNo = 3

            Case "Flavor"
                DB_Variable = "Flavor"
                TableNo = 3

            Case "Inputted DCAD1"
                DB_Variable = "Inputted_DCAD1"
                TableNo = 3

            Case "Inputted DCAD2"
                DB_Variable = "Inputted_DCAD2"
                TableNo = 3

                '  ========== Table 4 Absolute Value Data ==========

            Case "RUP"
                ' From here to the end of the list every field goes to CompositeFeedData4, and
                ' each is matched only by its column name.
                DB_Variable = "RUP"
                TableNo = 4

            Case "Urea"
                DB_Variable = "Urea"
                TableNo = 4

            Case "Vegetable_Fat"
                DB_Variable = "Vegetable_Fat"
                TableNo = 4

            Case "Animal_Protein"
                DB_Variable = "Animal_Protein"
                TableNo = 4

            Case "Inputted_NEg"
                DB_Variable = "Inputted_NEg"
                TableNo = 4

            Case "Inputted_NEm"
                DB_Variable = "Inputted_NEm"
                TableNo = 4

            Case "Inputted_TDN"
                DB_Variable = "Inputted_TDN"
                TableNo = 4

            Case "Salt"
                DB_Variable = "Salt"
                TableNo = 4

            Case "Organic_Fe"
                DB_Variable = "Organic_Fe"
                TableNo = 4

            Case "Carotene"
                DB_Variable = "Carotene"
                TableNo = 4

            Case "Beta_Carotene"
                DB_Variable = "Beta_Carotene"
                TableNo = 4

            Case "Thiamine"
                DB_Variable = "Thiamine"
                TableNo = 4

            Case "Amprolium"
                DB_Variable = "Amprolium"
                TableNo = 4

            Case "Bambermycin"
                DB_Variable = "Bambermycin"
                TableNo = 4

            Case "Fenbendazole"
                DB_Variable = "Fenbendazole"
                TableNo = 4

            Case "MGA"
                DB_Variable = "MGA"
                TableNo = 4

            Case "Neomycin_Base"
                DB_Variable = "Neomycin_Base"
                TableNo = 4

            Case "Rabon"
                DB_Variable = "Rabon"
                TableNo = 4

            Case "Rumatel"
                DB_Variable = "Rumatel"
                TableNo = 4

            Case "Tylosin"
                DB_Variable = "Tylosin"
                TableNo = 4

            Case "Tilmicosin"
                DB_Variable = "Tilmicosin"
                TableNo = 4

            Case "EDDI"
                DB_Variable = "EDDI"
                TableNo = 4

            Case "Altosid"
                DB_Variable = "Altosid"
                TableNo = 4

            Case "Clarifly"
                DB_Variable = "Clarifly"
                TableNo = 4

            Case "Zilpaterol"
                DB_Variable = "Zilpaterol"
                TableNo = 4

            Case "Natural_Vit_E"
                DB_Variable = "Natural_Vit_E"
                TableNo = 4



            Case "TSI"
                DB_Variable = "TSI"
                TableNo = 4

            Case "Gosypol"
                DB_Variable = "Gosypol"
                TableNo = 4

            Case "Molybdenum"
                DB_Variable = "Molybdenum"
                TableNo = 4

            Case "Aflatoxin_B1"
                DB_Variable = "Aflatoxin_B1"
                TableNo = 4

            Case "Aflatoxin_B2"
                DB_Variable = "Aflatoxin_B2"
                TableNo = 4

            Case "Aflatoxin_G1"
                DB_Variable = "Aflatoxin_G1"
                TableNo = 4

            Case "Aflatoxin_G2"
                DB_Variable = "Aflatoxin_G2"
                TableNo = 4

            Case "Vomitoxin"
                DB_Variable = "Vomitoxin"
                TableNo = 4

            Case "DON_3_Acetyl"
                DB_Variable = "DON_3_Acetyl"
                TableNo = 4

            Case "DON_15_Acetyl"
                DB_Variable = "DON_15_Acetyl"
                TableNo = 4

            Case "Zearalenone"
                DB_Variable = "Zearalenone"
                TableNo = 4

            Case "Ochratoxin"
                DB_Variable = "Ochratoxin"
                TableNo = 4

            Case "T2"
                DB_Variable = "T2"
                TableNo = 4

            Case "Fumonisin_B1"
                DB_Variable = "Fumonisin_B1"
                TableNo = 4

            Case "Fumonisin_B2"
                DB_Variable = "Fumonisin_B2"
                TableNo = 4

            Case "Fumonisin_B3"
                DB_Variable = "Fumonisin_B3"
                TableNo = 4

            Case "Mold"
                DB_Variable = "Mold"
                TableNo = 4

            Case "Ergot"
                DB_Variable = "Ergot"
                TableNo = 4

            Case "Slaframine"
                DB_Variable = "Slaframine"
                TableNo = 4

            Case "Patulin"
                DB_Variable = "Patulin"
                TableNo = 4

            Case "Citrinin"
                DB_Variable = "Citrinin"
                TableNo = 4

            Case "P_Avail"
                DB_Variable = "P_Avail"
                TableNo = 4


                ' ==== Calculated Values uNDF and dNDF ==== these may become untestable if dNDF is negative

            Case "uNDF"
                DB_Variable = "uNDF"
                TableNo = 4

            Case "dNDF_x"
                DB_Variable = "dNDF_x"
                TableNo = 4

            Case "dStarch2"
                DB_Variable = "dStarch2"
                TableNo = 4

            Case "dStarch7"
                DB_Variable = "dStarch7"
                TableNo = 4

            Case "dNDF_In_Vitro_Hours"
                DB_Variable = "dNDF_In_Vitro_Hours"
                TableNo = 4

            Case "uNDF_For_CHO_C"
                DB_Variable = "uNDF_For_CHO_C"
                TableNo = 4

            Case "dNDF_12HR"
                DB_Variable = "dNDF_12HR"
                TableNo = 4

            Case "dNDF_30HR"
                DB_Variable = "dNDF_30HR"
                TableNo = 4

            Case "dNDF_72HR"
                DB_Variable = "dNDF_72HR"
                TableNo = 4

            Case "dNDF_120HR"
                DB_Variable = "dNDF_120HR"
                TableNo = 4

            Case "dNDF_240HR"
                DB_Variable = "dNDF_240HR"
                TableNo = 4


                'Amino Acids (moved to earlier section)

            Case "Use_UN_Ross"
                DB_Variable = "Use_UN_Ross"
                TableNo = 4

            Case "RUN_Ross"
                DB_Variable = "RUN_Ross"
                TableNo = 4

            Case "IUN_Ross"
                DB_Variable = "IUN_Ross"
                TableNo = 4

            Case "CP_NPN"
                DB_Variable = "CP_NPN"
                TableNo = 4


            Case "BMD"
                DB_Variable = "BMD"
                TableNo = 4

            Case "Sulfamethazine"
                DB_Variable = "Sulfamethazine"
                TableNo = 4


            Case "Laidlomycin"
                DB_Variable = "Laidlomycin"
                TableNo = 4

            Case "Poloxalene"
                DB_Variable = "Poloxalene"
                TableNo = 4

            Case "Ractopamine"
                DB_Variable = "Ractopamine"
                TableNo = 4

            Case "Menadione"
                DB_Variable = "Menadione"
                TableNo = 4

            Case "Vit_C"
                DB_Variable = "Vit_C"
                TableNo = 4

            Case "Riboflavin"
                DB_Variable = "Riboflavin"
                TableNo = 4

            Case "PantothenicAcid"
                DB_Variable = "PantothenicAcid"
                TableNo = 4

            Case "Pyridoxine"
                DB_Variable = "Pyridoxine"
                TableNo = 4

            Case "FolicAcid"
                DB_Variable = "FolicAcid"
                TableNo = 4

            Case "Vit_B12"
                DB_Variable = "Vit_B12"
                TableNo = 4

            Case "Calibrate_Starch"
                DB_Variable = "Calibrate_Starch"
                TableNo = 4

            Case "Calibrate_Fiber"
                DB_Variable = "Calibrate_Fiber"
                TableNo = 4

            Case "GPN"
                DB_Variable = "GPN"
                TableNo = 4

            Case "FPN"
                DB_Variable = "FPN"
                TableNo = 4

            ' An unknown label leaves here without an error: neither the data update nor the stamp
            ' runs.
            Case Else
                Exit Sub
        End Select

        ' Columns listed here always take the quoted sVal. Every other column takes sVal only when
        ' Val is not numeric.
        Dim Is_Text As Boolean = Array.IndexOf(New String() {"PWD", "Notes", "FeedType", "FeedDataSource", "Lab", "LabSampleID", "TAG_ID", "Alt_ID_1", "Alt_ID_2", "Alt_ID_3", "Alt_ID_4", "Product_Type"}, DB_Variable) >= 0

        ' A TableNo of -1 matches none of these cases, so the date and editor fields go straight
        ' to the stamp.
        Select Case TableNo

            Case 0

                ' The numeric test runs on Val, not on sVal. Text columns always use the
                ' quoted sVal, so the text "007" stays '007'. Any other value IsNumeric
                ' accepts takes the numeric branch.
                If IsNumeric(Val) = False OrElse Is_Text Then
                    ' Text branch: a Password of abc becomes SET PWD = 'abc'. Nothing in a numeric
                    ' column becomes SET ... = NULL through the helper, and an empty string
                    ' becomes ''.
                    sSQL = "UPDATE CompositeFeeds SET " & DB_Variable & " = " & sVal & " WHERE FeedName = " & "'" & FeedName & "'" & " AND FeedSource = " & "'" & FeedSource & "'" & " AND FeedSourceID = " & "'" & FeedSourceID & "'" & " AND FeedMill_ID = " & "'" & FeedMill_ID & "'"
                Else
                    ' Number branch: CSng converts with the current culture and ToString writes
                    ' with the invariant culture, so under a comma-decimal culture the text 12,5
                    ' becomes 12.5 in the SQL. CSng keeps about seven significant digits, so
                    ' longer values are rounded before they are written.
                    sSQL = "UPDATE CompositeFeeds SET " & DB_Variable & " = " & CSng(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE FeedName = " & "'" & FeedName & "'" & " AND FeedSource = " & "'" & FeedSource & "'" & " AND FeedSourceID = " & "'" & FeedSourceID & "'" & " AND FeedMill_ID = " & "'" & FeedMill_ID & "'"
                End If

                ' Each branch creates a command on Sim_CN, runs it and disposes it. The count of
                ' rows changed is not read, so a key that matches no record changes nothing and
                ' raises no error.
                Dim OleDbCommand02 As New OleDb.OleDbCommand(sSQL, Sim_CN)
                OleDbCommand02.ExecuteNonQuery()
                OleDbCommand02.Dispose()

            ' The same pattern for CompositeFeedData1, which is matched on the same four key
            ' columns as CompositeFeeds.
            Case 1
                If IsNumeric(Val) = False OrElse Is_Text Then
                    sSQL = "UPDATE CompositeFeedData1 SET " & DB_Variable & " = " & sVal & " WHERE FeedName = " & "'" & FeedName & "'" & " AND FeedSource = " & "'" & FeedSource & "'" & " AND FeedSourceID = " & "'" & FeedSourceID & "'" & " AND FeedMill_ID = " & "'" & FeedMill_ID & "'"
                Else
                    sSQL = "UPDATE CompositeFeedData1 SET " & DB_Variable & " = " & CSng(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE FeedName = " & "'" & FeedName & "'" & " AND FeedSource = " & "'" & FeedSource & "'" & " AND FeedSourceID = " & "'" & FeedSourceID & "'" & " AND FeedMill_ID = " & "'" & FeedMill_ID & "'"
                End If

                Dim OleDbCommand12 As New OleDb.OleDbCommand(sSQL, Sim_CN)
                OleDbCommand12.ExecuteNonQuery()
                OleDbCommand12.Dispose()

            ' CompositeFeedData2 takes the analysis fields from DM to NEl_3X.
            Case 2
                If IsNumeric(Val) = False OrElse Is_Text Then
                    sSQL = "UPDATE CompositeFeedData2 SET " & DB_Variable & " = " & sVal & " WHERE FeedName = " & "'" & FeedName & "'" & " AND FeedSource = " & "'" & FeedSource & "'" & " AND FeedSourceID = " & "'" & FeedSourceID & "'" & " AND FeedMill_ID = " & "'" & FeedMill_ID & "'"
                Else
                    sSQL = "UPDATE CompositeFeedData2 SET " & DB_Variable & " = " & CSng(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE FeedName = " & "'" & FeedName & "'" & " AND FeedSource = " & "'" & FeedSource & "'" & " AND FeedSourceID = " & "'" & FeedSourceID & "'" & " AND FeedMill_ID = " & "'" & FeedMill_ID & "'"
                End If

                Dim OleDbCommand22 As New OleDb.OleDbCommand(sSQL, Sim_CN)
                OleDbCommand22.ExecuteNonQuery()
                OleDbCommand22.Dispose()

            ' CompositeFeedData3 takes the minerals, vitamins, amino acids, additives and their
            ' bioavailability fields.
            Case 3
                If IsNumeric(Val) = False OrElse Is_Text Then
                    sSQL = "UPDATE CompositeFeedData3 SET " & DB_Variable & " = " & sVal & " WHERE FeedName = " & "'" & FeedName & "'" & " AND FeedSource = " & "'" & FeedSource & "'" & " AND FeedSourceID = " & "'" & FeedSourceID & "'" & " AND FeedMill_ID = " & "'" & FeedMill_ID & "'"
                Else
                    sSQL = "UPDATE CompositeFeedData3 SET " & DB_Variable & " = " & CSng(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE FeedName = " & "'" & FeedName & "'" & " AND FeedSource = " & "'" & FeedSource & "'" & " AND FeedSourceID = " & "'" & FeedSourceID & "'" & " AND FeedMill_ID = " & "'" & FeedMill_ID & "'"
                End If

                Dim OleDbCommand32 As New OleDb.OleDbCommand(sSQL, Sim_CN)
                OleDbCommand32.ExecuteNonQuery()
                OleDbCommand32.Dispose()

            ' CompositeFeedData4 takes the fields that are matched only by bare column names.
            Case 4
                If IsNumeric(Val) = False OrElse Is_Text Then
                    sSQL = "UPDATE CompositeFeedData4 SET " & DB_Variable & " = " & sVal & " WHERE FeedName = " & "'" & FeedName & "'" & " AND FeedSource = " & "'" & FeedSource & "'" & " AND FeedSourceID = " & "'" & FeedSourceID & "'" & " AND FeedMill_ID = " & "'" & FeedMill_ID & "'"
                Else
                    sSQL = "UPDATE CompositeFeedData4 SET " & DB_Variable & " = " & CSng(Val).ToString(System.Globalization.CultureInfo.InvariantCulture) & " WHERE FeedName = " & "'" & FeedName & "'" & " AND FeedSource = " & "'" & FeedSource & "'" & " AND FeedSourceID = " & "'" & FeedSourceID & "'" & " AND FeedMill_ID = " & "'" & FeedMill_ID & "'"
                End If

                Dim OleDbCommand42 As New OleDb.OleDbCommand(sSQL, Sim_CN)
                OleDbCommand42.ExecuteNonQuery()
                OleDbCommand42.Dispose()

        End Select


        ' With Update_Date False no stamp is written, so a call for LastUpdateDate, LastEditedBy
        ' or Price_LastUpdateDate writes nothing at all. The stamp runs only after the data update
        ' has returned without throwing.
        If Update_Date = True Then
            ' Price-related fields (WorkingPrice, IndependentWorkingPrice, BasePrice,
            ' Price_LastUpdateDate) stamp only Price_LastUpdateDate and
            ' leave LastUpdateDate and LastEditedBy untouched. Every other field stamps those
            ' two and not the price date.
            If Update_Price_Date = False Then
                ' A LastUpdateDate edit writes no data table, so this stamp is its only write.
                ' Reusing sVal makes it store the supplied date instead of today. Likewise a
                ' LastEditedBy edit stores the supplied name instead of the settings user name.
                If DB_Variable = "LastUpdateDate" Then Today_US_String1 = sVal
                If DB_Variable = "LastEditedBy" Then UserName = Replace(CStr(Val), "'", "''")
                ' One statement sets both LastUpdateDate and LastEditedBy. On a LastEditedBy edit
                ' the date still comes from today; on a LastUpdateDate edit the editor still comes
                ' from the settings.
                sSQL = "UPDATE CompositeFeeds SET LastUpdateDate = " & Today_US_String1 & ", LastEditedBy = " & "'" & UserName & "'" & " WHERE FeedName = " & "'" & FeedName & "'" & " AND FeedSource = " & "'" & FeedSource & "'" & " AND FeedSourceID = " & "'" & FeedSourceID & "'" & " AND FeedMill_ID = " & "'" & FeedMill_ID & "'"
            Else
                ' A Price_LastUpdateDate edit stores the supplied date, and the other price fields
                ' store today's date.
                If DB_Variable = "Price_LastUpdateDate" Then Today_US_String2 = sVal
                ' Only Price_LastUpdateDate is set; LastUpdateDate and LastEditedBy stay as they
                ' were.
                sSQL = "UPDATE CompositeFeeds SET Price_LastUpdateDate = " & Today_US_String2 & " WHERE FeedName = " & "'" & FeedName & "'" & " AND FeedSource = " & "'" & FeedSource & "'" & " AND FeedSourceID = " & "'" & FeedSourceID & "'" & " AND FeedMill_ID = " & "'" & FeedMill_ID & "'"
            End If

            ' The stamp is a separate command with no transaction around it, so if it throws, the
            ' data update above has already been applied.
            Dim OleDbCommand_Update_Date As New OleDb.OleDbCommand(sSQL, Sim_CN)
            OleDbCommand_Update_Date.ExecuteNonQuery()
            OleDbCommand_Update_Date.Dispose()
        End If


    End Sub

    ''' <summary>
    ''' Gives the default SQL literal for a non-numeric value. Nothing gives NULL. Text that
    ''' Boolean.TryParse accepts after trimming (True, false, " TRUE ") is returned as it came
    ''' in, without quotes. Anything else is wrapped in apostrophes with inner apostrophes
    ''' doubled, so It's becomes 'It''s'. CStr throws on DBNull. Because this runs at the top of
    ''' the edit method, a DBNull value fails before any field is chosen.
    ''' </summary>
    Private Function Composite_Feed_SQL_Value(ByVal Val As Object) As String
        ' Nothing becomes the SQL keyword NULL, so a numeric column given Nothing is cleared
        ' rather than set to zero. Text cases build their own literal and write '' instead.
        If Val Is Nothing Then Return "NULL"
        ' CStr formats numbers with the current culture, but the data update never writes this
        ' text for a numeric Val, because the number branch formats Val itself and the text
        ' columns replace sVal.
        Dim sText As String = CStr(Val)
        Dim bVal As Boolean
        ' The bare keyword lets flag columns such as VaryDM or Purchased take True or False from
        ' text. Only the trimmed text is tested; the untrimmed text is what gets returned.
        If Boolean.TryParse(sText.Trim(), bVal) Then Return sText
        ' Any other text is quoted, so a non-text column given abc receives 'abc', and the
        ' database decides whether to accept it.
        Return "'" & Replace(sText, "'", "''") & "'"
    End Function


#End Region

End Module
