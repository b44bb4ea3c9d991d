' Loads the farm's feeds and recipe names over the shared Sim_CN connection, turning each database
' row into an Fd object or a string. FarmDB_Get_Feeds makes two passes over FarmFeeds. The first
' joins it with FeedData1 for the feed type and purchase flag. The second reads the rows flagged
' as composite and asks FarmDB_Composite_Has_PwdProtected_Feeds, which walks CompositeFeeds
' recursively, whether any part is password-protected. FarmDB_Get_Feeds_OLD builds its Fd objects
' from fewer columns, keyed on three columns with a fixed mill ID. When a query fails to execute,
' the error is rethrown as an ApplicationException that carries a localized prefix from RM and the
' provider's message.
Imports System.Data.OleDb
Imports JALNENEX.Cattle

Partial Module mod_Farm_DB_Functions


#Enable Warning BC42104, BC42105, BC42353

#Region "Feeds"
    ''' <summary>
    ''' Returns one Fd for each FarmFeeds row with a non-empty FeedName. The joined rows come first
    ''' in FdIndex order, then the composite rows in FdIndex order, so composites follow the joined
    ''' feeds. Example: FdIndex 1 and 3 are plain feeds matched in FeedData1, and FdIndex 2 is a
    ''' composite with no FeedData1 row; the list then reads 1, 3, 2.
    ''' </summary>
    Public Function FarmDB_Get_Feeds() As List(Of Fd)

#Disable Warning IDE0017 ' Simplify object initialization
        Dim Feeds As New List(Of Fd)
