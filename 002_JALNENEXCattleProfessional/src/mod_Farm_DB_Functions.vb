' Creates a new farm database file for the Jet OLE DB provider and lays out its empty tables with
' Jet SQL CREATE TABLE statements. Create_Farm_DB removes any file at the target path, makes the
' database through an ADOX catalog, then opens one OleDbConnection. It hands that connection and
' one shared OleDbCommand to each table builder in a fixed order. Each builder points the command
' at the connection, sets its text and runs ExecuteNonQuery; any failure becomes an
' ApplicationException naming the table and halts the remaining builders. Module fields hold the
' provider prefix for every connection string, a public connection, and a flag raised by an amino
' acid conversion form's event.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Partial Module mod_Farm_DB_Functions
    ''' <summary>
    ''' Public connection shared through the module. It starts as Nothing, so a caller must assign
    ''' and open it before running any command on it.
    ''' </summary>
    Public Sim_CN As OleDbConnection
    ''' <summary>
    ''' Declared WithEvents so the Handles clause below attaches to whatever form instance is stored
    ''' here. Assigning a new instance moves the handler to that instance, and while the field is
    ''' Nothing no event can reach the handler.
    ''' </summary>
    Private WithEvents Convert_AA_Values As frmAminoAcidConversion_v_6_5
    ''' <summary>
    ''' Starts False and is turned True only by the handler below.
    ''' </summary>
    Private AA_Values_Converted As Boolean = False

    ''' <summary>
    ''' Set only when the amino acid conversion tool reports its values accepted.
    ''' </summary>
    Private Sub Convert_AA_Values_AA_Values_Accepted(ByVal sender As Object, ByVal e As System.EventArgs) Handles Convert_AA_Values.AA_Values_Accepted
        ' The handler only ever sets the flag to True and never clears it, so after one acceptance
        ' it reads True from then on.
        AA_Values_Converted = True
    End Sub
    ''' <summary>
    ''' Current schema number for farm files, here 50. The Farm table built below has a
    ''' FarmFileVersion INTEGER column to hold it, but Create_Farm_Table only defines columns and
    ''' inserts no row, so this number is not written at creation.
    ''' </summary>
    Public Const CurrentFarmFileVersion As Integer = 50 ' If a new field is added to the Farms table, create another Update... function to add the update.  Also create another case to the
    'Select statement and move the update command to the correctly version being created.
    Public DB_Provider As String = "Provider=Microsoft.Jet.OLEDB.4.0; " 'Need access to database? Use the ACE database instead ("Provider=Microsoft.ACE.OLEDB.12.0; ").
    'Parital  Module contains procedures that create the tables and files.  Next region is for procedures that do updating to tables/fields and the last region is for open/save a farm and
    'conversion to/from xml format.
