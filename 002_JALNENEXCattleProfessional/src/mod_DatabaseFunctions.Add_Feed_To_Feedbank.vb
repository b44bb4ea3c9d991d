Imports System.Math
Imports System.Data.OleDb
Imports System.Globalization
Imports System.Data.SqlClient
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_DatabaseFunctions
    ''' <summary>
    ''' Writes one feed or composite into the feed library at FeedLibPathName and replaces any
    ''' earlier row with the same FeedName, Source, SourceID and Mill_ID. Feed must be a clsFeed or
    ''' a clsComposite. Only those two types fill the key values and set the MyFeed or MyComposite
    ''' reference that every later step reads. Single feeds also get both chemical tables and their
    ''' default amounts. Composites get default amounts and are then passed to
    ''' Add_Composite_To_Feedbank.
    ''' </summary>
    Public Sub Add_Feed_To_Feedbank(ByVal FeedLibPathName As String, ByVal Pwd As String, ByVal Feed As Object)
        ' All key and ID values start as empty strings. If Feed is neither clsFeed nor
        ' clsComposite, they stay empty and MyFeed stays Nothing. The Feeds delete then runs with
        ' four empty keys, and reading MyFeed.LastEditedBy after it throws a
        ' NullReferenceException.
        Dim Name As String = ""
        Dim Source As String = ""
        Dim SourceID As String = ""
        Dim Mill_ID As String = ""
        Dim JALNENEX_Name As String = ""
        Dim JALNENEX_SourceID As String = ""
        ' 1 January 1900 is the starting value for both dates and the value a composite takes for
        ' JALNENEX_CreateDate. The composite insert writes the same date as a literal for
        ' LabSubmissionDate.
        Dim JALNENEX_CreateDate As Date = New DateTime(1900, 1, 1)
        ' TAG_ID, the four Alt_ID values and Product_Type are filled for both kinds of feed. They
        ' are written in the shared tail that closes the Feeds insert.
        Dim TAG_ID As String = ""
        Dim Alt_ID_1 As String = ""
        Dim Alt_ID_2 As String = ""
        Dim Alt_ID_3 As String = ""
        Dim Alt_ID_4 As String = ""
        Dim Product_Type As String = ""
        Dim FeedType As String = ""
        Dim Lab As String = ""
        Dim LabSampleID As String = ""
        Dim LabSubmissionDate As DateTime = New DateTime(1900, 1, 1)
        Dim ConnectionString As String = ""
        Dim Connection As OleDbConnection
        ' A single command is reused throughout. Its connection and CommandText are reset before
        ' each execution.
        Dim Command As New OleDbCommand
        ' SQLStatement is reassigned from scratch before each statement is built. While an insert
        ' is being built, it holds only the text of that one statement.
        Dim SQLStatement As String
        Dim MyFeed As clsFeed = Nothing
        Dim MyComposite As clsComposite = Nothing
        ' IsComposite is set together with MyFeed or MyComposite and chooses which of the two
        ' references the later blocks read. The branches above never set both.
        Dim IsComposite As Boolean = False
        Dim UpdatedBy As String      ' Supports Encrypted PWD scheme
        Dim EncryptedPWD As String   ' Supports Encrypted PWD scheme
        Dim Notes As String          ' Supports Encrypted PWD scheme
        ' S holds FeedDataSource once it has been read from the object.
        Dim S As String

        ' This routine may be called with either a clsFeed or a clsComposite 
        If TypeOf Feed Is clsFeed Then
            ' Each clsFeed key and ID property is read once into a local so it can be doubled
            ' below. Prices, chemistry, lab data and default amounts are read straight from MyFeed
            ' when their statements are built.
            Name = CType(Feed, clsFeed).Name
            Source = CType(Feed, clsFeed).Source
            SourceID = CType(Feed, clsFeed).SourceID
            Mill_ID = CType(Feed, clsFeed).Mill_ID
            JALNENEX_Name = CType(Feed, clsFeed).JALNENEX_Name
            JALNENEX_SourceID = CType(Feed, clsFeed).JALNENEX_SourceID
            JALNENEX_CreateDate = CType(Feed, clsFeed).JALNENEX_CreateDate
            TAG_ID = CType(Feed, clsFeed).TAG_ID
            Alt_ID_1 = CType(Feed, clsFeed).Alt_ID_1
            Alt_ID_2 = CType(Feed, clsFeed).Alt_ID_2
            Alt_ID_3 = CType(Feed, clsFeed).Alt_ID_3
            Alt_ID_4 = CType(Feed, clsFeed).Alt_ID_4
            Product_Type = CType(Feed, clsFeed).Product_Type
            FeedType = CType(Feed, clsFeed).FeedType
            Lab = CType(Feed, clsFeed).Lab
            LabSampleID = CType(Feed, clsFeed).LabSampleID
            LabSubmissionDate = CType(Feed, clsFeed).LabSubmissionDate
            ' MyFeed and MyComposite keep a typed reference, so later steps read properties
            ' without casting Feed again.
            MyFeed = CType(Feed, clsFeed)
            IsComposite = False
        ElseIf TypeOf Feed Is clsComposite Then
            Name = CType(Feed, clsComposite).Name
            Source = CType(Feed, clsComposite).Source
            SourceID = CType(Feed, clsComposite).SourceID
            Mill_ID = CType(Feed, clsComposite).Mill_ID
            ' Composites carry no JALNENEX name, source ID or create date. The composite column
            ' list leaves those columns out, so these blanks are never written.
            JALNENEX_Name = ""
            JALNENEX_SourceID = ""
            JALNENEX_CreateDate = New Date(1900, 1, 1)
            TAG_ID = CType(Feed, clsComposite).TAG_ID
            Alt_ID_1 = CType(Feed, clsComposite).Alt_ID_1
            Alt_ID_2 = CType(Feed, clsComposite).Alt_ID_2
            Alt_ID_3 = CType(Feed, clsComposite).Alt_ID_3
            Alt_ID_4 = CType(Feed, clsComposite).Alt_ID_4
            Product_Type = CType(Feed, clsComposite).Product_Type
            ' A composite's FeedType is always "Composite", whatever the object holds. Lab and
            ' LabSampleID stay empty because they are not read from clsComposite.
            FeedType = "Composite"
            MyComposite = CType(Feed, clsComposite)
            IsComposite = True
        End If

        ' Double any apostrophes so the values can be embedded in SQL text
        Name = Replace(Name, "'", "''")
        ' For example, a Name of O'Hara becomes O''Hara, and inside the literal 'O''Hara' Jet
        ' reads it back as O'Hara. Each text-built statement below uses these doubled values, so
        ' each one must be doubled exactly once. Doubling twice would give O''''Hara and store
        ' O''Hara.
        Source = Replace(Source, "'", "''")
        SourceID = Replace(SourceID, "'", "''")
        Mill_ID = Replace(Mill_ID, "'", "''")
        JALNENEX_Name = Replace(JALNENEX_Name, "'", "''")
        JALNENEX_SourceID = Replace(JALNENEX_SourceID, "'", "''")
        TAG_ID = Replace(TAG_ID, "'", "''")
        Alt_ID_1 = Replace(Alt_ID_1, "'", "''")
        Alt_ID_2 = Replace(Alt_ID_2, "'", "''")
        Alt_ID_3 = Replace(Alt_ID_3, "'", "''")
        Alt_ID_4 = Replace(Alt_ID_4, "'", "''")
        Product_Type = Replace(Product_Type, "'", "''")
        ' FeedType is doubled as well because, for a single feed, it comes straight from the
        ' object.
        FeedType = Replace(FeedType, "'", "''")

        ' Establish Connection to database
        If Pwd <> "" Then
            ' The Jet database password is added only when Pwd is not empty. DB_Provider is placed
            ' directly before Data Source, so it must end with its own separator.
            ConnectionString = DB_Provider & "Data Source=" & FeedLibPathName & ";Jet OLEDB:Database Password=" & Pwd
        Else
            ' A Pwd of Nothing compares equal to an empty string in Visual Basic, so it also takes
            ' this branch and no password is added.
            ConnectionString = DB_Provider & "Data Source=" & FeedLibPathName
        End If
        ' One connection object serves every statement below and is reopened for each one.
        Connection = New OleDbConnection(ConnectionString)
        ' The Try begins once the connection object exists and ends with a Finally that disposes
        ' it. The connection is therefore released whether the routine completes or a statement
        ' throws, and exceptions still pass on to the caller.
        Try

        ' Delete the feed if it already exists
        SQLStatement = "DELETE FROM Feeds WHERE FeedName = '" & Name & "' AND Source = '" & Source & "' AND SourceID = '" & SourceID & "' AND Mill_ID = '" & Mill_ID & "'"
        ' FeedName, Source, SourceID and Mill_ID identify a feed in every table touched here.
        ' Every delete and insert must use these same four apostrophe-doubled values, or a later
        ' save will not remove the rows written now.
        Connection.Open()
        With Command
            .Connection = Connection
            ' Every failure reaches the caller as an ApplicationException carrying only the
            ' original message. The original exception type is not kept.
            Try
                .CommandText = SQLStatement
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try
            Try
                ' A delete that matches no row, as when a feed is saved for the first time,
                ' succeeds with zero rows affected, and the routine carries on to the insert.
                .ExecuteNonQuery()
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try
        End With
        ' The connection is opened and closed around each statement, and no transaction spans
        ' them. Each delete and insert is therefore committed as soon as it runs. If a later step
        ' throws, the earlier steps remain in the file.
        Connection.Close()

        If IsComposite = False Then
            ' These four values come from whichever typed reference was set above. UpdatedBy,
            ' EncryptedPWD and S are tested with Trim below, so a value holding only spaces counts
            ' as blank and leaves out EditedBy, PWD or FeedDataSource.
            UpdatedBy = MyFeed.LastEditedBy
            EncryptedPWD = MyFeed.Password
            Notes = MyFeed.Notes
            S = MyFeed.FeedDataSource
        Else
            UpdatedBy = MyComposite.LastEditedBy
            EncryptedPWD = MyComposite.Password
            Notes = MyComposite.Notes
            S = MyComposite.FeedDataSource
        End If
        ' Only UpdatedBy and S are doubled here. EncryptedPWD is only tested for blank. The
        ' password and notes written below are read again from the object and doubled inline.
        UpdatedBy = Replace(UpdatedBy, "'", "''")
        S = Replace(S, "'", "''")

        ' This branches on type, while later blocks branch on IsComposite. The two tests agree for
        ' the only two types that set the key values.
        If TypeOf Feed Is clsFeed Then
            ' The column list is built in pieces, and each piece must match a piece of the value
            ' list below. The JALNENEX columns, EditedBy, Density, FeedDataSource and PWD are each
            ' added here under the same test that adds their value there. If one test changes
            ' without the other, every later value shifts into the wrong column or the column and
            ' value counts no longer agree.
            SQLStatement = "INSERT INTO Feeds (FeedName, Source, SourceID, Mill_ID, JALNENEX_Name, JALNENEX_SourceID, JALNENEX_CreateDate, FeedType, LastUpdateDate, Price_LastUpdateDate, "
        Else
            ' A composite's column list starts with seven fixed columns: the four keys, FeedType
            ' and the two update dates. It has no JALNENEX columns.
            SQLStatement = "INSERT INTO Feeds (FeedName, Source, SourceID, Mill_ID, FeedType, LastUpdateDate, Price_LastUpdateDate, "
        End If

        ' A blank or Nothing LastEditedBy leaves EditedBy out of the statement altogether instead
        ' of writing an empty string.
        If Trim(UpdatedBy) <> "" Then SQLStatement = SQLStatement & "EditedBy, "
        ' Counting every piece, a single feed names 28 columns when EditedBy, FeedDataSource and
        ' PWD are all absent, and 31 when all three are present. A composite names 24 and 27. For
        ' example, a single feed with a password but no editor or data source has 10 opening
        ' columns, 5 shared ones, Density and 13 closing ones, which makes 29.
        SQLStatement = SQLStatement & "BasePrice, WorkingPrice, IndependentWorkingPrice, Display_Formula, AvailableInMill, "
        ' Density is a single-feed column only. The composite value list has no slot for it.
        If IsComposite = False Then SQLStatement = SQLStatement & " Density, "
        ' FeedDataSource is written only when it is not blank. Its value follows Density, or
        ' AvailableInMill for a composite, to match this position in the column list.
        If Trim(S) <> "" Then SQLStatement = SQLStatement & "FeedDataSource, "
        ' PWD appears in the column list only when a password is set. Otherwise it is missing from
        ' both the columns and the values.
        If Trim(EncryptedPWD) <> "" Then
            ' Both closing pieces end the column list and open the value list with VALUES(' so the
            ' next text appended must be Name, followed by its closing quote.
            SQLStatement = SQLStatement & "Purchased, Unlockable, PWD, Notes, Lab, LabSampleID, LabSubmissionDate, TAG_ID, Alt_ID_1, Alt_ID_2, Alt_ID_3, Alt_ID_4, Product_Type) VALUES('"
        Else
            SQLStatement = SQLStatement & "Purchased, Unlockable, Notes, Lab, LabSampleID, LabSubmissionDate, TAG_ID, Alt_ID_1, Alt_ID_2, Alt_ID_3, Alt_ID_4, Product_Type) VALUES('"
        End If

        ' The quote opened by VALUES(' is closed after Name. The single-feed values place the
        ' three JALNENEX values where their columns sit and end with an opening # for
        ' LastUpdateDate.
        If TypeOf Feed Is clsFeed Then
            ' Dates are wrapped in # signs. Jet reads such literals in US month/day/year order
            ' whatever the regional settings, so every date passes through To_US_Date_Format
            ' before it is wrapped. 1 January 1900 is written as #1/1/1900#.
            SQLStatement = SQLStatement & Name & "', '" & Source & "', '" & SourceID & "', '" & Mill_ID & "', '" & JALNENEX_Name & "', '" & JALNENEX_SourceID & "', #" & _
                To_US_Date_Format(JALNENEX_CreateDate) & _
                "#, '" & FeedType & "', #"
        Else
            ' The composite values skip the JALNENEX entries and also end with an opening #, which
            ' the LastUpdateDate in the next block closes.
            SQLStatement = SQLStatement & Name & "', '" & Source & "', '" & SourceID & "', '" & Mill_ID & "', '" & FeedType & "', #"
        End If

        ' Each value section mirrors the column section built above, in the same order and under
        ' the same conditions.
        If IsComposite = False Then
            ' The date text begins inside the # left open above and closes it, and
            ' Price_LastUpdateDate gets its own pair. If the end of either opening block changes
            ' without this one, a # is left unmatched.
            SQLStatement = SQLStatement & _
                To_US_Date_Format(MyFeed.LastUpdateDate) & _
                "#, #" & _
                To_US_Date_Format(MyFeed.Price_LastUpdateDate) & "#, "
            ' UpdatedBy was already doubled, so it is quoted here without another Replace.
            If Trim(UpdatedBy) <> "" Then SQLStatement = SQLStatement & "'" & UpdatedBy & "', "
            ' InvariantCulture keeps the decimal separator a period. Under a culture that uses a
            ' comma, 12.5 would print as 12,5, and Jet would read that as two values, pushing
            ' every later value one column along. The same holds for every numeric value in this
            ' routine. True and False are concatenated as the words True and False, which Jet SQL
            ' accepts as Boolean literals. For a single feed, BasePrice and WorkingPrice are both
            ' written from WorkingPrice, IndependentWorkingPrice is always True and
            ' Display_Formula is always False.
            SQLStatement = SQLStatement & MyFeed.WorkingPrice.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                         MyFeed.WorkingPrice.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                         True & ", " & _
                         False & ", " & _
                         MyFeed.Available & ", " & _
                         MyFeed.Density.ToString(Globalization.CultureInfo.InvariantCulture) & ", "
            ' The FeedDataSource value sits between Density and Purchased because that is where
            ' its column was added.
            If Trim(S) <> "" Then SQLStatement = SQLStatement & "'" & S & "', "
            If Trim(EncryptedPWD) <> "" Then
                ' With a password, the value order is Purchased, Unlockable, PWD, Notes, Lab,
                ' LabSampleID, LabSubmissionDate. Without one, only the PWD value drops out of
                ' that sequence.
                SQLStatement = SQLStatement & MyFeed.Purchased & ", " & MyFeed.Unlockable & ", '" & Replace(MyFeed.Password, "'", "''") & "', '" & Replace(MyFeed.Notes, "'", "''") & "', '" & Replace(MyFeed.Lab, "'", "''") & "', '" & Replace(MyFeed.LabSampleID, "'", "''") & "', #" & To_US_Date_Format(MyFeed.LabSubmissionDate) & "#, "
            Else
                SQLStatement = SQLStatement & MyFeed.Purchased & ", " & MyFeed.Unlockable & ", '" & Replace(MyFeed.Notes, "'", "''") & "', '" & Replace(MyFeed.Lab, "'", "''") & "', '" & Replace(MyFeed.LabSampleID, "'", "''") & "', #" & To_US_Date_Format(MyFeed.LabSubmissionDate) & "#, "
            End If

        Else
            ' Composite dates follow the same # pairing as a single feed, read from MyComposite.
            SQLStatement = SQLStatement & _
                To_US_Date_Format(MyComposite.LastUpdateDate) & _
                "#, #" & _
                To_US_Date_Format(MyComposite.Price_LastUpdateDate) & "#, "
            If Trim(UpdatedBy) <> "" Then SQLStatement = SQLStatement & "'" & UpdatedBy & "', "
            ' For a composite, BasePrice and WorkingPrice both take WorkingPrice, and
            ' IndependentWorkingPrice is always True. Display_Formula and AvailableInMill come
            ' from the composite. There is no Density value, matching the column list.
            SQLStatement = SQLStatement & MyComposite.WorkingPrice.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                         MyComposite.WorkingPrice.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                         True & ", " & _
                         MyComposite.Display_Formula & ", " & _
                         MyComposite.Available & ", "
            If Trim(S) <> "" Then SQLStatement = SQLStatement & "'" & S & "', "
            If Trim(EncryptedPWD) <> "" Then
                ' Composites write empty Lab and LabSampleID and #1/1/1900# for LabSubmissionDate.
                ' These keep the value count equal to the shared column list, since clsComposite's
                ' lab fields are never read.
                SQLStatement = SQLStatement & MyComposite.Purchased & ", " & MyComposite.Unlockable & ", '" & Replace(MyComposite.Password, "'", "''") & "', '" & Replace(MyComposite.Notes, "'", "''") & "','','',#1/1/1900#, "
            Else
                ' Without a password, the composite values drop only the PWD entry, and the blank
                ' Lab, LabSampleID and date stay. A composite with no optional columns therefore
                ' writes 24 values to match its 24 columns.
                SQLStatement = SQLStatement & MyComposite.Purchased & ", " & MyComposite.Unlockable & ", '" & Replace(MyComposite.Notes, "'", "''") & "','','',#1/1/1900#, "
            End If
        End If
        ' This tail is shared by both kinds of feed. Its six values close the VALUES list and must
        ' stay in the order of the last six columns.
        SQLStatement = SQLStatement & _
            "'" & TAG_ID & "', '" & Alt_ID_1 & "', '" & Alt_ID_2 & "', '" & Alt_ID_3 & "', '" & Alt_ID_4 & "', '" & Product_Type & "')"

        ' Insert Feed
        Connection.Open()
        With Command
            .Connection = Connection
            Try
                .CommandText = SQLStatement
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try
            Try
                ' If this insert fails, the exception leaves the routine before any chemical or
                ' default-amount rows are touched, while the Feeds delete above has already been
                ' applied.
                .ExecuteNonQuery()
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try
        End With
        Connection.Close()

        ' Only single feeds write chemical data. A composite gets no Feeds_Chemical or
        ' Feeds_Chemical_II rows from this routine.
        If IsComposite = False Then

            ' Delete the Chemical Data (FROM BOTH Chemical TABLES) as it already exists
            SQLStatement = "DELETE FROM Feeds_Chemical WHERE FeedName = '" & Name & "' AND Source = '" & Source & "' AND SourceID = '" & SourceID & "' AND Mill_ID = '" & Mill_ID & "'"
            ' Both chemical tables are cleared before either is refilled. The two tables share the
            ' same four key columns.
            Connection.Open()
            ' Feeds_Chemical is cleared first and Feeds_Chemical_II second. Neither insert runs
            ' until both deletes have succeeded.
            With Command
                .Connection = Connection
                Try
                    .CommandText = SQLStatement
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
                Try
                    .ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
            End With
            Connection.Close()

            SQLStatement = "DELETE FROM Feeds_Chemical_II WHERE FeedName = '" & Name & "' AND Source = '" & Source & "' AND SourceID = '" & SourceID & "' AND Mill_ID = '" & Mill_ID & "'"
            Connection.Open()
            With Command
                .Connection = Connection
                Try
                    .CommandText = SQLStatement
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
                Try
                    .ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
            End With
            ' Both chemical tables are now empty for this key. The two inserts below refill them
            ' in the same order.
            Connection.Close()

            ' Insert the Chemical Data (INTO BOTH Chemical TABLES) 
            SQLStatement = "INSERT INTO Feeds_Chemical " & _
            "(FeedName, Source, SourceID, Mill_ID, DM, Conc, Forage, CP, SP, NPN, ADIP, NDIP, NFC, Acetic, Propionic, Butyric, Lactic, OtherOas, Sugar, Starch, SolFiber, ADF, NDF, peNDF, Lignin, Ash," & _
            " L1_RUP_1X, Met, Lys, Arg, Thr, Leu, Ile, Val, His, Phe, Trp, Leucine, Isoleucine, Valine, EE, TFA_EE, TFA_DM, Glycerol, Pigment, C12_0, C14_0, C16_0, C16_1, C18_0, C18_1_Trans, C18_1_Cis, C18_2, C18_3, C18_4, DHA, EPA, DPA, OtherLipid," & _
            " Ca, P, Mg, K, S, Na, Cl, Fe, Zn, Cu, Mn, Se, Co, I, VitA, VitD, VitE, CHO_A1_kd, CHO_A2_kd, CHO_A3_kd, CHO_A4_kd, CHO_B1_kd, CHO_B2_kd, CHO_B3_kd, CHO_C_kd, Prot_A_kd, Prot_B1_kd, Prot_B2_kd, Prot_B3_kd, Prot_C_kd, LipolysisRate, AdjFactor," & _
            " CHO_A1_ID, CHO_A2_ID, CHO_A3_ID, CHO_A4_ID, CHO_B1_ID, CHO_B2_ID, CHO_B3_ID, CHO_C_ID, Prot_A_ID, Prot_B1_ID, Prot_B2_ID, Prot_B3_ID, Prot_C_ID, Fat_ID, C12_0_ID, C14_0_ID, C16_0_ID, C16_1_ID, C18_0_ID, C18_1_Trans_ID, C18_1_Cis_ID, C18_2_ID, C18_3_ID, C18_4_ID, DHA_ID, EPA_ID, DPA_ID, OtherLipid_ID," & _
            " Ca_BioAvail, P_BioAvail, Mg_BioAvail, K_BioAvail, S_BioAvail, Na_BioAvail, Cl_BioAvail, Fe_BioAvail, Zn_BioAvail, Cu_BioAvail, Mn_BioAvail, Se_BioAvail, Co_BioAvail, I_BioAvail, VitA_BioAvail, VitD_BioAvail, VitE_BioAvail," & _
            " Monensin, Lasalocid, Decoquinate, Yeast, Beta_Agonist, Virginiamycin, Aureomycin, Chlortetracycline, Oxytetracycline, Salinomycin, Zinc_Bacitracin, Niacin, Biotin, Choline, Chromium, Organic_Chromium, Organic_Zinc, Organic_Copper, Organic_Manganese, Organic_Selenium, Organic_Cobalt, Enzymes, Toxin_Binders, Flavor," & _
            " Inputted_DCAD1, Inputted_DCAD2, NEl_3X) " & _
            "VALUES ('" & _
                                                     Name & "', '" & _
                                                     Source & "', '" & _
                                                     SourceID & "', '" & _
                                                     Mill_ID & "', " & _
                                                     MyFeed.DM.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Conc.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Forage.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.CP.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.SP.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.NPN.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.ADIP.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.NDIP.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.NFC.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Acetic.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Propionic.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Butyric.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Lactic.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.OtherOas.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Sugar.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Starch.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.SolFiber.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.ADF.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.NDF.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.peNDF.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Lignin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Ash.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.L1_RUP_1X.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Met.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Lys.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Arg.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Thr.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Leu.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Ile.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Val.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.His.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Phe.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Trp.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Leucine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Isoleucine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Valine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.EE.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.TFA_EE.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.TFA_DM.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Glycerol.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Pigment.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.C12_0.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.C14_0.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.C16_0.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.C16_1.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.C18_0.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.C18_1_Trans.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.C18_1_Cis.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.C18_2.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.C18_3.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.C18_4.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.DHA.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.EPA.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.DPA.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.OtherLipid.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Ca.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.P.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Mg.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.K.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.S.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Na.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Cl.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Fe.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Zn.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Cu.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Mn.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Se.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Co.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.I.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.VitA.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.VitD.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.VitE.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.CHO_A1_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.CHO_A2_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.CHO_A3_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.CHO_A4_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.CHO_B1_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.CHO_B2_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.CHO_B3_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.CHO_C_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Prot_A_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Prot_B1_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Prot_B2_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Prot_B3_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Prot_C_kd.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.LipolysisRate.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.AdjFactor.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.CHO_A1_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.CHO_A2_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.CHO_A3_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.CHO_A4_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.CHO_B1_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.CHO_B2_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.CHO_B3_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.CHO_C_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Prot_A_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Prot_B1_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Prot_B2_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Prot_B3_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Prot_C_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Fat_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.C12_0_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.C14_0_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.C16_0_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.C16_1_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.C18_0_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.C18_1_Trans_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.C18_1_Cis_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.C18_2_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.C18_3_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.C18_4_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.DHA_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.EPA_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.DPA_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.OtherLipid_ID.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Ca_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.P_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Mg_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.K_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.S_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Na_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Cl_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Fe_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Zn_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Cu_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Mn_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Se_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Co_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.I_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.VitA_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.VitD_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.VitE_BioAvail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Monensin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Lasalocid.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Decoquinate.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Yeast.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Beta_Agonist.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Virginiamycin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Aureomycin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Chlortetracycline.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Oxytetracycline.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Salinomycin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Zinc_Bacitracin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Niacin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Biotin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Choline.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Chromium.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Org_Chromium.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Org_Zinc.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Org_Copper.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Org_Manganese.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Org_Selenium.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Org_Cobalt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Enzymes.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Toxin_Binders.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Flavor.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Inputted_DCAD1.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.Inputted_DCAD2.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                     MyFeed.NEl_3X.ToString(Globalization.CultureInfo.InvariantCulture) & ")"

            ' Insert Feed Chemical
            Connection.Open()
            ' The VALUES list above must follow the column list position by position. Some column
            ' names differ from the properties that feed them: Organic_Chromium through
            ' Organic_Cobalt take the Org_ properties. A new column needs its value added at
            ' exactly the same position.
            With Command
                ' In the Feeds_Chemical values, MyFeed.S is the feed's own property for the S
                ' column. It is not the local S that holds FeedDataSource.
                .Connection = Connection
                Try
                    .CommandText = SQLStatement
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
                Try
                    ' If this insert fails, both chemical tables stay empty for this feed, while
                    ' the new Feeds row remains.
                    .ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
            End With
            Connection.Close()

            ' Insert Feed Chemical continued
            SQLStatement = "INSERT INTO Feeds_Chemical_II " & _
            "(FeedName, Source, SourceID, Mill_ID, RUP, Urea, Vegetable_Fat, Animal_Protein, Inputted_NEg, Inputted_NEm, Inputted_TDN, Salt, Organic_Fe, Carotene, Beta_Carotene, Thiamine, Amprolium, Bambermycin, Fenbendazole, MGA, Neomycin_Base, Rabon, Rumatel, Tylosin, Tilmicosin, EDDI, Altosid, Clarifly, Zilpaterol, Natural_Vit_E, TSI, Gosypol, Molybdenum, Aflatoxin_B1, Aflatoxin_B2," & _
            " Aflatoxin_G1, Aflatoxin_G2, Vomitoxin, DON_3_Acetyl, DON_15_Acetyl, Zearalenone, Ochratoxin, T2, Fumonisin_B1, Fumonisin_B2, Fumonisin_B3, Mold, Ergot, Slaframine, Patulin, Citrinin, P_Avail, uNDF, dNDF_x, dStarch2, dStarch7, dNDF_In_Vitro_Hours, uNDF_For_CHO_C, dNDF_12HR, dNDF_30HR, dNDF_72HR, dNDF_120HR, dNDF_240HR," & _
            " Use_UN_Ross, RUN_Ross, IUN_Ross, CP_NPN, BMD, Sulfamethazine, Laidlomycin, Poloxalene, Ractopamine, Menadione, Vit_C, Riboflavin, PantothenicAcid, Pyridoxine, FolicAcid, Vit_B12, Calibrate_Starch, Calibrate_Fiber, GPN, FPN) " & _
            "VALUES ('" & _
                                                      Name & "', '" & _
                                                      Source & "', '" & _
                                                      SourceID & "', '" & _
                                                      Mill_ID & "', " & _
                                                      MyFeed.Inputted_RUP.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Urea.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Vegetable_Fat.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Animal_Protein.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Inputted_NEg.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Inputted_NEm.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Inputted_TDN.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Salt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Organic_Fe.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Carotene.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Beta_Carotene.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Thiamine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Amprolium.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Bambermycin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Fenbendazole.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.MGA.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Neomycin_Base.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Rabon.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Rumatel.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Tylosin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Tilmicosin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.EDDI.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Altosid.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Clarifly.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Zilpaterol.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Natural_Vit_E.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.TSI.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Gosypol.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Molybdenum.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Aflatoxin_B1.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Aflatoxin_B2.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Aflatoxin_G1.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Aflatoxin_G2.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Vomitoxin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.DON_3_Acetyl.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.DON_15_Acetyl.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Zearalenone.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Ochratoxin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.T2.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Fumonisin_B1.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Fumonisin_B2.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Fumonisin_B3.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Mold.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Ergot.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Slaframine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Patulin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Citrinin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.P_Avail.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.uNDF.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.dNDF_x.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.dStarch2.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.dStarch7.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.dNDF_In_Vitro_Hours.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.uNDF_For_CHO_C.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.dNDF_12HR.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.dNDF_30HR.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.dNDF_72HR.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.dNDF_120HR.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.dNDF_240HR.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Use_UN_Ross.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.RUN_Ross.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.IUN_Ross.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.CP_NPN.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.BMD.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Sulfamethazine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Laidlomycin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Poloxalene.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Ractopamine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Menadione.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Vit_C.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Riboflavin.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.PantothenicAcid.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Pyridoxine.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.FolicAcid.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Vit_B12.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Calibrate_Starch.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.Calibrate_Fiber.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.GPN.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.FPN.ToString(Globalization.CultureInfo.InvariantCulture) & ")"

            ' Insert Feed Chemical continued
            Connection.Open()
            ' The same position-by-position rule applies to Feeds_Chemical_II. Its RUP column
            ' takes Inputted_RUP, not a property named RUP.
            With Command
                .Connection = Connection
                Try
                    .CommandText = SQLStatement
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
                Try
                    ' A failure here leaves Feeds_Chemical filled and Feeds_Chemical_II empty for
                    ' this feed.
                    .ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
            End With
            Connection.Close()

            ' Delete the Default amounts as it already exists
            SQLStatement = "DELETE FROM Feeds_DefaultJalnenex WHERE FeedName = '" & Name & "' AND Source = '" & Source & "' AND SourceID = '" & SourceID & "' AND Mill_ID = '" & Mill_ID & "'"
            ' Default amounts follow the same pattern as the chemical data: the old row for this
            ' key goes first, then the new row is inserted.
            Connection.Open()
            ' The default amounts are written last for a single feed. If any earlier statement
            ' throws, this delete never runs and the previous default amounts for this key remain.
            With Command
                .Connection = Connection
                Try
                    .CommandText = SQLStatement
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
                Try
                    .ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
            End With
            Connection.Close()

            ' Insert the Default Amounts
            SQLStatement = "INSERT INTO Feeds_DefaultJalnenex " & _
            "(FeedName, Source, SourceID, Mill_ID, MinCompAmt, MaxCompAmt, LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt, LDC_Opt_Min, LDC_Opt_Max, LBC_Opt_Min, LBC_Opt_Max, DC_Opt_Min, DC_Opt_Max, RH_Opt_Min, RH_Opt_Max, GF_Opt_Min, GF_Opt_Max, DP_Opt_Min, DP_Opt_Max) " & _
            "VALUES ('" & Name & "', '" & Source & "', '" & SourceID & "', '" & Mill_ID & "', " & MyFeed.MinCompAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyFeed.MaxCompAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.LDC_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyFeed.LBC_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyFeed.DC_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyFeed.RH_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyFeed.GF_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyFeed.DP_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyFeed.LDC_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyFeed.LDC_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyFeed.LBC_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyFeed.LBC_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyFeed.DC_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyFeed.DC_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyFeed.RH_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyFeed.RH_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyFeed.GF_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyFeed.GF_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyFeed.DP_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyFeed.DP_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ")"

            ' Insert the Default Amounts
            Connection.Open()
            ' The statement above writes 24 values: the 4 key columns, MinCompAmt and MaxCompAmt,
            ' 6 default amounts, and 12 optimizer limits (a min and a max for each of LDC, LBC,
            ' DC, RH, GF and DP).
            With Command
                .Connection = Connection
                Try
                    .CommandText = SQLStatement
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
                Try
                    ' After a failure here, the feed has no Feeds_DefaultJalnenex row, because the
                    ' delete above has already run.
                    .ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
            End With
            Connection.Close()
        Else
            ' Delete the Default amounts as it already exists
            Dim DeleteCommand As New OleDbCommand("DELETE FROM Feeds_DefaultJalnenex WHERE FeedName = ? AND Source = ? AND SourceID = ? AND Mill_ID = ?", Connection)
            ' OleDb binds ? placeholders by position and ignores the @ names, so these four calls
            ' must stay in the order of the WHERE clause. The values go in undoubled because a
            ' parameter is not embedded in the SQL text. A Name of O'Hara is passed as O'Hara and
            ' matches the O'Hara stored by the text insert from O''Hara. If(..., "") turns a
            ' Nothing property into an empty string.
            DeleteCommand.Parameters.AddWithValue("@FeedName", If(MyComposite.Name, ""))
            DeleteCommand.Parameters.AddWithValue("@Source", If(MyComposite.Source, ""))
            DeleteCommand.Parameters.AddWithValue("@SourceID", If(MyComposite.SourceID, ""))
            DeleteCommand.Parameters.AddWithValue("@Mill_ID", If(MyComposite.Mill_ID, ""))
            Connection.Open()
            Try
                DeleteCommand.ExecuteNonQuery()
            Catch ex As Exception
                Throw New ApplicationException(ex.Message)
            End Try
            Connection.Close()

            ' Composite default amounts
            SQLStatement = "INSERT INTO Feeds_DefaultJalnenex " & _
            "(FeedName, Source, SourceID, Mill_ID, MinCompAmt, MaxCompAmt, LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt, LDC_Opt_Min, LDC_Opt_Max, LBC_Opt_Min, LBC_Opt_Max, DC_Opt_Min, DC_Opt_Max, RH_Opt_Min, RH_Opt_Max, GF_Opt_Min, GF_Opt_Max, DP_Opt_Min, DP_Opt_Max) " & _
            "VALUES ('" & Name & "', '" & Source & "', '" & SourceID & "', '" & Mill_ID & "', " & MyComposite.MinCompAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyComposite.MaxCompAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyComposite.LDC_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyComposite.LBC_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyComposite.DC_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyComposite.RH_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyComposite.GF_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyComposite.DP_DefaultAmt.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & _
                                                      MyComposite.LDC_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyComposite.LDC_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyComposite.LBC_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyComposite.LBC_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyComposite.DC_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyComposite.DC_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyComposite.RH_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyComposite.RH_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyComposite.GF_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyComposite.GF_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyComposite.DP_Opt_Min.ToString(Globalization.CultureInfo.InvariantCulture) & ", " & MyComposite.DP_Opt_Max.ToString(Globalization.CultureInfo.InvariantCulture) & ")"

            ' Insert the Default Amounts
            Connection.Open()
            ' Composite default amounts use the same 24-column layout as single feeds, read from
            ' MyComposite.
            With Command
                ' The insert uses the doubled Name, Source, SourceID and Mill_ID. These name the
                ' same row the parameterized delete matched with the undoubled values.
                .Connection = Connection
                Try
                    .CommandText = SQLStatement
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
                Try
                    ' A failure here leaves the composite's Feeds row written and its default
                    ' amounts removed, and Add_Composite_To_Feedbank is never reached.
                    .ExecuteNonQuery()
                Catch ex As Exception
                    Throw New ApplicationException(ex.Message)
                End Try
            End With
            ' The connection is closed before Add_Composite_To_Feedbank runs. That routine
            ' receives the path and password, not this connection.
            Connection.Close()

            ' Add the Composite
            Add_Composite_To_Feedbank(FeedLibPathName, Pwd, MyComposite)
        End If
        Finally
            ' Dispose runs on every path. If a statement threw while the connection was open,
            ' disposing also closes it.
            Connection.Dispose()
        End Try
        ' DoEvents lets the Windows Forms message loop handle queued messages, such as repaints,
        ' after the run of database calls. Any queued UI event handlers can also run before this
        ' routine returns.
        Application.DoEvents()
    End Sub

End Module
