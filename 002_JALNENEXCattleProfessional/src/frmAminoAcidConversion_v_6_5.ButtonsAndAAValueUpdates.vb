' Runs the amino acid conversion screen's button and window events, and reads and writes feed
' amino acid and protein rate values through OLE DB. Search reloads the feed lists and match
' state. Continue checks for red values, writes the values through Update_Feed_AA_Values, raises
' AA_Values_Accepted and closes the form. Closing and resizing save the window position and size
' to My.Settings. Load_AA_Conversion_Feedbank fills JALNENEX_FB_Feeds_AA from the feedbank file,
' keyed by SourceID. The four update methods write values back either through the shared Sim_CN
' connection or through a connection opened on a given feedbank file, finding rows by key parts
' split out of the feed ID (and the composite ID).
Option Infer Off
Option Explicit On

Imports System.Globalization

Imports DevComponents
Imports DevComponents.DotNetBar.Layout

Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Data.OleDb


Imports JALNENEX.Classes
Imports JALNENEX.Feed_Classes

Partial Public Class frmAminoAcidConversion_v_6_5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing while SettingUp is true, so changes made during setup do not trigger
    ''' formatting. Feedbank feeds are formatted only on expand, but Format_Feeds runs on both
    ''' expand and collapse.
    ''' </summary>
    Private Sub expJALNENEX_Feeds_ExpandedChanged(sender As Object, e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles expJALNENEX_Feeds.ExpandedChanged
        If Not SettingUp Then
            If expJALNENEX_Feeds.Expanded Then
                Format_Feedbank_Feeds()
            End If
            Format_Feeds()
        End If
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        ' The user is asked only when Changes_Made is set, and Cancel leaves the current matches
        ' and edits untouched.
        If Changes_Made = True Then
            If MsgBox(RM.GetString("This action will reset any current matches and/or edits.") & ControlChars.NewLine &
                      RM.GetString("Would you like to continue?"),
                      CType(MsgBoxStyle.OkCancel + MsgBoxStyle.Information, MsgBoxStyle), RM.GetString("Search for Matches")) = MsgBoxResult.Cancel Then Exit Sub
        End If
        ' Find_Matches is set before the reload calls. Changes_Made is cleared only after all
        ' three return, so an exception in any of them leaves it set.
        Find_Matches = True
        Get_Feeds()
        SetUp_Feeds()
        SetUp_Feedbank_Feeds()
        Changes_Made = False

    End Sub


    Private Sub chkAcknowledgement_CheckedChanged(sender As Object, e As EventArgs) Handles chkAcknowledgement.CheckedChanged
        ' Continue follows the acknowledgement box, so the conversion cannot be accepted until the
        ' box is ticked.
        If chkAcknowledgement.Checked Then
            btnContinue.Enabled = True
        Else
            btnContinue.Enabled = False
        End If

    End Sub


    Private Sub btnContinue_Click(sender As Object, e As EventArgs) Handles btnContinue.Click
        Dim msgRes As MsgBoxResult

        ' A count of 0 skips the prompt. A count of 1 gets the singular wording and any higher
        ' count gets the plural. In either prompt, Cancel returns with nothing written and the
        ' form left open.
        Dim RC As Integer = Number_Of_Red_Values()
        If RC > 0 Then
            If RC = 1 Then
                msgRes = CType(MsgBox(RM.GetString("There is a feed with one or more unconverted/unedited amino acid and protein rate values (values in red).") &
                                      ControlChars.NewLine & ControlChars.NewLine &
                          RM.GetString("Are you sure you wish to continue with the conversion?"),
                          CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, MsgBoxStyle), "Unconverted Values Present"), MsgBoxResult)
                If msgRes = MsgBoxResult.Cancel Then Exit Sub
            Else
                msgRes = CType(MsgBox(RM.GetString("There are feeds with one or more unconverted/unedited amino acid and protein rate values (values in red).") & ControlChars.NewLine & ControlChars.NewLine &
                          RM.GetString("Are you sure you wish to continue with the conversion?"),
                  CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, MsgBoxStyle), "Unconverted Values Present"), MsgBoxResult)
                If msgRes = MsgBoxResult.Cancel Then Exit Sub
            End If
        End If
        ' Values are written before AA_Values_Accepted is raised. Closing comes last, which also
        ' runs the FormClosing handler that saves the window position and size.
        Update_Feed_AA_Values()
        RaiseEvent AA_Values_Accepted(Me, EventArgs.Empty)
        Me.Close()
    End Sub

    Private Sub btnExitProgram_Click(sender As Object, e As EventArgs) Handles btnExitProgram.Click
        ' Outside ToolMode, End stops the whole application at once, and by the language's rules
        ' no further Visual Basic code runs, including the FormClosing handler that saves the
        ' window settings. In ToolMode, only this form closes.
        If Not ToolMode Then
            End
        Else
            Me.Close()
        End If

    End Sub

    Private Sub frmAminoAcidConversion_v_6_5_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saved on every close, whatever the reason, so the next opening can restore the last
        ' position and size.
        My.Settings.AA_Conversion_Screen_Location = Me.Location
        My.Settings.AA_Conversion_Screen_Size = Me.Size
        My.Settings.Save()
    End Sub

    Private Sub frmAminoAcidConversion_v_6_5_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Skipped during setup. Otherwise the feeds are reformatted to the new size, and the
        ' settings are saved on each size change, so a drag-resize writes them many times.
        If Not SettingUp Then
            Format_Feeds()
            My.Settings.AA_Conversion_Screen_Location = Me.Location
            My.Settings.AA_Conversion_Screen_Size = Me.Size
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Reads the farm name through Sim_CN. This method does not open the connection, so Sim_CN must
    ''' already be open. Only the first row of Farm is used.
    ''' </summary>
    Public Function Get_Farm_Name() As String
        Dim SQL As String
        Dim FarmCmd As OleDbCommand

        Dim FarmRdr As OleDbDataReader

        Dim FarmName As String

        SQL = "SELECT FarmName FROM Farm"
        FarmCmd = New OleDbCommand(SQL, Sim_CN)

        ' If the query fails, Farm is cleared and a localized ApplicationException is thrown. The
        ' original error text is not carried into it.
        Try
            FarmRdr = FarmCmd.ExecuteReader()
        Catch ex As Exception
            Farm = Nothing
            ' v6.5
            Throw New ApplicationException(RM.GetString("Load Farm failed.") & "  " & RM.GetString("Please try again."))

        End Try
        ' An empty Farm table is treated the same as a failed query. Read moves to the first row,
        ' and any later rows are ignored.
        If FarmRdr.HasRows Then
            FarmRdr.Read()
        Else
            FarmRdr.Close()
            Farm = Nothing
            ' v6.5
            Throw New ApplicationException(RM.GetString("Load Farm failed.") & "  " & RM.GetString("Please try again."))
        End If

        FarmName = CStr(FarmRdr.Item("FarmName"))

        FarmRdr.Close()
        FarmCmd.Dispose()

        FarmRdr = Nothing
        FarmCmd = Nothing

        Return FarmName
    End Function

    ''' <summary>
    ''' Loads every feed in the AA Conversion feedbank, with its amino acid and protein rate values,
    ''' into JALNENEX_FB_Feeds_AA.
    ''' </summary>
    Public Sub Load_AA_Conversion_Feedbank()
        Dim FB_Path_Name As String

        Dim FB_Provider As String
        Dim FB_CN As OleDbConnection

        Dim SelectStr As String
        Dim FB_Cmd As OleDbCommand
        Dim FB_Rdr As OleDbDataReader

        Dim Name As String
        Dim Source As String
        Dim SourceID As String
        Dim Mill_ID As String
        Dim FeedType As String
        Dim FeedID As String

        Dim Forage As Single
        Dim Met As Single
        Dim Lys As Single
        Dim Arg As Single
        Dim Thr As Single
        Dim Leu As Single
        Dim Ile As Single
        Dim Val As Single
        Dim His As Single
        Dim Phe As Single
        Dim Trp As Single

        Dim Prot_B1_kd As Single
        Dim Prot_B2_kd As Single
        Dim Prot_B3_kd As Single

        ' Access the Feedbank 
        FB_Path_Name = Misc_Folder_Path & "\AA Conversion.jalnenex_feedbank"
        ' The connection string joins DB_Provider, the feedbank path under Misc_Folder_Path and
        ' Feedbanks_PWD. If Open fails, its exception reaches the caller unwrapped.
        FB_Provider = DB_Provider & "Data Source=" & FB_Path_Name & ";Jet OLEDB:Database Password=" & Feedbanks_PWD

        FB_CN = New OleDbConnection(FB_Provider)
        FB_CN.Open()

        ' v3.4
        ' Get the Feeds 
        SelectStr = "SELECT A.FeedName, A.Source, A.SourceID, A.Mill_ID, A.FeedType, " &
                                "B.Forage, B.Met, B.Lys, B.Arg, B.Thr, B.Leu, B.Ile, B.Val, B.His, B.Phe, " &
                                "B.Trp, B.Prot_B1_kd, B.Prot_B2_kd, B.Prot_B3_kd " &
                    "FROM Feeds AS A INNER JOIN Feeds_Chemical AS B ON ((A.FeedName = B.FeedName) AND (A.Source = B.Source) AND (A.SourceID = B.SourceID) AND (A.Mill_ID = B.Mill_ID))"

        ' The inner join on all four key columns means a feed with no matching Feeds_Chemical row
        ' is not loaded at all.
        FB_Cmd = New OleDbCommand(SelectStr, FB_CN)
        Try
            ' On failure, the command and connection are released before the error is rethrown
            ' with the reader's message. The dictionary is then not rebuilt, so its previous
            ' contents stay.
            FB_Rdr = FB_Cmd.ExecuteReader()
        Catch ex As Exception
            FB_Cmd.Dispose()
            FB_CN.Close()
            Throw New ApplicationException(RM.GetString("Retrieve Feed Error") & ":  " & ex.Message)
        End Try

        ' A new dictionary replaces the old one on each successful load, so entries never
        ' accumulate across calls.
        JALNENEX_FB_Feeds_AA = New Dictionary(Of String, clsFeed_AA_Values)

        ' cycle thru the feedbank
        Try
        ' Each column goes through CStr or CSng, so a DBNull in any of them throws out of the
        ' loop. The Finally block still closes the reader, command and connection.
        Do While FB_Rdr.Read
            Name = CStr(FB_Rdr.Item("FeedName"))
            Source = CStr(FB_Rdr.Item("Source"))
            SourceID = CStr(FB_Rdr.Item("SourceID"))
            Mill_ID = CStr(FB_Rdr.Item("Mill_ID"))
            FeedType = CStr(FB_Rdr.Item("FeedType"))

            Forage = CSng(FB_Rdr.Item("Forage"))
            Met = CSng(FB_Rdr.Item("Met"))
            Lys = CSng(FB_Rdr.Item("Lys"))
            Arg = CSng(FB_Rdr.Item("Arg"))
            Thr = CSng(FB_Rdr.Item("Thr"))
            Leu = CSng(FB_Rdr.Item("Leu"))
            Ile = CSng(FB_Rdr.Item("Ile"))
            Val = CSng(FB_Rdr.Item("Val"))
            His = CSng(FB_Rdr.Item("His"))
            Phe = CSng(FB_Rdr.Item("Phe"))
            Trp = CSng(FB_Rdr.Item("Trp"))

            Prot_B1_kd = CSng(FB_Rdr.Item("Prot_B1_kd"))
            Prot_B2_kd = CSng(FB_Rdr.Item("Prot_B2_kd"))
            Prot_B3_kd = CSng(FB_Rdr.Item("Prot_B3_kd"))

            ' The feed ID is built from the same four key parts that the update methods later
            ' split back out of AA_Values.ID.
            FeedID = GetFeedID(Name, Source, SourceID, Mill_ID)

            ' Create a Feed Class
            Dim Temp_Feed As New clsFeed_AA_Values(Name, Source, SourceID, Mill_ID, FeedType, FeedID, "", False, True,
                                                   Forage, Met, Lys, Arg, Thr, Leu, Ile, Val, His, Phe, Trp,
                                                   Prot_B1_kd, Prot_B2_kd, Prot_B3_kd)

            ' Put the feed into the list
            Try
                ' Keys are SourceID alone, not all four parts. A later row with a SourceID already
                ' present makes Add throw, and that exception is swallowed, so the first row
                ' loaded for a SourceID is the one kept.
                JALNENEX_FB_Feeds_AA.Add(SourceID, Temp_Feed)
            Catch ex As Exception
            End Try

        Loop
        Finally
            FB_Rdr.Close()
            FB_Cmd.Dispose()
            FB_CN.Close()
        End Try

    End Sub

    ''' <summary>
    ''' OLE DB binds "?" placeholders by position, not by name, so values must be passed in the same
    ''' order as the placeholders in the WHERE clause. A Nothing value is sent as an empty string.
    ''' For example, passing "Corn", "NRC", "12", Nothing adds four parameters, the last being "".
    ''' </summary>
    Private Shared Sub Add_Key_Parameters(Cmd As OleDbCommand, ParamArray Values() As String)
        For Each Value As String In Values
            Cmd.Parameters.AddWithValue("?", If(Value, String.Empty))
        Next
    End Sub

    ''' <summary>
    ''' Splits AA_Values.ID into its four key parts and updates the farm database in two statements:
    ''' amino acids in FeedData3, then protein rates in FeedData2. The statements are not wrapped in
    ''' a transaction, so a failure in the second leaves the first applied.
    ''' </summary>
    Public Sub FarmDB_Update_Feed_Amino_Acid_Values(AA_Values As clsFeed_AA_Values)
        ' There can only be one record with field values that have an =
        ' SourceID

        Dim SQL, Name, Source, SourceID, Mill_ID As String


        Dim AA_Cmd As OleDbCommand


        ' First get the Farm Database updated =
        Name = GetFeedName(AA_Values.ID)
        Source = GetSource(AA_Values.ID)
        SourceID = GetSourceID(AA_Values.ID)
        Mill_ID = GetMill_ID(AA_Values.ID)

        ' Sim_CN is opened only if it is closed, and it is left open afterwards for the rest of
        ' the form.
        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        With AA_Values
            ' Values are formatted with InvariantCulture so the decimal separator is always a
            ' period. For example, 2.35 stays "2.35" under a comma-decimal locale instead of
            ' becoming "2,35", which would split the SET list.
            SQL = "UPDATE FeedData3 SET " &
                "Met = " & .Met.ToString(CultureInfo.InvariantCulture) & ", " &
                "Lys = " & .Lys.ToString(CultureInfo.InvariantCulture) & ", " &
                "Arg = " & .Arg.ToString(CultureInfo.InvariantCulture) & ", " &
                "Thr = " & .Thr.ToString(CultureInfo.InvariantCulture) & ", " &
                "Leu = " & .Leu.ToString(CultureInfo.InvariantCulture) & ", " &
                "Ile = " & .Ile.ToString(CultureInfo.InvariantCulture) & ", " &
                "Val = " & .Val.ToString(CultureInfo.InvariantCulture) & ", " &
                "His = " & .His.ToString(CultureInfo.InvariantCulture) & ", " &
                "Phe = " & .Phe.ToString(CultureInfo.InvariantCulture) & ", " &
                "Trp = " & .Trp.ToString(CultureInfo.InvariantCulture) & " " &
                "WHERE FeedName = ? " &
                    "AND Source = ? " &
                    "AND SourceID = ? " &
                    "AND Mill_ID = ?"

            AA_Cmd = New OleDbCommand(SQL, Sim_CN)
            Add_Key_Parameters(AA_Cmd, Name, Source, SourceID, Mill_ID)
            ' The affected-row count is ignored, so a key that matches no row completes silently.
            AA_Cmd.ExecuteNonQuery()

            AA_Cmd.Dispose()
        End With
        With AA_Values
            SQL = "UPDATE FeedData2 SET " &
                "Prot_B1_kd = " & .Prot_B1_kd.ToString(CultureInfo.InvariantCulture) & ", " &
                "Prot_B2_kd = " & .Prot_B2_kd.ToString(CultureInfo.InvariantCulture) & ", " &
                "Prot_B3_kd = " & .Prot_B3_kd.ToString(CultureInfo.InvariantCulture) & " " &
                "WHERE FeedName = ? " &
                    "AND Source = ? " &
                    "AND SourceID = ? " &
                    "AND Mill_ID = ?"

            AA_Cmd = New OleDbCommand(SQL, Sim_CN)
            Add_Key_Parameters(AA_Cmd, Name, Source, SourceID, Mill_ID)
            AA_Cmd.ExecuteNonQuery()

            AA_Cmd.Dispose()
        End With
    End Sub
    ''' <summary>
    ''' Same two-step update as the plain-feed version, but on the composite tables. Those rows are
    ''' identified by eight parts: the composite's four from Comp_ID and the ingredient's four from
    ''' ID.
    ''' </summary>
    Public Sub FarmDB_Update_CF_Amino_Acid_Values(AA_Values As clsFeed_AA_Values)
        ' There can only be one record with field values that have an =
        ' SourceID
        Dim SQL As String
        Dim CF_Name, CF_Source, CF_SourceID, CF_Mill_ID As String
        Dim Name, Source, SourceID, Mill_ID As String


        Dim AA_Cmd As OleDbCommand


        ' First get the Farm Database updated =
        CF_Name = GetFeedName(AA_Values.Comp_ID)
        CF_Source = GetSource(AA_Values.Comp_ID)
        CF_SourceID = GetSourceID(AA_Values.Comp_ID)
        CF_Mill_ID = GetMill_ID(AA_Values.Comp_ID)

        Name = GetFeedName(AA_Values.ID)
        Source = GetSource(AA_Values.ID)
        SourceID = GetSourceID(AA_Values.ID)
        Mill_ID = GetMill_ID(AA_Values.ID)

        If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

        With AA_Values
            SQL = "UPDATE CompositeFeedData3 SET " &
                  "Met = " & .Met.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Lys = " & .Lys.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Arg = " & .Arg.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Thr = " & .Thr.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Leu = " & .Leu.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Ile = " & .Ile.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Val = " & .Val.ToString(CultureInfo.InvariantCulture) & ", " &
                  "His = " & .His.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Phe = " & .Phe.ToString(CultureInfo.InvariantCulture) & ", " &
                  "Trp = " & .Trp.ToString(CultureInfo.InvariantCulture) & "  " &
                  "WHERE CompositeName = ? " &
                  "AND Source = ? " &
                  "AND SourceID = ? " &
                  "AND Mill_ID = ? " &
                  "AND FeedName = ? " &
                  "AND FeedSource = ? " &
                  "AND FeedSourceID = ? " &
                  "AND FeedMill_ID = ?"

            AA_Cmd = New OleDbCommand(SQL, Sim_CN)
            ' The composite key parts go first and the ingredient key parts second, matching the
            ' order of the placeholders from CompositeName through FeedMill_ID.
            Add_Key_Parameters(AA_Cmd, CF_Name, CF_Source, CF_SourceID, CF_Mill_ID, Name, Source, SourceID, Mill_ID)
            AA_Cmd.ExecuteNonQuery()

            AA_Cmd.Dispose()
        End With

        With AA_Values
            SQL = "UPDATE CompositeFeedData2 SET " &
                "Prot_B1_kd = " & .Prot_B1_kd.ToString(CultureInfo.InvariantCulture) & ", " &
                "Prot_B2_kd = " & .Prot_B2_kd.ToString(CultureInfo.InvariantCulture) & ", " &
                "Prot_B3_kd = " & .Prot_B3_kd.ToString(CultureInfo.InvariantCulture) & "  " &
                "WHERE CompositeName = ? " &
                "AND Source = ? " &
                "AND SourceID = ? " &
                "AND Mill_ID = ? " &
                "AND FeedName = ? " &
                "AND FeedSource = ? " &
                "AND FeedSourceID = ? " &
                "AND FeedMill_ID = ?"

            AA_Cmd = New OleDbCommand(SQL, Sim_CN)
            Add_Key_Parameters(AA_Cmd, CF_Name, CF_Source, CF_SourceID, CF_Mill_ID, Name, Source, SourceID, Mill_ID)
            AA_Cmd.ExecuteNonQuery()

            AA_Cmd.Dispose()

        End With
    End Sub

    ''' <summary>
    ''' Opens its own connection to the feedbank file given by the caller. All ten amino acids and
    ''' the three protein rates are written in a single UPDATE on Feeds_Chemical, so unlike the farm
    ''' database update they change together.
    ''' </summary>
    Public Sub Feedbank_Update_Feed_Amino_Acid_Values(Feedbank_PathName As String, AA_Values As clsFeed_AA_Values)

        Dim CN As OleDbConnection

        Dim Cmd As New OleDbCommand
        Dim SQL, Name, Source, SourceID, Mill_ID As String

        ' Get the record id for the id we are working with

        Name = GetFeedName(AA_Values.ID)
        Source = GetSource(AA_Values.ID)
        SourceID = GetSourceID(AA_Values.ID)
        Mill_ID = GetMill_ID(AA_Values.ID)

        CN = New OleDbConnection(DB_Provider & "Data Source=" & Feedbank_PathName & ";Jet OLEDB:Database Password=" & Feedbanks_PWD)

        With AA_Values
            SQL = "UPDATE Feeds_Chemical SET " &
                "Met = " & .Met.ToString(CultureInfo.InvariantCulture) & ", " &
                "Lys = " & .Lys.ToString(CultureInfo.InvariantCulture) & ", " &
                "Arg = " & .Arg.ToString(CultureInfo.InvariantCulture) & ", " &
                "Thr = " & .Thr.ToString(CultureInfo.InvariantCulture) & ", " &
                "Leu = " & .Leu.ToString(CultureInfo.InvariantCulture) & ", " &
                "Ile = " & .Ile.ToString(CultureInfo.InvariantCulture) & ", " &
                "Val = " & .Val.ToString(CultureInfo.InvariantCulture) & ", " &
                "His = " & .His.ToString(CultureInfo.InvariantCulture) & ", " &
                "Phe = " & .Phe.ToString(CultureInfo.InvariantCulture) & ", " &
                "Trp = " & .Trp.ToString(CultureInfo.InvariantCulture) & ", " &
                "Prot_B1_kd = " & .Prot_B1_kd.ToString(CultureInfo.InvariantCulture) & ", " &
                "Prot_B2_kd = " & .Prot_B2_kd.ToString(CultureInfo.InvariantCulture) & ", " &
                "Prot_B3_kd = " & .Prot_B3_kd.ToString(CultureInfo.InvariantCulture) & "  " &
                "WHERE FeedName = ? " &
                    "AND Source = ? " &
                    "AND SourceID = ? " &
                    "AND Mill_ID = ?"
        End With
        ' An Open failure propagates directly. Past this point, every failure path closes the
        ' connection before rethrowing.
        CN.Open()

        With Cmd
            .Connection = CN

            Try
                .CommandText = SQL
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try

            Add_Key_Parameters(Cmd, Name, Source, SourceID, Mill_ID)

            Try
                ' A failed update closes the connection and rethrows as an ApplicationException
                ' carrying only the message. A key with no matching row is not an error.
                .ExecuteNonQuery()
            Catch ex As Exception
                CN.Close()
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        ' close the feedbank.
        CN.Close()

    End Sub
    ''' <summary>
    ''' Composite counterpart of the feedbank update: a single UPDATE on CompositeFeeds_Chemical,
    ''' keyed by the composite's four parts followed by the ingredient's four.
    ''' </summary>
    Public Sub Feedbank_Update_CF_Amino_Acid_Values(Feedbank_PathName As String, AA_Values As clsFeed_AA_Values)

        Dim CN As OleDbConnection

        Dim Cmd As New OleDbCommand
        Dim SQL, CF_Name, CF_Source, CF_SourceID, CF_Mill_ID As String
        Dim Name, Source, SourceID, Mill_ID As String

        ' Get the record id for the id we are working with
        CF_Name = GetFeedName(AA_Values.Comp_ID)
        CF_Source = GetSource(AA_Values.Comp_ID)
        CF_SourceID = GetSourceID(AA_Values.Comp_ID)
        CF_Mill_ID = GetMill_ID(AA_Values.Comp_ID)

        Name = GetFeedName(AA_Values.ID)
        Source = GetSource(AA_Values.ID)
        SourceID = GetSourceID(AA_Values.ID)
        Mill_ID = GetMill_ID(AA_Values.ID)

        CN = New OleDbConnection(DB_Provider & "Data Source=" & Feedbank_PathName & ";Jet OLEDB:Database Password=" & Feedbanks_PWD)

        With AA_Values
            SQL = "UPDATE CompositeFeeds_Chemical SET " &
                "Met = " & .Met.ToString(CultureInfo.InvariantCulture) & ", " &
                "Lys = " & .Lys.ToString(CultureInfo.InvariantCulture) & ", " &
                "Arg = " & .Arg.ToString(CultureInfo.InvariantCulture) & ", " &
                "Thr = " & .Thr.ToString(CultureInfo.InvariantCulture) & ", " &
                "Leu = " & .Leu.ToString(CultureInfo.InvariantCulture) & ", " &
                "Ile = " & .Ile.ToString(CultureInfo.InvariantCulture) & ", " &
                "Val = " & .Val.ToString(CultureInfo.InvariantCulture) & ", " &
                "His = " & .His.ToString(CultureInfo.InvariantCulture) & ", " &
                "Phe = " & .Phe.ToString(CultureInfo.InvariantCulture) & ", " &
                "Trp = " & .Trp.ToString(CultureInfo.InvariantCulture) & ", " &
                "Prot_B1_kd = " & .Prot_B1_kd.ToString(CultureInfo.InvariantCulture) & ", " &
                "Prot_B2_kd = " & .Prot_B2_kd.ToString(CultureInfo.InvariantCulture) & ", " &
                "Prot_B3_kd = " & .Prot_B3_kd.ToString(CultureInfo.InvariantCulture) & "  " &
                "WHERE CompositeName = ? " &
                "AND Source = ? " &
                "AND SourceID = ? " &
                "AND Mill_ID = ? " &
                "AND FeedName = ? " &
                "AND FeedSource = ? " &
                "AND FeedSourceID = ? " &
                "AND FeedMill_ID = ?"
        End With
        CN.Open()

        With Cmd
            .Connection = CN

            Try
                .CommandText = SQL
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try

            ' The order of these eight parameters must stay aligned with the WHERE clause above,
            ' because binding is positional.
            Add_Key_Parameters(Cmd, CF_Name, CF_Source, CF_SourceID, CF_Mill_ID, Name, Source, SourceID, Mill_ID)

            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                CN.Close()
                Throw New ApplicationException(ex.Message)
            End Try
        End With

        ' Reached only when the update succeeded. The failure path has already closed the
        ' connection in its Catch block.
        CN.Close()

    End Sub


End Class
