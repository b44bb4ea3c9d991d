' Removes, copies and renames feeds and composite feeds in the farm database over the shared OleDb
' connection Sim_CN, and builds lists of fully loaded feed objects from the in-memory Farm.Feeds
' catalog. Each statement built here is a literal SQL string keyed on four columns: feed name,
' source, source ID and mill ID. Every value has its single quotes doubled before it is embedded.
' Delete and rename walk overlapping sets of related tables: farm feed rows, the four FeedData
' tables, composite membership and composite data tables, and the recipe, optimizer constraint,
' default amount and mix tables. This keeps all of a feed's rows under one key. Copy builds a new
' object under a new key and hands it to FarmDB_Add_FarmFeed. No statement runs inside a
' transaction, so an exception partway through leaves the earlier tables already changed.
Imports JALNENEX.Cattle_Class_Library
Imports System.Math
Imports JALNENEX.Cattle_Milk_Routines
Imports System.Management
Imports System.Data.OleDb
Imports System.Security.Cryptography

Partial Module mod_Farm_DB_Functions


    ''' <summary>
    ''' Deletes the rows tied to one feed, choosing the tables by the runtime type of Fd. A clsFeed
    ''' and a clsComposite clear different table sets, and an object of any other type is ignored
    ''' without error. Sim_CN is opened here if it is closed and is left open afterwards. Rows are
    ''' matched on all four key columns, so a row whose stored key differs in any one of them keeps
    ''' its data.
    ''' </summary>
    Public Sub FarmDB_Delete_FarmFeed(ByVal Fd As Object)
        ' Only the Closed state triggers Open. The rename routine below does not open the
        ' connection itself and relies on it already being open.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        Dim strSQL As String
        Dim cmdSQL As OleDbCommand
        ' Reader used only in the composite branch, to test whether the composite appears as an
        ' ingredient of another composite.
        Dim mySDR1 As OleDbDataReader

        ' Simple feed: its FarmFeeds row and its rows in every per-feed table keyed by
        ' FeedName/Source/SourceID/Mill_ID are removed. The composite membership and composite
        ' data tables are not touched in this branch, so rows naming this feed as an ingredient of
        ' a composite remain.
        If TypeOf (Fd) Is clsFeed Then
            Dim theFeed As clsFeed = CType(Fd, clsFeed)
            Dim sFDID As String = GetFeedID(theFeed.Name, theFeed.Source, theFeed.SourceID, theFeed.Mill_ID)


            ' DELETE FROM FarmFeeds

            strSQL = "DELETE FROM FarmFeeds" & " WHERE FeedName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                 & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                 & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                 & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'"
            ' Doubling single quotes keeps each literal intact; a name such as Farmer's Mix is
            ' sent as 'Farmer''s Mix'. The row count that ExecuteNonQuery returns is ignored, so
            ' deleting a feed that has no rows in a table is not an error.
            cmdSQL = New OleDbCommand(strSQL, Sim_CN)
            cmdSQL.ExecuteNonQuery()


            ' DELETE FROM FeedData1

            strSQL = "DELETE FROM FeedData1" & " WHERE FeedName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                     & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                     & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                     & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'"
            ' FeedData1 to FeedData4 share the same four key columns and are cleared with the same
            ' WHERE clause. Each gets its own command variable, and all four are disposed together
            ' at the end of the branch.
            Dim cmdSQL1 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
            cmdSQL1.ExecuteNonQuery()

            strSQL = "DELETE FROM FeedData2" & " WHERE FeedName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                     & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                     & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                     & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'"
            Dim cmdSQL2 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
            cmdSQL2.ExecuteNonQuery()

            strSQL = "DELETE FROM FeedData3" & " WHERE FeedName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                    & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                    & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                    & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'"
            Dim cmdSQL3 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
            cmdSQL3.ExecuteNonQuery()

            strSQL = "DELETE FROM FeedData4" & " WHERE FeedName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                    & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                    & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                    & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'"
            Dim cmdSQL4 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
            cmdSQL4.ExecuteNonQuery()


            ' DELETE FROM Default_Opt_and_Amounts

            strSQL = "DELETE FROM Default_Opt_and_Amounts" & " WHERE FeedName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                    & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                    & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                    & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'"
            ' cmdSQL is reassigned for each of the remaining tables, and only the object it holds
            ' last is disposed at the end.
            cmdSQL = New OleDbCommand(strSQL, Sim_CN)
            cmdSQL.ExecuteNonQuery()

            ' DELETE FROM RecipeFeeds

            strSQL = "DELETE FROM RecipeFeeds" & " WHERE FeedName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'"
            ' RecipeFeeds and OptimizerFeedConstraints are matched by the feed's key alone.
            ' Removing these rows drops the feed from any recipe or optimizer setup that listed
            ' it.
            cmdSQL = New OleDbCommand(strSQL, Sim_CN)
            cmdSQL.ExecuteNonQuery()


            ' DELETE FROM OptimizerFeedConstraints

            strSQL = "DELETE FROM OptimizerFeedConstraints" & " WHERE FeedName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'"
            cmdSQL = New OleDbCommand(strSQL, Sim_CN)
            cmdSQL.ExecuteNonQuery()


            ' DELETE FROM Cattle_AA_Supp_Feeds

            strSQL = "DELETE FROM Cattle_AA_Supp_Feeds" & " WHERE FeedName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                 & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                 & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                 & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'"
            ' Cattle_AA_Supp_Feeds is matched on the same four columns as FarmFeeds; it is the
            ' last table cleared for a simple feed.
            cmdSQL = New OleDbCommand(strSQL, Sim_CN)
            cmdSQL.ExecuteNonQuery()

            ' Clearing the local reference drops only this method's handle. Fd was passed ByVal,
            ' so the caller's variable still points at the same object.
            theFeed = Nothing

            ' All five command variables are assigned earlier in this branch, so every Dispose
            ' call here has an object to act on.
            cmdSQL.Dispose()
            cmdSQL1.Dispose()
            cmdSQL2.Dispose()
            cmdSQL3.Dispose()
            cmdSQL4.Dispose()

            cmdSQL = Nothing
            cmdSQL1 = Nothing
            cmdSQL2 = Nothing
            cmdSQL3 = Nothing
            cmdSQL4 = Nothing

        ElseIf TypeOf (Fd) Is clsComposite Then
            ' Composite branch, in three stages. First it removes the composite's own rows. Next
            ' it removes its membership rows, but only when no other composite lists it as an
            ' ingredient. Last it removes its recipe and optimizer entries. The four extra command
            ' variables start as Nothing because they are assigned only when a member turns out to
            ' be a clsFeed.
            Dim theFeed As clsComposite = CType(Fd, clsComposite)
            Dim sFDID As String = GetFeedID(theFeed.Name, theFeed.Source, theFeed.SourceID, theFeed.Mill_ID)
            Dim cmdSQL1 As OleDbCommand = Nothing
            Dim cmdSQL2 As OleDbCommand = Nothing
            Dim cmdSQL3 As OleDbCommand = Nothing
            Dim cmdSQL4 As OleDbCommand = Nothing


            ' DELETE FROM FarmFeeds

            strSQL = "DELETE FROM FarmFeeds" & " WHERE FeedName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                 & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                 & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                 & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'"
            ' The composite's own FarmFeeds row goes first, matched on the same four key columns
            ' as for a simple feed.
            cmdSQL = New OleDbCommand(strSQL, Sim_CN)
            cmdSQL.ExecuteNonQuery()


            ' DELETE FROM Cattle_AA_Supp_Feeds

            strSQL = "DELETE FROM Cattle_AA_Supp_Feeds" & " WHERE FeedName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                 & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                 & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                 & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'"
            cmdSQL = New OleDbCommand(strSQL, Sim_CN)
            cmdSQL.ExecuteNonQuery()

            ' DELETE FROM Default_Opt_and_Amounts

            strSQL = "DELETE FROM Default_Opt_and_Amounts" & " WHERE FeedName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                    & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                    & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                    & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'"
            cmdSQL = New OleDbCommand(strSQL, Sim_CN)
            ' Default_Opt_and_Amounts rows for the composite are removed whether or not the
            ' membership rows are kept later.
            cmdSQL.ExecuteNonQuery()

            ' DELETE FROM MixOutputs

            strSQL = "DELETE FROM MixOutputs" & " WHERE FeedName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'"
            ' MixOutputs is cleared only in this branch; the simple-feed branch leaves MixOutputs
            ' alone.
            cmdSQL = New OleDbCommand(strSQL, Sim_CN)
            cmdSQL.ExecuteNonQuery()


            ' ONLY DELETE COMPOSITEFEEDS AND COMPOSITEFEEDDATA AND COMPOSITEFEEDMIXOUTPUTS IF NOT IN CompositeFeeds
            Dim bFeedInCompositeFeedsAlready As Boolean = False
            ' This query searches the ingredient-side columns of CompositeFeeds (FeedName,
            ' FeedSource, FeedSourceID, FeedMill_ID), finding rows where another composite uses
            ' this composite. These are different columns from the CompositeName-side ones used by
            ' the deletes further down.
            strSQL = "SELECT * FROM CompositeFeeds" & " WHERE FeedName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                      & " AND FeedSource = '" & Replace(theFeed.Source, "'", "''") & "'" _
                      & " AND FeedSourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                      & " AND FeedMill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'"
            cmdSQL = New OleDbCommand(strSQL, Sim_CN)
            Try
                ' Any failure while opening the reader is rethrown as an ApplicationException
                ' carrying the same message, with the original exception not attached.
                mySDR1 = cmdSQL.ExecuteReader()
            Catch ex1 As Exception
                Throw New ApplicationException(ex1.Message)
            End Try
            ' HasRows alone decides the flag; no row is read, so one match and many matches give
            ' the same result.
            If mySDR1.HasRows Then
                bFeedInCompositeFeedsAlready = True
            Else
                bFeedInCompositeFeedsAlready = False
            End If
            ' The reader must be closed before the next command runs on Sim_CN, because an OleDb
            ' connection allows only one open data reader at a time.
            mySDR1.Close()
            cmdSQL.Dispose()
            mySDR1 = Nothing
            cmdSQL = Nothing

            ' When the composite is an ingredient of another composite, its membership rows are
            ' kept. The FarmFeeds, Cattle_AA_Supp_Feeds, Default_Opt_and_Amounts and MixOutputs
            ' rows above are already gone regardless of this check.
            If bFeedInCompositeFeedsAlready = False Then
                ' Rows are deleted per member listed in the in-memory Feeds collection, not by
                ' composite key alone. An empty list therefore deletes nothing, and database rows
                ' for members no longer in the list stay. Example: composite MixA with members
                ' Corn (clsFeed) and MixB (clsComposite) deletes the row pair (MixA, Corn) from
                ' CompositeFeeds and from CompositeFeedData1 to 4. It deletes (MixA, MixB) from
                ' CompositeFeeds only, and MixB's own rows remain.
                If theFeed.Feeds.Count > 0 Then
                    For i As Integer = 0 To theFeed.Feeds.Count - 1
                        ' Members that are neither clsFeed nor clsComposite are skipped without
                        ' any delete.
                        If TypeOf theFeed.Feeds(i) Is clsFeed Then
                            ' Each membership row is identified by eight columns. The composite's
                            ' key sits in CompositeName/Source/SourceID/Mill_ID, and the member's
                            ' key sits in FeedName/FeedSource/FeedSourceID/FeedMill_ID.
                            strSQL = "DELETE FROM CompositeFeeds" & " WHERE CompositeName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                                 & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                                 & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                                 & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'" _
                                & " AND FeedName = '" & Replace(CType(theFeed.Feeds(i), clsFeed).Name, "'", "''") & "'" _
                                 & " AND FeedSource = '" & Replace(CType(theFeed.Feeds(i), clsFeed).Source, "'", "''") & "'" _
                                 & " AND FeedSourceID = '" & Replace(CType(theFeed.Feeds(i), clsFeed).SourceID, "'", "''") & "'" _
                                 & " AND FeedMill_ID = '" & Replace(CType(theFeed.Feeds(i), clsFeed).Mill_ID, "'", "''") & "'"
                            cmdSQL = New OleDbCommand(strSQL, Sim_CN)
                            cmdSQL.ExecuteNonQuery()
                            ' DELETE FROM CompositeFeedData1
                            strSQL = "DELETE FROM CompositeFeedData1" & " WHERE CompositeName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                                 & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                                 & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                                 & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'" _
                                & " AND FeedName = '" & Replace(CType(theFeed.Feeds(i), clsFeed).Name, "'", "''") & "'" _
                                 & " AND FeedSource = '" & Replace(CType(theFeed.Feeds(i), clsFeed).Source, "'", "''") & "'" _
                                 & " AND FeedSourceID = '" & Replace(CType(theFeed.Feeds(i), clsFeed).SourceID, "'", "''") & "'" _
                                 & " AND FeedMill_ID = '" & Replace(CType(theFeed.Feeds(i), clsFeed).Mill_ID, "'", "''") & "'"
                            ' cmdSQL1 to cmdSQL4 are overwritten for each simple-feed member, so
                            ' only the commands from the last such member are disposed at the end.
                            cmdSQL1 = New OleDbCommand(strSQL, Sim_CN)
                            cmdSQL1.ExecuteNonQuery()


                            ' DELETE FROM CompositeFeedData2
                            strSQL = "DELETE FROM CompositeFeedData2" & " WHERE CompositeName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                                 & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                                 & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                                 & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'" _
                                & " AND FeedName = '" & Replace(CType(theFeed.Feeds(i), clsFeed).Name, "'", "''") & "'" _
                                 & " AND FeedSource = '" & Replace(CType(theFeed.Feeds(i), clsFeed).Source, "'", "''") & "'" _
                                 & " AND FeedSourceID = '" & Replace(CType(theFeed.Feeds(i), clsFeed).SourceID, "'", "''") & "'" _
                                 & " AND FeedMill_ID = '" & Replace(CType(theFeed.Feeds(i), clsFeed).Mill_ID, "'", "''") & "'"
                            cmdSQL2 = New OleDbCommand(strSQL, Sim_CN)
                            cmdSQL2.ExecuteNonQuery()


                            ' DELETE FROM CompositeFeedData3
                            strSQL = "DELETE FROM CompositeFeedData3" & " WHERE CompositeName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                                 & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                                 & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                                 & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'" _
                                & " AND FeedName = '" & Replace(CType(theFeed.Feeds(i), clsFeed).Name, "'", "''") & "'" _
                                 & " AND FeedSource = '" & Replace(CType(theFeed.Feeds(i), clsFeed).Source, "'", "''") & "'" _
                                 & " AND FeedSourceID = '" & Replace(CType(theFeed.Feeds(i), clsFeed).SourceID, "'", "''") & "'" _
                                 & " AND FeedMill_ID = '" & Replace(CType(theFeed.Feeds(i), clsFeed).Mill_ID, "'", "''") & "'"
                            cmdSQL3 = New OleDbCommand(strSQL, Sim_CN)
                            cmdSQL3.ExecuteNonQuery()


                            ' DELETE FROM CompositeFeedData4
                            strSQL = "DELETE FROM CompositeFeedData4" & " WHERE CompositeName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                                 & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                                 & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                                 & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'" _
                                & " AND FeedName = '" & Replace(CType(theFeed.Feeds(i), clsFeed).Name, "'", "''") & "'" _
                                 & " AND FeedSource = '" & Replace(CType(theFeed.Feeds(i), clsFeed).Source, "'", "''") & "'" _
                                 & " AND FeedSourceID = '" & Replace(CType(theFeed.Feeds(i), clsFeed).SourceID, "'", "''") & "'" _
                                 & " AND FeedMill_ID = '" & Replace(CType(theFeed.Feeds(i), clsFeed).Mill_ID, "'", "''") & "'"
                            cmdSQL4 = New OleDbCommand(strSQL, Sim_CN)
                            cmdSQL4.ExecuteNonQuery()

                        ElseIf TypeOf theFeed.Feeds(i) Is clsComposite Then


                            ' A member that is itself a composite loses only its link row in
                            ' CompositeFeeds. No CompositeFeedData rows are deleted for it in this
                            ' branch.
                            strSQL = "DELETE FROM CompositeFeeds" & " WHERE CompositeName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                                 & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                                 & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                                 & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'" _
                                & " AND FeedName = '" & Replace(CType(theFeed.Feeds(i), clsComposite).Name, "'", "''") & "'" _
                                 & " AND FeedSource = '" & Replace(CType(theFeed.Feeds(i), clsComposite).Source, "'", "''") & "'" _
                                 & " AND FeedSourceID = '" & Replace(CType(theFeed.Feeds(i), clsComposite).SourceID, "'", "''") & "'" _
                                 & " AND FeedMill_ID = '" & Replace(CType(theFeed.Feeds(i), clsComposite).Mill_ID, "'", "''") & "'"
                            cmdSQL = New OleDbCommand(strSQL, Sim_CN)
                            cmdSQL.ExecuteNonQuery()

                        End If
                    Next
                End If
            End If

            ' DELETE FROM RecipeFeeds

            strSQL = "DELETE FROM RecipeFeeds" & " WHERE FeedName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'"
            ' RecipeFeeds and OptimizerFeedConstraints are cleared even when the membership rows
            ' were kept because another composite uses this one.
            cmdSQL = New OleDbCommand(strSQL, Sim_CN)
            cmdSQL.ExecuteNonQuery()


            ' DELETE FROM OptimizerFeedConstraints

            strSQL = "DELETE FROM OptimizerFeedConstraints" & " WHERE FeedName = '" & Replace(theFeed.Name, "'", "''") & "'" _
                & " AND Source = '" & Replace(theFeed.Source, "'", "''") & "'" _
                & " AND SourceID = '" & Replace(theFeed.SourceID, "'", "''") & "'" _
                & " AND Mill_ID = '" & Replace(theFeed.Mill_ID, "'", "''") & "'"
            cmdSQL = New OleDbCommand(strSQL, Sim_CN)
            cmdSQL.ExecuteNonQuery()

            theFeed = Nothing

            ' cmdSQL holds the command from the last delete, so this Dispose always has an object.
            cmdSQL.Dispose()
            ' When no member was a clsFeed, cmdSQL1 is still Nothing, and its Dispose raises a
            ' NullReferenceException that the empty Catch absorbs. Because cmdSQL1 to cmdSQL4 are
            ' always assigned together in one pass, the calls skipped by that exception had
            ' nothing to dispose either.
            Try
                cmdSQL1.Dispose()
                cmdSQL2.Dispose()
                cmdSQL3.Dispose()
                cmdSQL4.Dispose()
            Catch ex As Exception
            End Try

            cmdSQL = Nothing
            cmdSQL1 = Nothing
            cmdSQL2 = Nothing
            cmdSQL3 = Nothing
            cmdSQL4 = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Copies a feed or composite under a new four-part key. The type-specific constructor builds a
    ''' new object from newFd plus the new name, source, source ID and mill ID, and
    ''' FarmDB_Add_FarmFeed stores it with the arguments -1 and True. The new object carries
    ''' whatever newFd holds in memory; the source feed's database rows are neither read nor changed
    ''' here. An object of any other type is ignored.
    ''' </summary>
    Public Sub FarmDB_Copy_Feed(ByVal newFd As Object, ByVal newFeedName As String, ByVal newSource As String, ByVal newSourceID As String, ByVal newMill_ID As String)

        If TypeOf (newFd) Is clsFeed Then
            FarmDB_Add_FarmFeed(New clsFeed(CType(newFd, clsFeed), newFeedName, newSource, newSourceID, newMill_ID), -1, True)

        ElseIf TypeOf (newFd) Is clsComposite Then
            FarmDB_Add_FarmFeed(New clsComposite(CType(newFd, clsComposite), newFeedName, newSource, newSourceID, newMill_ID), -1, True)

        End If

    End Sub

    ''' <summary>
    ''' Moves every row of one feed from its current four-part key to a new one across the related
    ''' tables. This covers rows where it appears as a composite, as an ingredient of a composite,
    ''' and in mix screen values. Sim_CN is not opened here, so the connection must already be open.
    ''' No check is made that the new key is unused, so callers must make sure it does not belong to
    ''' another feed. When Update_User_Date is True, the renamed FarmFeeds and CompositeFeeds rows
    ''' are also stamped with the current date and the user from My.Settings.UserName.
    ''' </summary>
    Public Sub FarmDB_Rename_Feed(ByVal curName As String, ByVal curSource As String, ByVal curSourceID As String, ByVal curMill_ID As String, _
                                  ByVal newName As String, ByVal newSource As String, ByVal newSourceID As String, ByVal newMill_ID As String, _
                                  Optional ByVal Update_User_Date As Boolean = True)

        ' Combined IDs are built from both keys for Mixes_Screen_Values, which stores a feed as
        ' one ID value instead of four columns.
        Dim curFeedID As String = GetFeedID(curName, curSource, curSourceID, curMill_ID)
        Dim newFeedID As String = GetFeedID(newName, newSource, newSourceID, newMill_ID)

        Dim strSQL As String
        Dim cmdSQL As OleDbCommand
        Dim UserID As String = My.Settings.UserName
        ' Access date literals are wrapped in # signs. To_US_Date_Format supplies the text, and
        ' any '.' separators it produces are replaced with '/' on the next line.
        Dim currentDate As String = "#" & To_US_Date_Format(Now()) & "#"
        currentDate = currentDate.Replace(".", "/")

        ' UPDATE FarmFeeds
        strSQL = "UPDATE FarmFeeds SET FeedName = '" & Replace(newName, "'", "''") & "', Source = '" & Replace(newSource, "'", "''") & "', SourceID = '" & Replace(newSourceID, "'", "''") & "', Mill_ID = '" & Replace(newMill_ID, "'", "''") & "'" _
                 & " WHERE FeedName = '" & Replace(curName, "'", "''") & "'" _
                 & " AND Source = '" & Replace(curSource, "'", "''") & "'" _
                 & " AND SourceID = '" & Replace(curSourceID, "'", "''") & "'" _
                 & " AND Mill_ID = '" & Replace(curMill_ID, "'", "''") & "'"
        ' FarmFeeds is renamed first. The date stamp further down selects by the new key, so it
        ' must run after this update.
        cmdSQL = New OleDbCommand(strSQL, Sim_CN)
        cmdSQL.ExecuteNonQuery()
        cmdSQL.Dispose()
        cmdSQL = Nothing

        ' UPDATE Cattle_AA_Supp_Feeds
        strSQL = "UPDATE Cattle_AA_Supp_Feeds SET FeedName = '" & Replace(newName, "'", "''") & "', Source = '" & Replace(newSource, "'", "''") & "', SourceID = '" & Replace(newSourceID, "'", "''") & "', Mill_ID = '" & Replace(newMill_ID, "'", "''") & "'" _
                 & " WHERE FeedName = '" & Replace(curName, "'", "''") & "'" _
                 & " AND Source = '" & Replace(curSource, "'", "''") & "'" _
                 & " AND SourceID = '" & Replace(curSourceID, "'", "''") & "'" _
                 & " AND Mill_ID = '" & Replace(curMill_ID, "'", "''") & "'"
        ' Cattle_AA_Supp_Feeds rows follow the feed to its new key with the same four-column match
        ' as FarmFeeds.
        cmdSQL = New OleDbCommand(strSQL, Sim_CN)
        cmdSQL.ExecuteNonQuery()
        cmdSQL.Dispose()
        cmdSQL = Nothing

        ' The stamp selects by the new key, so it hits the row just renamed. If the rename matched
        ' no row, this matches nothing as well, unless some feed already held the new key.
        If Update_User_Date = True Then
            strSQL = "UPDATE FarmFeeds SET LastUpdateDate = " & currentDate & ", LastEditedBy = '" & Replace(UserID, "'", "''") & "'" _
                     & " WHERE FeedName = '" & Replace(newName, "'", "''") & "'" _
                     & " AND Source = '" & Replace(newSource, "'", "''") & "'" _
                     & " AND SourceID = '" & Replace(newSourceID, "'", "''") & "'" _
                     & " AND Mill_ID = '" & Replace(newMill_ID, "'", "''") & "'"
            Dim cmdSQL3 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
            cmdSQL3.ExecuteNonQuery()
            cmdSQL3.Dispose()
            cmdSQL3 = Nothing
        End If

        ' UPDATE COMPOSITEFEEDS Sim
        strSQL = "UPDATE CompositeFeeds SET CompositeName = '" & Replace(newName, "'", "''") & "', Source = '" & Replace(newSource, "'", "''") & "', SourceID = '" & Replace(newSourceID, "'", "''") & "', Mill_ID = '" & Replace(newMill_ID, "'", "''") & "'" _
                 & " WHERE CompositeName = '" & Replace(curName, "'", "''") & "'" _
                 & " AND Source = '" & Replace(curSource, "'", "''") & "'" _
                 & " AND SourceID = '" & Replace(curSourceID, "'", "''") & "'" _
                 & " AND Mill_ID = '" & Replace(curMill_ID, "'", "''") & "'"
        ' Renames the composite side of CompositeFeeds, which is every membership row whose
        ' composite is this feed. For a simple feed no rows match and nothing changes.
        Dim cmdSQL2 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
        cmdSQL2.ExecuteNonQuery()
        cmdSQL2.Dispose()
        cmdSQL2 = Nothing

        ' Stamps every CompositeFeeds row of the renamed composite, one row per member, with the
        ' same date and user. It runs after the composite-side rename because it selects by the
        ' new key.
        If Update_User_Date = True Then
            strSQL = "UPDATE CompositeFeeds SET LastUpdateDate = " & currentDate & ", LastEditedBy = '" & Replace(UserID, "'", "''") & "'" _
                     & " WHERE CompositeName = '" & Replace(newName, "'", "''") & "'" _
                     & " AND Source = '" & Replace(newSource, "'", "''") & "'" _
                     & " AND SourceID = '" & Replace(newSourceID, "'", "''") & "'" _
                     & " AND Mill_ID = '" & Replace(newMill_ID, "'", "''") & "'"
            Dim cmdSQL4 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
            cmdSQL4.ExecuteNonQuery()
            cmdSQL4.Dispose()
            cmdSQL4 = Nothing
        End If


        ' UPDATE FEEDDATA 1 - 4

        strSQL = "UPDATE FeedData1 SET FeedName = '" & Replace(newName, "'", "''") & "', Source = '" & Replace(newSource, "'", "''") & "', SourceID = '" & Replace(newSourceID, "'", "''") & "', Mill_ID = '" & Replace(newMill_ID, "'", "''") & "'" _
                 & " WHERE FeedName = '" & Replace(curName, "'", "''") & "'" _
                 & " AND Source = '" & Replace(curSource, "'", "''") & "'" _
                 & " AND SourceID = '" & Replace(curSourceID, "'", "''") & "'" _
                 & " AND Mill_ID = '" & Replace(curMill_ID, "'", "''") & "'"
        ' FeedData1 to FeedData4 are renamed one table at a time with the same SET and WHERE
        ' lists, each with its own command that is disposed immediately.
        Dim cmdSQLfeed1 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
        cmdSQLfeed1.ExecuteNonQuery()
        cmdSQLfeed1.Dispose()
        cmdSQLfeed1 = Nothing

        strSQL = "UPDATE FeedData2 SET FeedName = '" & Replace(newName, "'", "''") & "', Source = '" & Replace(newSource, "'", "''") & "', SourceID = '" & Replace(newSourceID, "'", "''") & "', Mill_ID = '" & Replace(newMill_ID, "'", "''") & "'" _
                 & " WHERE FeedName = '" & Replace(curName, "'", "''") & "'" _
                 & " AND Source = '" & Replace(curSource, "'", "''") & "'" _
                 & " AND SourceID = '" & Replace(curSourceID, "'", "''") & "'" _
                 & " AND Mill_ID = '" & Replace(curMill_ID, "'", "''") & "'"
        Dim cmdSQLfeed2 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
        cmdSQLfeed2.ExecuteNonQuery()
        cmdSQLfeed2.Dispose()
        cmdSQLfeed2 = Nothing

        strSQL = "UPDATE FeedData3 SET FeedName = '" & Replace(newName, "'", "''") & "', Source = '" & Replace(newSource, "'", "''") & "', SourceID = '" & Replace(newSourceID, "'", "''") & "', Mill_ID = '" & Replace(newMill_ID, "'", "''") & "'" _
                 & " WHERE FeedName = '" & Replace(curName, "'", "''") & "'" _
                 & " AND Source = '" & Replace(curSource, "'", "''") & "'" _
                 & " AND SourceID = '" & Replace(curSourceID, "'", "''") & "'" _
                 & " AND Mill_ID = '" & Replace(curMill_ID, "'", "''") & "'"
        Dim cmdSQLfeed3 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
        cmdSQLfeed3.ExecuteNonQuery()
        cmdSQLfeed3.Dispose()
        cmdSQLfeed3 = Nothing

        strSQL = "UPDATE FeedData4 SET FeedName = '" & Replace(newName, "'", "''") & "', Source = '" & Replace(newSource, "'", "''") & "', SourceID = '" & Replace(newSourceID, "'", "''") & "', Mill_ID = '" & Replace(newMill_ID, "'", "''") & "'" _
                 & " WHERE FeedName = '" & Replace(curName, "'", "''") & "'" _
                 & " AND Source = '" & Replace(curSource, "'", "''") & "'" _
                 & " AND SourceID = '" & Replace(curSourceID, "'", "''") & "'" _
                 & " AND Mill_ID = '" & Replace(curMill_ID, "'", "''") & "'"
        Dim cmdSQLfeed4 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
        cmdSQLfeed4.ExecuteNonQuery()
        cmdSQLfeed4.Dispose()
        cmdSQLfeed4 = Nothing

        ' UPDATE COMPOSITEFEEDDATA 1 - 4
        strSQL = "UPDATE CompositeFeedData1 SET CompositeName = '" & Replace(newName, "'", "''") & "', Source = '" & Replace(newSource, "'", "''") & "', SourceID = '" & Replace(newSourceID, "'", "''") & "', Mill_ID = '" & Replace(newMill_ID, "'", "''") & "'" _
                & " WHERE CompositeName = '" & Replace(curName, "'", "''") & "'" _
                & " AND Source = '" & Replace(curSource, "'", "''") & "'" _
                & " AND SourceID = '" & Replace(curSourceID, "'", "''") & "'" _
                & " AND Mill_ID = '" & Replace(curMill_ID, "'", "''") & "'"
        ' CompositeFeedData1 to 4 are renamed on the composite side here and on the ingredient
        ' side further down. A feed is therefore covered whether it is a composite, an ingredient
        ' of one, or both.
        Dim cmdSQLfeed5 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
        cmdSQLfeed5.ExecuteNonQuery()
        cmdSQLfeed5.Dispose()
        cmdSQLfeed5 = Nothing

        strSQL = "UPDATE CompositeFeedData2 SET CompositeName = '" & Replace(newName, "'", "''") & "', Source = '" & Replace(newSource, "'", "''") & "', SourceID = '" & Replace(newSourceID, "'", "''") & "', Mill_ID = '" & Replace(newMill_ID, "'", "''") & "'" _
                & " WHERE CompositeName = '" & Replace(curName, "'", "''") & "'" _
                & " AND Source = '" & Replace(curSource, "'", "''") & "'" _
                & " AND SourceID = '" & Replace(curSourceID, "'", "''") & "'" _
                & " AND Mill_ID = '" & Replace(curMill_ID, "'", "''") & "'"
        Dim cmdSQLfeed6 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
        cmdSQLfeed6.ExecuteNonQuery()
        cmdSQLfeed6.Dispose()
        cmdSQLfeed6 = Nothing

        strSQL = "UPDATE CompositeFeedData3 SET CompositeName = '" & Replace(newName, "'", "''") & "', Source = '" & Replace(newSource, "'", "''") & "', SourceID = '" & Replace(newSourceID, "'", "''") & "', Mill_ID = '" & Replace(newMill_ID, "'", "''") & "'" _
                & " WHERE CompositeName = '" & Replace(curName, "'", "''") & "'" _
                & " AND Source = '" & Replace(curSource, "'", "''") & "'" _
                & " AND SourceID = '" & Replace(curSourceID, "'", "''") & "'" _
                & " AND Mill_ID = '" & Replace(curMill_ID, "'", "''") & "'"
        Dim cmdSQLfeed7 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
        cmdSQLfeed7.ExecuteNonQuery()
        cmdSQLfeed7.Dispose()
        cmdSQLfeed7 = Nothing

        strSQL = "UPDATE CompositeFeedData4 SET CompositeName = '" & Replace(newName, "'", "''") & "', Source = '" & Replace(newSource, "'", "''") & "', SourceID = '" & Replace(newSourceID, "'", "''") & "', Mill_ID = '" & Replace(newMill_ID, "'", "''") & "'" _
                & " WHERE CompositeName = '" & Replace(curName, "'", "''") & "'" _
                & " AND Source = '" & Replace(curSource, "'", "''") & "'" _
                & " AND SourceID = '" & Replace(curSourceID, "'", "''") & "'" _
                & " AND Mill_ID = '" & Replace(curMill_ID, "'", "''") & "'"
        Dim cmdSQLfeed8 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
        cmdSQLfeed8.ExecuteNonQuery()
        cmdSQLfeed8.Dispose()
        cmdSQLfeed8 = Nothing

        ' THE FEED MIGHT BE COMPOSED OF OTHER COMPOSITES SO UPDATE COMPOSITEFEEDS TABLE
        strSQL = "UPDATE CompositeFeeds SET FeedName = '" & Replace(newName, "'", "''") & "', FeedSource = '" & Replace(newSource, "'", "''") & "', FeedSourceID = '" & Replace(newSourceID, "'", "''") & "', FeedMill_ID = '" & Replace(newMill_ID, "'", "''") & "'" _
                 & " WHERE FeedName = '" & Replace(curName, "'", "''") & "'" _
                 & " AND FeedSource = '" & Replace(curSource, "'", "''") & "'" _
                 & " AND FeedSourceID = '" & Replace(curSourceID, "'", "''") & "'" _
                 & " AND FeedMill_ID = '" & Replace(curMill_ID, "'", "''") & "'"
        ' The ingredient-side rename keeps other composites pointing at this feed under its new
        ' key. Without it, their membership rows would still name the old key and no longer match
        ' the feed's FarmFeeds row.
        Dim cmdSQLfeed9 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
        cmdSQLfeed9.ExecuteNonQuery()
        cmdSQLfeed9.Dispose()
        cmdSQLfeed9 = Nothing

        ' THE FEED MIGHT BE USED BY COMPOSITEFEEDS SO UPDATE COMPOSITEFEEDDATA TABLES
        strSQL = "UPDATE CompositeFeedData1 SET FeedName = '" & Replace(newName, "'", "''") & "', FeedSource = '" & Replace(newSource, "'", "''") & "', FeedSourceID = '" & Replace(newSourceID, "'", "''") & "', FeedMill_ID = '" & Replace(newMill_ID, "'", "''") & "'" _
                 & " WHERE FeedName = '" & Replace(curName, "'", "''") & "'" _
                 & " AND FeedSource = '" & Replace(curSource, "'", "''") & "'" _
                 & " AND FeedSourceID = '" & Replace(curSourceID, "'", "''") & "'" _
                 & " AND FeedMill_ID = '" & Replace(curMill_ID, "'", "''") & "'"
        ' Ingredient-side rename of the composite data tables, matching the membership rename just
        ' above so that both tables use the same member key.
        Dim cmdSQLfeed10 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
        cmdSQLfeed10.ExecuteNonQuery()
        cmdSQLfeed10.Dispose()
        cmdSQLfeed10 = Nothing

        strSQL = "UPDATE CompositeFeedData2 SET FeedName = '" & Replace(newName, "'", "''") & "', FeedSource = '" & Replace(newSource, "'", "''") & "', FeedSourceID = '" & Replace(newSourceID, "'", "''") & "', FeedMill_ID = '" & Replace(newMill_ID, "'", "''") & "'" _
                 & " WHERE FeedName = '" & Replace(curName, "'", "''") & "'" _
                 & " AND FeedSource = '" & Replace(curSource, "'", "''") & "'" _
                 & " AND FeedSourceID = '" & Replace(curSourceID, "'", "''") & "'" _
                 & " AND FeedMill_ID = '" & Replace(curMill_ID, "'", "''") & "'"
        Dim cmdSQLfeed11 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
        cmdSQLfeed11.ExecuteNonQuery()
        cmdSQLfeed11.Dispose()
        cmdSQLfeed11 = Nothing

        strSQL = "UPDATE CompositeFeedData3 SET FeedName = '" & Replace(newName, "'", "''") & "', FeedSource = '" & Replace(newSource, "'", "''") & "', FeedSourceID = '" & Replace(newSourceID, "'", "''") & "', FeedMill_ID = '" & Replace(newMill_ID, "'", "''") & "'" _
                 & " WHERE FeedName = '" & Replace(curName, "'", "''") & "'" _
                 & " AND FeedSource = '" & Replace(curSource, "'", "''") & "'" _
                 & " AND FeedSourceID = '" & Replace(curSourceID, "'", "''") & "'" _
                 & " AND FeedMill_ID = '" & Replace(curMill_ID, "'", "''") & "'"
        Dim cmdSQLfeed12 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
        cmdSQLfeed12.ExecuteNonQuery()
        cmdSQLfeed12.Dispose()
        cmdSQLfeed12 = Nothing

        strSQL = "UPDATE CompositeFeedData4 SET FeedName = '" & Replace(newName, "'", "''") & "', FeedSource = '" & Replace(newSource, "'", "''") & "', FeedSourceID = '" & Replace(newSourceID, "'", "''") & "', FeedMill_ID = '" & Replace(newMill_ID, "'", "''") & "'" _
                 & " WHERE FeedName = '" & Replace(curName, "'", "''") & "'" _
                 & " AND FeedSource = '" & Replace(curSource, "'", "''") & "'" _
                 & " AND FeedSourceID = '" & Replace(curSourceID, "'", "''") & "'" _
                 & " AND FeedMill_ID = '" & Replace(curMill_ID, "'", "''") & "'"
        Dim cmdSQLfeed13 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
        cmdSQLfeed13.ExecuteNonQuery()
        cmdSQLfeed13.Dispose()
        cmdSQLfeed13 = Nothing


        ' RecipeFeeds, OptimizerFeedConstraints, Default_Opt_and_Amounts and MixOutputs all use
        ' the FeedName/Source/SourceID/Mill_ID columns, and each is moved to the new key in turn.
        strSQL = "UPDATE RecipeFeeds SET FeedName = '" & Replace(newName, "'", "''") & "', Source = '" & Replace(newSource, "'", "''") & "', SourceID = '" & Replace(newSourceID, "'", "''") & "', Mill_ID = '" & Replace(newMill_ID, "'", "''") & "'" _
                     & " WHERE FeedName = '" & Replace(curName, "'", "''") & "'" _
                     & " AND Source = '" & Replace(curSource, "'", "''") & "'" _
                     & " AND SourceID = '" & Replace(curSourceID, "'", "''") & "'" _
                     & " AND Mill_ID = '" & Replace(curMill_ID, "'", "''") & "'"
        Dim cmdSQL5 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
        cmdSQL5.ExecuteNonQuery()
        cmdSQL5.Dispose()
        cmdSQL5 = Nothing

        strSQL = "UPDATE OptimizerFeedConstraints SET FeedName = '" & Replace(newName, "'", "''") & "', Source = '" & Replace(newSource, "'", "''") & "', SourceID = '" & Replace(newSourceID, "'", "''") & "', Mill_ID = '" & Replace(newMill_ID, "'", "''") & "'" _
             & " WHERE FeedName = '" & Replace(curName, "'", "''") & "'" _
             & " AND Source = '" & Replace(curSource, "'", "''") & "'" _
             & " AND SourceID = '" & Replace(curSourceID, "'", "''") & "'" _
             & " AND Mill_ID = '" & Replace(curMill_ID, "'", "''") & "'"
        Dim cmdSQL6 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
        cmdSQL6.ExecuteNonQuery()
        cmdSQL6.Dispose()
        cmdSQL6 = Nothing

        strSQL = "UPDATE Default_Opt_and_Amounts SET FeedName = '" & Replace(newName, "'", "''") & "', Source = '" & Replace(newSource, "'", "''") & "', SourceID = '" & Replace(newSourceID, "'", "''") & "', Mill_ID = '" & Replace(newMill_ID, "'", "''") & "'" _
         & " WHERE FeedName = '" & Replace(curName, "'", "''") & "'" _
         & " AND Source = '" & Replace(curSource, "'", "''") & "'" _
         & " AND SourceID = '" & Replace(curSourceID, "'", "''") & "'" _
         & " AND Mill_ID = '" & Replace(curMill_ID, "'", "''") & "'"
        Dim cmdSQL7 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
        cmdSQL7.ExecuteNonQuery()
        cmdSQL7.Dispose()
        cmdSQL7 = Nothing

        ' MixOutputs is renamed for any feed here, although the delete routine clears it only for
        ' composites.
        strSQL = "UPDATE MixOutputs SET FeedName = '" & Replace(newName, "'", "''") & "', Source = '" & Replace(newSource, "'", "''") & "', SourceID = '" & Replace(newSourceID, "'", "''") & "', Mill_ID = '" & Replace(newMill_ID, "'", "''") & "'" _
                    & " WHERE FeedName = '" & Replace(curName, "'", "''") & "'" _
                    & " AND Source = '" & Replace(curSource, "'", "''") & "'" _
                    & " AND SourceID = '" & Replace(curSourceID, "'", "''") & "'" _
                    & " AND Mill_ID = '" & Replace(curMill_ID, "'", "''") & "'"
        Dim cmdSQL8 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
        cmdSQL8.ExecuteNonQuery()
        cmdSQL8.Dispose()
        cmdSQL8 = Nothing


        ' Mixes_Screen_Values is matched on the combined ID from GetFeedID, both where the feed is
        ' the mix and, in the next update, where it is the float ingredient. The two updates are
        ' separate, so a row can have either column changed, or both.
        strSQL = "UPDATE Mixes_Screen_Values SET Mix_ID = '" & Replace(newFeedID, "'", "''") & "' WHERE Mix_ID = '" & Replace(curFeedID, "'", "''") & "'"
        Dim cmdSQL9 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
        cmdSQL9.ExecuteNonQuery()
        cmdSQL9.Dispose()
        cmdSQL9 = Nothing

        strSQL = "UPDATE Mixes_Screen_Values SET Float_Ingredient_ID = '" & Replace(newFeedID, "'", "''") & "' WHERE Float_Ingredient_ID = '" & Replace(curFeedID, "'", "''") & "'"
        Dim cmdSQL10 As OleDbCommand = New OleDbCommand(strSQL, Sim_CN)
        cmdSQL10.ExecuteNonQuery()
        cmdSQL10.Dispose()
        cmdSQL10 = Nothing

    End Sub


    ''' <summary>
    ''' Returns feed objects loaded from the database for the entries of Farm.Feeds whose FeedType
    ''' passes the filter, kept in catalog order. 'ALL' takes every entry, and 'Non-Composite' takes
    ''' entries whose FeedType is not 'Composite'. Any other value takes only exact FeedType
    ''' matches, and a value that matches nothing returns an empty list. Example: with FeedTypes
    ''' Grain, Composite and Forage, 'Non-Composite' gives entries 0 and 2, 'Composite' gives entry
    ''' 1, 'ALL' gives all three and 'Mineral' gives none.
    ''' </summary>
    Public Function FarmDB_Get_Feeds_By_FeedType(Optional ByVal FeedType As String = "ALL") As ArrayList

        Dim ae As New ArrayList


        If Farm.Feeds.Count > 0 Then
            Dim fcFeedCat As Fd
            Dim n As Boolean
            For i As Integer = 0 To Farm.Feeds.Count - 1
                n = False
                ' The exact-match test comes before the 'Non-Composite' test, so an entry whose
                ' FeedType equals the filter text is always taken.
                If FeedType = "ALL" Then
                    n = True

                ElseIf Farm.Feeds(i).FeedType = FeedType Then
                    n = True

                ElseIf FeedType = "Non-Composite" Then
                    If Farm.Feeds(i).FeedType <> "Composite" Then
                        n = True
                    End If
                End If

                If n = True Then
                    fcFeedCat = Farm.Feeds(i)

                    ' The loader is chosen by IsComposite, not by FeedType, so an entry picked by
                    ' the FeedType filter is loaded according to its flag. The composite loader
                    ' also receives the display formula, tag and alternate IDs, which the
                    ' singleton loader does not take.
                    If fcFeedCat.IsComposite = False Then
                        ae.Add(FarmDB_Get_Singleton_Feed(fcFeedCat.Name, fcFeedCat.Source, fcFeedCat.SourceID, fcFeedCat.Mill_ID, fcFeedCat.PWD, fcFeedCat.Unlockable, fcFeedCat.WorkingPrice, fcFeedCat.IWP, fcFeedCat.LastUpdateDate, fcFeedCat.LastEditedBy, fcFeedCat.Price_LastUpdateDate, fcFeedCat.InventoryAmount, fcFeedCat.InventoryDays, fcFeedCat.ShrinkPercentage, fcFeedCat.MinPercentageUsed, fcFeedCat.Notes, Sim_CN))

                    Else
                        ae.Add(FarmDB_Get_Composite(fcFeedCat.Name, fcFeedCat.Source, fcFeedCat.SourceID, fcFeedCat.Mill_ID, fcFeedCat.PWD, fcFeedCat.Unlockable, fcFeedCat.WorkingPrice, fcFeedCat.IWP, fcFeedCat.Display_Formula, fcFeedCat.LastUpdateDate, fcFeedCat.LastEditedBy, fcFeedCat.Price_LastUpdateDate, fcFeedCat.InventoryAmount, fcFeedCat.InventoryDays, fcFeedCat.ShrinkPercentage, fcFeedCat.MinPercentageUsed, fcFeedCat.Notes, fcFeedCat.TAG_ID, fcFeedCat.Alt_ID_1, fcFeedCat.Alt_ID_2, fcFeedCat.Alt_ID_3, fcFeedCat.Alt_ID_4, Sim_CN))
                    End If

                    fcFeedCat = Nothing
                End If
            Next
        End If

        ' Assigning to the function name sets the return value. The list is created up front, so
        ' an empty Farm.Feeds returns an empty list rather than Nothing.
        FarmDB_Get_Feeds_By_FeedType = ae

    End Function

End Module
