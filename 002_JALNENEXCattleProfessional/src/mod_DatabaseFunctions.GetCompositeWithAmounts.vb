' Builds a clsComposite for one mix from the caller's header values and from the ingredient rows
' stored for that mix in CompositeFeeds. Any ingredient flagged as a composite is loaded by
' calling this same function again. The function first copies its parameters onto a new composite.
' It then reads every matching CompositeFeeds row into a set of parallel lists and closes that
' reader before sending any further command on the same connection. Plain ingredients are built
' through Get_Composite_Singleton_Feed_From_Feedbank. Nested composites first read their amount
' limits from CompositeFeeds_DefaultJalnenex. Finally the parent receives all ingredients, in row
' order, together with their DMper values through SetFeeds_DM.
Imports JALNENEX.Cattle_Class_Library
Imports System.Data.OleDb
Imports System.Math
Imports System.IO
Imports FarPoint.Win.Spread
Imports System.Net.Mail
Imports System.Data.Common

Partial Module mod_DatabaseFunctions


    ''' <summary>
    ''' The four values CompositeName, Source, SourceID and Mill_ID identify the composite, both for
    ''' the new object and for the CompositeFeeds query. The remaining arguments are stored on the
    ''' result or passed down to nested composites. Conn must already be open. A failing query
    ''' surfaces as an ApplicationException, and other exceptions from reading rows or from the
    ''' nested loaders propagate unchanged.
    ''' </summary>
    Public Function Get_Composite_From_Feedbank(ByVal Conn As OleDbConnection, ByVal CompositeName As String, ByVal Source As String,
                                         ByVal SourceID As String, ByVal Mill_ID As String, ByVal TAG_ID As String,
                                         ByVal Alt_ID_1 As String, ByVal Alt_ID_2 As String, ByVal Alt_ID_3 As String,
                                         ByVal Alt_ID_4 As String, ByVal Product_Type As String,
                                         ByVal CompDataSource As String, ByVal CompPWD As String, ByVal Notes As String,
                                         ByVal CompWorkingPrice As Single, ByVal IndependentWorkingPrice As Boolean,
                                         ByVal Display_Formula As Boolean, ByVal AvailableInMill As Boolean,
                                         ByVal Density As Boolean, ByVal Unlockable As Boolean,
                                         ByVal MinCompAmt As Single, ByVal MaxCompAmt As Single,
                                         ByVal LDC_DefaultAmt As Single, ByVal LBC_DefaultAmt As Single,
                                         ByVal DC_DefaultAmt As Single, ByVal RH_DefaultAmt As Single,
                                         ByVal GF_DefaultAmt As Single, ByVal DP_DefaultAmt As Single,
                                         ByVal LDC_Opt_Min As Single, ByVal LDC_Opt_Max As Single,
                                         ByVal LBC_Opt_Min As Single, ByVal LBC_Opt_Max As Single,
                                         ByVal DC_Opt_Min As Single, ByVal DC_Opt_Max As Single,
                                         ByVal RH_Opt_Min As Single, ByVal RH_Opt_Max As Single,
                                         ByVal GF_Opt_Min As Single, ByVal GF_Opt_Max As Single,
                                         ByVal DP_Opt_Min As Single, ByVal DP_Opt_Max As Single) As clsComposite

        Dim CmdString As String

        Dim myOleDbCommand As OleDbCommand
        Dim myOleDbDataReader As OleDbDataReader
        Dim Error_String As String

        Dim OriginalComp As clsComposite
        ' The composite is created from the same four key values that later filter the
        ' CompositeFeeds query, so its identity and its ingredient rows always agree.
        OriginalComp = New clsComposite(CompositeName, Source, SourceID, Mill_ID)
        OriginalComp.Password = CompPWD 'Note:  Password is assigned to the Composite itself, NOT to the individual feeds within the composite.
        OriginalComp.Notes = Notes
        OriginalComp.WorkingPrice = CompWorkingPrice
        OriginalComp.IndependentWorkingPrice = IndependentWorkingPrice
        OriginalComp.Display_Formula = Display_Formula
        OriginalComp.Available = AvailableInMill
        OriginalComp.Density = Density
        OriginalComp.Unlockable = Unlockable

        'TAG Id Information 'START01DEC2016
        OriginalComp.TAG_ID = TAG_ID
        OriginalComp.Alt_ID_1 = Alt_ID_1
        OriginalComp.Alt_ID_2 = Alt_ID_2
        OriginalComp.Alt_ID_3 = Alt_ID_3
        OriginalComp.Alt_ID_4 = Alt_ID_4
        'TAG Id Information 'END01DEC2016

        OriginalComp.MinCompAmt = MinCompAmt
        OriginalComp.MaxCompAmt = MaxCompAmt
        ' The default amounts and the Opt_Min/Opt_Max pairs are stored exactly as given, with no
        ' range checks here. When this function loads a nested composite, these values come from
        ' the CompositeFeeds_DefaultJalnenex row read by the caller.
        OriginalComp.LDC_DefaultAmt = LDC_DefaultAmt
        OriginalComp.LBC_DefaultAmt = LBC_DefaultAmt
        OriginalComp.DC_DefaultAmt = DC_DefaultAmt
        OriginalComp.RH_DefaultAmt = RH_DefaultAmt
        OriginalComp.GF_DefaultAmt = GF_DefaultAmt
        OriginalComp.DP_DefaultAmt = DP_DefaultAmt
        OriginalComp.LDC_Opt_Min = LDC_Opt_Min
        OriginalComp.LDC_Opt_Max = LDC_Opt_Max
        OriginalComp.LBC_Opt_Min = LBC_Opt_Min
        OriginalComp.LBC_Opt_Max = LBC_Opt_Max
        OriginalComp.DC_Opt_Min = DC_Opt_Min
        OriginalComp.DC_Opt_Max = DC_Opt_Max
        OriginalComp.RH_Opt_Min = RH_Opt_Min
        OriginalComp.RH_Opt_Max = RH_Opt_Max
        OriginalComp.GF_Opt_Min = GF_Opt_Min
        OriginalComp.GF_Opt_Max = GF_Opt_Max
        OriginalComp.DP_Opt_Min = DP_Opt_Min
        OriginalComp.DP_Opt_Max = DP_Opt_Max

        ' OleDb binds ? placeholders by position, not by name, so the four parameters below must
        ' be added in the same order as the placeholders appear.
        CmdString = "SELECT * FROM CompositeFeeds WHERE CompositeName = ? AND Source = ?" _
                     & " AND SourceID = ? AND Mill_ID = ?"

        myOleDbCommand = New OleDbCommand(CmdString, Conn)
        ' If(x, "") turns a Nothing argument into an empty string. Without it, AddWithValue would
        ' receive Nothing, and the parameter would have no usable value to send with the query.
        myOleDbCommand.Parameters.AddWithValue("@CompositeName", If(CompositeName, ""))
        myOleDbCommand.Parameters.AddWithValue("@Source", If(Source, ""))
        myOleDbCommand.Parameters.AddWithValue("@SourceID", If(SourceID, ""))
        myOleDbCommand.Parameters.AddWithValue("@Mill_ID", If(Mill_ID, ""))
        Try
            ' Any provider error, including a closed connection, is rethrown as
            ' ApplicationException. Its message is the RM.GetString text for this key followed by
            ' the original message, so callers only need to handle one exception type.
            myOleDbDataReader = myOleDbCommand.ExecuteReader()
        Catch ex As Exception
            Error_String = RM.GetString("Load Feed Library Error (CompositeFeeds)") & ":  " & ex.Message
            Throw New ApplicationException(Error_String)
        End Try
        ' These lists are parallel: on each row, every list receives exactly one Add. Index i
        ' therefore refers to the same ingredient in all of them, and the loop below depends on
        ' that alignment.
        Dim FeedNames As List(Of String)
        Dim FeedSources As List(Of String)
        Dim FeedSourceIDs As List(Of String)
        Dim FeedMill_IDs As List(Of String)

        Dim FeedJALNENEX_Names As List(Of String)
        Dim FeedJALNENEX_SourceIDs As List(Of String)
        Dim FeedJALNENEX_CreateDates As List(Of Date)

        Dim FeedTAG_IDs As List(Of String)
        Dim FeedAlt_ID_1s As List(Of String)
        Dim FeedAlt_ID_2s As List(Of String)
        Dim FeedAlt_ID_3s As List(Of String)
        Dim FeedAlt_ID_4s As List(Of String)
        Dim FeedProduct_Types As List(Of String)

        Dim FeedTypes As List(Of String)
        Dim FeedLastUpdateDates As List(Of String)
        Dim FeedEditedBys As List(Of String)
        Dim FeedPrice_LastUpdateDates As List(Of String)
        Dim FeedBasePrices As List(Of Single)
        Dim FeedWorkingPrices As List(Of Single)
        Dim FeedDMpers As List(Of Single)
        Dim FeedIsComposites As List(Of Boolean)
        Dim FeedDataSources As List(Of String)
        Dim FeedPurchaseds As List(Of Boolean)
        Dim FeedUnlockables As List(Of Boolean)
        Dim FeedPWDs As List(Of String)
        Dim FeedNotes As List(Of String)
        Dim FeedLab As List(Of String)
        Dim FeedLabSampleID As List(Of String)
        Dim FeedLabSubmissionDate As List(Of Date)

        ' Scratch values for the current row; every one is reassigned on each pass before it is
        ' added to its list.
        Dim FeedName As String
        Dim FeedSource As String
        Dim FeedSourceID As String
        Dim FeedMill_ID As String

        Dim FeedJALNENEX_Name As String
        Dim FeedJALNENEX_SourceID As String
        Dim FeedJALNENEX_CreateDate As Date

        Dim FeedTAG_ID As String
        Dim FeedAlt_ID_1 As String
        Dim FeedAlt_ID_2 As String
        Dim FeedAlt_ID_3 As String
        Dim FeedAlt_ID_4 As String
        Dim FeedProduct_Type As String

        Dim FeedType As String
        Dim FeedLastUpdateDate As String
        Dim FeedEditedBy As String
        Dim FeedPrice_LastUpdateDate As String
        Dim FeedBasePrice As Single
        Dim FeedWorkingPrice As Single
        Dim FeedDMper As Single
        Dim FeedIsComposite As Boolean
        Dim FeedDataSource As String
        Dim FeedPurchased As Boolean
        Dim FeedUnlockable As Boolean
        Dim FeedPWD As String
        Dim FeedNote As String
        Dim FeedLabName As String
        Dim FeedLabSamp As String
        Dim FeedLabSubBy As Date

        FeedNames = New List(Of String)
        FeedSources = New List(Of String)
        FeedSourceIDs = New List(Of String)
        FeedMill_IDs = New List(Of String)

        FeedJALNENEX_Names = New List(Of String)
        FeedJALNENEX_SourceIDs = New List(Of String)
        FeedJALNENEX_CreateDates = New List(Of Date)

        FeedTAG_IDs = New List(Of String)
        FeedAlt_ID_1s = New List(Of String)
        FeedAlt_ID_2s = New List(Of String)
        FeedAlt_ID_3s = New List(Of String)
        FeedAlt_ID_4s = New List(Of String)
        FeedProduct_Types = New List(Of String)

        FeedTypes = New List(Of String)
        FeedLastUpdateDates = New List(Of String)
        FeedEditedBys = New List(Of String)
        FeedPrice_LastUpdateDates = New List(Of String)
        FeedBasePrices = New List(Of Single)
        FeedWorkingPrices = New List(Of Single)
        FeedDMpers = New List(Of Single)
        FeedIsComposites = New List(Of Boolean)
        FeedDataSources = New List(Of String)
        FeedPurchaseds = New List(Of Boolean)
        FeedUnlockables = New List(Of Boolean)
        FeedPWDs = New List(Of String)
        FeedNotes = New List(Of String)
        FeedLab = New List(Of String)
        FeedLabSampleID = New List(Of String)
        FeedLabSubmissionDate = New List(Of Date)

        'Load feedstuffs
        While myOleDbDataReader.Read() = True
            ' These four columns are read with no DBNull check, so they must be non-null in every
            ' row. Assigning an Object straight to a String relies on implicit conversion.
            FeedName = myOleDbDataReader.Item("FeedName")
            FeedSource = myOleDbDataReader.Item("FeedSource")
            FeedSourceID = myOleDbDataReader.Item("FeedSourceID")
            FeedMill_ID = myOleDbDataReader.Item("FeedMill_ID")
            'Retrieving JALNENEX Giving Key Which is Why the Special Treatment
            If Not IsDBNull(myOleDbDataReader.Item("JALNENEX_Name")) Then 'Invalid cast exception  START
                ' Nullable text columns collapse to "" here, so downstream code sees an empty
                ' string rather than DBNull.
                FeedJALNENEX_Name = myOleDbDataReader.Item("JALNENEX_Name")
            Else
                FeedJALNENEX_Name = ""
            End If
            If Not IsDBNull(myOleDbDataReader.Item("JALNENEX_SourceID")) Then
                FeedJALNENEX_SourceID = myOleDbDataReader.Item("JALNENEX_SourceID")
            Else
                FeedJALNENEX_SourceID = ""
            End If
            If Not IsDBNull(myOleDbDataReader.Item("JALNENEX_CreateDate")) Then
                FeedJALNENEX_CreateDate = myOleDbDataReader.Item("JALNENEX_CreateDate")
            Else
                ' A missing date becomes 1 January 1900, which acts as the "no date" value. The
                ' lab submission date below uses the same value.
                FeedJALNENEX_CreateDate = New Date(1900, 1, 1) 'Invalid cast exception  END
            End If

            'TAG Id Information 'START01DEC2016
            If Not IsDBNull(myOleDbDataReader.Item("TAG_ID")) Then     'Invalid cast exception START
                FeedTAG_ID = myOleDbDataReader.Item("TAG_ID")
            Else
                FeedTAG_ID = ""
            End If
            If Not IsDBNull(myOleDbDataReader.Item("Alt_ID_1")) Then
                FeedAlt_ID_1 = myOleDbDataReader.Item("Alt_ID_1")
            Else
                FeedAlt_ID_1 = ""
            End If
            If Not IsDBNull(myOleDbDataReader.Item("Alt_ID_2")) Then
                FeedAlt_ID_2 = myOleDbDataReader.Item("Alt_ID_2")
            Else
                FeedAlt_ID_2 = ""
            End If
            If Not IsDBNull(myOleDbDataReader.Item("Alt_ID_3")) Then
                FeedAlt_ID_3 = myOleDbDataReader.Item("Alt_ID_3")
            Else
                FeedAlt_ID_3 = ""
            End If
            If Not IsDBNull(myOleDbDataReader.Item("Alt_ID_4")) Then
                FeedAlt_ID_4 = myOleDbDataReader.Item("Alt_ID_4")
            Else
                FeedAlt_ID_4 = ""
            End If
            If Not IsDBNull(myOleDbDataReader.Item("Product_Type")) Then
                FeedProduct_Type = myOleDbDataReader.Item("Product_Type")
            Else
                FeedProduct_Type = ""
            End If
            'TAG Id Information 'END01DEC2016

            FeedType = myOleDbDataReader.Item("FeedType")
            ' FeedType and LastUpdateDate are also read without null checks. LastUpdateDate is
            ' kept as a String, not a Date.
            FeedLastUpdateDate = myOleDbDataReader.Item("LastUpdateDate")
            If Not IsDBNull(myOleDbDataReader.Item("EditedBy")) Then
                FeedEditedBy = myOleDbDataReader.Item("EditedBy")
            Else
                FeedEditedBy = ""
            End If
            If Not IsDBNull(myOleDbDataReader.Item("Price_LastUpdateDate")) Then 'Will be null if existing data file and never has been saved
                FeedPrice_LastUpdateDate = myOleDbDataReader.Item("Price_LastUpdateDate")
            Else
                ' When no separate price date was ever stored, the general update date stands in
                ' for it. For example, a row with Price_LastUpdateDate null and a LastUpdateDate
                ' value carries that LastUpdateDate value as the price date.
                FeedPrice_LastUpdateDate = myOleDbDataReader.Item("LastUpdateDate")
            End If
            FeedBasePrice = myOleDbDataReader.Item("BasePrice")
            Try
                ' If the WorkingPrice column is absent from the table or cannot be converted (for
                ' instance when it is DBNull), the exception is swallowed and the working price
                ' equals BasePrice. For example, BasePrice 200 with a null WorkingPrice yields 200
                ' for both.
                FeedWorkingPrice = myOleDbDataReader.Item("WorkingPrice")
            Catch ex As Exception
                FeedWorkingPrice = FeedBasePrice
            End Try
            ' DMper is not passed to the per-ingredient loaders below. It is collected here only
            ' to be handed to SetFeeds_DM at the end.
            FeedDMper = myOleDbDataReader.Item("DMper")
            ' IsComposite chooses between the two branches of the build loop: a plain ingredient
            ' load or a recursive composite load.
            FeedIsComposite = myOleDbDataReader.Item("IsComposite")
            If Not IsDBNull(myOleDbDataReader.Item("FeedDataSource")) Then
                FeedDataSource = myOleDbDataReader.Item("FeedDataSource")
            Else
                FeedDataSource = ""
            End If
            FeedPurchased = myOleDbDataReader.Item("Purchased")
            FeedUnlockable = myOleDbDataReader.Item("Unlockable")
            If Not IsDBNull(myOleDbDataReader.Item("PWD")) Then
                FeedPWD = myOleDbDataReader.Item("PWD")
            Else
                FeedPWD = ""
            End If
            If Not IsDBNull(myOleDbDataReader.Item("Notes")) Then
                FeedNote = myOleDbDataReader.Item("Notes")
            Else
                FeedNote = ""
            End If
            If Not IsDBNull(myOleDbDataReader.Item("Lab")) Then
                FeedLabName = myOleDbDataReader.Item("Lab")
            Else
                FeedLabName = ""
            End If
            If Not IsDBNull(myOleDbDataReader.Item("LabSampleID")) Then
                ' CStr makes a numeric sample ID stored in the database arrive as text as well.
                FeedLabSamp = CStr(myOleDbDataReader.Item("LabSampleID"))
            Else
                FeedLabSamp = ""
            End If
            If Not IsDBNull(myOleDbDataReader.Item("LabSubmissionDate")) Then
                ' The value is turned into text and then parsed back with CDate, which follows the
                ' current culture's date format. A stored value that does not parse raises an
                ' exception here.
                FeedLabSubBy = CDate(CStr(myOleDbDataReader.Item("LabSubmissionDate")))
            Else
                FeedLabSubBy = New Date(1900, 1, 1)
            End If

            ' Exactly one Add per list keeps all the lists the same length.
            FeedNames.Add(FeedName)
            FeedSources.Add(FeedSource)
            FeedSourceIDs.Add(FeedSourceID)
            FeedMill_IDs.Add(FeedMill_ID)
            FeedJALNENEX_Names.Add(FeedJALNENEX_Name)
            FeedJALNENEX_SourceIDs.Add(FeedJALNENEX_SourceID)
            FeedJALNENEX_CreateDates.Add(FeedJALNENEX_CreateDate)

            FeedTAG_IDs.Add(FeedTAG_ID)
            FeedAlt_ID_1s.Add(FeedAlt_ID_1)
            FeedAlt_ID_2s.Add(FeedAlt_ID_2)
            FeedAlt_ID_3s.Add(FeedAlt_ID_3)
            FeedAlt_ID_4s.Add(FeedAlt_ID_4)
            FeedProduct_Types.Add(FeedProduct_Type)

            FeedTypes.Add(FeedType)
            FeedLastUpdateDates.Add(FeedLastUpdateDate)
            FeedEditedBys.Add(FeedEditedBy)
            FeedPrice_LastUpdateDates.Add(FeedPrice_LastUpdateDate)
            FeedBasePrices.Add(FeedBasePrice)
            FeedWorkingPrices.Add(FeedWorkingPrice)
            FeedDMpers.Add(FeedDMper)
            FeedIsComposites.Add(FeedIsComposite)
            FeedDataSources.Add(FeedDataSource)
            FeedPurchaseds.Add(FeedPurchased)
            FeedUnlockables.Add(FeedUnlockable)
            FeedPWDs.Add(FeedPWD)
            FeedNotes.Add(FeedNote)
            FeedLab.Add(FeedLabName)
            FeedLabSampleID.Add(FeedLabSamp)
            FeedLabSubmissionDate.Add(FeedLabSubBy)

        End While
        ' All rows are buffered before the reader is closed. This is needed because each
        ' ingredient below sends its own command on the same Conn, including recursive calls.
        myOleDbDataReader.Close()
        myOleDbCommand.Dispose()
        myOleDbDataReader = Nothing
        myOleDbCommand = Nothing

        ' FeedArray holds clsFeed and clsComposite objects side by side. Exactly one entry is
        ' added per index i, so its order matches FeedDMpers.
        Dim FeedArray As ArrayList
        FeedArray = New ArrayList


        ' With no ingredient rows the loop is skipped, and SetFeeds_DM still receives an empty
        ' array and an empty list.
        If FeedNames.Count > 0 Then
            For i As Integer = 0 To FeedNames.Count - 1

                'Load feedstuffs
                If FeedIsComposites(i) = False Then
                    'Need to read both the Feedbank file and the CompositeFeeds file.
                    'CompositeFeeds file holds the default data for the ingredient, include whether available from the mill.


                    Dim ThisFeed As clsFeed

                    ' The singleton loader gets the parent's four key values plus this row's
                    ' values. Its result is passed to a clsFeed constructor, and the newly
                    ' constructed object is what gets stored.
                    ThisFeed = New clsFeed(Get_Composite_Singleton_Feed_From_Feedbank(Conn, CompositeName, Source, SourceID, Mill_ID,
                                            FeedNames(i), FeedSources(i), FeedSourceIDs(i), FeedMill_IDs(i),
                                            FeedJALNENEX_Names(i), FeedJALNENEX_SourceIDs(i), FeedJALNENEX_CreateDates(i),
                                            FeedTAG_IDs(i), FeedAlt_ID_1s(i), FeedAlt_ID_2s(i), FeedAlt_ID_3s(i), FeedAlt_ID_4s(i),
                                            FeedProduct_Types(i),
                                            FeedTypes(i), FeedLastUpdateDates(i), FeedEditedBys(i), FeedPrice_LastUpdateDates(i),
                                            FeedBasePrices(i), FeedWorkingPrices(i), FeedDataSources(i), FeedPurchaseds(i), FeedUnlockables(i),
                                            FeedPWDs(i), FeedNotes(i), FeedLab(i), FeedLabSampleID(i), FeedLabSubmissionDate(i)))

                    ' Adding in index order keeps FeedArray(i) paired with FeedDMpers(i).
                    FeedArray.Add(ThisFeed)


                Else 'FeedIsComposites(i) = True

                    'Need to read the CompositeFeeds_DefaultJalnenex file, the Compositefeeds file, and the CompositeDefault file

                    CmdString = "SELECT * FROM CompositeFeeds_DefaultJalnenex WHERE CompositeName = ? AND Source = ?" _
                         & " AND SourceID = ? AND Mill_ID = ?"

                    ' The defaults are looked up by the nested composite's own four key values,
                    ' taken from this row, not by the parent's key.
                    myOleDbCommand = New OleDbCommand(CmdString, Conn)
                    myOleDbCommand.Parameters.AddWithValue("@CompositeName", If(FeedNames(i), ""))
                    myOleDbCommand.Parameters.AddWithValue("@Source", If(FeedSources(i), ""))
                    myOleDbCommand.Parameters.AddWithValue("@SourceID", If(FeedSourceIDs(i), ""))
                    myOleDbCommand.Parameters.AddWithValue("@Mill_ID", If(FeedMill_IDs(i), ""))
                    Try
                        ' This lookup reuses the outer query's error key and wrapping, so a
                        ' failure here gives the same kind of message.
                        myOleDbDataReader = myOleDbCommand.ExecuteReader()
                    Catch ex As Exception
                        Error_String = RM.GetString("Load Feed Library Error (CompositeFeeds)") & ":  " & ex.Message
                        Throw New ApplicationException(Error_String)
                    End Try

                    ' These are declared inside the loop with an initializer of 0, so each pass
                    ' starts from 0. If no CompositeFeeds_DefaultJalnenex row matches, the nested
                    ' mix gets 0 amounts.
                    Dim Sub_MinCompAmt As Single = 0
                    Dim Sub_MaxCompAmt As Single = 0
                    Dim Sub_LDC_DefaultAmt As Single = 0
                    Dim Sub_LBC_DefaultAmt As Single = 0
                    Dim Sub_DC_DefaultAmt As Single = 0
                    Dim Sub_RH_DefaultAmt As Single = 0
                    Dim Sub_GF_DefaultAmt As Single = 0
                    Dim Sub_DP_DefaultAmt As Single = 0
                    Dim Sub_LDC_Opt_Min As Single = 0
                    Dim Sub_LDC_Opt_Max As Single = 0
                    Dim Sub_LBC_Opt_Min As Single = 0
                    Dim Sub_LBC_Opt_Max As Single = 0
                    Dim Sub_DC_Opt_Min As Single = 0
                    Dim Sub_DC_Opt_Max As Single = 0
                    Dim Sub_RH_Opt_Min As Single = 0
                    Dim Sub_RH_Opt_Max As Single = 0
                    Dim Sub_GF_Opt_Min As Single = 0
                    Dim Sub_GF_Opt_Max As Single = 0
                    Dim Sub_DP_Opt_Min As Single = 0
                    Dim Sub_DP_Opt_Max As Single = 0

                    'Load default amounts
                    While myOleDbDataReader.Read() = True
                        ' Each matching row overwrites the previous values, so the last row read
                        ' wins. For example, if two rows match with MinCompAmt 5 and then 8, the
                        ' nested mix gets 8.
                        Sub_MinCompAmt = myOleDbDataReader.Item("MinCompAmt")
                        Sub_MaxCompAmt = myOleDbDataReader.Item("MaxCompAmt")
                        Sub_LDC_DefaultAmt = myOleDbDataReader.Item("LDC_DefaultAmt")
                        Sub_LBC_DefaultAmt = myOleDbDataReader.Item("LBC_DefaultAmt")
                        Sub_DC_DefaultAmt = myOleDbDataReader.Item("DC_DefaultAmt")
                        Sub_RH_DefaultAmt = myOleDbDataReader.Item("RH_DefaultAmt")
                        Sub_GF_DefaultAmt = myOleDbDataReader.Item("GF_DefaultAmt")
                        Sub_DP_DefaultAmt = myOleDbDataReader.Item("DP_DefaultAmt")
                        Sub_LDC_Opt_Min = myOleDbDataReader.Item("LDC_Opt_Min")
                        Sub_LDC_Opt_Max = myOleDbDataReader.Item("LDC_Opt_Max")
                        Sub_LBC_Opt_Min = myOleDbDataReader.Item("LBC_Opt_Min")
                        Sub_LBC_Opt_Max = myOleDbDataReader.Item("LBC_Opt_Max")
                        Sub_DC_Opt_Min = myOleDbDataReader.Item("DC_Opt_Min")
                        Sub_DC_Opt_Max = myOleDbDataReader.Item("DC_Opt_Max")
                        Sub_RH_Opt_Min = myOleDbDataReader.Item("RH_Opt_Min")
                        Sub_RH_Opt_Max = myOleDbDataReader.Item("RH_Opt_Max")
                        Sub_GF_Opt_Min = myOleDbDataReader.Item("GF_Opt_Min")
                        Sub_GF_Opt_Max = myOleDbDataReader.Item("GF_Opt_Max")
                        Sub_DP_Opt_Min = myOleDbDataReader.Item("DP_Opt_Min")
                        Sub_DP_Opt_Max = myOleDbDataReader.Item("DP_Opt_Max")

                    End While
                    ' The reader is closed before the recursive call below, because that call
                    ' opens its own readers on Conn.
                    myOleDbDataReader.Close()
                    myOleDbCommand.Dispose()

                    Dim ThisComp As clsComposite
                    ' The nested composite gets its own key, IDs, data source, password, notes,
                    ' working price and Unlockable flag from its row. It takes
                    ' IndependentWorkingPrice, Display_Formula, AvailableInMill and Density from
                    ' this parent's arguments. The returned composite is passed to a clsComposite
                    ' constructor, and the newly constructed object is stored.
                    ThisComp = New clsComposite(Get_Composite_From_Feedbank(Conn, FeedNames(i), FeedSources(i), FeedSourceIDs(i), FeedMill_IDs(i),
                                    FeedTAG_IDs(i), FeedAlt_ID_1s(i), FeedAlt_ID_2s(i), FeedAlt_ID_3s(i), FeedAlt_ID_4s(i),
                                    FeedProduct_Types(i),
                                    FeedDataSources(i), FeedPWDs(i), FeedNotes(i), FeedWorkingPrices(i), IndependentWorkingPrice,
                                    Display_Formula, AvailableInMill, Density, FeedUnlockables(i),
                                    Sub_MinCompAmt, Sub_MaxCompAmt, Sub_LDC_DefaultAmt, Sub_LBC_DefaultAmt, Sub_DC_DefaultAmt, Sub_RH_DefaultAmt, Sub_GF_DefaultAmt, Sub_DP_DefaultAmt,
                                    Sub_LDC_Opt_Min, Sub_LDC_Opt_Max, Sub_LBC_Opt_Min, Sub_LBC_Opt_Max, Sub_DC_Opt_Min, Sub_DC_Opt_Max, Sub_RH_Opt_Min, Sub_RH_Opt_Max, Sub_GF_Opt_Min, Sub_GF_Opt_Max, Sub_DP_Opt_Min, Sub_DP_Opt_Max))

                    ' A nested composite fills one slot in FeedArray, just like a plain
                    ' ingredient, so the index pairing with FeedDMpers still holds.
                    FeedArray.Add(ThisComp)

                End If

            Next
        End If

        ' The ingredient objects and their DMper values are handed over together. The two lists
        ' have the same length because both the singleton branch and the composite branch add
        ' exactly one entry per row.
        OriginalComp.SetFeeds_DM(FeedArray, FeedDMpers)

        ' The result is returned by assigning to the function name; the composite comes back with
        ' its header values and its ingredients attached.
        Get_Composite_From_Feedbank = OriginalComp

    End Function

End Module