#Enable Warning IDE0017 ' Simplify object initialization

        Dim SQL As String
        Dim cmd As OleDbCommand
        Dim rdr As OleDbDataReader
        ' These locals serve both passes. Each one is reassigned for every row before the Fd is
        ' built, so no value carries over from one row into the next.
        Dim Name As String
        Dim Source As String
        Dim SourceID As String
        Dim Mill_ID As String
        Dim FeedType As String
        Dim IsComposite As Boolean
        Dim Unlockable As Boolean
        Dim WP As Single
        Dim IWP As Boolean
        Dim Disp_F As Boolean
        Dim LUD As DateTime
        Dim LBY As String
        Dim PLUD As DateTime
        Dim PWD As String
        Dim Purchased As Boolean = False

        ' Only a Closed connection is opened. An already open Sim_CN is used as is, and the
        ' connection stays open after this method returns.
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        ' This is an inner join on all four key columns. A FarmFeeds row is read here only when
        ' FeedData1 has a row with the same FeedName, Source, SourceID and Mill_ID. FeedType and
        ' Purchased come from that FeedData1 row.
        SQL = "SELECT A.FeedName, A.Source, A.SourceID, A.Mill_ID, A.IsComposite, A.Unlockable, A.WorkingPrice, " &
              "A.IndependentWorkingPrice, A.Display_Formula, A.LastUpdateDate, A.LastEditedBy, " &
               "A.Price_LastUpdateDate, A.PWD, A.InventoryAmount, A.InventoryDays, " &
              "A.ShrinkPercentage, A.MinPercentageUsed, A.Notes, A.TAG_ID, A.Alt_ID_1, " &
              "A.Alt_ID_2, A.Alt_ID_3, A.Alt_ID_4, A.Product_Type, B.FeedType, B.Purchased " &
        "FROM FarmFeeds A, FeedData1 B " &
        "WHERE A.FeedName = B.FeedName AND A.Source = B.Source AND A.SourceID = B.SourceID AND A.Mill_ID = B.Mill_ID " &
        "ORDER BY A.FdIndex"
        cmd = New OleDb.OleDbCommand(SQL, Sim_CN)

        Dim inventoryamount As Single
        Dim inventorydays As Integer
        Dim shrinkpercentage As Single
        Dim minpercentageused As Single
        Dim notes As String
        Dim tag_id As String
        Dim alt_id_1 As String
        Dim alt_id_2 As String
        Dim alt_id_3 As String
        Dim alt_id_4 As String
        Dim product_type As String

        Try
            ' If the query cannot run, the error is rethrown as the localized prefix from RM and
            ' the provider's message, joined by a colon.
            rdr = cmd.ExecuteReader
        Catch ex As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & ex.Message)
        End Try

        While rdr.Read
            ' These eight columns, together with IndependentWorkingPrice and Display_Formula
            ' below, are read without a DBNull check. A NULL in any of them makes the implicit
            ' conversion throw and stops the whole load.
            Name = rdr("FeedName")
            Source = rdr("Source")
            SourceID = rdr("SourceID")
            Mill_ID = rdr("Mill_ID")
            FeedType = rdr("FeedType")
            IsComposite = rdr("IsComposite")
            Unlockable = rdr("Unlockable")
            Purchased = rdr("Purchased")
            ' A NULL WorkingPrice becomes 0.0, so a zero price and a missing price look the same
            ' in the Fd.
            If Not IsDBNull(rdr("WorkingPrice")) Then
                WP = rdr("WorkingPrice")
            Else
                WP = 0.0
            End If
            IWP = rdr("IndependentWorkingPrice")
            Disp_F = rdr("Display_Formula")
            If Not IsDBNull(rdr("LastUpdateDate")) Then
                LUD = rdr("LastUpdateDate")
            Else
                ' A NULL date becomes today's date. ToShortDateString drops the time, and the
                ' string converts back to a DateTime at midnight of today.
                LUD = Now.ToShortDateString
            End If
            If Not IsDBNull(rdr("LastEditedBy")) Then
                LBY = rdr("LastEditedBy")
            Else
                LBY = ""
            End If
            If Not IsDBNull(rdr("Price_LastUpdateDate")) Then
                PLUD = rdr("Price_LastUpdateDate")
            Else
                PLUD = Now.ToShortDateString
            End If
            If Not IsDBNull(rdr("PWD")) Then
                PWD = rdr("PWD")
            Else
                PWD = ""
            End If

            ' NULL numeric columns default to zero. CSng and CInt convert whatever numeric type
            ' the column holds, and CInt rounds a fractional day count to a whole number, with
            ' halves going to the even neighbour.
            If Not IsDBNull(rdr("InventoryAmount")) Then
                inventoryamount = CSng(rdr("InventoryAmount"))
            Else
                inventoryamount = 0.0
            End If

            If Not IsDBNull(rdr("InventoryDays")) Then
                inventorydays = CInt(rdr("InventoryDays"))
            Else
                inventorydays = 0
            End If

            If Not IsDBNull(rdr("ShrinkPercentage")) Then
                shrinkpercentage = CSng(rdr("ShrinkPercentage"))
            Else
                shrinkpercentage = 0.0
            End If

            If Not IsDBNull(rdr("MinPercentageUsed")) Then
                minpercentageused = CSng(rdr("MinPercentageUsed"))
            Else
                minpercentageused = 0.0
            End If

            ' NULL text columns become empty strings, so code reading the Fd gets "" rather than
            ' Nothing.
            If Not IsDBNull(rdr("Notes")) Then
                notes = rdr("Notes")
            Else
                notes = ""
            End If

            If Not IsDBNull(rdr("TAG_ID")) Then
                tag_id = rdr("TAG_ID")
            Else
                tag_id = ""
            End If

            If Not IsDBNull(rdr("Alt_ID_1")) Then
                alt_id_1 = rdr("Alt_ID_1")
            Else
                alt_id_1 = ""
            End If

            If Not IsDBNull(rdr("Alt_ID_2")) Then
                alt_id_2 = rdr("Alt_ID_2")
            Else
                alt_id_2 = ""
            End If

            If Not IsDBNull(rdr("Alt_ID_3")) Then
                alt_id_3 = rdr("Alt_ID_3")
            Else
                alt_id_3 = ""
            End If

            If Not IsDBNull(rdr("Alt_ID_4")) Then
                alt_id_4 = rdr("Alt_ID_4")
            Else
                alt_id_4 = ""
            End If

            If Not IsDBNull(rdr("Product_Type")) Then
                product_type = rdr("Product_Type")
            Else
                ' A missing Product_Type is filled with "Supplement" rather than an empty string,
                ' unlike the other text columns.
                product_type = "Supplement"
            End If

            ' Rows with an empty FeedName are skipped and never reach the list.
            If Name <> "" Then
