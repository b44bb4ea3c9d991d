' Writes one feed or composite into the farm's database tables over the shared OleDb connection
' Sim_CN, first deleting every row keyed by the same name, source, source ID and mill ID. The
' public routine picks a list position for the entry. It can read back the stored working price so
' that price is put back after the insert. It then deletes and re-inserts rows in FarmFeeds and
' Default_Opt_and_Amounts, and for composites in MixOutputs as well. Text values reach the SQL as
' positional parameters through the private helper, while numbers, flags and dates are written
' into the SQL text, so the helper's argument order must match the question marks. Only after
' these writes does the object go on to the singleton or composite routine, and the connection is
' left open.
Imports JALNENEX.Cattle_Class_Library
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports ADODB


Partial Module mod_Farm_DB_Functions

#Region "Main Farm Info Editing"
    ''' <summary>
    ''' Database writes happen only when newFd is a clsFeed or clsComposite. A FdIndex of zero or
    ''' more is stored exactly as given and skips the search below. With Replace_Price_Info False,
    ''' the working price and its date already stored for the key are put back over the values
    ''' carried by the object.
    ''' </summary>
    Public Sub FarmDB_Add_FarmFeed(ByVal newFd As Object, Optional ByVal FdIndex As Integer = -1, Optional ByVal Replace_Price_Info As Boolean = True)

        ' Adds a feed or a composite to the Farm DB, replacing any earlier copy of it.

        ' Connect to the Cattle DB if not done already
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim sim_db_command As OleDbCommand
        Dim sim_db_reader As OleDbDataReader

        Dim SQL2 As String
        Dim Sim_db_command2 As OleDbCommand

        Dim SQL3 As String
        Dim sim_db_command3 As OleDbCommand

        Dim SQL4 As String

        ' Used only by the index search below. The ID has to be read through the concrete type
        ' because newFd is declared as Object.
        Dim FdID As String

        Dim Price As Single
        ' This becomes True only when the SELECT below finds a row, and it gates the
        ' price-restoring UPDATE. When Replace_Price_Info is True it stays False.
        Dim Price_Found As Boolean = False
        Dim Working_Price_Update As String
        Dim Price_Update As String
        Dim Last_Updated As String
        Dim Created_Date As String

        ' A negative FdIndex means the caller gave no position. The first feed with the same ID
        ' supplies the index. With no match, the index is one past the last existing slot, so 5
        ' feeds give 5. With an empty list it is 0.
        If FdIndex < 0 Then
            'Add the feed to the very bottom of the list
            If mod_Main.Farm.Feeds.Count > 0 Then
                'Search through feeds to see if this feed name & source already exists.  If it does, the new one should be added at the index of the highest matching feed.  Allows multiple
                ' feeds with the same name and different reference mills (or different composite amounts, etc)
                If TypeOf newFd Is clsFeed Then
                    ' Any object that is not a clsFeed is cast as a clsComposite here.
                    FdID = CType(newFd, clsFeed).ID
                Else
                    FdID = CType(newFd, clsComposite).ID
                End If
                For i = 0 To mod_Main.Farm.Feeds.Count - 1
                    If mod_Main.Farm.Feeds(i).ID = FdID Then
                        ' Exit For keeps the lowest matching position. With stored IDs A, B, A and
                        ' a new feed with ID A, the loop stops at 0, so FdIndex becomes 0 and not
                        ' 2.
                        FdIndex = i
                        Exit For
                    End If
                Next i
                ' Count is one past the index of the last existing feed.
                If FdIndex < 0 Then FdIndex = mod_Main.Farm.Feeds.Count
            Else
                FdIndex = 0
            End If
        End If

        ' Each branch runs the same sequence: capture the price, delete, insert, restore the
        ' price, insert defaults, then call a follow-up routine. The composite branch also
        ' rewrites MixOutputs.
        If TypeOf newFd Is clsFeed Then
            Dim f As clsFeed = CType(newFd, clsFeed)

            ' The saved working price has to be read before the DELETE below, since that DELETE
            ' removes the row holding it. If no row matches, nothing is restored below.
            If Not Replace_Price_Info Then
                'Save the new working price info for this feed.  This is for when the price is changed through the business transactions area of JALNENEX Cattle
                SQL2 = "SELECT WorkingPrice, Price_LastUpdateDate FROM FarmFeeds" & " WHERE FeedName = ? AND Source = ?" & " AND SourceID = ? AND Mill_ID = ?"
                ' The WHERE clause uses the same four key columns as the DELETE and UPDATE below.
                ' If several rows match, only the first row read supplies the price.
                sim_db_command = New System.Data.OleDb.OleDbCommand(SQL2, Sim_CN)
                Add_FarmFeed_SQL_Parameters(sim_db_command, f.Name, f.Source, f.SourceID, f.Mill_ID)
                Try
                    sim_db_reader = sim_db_command.ExecuteReader
                Catch ex As Exception
                    Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & ex.Message)
                End Try
                If sim_db_reader.HasRows Then
                    sim_db_reader.Read()
                    Price_Found = True
                    ' A null WorkingPrice still counts as found. It becomes 0, so the later UPDATE
                    ' writes 0 over the price in the object.
                    If Not IsDBNull(sim_db_reader.Item("WorkingPrice")) Then
                        Price = CSng(sim_db_reader.Item("WorkingPrice"))
                    Else
                        Price = 0.0
                    End If
                    If Not IsDBNull(sim_db_reader.Item("Price_LastUpdateDate")) Then
                        ' Dots in the stored date text are turned into slashes so it can be passed
                        ' to the date formatter and placed between # delimiters.
                        Working_Price_Update = CStr(sim_db_reader.Item("Price_LastUpdateDate")).Replace(".", "/")
                    Else
                        ' With no stored date, the current short date is used as the restored
                        ' price date.
                        Working_Price_Update = Now.ToShortDateString.Replace(".", "/")
                    End If
                End If
                ' The reader must be closed before the next command runs on the same connection,
                ' because an open OleDbDataReader blocks other commands on that connection.
                sim_db_reader.Close()
            End If

            'Now remove this feed from the DB before re-adding it again.
            SQL2 = "DELETE FROM FarmFeeds" &
                " WHERE FeedName = ? AND Source = ?" &
                " AND SourceID = ? AND Mill_ID = ?"
            sim_db_command = New System.Data.OleDb.OleDbCommand(SQL2, Sim_CN)
            Add_FarmFeed_SQL_Parameters(sim_db_command, f.Name, f.Source, f.SourceID, f.Mill_ID)
            ' Every FarmFeeds row with this key is removed, so duplicate rows for one key reduce
            ' to the single row inserted below.
            sim_db_command.ExecuteNonQuery()

            SQL3 = "DELETE FROM Default_Opt_and_Amounts" & " WHERE FeedName = ?" &
                " AND Source = ? AND SourceID = ?" &
                " AND Mill_ID = ?"
            Sim_db_command2 = New System.Data.OleDb.OleDbCommand(SQL3, Sim_CN)
            Add_FarmFeed_SQL_Parameters(Sim_db_command2, f.Name, f.Source, f.SourceID, f.Mill_ID)
            ' The defaults row is cleared here as well, so the INSERT further down does not create
            ' a second row for the same key.
            Sim_db_command2.ExecuteNonQuery()

            ' Each date goes through the shared formatter, then has dots replaced. This matters
            ' because the results are written between # delimiters in the SQL text, not passed as
            ' parameters.
            Last_Updated = mod_Misc_Functions.To_US_Date_Format(f.LastUpdateDate)
            Last_Updated = Last_Updated.Replace(".", "/")
            Price_Update = mod_Misc_Functions.To_US_Date_Format(f.Price_LastUpdateDate)
            Price_Update = Price_Update.Replace(".", "/")
            Created_Date = mod_Misc_Functions.To_US_Date_Format(f.JALNENEX_CreateDate)
            Created_Date = Created_Date.Replace(".", "/")

            ' The two INSERT texts differ only in the PWD column and its extra question mark. An
            ' empty password leaves PWD out of the insert altogether.
            If f.Password <> "" Then
                ' Numbers are formatted with InvariantCulture so the decimal separator is always a
                ' dot. For example, 1.5 stays one value instead of becoming 1,5, which would split
                ' into two values in the list. For a single feed, IsComposite is written as False,
                ' and IndependentWorkingPrice and Display_Formula are both written as True.
                SQL2 = "INSERT INTO FarmFeeds" &
                " (FeedName, Source, SourceID, Mill_ID, JALNENEX_Name, JALNENEX_SourceID, " &
                "JALNENEX_CreateDate, FdIndex, IsComposite, Unlockable, WorkingPrice, IndependentWorkingPrice, Display_Formula, LastUpdateDate, LastEditedBy, Price_LastUpdateDate," &
                " PWD, InventoryAmount, InventoryDays, ShrinkPercentage, MinPercentageUsed, Notes, TAG_ID, Alt_ID_1, Alt_ID_2, Alt_ID_3, Alt_ID_4, Product_Type)" &
                " VALUES (?, ?, ?, ?, ?, ?," &
                " #" & Created_Date & "#, " & FdIndex.ToString(Globalization.CultureInfo.InvariantCulture) & "," & " " & False & ", " & CStr(f.Unlockable) & "," & f.WorkingPrice.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & True & ", " & True & ", #" & Last_Updated & "#, ?, #" & Price_Update & "#," &
                " ?, " & f.InventoryAmount.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.InventoryDays.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.ShrinkPercentage.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.MinPercentageUsed.ToString(Globalization.CultureInfo.InvariantCulture) & ", ?, ?, ?, ?, ?, ?, ?)"
            Else
                SQL2 = "INSERT INTO FarmFeeds" &
                " (FeedName, Source, SourceID, Mill_ID, JALNENEX_Name, JALNENEX_SourceID, " &
                "JALNENEX_CreateDate, FdIndex, IsComposite, Unlockable, WorkingPrice, IndependentWorkingPrice, Display_Formula, LastUpdateDate, LastEditedBy, Price_LastUpdateDate," &
                " InventoryAmount, InventoryDays, ShrinkPercentage, MinPercentageUsed, Notes, TAG_ID, Alt_ID_1, Alt_ID_2, Alt_ID_3, Alt_ID_4, Product_Type)" &
                " VALUES (?, ?, ?, ?, ?, ?," &
                " #" & Created_Date & "#, " & FdIndex.ToString(Globalization.CultureInfo.InvariantCulture) & "," & " " & False & ", " & CStr(f.Unlockable) & ", " & f.WorkingPrice.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & True & ", " & True & ", #" & Last_Updated & "#, ?, #" & Price_Update & "#," &
                " " & f.InventoryAmount.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.InventoryDays.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.ShrinkPercentage.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.MinPercentageUsed.ToString(Globalization.CultureInfo.InvariantCulture) & ", ?, ?, ?, ?, ?, ?, ?)"
            End If
            sim_db_command = New System.Data.OleDb.OleDbCommand(SQL2, Sim_CN)
            If f.Password <> "" Then
                ' The order here must follow the ? placeholders in the SQL above, because OleDb
                ' fills them by position and ignores the parameter names. With a password the
                ' order is the four key fields, JALNENEX_Name, JALNENEX_SourceID, LastEditedBy,
                ' PWD, Notes, TAG_ID, the four Alt_IDs and Product_Type.
                Add_FarmFeed_SQL_Parameters(sim_db_command, f.Name, f.Source, f.SourceID, f.Mill_ID, f.JALNENEX_Name, f.JALNENEX_SourceID, f.LastEditedBy, f.Password, f.Notes, f.TAG_ID, f.Alt_ID_1, f.Alt_ID_2, f.Alt_ID_3, f.Alt_ID_4, f.Product_Type)
            Else
                ' Without a password the order is the same minus PWD. That gives 14 values for 14
                ' question marks, against 15 in the password case.
                Add_FarmFeed_SQL_Parameters(sim_db_command, f.Name, f.Source, f.SourceID, f.Mill_ID, f.JALNENEX_Name, f.JALNENEX_SourceID, f.LastEditedBy, f.Notes, f.TAG_ID, f.Alt_ID_1, f.Alt_ID_2, f.Alt_ID_3, f.Alt_ID_4, f.Product_Type)
            End If
            Try
                ' The deletes above have already run and no transaction wraps these commands, so a
                ' failure here leaves the key with no FarmFeeds row. Only the message is kept in
                ' the wrapped exception.
                sim_db_command.ExecuteNonQuery()
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try

            ' The UPDATE runs after the INSERT and replaces the price and date just taken from the
            ' object. For example, with 120 stored and f.WorkingPrice at 100, the insert writes
            ' 100 and this step sets it back to 120.
            If Not Replace_Price_Info AndAlso Price_Found Then
                '  Now update the pricing information from earlier due to an artifact of the feed import process (need to save pricing before adding the feed to the farm to avoid the price update alert)
                SQL2 = "UPDATE FarmFeeds SET WorkingPrice = " & Price.ToString(Globalization.CultureInfo.InvariantCulture) & ", Price_LastUpdateDate = #" & mod_Misc_Functions.To_US_Date_Format(Working_Price_Update) & "#" &
                " WHERE FeedName = ? AND Source = ?" &
                " AND SourceID = ? AND Mill_ID = ?"
                sim_db_command = New System.Data.OleDb.OleDbCommand(SQL2, Sim_CN)
                Add_FarmFeed_SQL_Parameters(sim_db_command, f.Name, f.Source, f.SourceID, f.Mill_ID)
                sim_db_command.ExecuteNonQuery()
            End If

            ' The four key columns go in as parameters. The two composite limits, six default
            ' amounts and twelve optimizer bounds, 20 numbers in all, are written into the text in
            ' the same column order as the list.
            SQL3 = "INSERT INTO Default_Opt_and_Amounts" &
                " (FeedName, Source, SourceID, Mill_ID, MinCompAmt, MaxCompAmt, " &
                "LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt," &
                " LDC_Opt_Min, LDC_Opt_Max, LBC_Opt_Min, LBC_Opt_Max, DC_Opt_Min," &
                " DC_Opt_Max, RH_Opt_Min, RH_Opt_Max, GF_Opt_Min," &
                " GF_Opt_Max, DP_Opt_Min, DP_Opt_Max)" &
                " VALUES (?, ?, ?, ?, " & f.MinCompAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.MaxCompAmt.ToString(Globalization.CultureInfo.InvariantCulture) & "," &
                " " & f.LDC_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & "," & " " & f.LBC_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.DC_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.RH_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.GF_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.DP_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & "," &
                " " & f.LDC_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.LDC_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.LBC_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.LBC_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.DC_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & "," &
                " " & f.DC_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.RH_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.RH_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.GF_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & "," &
                " " & f.GF_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.DP_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.DP_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ")"
            Try
                Sim_db_command2 = New System.Data.OleDb.OleDbCommand(SQL3, Sim_CN)
                Add_FarmFeed_SQL_Parameters(Sim_db_command2, f.Name, f.Source, f.SourceID, f.Mill_ID)
                Sim_db_command2.ExecuteNonQuery()
                ' The command is disposed inside the Try, so a failed insert does not reach this
                ' line.
                Sim_db_command2.Dispose()
            Catch ex As Exception
                Throw New ApplicationException("Error: " & ex.Message)
            End Try

            ' Only the local reference is cleared. newFd still refers to the same object and is
            ' passed on below.
            f = Nothing

            sim_db_command.Dispose()
            sim_db_command = Nothing
            Sim_db_command2.Dispose()
            Sim_db_command2 = Nothing
            ' Control passes on only after all database rows for the feed are written, and only if
            ' no step above threw.
            FarmDB_Add_SingletonFeed(CType(newFd, clsFeed))

        ElseIf TypeOf newFd Is clsComposite Then
            ' This branch follows the feed branch, with three differences: name and source ID are
            ' the literal 'NONE', the create date is fixed, and IsComposite is True. The
            ' IndependentWorkingPrice and Display_Formula flags come from the object, and
            ' MixOutputs rows are also rewritten.
            Dim f As clsComposite = CType(newFd, clsComposite)

            ' The price capture works exactly as in the feed branch. It must still come before the
            ' DELETE that removes the row it reads.
            If Not Replace_Price_Info Then
                'Save the new working price info for this feed.  This is for when the price is changed through the business transactions area of JALNENEX Cattle
                SQL2 = "SELECT WorkingPrice, Price_LastUpdateDate FROM FarmFeeds" &
                    " WHERE FeedName = ? AND Source = ?" &
                    " AND SourceID = ? AND Mill_ID = ?"
                sim_db_command = New System.Data.OleDb.OleDbCommand(SQL2, Sim_CN)
                Add_FarmFeed_SQL_Parameters(sim_db_command, f.Name, f.Source, f.SourceID, f.Mill_ID)
                Try
                    sim_db_reader = sim_db_command.ExecuteReader
                Catch ex As Exception
                    Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & ex.Message)
                End Try
                If sim_db_reader.HasRows Then
                    sim_db_reader.Read()
                    Price_Found = True
                    If Not IsDBNull(sim_db_reader.Item("WorkingPrice")) Then
                        Price = CSng(sim_db_reader.Item("WorkingPrice"))
                    Else
                        Price = 0.0
                    End If
                    If Not IsDBNull(sim_db_reader.Item("Price_LastUpdateDate")) Then
                        Working_Price_Update = CStr(sim_db_reader.Item("Price_LastUpdateDate")).Replace(".", "/")
                    Else
                        Working_Price_Update = Now.ToShortDateString.Replace(".", "/")
                    End If
                End If
                sim_db_reader.Close()
            End If

            'Now remove this feed from the DB before re-adding it again.  OR Doing that if it already existed but it had been edited earlier.
            SQL2 = "DELETE FROM FarmFeeds" &
                " WHERE FeedName = ? AND Source = ?" &
                " AND SourceID = ? AND Mill_ID = ?"
            sim_db_command = New System.Data.OleDb.OleDbCommand(SQL2, Sim_CN)
            Add_FarmFeed_SQL_Parameters(sim_db_command, f.Name, f.Source, f.SourceID, f.Mill_ID)
            sim_db_command.ExecuteNonQuery()

            SQL3 = "DELETE FROM Default_Opt_and_Amounts" &
                " WHERE FeedName = ?" &
                " AND Source = ? AND SourceID = ?" &
                " AND Mill_ID = ?"
            Sim_db_command2 = New System.Data.OleDb.OleDbCommand(SQL3, Sim_CN)
            Add_FarmFeed_SQL_Parameters(Sim_db_command2, f.Name, f.Source, f.SourceID, f.Mill_ID)
            Sim_db_command2.ExecuteNonQuery()

            SQL4 = "DELETE FROM MixOutputs" &
                " WHERE FeedName = ?" &
                " AND Source = ? AND SourceID = ?" &
                " AND Mill_ID = ?"
            sim_db_command3 = New OleDb.OleDbCommand(SQL4, Sim_CN)
            Add_FarmFeed_SQL_Parameters(sim_db_command3, f.Name, f.Source, f.SourceID, f.Mill_ID)
            ' All output rows for the key are removed, so the list inserted at the end fully
            ' replaces the earlier set instead of adding to it.
            sim_db_command3.ExecuteNonQuery()

            Last_Updated = mod_Misc_Functions.To_US_Date_Format(f.LastUpdateDate)
            Last_Updated = Last_Updated.Replace(".", "/")
            Price_Update = mod_Misc_Functions.To_US_Date_Format(f.Price_LastUpdateDate)
            Price_Update = Price_Update.Replace(".", "/")

            If f.Password <> "" Then
                ' The composite's two flags are added into the SQL in their string form with no
                ' culture argument. The numeric fields use InvariantCulture as in the feed branch.
                SQL2 = "INSERT INTO FarmFeeds" &
                " (FeedName, Source, SourceID, Mill_ID, JALNENEX_Name, JALNENEX_SourceID, " &
                "JALNENEX_CreateDate, FdIndex, IsComposite, Unlockable, WorkingPrice, IndependentWorkingPrice, Display_Formula, LastUpdateDate, LastEditedBy, Price_LastUpdateDate," &
                " PWD, InventoryAmount, InventoryDays, ShrinkPercentage, MinPercentageUsed, Notes, TAG_ID, Alt_ID_1, Alt_ID_2, Alt_ID_3, Alt_ID_4, Product_Type)" &
                " VALUES (?, ?, ?, ?, 'NONE', 'NONE'," &
                " #1/1/1900#, " & FdIndex.ToString(Globalization.CultureInfo.InvariantCulture) & "," & " " & True & ", " & CStr(f.Unlockable) & ", " & f.WorkingPrice.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.IndependentWorkingPrice & ", " & f.Display_Formula & ", #" & Last_Updated & "#, ?, #" & Price_Update & "#," &
                " ?, " & f.InventoryAmount.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.InventoryDays.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.ShrinkPercentage.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.MinPercentageUsed.ToString(Globalization.CultureInfo.InvariantCulture) & ", ?, ?, ?, ?, ?, ?, ?)"
            Else
                SQL2 = "INSERT INTO FarmFeeds" &
                " (FeedName, Source, SourceID, Mill_ID, JALNENEX_Name, JALNENEX_SourceID, " &
                "JALNENEX_CreateDate, FdIndex, IsComposite, Unlockable, WorkingPrice, IndependentWorkingPrice, Display_Formula, LastUpdateDate, LastEditedBy, Price_LastUpdateDate," &
                " InventoryAmount, InventoryDays, ShrinkPercentage, MinPercentageUsed, Notes, TAG_ID, Alt_ID_1, Alt_ID_2, Alt_ID_3, Alt_ID_4, Product_Type)" &
                " VALUES (?, ?, ?, ?, 'NONE', 'NONE'," &
                " #1/1/1900#, " & FdIndex.ToString(Globalization.CultureInfo.InvariantCulture) & "," & " " & True & ", " & CStr(f.Unlockable) & ", " & f.WorkingPrice.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.IndependentWorkingPrice & ", " & f.Display_Formula & ", #" & Last_Updated & "#, ?, #" & Price_Update & "#," &
                " " & f.InventoryAmount.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.InventoryDays.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.ShrinkPercentage.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.MinPercentageUsed.ToString(Globalization.CultureInfo.InvariantCulture) & ", ?, ?, ?, ?, ?, ?, ?)"
            End If

            sim_db_command = New System.Data.OleDb.OleDbCommand(SQL2, Sim_CN)
            If f.Password <> "" Then
                ' A composite writes 'NONE' literals for the JALNENEX name and source ID, so those
                ' two values are left out and LastEditedBy follows Mill_ID directly. Adding them
                ' here would shift every later value into the wrong column.
                Add_FarmFeed_SQL_Parameters(sim_db_command, f.Name, f.Source, f.SourceID, f.Mill_ID, f.LastEditedBy, f.Password, f.Notes, f.TAG_ID, f.Alt_ID_1, f.Alt_ID_2, f.Alt_ID_3, f.Alt_ID_4, f.Product_Type)
            Else
                ' Without a password there are 12 values for 12 question marks, against 13 when
                ' PWD is present.
                Add_FarmFeed_SQL_Parameters(sim_db_command, f.Name, f.Source, f.SourceID, f.Mill_ID, f.LastEditedBy, f.Notes, f.TAG_ID, f.Alt_ID_1, f.Alt_ID_2, f.Alt_ID_3, f.Alt_ID_4, f.Product_Type)
            End If
            Try
                sim_db_command.ExecuteNonQuery()
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try

            ' The restoring UPDATE works the same way as for a single feed, including writing 0
            ' when the stored price was null.
            If Not Replace_Price_Info AndAlso Price_Found Then
                '  Now update the pricing information from earlier due to an artifact of the feed import process (need to save pricing before adding the feed to the farm to avoid the price update alert)
                SQL2 = "UPDATE FarmFeeds SET WorkingPrice = " & Price.ToString(Globalization.CultureInfo.InvariantCulture) & ", Price_LastUpdateDate = #" & mod_Misc_Functions.To_US_Date_Format(Working_Price_Update) & "#" &
                " WHERE FeedName = ? AND Source = ?" &
                " AND SourceID = ? AND Mill_ID = ?"
                sim_db_command = New System.Data.OleDb.OleDbCommand(SQL2, Sim_CN)
                Add_FarmFeed_SQL_Parameters(sim_db_command, f.Name, f.Source, f.SourceID, f.Mill_ID)
                sim_db_command.ExecuteNonQuery()
            End If

            ' This INSERT matches the feed branch column for column, with four key parameters and
            ' 20 inline numbers taken from the composite.
            SQL3 = "INSERT INTO Default_Opt_and_Amounts" &
                " (FeedName, Source, SourceID, Mill_ID, MinCompAmt, MaxCompAmt, " &
                "LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt," &
                " LDC_Opt_Min, LDC_Opt_Max, LBC_Opt_Min, LBC_Opt_Max, DC_Opt_Min," &
                " DC_Opt_Max, RH_Opt_Min, RH_Opt_Max, GF_Opt_Min," &
                " GF_Opt_Max, DP_Opt_Min, DP_Opt_Max)" &
                " VALUES (?, ?, ?, ?, " & f.MinCompAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.MaxCompAmt.ToString(Globalization.CultureInfo.InvariantCulture) & "," &
                " " & f.LDC_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & "," & " " & f.LBC_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.DC_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.RH_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.GF_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.DP_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & "," &
                " " & f.LDC_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.LDC_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.LBC_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.LBC_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.DC_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & "," &
                " " & f.DC_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.RH_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.RH_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.GF_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & "," &
                " " & f.GF_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.DP_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & f.DP_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ")"
            Try
                Sim_db_command2 = New System.Data.OleDb.OleDbCommand(SQL3, Sim_CN)
                Add_FarmFeed_SQL_Parameters(Sim_db_command2, f.Name, f.Source, f.SourceID, f.Mill_ID)
                Sim_db_command2.ExecuteNonQuery()
                Sim_db_command2.Dispose()
            Catch ex As Exception
                Throw New ApplicationException("Error: " & ex.Message)
            End Try

            Dim Mix_Outputs As List(Of MixOutput)
            ' If the composite's own list is Nothing or empty, the default list is used instead,
            ' so the feed can still be stored without outputs set up first.
            If IsNothing(CType(newFd, clsComposite).MixOutputs) OrElse CType(newFd, clsComposite).MixOutputs.Count = 0 Then
                'Create a default list.  We still have to add the feed, this override allows adding without a mill selection.
                Mix_Outputs = Create_Default_Mix_Outputs()
            Else
                Mix_Outputs = CType(newFd, clsComposite).MixOutputs
            End If

            'Finally add the mix outputs
            For Each i As MixOutput In Mix_Outputs
                ' Each output is written as one row. Five parameters are used: the four keys, then
                ' the output name from i.Output. The four limits are inline invariant numbers, and
                ' InOpt and Visible are added in their string form.
                SQL4 = "INSERT INTO MixOutputs" &
                    "(FeedName, Source, SourceID, Mill_ID, OutputName, SafeMinVal, MinVal, MaxVal, SafeMaxVal, InOptimizer, Visible)" &
                    " VALUES (? , ? , ?, ?, ?, " & i.SafeMinVal.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & i.MinVal.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & i.MaxVal.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & i.SafeMaxVal.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & i.InOpt & ", " & i.Visible & ")"
                ' A new command object is made on each pass. When the list is empty,
                ' sim_db_command3 still holds the earlier DELETE command, so the disposal below
                ' still has an object to dispose.
                sim_db_command3 = New System.Data.OleDb.OleDbCommand(SQL4, Sim_CN)
                Add_FarmFeed_SQL_Parameters(sim_db_command3, f.Name, f.Source, f.SourceID, f.Mill_ID, i.Output)
                Try
                    ' A failure partway through leaves the outputs before it inserted and the rest
                    ' missing, because nothing groups these inserts together.
                    sim_db_command3.ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
            Next

            sim_db_command.Dispose()
            sim_db_command = Nothing
            Sim_db_command2.Dispose()
            Sim_db_command2 = Nothing
            sim_db_command3.Dispose()
            sim_db_command3 = Nothing
            ' The composite is handed on only after its FarmFeeds, defaults and MixOutputs rows
            ' have all been written.
            FarmDB_Add_CompositeFeed(CType(newFd, clsComposite))

            f = Nothing

        End If


    End Sub

    ''' <summary>
    ''' The helper is shared by every command in this module. Parameters are bound by position, so
    ''' the order of Values must follow the question marks in the command text, while their names
    ''' are ignored.
    ''' </summary>
    Private Sub Add_FarmFeed_SQL_Parameters(ByVal Command As OleDbCommand, ByVal ParamArray Values As String())
        ' Adds the text values in the order of the ? placeholders in the command's SQL
        For Each Value As String In Values
            ' A Nothing value is stored as an empty string, so a missing text field is written as
            ' "" and not as a database null.
            Command.Parameters.AddWithValue("?", If(Value, ""))
        Next
    End Sub

#End Region

End Module
