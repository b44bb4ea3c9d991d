#Region "Imports"
Imports System.Data.OleDb
Imports System.Math
Imports System.Globalization
Imports System.Reflection

Imports JALNENEX.Cattle_Class_Library
Imports JALNENEX.Cattle.Professional.mod_Misc_Functions
Imports MathNet.Numerics.Statistics

#End Region

Partial Module mod_DatabaseFunctions

#Region "Add"

	''' <summary>
	''' Saves the member rows of one composite into CompositeFeeds in the feed library at
	''' FeedLibPathName. Each row is keyed by the composite's Name, Source, SourceID and Mill_ID
	''' together with the member's own four key values. Members are visited in index order. For each
	''' clsFeed or clsComposite member, the old row with the same eight-part key is deleted and a
	''' new one inserted. Single-feed members are then passed to
	''' Add_Composite_Singleton_Feed_To_Feedbank. Sub-composites also get a
	''' CompositeFeeds_DefaultJalnenex row and are passed back into this routine, so the whole
	''' nesting is written depth first.
	''' </summary>
	Public Sub Add_Composite_To_Feedbank(ByVal FeedLibPathName As String, ByVal Pwd As String, ByVal Comp As clsComposite)
		Dim myName As String = Comp.Name
		Dim mySource As String = Comp.Source
		Dim mySourceID As String = Comp.SourceID
		Dim myMill_ID As String = Comp.Mill_ID
		Dim FileCnx As OleDbConnection
		Dim FileCmd As OleDbCommand
		Dim FileReader As OleDbDataReader
		Dim SQLS As String

		Dim NewJALNENEX_Name As String
		Dim NewJALNENEX_SourceID As String
		Dim NewJALNENEX_CreateDate As Date
		Dim NewLastEditedBy As String
		Dim NewPassword As String
		Dim NewFeedDataSource As String
		Dim NewDisplay_Formula As Boolean
        Dim NewFeedSource As String
		Dim FileCnxString As String
		' In Visual Basic, comparing a String with = treats Nothing as equal to an empty string,
		' so a Nothing Pwd also opens the file without a database password. DB_Provider is joined
		' straight to Data Source, so it must end with its own separator.
		If Pwd = "" Then
			FileCnxString = DB_Provider & "Data Source=" & FeedLibPathName
		Else
			FileCnxString = DB_Provider & "Data Source=" & FeedLibPathName & ";Jet OLEDB:Database Password=" & Pwd
		End If
        ' The one connection is opened once and stays open for the whole loop, including while the
        ' nested calls below open their own connections to the same file. Open sits outside the
        ' Try, so if it throws, the Finally never runs and the exception goes straight to the
        ' caller.
        FileCnx = New OleDbConnection(FileCnxString)
        FileCnx.Open()
        Try

        With Comp
            'First delete any feeds that exist
            'NOTE: PROs allowed to edit/delete sub-composites (only really possible in FeedFiles)
            If .Feeds.Count > 0 Then
                ' Feeds and DMper are both read with index i, so DMper must hold an entry for
                ' every index of Feeds. An empty Feeds list skips the loop, and the file is only
                ' opened and closed.
                For i As Integer = 0 To .Feeds.Count - 1
                    ' The TypeOf tests choose the branch for each member. A member that is neither
                    ' clsFeed nor clsComposite gets no delete, no insert and no nested call.
                    If TypeOf (.Feeds(i)) Is clsFeed Then
                        ' The delete is keyed on the parent's four key values plus the member's
                        ' four, each passed through SQL_Text. The insert below writes the same
                        ' eight values through the same SQL_Text calls, so a later save of this
                        ' composite finds and removes the row written now.
                        SQLS = "DELETE FROM CompositeFeeds WHERE CompositeName = '" & SQL_Text(.Name) & "' AND Source = '" & SQL_Text(.Source) & "' AND SourceID = '" & SQL_Text(.SourceID) & "' AND Mill_ID = '" & SQL_Text(.Mill_ID) & "' AND " & _
                          "FeedName = '" & SQL_Text(CType(.Feeds(i), clsFeed).Name) & "' AND FeedSource = '" & SQL_Text(CType(.Feeds(i), clsFeed).Source) & "' AND " & _
                         "FeedSourceID = '" & SQL_Text(CType(.Feeds(i), clsFeed).SourceID) & "' AND FeedMill_ID = '" & SQL_Text(CType(.Feeds(i), clsFeed).Mill_ID) & "'"
                        ' A delete that matches nothing, as on the first save of a member, affects
                        ' zero rows and the insert still follows.
                        FileCmd = New OleDbCommand(SQLS, FileCnx)
                        FileCmd.ExecuteNonQuery()

                        ' Of the values copied here, only NewLastEditedBy, NewPassword,
                        ' NewFeedDataSource and NewDisplay_Formula shape the statement below. The
                        ' insert itself reads the member's properties again through CType.
                        NewJALNENEX_Name = CType(.Feeds(i), clsFeed).JALNENEX_Name
                        NewJALNENEX_SourceID = CType(.Feeds(i), clsFeed).JALNENEX_SourceID
                        NewJALNENEX_CreateDate = CType(.Feeds(i), clsFeed).JALNENEX_CreateDate
                        NewFeedSource = ""
                        ' A single-feed member always gets Display_Formula False in its
                        ' CompositeFeeds row, whatever the feed holds.
                        NewDisplay_Formula = False
                        NewLastEditedBy = CType(.Feeds(i), clsFeed).LastEditedBy
                        NewPassword = CType(.Feeds(i), clsFeed).Password
                        NewFeedDataSource = CType(.Feeds(i), clsFeed).FeedDataSource

                        ' The column list is built in pieces. EditedBy, FeedDataSource and PWD
                        ' each enter under the same Trim test that later adds their value. With
                        ' all three present the list names 33 columns, and with none it names 30.
                        ' If one test changes without its twin, the values shift into the wrong
                        ' columns or the counts stop agreeing.
                        SQLS = "INSERT INTO CompositeFeeds (CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, FeedSourceID, FeedMill_ID, JALNENEX_Name, JALNENEX_SourceID, JALNENEX_CreateDate, FeedType, LastUpdateDate, "
                        If Trim(NewLastEditedBy) <> "" Then
                            SQLS = SQLS & "EditedBy, "
                        End If
                        SQLS = SQLS & "BasePrice, WorkingPrice, DMper, IsComposite, "
                        If Trim(NewFeedDataSource) <> "" Then
                            SQLS = SQLS & "FeedDataSource, "
                        End If
                        If Trim(NewPassword) <> "" Then
                            SQLS = SQLS & "Purchased, Unlockable, PWD, Notes, Lab, LabSampleID, LabSubmissionDate, TAG_ID, Alt_ID_1, Alt_ID_2, Alt_ID_3, Alt_ID_4, Product_Type, Display_Formula) VALUES ('"
                        Else
                            SQLS = SQLS & "Purchased, Unlockable, Notes, Lab, LabSampleID, LabSubmissionDate, TAG_ID, Alt_ID_1, Alt_ID_2, Alt_ID_3, Alt_ID_4, Product_Type, Display_Formula) VALUES ('"
                        End If
                        ' The value list opens with the same eight key values as the delete,
                        ' followed by the feed's JALNENEX fields and FeedType. Both dates go
                        ' through To_US_Date_Format and are wrapped in # as Jet date literals.
                        SQLS = SQLS & SQL_Text(.Name) & "', '" & SQL_Text(.Source) & "', '" & SQL_Text(.SourceID) & "', '" & SQL_Text(.Mill_ID) & "', '" & _
                           SQL_Text(CType(.Feeds(i), clsFeed).Name) & "', '" & SQL_Text(CType(.Feeds(i), clsFeed).Source) & "', '" & _
                           SQL_Text(CType(.Feeds(i), clsFeed).SourceID) & "', '" & SQL_Text(CType(.Feeds(i), clsFeed).Mill_ID) & "', '" & _
                            SQL_Text(CType(.Feeds(i), clsFeed).JALNENEX_Name) & "', '" & SQL_Text(CType(.Feeds(i), clsFeed).JALNENEX_SourceID) & "', #" & To_US_Date_Format(CType(.Feeds(i), clsFeed).JALNENEX_CreateDate) & "#, '" & _
                           SQL_Text(CType(.Feeds(i), clsFeed).FeedType) & "', #" & To_US_Date_Format(CType(.Feeds(i), clsFeed).LastUpdateDate) & "#, "
                        If Trim(NewLastEditedBy) <> "" Then
                            SQLS = SQLS & "'" & SQL_Text(CType(.Feeds(i), clsFeed).LastEditedBy) & "', "
                        End If
                        ' BasePrice and WorkingPrice each come from their own property here. DMper
                        ' is the composite's entry at index i, not a property of the feed. The
                        ' literal False is concatenated as the word False and marks the row as a
                        ' single feed in IsComposite. Numbers use InvariantCulture, so a decimal
                        ' always prints with a period.
                        SQLS = SQLS & CType(.Feeds(i), clsFeed).BasePrice.ToString(CultureInfo.InvariantCulture) & ", " & CType(.Feeds(i), clsFeed).WorkingPrice.ToString(CultureInfo.InvariantCulture) & ", " & .DMper(i).ToString(CultureInfo.InvariantCulture) & ", " & False & ", "
                        If Trim(NewFeedDataSource) <> "" Then
                            SQLS = SQLS & "'" & SQL_Text(CType(.Feeds(i), clsFeed).FeedDataSource) & "', "
                        End If
                        If Trim(NewPassword) <> "" Then
                            ' Purchased and Unlockable are concatenated without quotes, so their
                            ' string form has to be a literal Jet accepts. The password branch
                            ' adds one quoted PWD value between Unlockable and Notes, and that is
                            ' its only difference from the branch below.
                            SQLS = SQLS & CType(.Feeds(i), clsFeed).Purchased & ", " & CType(.Feeds(i), clsFeed).Unlockable & ", '" & SQL_Text(CType(.Feeds(i), clsFeed).Password) & "', '" & SQL_Text(CType(.Feeds(i), clsFeed).Notes) & "', '" & SQL_Text(CType(.Feeds(i), clsFeed).Lab) & "', '" & SQL_Text(CType(.Feeds(i), clsFeed).LabSampleID) & "', #" & To_US_Date_Format(CType(.Feeds(i), clsFeed).LabSubmissionDate) & "#, '" & _
                               SQL_Text(CType(.Feeds(i), clsFeed).TAG_ID) & "', '" & _
                               SQL_Text(CType(.Feeds(i), clsFeed).Alt_ID_1) & "', '" & SQL_Text(CType(.Feeds(i), clsFeed).Alt_ID_2) & "', '" & _
                               SQL_Text(CType(.Feeds(i), clsFeed).Alt_ID_3) & "', '" & SQL_Text(CType(.Feeds(i), clsFeed).Alt_ID_4) & "', '" & SQL_Text(CType(.Feeds(i), clsFeed).Product_Type) & "', " & NewDisplay_Formula & ")"
                        Else
                            SQLS = SQLS & CType(.Feeds(i), clsFeed).Purchased & ", " & CType(.Feeds(i), clsFeed).Unlockable & ", '" & SQL_Text(CType(.Feeds(i), clsFeed).Notes) & "', '" & SQL_Text(CType(.Feeds(i), clsFeed).Lab) & "', '" & SQL_Text(CType(.Feeds(i), clsFeed).LabSampleID) & "', #" & To_US_Date_Format(CType(.Feeds(i), clsFeed).LabSubmissionDate) & "#, '" & _
                                SQL_Text(CType(.Feeds(i), clsFeed).TAG_ID) & "', '" & _
                                SQL_Text(CType(.Feeds(i), clsFeed).Alt_ID_1) & "', '" & SQL_Text(CType(.Feeds(i), clsFeed).Alt_ID_2) & "', '" & _
                                SQL_Text(CType(.Feeds(i), clsFeed).Alt_ID_3) & "', '" & SQL_Text(CType(.Feeds(i), clsFeed).Alt_ID_4) & "', '" & SQL_Text(CType(.Feeds(i), clsFeed).Product_Type) & "', " & NewDisplay_Formula & ")"
                        End If

                        ' This insert is not wrapped, so a failure reaches the caller as the
                        ' provider's own exception. Once it succeeds, the member is passed with
                        ' the composite's four key values to
                        ' Add_Composite_Singleton_Feed_To_Feedbank. That routine receives the path
                        ' and password, not this open connection.
                        FileCmd = New OleDbCommand(SQLS, FileCnx)
                        FileCmd.ExecuteNonQuery()

                        'NOTE: ADD the feed to the main feedbank
                        Add_Composite_Singleton_Feed_To_Feedbank(FeedLibPathName, Pwd, .Name, .Source, .SourceID, .Mill_ID, CType(.Feeds(i), clsFeed))
                    ElseIf TypeOf (.Feeds(i)) Is clsComposite Then
                        'First delete the feed if it exists already
                        SQLS = "DELETE FROM CompositeFeeds WHERE CompositeName = '" & SQL_Text(.Name) & "' AND Source = '" & SQL_Text(.Source) & "' AND SourceID = '" & SQL_Text(.SourceID) & "' AND Mill_ID = '" & SQL_Text(.Mill_ID) & "' AND " & _
                        "FeedName = '" & SQL_Text(CType(.Feeds(i), clsComposite).Name) & "' AND FeedSource = '" & SQL_Text(CType(.Feeds(i), clsComposite).Source) & "' AND " & _
                        "FeedSourceID = '" & SQL_Text(CType(.Feeds(i), clsComposite).SourceID) & "' AND FeedMill_ID = '" & SQL_Text(CType(.Feeds(i), clsComposite).Mill_ID) & "'"
                        ' A sub-composite member uses the same eight-part delete as a single feed,
                        ' so both kinds of member share one key space in CompositeFeeds.
                        FileCmd = New OleDbCommand(SQLS, FileCnx)
                        FileCmd.ExecuteNonQuery()

                        ' Sub-composite rows carry a blank JALNENEX name and source ID and a
                        ' create date of 1 January 1900. Their FeedType is written as the literal
                        ' 'Composite'.
                        NewJALNENEX_Name = ""
                        NewJALNENEX_SourceID = ""
                        NewJALNENEX_CreateDate = #1/1/1900#
                        NewLastEditedBy = CType(.Feeds(i), clsComposite).LastEditedBy
                        NewPassword = CType(.Feeds(i), clsComposite).Password
                        NewFeedDataSource = CType(.Feeds(i), clsComposite).FeedDataSource
                        ' Unlike a single feed, a sub-composite writes its own Display_Formula
                        ' value.
                        NewDisplay_Formula = CType(.Feeds(i), clsComposite).Display_Formula
                        SQLS = "INSERT INTO CompositeFeeds (CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, FeedSourceID, FeedMill_ID, JALNENEX_Name, JALNENEX_SourceID, JALNENEX_CreateDate, FeedType, LastUpdateDate, "
                        If Trim(NewLastEditedBy) <> "" Then
                            SQLS = SQLS & "EditedBy, "
                        End If
                        SQLS = SQLS & "BasePrice, WorkingPrice, DMper, IsComposite, "
                        If Trim(NewFeedDataSource) <> "" Then
                            SQLS = SQLS & "FeedDataSource, "
                        End If
                        If Trim(NewPassword) <> "" Then
                            ' This list has no Lab or LabSampleID columns, unlike the single-feed
                            ' list, and LabSubmissionDate is always written as #1/1/1900#. With
                            ' EditedBy, FeedDataSource and PWD all present it names 31 columns,
                            ' and with none it names 28.
                            SQLS = SQLS & "Purchased, Unlockable, PWD, Notes, LabSubmissionDate, TAG_ID, Alt_ID_1, Alt_ID_2, Alt_ID_3, Alt_ID_4, Product_Type, Display_Formula) VALUES ('"
                        Else
                            SQLS = SQLS & "Purchased, Unlockable, Notes, LabSubmissionDate, TAG_ID, Alt_ID_1, Alt_ID_2, Alt_ID_3, Alt_ID_4, Product_Type, Display_Formula) VALUES ('"
                        End If
                        SQLS = SQLS & SQL_Text(.Name) & "', '" & SQL_Text(.Source) & "', '" & SQL_Text(.SourceID) & "', '" & SQL_Text(.Mill_ID) & "', '" & _
                           SQL_Text(CType(.Feeds(i), clsComposite).Name) & "', '" & SQL_Text(CType(.Feeds(i), clsComposite).Source) & "', '" & _
                           SQL_Text(CType(.Feeds(i), clsComposite).SourceID) & "', '" & SQL_Text(CType(.Feeds(i), clsComposite).Mill_ID) & "', '" & _
                            SQL_Text(NewJALNENEX_Name) & "', '" & SQL_Text(NewJALNENEX_SourceID) & "', #" & To_US_Date_Format(NewJALNENEX_CreateDate) & "#, 'Composite', #" & To_US_Date_Format(CType(.Feeds(i), clsComposite).LastUpdateDate) & "#, "
                        If Trim(NewLastEditedBy) <> "" Then
                            SQLS = SQLS & "'" & SQL_Text(CType(.Feeds(i), clsComposite).LastEditedBy) & "', "
                        End If
                        ' The literal True marks the row as a composite in IsComposite. Prices and
                        ' DMper(i) follow the same rules as for a single feed.
                        SQLS = SQLS & CType(.Feeds(i), clsComposite).BasePrice.ToString(CultureInfo.InvariantCulture) & ", " & CType(.Feeds(i), clsComposite).WorkingPrice.ToString(CultureInfo.InvariantCulture) & ", " & .DMper(i).ToString(CultureInfo.InvariantCulture) & ", " & True & ", "
                        If Trim(NewFeedDataSource) <> "" Then
                            SQLS = SQLS & "'" & SQL_Text(CType(.Feeds(i), clsComposite).FeedDataSource) & "', "
                        End If
                        If Trim(NewPassword) <> "" Then
                            SQLS = SQLS & CType(.Feeds(i), clsComposite).Purchased & ", " & CType(.Feeds(i), clsComposite).Unlockable & ", '" & SQL_Text(CType(.Feeds(i), clsComposite).Password) & "', '" & SQL_Text(CType(.Feeds(i), clsComposite).Notes) & "', #1/1/1900#, " & _
                               "'" & SQL_Text(CType(.Feeds(i), clsComposite).TAG_ID) & "', '" & _
                               SQL_Text(CType(.Feeds(i), clsComposite).Alt_ID_1) & "', '" & SQL_Text(CType(.Feeds(i), clsComposite).Alt_ID_2) & "', '" & _
                               SQL_Text(CType(.Feeds(i), clsComposite).Alt_ID_3) & "', '" & SQL_Text(CType(.Feeds(i), clsComposite).Alt_ID_4) & "', '" & SQL_Text(CType(.Feeds(i), clsComposite).Product_Type) & "', " & NewDisplay_Formula & ")"
                        Else
                            SQLS = SQLS & CType(.Feeds(i), clsComposite).Purchased & ", " & CType(.Feeds(i), clsComposite).Unlockable & ", '" & SQL_Text(CType(.Feeds(i), clsComposite).Notes) & "', #1/1/1900#, " & _
                               "'" & SQL_Text(CType(.Feeds(i), clsComposite).TAG_ID) & "', '" & _
                               SQL_Text(CType(.Feeds(i), clsComposite).Alt_ID_1) & "', '" & SQL_Text(CType(.Feeds(i), clsComposite).Alt_ID_2) & "', '" & _
                               SQL_Text(CType(.Feeds(i), clsComposite).Alt_ID_3) & "', '" & SQL_Text(CType(.Feeds(i), clsComposite).Alt_ID_4) & "', '" & SQL_Text(CType(.Feeds(i), clsComposite).Product_Type) & "', " & NewDisplay_Formula & ")"
                        End If
                        ' Here the insert is wrapped, so a failure arrives as an
                        ' ApplicationException carrying only the message. The default-amount row
                        ' and the nested call for this member then do not run.
                        FileCmd = New OleDbCommand(SQLS, FileCnx)
                        Try
                            FileCmd.ExecuteNonQuery()
                        Catch ex As Exception
                            Throw New ApplicationException(ex.Message)
                        End Try

                        ' Default amounts for the sub-composite are kept in
                        ' CompositeFeeds_DefaultJalnenex under the same eight-part key. They are
                        ' replaced the same way: the old row is deleted, then the new row is
                        ' inserted.
                        SQLS = "DELETE FROM CompositeFeeds_DefaultJalnenex WHERE CompositeName = '" & SQL_Text(.Name) & "' AND Source = '" & SQL_Text(.Source) & "' AND SourceID = '" & SQL_Text(.SourceID) & "' AND Mill_ID = '" & SQL_Text(.Mill_ID) & "' AND " & _
                        "FeedName = '" & SQL_Text(CType(.Feeds(i), clsComposite).Name) & "' AND FeedSource = '" & SQL_Text(CType(.Feeds(i), clsComposite).Source) & "' AND " & _
                        "FeedSourceID = '" & SQL_Text(CType(.Feeds(i), clsComposite).SourceID) & "' AND FeedMill_ID = '" & SQL_Text(CType(.Feeds(i), clsComposite).Mill_ID) & "'"
                        FileCmd = New OleDbCommand(SQLS, FileCnx)
                        FileCmd.ExecuteNonQuery()

                        ' The insert writes 28 values: the eight key values, MinCompAmt and
                        ' MaxCompAmt, six default amounts, and twelve optimizer limits (a min and
                        ' a max for each of LDC, LBC, DC, RH, GF and DP). Each number is formatted
                        ' with InvariantCulture, and the values must follow the column order
                        ' exactly.
                        SQLS = "INSERT INTO CompositeFeeds_DefaultJalnenex (CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, FeedSourceID, FeedMill_ID, " & _
                           "MinCompAmt, MaxCompAmt, LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt, " & _
                           "LDC_Opt_Min, LDC_Opt_Max, LBC_Opt_Min, LBC_Opt_Max, DC_Opt_Min, DC_Opt_Max, RH_Opt_Min, RH_Opt_Max, GF_Opt_Min, GF_Opt_Max, DP_Opt_Min, DP_Opt_Max) " & _
                           "VALUES ('" & SQL_Text(.Name) & "', '" & SQL_Text(.Source) & "', '" & SQL_Text(.SourceID) & "', '" & SQL_Text(.Mill_ID) & "', '" & _
                           SQL_Text(CType(.Feeds(i), clsComposite).Name) & "', '" & _
                           SQL_Text(CType(.Feeds(i), clsComposite).Source) & "', '" & SQL_Text(CType(.Feeds(i), clsComposite).SourceID) & "', '" & SQL_Text(CType(.Feeds(i), clsComposite).Mill_ID) & "', " & _
                CType(.Feeds(i), clsComposite).MinCompAmt.ToString(CultureInfo.InvariantCulture) & ", " & CType(.Feeds(i), clsComposite).MaxCompAmt.ToString(CultureInfo.InvariantCulture) & ", " & _
                CType(.Feeds(i), clsComposite).LDC_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & CType(.Feeds(i), clsComposite).LBC_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & CType(.Feeds(i), clsComposite).DC_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & CType(.Feeds(i), clsComposite).RH_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & CType(.Feeds(i), clsComposite).GF_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & CType(.Feeds(i), clsComposite).DP_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & _
                CType(.Feeds(i), clsComposite).LDC_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & CType(.Feeds(i), clsComposite).LDC_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & CType(.Feeds(i), clsComposite).LBC_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & CType(.Feeds(i), clsComposite).LBC_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & CType(.Feeds(i), clsComposite).DC_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & CType(.Feeds(i), clsComposite).DC_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & CType(.Feeds(i), clsComposite).RH_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & CType(.Feeds(i), clsComposite).RH_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & CType(.Feeds(i), clsComposite).GF_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & CType(.Feeds(i), clsComposite).GF_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & CType(.Feeds(i), clsComposite).DP_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & CType(.Feeds(i), clsComposite).DP_Opt_Max.ToString(CultureInfo.InvariantCulture) & ")"

                        ' After this insert, the sub-composite itself is passed back into this
                        ' routine, which writes its members under its own key. The depth of the
                        ' recursion equals the nesting depth of the composites. It stops at
                        ' composites whose members include no further sub-composites.
                        FileCmd = New OleDbCommand(SQLS, FileCnx)
                        Try
                            FileCmd.ExecuteNonQuery()
                        Catch ex As Exception
                            Throw New ApplicationException(ex.Message)
                        End Try
                        '*** NOTE: must put sub-composites into the feedbank along with all of its feeds and subcomposites
                        Add_Composite_To_Feedbank(FeedLibPathName, Pwd, CType(.Feeds(i), clsComposite))
                    End If
                Next i
            End If
        End With
        Finally
            ' Once Open has succeeded, the Finally closes the connection whether the loop finishes
            ' or a statement throws.
            FileCnx.Close()
        End Try

	End Sub

#End Region

End Module