#Disable Warning BC42016 ' Conversion from 'Boolean' to 'Integer' implied
                Dim feed As New Fd(Name, Source, SourceID, Mill_ID) With {
                  .FeedType = FeedType,
                  .IsComposite = IsComposite,
                  .Unlockable = Unlockable,
                  .WorkingPrice = WP,
                  .IWP = IWP,
                  .Display_Formula = Disp_F,
                  .LastUpdateDate = LUD,
                  .LastEditedBy = LBY,
                  .Price_LastUpdateDate = PLUD,
                  .PWD = PWD,
                  .Purchased = Purchased,
                  .InventoryAmount = inventoryamount,
                  .InventoryDays = inventorydays,
                  .ShrinkPercentage = shrinkpercentage,
                  .MinPercentageUsed = minpercentageused,
                  .Notes = notes,
                  .TAG_ID = tag_id,
                  .Alt_ID_1 = alt_id_1,
                  .Alt_ID_2 = alt_id_2,
                  .Alt_ID_3 = alt_id_3,
                  .Alt_ID_4 = alt_id_4,
                  .Product_Type = product_type}
#Enable Warning BC42016 ' Conversion from 'Boolean' to 'Integer' implied
                Feeds.Add(feed)
            End If
        End While
        ' The reader is closed and the command disposed before rdr and cmd are reused for the
        ' composite query on the same connection.
        rdr.Close()
        cmd.Dispose()
        rdr = Nothing
        cmd = Nothing

        ' get any composite feeds
        SQL = "SELECT FeedName, Source, SourceID, Mill_ID, IsComposite, Unlockable, WorkingPrice, " &
              "IndependentWorkingPrice, Display_Formula, LastUpdateDate, LastEditedBy, " &
              "Price_LastUpdateDate, PWD, InventoryAmount, InventoryDays, ShrinkPercentage, " &
              "MinPercentageUsed, Notes, TAG_ID, Alt_ID_1, " &
              "Alt_ID_2, Alt_ID_3, Alt_ID_4, Product_Type " &
        "FROM FarmFeeds " &
        "WHERE IsComposite = TRUE " &
        "ORDER BY FdIndex"
        ' This query reads FarmFeeds alone, with no FeedData1 join, so it has no FeedType or
        ' Purchased column. The loop supplies "Composite" and False in their place.
        cmd = New OleDb.OleDbCommand(SQL, Sim_CN)
        Try
            rdr = cmd.ExecuteReader
        Catch ex As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & ex.Message)
        End Try
        While rdr.Read
            ' Null handling and defaults match the first pass column for column.
            Name = rdr("FeedName")
            Source = rdr("Source")
            SourceID = rdr("SourceID")
            Mill_ID = rdr("Mill_ID")
            FeedType = "Composite"
            IsComposite = rdr("IsComposite")
            Unlockable = rdr("Unlockable")
            If Not IsDBNull(rdr("WorkingPrice")) Then
                WP = rdr("WorkingPrice")
            Else
                WP = 0.0
            End If
            IWP = rdr("IndependentWorkingPrice")
            Disp_F = rdr("Display_Formula")
            If Not IsDBNull(rdr("LastUpdateDate")) Then
                LUD = rdr("LastUpdateDate")
            Else
                LUD = Now.ToShortDateString
            End If
            If Not IsDBNull(rdr("LastEditedBy")) Then
                LBY = rdr("LastEditedBy")
            Else
                LBY = ""
            End If
            If Not IsDBNull(rdr("Price_LastUpdateDate")) Then
                PLUD = rdr("Price_LastUpdateDate")
            Else
                PLUD = Now.ToShortDateString
            End If
            If Not IsDBNull(rdr("PWD")) Then
                PWD = rdr("PWD")
            Else
                PWD = ""
            End If

            If Not IsDBNull(rdr("InventoryAmount")) Then
                inventoryamount = CSng(rdr("InventoryAmount"))
            Else
                inventoryamount = 0.0
            End If

            If Not IsDBNull(rdr("InventoryDays")) Then
                inventorydays = CInt(rdr("InventoryDays"))
            Else
                inventorydays = 0
            End If

            If Not IsDBNull(rdr("ShrinkPercentage")) Then
                shrinkpercentage = CSng(rdr("ShrinkPercentage"))
            Else
                shrinkpercentage = 0.0
            End If

            If Not IsDBNull(rdr("MinPercentageUsed")) Then
                minpercentageused = CSng(rdr("MinPercentageUsed"))
            Else
                minpercentageused = 0.0
            End If

            If Not IsDBNull(rdr("Notes")) Then
                notes = rdr("Notes")
            Else
                notes = ""
            End If

            If Not IsDBNull(rdr("TAG_ID")) Then
                tag_id = rdr("TAG_ID")
            Else
                tag_id = ""
            End If

            If Not IsDBNull(rdr("Alt_ID_1")) Then
                alt_id_1 = rdr("Alt_ID_1")
            Else
                alt_id_1 = ""
            End If

            If Not IsDBNull(rdr("Alt_ID_2")) Then
                alt_id_2 = rdr("Alt_ID_2")
            Else
                alt_id_2 = ""
            End If

            If Not IsDBNull(rdr("Alt_ID_3")) Then
                alt_id_3 = rdr("Alt_ID_3")
            Else
                alt_id_3 = ""
            End If

            If Not IsDBNull(rdr("Alt_ID_4")) Then
                alt_id_4 = rdr("Alt_ID_4")
            Else
                alt_id_4 = ""
            End If

            If Not IsDBNull(rdr("Product_Type")) Then
                product_type = rdr("Product_Type")
            Else
                product_type = "Supplement"
            End If

            ' Purchased has to be reset here, because the shared variable still holds the value
            ' from the last row of the first pass.
            Purchased = False
            If Name <> "" Then