#Region "Database_Creation"
    ''' <summary>
    ''' Builds a complete, empty farm file at FilePathAndName. Any existing file at that path is
    ''' deleted first, before the new database exists, so a failure anywhere afterwards leaves
    ''' either no file or a partly built one at that path. The folder must exist and any old file
    ''' must be unlocked, or File.Delete or cat.Create throws before a single table is made.
    ''' </summary>
    Public Sub Create_Farm_DB(ByVal FilePathAndName As String, Optional ByVal WithOutputs As Boolean = False)
        'This procedure creates all of the farm file in access format with all of its tables
        If System.IO.File.Exists(FilePathAndName) Then System.IO.File.Delete(FilePathAndName)
        ' ADOX is used only to make the empty database file, because opening an OLE DB connection
        ' to a file that does not exist fails rather than creating it.
        Dim cat As ADOX.Catalog = New ADOX.Catalog 'Create the DB file
        ' Engine Type=5 asks Jet for its 4.x file format, and the Database Password given here
        ' becomes the file's password. The open string below must carry the same FarmFilePwd
        ' value, or Open is refused.
        Dim ConnectStr As String = DB_Provider & "Data Source=" & FilePathAndName & "; Jet OLEDB:Engine Type=5; Jet OLEDB:Database Password=" & FarmFilePwd
        cat.Create(ConnectStr)
        ' Releasing the COM catalog at once lets go of its connection to the new file before the
        ' OleDbConnection opens it. The IsComObject test avoids the ArgumentException that
        ' FinalReleaseComObject raises for an object that is not COM.
        If System.Runtime.InteropServices.Marshal.IsComObject(cat) Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(cat)
        cat = Nothing
        ' A post-check: if Create returned without leaving a file at the path, stop here with a
        ' message naming that path instead of failing later inside Open.
        If Not System.IO.File.Exists(FilePathAndName) Then
            Throw New ApplicationException("Unable to create Farm DB File:  " & FilePathAndName & ".")
        End If

        ' Engine Type is left out because Jet reads the format from the existing file; only the
        ' provider, path and matching password are needed to open it.
        Dim FarmConn As New OleDbConnection(DB_Provider & "Data Source=" & FilePathAndName & ";Jet OLEDB:Database Password=" & FarmFilePwd)
        ' One command object is passed to every builder. Each builder sets Connection and
        ' CommandText before executing, so no statement text carries over from one builder to the
        ' next.
        Dim FarmCmd As New OleDbCommand

        ' Open sits outside the Try, so if it throws there is nothing to close and the Finally
        ' block is never entered.
        FarmConn.Open()
        Try
        If FilePathAndName <> "" Then
            ' Builders run in this fixed order on the same connection, and no transaction wraps
            ' them. If one throws, say Create_Recipes_Tables, the file keeps the Farm table and
            ' the twelve feed tables already made, the later builders never run, and the exception
            ' reaches the caller after Finally closes the connection.
            Create_Farm_Table(FilePathAndName, FarmConn, FarmCmd)
            Create_Feeds_Tables(FilePathAndName, FarmConn, FarmCmd)
            Create_Recipes_Tables(FilePathAndName, FarmConn, FarmCmd)
            Create_Locations_Table(FilePathAndName, FarmConn, FarmCmd)
            Create_Cattle_Tables(FilePathAndName, FarmConn, FarmCmd)
            Create_Optimizer_Tables(FilePathAndName, FarmConn, FarmCmd)
            Create_Water_Sources_Table(FilePathAndName, FarmConn, FarmCmd)
            Create_All_In_One_Cattle_Table(FilePathAndName, FarmConn, FarmCmd)
            Create_Activity_Value_Tables(FilePathAndName, FarmConn, FarmCmd)

        End If
        Finally
            ' Closing in Finally means the connection does not stay open on the file whether every
            ' builder succeeded or one threw.
            FarmConn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Defines the single Farm table holding the farm's descriptive, contact and milk pricing
    ''' fields. FarmDB_PathAndName is passed in, but the statement runs through Conn and Cmd alone.
    ''' </summary>
    Public Sub Create_Farm_Table(ByVal FarmDB_PathAndName As String, ByVal Conn As System.Data.OleDb.OleDbConnection, ByVal Cmd As System.Data.OleDb.OleDbCommand)
        'This sub creates the table of Farms and fields for the database file;
        Dim SQLStr As String
        ' No primary key is declared, so the database accepts any number of Farm rows. Types use
        ' Jet SQL names: STRING for text, MEMO for long text, SINGLE for 4-byte floats, BIT for
        ' Yes/No and DATE for date and time. Changing this list alters only newly created files;
        ' files already on disk keep their columns.
        SQLStr = "CREATE TABLE Farm(" & _
        "FarmName STRING" & _
        ", ProgramVersion STRING" & _
        ", FarmFileVersion INTEGER" & _
        ", CreationDate DATE" & _
        ", FarmType STRING" & _
        ", OwnerName STRING" & _
        ", ContactName STRING" & _
        ", Address STRING" & _
        ", City STRING" & _
        ", State STRING" & _
        ", Zip STRING" & _
        ", Country STRING" & _
        ", Phone STRING" & _
        ", Phone2 STRING" & _
        ", CellPhone STRING" & _
        ", Fax STRING" & _
        ", Email STRING" & _
        ", Comments MEMO" & _
        ", HerdCode STRING" & _
        ", RAC STRING" & _
        ", Formulator STRING" & _
        ", RollingHerdAverage SINGLE" & _
        ", UseMilkComponentPricing BIT" & _
        ", NetMilkPrice SINGLE" & _
        ", ProteinPrice SINGLE" & _
        ", FatPrice SINGLE" & _
        ", OtherSolidsPrice SINGLE" & _
        ", TotalPremiums SINGLE" & _
        ", TotalDeductions SINGLE" & _
        ", ppd SINGLE" & _
        ", NetAnimalValue SINGLE" & _
        ", Company_ID STRING" & _
        ", Access_Expiration_Date DATE" & _
        ", Farm_ID STRING" & _
        ", DMT_ID STRING" & _
        ")"
        ' The connection is assigned here because nothing guarantees what state the command
        ' arrives in.
        With Cmd
            .Connection = Conn
            .CommandText = SQLStr
            Try
                ' A CREATE TABLE returns no rows, so ExecuteNonQuery is used; it throws if the
                ' table already exists or the SQL is rejected.
                .ExecuteNonQuery()
            Catch ex As Exception
                ' The provider's message is kept but prefixed with the table name, so whoever
                ' catches this can tell which table failed.
                Throw New ApplicationException("Error creating Farms table: " & ex.Message)
            End Try
            ' The caller keeps this same Cmd object, and the next builder sets Connection and
            ' CommandText on it again before its first execute.
            .Dispose()
        End With
    End Sub
    ''' <summary>
    ''' Creates twelve tables: FarmFeeds, FeedData1 to FeedData4, CompositeFeeds, CompositeFeedData1
    ''' to CompositeFeedData4, Default_Opt_and_Amounts and Mixes_Screen_Values. All statements are
    ''' built first and then run one by one in that order. Each runs in its own Try, so a failure
    ''' reports its table and stops the rest.
    ''' </summary>
    Public Sub Create_Feeds_Tables(ByVal FarmDB_PathAndName As String, ByVal Conn As System.Data.OleDb.OleDbConnection, ByVal Cmd As System.Data.OleDb.OleDbCommand)
        'This sub creates the tables that have the feed information for the database file
        Dim SQLStr1, SQLStr2, SQLStr3 As String
        Dim SQLComposites_1, SQLComposites_2, SQLComposites_3, SQLComposites_4, SQLComposites_5 As String
        Dim SQLStr5 As String
        ' Each per-feed table here begins with the same four columns, FeedName, Source, SourceID
        ' and Mill_ID. Rows in different tables belong to the same feed only when all four values
        ' match. None of these tables declares a key, so two rows with the same four values are
        ' accepted, and readers must handle that case.
        SQLStr1 = "CREATE TABLE FarmFeeds(" & _
                    "FeedName STRING" & _
                    ", Source STRING" & _
                    ", SourceID STRING" & _
                    ", Mill_ID STRING" & _
                    ", JALNENEX_Name STRING" & _
                    ", JALNENEX_SourceID STRING" & _
                    ", JALNENEX_CreateDate DATE" & _
                    ", FdIndex INTEGER" & _
                    ", IsComposite BIT" & _
                    ", WorkingPrice SINGLE" & _
                    ", IndependentWorkingPrice BIT" & _
                    ", Display_Formula BIT" & _
                    ", Unlockable BIT" & _
                    ", LastUpdateDate DATE" & _
                    ", LastEditedBy STRING" & _
                    ", Price_LastUpdateDate DATE" & _
                    ", PWD STRING(255)" & _
                    ", InventoryAmount SINGLE" & _
                    ", InventoryDays INTEGER" & _
                    ", ShrinkPercentage SINGLE" & _
                    ", MinPercentageUsed SINGLE" & _
                    ", Notes MEMO" & _
                    ", TAG_ID STRING" & _
                    ", Alt_ID_1 STRING" & _
                    ", Alt_ID_2 STRING" & _
                    ", Alt_ID_3 STRING" & _
                    ", Alt_ID_4 STRING" & _
                    ", Product_Type STRING" & _
                    ")"
        ' FeedData1 holds per-feed handling settings. Together with FarmFeeds and FeedData2 to
        ' FeedData4 it spreads one feed across five rows joined by the four identifying columns,
        ' and each table stays well under Jet's 255-column limit.
        SQLStr2 = "CREATE TABLE FeedData1(" & _
                "FeedName STRING" & _
                ", Source STRING" & _
                ", SourceID STRING" & _
                ", Mill_ID STRING" & _
                ", FeedType STRING" & _
                ", VaryDM BIT" & _
                ", BasePrice SINGLE" & _
                ", Purchased BIT" & _
                ", OnFarm BIT" & _
                ", Available BIT" & _
                ", Density SINGLE" & _
                ", FeedDataSource STRING" & _
                ", Lab STRING" & _
                ", LabSampleID STRING" & _
                ", LabSubmissionDate DATE" & _
                ")"
        ' Nutrient composition columns. Each CHO_ and Prot_ fraction appears twice, once ending in
        ' _kd and once in _ID. Each fatty acid column from C12_0 to OtherLipid has only an _ID
        ' partner. Adding a fraction therefore means adding the matching columns both here and in
        ' CompositeFeedData2.
        SQLStr3 = "CREATE TABLE FeedData2(" & _
                                "FeedName STRING" & _
                                ", Source STRING" & _
                                ", SourceID STRING" & _
                                ", Mill_ID STRING" & _
                                ", DM SINGLE" & _
                                ", Conc SINGLE" & _
                                ", Forage SINGLE" & _
                                ", CP SINGLE" & _
                                ", SP SINGLE" & _
                                ", NPN SINGLE" & _
                                ", ADIP SINGLE" & _
                                ", NDIP SINGLE" & _
                                ", NFC SINGLE" & _
                                ", Acetic SINGLE" & _
                                ", Propionic SINGLE" & _
                                ", Butyric SINGLE" & _
                                ", Lactic SINGLE" & _
                                ", OtherOAs SINGLE" & _
                                ", Sugar SINGLE" & _
                                ", Starch SINGLE" & _
                                ", SolFiber SINGLE" & _
                                ", ADF SINGLE" & _
                                ", NDF SINGLE" & _
                                ", peNDF SINGLE" & _
                                ", Lignin SINGLE" & _
                                ", Ash SINGLE" & _
                                ", L1_RUP_1X SINGLE" & _
                                ", EE SINGLE" & _
                                ", TFA_EE SINGLE" & _
                                ", TFA_DM SINGLE" & _
                                ", Glycerol SINGLE" & _
                                ", Pigment SINGLE" & _
                                ", C12_0 SINGLE" & _
                                ", C14_0 SINGLE" & _
                                ", C16_0 SINGLE" & _
                                ", C16_1 SINGLE" & _
                                ", C18_0 SINGLE" & _
                                ", C18_1_Trans SINGLE" & _
                                ", C18_1_Cis SINGLE" & _
                                ", C18_2 SINGLE" & _
                                ", C18_3 SINGLE" & _
                                ", C18_4 SINGLE" & _
                                ", DHA SINGLE" & _
                                ", EPA SINGLE" & _
                                ", DPA SINGLE" & _
                                ", OtherLipid SINGLE" & _
                                ", CHO_A1_kd SINGLE" & _
                                ", CHO_A2_kd SINGLE" & _
                                ", CHO_A3_kd SINGLE" & _
                                ", CHO_A4_kd SINGLE" & _
                                ", CHO_B1_kd SINGLE" & _
                                ", CHO_B2_kd SINGLE" & _
                                ", CHO_B3_kd SINGLE" & _
                                ", CHO_C_kd SINGLE" & _
                                ", Prot_A_kd SINGLE" & _
                                ", Prot_B1_kd SINGLE" & _
                                ", Prot_B2_kd SINGLE" & _
                                ", Prot_B3_kd SINGLE" & _
                                ", Prot_C_kd SINGLE" & _
                                ", LipolysisRate SINGLE" & _
                                ", AdjFactor SINGLE" & _
                                ", CHO_A1_ID SINGLE" & _
                                ", CHO_A2_ID SINGLE" & _
                                ", CHO_A3_ID SINGLE" & _
                                ", CHO_A4_ID SINGLE" & _
                                ", CHO_B1_ID SINGLE" & _
                                ", CHO_B2_ID SINGLE" & _
                                ", CHO_B3_ID SINGLE" & _
                                ", CHO_C_ID SINGLE" & _
                                ", Prot_A_ID SINGLE" & _
                                ", Prot_B1_ID SINGLE" & _
                                ", Prot_B2_ID SINGLE" & _
                                ", Prot_B3_ID SINGLE" & _
                                ", Prot_C_ID SINGLE" & _
                                ", Fat_ID SINGLE" & _
                                ", Ash_ID SINGLE" & _
                                ", C12_0_ID SINGLE" & _
                                ", C14_0_ID SINGLE" & _
                                ", C16_0_ID SINGLE" & _
                                ", C16_1_ID SINGLE" & _
                                ", C18_0_ID SINGLE" & _
                                ", C18_1_Trans_ID SINGLE" & _
                                ", C18_1_Cis_ID SINGLE" & _
                                ", C18_2_ID SINGLE" & _
                                ", C18_3_ID SINGLE" & _
                                ", C18_4_ID SINGLE" & _
                                ", DHA_ID SINGLE" & _
                                ", EPA_ID SINGLE" & _
                                ", DPA_ID SINGLE" & _
                                ", OtherLipid_ID SINGLE" & _
                                ", NEl_3X SINGLE" & _
                                ")"


        'NEg and TDN for feed set by user
        'these are only set by user if fat > or = 7 % in which case NEl_3X = inputedNEg/.613 else NEg = 0.519 * NEL3X 
        'TDN = .75 * NEm + 7
        Dim sqlstr41, sqlstr42 As String
        ' FeedData3 carries minerals, vitamins, amino acids, their _BioAvail partners and
        ' additives. Short and long amino acid names such as Leu and Leucine, Ile and Isoleucine,
        ' and Val and Valine are separate columns, not aliases of one field, so a reader must pick
        ' the one it means by name.
        sqlstr41 = "CREATE TABLE FeedData3(" & _
              "FeedName STRING" & _
              ", Source STRING" & _
              ", SourceID STRING" & _
              ", Mill_ID STRING" & _
              ", Ca SINGLE" & _
              ", P SINGLE" & _
              ", Mg SINGLE" & _
              ", K SINGLE" & _
              ", S SINGLE" & _
              ", Na SINGLE" & _
              ", Cl SINGLE" & _
              ", Fe SINGLE" & _
              ", Zn SINGLE" & _
              ", Cu SINGLE" & _
              ", Mn SINGLE" & _
              ", Se SINGLE" & _
              ", Co SINGLE" & _
              ", I SINGLE" & _
              ", VitA SINGLE" & _
              ", VitD SINGLE" & _
              ", VitE SINGLE" & _
              ", Met SINGLE" & _
              ", Lys SINGLE" & _
              ", Arg SINGLE" & _
              ", Thr SINGLE" & _
              ", Leu SINGLE" & _
              ", Ile SINGLE" & _
              ", Val SINGLE" & _
              ", His SINGLE" & _
              ", Phe SINGLE" & _
              ", Trp SINGLE" & _
              ", Leucine SINGLE" & _
              ", Isoleucine SINGLE" & _
              ", Valine SINGLE" & _
              ", Ca_BioAvail SINGLE" & _
              ", P_BioAvail SINGLE" & _
              ", Mg_BioAvail SINGLE" & _
              ", K_BioAvail SINGLE" & _
              ", S_BioAvail SINGLE" & _
              ", Na_BioAvail SINGLE" & _
              ", Cl_BioAvail SINGLE" & _
              ", Fe_BioAvail SINGLE" & _
              ", Zn_BioAvail SINGLE" & _
              ", Cu_BioAvail SINGLE" & _
              ", Mn_BioAvail SINGLE" & _
              ", Se_BioAvail SINGLE" & _
              ", Co_BioAvail SINGLE" & _
              ", I_BioAvail SINGLE" & _
              ", VitA_BioAvail SINGLE" & _
              ", VitD_BioAvail SINGLE" & _
              ", VitE_BioAvail SINGLE" & _
              ", Monensin SINGLE" & _
              ", Lasalocid SINGLE" & _
              ", Decoquinate SINGLE" & _
              ", Yeast SINGLE" & _
              ", Beta_Agonist SINGLE" & _
              ", Virginiamycin SINGLE" & _
              ", Aureomycin SINGLE" & _
              ", Chlortetracycline SINGLE" & _
              ", Oxytetracycline SINGLE" & _
              ", Salinomycin SINGLE" & _
              ", Zinc_Bacitracin SINGLE" & _
              ", Niacin SINGLE" & _
              ", Biotin SINGLE" & _
              ", Choline SINGLE" & _
              ", Chromium SINGLE" & _
              ", Org_Chromium SINGLE" & _
              ", Org_Zinc SINGLE" & _
              ", Org_Copper SINGLE" & _
              ", Org_Manganese SINGLE" & _
              ", Org_Selenium SINGLE" & _
              ", Org_Cobalt SINGLE" & _
              ", Enzymes SINGLE" & _
              ", Toxin_Binders SINGLE" & _
              ", Flavor SINGLE" & _
              ", Inputted_DCAD1 SINGLE" & _
              ", Inputted_DCAD2 SINGLE" & _
              ")"
        ' FeedData4 holds further per-feed values, including the Inputted_NEg, Inputted_NEm and
        ' Inputted_TDN columns tied to the rule in the comment above, plus toxin levels and the
        ' dNDF and dStarch digestibility columns. uNDF_For_CHO_C and Use_UN_Ross are BIT flags;
        ' every other value column is SINGLE.
        sqlstr42 = "CREATE TABLE FeedData4(" & _
                  "FeedName STRING" & _
                  ", Source STRING" & _
                  ", SourceID STRING" & _
                  ", Mill_ID STRING" & _
                  ", RUP SINGLE" & _
                  ", Urea SINGLE" & _
                  ", Vegetable_Fat SINGLE" & _
                  ", Animal_Protein SINGLE" & _
                  ", Inputted_NEg SINGLE" & _
                  ", Inputted_NEm SINGLE" & _
                  ", Inputted_TDN SINGLE" & _
                  ", Salt SINGLE" & _
                  ", Organic_Fe SINGLE" & _
                  ", Carotene SINGLE" & _
                  ", Beta_Carotene SINGLE" & _
                  ", Thiamine SINGLE" & _
                  ", Amprolium SINGLE" & _
                  ", Bambermycin SINGLE" & _
                  ", Fenbendazole SINGLE" & _
                  ", MGA SINGLE" & _
                  ", Neomycin_Base SINGLE" & _
                  ", Rabon SINGLE" & _
                  ", Rumatel SINGLE" & _
                  ", Tylosin SINGLE" & _
                  ", Tilmicosin SINGLE" & _
                  ", EDDI SINGLE" & _
                  ", Altosid SINGLE" & _
                  ", Clarifly SINGLE" & _
                  ", Zilpaterol SINGLE" & _
                  ", Natural_Vit_E SINGLE" & _
                  ", TSI SINGLE" & _
                  ", Gosypol SINGLE" & _
                  ", Molybdenum SINGLE" & _
                  ", Aflatoxin_B1 SINGLE" & _
                  ", Aflatoxin_B2 SINGLE" & _
                  ", Aflatoxin_G1 SINGLE" & _
                  ", Aflatoxin_G2 SINGLE" & _
                  ", Vomitoxin SINGLE" & _
                  ", DON_3_Acetyl SINGLE" & _
                  ", DON_15_Acetyl SINGLE" & _
                  ", Zearalenone SINGLE" & _
                  ", Ochratoxin SINGLE" & _
                  ", T2 SINGLE" & _
                  ", Fumonisin_B1 SINGLE" & _
                  ", Fumonisin_B2 SINGLE" & _
                  ", Fumonisin_B3 SINGLE" & _
                  ", Mold SINGLE" & _
                  ", Ergot SINGLE" & _
                  ", Slaframine SINGLE" & _
                  ", Patulin SINGLE" & _
                  ", Citrinin SINGLE" & _
                  ", P_Avail SINGLE" & _
                  ", uNDF SINGLE" & _
                  ", dNDF_x SINGLE" & _
                  ", dStarch2 SINGLE" & _
        ", dStarch7 SINGLE" & _
                  ", dNDF_In_Vitro_Hours SINGLE" & _
                  ", uNDF_For_CHO_C BIT" & _
                  ", dNDF_12HR SINGLE" & _
                  ", dNDF_30HR SINGLE" & _
                  ", dNDF_72HR SINGLE" & _
                  ", dNDF_120HR SINGLE" & _
                  ", dNDF_240HR SINGLE" & _
                  ", Use_UN_Ross BIT" & _
                  ", RUN_Ross SINGLE" & _
                  ", IUN_Ross SINGLE" & _
                  ", CP_NPN SINGLE" & _
                  ", BMD SINGLE" & _
                  ", Sulfamethazine SINGLE" & _
                  ", Laidlomycin SINGLE" & _
                  ", Poloxalene SINGLE" & _
                  ", Ractopamine SINGLE" & _
                      ", Menadione SINGLE" & _
                      ", Vit_C SINGLE" & _
                      ", Riboflavin SINGLE" & _
                      ", PantothenicAcid SINGLE" & _
                      ", Pyridoxine SINGLE" & _
                      ", FolicAcid SINGLE" & _
                      ", Vit_B12 SINGLE" & _
                      ", Calibrate_Starch SINGLE" & _
                      ", Calibrate_Fiber SINGLE" & _
                  ", GPN SINGLE" & _
                  ", FPN SINGLE" & _
                  ")"

        ' Each CompositeFeeds row links one ingredient to one composite. The first four columns
        ' identify the composite, and FeedName, FeedSource, FeedSourceID and FeedMill_ID identify
        ' the ingredient, so a composite with three ingredients takes three rows. It repeats most
        ' FarmFeeds columns, adds DMper, and carries the same twenty amount and limit columns as
        ' Default_Opt_and_Amounts, plus Selected, MinVal and MaxVal.
        SQLComposites_1 = "CREATE TABLE CompositeFeeds(" & _
                    "CompositeName STRING" & _
                    ", Source STRING" & _
                    ", SourceID STRING" & _
                    ", Mill_ID STRING" & _
                    ", FeedName STRING" & _
                    ", FeedSource STRING" & _
                    ", FeedSourceID STRING" & _
                    ", FeedMill_ID STRING" & _
                    ", JALNENEX_Name STRING" & _
                    ", JALNENEX_SourceID STRING" & _
                    ", JALNENEX_CreateDate DATE" & _
                    ", TAG_ID STRING" & _
                    ", Alt_ID_1 STRING" & _
                    ", Alt_ID_2 STRING" & _
                    ", Alt_ID_3 STRING" & _
                    ", Alt_ID_4 STRING" & _
                    ", Product_Type STRING" & _
                    ", DMper SINGLE" & _
                    ", FdIndex INTEGER" & _
                    ", IsComposite BIT" & _
                    ", WorkingPrice SINGLE" & _
                    ", IndependentWorkingPrice BIT" & _
                    ", Display_Formula BIT" & _
                    ", Unlockable BIT" & _
                    ", LastUpdateDate DATE" & _
                    ", LastEditedBy STRING" & _
                    ", Price_LastUpdateDate DATE" & _
                    ", PWD STRING(255)" & _
                    ", Notes MEMO" & _
                    ", MinCompAmt SINGLE" & _
                    ", MaxCompAmt SINGLE" & _
                    ", LDC_DefaultAmt SINGLE" & _
                    ", LBC_DefaultAmt SINGLE" & _
                    ", DC_DefaultAmt SINGLE" & _
                    ", RH_DefaultAmt SINGLE" & _
                    ", GF_DefaultAmt SINGLE" & _
                    ", DP_DefaultAmt SINGLE" & _
                    ", LDC_Opt_Min SINGLE" & _
                    ", LDC_Opt_Max SINGLE" & _
                    ", LBC_Opt_Min SINGLE" & _
                    ", LBC_Opt_Max SINGLE" & _
                    ", DC_Opt_Min SINGLE" & _
                    ", DC_Opt_Max SINGLE" & _
                    ", RH_Opt_Min SINGLE" & _
                    ", RH_Opt_Max SINGLE" & _
                    ", GF_Opt_Min SINGLE" & _
                    ", GF_Opt_Max SINGLE" & _
                    ", DP_Opt_Min SINGLE" & _
                    ", DP_Opt_Max SINGLE" & _
                    ", Selected BIT" & _
                    ", MinVal SINGLE" & _
                    ", MaxVal SINGLE" & _
                    ")"

        ' The composite data tables copy FeedData1 to FeedData4 column for column after their
        ' eight identifying columns. Each column in a FeedDataN table has a same-named twin in
        ' CompositeFeedDataN, and keeping that pairing means editing both lists together.
        SQLComposites_2 = "CREATE TABLE CompositeFeedData1(" & _
                        "CompositeName STRING" & _
                        ", Source STRING" & _
                        ", SourceID STRING" & _
                        ", Mill_ID STRING" & _
                        ", FeedName STRING" & _
                        ", FeedSource STRING" & _
                        ", FeedSourceID STRING" & _
                        ", FeedMill_ID STRING" & _
                        ", FeedType STRING" & _
                        ", VaryDM BIT" & _
                        ", BasePrice SINGLE" & _
                        ", Purchased BIT" & _
                        ", OnFarm BIT" & _
                        ", Available BIT" & _
                        ", Density SINGLE" & _
                        ", FeedDataSource STRING" & _
                        ", Lab STRING" & _
                        ", LabSampleID STRING" & _
                        ", LabSubmissionDate DATE" & _
                        ")"

        ' Matches FeedData2 name for name and in the same order after the eight identifying
        ' columns. A composite with three ingredients has three rows here, one per ingredient, as
        ' in each of CompositeFeedData1 to CompositeFeedData4.
        SQLComposites_3 = "CREATE TABLE CompositeFeedData2(" & _
                                "CompositeName STRING" & _
                                ", Source STRING" & _
                                ", SourceID STRING" & _
                                ", Mill_ID STRING" & _
                                ", FeedName STRING" & _
                                ", FeedSource STRING" & _
                                ", FeedSourceID STRING" & _
                                ", FeedMill_ID STRING" & _
                                ", DM SINGLE" & _
                                ", Conc SINGLE" & _
                                ", Forage SINGLE" & _
                                ", CP SINGLE" & _
                                ", SP SINGLE" & _
                                ", NPN SINGLE" & _
                                ", ADIP SINGLE" & _
                                ", NDIP SINGLE" & _
                                ", NFC SINGLE" & _
                                ", Acetic SINGLE" & _
                                ", Propionic SINGLE" & _
                                ", Butyric SINGLE" & _
                                ", Lactic SINGLE" & _
                                ", OtherOAs SINGLE" & _
                                ", Sugar SINGLE" & _
                                ", Starch SINGLE" & _
                                ", SolFiber SINGLE" & _
                                ", ADF SINGLE" & _
                                ", NDF SINGLE" & _
                                ", peNDF SINGLE" & _
                                ", Lignin SINGLE" & _
                                ", Ash SINGLE" & _
                                ", L1_RUP_1X SINGLE" & _
                                ", EE SINGLE" & _
                                ", TFA_EE SINGLE" & _
                                ", TFA_DM SINGLE" & _
                                ", Glycerol SINGLE" & _
                                ", Pigment SINGLE" & _
                                ", C12_0 SINGLE" & _
                                ", C14_0 SINGLE" & _
                                ", C16_0 SINGLE" & _
                                ", C16_1 SINGLE" & _
                                ", C18_0 SINGLE" & _
                                ", C18_1_Trans SINGLE" & _
                                ", C18_1_Cis SINGLE" & _
                                ", C18_2 SINGLE" & _
                                ", C18_3 SINGLE" & _
                                ", C18_4 SINGLE" & _
                                ", DHA SINGLE" & _
                                ", EPA SINGLE" & _
                                ", DPA SINGLE" & _
                                ", OtherLipid SINGLE" & _
                                ", CHO_A1_kd SINGLE" & _
                                ", CHO_A2_kd SINGLE" & _
                                ", CHO_A3_kd SINGLE" & _
                                ", CHO_A4_kd SINGLE" & _
                                ", CHO_B1_kd SINGLE" & _
                                ", CHO_B2_kd SINGLE" & _
                                ", CHO_B3_kd SINGLE" & _
                                ", CHO_C_kd SINGLE" & _
                                ", Prot_A_kd SINGLE" & _
                                ", Prot_B1_kd SINGLE" & _
                                ", Prot_B2_kd SINGLE" & _
                                ", Prot_B3_kd SINGLE" & _
                                ", Prot_C_kd SINGLE" & _
                                ", LipolysisRate SINGLE" & _
                                ", AdjFactor SINGLE" & _
                                ", CHO_A1_ID SINGLE" & _
                                ", CHO_A2_ID SINGLE" & _
                                ", CHO_A3_ID SINGLE" & _
                                ", CHO_A4_ID SINGLE" & _
                                ", CHO_B1_ID SINGLE" & _
                                ", CHO_B2_ID SINGLE" & _
                                ", CHO_B3_ID SINGLE" & _
                                ", CHO_C_ID SINGLE" & _
                                ", Prot_A_ID SINGLE" & _
                                ", Prot_B1_ID SINGLE" & _
                                ", Prot_B2_ID SINGLE" & _
                                ", Prot_B3_ID SINGLE" & _
                                ", Prot_C_ID SINGLE" & _
                                ", Fat_ID SINGLE" & _
                                ", Ash_ID SINGLE" & _
                                ", C12_0_ID SINGLE" & _
                                ", C14_0_ID SINGLE" & _
                                ", C16_0_ID SINGLE" & _
                                ", C16_1_ID SINGLE" & _
                                ", C18_0_ID SINGLE" & _
                                ", C18_1_Trans_ID SINGLE" & _
                                ", C18_1_Cis_ID SINGLE" & _
                                ", C18_2_ID SINGLE" & _
                                ", C18_3_ID SINGLE" & _
                                ", C18_4_ID SINGLE" & _
                                ", DHA_ID SINGLE" & _
                                ", EPA_ID SINGLE" & _
                                ", DPA_ID SINGLE" & _
                                ", OtherLipid_ID SINGLE" & _
                                ", NEl_3X SINGLE" & _
                                ")"


        ' Same pattern for FeedData3: eight identifying columns, then the mineral, vitamin, amino
        ' acid and additive columns unchanged.
        SQLComposites_4 = "CREATE TABLE CompositeFeedData3(" & _
              "CompositeName STRING" & _
              ", Source STRING" & _
              ", SourceID STRING" & _
              ", Mill_ID STRING" & _
              ", FeedName STRING" & _
              ", FeedSource STRING" & _
              ", FeedSourceID STRING" & _
              ", FeedMill_ID STRING" & _
              ", Ca SINGLE" & _
              ", P SINGLE" & _
              ", Mg SINGLE" & _
              ", K SINGLE" & _
              ", S SINGLE" & _
              ", Na SINGLE" & _
              ", Cl SINGLE" & _
              ", Fe SINGLE" & _
              ", Zn SINGLE" & _
              ", Cu SINGLE" & _
              ", Mn SINGLE" & _
              ", Se SINGLE" & _
              ", Co SINGLE" & _
              ", I SINGLE" & _
              ", VitA SINGLE" & _
              ", VitD SINGLE" & _
              ", VitE SINGLE" & _
              ", Met SINGLE" & _
              ", Lys SINGLE" & _
              ", Arg SINGLE" & _
              ", Thr SINGLE" & _
              ", Leu SINGLE" & _
              ", Ile SINGLE" & _
              ", Val SINGLE" & _
              ", His SINGLE" & _
              ", Phe SINGLE" & _
              ", Trp SINGLE" & _
              ", Leucine SINGLE" & _
              ", Isoleucine SINGLE" & _
              ", Valine SINGLE" & _
              ", Ca_BioAvail SINGLE" & _
              ", P_BioAvail SINGLE" & _
              ", Mg_BioAvail SINGLE" & _
              ", K_BioAvail SINGLE" & _
              ", S_BioAvail SINGLE" & _
              ", Na_BioAvail SINGLE" & _
              ", Cl_BioAvail SINGLE" & _
              ", Fe_BioAvail SINGLE" & _
              ", Zn_BioAvail SINGLE" & _
              ", Cu_BioAvail SINGLE" & _
              ", Mn_BioAvail SINGLE" & _
              ", Se_BioAvail SINGLE" & _
              ", Co_BioAvail SINGLE" & _
              ", I_BioAvail SINGLE" & _
              ", VitA_BioAvail SINGLE" & _
              ", VitD_BioAvail SINGLE" & _
              ", VitE_BioAvail SINGLE" & _
              ", Monensin SINGLE" & _
              ", Lasalocid SINGLE" & _
              ", Decoquinate SINGLE" & _
              ", Yeast SINGLE" & _
              ", Beta_Agonist SINGLE" & _
              ", Virginiamycin SINGLE" & _
              ", Aureomycin SINGLE" & _
              ", Chlortetracycline SINGLE" & _
              ", Oxytetracycline SINGLE" & _
              ", Salinomycin SINGLE" & _
              ", Zinc_Bacitracin SINGLE" & _
              ", Niacin SINGLE" & _
              ", Biotin SINGLE" & _
              ", Choline SINGLE" & _
              ", Chromium SINGLE" & _
              ", Org_Chromium SINGLE" & _
              ", Org_Zinc SINGLE" & _
              ", Org_Copper SINGLE" & _
              ", Org_Manganese SINGLE" & _
              ", Org_Selenium SINGLE" & _
              ", Org_Cobalt SINGLE" & _
              ", Enzymes SINGLE" & _
              ", Toxin_Binders SINGLE" & _
              ", Flavor SINGLE" & _
              ", Inputted_DCAD1 SINGLE" & _
              ", Inputted_DCAD2 SINGLE" & _
              ")"
        ' Copy of FeedData4 after the eight identifying columns, including its two BIT flags.
        SQLComposites_5 = "CREATE TABLE CompositeFeedData4(" & _
                  "CompositeName STRING" & _
                  ", Source STRING" & _
                  ", SourceID STRING" & _
                  ", Mill_ID STRING" & _
                  ", FeedName STRING" & _
                  ", FeedSource STRING" & _
                  ", FeedSourceID STRING" & _
                  ", FeedMill_ID STRING" & _
                  ", RUP SINGLE" & _
                  ", Urea SINGLE" & _
                  ", Vegetable_Fat SINGLE" & _
                  ", Animal_Protein SINGLE" & _
                  ", Inputted_NEg SINGLE" & _
                  ", Inputted_NEm SINGLE" & _
                  ", Inputted_TDN SINGLE" & _
                  ", Salt SINGLE" & _
                  ", Organic_Fe SINGLE" & _
                  ", Carotene SINGLE" & _
                  ", Beta_Carotene SINGLE" & _
                  ", Thiamine SINGLE" & _
                  ", Amprolium SINGLE" & _
                  ", Bambermycin SINGLE" & _
                  ", Fenbendazole SINGLE" & _
                  ", MGA SINGLE" & _
                  ", Neomycin_Base SINGLE" & _
                  ", Rabon SINGLE" & _
                  ", Rumatel SINGLE" & _
                  ", Tylosin SINGLE" & _
                  ", Tilmicosin SINGLE" & _
                  ", EDDI SINGLE" & _
                  ", Altosid SINGLE" & _
                  ", Clarifly SINGLE" & _
                  ", Zilpaterol SINGLE" & _
                  ", Natural_Vit_E SINGLE" & _
                  ", TSI SINGLE" & _
                  ", Gosypol SINGLE" & _
                  ", Molybdenum SINGLE" & _
                  ", Aflatoxin_B1 SINGLE" & _
                  ", Aflatoxin_B2 SINGLE" & _
                  ", Aflatoxin_G1 SINGLE" & _
                  ", Aflatoxin_G2 SINGLE" & _
                  ", Vomitoxin SINGLE" & _
                  ", DON_3_Acetyl SINGLE" & _
                  ", DON_15_Acetyl SINGLE" & _
                  ", Zearalenone SINGLE" & _
                  ", Ochratoxin SINGLE" & _
                  ", T2 SINGLE" & _
                  ", Fumonisin_B1 SINGLE" & _
                  ", Fumonisin_B2 SINGLE" & _
                  ", Fumonisin_B3 SINGLE" & _
                  ", Mold SINGLE" & _
                  ", Ergot SINGLE" & _
                  ", Slaframine SINGLE" & _
                  ", Patulin SINGLE" & _
                  ", Citrinin SINGLE" & _
                  ", P_Avail SINGLE" & _
                  ", uNDF SINGLE" & _
                  ", dNDF_x SINGLE" & _
                  ", dStarch2 SINGLE" & _
                   ", dStarch7 SINGLE" & _
                  ", dNDF_In_Vitro_Hours SINGLE" & _
                  ", uNDF_For_CHO_C BIT" & _
                  ", dNDF_12HR SINGLE" & _
                  ", dNDF_30HR SINGLE" & _
                  ", dNDF_72HR SINGLE" & _
                  ", dNDF_120HR SINGLE" & _
                  ", dNDF_240HR SINGLE" & _
                  ", Use_UN_Ross BIT" & _
                  ", RUN_Ross SINGLE" & _
                  ", IUN_Ross SINGLE" & _
                  ", CP_NPN SINGLE" & _
                  ", BMD SINGLE" & _
                  ", Sulfamethazine SINGLE" & _
                  ", Laidlomycin SINGLE" & _
                  ", Poloxalene SINGLE" & _
                  ", Ractopamine SINGLE" & _
                      ", Menadione SINGLE" & _
                      ", Vit_C SINGLE" & _
                      ", Riboflavin SINGLE" & _
                      ", PantothenicAcid SINGLE" & _
                      ", Pyridoxine SINGLE" & _
                      ", FolicAcid SINGLE" & _
                      ", Vit_B12 SINGLE" & _
                      ", Calibrate_Starch SINGLE" & _
                      ", Calibrate_Fiber SINGLE" & _
                  ", GPN SINGLE" & _
                  ", FPN SINGLE" & _
                  ")"

        ' Per-feed default amounts and limits: MinCompAmt and MaxCompAmt, then, for each of the
        ' six prefixes LDC, LBC, DC, RH, GF and DP, one _DefaultAmt plus an _Opt_Min and _Opt_Max
        ' pair. That gives 2 + 6 × 3 = 20 value columns after the four identifying ones.
        SQLStr5 = "CREATE TABLE Default_Opt_and_Amounts(" & _
                    "FeedName STRING" & _
                    ", Source STRING" & _
                    ", SourceID STRING" & _
                    ", Mill_ID STRING" & _
                    ", MinCompAmt SINGLE" & _
                    ", MaxCompAmt SINGLE" & _
                    ", LDC_DefaultAmt SINGLE" & _
                    ", LBC_DefaultAmt SINGLE" & _
                    ", DC_DefaultAmt SINGLE" & _
                    ", RH_DefaultAmt SINGLE" & _
                    ", GF_DefaultAmt SINGLE" & _
                    ", DP_DefaultAmt SINGLE" & _
                    ", LDC_Opt_Min SINGLE" & _
                    ", LDC_Opt_Max SINGLE" & _
                    ", LBC_Opt_Min SINGLE" & _
                    ", LBC_Opt_Max SINGLE" & _
                    ", DC_Opt_Min SINGLE" & _
                    ", DC_Opt_Max SINGLE" & _
                    ", RH_Opt_Min SINGLE" & _
                    ", RH_Opt_Max SINGLE" & _
                    ", GF_Opt_Min SINGLE" & _
                    ", GF_Opt_Max SINGLE" & _
                    ", DP_Opt_Min SINGLE" & _
                    ", DP_Opt_Max SINGLE" & _
                    ")"


        Dim sqlstr6 As String
        ' Stores settings per Mix_ID: a batch size, its Batch_Size_DM_Basis flag and
        ' Float_Ingredient_ID. Unlike the other tables in this method, it does not use the
        ' four-column feed identity.
        sqlstr6 = "CREATE TABLE Mixes_Screen_Values(" & _
                              "Mix_ID STRING" & _
                              ", Batch_Size SINGLE" & _
                              ", Batch_Size_DM_Basis BIT" & _
                              ", Float_Ingredient_ID STRING" & _
                              ")"


        ' If the sql statement to create table "FarmFeeds" is changed, then also do the same to table  in the following modules:
        '             1) MIDashboard form (2 spots)
        'Now create the table
        With Cmd
            ' No transaction spans these blocks. If, for example, FeedData3 fails, FarmFeeds,
            ' FeedData1 and FeedData2 remain in the file, and nothing after FeedData3 is created.
            Try
                .Connection = Conn
                .CommandText = SQLStr1
                .ExecuteNonQuery()
                ' Connection is reassigned at the start of every block, so each statement is set
                ' up the same way after the Dispose call before it.
                .Dispose()
            Catch ex As Exception
                Throw New ApplicationException("Error creating FarmFeeds table: " & ex.Message)
            End Try

            ' FeedData1 to FeedData4 have no declared link to FarmFeeds. Their order after it sets
            ' only which tables exist when one fails; no statement depends on an earlier one.
            Try
                .Connection = Conn
                .CommandText = SQLStr2
                .ExecuteNonQuery()
                .Dispose()
            Catch ex As Exception
                Throw New ApplicationException("Error creating FeedData1 table: " & ex.Message)
            End Try

            Try
                .Connection = Conn
                .CommandText = SQLStr3
                .ExecuteNonQuery()
                .Dispose()
            Catch ex As Exception
                Throw New ApplicationException("Error creating FeedData2 table: " & ex.Message)
            End Try

            Try
                .Connection = Conn
                .CommandText = sqlstr41
                .ExecuteNonQuery()
                .Dispose()
            Catch ex As Exception
                Throw New ApplicationException("Error creating FeedData3 table: " & ex.Message)
            End Try

            Try
                .Connection = Conn
                .CommandText = sqlstr42
                .ExecuteNonQuery()
                .Dispose()
            Catch ex As Exception
                Throw New ApplicationException("Error creating FeedData4 table: " & ex.Message)
            End Try

            ' The composite tables follow the plain feed tables. No table declares a foreign key,
            ' so CompositeFeeds could be created first without the DDL failing.
            Try
                .Connection = Conn
                .CommandText = SQLComposites_1
                .ExecuteNonQuery()
                .Dispose()
            Catch ex As Exception
                Throw New ApplicationException("Error creating CompositeFeeds table: " & ex.Message)
            End Try
            ' From here each statement adds one composite data table; a failure in any of them
            ' leaves CompositeFeeds and all five plain feed tables already in the file.
            Try
                .Connection = Conn
                .CommandText = SQLComposites_2
                .ExecuteNonQuery()
                .Dispose()
            Catch ex As Exception
                Throw New ApplicationException("Error creating CompositeFeedData1 table: " & ex.Message)
            End Try
            Try
                .Connection = Conn
                .CommandText = SQLComposites_3
                .ExecuteNonQuery()
                .Dispose()
            Catch ex As Exception
                Throw New ApplicationException("Error creating CompositeFeedData2 table: " & ex.Message)
            End Try
            Try
                .Connection = Conn
                .CommandText = SQLComposites_4
                .ExecuteNonQuery()
                .Dispose()
            Catch ex As Exception
                Throw New ApplicationException("Error creating CompositeFeedData3 table: " & ex.Message)
            End Try
            Try
                .Connection = Conn
                .CommandText = SQLComposites_5
                .ExecuteNonQuery()
                .Dispose()
            Catch ex As Exception
                Throw New ApplicationException("Error creating CompositeFeedData4 table: " & ex.Message)
            End Try
            ' Default_Opt_and_Amounts comes after every composite table; if it fails, the ten
            ' tables before it already exist.
            Try
                .Connection = Conn
                .CommandText = SQLStr5
                .ExecuteNonQuery()
                .Dispose()
            Catch ex As Exception
                Throw New ApplicationException("Error creating Default_Opt_and_Amounts table: " & ex.Message)
            End Try
            ' Mixes_Screen_Values is created last; if it fails, all eleven tables before it in
            ' this method already exist.
            Try
                .Connection = Conn
                .CommandText = sqlstr6
                .ExecuteNonQuery()
                .Dispose()
            Catch ex As Exception
                Throw New ApplicationException("Error creating Mixes_Screen_Values table: " & ex.Message)
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Creates a recipe header table and its line table. RecipeFeeds rows join Recipes only by
    ''' matching RecipeName text, and they point at a feed through the same four identifying columns
    ''' FarmFeeds uses. No key or link is declared, so duplicate recipes or lines without a header
    ''' are not rejected by the database.
    ''' </summary>
    Public Sub Create_Recipes_Tables(ByVal FarmDB_PathAndName As String, ByVal Conn As System.Data.OleDb.OleDbConnection, ByVal Cmd As System.Data.OleDb.OleDbCommand)
        Dim sqlstr1, sqlstr2 As String
        ' Recipes has no key, and RecipeIndex is a plain INTEGER that the database neither numbers
        ' nor keeps unique.
        sqlstr1 = "CREATE TABLE Recipes(RecipeName STRING, Formulator STRING, DateFormulated DATE, DateLastEdited DATE, Notes MEMO, RecipeIndex INTEGER)"
        ' Each line stores perDM and per_Topdress values, plus the FeedingSheet_Exclude and
        ' MilkStepFeed flags and a FeedingSheet_Order integer. Its FdIndex column shares only its
        ' name with the one in FarmFeeds.
        sqlstr2 = "CREATE TABLE RecipeFeeds(RecipeName STRING, FeedName STRING, Source STRING, SourceID STRING, Mill_ID STRING, perDM SINGLE, FdIndex INTEGER, per_Topdress SINGLE, FeedingSheet_Exclude BIT, FeedingSheet_Order INTEGER, MilkStepFeed BIT)"
        With Cmd
            ' As in the feed builder, the first failing statement ends the method with an
            ' ApplicationException naming its table, so a failed Recipes statement leaves
            ' RecipeFeeds uncreated.
            Try
                .Connection = Conn
                .CommandText = sqlstr1
                .ExecuteNonQuery()
                .Dispose()
            Catch ex As Exception
                Throw New ApplicationException("Error creating Recipes table: " & ex.Message)
            End Try
            Try
                .Connection = Conn
                .CommandText = sqlstr2
                .ExecuteNonQuery()
                .Dispose()
            Catch ex As Exception
                Throw New ApplicationException("Error creating RecipeFeeds table: " & ex.Message)
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Creates the Locations table, the only table in these builders with a declared key.
    ''' LocationName is the PRIMARY KEY, so inserting a second row with an existing name fails with
    ''' an OleDbException, and a row without a name is refused.
    ''' </summary>
    Public Sub Create_Locations_Table(ByVal FarmDB_PathAndName As String, ByVal Conn As System.Data.OleDb.OleDbConnection, ByVal Cmd As System.Data.OleDb.OleDbCommand)
        'Creates the table to hold the environment locations
        Dim SqlStr As String
        ' Four readings are kept in current and previous pairs: Temp and Prev_Temp, RH and
        ' Prev_RH, Wind and Prev_Wind, HrsInSun and Prev_HrsInSun. DaysInCycle,
        ' NumPositionChanges, Rainfall and LocationIndex are INTEGER columns, and the rest of the
        ' numeric columns are SINGLE.
        SqlStr = "CREATE TABLE Locations(" & _
        "LocationName STRING PRIMARY KEY" & _
        ", EnvTemplateName STRING" & _
        ", ActTemplateName STRING" & _
        ", LocationType STRING" & _
        ", AnimalType STRING" & _
        ", DaysInCycle INTEGER" & _
        ", Temp SINGLE" & _
        ", Prev_Temp SINGLE" & _
        ", RH SINGLE" & _
        ", Prev_RH SINGLE" & _
        ", Wind SINGLE" & _
        ", Prev_Wind SINGLE" & _
        ", HrsInSun SINGLE" & _
        ", Prev_HrsInSun SINGLE" & _
        ", StormExposure BIT" & _
        ", MinNightTemp SINGLE" & _
        ", HrsStanding SINGLE" & _
        ", NumPositionChanges INTEGER" & _
        ", FlatDistance SINGLE" & _
        ", SlopedDistance SINGLE" & _
        ", MudDepth SINGLE" & _
        ", Rainfall INTEGER" & _
        ", LocationIndex INTEGER" & _
        ", ActivityCalculatorType STRING" & _
        ")"
        With Cmd
            ' Connection is set once, before the Try. This builder does not dispose Cmd, and
            ' Create_Farm_DB next passes the same Cmd to Create_Cattle_Tables.
            .Connection = Conn
            Try
                .CommandText = SqlStr
                .ExecuteNonQuery()
            Catch ex As Exception
                ' Same wrapping as the other builders; when this throws, Create_Farm_DB's Finally
                ' block still closes the connection before the exception reaches its caller.
                Throw New ApplicationException("Error creating Locations table: " & ex.Message)
            End Try
        End With
    End Sub
#End Region

End Module
