' Loads a feed definition from the farm OleDb database into class-library objects, as either a
' single feed or a mix (composite). For a mix, the caller's header values seed a new clsComposite.
' Three tables, keyed by name, Source, SourceID and Mill_ID, then fill it in order:
' Default_Opt_and_Amounts for the mix's own defaults and optimizer bounds, CompositeFeeds for its
' ingredients in FdIndex order, and MixOutputs for its output limits. Ingredients that are
' themselves mixes are loaded by calling the same method again, so one connection is shared across
' the whole tree. When no connection is given, the module's Sim_CN is used.
Partial Module mod_Farm_DB_Functions

    ''' <summary>
    ''' Returns a clsFeed for a single feed or a clsComposite for a mix, typed as Object, so callers
    ''' must check or cast the result. Nothing is passed as the connection, so both paths fall back
    ''' to Sim_CN.
    ''' </summary>
    Public Function FarmDB_Get_Feed(Feed As Fd) As Object
        If Not Feed.IsComposite Then
            Return FarmDB_Get_Singleton_Feed(Feed, Nothing)
        Else
            Return FarmDB_Get_Composite(Feed, Nothing)
        End If
    End Function
    ''' <summary>
    ''' Builds a single feed from a farm Fd record by forwarding its stored fields to the
    ''' field-by-field overload. The two branches differ only in whether Sim_CN or the given CN is
    ''' passed on.
    ''' </summary>
    Public Function FarmDB_Get_Singleton_Feed(Feed As Fd, Optional CN As OleDb.OleDbConnection = Nothing) As Cattle_Class_Library.clsFeed
        If IsNothing(CN) Then
            Return FarmDB_Get_Singleton_Feed(Feed.Name, Feed.Source, Feed.SourceID, Feed.Mill_ID, Feed.PWD, Feed.Unlockable, Feed.WorkingPrice, Feed.IWP, Feed.LastUpdateDate, Feed.LastEditedBy, Feed.Price_LastUpdateDate, Feed.InventoryAmount, Feed.InventoryDays, Feed.ShrinkPercentage, Feed.MinPercentageUsed, Feed.Notes, Sim_CN)
        Else
            Return FarmDB_Get_Singleton_Feed(Feed.Name, Feed.Source, Feed.SourceID, Feed.Mill_ID, Feed.PWD, Feed.Unlockable, Feed.WorkingPrice, Feed.IWP, Feed.LastUpdateDate, Feed.LastEditedBy, Feed.Price_LastUpdateDate, Feed.InventoryAmount, Feed.InventoryDays, Feed.ShrinkPercentage, Feed.MinPercentageUsed, Feed.Notes, CN)
        End If
    End Function
    ''' <summary>
    ''' Mix counterpart of FarmDB_Get_Singleton_Feed(Fd, CN): the header values come from the farm
    ''' feed record. When no connection is given, the module-level Sim_CN is used.
    ''' </summary>
    Public Function FarmDB_Get_Composite(Feed As Fd, Optional CN As OleDb.OleDbConnection = Nothing) As Cattle_Class_Library.clsComposite
        If IsNothing(CN) Then CN = Sim_CN
        With Feed
            ' The field-by-field overload reads CN.State with no null check, so the substitution
            ' above is what lets callers omit the connection. Inventory, shrink and minimum-use
            ' values are forwarded from the Fd here, while nested mixes loaded from CompositeFeeds
            ' receive zeros for them.
            Return FarmDB_Get_Composite(.Name, .Source, .SourceID, .Mill_ID, .PWD, .Unlockable, .WorkingPrice, .IWP, .Display_Formula, .LastUpdateDate, .LastEditedBy, .Price_LastUpdateDate, .InventoryAmount, .InventoryDays, .ShrinkPercentage, .MinPercentageUsed, .Notes, .TAG_ID, .Alt_ID_1, .Alt_ID_2, .Alt_ID_3, .Alt_ID_4, CN)
        End With
    End Function
    ''' <summary>
    ''' Assembles a full mix in this order: the header from the arguments, then from the database
    ''' the defaults, the ingredients with their constraints, and the mix outputs. CN must not be
    ''' Nothing. It is opened only if Closed and is left open on return, because the nested calls
    ''' for composite ingredients reuse it. A key argument that is Nothing is matched as an empty
    ''' string in every query.
    ''' </summary>
    Public Function FarmDB_Get_Composite(CompositeName As String, Source As String, SourceID As String, Mill_ID As String, PWD As String, Unlockable As Boolean, WorkingPrice As Single, IndependentWorkingPrice As Boolean, Display_Formula As Boolean, LastUpdateDate As Date, LastEditedBy As String, Price_LastUpdateDate As Date, InventoryAmount As Single, InventoryDays As Integer, ShrinkPercentage As Single, MinPercentageUsed As Single, Notes As String, TAG_ID As String, Alt_ID_1 As String, Alt_ID_2 As String, Alt_ID_3 As String, Alt_ID_4 As String, CN As OleDb.OleDbConnection) As Cattle_Class_Library.clsComposite
        If CN.State = ConnectionState.Closed Then
            CN.Open()
        End If
        'Returns composite feeds in Composite
        Dim Feeds_Query As String
        Dim Feeds_Command As OleDb.OleDbCommand
        Dim Feeds_Reader As OleDb.OleDbDataReader

        Dim Default_Opt_and_Amounts_Query As String
        Dim Default_Opt_and_Amounts_Reader As OleDb.OleDbDataReader

        Dim MixOutputs_Query As String
        Dim MixOutputs_Reader As OleDb.OleDbDataReader

        ' These scalars hold one CompositeFeeds or MixOutputs row at a time and are overwritten on
        ' each pass; the lists declared further down keep every row.
        Dim FeedName As String
        Dim FeedSource As String
        Dim FeedSourceID As String
        Dim FeedMill_ID As String
        Dim FeedDMPercent As Single
        Dim FeedIsComposite As Boolean
        Dim FeedPWD As String

        Dim FeedNotes As String
        Dim JALNENEX_Name As String
        Dim JALNENEX_SourceID As String
        Dim JALNENEX_CreateDate As Date
        Dim TAG_ID_Temp As String
        Dim Alt_ID_1_Temp As String
        Dim Alt_ID_2_Temp As String
        Dim Alt_ID_3_Temp As String
        Dim Alt_ID_4_Temp As String

        Dim Product_Type As String
        Dim FeedWorkingPrice As Single

        Dim FeedIndependentWorkingPrice As Boolean
        Dim FeedDisplay_Formula As Boolean

        Dim FeedUnlockable As Boolean
        Dim FeedLastUpdateDate As Date
        Dim FeedLastEditedBy As String
        Dim FeedPrice_LastUpdateDate As Date

        Dim MinCompAmt As Single
        Dim MaxCompAmt As Single
        Dim LDC_DefaultAmt As Single
        Dim LBC_DefaultAmt As Single
        Dim DC_DefaultAmt As Single
        Dim RH_DefaultAmt As Single
        Dim GF_DefaultAmt As Single
        Dim DP_DefaultAmt As Single

        Dim MinVal As Single
        Dim MaxVal As Single

        Dim LDC_Opt_Min As Single
        Dim LDC_Opt_Max As Single
        Dim LBC_Opt_Min As Single
        Dim LBC_Opt_Max As Single
        Dim DC_Opt_Min As Single
        Dim DC_Opt_Max As Single
        Dim RH_Opt_Min As Single
        Dim RH_Opt_Max As Single
        Dim GF_Opt_Min As Single
        Dim GF_Opt_Max As Single
        Dim DP_Opt_Min As Single
        Dim DP_Opt_Max As Single


        Dim Selected As Boolean

        Dim OutputName As String
        Dim SafeMinVal As Single
        Dim MinVal_MO As Single
        Dim MaxVal_MO As Single
        Dim SafeMaxVal As Single
        Dim InOpt As Boolean
        Dim Visible As Boolean

        Dim Ret_Comp As New Cattle_Class_Library.clsComposite(CompositeName, Source, SourceID, Mill_ID)

        ' Header values come straight from the arguments; none of them is read from the database
        ' in this method.
        Ret_Comp.Password = PWD
        Ret_Comp.Unlockable = Unlockable
        Ret_Comp.WorkingPrice = WorkingPrice
        Ret_Comp.IndependentWorkingPrice = IndependentWorkingPrice
        Ret_Comp.Display_Formula = Display_Formula
        Ret_Comp.LastUpdateDate = LastUpdateDate
        Ret_Comp.LastEditedBy = LastEditedBy
        Ret_Comp.Price_LastUpdateDate = Price_LastUpdateDate
        Ret_Comp.Notes = Notes
        Ret_Comp.TAG_ID = TAG_ID
        Ret_Comp.Alt_ID_1 = Alt_ID_1
        Ret_Comp.Alt_ID_2 = Alt_ID_2
        Ret_Comp.Alt_ID_3 = Alt_ID_3
        Ret_Comp.Alt_ID_4 = Alt_ID_4

        ' OleDb binds the ? placeholders by position, not by the @ names, so the AddWithValue
        ' calls must stay in the same order as the WHERE clause. Only the first matching row is
        ' read.
        Default_Opt_and_Amounts_Query = "SELECT * FROM Default_Opt_and_Amounts WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        Dim Default_Opt_and_Amounts_Command = New OleDb.OleDbCommand(Default_Opt_and_Amounts_Query, CN)
        Default_Opt_and_Amounts_Command.Parameters.AddWithValue("@FeedName", If(CompositeName, ""))
        Default_Opt_and_Amounts_Command.Parameters.AddWithValue("@Source", If(Source, ""))
        Default_Opt_and_Amounts_Command.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
        Default_Opt_and_Amounts_Command.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))
        Default_Opt_and_Amounts_Reader = Default_Opt_and_Amounts_Command.ExecuteReader
        ' The Finally closes the reader even if a column conversion throws, so a bad row does not
        ' leave a reader open on the shared connection.
        Try

        ' With no Default_Opt_and_Amounts row for this key, the fields below keep the values a new
        ' clsComposite starts with.
        If Default_Opt_and_Amounts_Reader.Read() Then

        ' Each column read here must be non-null, because assigning DBNull to these numeric
        ' properties throws; the exception still passes through the Finally before leaving the
        ' method.
        Ret_Comp.MinCompAmt = Default_Opt_and_Amounts_Reader("MinCompAmt")
        Ret_Comp.MaxCompAmt = Default_Opt_and_Amounts_Reader("MaxCompAmt")

        Ret_Comp.LDC_DefaultAmt = Default_Opt_and_Amounts_Reader("LDC_DefaultAmt")
        Ret_Comp.LBC_DefaultAmt = Default_Opt_and_Amounts_Reader("LBC_DefaultAmt")
        Ret_Comp.DC_DefaultAmt = Default_Opt_and_Amounts_Reader("DC_DefaultAmt")
        Ret_Comp.RH_DefaultAmt = Default_Opt_and_Amounts_Reader("RH_DefaultAmt")
        Ret_Comp.GF_DefaultAmt = Default_Opt_and_Amounts_Reader("GF_DefaultAmt")
        Ret_Comp.DP_DefaultAmt = Default_Opt_and_Amounts_Reader("DP_DefaultAmt")


        Ret_Comp.LDC_Opt_Min = Default_Opt_and_Amounts_Reader("LDC_Opt_Min")
        Ret_Comp.LDC_Opt_Max = Default_Opt_and_Amounts_Reader("LDC_Opt_Max")
        Ret_Comp.LBC_Opt_Min = Default_Opt_and_Amounts_Reader("LBC_Opt_Min")
        Ret_Comp.LBC_Opt_Max = Default_Opt_and_Amounts_Reader("LBC_Opt_Max")
        Ret_Comp.DC_Opt_Min = Default_Opt_and_Amounts_Reader("DC_Opt_Min")
        Ret_Comp.DC_Opt_Max = Default_Opt_and_Amounts_Reader("DC_Opt_Max")
        Ret_Comp.RH_Opt_Min = Default_Opt_and_Amounts_Reader("RH_Opt_Min")
        Ret_Comp.RH_Opt_Max = Default_Opt_and_Amounts_Reader("RH_Opt_Max")
        Ret_Comp.GF_Opt_Min = Default_Opt_and_Amounts_Reader("GF_Opt_Min")
        Ret_Comp.GF_Opt_Max = Default_Opt_and_Amounts_Reader("GF_Opt_Max")
        Ret_Comp.DP_Opt_Min = Default_Opt_and_Amounts_Reader("DP_Opt_Min")
        Ret_Comp.DP_Opt_Max = Default_Opt_and_Amounts_Reader("DP_Opt_Max")

        End If
        Finally
            Default_Opt_and_Amounts_Reader.Close()
        End Try

        ' Ingredient rows come back in FdIndex order. That order is kept through every Temp_ list,
        ' through the constraint calls and in the feed list handed to SetFeeds_DM.
        Feeds_Query = "SELECT * FROM CompositeFeeds WHERE CompositeName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ? ORDER BY FdIndex"
        Feeds_Command = New OleDb.OleDbCommand(Feeds_Query, CN)
        Feeds_Command.Parameters.AddWithValue("@CompositeName", If(CompositeName, ""))
        Feeds_Command.Parameters.AddWithValue("@Source", If(Source, ""))
        Feeds_Command.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
        Feeds_Command.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))
        ' A failure to run this query is rethrown as an ApplicationException whose message is
        ' prefixed with the table name; only the original message text is carried over.
        Try
            Feeds_Reader = Feeds_Command.ExecuteReader
        Catch ex As Exception
            Throw (New ApplicationException("Load Farm Error (CompositeFeeds):  " & ex.Message))
        End Try
        ' All rows are buffered into these index-aligned lists first, so the reader can be closed
        ' before the loop below makes nested database calls on the same connection. Entry i of
        ' every list belongs to the i-th row.
        Dim Temp_FeedNames As New List(Of String)
        Dim Temp_FeedSources As New List(Of String)
        Dim Temp_FeedSourceIDs As New List(Of String)
        Dim Temp_FeedMill_IDs As New List(Of String)
        Dim Temp_FeedDMPercents As New List(Of Single)
        Dim Temp_FeedIndependentWorkingPrice As New List(Of Boolean)
        Dim Temp_FeedIndex As New List(Of Integer)
        Dim Temp_FeedPWDs As New List(Of String)
        Dim Temp_Notes As New List(Of String)
        Dim Temp_JALNENEX_Name As New List(Of String)
        Dim Temp_JALNENEX_SourceID As New List(Of String)
        Dim Temp_JALNENEX_CreateDate As New List(Of Date)
        Dim Temp_TAG_IDs As New List(Of String)
        Dim Temp_Alt_ID_1s As New List(Of String)
        Dim Temp_Alt_ID_2s As New List(Of String)
        Dim Temp_Alt_ID_3s As New List(Of String)
        Dim Temp_Alt_ID_4s As New List(Of String)
        Dim Temp_Product_Types As New List(Of String)
        Dim Temp_WorkingPrices As New List(Of Single)
        Dim Temp_FeedIndependentWorkingPrice_Switch As New List(Of Boolean)
        Dim Temp_FeedDisplay_Formula As New List(Of Boolean)
        Dim Temp_FeedUnlockable As New List(Of Boolean)
        Dim Temp_LastUpdateDate As New List(Of Date)
        Dim Temp_LastEditedBy As New List(Of String)
        Dim Temp_Price_LastUpdateDate As New List(Of Date)
        Dim Temp_MinCompAmt As New List(Of Single)
        Dim Temp_MaxCompAmt As New List(Of Single)
        Dim Temp_LDC_DefaultAmt As New List(Of Single)
        Dim Temp_LBC_DefaultAmt As New List(Of Single)
        Dim Temp_DC_DefaultAmt As New List(Of Single)
        Dim Temp_RH_DefaultAmt As New List(Of Single)
        Dim Temp_GF_DefaultAmt As New List(Of Single)
        Dim Temp_DP_DefaultAmt As New List(Of Single)
        Dim Temp_LDC_Opt_Min As New List(Of Single)
        Dim Temp_LDC_Opt_Max As New List(Of Single)
        Dim Temp_LBC_Opt_Min As New List(Of Single)
        Dim Temp_LBC_Opt_Max As New List(Of Single)
        Dim Temp_DC_Opt_Min As New List(Of Single)
        Dim Temp_DC_Opt_Max As New List(Of Single)
        Dim Temp_RH_Opt_Min As New List(Of Single)
        Dim Temp_RH_Opt_Max As New List(Of Single)
        Dim Temp_GF_Opt_Min As New List(Of Single)
        Dim Temp_GF_Opt_Max As New List(Of Single)
        Dim Temp_DP_Opt_Min As New List(Of Single)
        Dim Temp_DP_Opt_Max As New List(Of Single)
        Dim Temp_Selected As New List(Of Boolean)
        Dim Temp_FeedConstraintMinValue As New List(Of Single)
        Dim Temp_FeedConstraintMaxValue As New List(Of Single)

        While Feeds_Reader.Read

            ' FeedName, FeedSourceID, FeedMill_ID, DMper, IsComposite, Unlockable, the amount and
            ' bound columns, Selected, MinVal, MaxVal and FdIndex are read with no DBNull check. A
            ' null in any of them makes the conversion throw and stops the whole load.
            FeedName = Feeds_Reader("FeedName")
            ' FeedSource falls back to an empty string on any read or conversion error, which
            ' includes a DBNull value.
            Try
                FeedSource = Feeds_Reader("FeedSource")
            Catch ex As Exception
                FeedSource = ""
            End Try
            FeedSourceID = Feeds_Reader("FeedSourceID")
            FeedMill_ID = Feeds_Reader("FeedMill_ID")
            FeedDMPercent = Feeds_Reader("DMper")
            FeedIsComposite = Feeds_Reader("IsComposite")
            ' The optional text columns take fallbacks. PWD, Notes and LastEditedBy become empty
            ' strings, while the name, identifier and Product_Type columns become the literal
            ' NONE.
            If Not IsDBNull(Feeds_Reader("PWD")) Then
                FeedPWD = Feeds_Reader("PWD")
            Else
                FeedPWD = ""
            End If
            If Not IsDBNull(Feeds_Reader("Notes")) Then
                FeedNotes = Feeds_Reader("Notes")
            Else
                FeedNotes = ""
            End If
            If Not IsDBNull(Feeds_Reader("JALNENEX_Name")) Then
                JALNENEX_Name = Feeds_Reader("JALNENEX_Name")
            Else
                JALNENEX_Name = "NONE"
            End If
            If Not IsDBNull(Feeds_Reader("JALNENEX_SourceID")) Then
                JALNENEX_SourceID = Feeds_Reader("JALNENEX_SourceID")
            Else
                JALNENEX_SourceID = "NONE"
            End If
            If Not IsDBNull(Feeds_Reader("JALNENEX_CreateDate")) Then
                ' The create date is converted through its string form, so CDate parses it with
                ' the current culture's date rules. A missing value becomes 1 January 1900.
                JALNENEX_CreateDate = CDate(CStr(Feeds_Reader("JALNENEX_CreateDate")))
            Else
                JALNENEX_CreateDate = #1/1/1900#
            End If
            If Not IsDBNull(Feeds_Reader("TAG_ID")) Then
                TAG_ID_Temp = Feeds_Reader("TAG_ID")
            Else
                TAG_ID_Temp = "NONE"
            End If
            If Not IsDBNull(Feeds_Reader("Alt_ID_1")) Then
                Alt_ID_1_Temp = Feeds_Reader("Alt_ID_1")
            Else
                Alt_ID_1_Temp = "NONE"
            End If
            If Not IsDBNull(Feeds_Reader("Alt_ID_2")) Then
                Alt_ID_2_Temp = Feeds_Reader("Alt_ID_2")
            Else
                Alt_ID_2_Temp = "NONE"
            End If
            If Not IsDBNull(Feeds_Reader("Alt_ID_3")) Then
                Alt_ID_3_Temp = Feeds_Reader("Alt_ID_3")
            Else
                Alt_ID_3_Temp = "NONE"
            End If
            If Not IsDBNull(Feeds_Reader("Alt_ID_4")) Then
                Alt_ID_4_Temp = Feeds_Reader("Alt_ID_4")
            Else
                Alt_ID_4_Temp = "NONE"
            End If
            If Not IsDBNull(Feeds_Reader("Product_Type")) Then
                Product_Type = Feeds_Reader("Product_Type")
            Else
                Product_Type = "NONE"
            End If
            ' A missing working price is stored as 0.
            If Not IsDBNull(Feeds_Reader("WorkingPrice")) Then
                FeedWorkingPrice = Feeds_Reader("WorkingPrice")
            Else
                FeedWorkingPrice = 0
            End If

            ' For a plain ingredient, the IndependentWorkingPrice and Display_Formula columns are
            ' not read at all; it is treated as having no independent price and a displayed
            ' formula. Those two columns must be non-null only on rows for nested mixes.
            If FeedIsComposite = False Then
                FeedIndependentWorkingPrice = False
                FeedDisplay_Formula = True
            Else
                FeedIndependentWorkingPrice = Feeds_Reader("IndependentWorkingPrice")
                FeedDisplay_Formula = Feeds_Reader("Display_Formula")
            End If
            FeedUnlockable = Feeds_Reader("Unlockable")
            If Not IsDBNull(Feeds_Reader("LastUpdateDate")) Then
                FeedLastUpdateDate = Feeds_Reader("LastUpdateDate")
            Else
                ' Now.ToShortDateString is converted back to a Date, so a missing update date
                ' (here and for the price date below) becomes midnight of the current day.
                FeedLastUpdateDate = Now.ToShortDateString
            End If
            If Not IsDBNull(Feeds_Reader("LastEditedBy")) Then
                FeedLastEditedBy = Feeds_Reader("LastEditedBy")
            Else
                FeedLastEditedBy = ""
            End If
            If Not IsDBNull(Feeds_Reader("Price_LastUpdateDate")) Then
                FeedPrice_LastUpdateDate = Feeds_Reader("Price_LastUpdateDate")
            Else
                FeedPrice_LastUpdateDate = Now.ToShortDateString
            End If

            ' These per-ingredient defaults and optimizer bounds come from the CompositeFeeds row
            ' itself and are passed only to the single-feed loader. Nested mixes do not receive
            ' them and read their own Default_Opt_and_Amounts row in the recursive call instead.
            MinCompAmt = Feeds_Reader("MinCompAmt")
            MaxCompAmt = Feeds_Reader("MaxCompAmt")
            LDC_DefaultAmt = Feeds_Reader("LDC_DefaultAmt")
            LBC_DefaultAmt = Feeds_Reader("LBC_DefaultAmt")
            DC_DefaultAmt = Feeds_Reader("DC_DefaultAmt")
            RH_DefaultAmt = Feeds_Reader("RH_DefaultAmt")
            GF_DefaultAmt = Feeds_Reader("GF_DefaultAmt")
            DP_DefaultAmt = Feeds_Reader("DP_DefaultAmt")

            LDC_Opt_Min = Feeds_Reader("LDC_Opt_Min")
            LDC_Opt_Max = Feeds_Reader("LDC_Opt_Max")
            LBC_Opt_Min = Feeds_Reader("LBC_Opt_Min")
            LBC_Opt_Max = Feeds_Reader("LBC_Opt_Max")
            DC_Opt_Min = Feeds_Reader("DC_Opt_Min")
            DC_Opt_Max = Feeds_Reader("DC_Opt_Max")
            RH_Opt_Min = Feeds_Reader("RH_Opt_Min")
            RH_Opt_Max = Feeds_Reader("RH_Opt_Max")
            GF_Opt_Min = Feeds_Reader("GF_Opt_Min")
            GF_Opt_Max = Feeds_Reader("GF_Opt_Max")
            DP_Opt_Min = Feeds_Reader("DP_Opt_Min")
            DP_Opt_Max = Feeds_Reader("DP_Opt_Max")

            ' Selected, MinVal and MaxVal are this ingredient's constraint inside the mix and
            ' become a MixFeedConstraint in the loop below.
            Selected = Feeds_Reader("Selected")
            MinVal = Feeds_Reader("MinVal")
            MaxVal = Feeds_Reader("MaxVal")

            Temp_FeedNames.Add(FeedName)
            Temp_FeedSources.Add(FeedSource)
            Temp_FeedSourceIDs.Add(FeedSourceID)
            Temp_FeedMill_IDs.Add(FeedMill_ID)
            Temp_FeedDMPercents.Add(FeedDMPercent)
            ' Temp_FeedIndependentWorkingPrice receives the row's IsComposite flag, and the loop
            ' below branches on it to pick clsFeed or clsComposite. The IndependentWorkingPrice
            ' value chosen above goes into Temp_FeedIndependentWorkingPrice_Switch instead.
            Temp_FeedIndependentWorkingPrice.Add(FeedIsComposite)
            Temp_FeedPWDs.Add(FeedPWD)
            Temp_Notes.Add(FeedNotes)
            Temp_JALNENEX_Name.Add(JALNENEX_Name)
            Temp_JALNENEX_SourceID.Add(JALNENEX_SourceID)
            Temp_JALNENEX_CreateDate.Add(JALNENEX_CreateDate)
            Temp_TAG_IDs.Add(TAG_ID_Temp)
            Temp_Alt_ID_1s.Add(Alt_ID_1_Temp)
            Temp_Alt_ID_2s.Add(Alt_ID_2_Temp)
            Temp_Alt_ID_3s.Add(Alt_ID_3_Temp)
            Temp_Alt_ID_4s.Add(Alt_ID_4_Temp)
            Temp_Product_Types.Add(Product_Type)
            Temp_WorkingPrices.Add(FeedWorkingPrice)
            Temp_FeedIndependentWorkingPrice_Switch.Add(FeedIndependentWorkingPrice)
            Temp_FeedDisplay_Formula.Add(FeedDisplay_Formula)
            Temp_FeedUnlockable.Add(FeedUnlockable)
            Temp_LastUpdateDate.Add(FeedLastUpdateDate)
            Temp_LastEditedBy.Add(FeedLastEditedBy)
            Temp_Price_LastUpdateDate.Add(FeedPrice_LastUpdateDate)
            Temp_MinCompAmt.Add(MinCompAmt)
            Temp_MaxCompAmt.Add(MaxCompAmt)
            Temp_LDC_DefaultAmt.Add(LDC_DefaultAmt)
            Temp_LBC_DefaultAmt.Add(LBC_DefaultAmt)
            Temp_DC_DefaultAmt.Add(DC_DefaultAmt)
            Temp_RH_DefaultAmt.Add(RH_DefaultAmt)
            Temp_GF_DefaultAmt.Add(GF_DefaultAmt)
            Temp_DP_DefaultAmt.Add(DP_DefaultAmt)
            Temp_LDC_Opt_Min.Add(LDC_Opt_Min)
            Temp_LDC_Opt_Max.Add(LDC_Opt_Max)
            Temp_LBC_Opt_Min.Add(LBC_Opt_Min)
            Temp_LBC_Opt_Max.Add(LBC_Opt_Max)
            Temp_DC_Opt_Min.Add(DC_Opt_Min)
            Temp_DC_Opt_Max.Add(DC_Opt_Max)
            Temp_RH_Opt_Min.Add(RH_Opt_Min)
            Temp_RH_Opt_Max.Add(RH_Opt_Max)
            Temp_GF_Opt_Min.Add(GF_Opt_Min)
            Temp_GF_Opt_Max.Add(GF_Opt_Max)
            Temp_DP_Opt_Min.Add(DP_Opt_Min)
            Temp_DP_Opt_Max.Add(DP_Opt_Max)
            Temp_Selected.Add(Selected)
            Temp_FeedConstraintMinValue.Add(MinVal)
            Temp_FeedConstraintMaxValue.Add(MaxVal)

            Temp_FeedIndex.Add(Feeds_Reader("FdIndex"))

        End While
        ' Closing the reader here, before any nested load, means no reader from this level is open
        ' while the calls below query the same connection.
        Feeds_Reader.Close()
        Feeds_Command.Dispose()
        Feeds_Reader = Nothing
        Feeds_Command = Nothing

        ' KC_ArrayList holds both clsFeed and clsComposite objects. It stays aligned with
        ' Temp_FeedDMPercents because each row adds exactly one object.
        Dim KC_ArrayList As New ArrayList
        If Temp_FeedSources.Count > 0 Then
            For i = 0 To Temp_FeedSources.Count - 1
                Dim MFC As Cattle_Class_Library.MixFeedConstraint
                'Determine if we should add a composite feed or a clsfeed
                If Temp_FeedIndependentWorkingPrice(i) = False Then 'Add a clsfeed
                    ' A plain ingredient is loaded with the parent mix's key as well as its own,
                    ' together with every value buffered from its row. The returned feed is then
                    ' wrapped in a new clsFeed.
                    Dim KC_Feed As New Cattle_Class_Library.clsFeed(FarmDB_Get_Composite_Singleton_Feed(CompositeName, Source, SourceID, Mill_ID, Temp_FeedNames(i), Temp_FeedSources(i), Temp_FeedSourceIDs(i), Temp_FeedMill_IDs(i), Temp_JALNENEX_Name(i), Temp_JALNENEX_SourceID(i), Temp_JALNENEX_CreateDate(i), Temp_FeedPWDs(i), Temp_WorkingPrices(i), Temp_FeedUnlockable(i), Temp_LastUpdateDate(i), Temp_LastEditedBy(i), Temp_Price_LastUpdateDate(i), Temp_Notes(i), Temp_TAG_IDs(i), Temp_Alt_ID_1s(i), Temp_Alt_ID_2s(i), Temp_Alt_ID_3s(i), Temp_Alt_ID_4s(i), Temp_Product_Types(i), Temp_MinCompAmt(i), Temp_MaxCompAmt(i), Temp_LDC_DefaultAmt(i), Temp_LBC_DefaultAmt(i), Temp_DC_DefaultAmt(i), Temp_RH_DefaultAmt(i), Temp_GF_DefaultAmt(i), Temp_DP_DefaultAmt(i), Temp_LDC_Opt_Min(i), Temp_LDC_Opt_Max(i), Temp_LBC_Opt_Min(i), Temp_LBC_Opt_Max(i), Temp_DC_Opt_Min(i), Temp_DC_Opt_Max(i), Temp_RH_Opt_Min(i), Temp_RH_Opt_Max(i), Temp_GF_Opt_Min(i), Temp_GF_Opt_Max(i), Temp_DP_Opt_Min(i), Temp_DP_Opt_Max(i), CN))
                    KC_ArrayList.Add(KC_Feed)
                Else 'Add a composite feed
                    ' A nested mix is loaded by recursing into this method with its own key, with
                    ' inventory amount, days, shrink and minimum-use passed as 0; it fetches its
                    ' own defaults, ingredients and outputs. The recursion ends only when every
                    ' branch reaches plain ingredients, so the CompositeFeeds data must not let a
                    ' mix contain itself, directly or through another mix.
                    Dim KC_Comp As New Cattle_Class_Library.clsComposite(FarmDB_Get_Composite(Temp_FeedNames(i), Temp_FeedSources(i), Temp_FeedSourceIDs(i), Temp_FeedMill_IDs(i), Temp_FeedPWDs(i), Temp_FeedUnlockable(i), Temp_WorkingPrices(i), Temp_FeedIndependentWorkingPrice_Switch(i), Temp_FeedDisplay_Formula(i), Temp_LastUpdateDate(i), Temp_LastEditedBy(i), Temp_Price_LastUpdateDate(i), 0, 0, 0, 0, Temp_Notes(i), Temp_TAG_IDs(i), Temp_Alt_ID_1s(i), Temp_Alt_ID_2s(i), Temp_Alt_ID_3s(i), Temp_Alt_ID_4s(i), CN))
                    KC_ArrayList.Add(KC_Comp)
                End If

                ' Each constraint is keyed by the ingredient's ID, which GetFeedID derives from
                ' its four key values. One constraint is set per row, in FdIndex order.
                MFC.FeedID = GetFeedID(Temp_FeedNames(i), Temp_FeedSources(i), Temp_FeedSourceIDs(i), Temp_FeedMill_IDs(i))

                MFC.Selected = Temp_Selected(i)
                MFC.MinVal = Temp_FeedConstraintMinValue(i)
                MFC.MaxVal = Temp_FeedConstraintMaxValue(i)

                Ret_Comp.Set_Feed_Constraint(MFC)
            Next
        End If
        ' Output limits for this mix. The same positional-parameter order rule applies as for the
        ' defaults query.
        MixOutputs_Query = "SELECT * FROM MixOutputs WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
        Dim MixOutputs_Command = New OleDb.OleDbCommand(MixOutputs_Query, CN)
        MixOutputs_Command.Parameters.AddWithValue("@FeedName", If(CompositeName, ""))
        MixOutputs_Command.Parameters.AddWithValue("@Source", If(Source, ""))
        MixOutputs_Command.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
        MixOutputs_Command.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))
        MixOutputs_Reader = MixOutputs_Command.ExecuteReader

        Dim Temp_MixOutputs As New List(Of Cattle_Class_Library.MixOutput)
        While MixOutputs_Reader.Read

            ' All seven columns are read with no DBNull check, so each must hold a value.
            OutputName = MixOutputs_Reader("OutputName")
            SafeMinVal = MixOutputs_Reader("SafeMinVal")
            MinVal_MO = MixOutputs_Reader("MinVal")
            MaxVal_MO = MixOutputs_Reader("MaxVal")
            SafeMaxVal = MixOutputs_Reader("SafeMaxVal")
            InOpt = MixOutputs_Reader("InOptimizer")
            Visible = MixOutputs_Reader("Visible")

            Dim MO As Cattle_Class_Library.MixOutput

            MO.Output = OutputName
            MO.SafeMinVal = SafeMinVal
            MO.MinVal = MinVal_MO
            MO.MaxVal = MaxVal_MO
            MO.SafeMaxVal = SafeMaxVal
            MO.InOpt = InOpt
            MO.Visible = Visible

            Temp_MixOutputs.Add(MO)
        End While
        MixOutputs_Reader.Close()
        MixOutputs_Command.Dispose()
        ' When the stored count differs from 151, the list is reconciled by Output name against
        ' Create_Default_Mix_Outputs and written back. A count of exactly 151 is accepted as
        ' stored, even if names differ or repeat.
        If Temp_MixOutputs.Count <> 151 Then
            Dim Updated_Temp_MixOutputs As List(Of Cattle_Class_Library.MixOutput) = Create_Default_Mix_Outputs()
            Dim Mix_Output As Cattle_Class_Library.MixOutput
            Dim ThereIsThere As Boolean
            ' The first pass appends every default whose name is not already present. Stored rows
            ' keep their values and stay ahead of the appended defaults. Example: 150 stored rows,
            ' one with a name outside a 151-name default list, match 149 names, so 2 defaults are
            ' appended, giving 152.
            For i = 0 To Updated_Temp_MixOutputs.Count - 1
                Mix_Output = Updated_Temp_MixOutputs.Item(i)
                ThereIsThere = False
                For j = 0 To Temp_MixOutputs.Count - 1
                    If Temp_MixOutputs.Item(j).Output = Mix_Output.Output Then
                        ThereIsThere = True
                        Exit For
                    End If
                Next
                If ThereIsThere = False Then
                    Temp_MixOutputs.Add(Mix_Output)
                End If
            Next
            ' The second pass drops stored rows whose name is not among the defaults. It walks
            ' backwards so that RemoveAt does not shift entries not yet checked. Continuing the
            ' example, the one stray row goes and 151 remain. Rows with repeated names all
            ' survive.
            For i = Temp_MixOutputs.Count - 1 To 0 Step -1
                ThereIsThere = False
                For j = 0 To Updated_Temp_MixOutputs.Count - 1
                    Mix_Output = Updated_Temp_MixOutputs.Item(j)
                    If Mix_Output.Output = Temp_MixOutputs.Item(i).Output Then
                        ThereIsThere = True
                        Exit For
                    End If
                Next
                If ThereIsThere = False Then
                    Temp_MixOutputs.RemoveAt(i)
                End If
            Next

            ' The reconciled list is written back for this mix before Set_Mix_Outputs attaches it
            ' to Ret_Comp below.
            FarmDB_Set_Mix_Outputs(Ret_Comp, Temp_MixOutputs)
        End If
        ' Ingredients and their DMper values are handed over as two parallel lists of equal
        ' length, in FdIndex order.
        Ret_Comp.SetFeeds_DM(KC_ArrayList, Temp_FeedDMPercents)
        ' The inventory, shrink and minimum-use arguments are applied here. For nested mixes these
        ' are the zeros passed by the parent.
        Ret_Comp.Set_WFO_Values(InventoryAmount, InventoryDays, ShrinkPercentage, MinPercentageUsed)
        Ret_Comp.Set_Mix_Outputs(Temp_MixOutputs)

        Return Ret_Comp
    End Function
End Module