#Disable Warning BC42016 ' Conversion from 'Boolean' to 'Integer' implied
                Dim feed As New Fd(Name, Source, SourceID, Mill_ID) With {
                  .FeedType = FeedType,
                  .IsComposite = IsComposite,
                  .Unlockable = Unlockable,
                  .WorkingPrice = WP,
                  .IWP = IWP,
                  .Display_Formula = Disp_F,
                  .LastUpdateDate = LUD,
                  .LastEditedBy = LBY,
                  .Price_LastUpdateDate = PLUD,
                  .PWD = PWD,
                  .Purchased = Purchased,
                  .InventoryAmount = inventoryamount,
                  .InventoryDays = inventorydays,
                  .ShrinkPercentage = shrinkpercentage,
                  .MinPercentageUsed = minpercentageused,
                  .Notes = notes,
                  .TAG_ID = tag_id,
                  .Alt_ID_1 = alt_id_1,
                  .Alt_ID_2 = alt_id_2,
                  .Alt_ID_3 = alt_id_3,
                  .Alt_ID_4 = alt_id_4,
                  .Product_Type = product_type}
#Enable Warning BC42016 ' Conversion from 'Boolean' to 'Integer' implied
                ' The WHERE clause makes IsComposite True for every row of this pass, so the
                ' component check runs for each composite read here, using the composite's four
                ' key parts.
                If feed.IsComposite Then
                    feed.Has_PwdProtected_Feeds = FarmDB_Composite_Has_PwdProtected_Feeds(Name, Source, SourceID, Mill_ID)
                Else
                    feed.Has_PwdProtected_Feeds = False
                End If

                Feeds.Add(feed)
            End If
        End While

        rdr.Close()
        cmd.Dispose()
        rdr = Nothing
        cmd = Nothing

        Return Feeds

    End Function


    ''' <summary>
    ''' Returns True as soon as any plain feed in the composite's tree has a non-empty PWD for which
    ''' Feed_Password_Present returns False. Nested composites are searched by calling this function
    ''' with the component's keys. Example: composite C lists plain X with no PWD and composite D,
    ''' and D lists plain Y whose PWD Feed_Password_Present rejects. C passes over X, recurses into
    ''' D, D returns True at Y, and C returns True without reading more rows. The function does not
    ''' open Sim_CN, so the connection must already be open.
    ''' </summary>
    Public Function FarmDB_Composite_Has_PwdProtected_Feeds(ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String) As Boolean

        Dim SQL As String
        Dim cmd As OleDbCommand
        Dim rdr As OleDbDataReader
        Dim FeedName As String
        Dim FeedSource As String
        Dim FeedSourceID As String
        Dim FeedMill_ID As String
        Dim FeedIsComposite As Boolean
        Dim FeedPWD As String

        ' get the feeds that make up the composite
        SQL = "SELECT FeedName, FeedSource, FeedSourceID, FeedMill_ID, IsComposite, PWD " &
              "FROM CompositeFeeds " &
              "WHERE CompositeName = ? AND " &
              "      Source = ? AND " &
              "      SourceID = ? AND " &
              "      Mill_ID = ?"
        cmd = New OleDb.OleDbCommand(SQL, Sim_CN)
        ' OleDb binds ? placeholders by position, not by name. These four AddWithValue calls must
        ' stay in the same order as CompositeName, Source, SourceID and Mill_ID in the WHERE
        ' clause.
        cmd.Parameters.AddWithValue("@CompositeName", Name)
        cmd.Parameters.AddWithValue("@Source", Source)
        cmd.Parameters.AddWithValue("@SourceID", SourceID)
        cmd.Parameters.AddWithValue("@Mill_ID", Mill_ID)
        Try
            rdr = cmd.ExecuteReader
        Catch ex As Exception
            Throw New ApplicationException(RM.GetString("Load CompositeFeeds") & ":  " & ex.Message)
        End Try
        ' The reader is closed on every way out, the early returns included, so no reader is left
        ' open on Sim_CN.
        Try
        While rdr.Read
            FeedName = rdr("FeedName")
            FeedSource = rdr("FeedSource")
            FeedSourceID = rdr("FeedSourceID")
            FeedMill_ID = rdr("FeedMill_ID")
            FeedIsComposite = rdr("IsComposite")
            ' A NULL PWD counts as no password, so that component is passed over.
            If Not IsDBNull(rdr("PWD")) Then
                FeedPWD = rdr("PWD")
            Else
                FeedPWD = ""
            End If
            ' Only plain components are tested against their own PWD. A nested composite's own PWD
            ' column is not checked; only its contents are, through the recursive call.
            If Not FeedIsComposite Then
                If FeedPWD <> "" Then
                    If Not Feed_Password_Present(FeedPWD) Then
                        Return True
                    End If
                End If
            Else
                If FarmDB_Composite_Has_PwdProtected_Feeds(FeedName, FeedSource, FeedSourceID, FeedMill_ID) Then
                    Return True
                End If
            End If
        End While
        Finally
            rdr.Close()
            cmd.Dispose()
        End Try

        ' This is reached only when every component row has been read without a match, including
        ' when CompositeFeeds holds no rows for this composite.
        Return False

    End Function

    ''' <summary>
    ''' Builds the same two-pass list as FarmDB_Get_Feeds from fewer columns. Every Fd gets
    ''' DefaultMillID as its mill. Inventory amount and days, shrink and minimum use are fixed at
    ''' zero, and notes are empty. Display_Formula, Price_LastUpdateDate, Purchased, the ID columns
    ''' and Product_Type are left at whatever Fd gives them. Composites are not checked for
    ''' password-protected parts.
    ''' </summary>
    Public Function FarmDB_Get_Feeds_OLD() As List(Of Fd)

#Disable Warning IDE0017 ' Simplify object initialization
        Dim Feeds As New List(Of Fd)
#Enable Warning IDE0017 ' Simplify object initialization

        Dim SQL As String
        Dim cmd As OleDbCommand
        Dim rdr As OleDbDataReader
        Dim Name As String
        Dim Source As String
        Dim SourceID As String
        Dim FeedType As String
        Dim IsComposite As Boolean
        Dim Unlockable As Boolean
        Dim WP As Single
        Dim IWP As Boolean
        Dim LUD As DateTime
        Dim LBY As String
        Dim PWD As String

        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        ' The join has no Mill_ID condition, so a FarmFeeds row matches every FeedData1 row that
        ' shares its name, source and source ID, and each match yields its own Fd.
        SQL = "SELECT A.FeedName, A.Source, A.SourceID, A.IsComposite, A.Unlockable, A.WorkingPrice, A.IndependentWorkingPrice, A.LastUpdateDate, A.LastEditedBy, A.PWD, B.FeedType " &
          "FROM FarmFeeds A, FeedData1 B " &
          "WHERE A.FeedName = B.FeedName AND A.Source = B.Source AND A.SourceID = B.SourceID " &
          "ORDER BY A.FdIndex"
        cmd = New OleDb.OleDbCommand(SQL, Sim_CN)
        Try
            rdr = cmd.ExecuteReader
        Catch ex As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & ex.Message)
        End Try

        While rdr.Read
            Name = rdr("FeedName")
            Source = rdr("Source")
            SourceID = rdr("SourceID")
            FeedType = rdr("FeedType")
            IsComposite = rdr("IsComposite")
            Unlockable = rdr("Unlockable")
            If Not IsDBNull(rdr("WorkingPrice")) Then
                WP = rdr("WorkingPrice")
            Else
                WP = 0.0
            End If
            IWP = rdr("IndependentWorkingPrice")
            If Not IsDBNull(rdr("LastUpdateDate")) Then
                LUD = rdr("LastUpdateDate")
            Else
                LUD = Now.ToShortDateString
            End If
            If Not IsDBNull(rdr("LastEditedBy")) Then
                LBY = rdr("LastEditedBy")
            Else
                LBY = ""
            End If
            If Not IsDBNull(rdr("PWD")) Then
                PWD = rdr("PWD")
            Else
                PWD = ""
            End If

            If Name <> "" Then
                ' DefaultMillID fills the fourth key part because this query reads no Mill_ID
                ' column.
                Dim feed As New Fd(Name, Source, SourceID, DefaultMillID) With {
              .FeedType = FeedType,
              .IsComposite = IsComposite,
              .Unlockable = Unlockable,
              .WorkingPrice = WP,
              .IWP = IWP,
              .LastUpdateDate = LUD,
              .LastEditedBy = LBY,
              .PWD = PWD,
              .InventoryAmount = 0,
              .InventoryDays = 0,
              .ShrinkPercentage = 0,
              .MinPercentageUsed = 0,
              .Notes = ""}
                Feeds.Add(feed)
            End If
        End While
        rdr.Close()
        cmd.Dispose()
        rdr = Nothing
        cmd = Nothing

        ' get any composite feeds
        SQL = "SELECT FeedName, Source, SourceID, IsComposite, Unlockable, WorkingPrice, IndependentWorkingPrice, LastUpdateDate, LastEditedBy, PWD " &
          "FROM FarmFeeds " &
          "WHERE IsComposite = TRUE " &
          "ORDER BY FdIndex"
        cmd = New OleDb.OleDbCommand(SQL, Sim_CN)
        Try
            rdr = cmd.ExecuteReader
        Catch ex As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & ex.Message)
        End Try
        ' Null handling matches the joined pass above: zero price, today's date and empty strings.
        While rdr.Read
            Name = rdr("FeedName")
            Source = rdr("Source")
            SourceID = rdr("SourceID")
            FeedType = "Composite"
            IsComposite = rdr("IsComposite")
            Unlockable = rdr("Unlockable")
            If Not IsDBNull(rdr("WorkingPrice")) Then
                WP = rdr("WorkingPrice")
            Else
                WP = 0.0
            End If
            IWP = rdr("IndependentWorkingPrice")
            If Not IsDBNull(rdr("LastUpdateDate")) Then
                LUD = rdr("LastUpdateDate")
            Else
                LUD = Now.ToShortDateString
            End If
            If Not IsDBNull(rdr("LastEditedBy")) Then
                LBY = rdr("LastEditedBy")
            Else
                LBY = ""
            End If
            If Not IsDBNull(rdr("PWD")) Then
                PWD = rdr("PWD")
            Else
                PWD = ""
            End If

            If Name <> "" Then
                Dim feed As New Fd(Name, Source, SourceID, DefaultMillID) With {
              .FeedType = FeedType,
              .IsComposite = IsComposite,
              .Unlockable = Unlockable,
              .WorkingPrice = WP,
              .IWP = IWP,
              .LastUpdateDate = LUD,
              .LastEditedBy = LBY,
              .PWD = PWD,
              .InventoryAmount = 0,
              .InventoryDays = 0,
              .ShrinkPercentage = 0,
              .MinPercentageUsed = 0,
              .Notes = ""}
                Feeds.Add(feed)
            End If
        End While

        rdr.Close()
        cmd.Dispose()
        rdr = Nothing
        cmd = Nothing

        Return Feeds

    End Function


    ''' <summary>
    ''' Returns every RecipeName from Recipes in RecipeIndex order, duplicates included; an empty
    ''' table gives an empty list. Sim_CN is opened only if it is closed.
    ''' </summary>
    Public Function FarmDB_Get_RecipeNames() As List(Of String)

#Disable Warning IDE0017 ' Simplify object initialization
        Dim RecipeNames As New List(Of String)
#Enable Warning IDE0017 ' Simplify object initialization

        Dim SQL As String
        Dim cmd As OleDbCommand
        Dim rdr As OleDbDataReader
        Dim recipe As String

        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        SQL = "SELECT RecipeName " &
          "FROM Recipes " &
          "ORDER BY RecipeIndex"
        cmd = New OleDb.OleDbCommand(SQL, Sim_CN)
        Try
            rdr = cmd.ExecuteReader
        Catch ex As Exception
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & ex.Message)
        End Try

        While rdr.Read
            ' RecipeName is read without a DBNull check, so a NULL name throws during the
            ' conversion to String.
            recipe = rdr("RecipeName")
            RecipeNames.Add(recipe)
        End While
        rdr.Close()
        cmd.Dispose()
        rdr = Nothing
        cmd = Nothing

        Return RecipeNames

    End Function
#End Region

End Module
