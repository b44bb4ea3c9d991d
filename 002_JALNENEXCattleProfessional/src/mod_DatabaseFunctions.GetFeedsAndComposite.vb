' Loads feeds and composite feeds from a feed library database through OleDb and turns them into
' library objects. Get_Feeds_From_Feedbank lists feed keys from the Feeds table, optionally
' filtered by type, and resolves each key with Get_Feed_From_Feedbank using the library path and
' password. Get_Composite_From_Feedbank works on a connection the caller has already opened. It
' reads a composite's component rows into parallel lists and closes that reader. It then builds
' each component as a single feed or as a nested composite, and last reads the composite's own
' amounts. The parallel lists share one index, so each list gets one entry per row, in the same
' order.
Imports System.Data.OleDb
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_DatabaseFunctions

#Region "Get Feeds, Composites, and Samples from FeedBank Functions"

    ''' <summary>
    ''' Returns one object per matching feed row, in FeedName order, each built by
    ''' Get_Feed_From_Feedbank, or an empty ArrayList when no row matches. FeedType "ALL" reads
    ''' every feed. Any other value filters on FeedType, including Nothing, which the If below turns
    ''' into "".
    ''' </summary>
    Public Function Get_Feeds_From_Feedbank(ByVal FeedLibPathName As String, Pwd As String, ByVal FeedType As String) As ArrayList

        Dim ConnStr As String
        Dim Conn As OleDbConnection
        Dim cmdStr As String
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim FeedName As String
        Dim FeedSource As String
        Dim FeedSourceID As String
        Dim FeedMill_ID As String
        ' These are parallel lists: index i of each holds one column of the same row, so they must
        ' always be appended together.
        Dim AllFeedNames As New List(Of String)
        Dim AllSources As New List(Of String)
        Dim AllSourceID As New List(Of String)
        Dim All_Mill_ID As New List(Of String)
        Dim AllFeeds As New ArrayList

        ' A non-empty password adds the Jet database password key. DB_Provider is prefixed as it
        ' stands, ahead of the Data Source key.
        If Pwd <> "" Then
            ConnStr = DB_Provider & "Data Source=" & FeedLibPathName & ";Jet OLEDB:Database Password=" & Pwd
        Else
            ConnStr = DB_Provider & "Data Source=" & FeedLibPathName
        End If
        Conn = New OleDbConnection(ConnStr)

        If FeedType = "ALL" Then
            cmdStr = "SELECT FeedName, Source, SourceID, Mill_ID FROM Feeds"
        Else
            cmdStr = "SELECT FeedName, Source, SourceID, Mill_ID FROM Feeds WHERE FeedType = ?"
        End If

        ' ORDER BY is appended after the optional WHERE, so both branches sort by name.
        cmdStr = cmdStr & " ORDER BY FeedName"

        cmd = New OleDbCommand(cmdStr, Conn)
        If FeedType <> "ALL" Then
            ' OleDb binds ? placeholders by position, not by name, so the parameter name is only a
            ' label.
            cmd.Parameters.AddWithValue("@FeedType", If(FeedType, ""))
        End If
        ' Open runs before the Try, so if it fails there is nothing to close, and the exception
        ' reaches the caller unwrapped.
        Conn.Open()
        Try

        Try
            ' A query error is rethrown as an ApplicationException whose message is a localized
            ' prefix from RM followed by the original message text.
            dr = cmd.ExecuteReader()
        Catch e As Exception
            Throw New ApplicationException(RM.GetString("Retrieve Feed Error") & ":  " & e.Message)
        End Try

        While dr.Read()
            ' These four columns are read without a DBNull check, so a null in any of them makes
            ' CStr throw and ends the whole load.
            FeedName = CStr(dr("FeedName"))
            FeedSource = CStr(dr("Source"))
            FeedSourceID = CStr(dr("SourceID"))
            FeedMill_ID = CStr(dr("Mill_ID"))

            AllFeedNames.Add(FeedName)
            AllSources.Add(FeedSource)
            AllSourceID.Add(FeedSourceID)
            All_Mill_ID.Add(FeedMill_ID)

        End While

        ' The keys are all collected first and resolved only after the reader is exhausted. Each
        ' lookup gets the path and password rather than Conn.
        If AllFeedNames.Count > 0 Then
            For i As Integer = 0 To AllFeedNames.Count - 1
                AllFeeds.Add(Get_Feed_From_Feedbank(FeedLibPathName, Pwd, AllFeedNames.Item(i), AllSources.Item(i), AllSourceID.Item(i), All_Mill_ID.Item(i)))
            Next
        End If

        Finally
            ' The Finally closes Conn whether the read or any per-feed lookup throws.
            Conn.Close()
        End Try

        Return AllFeeds

    End Function

    ''' <summary>
    ''' Builds a composite from the header values passed in, then reads its component rows from
    ''' CompositeFeeds. Each component is resolved either as a single feed or, recursively, as a
    ''' nested composite. Last, the composite's own default and optimisation amounts are read
    ''' from Feeds_DefaultJalnenex. The caller owns Conn: it must already be open, and it is not
    ''' closed here.
    ''' </summary>
    Public Function Get_Composite_From_Feedbank(ByVal Conn As OleDbConnection, ByVal CompositeName As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String,
                                                     ByVal TAG_ID As String, ByVal Alt_ID_1 As String, ByVal Alt_ID_2 As String, ByVal Alt_ID_3 As String, ByVal Alt_ID_4 As String, ByVal Product_Type As String,
                                                     ByVal CompDataSource As String, ByVal CompPWD As String, ByVal Notes As String, ByVal CompWorkingPrice As Single, ByVal IndependentWorkingPrice As Boolean,
                                                     Display_Formula As Boolean, ByVal AvailableInMill As Boolean, Density As Single, Unlockable As Boolean) As clsComposite

        Dim cmdStr As String
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim FeedName As String
        Dim FeedSource As String
        Dim FeedSourceID As String
        Dim FeedMill_ID As String
        Dim JALNENEX_Name As String
        Dim JALNENEX_SourceID As String
        Dim JALNENEX_CreateDate As Date
        Dim TAG_ID_Feed As String
        Dim Alt_ID_1_Feed As String
        Dim Alt_ID_2_Feed As String
        Dim Alt_ID_3_Feed As String
        Dim Alt_ID_4_Feed As String
        Dim Product_Type_Feed As String
        Dim FeedType As String
        Dim LastUpdateDate As String
        Dim EditedBy As String
        Dim Price_LastUpdateDate As String
        Dim BasePrice As Single
        Dim WorkingPrice As Single
        Dim DMper As Single
        Dim IsComposite As Boolean
        Dim FeedDataSource As String
        Dim Purch As Boolean
        Dim Unlock As Boolean
        Dim PWD As String
        Dim Notes_Feed As String
        Dim Lab As String
        Dim LabSampleID As String
        Dim LabSubmissionDate As Date

        ' Header values come from the caller, not from the database; only the components and
        ' amounts are read here.
        Dim Composite As New clsComposite(CompositeName, Source, SourceID, Mill_ID)
        Composite.Password = CompPWD
        Composite.Notes = Notes
        Composite.WorkingPrice = CompWorkingPrice
        Composite.IndependentWorkingPrice = IndependentWorkingPrice
        Composite.Display_Formula = Display_Formula
        Composite.Unlockable = Unlockable
        Composite.Available = AvailableInMill
        ' Density arrives as a number, but the property is a flag: 0 gives False, and any other
        ' value, such as 1.05, gives True.
        Composite.Density = Not (Density = 0)
        Composite.TAG_ID = TAG_ID
        Composite.Alt_ID_1 = Alt_ID_1
        Composite.Alt_ID_2 = Alt_ID_2
        Composite.Alt_ID_3 = Alt_ID_3
        Composite.Alt_ID_4 = Alt_ID_4

        ' Matches all four key parts, so components of a same-named composite under another source
        ' or mill are excluded. There is no ORDER BY, so component order is whatever order the
        ' provider returns.
        cmdStr = "SELECT * FROM CompositeFeeds WHERE CompositeName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"

        cmd = New OleDbCommand(cmdStr, Conn)
        ' Key values of Nothing are sent as "", so each parameter always has a value. The order of
        ' adds must match the order of the ? marks.
        cmd.Parameters.AddWithValue("@CompositeName", If(CompositeName, ""))
        cmd.Parameters.AddWithValue("@Source", If(Source, ""))
        cmd.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
        cmd.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))

        Try
            dr = cmd.ExecuteReader()
        Catch e As Exception
            Throw New ApplicationException(RM.GetString("Load Feed Library Error (CompositeFeeds)") & ":  " & e.Message)
        End Try

        'Set up Variables
        Dim AllFeedNames As New List(Of String)
        ' After the loop, each list holds exactly one entry per component row. They stay aligned
        ' because all of them are appended together at the end of each iteration.
        Dim AllSources As New List(Of String)
        Dim AllSourceID As New List(Of String)
        Dim All_Mill_ID As New List(Of String)
        Dim All_JALNENEX_Name As New List(Of String)
        Dim All_JALNENEX_SourceID As New List(Of String)
        Dim All_JALNENEX_CreateDate As New List(Of Date)
        Dim All_TAG_ID As New List(Of String)
        Dim All_Alt_ID_1 As New List(Of String)
        Dim All_Alt_ID_2 As New List(Of String)
        Dim All_Alt_ID_3 As New List(Of String)
        Dim All_Alt_ID_4 As New List(Of String)
        Dim All_Product_Type As New List(Of String)
        Dim AllFeedTypes As New List(Of String)
        Dim All_LastUpdateDate As New List(Of String)
        Dim All_EditedBy As New List(Of String)
        Dim All_Price_LastUpdateDate As New List(Of String)
        Dim All_BasePrices As New List(Of Single)
        Dim All_WorkingPrices As New List(Of Single)
        Dim AllDMpers As New List(Of Single)
        Dim All_Is_Composite As New List(Of Boolean)
        Dim All_FeedDataSources As New List(Of String)
        Dim Purchases As New List(Of Boolean)
        Dim Unlocks As New List(Of Boolean)
        Dim All_PWD As New List(Of String)
        Dim AllFeed_Notes As New List(Of String)
        Dim AllLab As New List(Of String)
        Dim AllLabSampleID As New List(Of String)
        Dim AllLabSubmissionDate As New List(Of Date)

        While dr.Read()
            ' The component key columns have no DBNull check, so a null here throws. The optional
            ' text columns below fall back to "" and the dates to 1/1/1900 when null.
            FeedName = CStr(dr("FeedName"))
            FeedSource = CStr(dr("FeedSource"))
            FeedSourceID = CStr(dr("FeedSourceID"))
            FeedMill_ID = CStr(dr("FeedMill_ID"))
            If Not IsDBNull(dr("JALNENEX_Name")) Then
                JALNENEX_Name = CStr(dr("JALNENEX_Name"))
            Else
                JALNENEX_Name = ""
            End If
            If Not IsDBNull(dr("JALNENEX_SourceID")) Then
                JALNENEX_SourceID = CStr(dr("JALNENEX_SourceID"))
            Else
                JALNENEX_SourceID = ""
            End If
            If Not IsDBNull(dr("JALNENEX_CreateDate")) Then
                JALNENEX_CreateDate = CDate(dr("JALNENEX_CreateDate"))
            Else
                JALNENEX_CreateDate = #1/1/1900#
            End If
            If Not IsDBNull(dr("TAG_ID")) Then
                TAG_ID_Feed = CStr(dr("TAG_ID"))
            Else
                TAG_ID_Feed = ""
            End If
            If Not IsDBNull(dr("Alt_ID_1")) Then
                Alt_ID_1_Feed = CStr(dr("Alt_ID_1"))
            Else
                Alt_ID_1_Feed = ""
            End If
            If Not IsDBNull(dr("Alt_ID_2")) Then
                Alt_ID_2_Feed = CStr(dr("Alt_ID_2"))
            Else
                Alt_ID_2_Feed = ""
            End If
            If Not IsDBNull(dr("Alt_ID_3")) Then
                Alt_ID_3_Feed = CStr(dr("Alt_ID_3"))
            Else
                Alt_ID_3_Feed = ""
            End If
            If Not IsDBNull(dr("Alt_ID_4")) Then
                Alt_ID_4_Feed = CStr(dr("Alt_ID_4"))
            Else
                Alt_ID_4_Feed = ""
            End If
            If Not IsDBNull(dr("Product_Type")) Then
                Product_Type_Feed = CStr(dr("Product_Type"))
            Else
                Product_Type_Feed = ""
            End If
            ' FeedType, LastUpdateDate, BasePrice, DMper, IsComposite, Purchased and Unlockable
            ' are also read unchecked, so they must be non-null.
            FeedType = CStr(dr("FeedType"))
            LastUpdateDate = CStr(dr("LastUpdateDate"))

            ' Unlike the IsDBNull checks, this Try also covers an EditedBy column that is absent
            ' from the table; either case yields "".
            Try
                EditedBy = CStr(dr("EditedBy"))
            Catch e As Exception
                EditedBy = ""
            End Try

            If Not IsDBNull(dr("Price_LastUpdateDate")) Then
                Price_LastUpdateDate = CStr(dr("Price_LastUpdateDate"))
            Else
                ' CStr of the date yields text in the current culture's format, so this default
                ' string depends on the machine's locale.
                Price_LastUpdateDate = CStr(#1/1/1900#)
            End If
            BasePrice = CSng(dr("BasePrice"))
            ' If WorkingPrice is null or absent, the base price is used: a row with BasePrice 120
            ' and a null WorkingPrice gets 120 for both.
            Try
                WorkingPrice = CSng(dr("WorkingPrice"))
            Catch e As Exception
                WorkingPrice = BasePrice
            End Try
            DMper = CSng(dr("DMper"))
            IsComposite = CBool(dr("IsComposite"))
            If Not IsDBNull(dr("FeedDataSource")) Then
                FeedDataSource = CStr(dr("FeedDataSource"))
            Else
                FeedDataSource = ""
            End If
            Purch = CBool(dr("Purchased"))
            Unlock = CBool(dr("Unlockable"))
            If Not IsDBNull(dr("PWD")) Then
                PWD = CStr(dr("PWD"))
            Else
                PWD = ""
            End If
            If Not IsDBNull(dr("Notes")) Then
                Notes_Feed = CStr(dr("Notes"))
            Else
                Notes_Feed = ""
            End If
            If Not IsDBNull(dr("Lab")) Then
                Lab = CStr(dr("Lab"))
            Else
                Lab = ""
            End If
            If Not IsDBNull(dr("LabSampleID")) Then
                LabSampleID = CStr(dr("LabSampleID"))
            Else
                LabSampleID = ""
            End If
            If Not IsDBNull(dr("LabSubmissionDate")) Then
                ' The value is converted to text and parsed back by CDate, so the result depends
                ' on the current culture.
                LabSubmissionDate = CDate(CStr(dr("LabSubmissionDate")))
            Else
                LabSubmissionDate = #1/1/1900#
            End If

            AllFeedNames.Add(FeedName)
            AllSources.Add(FeedSource)
            AllSourceID.Add(FeedSourceID)
            All_Mill_ID.Add(FeedMill_ID)
            All_JALNENEX_Name.Add(JALNENEX_Name)
            All_JALNENEX_SourceID.Add(JALNENEX_SourceID)
            All_JALNENEX_CreateDate.Add(JALNENEX_CreateDate)
            All_TAG_ID.Add(TAG_ID_Feed)
            All_Alt_ID_1.Add(Alt_ID_1_Feed)
            All_Alt_ID_2.Add(Alt_ID_2_Feed)
            All_Alt_ID_3.Add(Alt_ID_3_Feed)
            All_Alt_ID_4.Add(Alt_ID_4_Feed)
            All_Product_Type.Add(Product_Type_Feed)
            AllFeedTypes.Add(FeedType)
            All_LastUpdateDate.Add(LastUpdateDate)
            All_EditedBy.Add(EditedBy)
            All_Price_LastUpdateDate.Add(Price_LastUpdateDate)
            All_BasePrices.Add(BasePrice)
            All_WorkingPrices.Add(WorkingPrice)
            AllDMpers.Add(DMper)
            All_Is_Composite.Add(IsComposite)
            All_FeedDataSources.Add(FeedDataSource)
            Purchases.Add(Purch)
            Unlocks.Add(Unlock)
            All_PWD.Add(PWD)
            AllFeed_Notes.Add(Notes_Feed)
            AllLab.Add(Lab)
            AllLabSampleID.Add(LabSampleID)
            AllLabSubmissionDate.Add(LabSubmissionDate)
        End While

        ' The reader is closed before any further command runs on Conn, including the component
        ' loads below, which open their own readers on the same connection.
        dr.Close()
        cmd.Dispose()
        dr = Nothing
        cmd = Nothing

        Dim Feeds_DM As New ArrayList
        'Add Component Feeds
        If AllSources.Count > 0 Then
            For i As Integer = 0 To AllSources.Count - 1
                ' IsComposite picks the path. A false row becomes a clsFeed built from the parent
                ' composite's keys plus the component's own fields. A true row becomes a nested
                ' clsComposite.
                If Not (All_Is_Composite.Item(i)) Then 'Singleton Feed
                    Dim Feed As clsFeed = New clsFeed(Get_Composite_Singleton_Feed_From_Feedbank(Conn, CompositeName, Source, SourceID, Mill_ID, AllFeedNames.Item(i), AllSources.Item(i), AllSourceID.Item(i), All_Mill_ID.Item(i),
                                                                               All_JALNENEX_Name.Item(i), All_JALNENEX_SourceID.Item(i), All_JALNENEX_CreateDate.Item(i), All_TAG_ID.Item(i), All_Alt_ID_1.Item(i),
                                                                               All_Alt_ID_2.Item(i), All_Alt_ID_3.Item(i), All_Alt_ID_4.Item(i), All_Product_Type.Item(i),
                                                                               AllFeedTypes.Item(i), All_LastUpdateDate.Item(i), All_EditedBy.Item(i), All_Price_LastUpdateDate.Item(i), All_BasePrices.Item(i), All_WorkingPrices.Item(i),
                                                                               All_FeedDataSources.Item(i), Purchases.Item(i), Unlocks.Item(i),
                                                                               All_PWD.Item(i), AllFeed_Notes.Item(i), AllLab.Item(i), AllLabSampleID.Item(i), AllLabSubmissionDate.Item(i)))

                    Feeds_DM.Add(Feed)

                Else 'Composite Feed
                    ' The nested composite's amounts are looked up by name, source and source ID
                    ' only, without Mill_ID.
                    cmdStr = "SELECT * FROM CompositeFeeds_DefaultJalnenex WHERE CompositeName = ? AND Source = ? AND SourceID = ?"

                    cmd = New OleDbCommand(cmdStr, Conn)
                    cmd.Parameters.AddWithValue("@CompositeName", AllFeedNames.Item(i))
                    cmd.Parameters.AddWithValue("@Source", AllSources.Item(i))
                    cmd.Parameters.AddWithValue("@SourceID", AllSourceID.Item(i))

                    ' These locals are reset to zero on every loop iteration. If the query finds
                    ' no row, zeros are passed on.
                    Dim MinAmt As Single = 0, MaxAmt As Single = 0, LDC_Default As Single = 0, LBC_Default As Single = 0, DC_Default As Single = 0, RHG_Default As Single = 0, GF_Default As Single = 0, DP_Default As Single = 0
                    Dim LDC_Min As Single = 0, LDC_Max As Single = 0, LBC_Min As Single = 0, LBC_Max As Single = 0, DC_Min As Single = 0, DC_Max As Single = 0, RH_Min As Single = 0, RH_Max As Single = 0, GF_Min As Single = 0, GF_Max As Single = 0, DP_Min As Single = 0, DP_Max As Single = 0

                    Try
                        dr = cmd.ExecuteReader()
                    Catch e As Exception
                        Throw New ApplicationException(RM.GetString("Load Feed Library Error (CompositeFeeds)") & ":  " & e.Message)
                    End Try

                    ' If several rows match, the loop keeps the last row's values; if none match,
                    ' the zeros above are passed on.
                    While dr.Read()
                        MinAmt = CSng(dr("MinCompAmt"))
                        MaxAmt = CSng(dr("MaxCompAmt"))
                        LDC_Default = CSng(dr("LDC_DefaultAmt"))
                        LBC_Default = CSng(dr("LBC_DefaultAmt"))
                        DC_Default = CSng(dr("DC_DefaultAmt"))
                        RHG_Default = CSng(dr("RH_DefaultAmt"))
                        GF_Default = CSng(dr("GF_DefaultAmt"))
                        DP_Default = CSng(dr("DP_DefaultAmt"))
                        LDC_Min = CSng(dr("LDC_Opt_Min"))
                        LDC_Max = CSng(dr("LDC_Opt_Max"))
                        LBC_Min = CSng(dr("LBC_Opt_Min"))
                        LBC_Max = CSng(dr("LBC_Opt_Max"))
                        DC_Min = CSng(dr("DC_Opt_Min"))
                        DC_Max = CSng(dr("DC_Opt_Max"))
                        RH_Min = CSng(dr("RH_Opt_Min"))
                        RH_Max = CSng(dr("RH_Opt_Max"))
                        GF_Min = CSng(dr("GF_Opt_Min"))
                        GF_Max = CSng(dr("GF_Opt_Max"))
                        DP_Min = CSng(dr("DP_Opt_Min"))
                        DP_Max = CSng(dr("DP_Opt_Max"))

                    End While
                    ' Closed before the nested load so that only one reader is open on Conn at a
                    ' time.
                    dr.Close()
                    cmd.Dispose()

                    ' The nested composite takes the parent's IndependentWorkingPrice,
                    ' Display_Formula, AvailableInMill and density flag rather than values from
                    ' its own row. It also gets the amounts just read, which this longer call
                    ' passes after the header values.
                    Dim Composite_Feed As New clsComposite(Get_Composite_From_Feedbank(Conn, AllFeedNames.Item(i), AllSources.Item(i), AllSourceID.Item(i), All_Mill_ID.Item(i),
                                                                               All_TAG_ID.Item(i), All_Alt_ID_1.Item(i), All_Alt_ID_2.Item(i), All_Alt_ID_3.Item(i), All_Alt_ID_4.Item(i),
                                                                               All_Product_Type.Item(i), All_FeedDataSources.Item(i), All_PWD.Item(i), AllFeed_Notes.Item(i), All_WorkingPrices.Item(i), IndependentWorkingPrice, Display_Formula, AvailableInMill, Not (Density = 0), Unlocks.Item(i),
                                                                               MinAmt, MaxAmt, LDC_Default, LBC_Default, DC_Default, RHG_Default, GF_Default, DP_Default,
                                                                               LDC_Min, LDC_Max, LBC_Min, LBC_Max, DC_Min, DC_Max, RH_Min, RH_Max, GF_Min, GF_Max, DP_Min, DP_Max))

                    ' Both branches add exactly one entry to Feeds_DM per row, so its index lines
                    ' up with AllDMpers.
                    Feeds_DM.Add(Composite_Feed)

                End If
            Next
        End If

        ' Component i is paired with AllDMpers(i). For example, rows A at 60 and B at 40 give
        ' Feeds_DM {A, B} alongside {60, 40}.
        Composite.SetFeeds_DM(Feeds_DM, AllDMpers)

        'Add Default Amounts
        cmdStr = "SELECT * FROM Feeds_DefaultJalnenex WHERE FeedName = ? AND Source = ? AND SourceID = ?"

        ' Like the nested lookup above, this matches on name, source and source ID, without
        ' Mill_ID.
        cmd = New OleDbCommand(cmdStr, Conn)
        cmd.Parameters.AddWithValue("@FeedName", If(CompositeName, ""))
        cmd.Parameters.AddWithValue("@Source", If(Source, ""))
        cmd.Parameters.AddWithValue("@SourceID", If(SourceID, ""))

        ' This call is not wrapped like the earlier queries, so an error here propagates as the
        ' raw OleDb exception.
        dr = cmd.ExecuteReader()
        ' The result of Read is not checked, so a matching row is required: with none, the first
        ' field access below throws. Only the first matching row is used.
        dr.Read()

        ' Unlike the nested lookup, there is no zero fallback here, so every amount column must be
        ' non-null.
        Composite.MinCompAmt = CSng(dr("MinCompAmt"))
        Composite.MaxCompAmt = CSng(dr("MaxCompAmt"))
        Composite.LDC_DefaultAmt = CSng(dr("LDC_DefaultAmt"))
        Composite.LBC_DefaultAmt = CSng(dr("LBC_DefaultAmt"))
        Composite.DC_DefaultAmt = CSng(dr("DC_DefaultAmt"))
        Composite.RH_DefaultAmt = CSng(dr("RH_DefaultAmt"))
        Composite.GF_DefaultAmt = CSng(dr("GF_DefaultAmt"))
        Composite.DP_DefaultAmt = CSng(dr("DP_DefaultAmt"))
        Composite.LDC_Opt_Min = CSng(dr("LDC_Opt_Min"))
        Composite.LDC_Opt_Max = CSng(dr("LDC_Opt_Max"))
        Composite.LBC_Opt_Min = CSng(dr("LBC_Opt_Min"))
        Composite.LBC_Opt_Max = CSng(dr("LBC_Opt_Max"))
        Composite.DC_Opt_Min = CSng(dr("DC_Opt_Min"))
        Composite.DC_Opt_Max = CSng(dr("DC_Opt_Max"))
        Composite.RH_Opt_Min = CSng(dr("RH_Opt_Min"))
        Composite.RH_Opt_Max = CSng(dr("RH_Opt_Max"))
        Composite.GF_Opt_Min = CSng(dr("GF_Opt_Min"))
        Composite.GF_Opt_Max = CSng(dr("GF_Opt_Max"))
        Composite.DP_Opt_Min = CSng(dr("DP_Opt_Min"))
        Composite.DP_Opt_Max = CSng(dr("DP_Opt_Max"))
        dr.Close()
        cmd.Dispose()


        Return Composite

    End Function


#End Region

End Module
