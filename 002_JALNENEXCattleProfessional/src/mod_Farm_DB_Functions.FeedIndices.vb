' Stores a new ordering index (FdIndex) for feeds, either in the farm's feed list or among the
' ingredients of one composite mix. Each feed ID is split into name, source, source ID and mill
' ID, and those four values pick the row to update, with one UPDATE command per feed. The two
' lists are paired by position, so FeedIDs(i) receives Ranks(i). The shared connection Sim_CN is
' opened when closed and is left open afterwards.
Imports System.Collections.Generic
Imports System.Data.OleDb
Imports System.Globalization
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports JALNENEX.Business_Objects
Imports JALNENEX.Cattle_Class_Library
Imports Newtonsoft.Json

Partial Module mod_Farm_DB_Functions

#Region "Feed Options"


#End Region
#Region "Feeds"


    Public Sub FarmDB_Change_Feed_Indices(FeedIDs As List(Of String), Ranks As List(Of Integer))

        ' Lists of unequal length end the call without changing any row, while two empty lists run
        ' no updates.
        If Not FeedIDs.Count = Ranks.Count Then
            Exit Sub

        End If

        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()

        End If

        Dim Name As String
        Dim Source As String
        Dim ID As String
        Dim MillID As String
        Dim Rank As Integer
        Dim SQL As String

        For i = 0 To FeedIDs.Count - 1
            Name = GetFeedName(FeedIDs(i))
            Source = GetSource(FeedIDs(i))
            ID = GetSourceID(FeedIDs(i))
            MillID = GetMill_ID(FeedIDs(i))
            Rank = Ranks(i)
            ' Rank is written into the SQL as invariant-culture digits, so Ranks = {3, 1} gives
            ' "FdIndex = 3" for the first feed; the text values go in as parameters.
            SQL = "UPDATE FarmFeeds SET FdIndex = " & Rank.ToString(CultureInfo.InvariantCulture) &
            " WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?"
            Dim ADOcommand As New OleDbCommand(SQL, Sim_CN)
            ' OleDb binds ? placeholders by position, not by name, so these Add calls must follow
            ' the WHERE clause's order; a Nothing value becomes an empty string.
            ADOcommand.Parameters.AddWithValue("@FeedName", If(Name, String.Empty))
            ADOcommand.Parameters.AddWithValue("@Source", If(Source, String.Empty))
            ADOcommand.Parameters.AddWithValue("@SourceID", If(ID, String.Empty))
            ADOcommand.Parameters.AddWithValue("@Mill_ID", If(MillID, String.Empty))
            ADOcommand.ExecuteNonQuery()
            ADOcommand.Dispose()

        Next


    End Sub
    Public Sub FarmDB_Change_Mix_Feed_Indices(MixID As String, FeedIDs As List(Of String), Ranks As List(Of Integer))

        If Not FeedIDs.Count = Ranks.Count Then
            Exit Sub

        End If

        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()

        End If

        Dim MixName As String
        Dim MixSource As String
        Dim MixID1 As String
        Dim MixMill_ID As String
        ' The mix's own four key parts are filled once here and reused for every ingredient row.
        Call Get_Feed_ID_Factors(MixID, MixName, MixSource, MixID1, MixMill_ID)
        Dim Name As String
        Dim Source As String
        Dim ID As String
        Dim MillID As String
        Dim Rank As Integer
        Dim SQL As String

        For i = 0 To FeedIDs.Count - 1
            Name = GetFeedName(FeedIDs(i))
            Source = GetSource(FeedIDs(i))
            ID = GetSourceID(FeedIDs(i))
            MillID = GetMill_ID(FeedIDs(i))
            Rank = Ranks(i)
            ' Both the mix key and the ingredient key must match, so the rank changes that feed
            ' only within this one mix.
            SQL = "UPDATE CompositeFeeds SET FdIndex = " & Rank.ToString(CultureInfo.InvariantCulture) &
                " WHERE CompositeName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ? AND FeedName = ? AND FeedSource = ? AND FeedSourceID = ? AND FeedMill_ID = ?"

            Dim ADOcommand As New OleDbCommand(SQL, Sim_CN)
            ' Eight placeholders are bound in this order: the four mix values first, then the four
            ' feed values.
            ADOcommand.Parameters.AddWithValue("@CompositeName", If(MixName, String.Empty))
            ADOcommand.Parameters.AddWithValue("@Source", If(MixSource, String.Empty))
            ADOcommand.Parameters.AddWithValue("@SourceID", If(MixID1, String.Empty))
            ADOcommand.Parameters.AddWithValue("@Mill_ID", If(MixMill_ID, String.Empty))
            ADOcommand.Parameters.AddWithValue("@FeedName", If(Name, String.Empty))
            ADOcommand.Parameters.AddWithValue("@FeedSource", If(Source, String.Empty))
            ADOcommand.Parameters.AddWithValue("@FeedSourceID", If(ID, String.Empty))
            ADOcommand.Parameters.AddWithValue("@FeedMill_ID", If(MillID, String.Empty))
            ADOcommand.ExecuteNonQuery()
            ADOcommand.Dispose()

        Next

    End Sub

#End Region

End Module
