Partial Module mod_Output_DB_Functions

    ''' <summary>
    ''' Writes one ingredient feed of a composite as five rows: CompositeFeeds, then
    ''' CompositeFeedData1 to CompositeFeedData4. Each row carries the same key: composite name,
    ''' source, SourceID and Mill_ID, then feed name, source, SourceID and Mill_ID, then
    ''' CaptureDate. Cmd must already have an open connection. Its CommandText is overwritten by
    ''' each statement, so it holds the last INSERT when this method returns.
    ''' </summary>
    Public Sub Capture_Composite_Singleton_Feed(ByVal Cmd As OleDb.OleDbCommand, _
                                                ByVal Comp As JALNENEX.Cattle_Class_Library.clsComposite, _
                                                ByVal newFd As JALNENEX.Cattle_Class_Library.clsFeed, _
                                                ByVal CaptureDate As Date)
        'Add composite record and feed records to DB
        'Includes the feed association info

        With Comp
            ' The composite's key values are copied out before the inner With. Inside it, .Name
            ' would give the feed's name instead. The four CompositeFeedData inserts use these
            ' locals to fill the composite half of each row's key.
            Dim Comp_Name As String = .Name
            ' The composite's Source fills the column named plain Source in all five tables, while
            ' the feed's Source goes to FeedSource, so the composite half of the key carries no
            ' prefix in its column names. Like the other key values, the raw text is kept in this
            ' local. Apostrophes are doubled only where the value is placed into SQL, so the local
            ' can be compared or reused without undoing any escaping.
            Dim Comp_Source As String = .Source
            ' SourceID is held as a String and is written inside single quotes in every insert, so
            ' a value such as 42 reaches the statement as the text literal '42', not as a number.
            ' An apostrophe is doubled at the point of use. A SourceID of A'1 becomes 'A''1' in
            ' the SQL, which the database stores as A'1. Because the escaping happens at each use
            ' site, this local must keep the unescaped value.
            Dim Comp_SourceID As String = .SourceID
            ' Mill_ID completes the composite's four-part identity. All five inserts write it next
            ' to the composite name, source and SourceID.
            Dim Comp_Mill_ID As String = .Mill_ID

            ' The feed's four identity values (Name, Source, SourceID, Mill_ID) fill the FeedName,
            ' FeedSource, FeedSourceID and FeedMill_ID columns of each of the five rows. With the
            ' composite's four values and CaptureDate, they form the nine leading columns that
            ' every INSERT below writes in the same order. A query that joins these tables for one
            ' feed of one composite has to match all nine.
            Dim FeedName As String = newFd.Name
            Dim FeedSource As String = newFd.Source
            Dim FeedSourceID As String = newFd.SourceID
            Dim FeedMill_ID As String = newFd.Mill_ID

            Dim DMper As Single
            Dim FdIndex As Integer
            ' From here to the matching End With, a leading dot names the feed, not the composite.
            ' Composite values must come from the Comp_ locals or be written as Comp.Name and
            ' similar.
            With newFd
                ' The data source is copied to a local so an empty value can be replaced without
                ' changing the feed object.
                Dim FeedDataSource As String = .FeedDataSource
                ' An empty data source is stored as a single space, so this column never receives
                ' a zero-length string. The padding applies to the local copy only; the feed
                ' object is not changed.
                If FeedDataSource = "" Then FeedDataSource = " "
                ' The formatted text goes between # delimiters, the Access SQL date literal
                ' syntax. Any dots in it become slashes, so the literal always uses slash
                ' separators.
                Dim LastUpdateDate As String = To_US_Date_Format(.LastUpdateDate)
                ' String.Replace returns a new string and leaves its source unchanged, so the
                ' result must be assigned back to LastUpdateDate; without the assignment any dots
                ' would stay in the literal. Text with no dots passes through unchanged. Inside
                ' the With block, the bare name LastUpdateDate is this local String, while
                ' .LastUpdateDate is the feed's Date property. Only the leading dot tells them
                ' apart, so dropping or adding a dot while editing silently switches between the
                ' formatted text and the raw property.
                LastUpdateDate = LastUpdateDate.Replace(".", "/")
                ' The price update date gets the same treatment as LastUpdateDate: formatted, then
                ' dots replaced by slashes before it goes between # delimiters.
                Dim Price_LastUpdateDate As String = To_US_Date_Format(.Price_LastUpdateDate)
                ' As with LastUpdateDate, only the leading dot separates this local from the
                ' feed's .Price_LastUpdateDate property. Both formatted strings are built once
                ' here and reused by whichever CompositeFeeds branch runs. CaptureDate is handled
                ' differently: each of the five statements calls To_US_Date_Format(CaptureDate)
                ' inline and places its output between # marks with no dot replacement. A change
                ' to how dates are prepared therefore has to be made in those five places as well
                ' as in these two locals.
                Price_LastUpdateDate = Price_LastUpdateDate.Replace(".", "/")

                'CompositeFeeds DB record insert
                Dim myInsertQuery As String
                ' The two INSERT statements differ only in the PWD column and its value. With no
                ' password, PWD is left out and the new row takes the table's default for that
                ' column. When a column is added or removed, change both branches and keep each
                ' column list in the same order as its VALUES list.
                If .Password <> "" Then
                    ' Every numeric value is written with InvariantCulture, so the decimal
                    ' separator is always a period. In a comma-decimal locale, 12.5 would
                    ' otherwise print as 12,5. That would add an extra item to the comma-separated
                    ' VALUES list and misalign every value after it.
                    myInsertQuery = "INSERT INTO CompositeFeeds (" & _
                        "CompositeName, " & _
                        "Source, " & _
                        "SourceID, " & _
                        "Mill_ID, " & _
                        "FeedName, " & _
                        "FeedSource, " & _
                        "FeedSourceID, " & _
                        "FeedMill_ID, " & _
                        "CaptureDate, " & _
                        "DMper, " & _
                        "FdIndex, " & _
                        "IsComposite, " & _
                        "WorkingPrice, " & _
                        "IndependentWorkingPrice, " & _
                        "Unlockable, " & _
                        "LastUpdateDate, " & _
                        "LastEditedBy, " & _
                        "Price_LastUpdateDate, " & _
                        "PWD, " & _
                        "Notes, " & _
                        "MinCompAmt, " & _
                        "MaxCompAmt, " & _
                        "LDC_DefaultAmt, " & _
                        "LBC_DefaultAmt, " & _
                        "DC_DefaultAmt, " & _
                        "RH_DefaultAmt, " & _
                        "GF_DefaultAmt, " & _
                        "DP_DefaultAmt, " & _
                        "LDC_Opt_Min, " & _
                        "LDC_Opt_Max, " & _
                        "LBC_Opt_Min, " & _
                        "LBC_Opt_Max, " & _
                        "DC_Opt_Min, " & _
                        "DC_Opt_Max, " & _
                        "RH_Opt_Min, " & _
                        "RH_Opt_Max, " & _
                        "GF_Opt_Min, " & _
                        "GF_Opt_Max, " & _
                        "DP_Opt_Min, " & _
                        "DP_Opt_Max" & _
                        ") VALUES (" & _
                        "'" & Replace(Comp.Name, "'", "''") & "', " & _
                        "'" & Replace(Comp.Source, "'", "''") & "', " & _
                        "'" & Replace(Comp.SourceID, "'", "''") & "', " & _
                        "'" & Replace(Comp.Mill_ID, "'", "''") & "', " & _
                        "'" & Replace(.Name, "'", "''") & "', " & _
                        "'" & Replace(.Source, "'", "''") & "', " & _
                        "'" & Replace(.SourceID, "'", "''") & "', " & _
                        "'" & Replace(.Mill_ID, "'", "''") & "', #" & _
                        To_US_Date_Format(CaptureDate) & "#, " & _
                        DMper.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        FdIndex.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        False & ", " & _
                        .WorkingPrice.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .IndependentWorkingPrice & ", " & _
                        .Unlockable & ", #" & _
                        LastUpdateDate & "#, '" & _
                        Replace(.LastEditedBy, "'", "''") & "', #" & _
                        Price_LastUpdateDate & "#, '" & _
                        Replace(.Password, "'", "''") & "', '" & _
                        Replace(.Notes, "'", "''") & "', " & _
                        .MinCompAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .MaxCompAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .LDC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .LBC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .DC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .RH_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .GF_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .DP_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .LDC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .LDC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .LBC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .LBC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .DC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .DC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .RH_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .RH_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .GF_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .GF_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .DP_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .DP_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                Else
                    ' Without a password the PWD column is omitted. The remaining columns and
                    ' values match the branch above one for one, so the two lists must be edited
                    ' together.
                    myInsertQuery = "INSERT INTO CompositeFeeds (" & _
                        "CompositeName, " & _
                        "Source, " & _
                        "SourceID, " & _
                        "Mill_ID, " & _
                        "FeedName, " & _
                        "FeedSource, " & _
                        "FeedSourceID, " & _
                        "FeedMill_ID, " & _
                        "CaptureDate, " & _
                        "DMper, " & _
                        "FdIndex, " & _
                        "IsComposite, " & _
                        "WorkingPrice, " & _
                        "IndependentWorkingPrice, " & _
                        "Unlockable, " & _
                        "LastUpdateDate, " & _
                        "LastEditedBy, " & _
                        "Price_LastUpdateDate, " & _
                        "Notes, " & _
                        "MinCompAmt, " & _
                        "MaxCompAmt, " & _
                        "LDC_DefaultAmt, " & _
                        "LBC_DefaultAmt, " & _
                        "DC_DefaultAmt, " & _
                        "RH_DefaultAmt, " & _
                        "GF_DefaultAmt, " & _
                        "DP_DefaultAmt, " & _
                        "LDC_Opt_Min, " & _
                        "LDC_Opt_Max, " & _
                        "LBC_Opt_Min, " & _
                        "LBC_Opt_Max, " & _
                        "DC_Opt_Min, " & _
                        "DC_Opt_Max, " & _
                        "RH_Opt_Min, " & _
                        "RH_Opt_Max, " & _
                        "GF_Opt_Min, " & _
                        "GF_Opt_Max, " & _
                        "DP_Opt_Min, " & _
                        "DP_Opt_Max" & _
                        ") VALUES (" & _
                        "'" & Replace(Comp.Name, "'", "''") & "', " & _
                        "'" & Replace(Comp.Source, "'", "''") & "', " & _
                        "'" & Replace(Comp.SourceID, "'", "''") & "', " & _
                        "'" & Replace(Comp.Mill_ID, "'", "''") & "', " & _
                        "'" & Replace(.Name, "'", "''") & "', " & _
                        "'" & Replace(.Source, "'", "''") & "', " & _
                        "'" & Replace(.SourceID, "'", "''") & "', " & _
                        "'" & Replace(.Mill_ID, "'", "''") & "', #" & _
                        To_US_Date_Format(CaptureDate) & "#, " & _
                        DMper.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        FdIndex.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        False & ", " & _
                        .WorkingPrice.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .IndependentWorkingPrice & ", " & _
                        .Unlockable & ", #" & _
                        LastUpdateDate & "#, '" & _
                        Replace(.LastEditedBy, "'", "''") & "', #" & _
                        Price_LastUpdateDate & "#, '" & _
                        Replace(.Notes, "'", "''") & "', " & _
                        .MinCompAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .MaxCompAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .LDC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .LBC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .DC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .RH_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .GF_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .DP_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .LDC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .LDC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .LBC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .LBC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .DC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .DC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .RH_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .RH_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .GF_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .GF_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .DP_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                        .DP_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                End If
                ' CaptureDate is formatted separately in every statement, but always from the same
                ' parameter. All five rows therefore carry an identical capture date and can be
                ' matched on it with the eight name and ID fields.
                Cmd.CommandText = myInsertQuery

                ' Each statement runs on its own. If a later insert fails, rows written by the
                ' earlier ones are not removed here. Any rollback depends on a transaction the
                ' caller has attached to Cmd.
                Try
                    ' This first execution writes the CompositeFeeds row built by whichever branch
                    ' matched the Password test. Because it runs before the four data inserts, the
                    ' rows left behind when this method stops on an error always include the
                    ' CompositeFeeds row, never data rows alone. The row count that
                    ' ExecuteNonQuery returns is discarded; a single-row INSERT ... VALUES either
                    ' adds its row or raises an error. If Cmd's connection is not open,
                    ' OleDbCommand throws InvalidOperationException here, and the Catch below
                    ' wraps that the same way as a database error.
                    Cmd.ExecuteNonQuery()
                Catch ex As Exception
                    ' Callers receive an ApplicationException built from the provider's message
                    ' text only. The original exception object is not passed along.
                    Throw New ApplicationException("Error: " & ex.Message)
                End Try

                ' CompositeFeedData1 holds the feed's type, pricing flags, density and data
                ' source. Only FeedType and FeedDataSource are quoted and escaped. The other
                ' values go in as bare literals, so their text form must be valid SQL on its own.
                myInsertQuery = "INSERT INTO CompositeFeedData1 (" & _
                    "CompositeName, " & _
                    "Source, " & _
                    "SourceID, " & _
                    "Mill_ID, " & _
                    "FeedName, " & _
                    "FeedSource, " & _
                    "FeedSourceID, " & _
                    "FeedMill_ID, " & _
                    "CaptureDate, " & _
                    "FeedType, " & _
                    "VaryDM, " & _
                    "BasePrice, " & _
                    "Purchased, " & _
                    "OnFarm, " & _
                    "Available, " & _
                    "Density, " & _
                    "FeedDataSource" & _
                    ") VALUES (" & _
                    "'" & Replace(Comp_Name, "'", "''") & "', " & _
                    "'" & Replace(Comp_Source, "'", "''") & "', " & _
                    "'" & Replace(Comp_SourceID, "'", "''") & "', " & _
                    "'" & Replace(Comp_Mill_ID, "'", "''") & "', " & _
                    "'" & Replace(.Name, "'", "''") & "', " & _
                    "'" & Replace(.Source, "'", "''") & "', " & _
                    "'" & Replace(.SourceID, "'", "''") & "', " & _
                    "'" & Replace(.Mill_ID, "'", "''") & "', #" & _
                    To_US_Date_Format(CaptureDate) & "#, '" & _
                    Replace(.FeedType, "'", "''") & "', " & _
                    .VaryDM & ", " & _
                    .BasePrice.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Purchased & ", " & _
                    .OnFarm & ", " & _
                    .Available & ", " & _
                    .Density.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", '" & _
                    Replace(FeedDataSource, "'", "''") & "')"
                ' This statement reuses the same command object, replacing the CompositeFeeds
                ' insert that has already run.
                Cmd.CommandText = myInsertQuery

                ' A failure here leaves the CompositeFeeds row in place. The error is rethrown as
                ' an ApplicationException carrying only the message.
                Try
                    ' This runs the CompositeFeedData1 text, which has just replaced the
                    ' CompositeFeeds statement. The statement lists 17 columns and 17 values: the
                    ' nine key values, then eight feed values. Its key comes from the Comp_
                    ' locals, while CompositeFeeds read Comp.Name and the rest directly. Both give
                    ' the same text because this method only reads the composite object. An empty
                    ' FeedDataSource appears here as the literal ' ', so a reader that tests this
                    ' column for emptiness has to trim it first.
                    Cmd.ExecuteNonQuery()
                Catch ex As Exception
                    ' Throw leaves both With blocks and the method at once, so none of the inserts
                    ' after this one is attempted. Cmd.CommandText still holds the statement that
                    ' failed, so a caller that catches the exception can read it to see which
                    ' table was being written. The new message is the provider's text with Error:
                    ' in front. A provider message X therefore arrives as Error: X, and the
                    ' message itself does not name the table.
                    Throw New ApplicationException("Error: " & ex.Message)
                End Try

                ' CompositeFeedData2 holds the chemical composition, fatty acid profile,
                ' carbohydrate and protein fraction rates with their _ID values, and NEl_3X. The
                ' insert is positional: each value must stay at the same index as its column name.
                ' Adding a field means inserting it at the same place in both lists.
                myInsertQuery = "INSERT INTO CompositeFeedData2 (" & _
                    "CompositeName, " & _
                    "Source, " & _
                    "SourceID, " & _
                    "Mill_ID, " & _
                    "FeedName, " & _
                    "FeedSource, " & _
                    "FeedSourceID, " & _
                    "FeedMill_ID, " & _
                    "CaptureDate, " & _
                    "DM, " & _
                    "Conc, " & _
                    "Forage, " & _
                    "CP, " & _
                    "SP, " & _
                    "NPN, " & _
                    "ADIP, " & _
                    "NDIP, " & _
                    "NFC, " & _
                    "Acetic, " & _
                    "Propionic, " & _
                    "Butyric, " & _
                    "Lactic, " & _
                    "OtherOAs, " & _
                    "Sugar, " & _
                    "Starch, " & _
                    "SolFiber, " & _
                    "ADF, " & _
                    "NDF, " & _
                    "peNDF, " & _
                    "Lignin, " & _
                    "Ash, " & _
                    "L1_RUP_1X, " & _
                    "EE, " & _
                    "TFA_EE, " & _
                    "TFA_DM, " & _
                    "Glycerol, " & _
                    "Pigment, " & _
                    "C12_0, " & _
                    "C14_0, " & _
                    "C16_0, " & _
                    "C16_1, " & _
                    "C18_0, " & _
                    "C18_1_Trans, " & _
                    "C18_1_Cis, " & _
                    "C18_2, " & _
                    "C18_3, " & _
                    "OtherLipid, " & _
                    "CHO_A1_kd, " & _
                    "CHO_A2_kd, " & _
                    "CHO_A3_kd, " & _
                    "CHO_A4_kd, " & _
                    "CHO_B1_kd, " & _
                    "CHO_B2_kd, " & _
                    "CHO_B3_kd, " & _
                    "CHO_C_kd, " & _
                    "Prot_A_kd, " & _
                    "Prot_B1_kd, " & _
                    "Prot_B2_kd, " & _
                    "Prot_B3_kd, " & _
                    "Prot_C_kd, " & _
                    "LipolysisRate, " & _
                    "AdjFactor, " & _
                    "CHO_A1_ID, " & _
                    "CHO_A2_ID, " & _
                    "CHO_A3_ID, " & _
                    "CHO_A4_ID, " & _
                    "CHO_B1_ID, " & _
                    "CHO_B2_ID, " & _
                    "CHO_B3_ID, " & _
                    "CHO_C_ID, " & _
                    "Prot_A_ID, " & _
                    "Prot_B1_ID, " & _
                    "Prot_B2_ID, " & _
                    "Prot_B3_ID, " & _
                    "Prot_C_ID, " & _
                    "Fat_ID, " & _
                    "Ash_ID, " & _
                    "C12_0_ID, " & _
                    "C14_0_ID, " & _
                    "C16_0_ID, " & _
                    "C16_1_ID, " & _
                    "C18_0_ID, " & _
                    "C18_1_Trans_ID, " & _
                    "C18_1_Cis_ID, " & _
                    "C18_2_ID, " & _
                    "C18_3_ID, " & _
                    "OtherLipid_ID, " & _
                    "NEl_3X" & _
                    ") VALUES (" & _
                    "'" & Replace(Comp_Name, "'", "''") & "', " & _
                    "'" & Replace(Comp_Source, "'", "''") & "', " & _
                    "'" & Replace(Comp_SourceID, "'", "''") & "', " & _
                    "'" & Replace(Comp_Mill_ID, "'", "''") & "', " & _
                    "'" & Replace(.Name, "'", "''") & "', " & _
                    "'" & Replace(.Source, "'", "''") & "', " & _
                    "'" & Replace(.SourceID, "'", "''") & "', " & _
                    "'" & Replace(.Mill_ID, "'", "''") & "', #" & _
                    To_US_Date_Format(CaptureDate) & "#, " & _
                    .DM.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Conc.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Forage.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .CP.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .SP.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .NPN.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .ADIP.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .NDIP.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .NFC.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Acetic.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Propionic.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Butyric.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Lactic.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .OtherOAs.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Sugar.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Starch.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .SolFiber.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .ADF.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .NDF.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .peNDF.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Lignin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Ash.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .L1_RUP_1X.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .EE.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .TFA_EE.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .TFA_DM.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Glycerol.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Pigment.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .C12_0.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .C14_0.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .C16_0.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .C16_1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .C18_0.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .C18_1_Trans.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .C18_1_Cis.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .C18_2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .C18_3.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .OtherLipid.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .CHO_A1_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .CHO_A2_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .CHO_A3_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .CHO_A4_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .CHO_B1_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .CHO_B2_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .CHO_B3_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .CHO_C_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Prot_A_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Prot_B1_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Prot_B2_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Prot_B3_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Prot_C_kd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .LipolysisRate.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .AdjFactor.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .CHO_A1_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .CHO_A2_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .CHO_A3_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .CHO_A4_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .CHO_B1_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .CHO_B2_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .CHO_B3_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .CHO_C_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Prot_A_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Prot_B1_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Prot_B2_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Prot_B3_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Prot_C_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Fat_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Ash_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .C12_0_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .C14_0_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .C16_0_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .C16_1_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .C18_0_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .C18_1_Trans_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .C18_1_Cis_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .C18_2_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .C18_3_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .OtherLipid_ID.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .NEl_3X.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                ' The CompositeFeedData2 text replaces the previous statement on the shared
                ' command.
                Cmd.CommandText = myInsertQuery

                ' A failure here leaves the CompositeFeeds and CompositeFeedData1 rows already
                ' written.
                Try
                    ' This executes the CompositeFeedData2 statement, the third row for this feed.
                    ' Every value after the date, including the _ID columns and NEl_3X, goes
                    ' through ToString with InvariantCulture, so no part of this row's text varies
                    ' with the thread's culture. The nine key values match those of the two rows
                    ' already written, which lets the three rows be joined on them.
                    Cmd.ExecuteNonQuery()
                Catch ex As Exception
                    ' Catch ex As Exception takes every exception type that ExecuteNonQuery
                    ' raises, OleDbException included. Each one reaches the caller as the same
                    ' ApplicationException type. Code above this method that branches on
                    ' OleDbException, or reads its Errors collection or error codes, will not see
                    ' them, because only the message text survives the rewrap.
                    Throw New ApplicationException("Error: " & ex.Message)
                End Try

                ' CompositeFeedData3 holds minerals, vitamins, amino acids, bioavailability
                ' values, additives and the two inputted DCAD values. The same positional rule
                ' applies, so column and value lists must grow together.
                myInsertQuery = "INSERT INTO CompositeFeedData3 (" & _
                    "CompositeName, " & _
                    "Source, " & _
                    "SourceID, " & _
                    "Mill_ID, " & _
                    "FeedName, " & _
                    "FeedSource, " & _
                    "FeedSourceID, " & _
                    "FeedMill_ID, " & _
                    "CaptureDate, " & _
                    "Ca, " & _
                    "P, " & _
                    "Mg, " & _
                    "K, " & _
                    "S, " & _
                    "Na, " & _
                    "Cl, " & _
                    "Fe, " & _
                    "Zn, " & _
                    "Cu, " & _
                    "Mn, " & _
                    "Se, " & _
                    "Co, " & _
                    "I, " & _
                    "VitA, " & _
                    "VitD, " & _
                    "VitE, " & _
                    "Met, " & _
                    "Lys, " & _
                    "Arg, " & _
                    "Thr, " & _
                    "Leu, " & _
                    "Ile, " & _
                    "Val, " & _
                    "His, " & _
                    "Phe, " & _
                    "Trp, " & _
                    "Leucine, " & _
                    "Isoleucine, " & _
                    "Valine, " & _
                    "Ca_BioAvail, " & _
                    "P_BioAvail, " & _
                    "Mg_BioAvail, " & _
                    "K_BioAvail, " & _
                    "S_BioAvail, " & _
                    "Na_BioAvail, " & _
                    "Cl_BioAvail, " & _
                    "Fe_BioAvail, " & _
                    "Zn_BioAvail, " & _
                    "Cu_BioAvail, " & _
                    "Mn_BioAvail, " & _
                    "Se_BioAvail, " & _
                    "Co_BioAvail, " & _
                    "I_BioAvail, " & _
                    "VitA_BioAvail, " & _
                    "VitD_BioAvail, " & _
                    "VitE_BioAvail, " & _
                    "Monensin, " & _
                    "Lasalocid, " & _
                    "Decoquinate, " & _
                    "Yeast, " & _
                    "Beta_Agonist, " & _
                    "Virginiamycin, " & _
                    "Aureomycin, " & _
                    "Chlortetracycline, " & _
                    "Oxytetracycline, " & _
                    "Salinomycin, " & _
                    "Zinc_Bacitracin, " & _
                    "Niacin, " & _
                    "Biotin, " & _
                    "Choline, " & _
                    "Chromium, " & _
                    "Org_Chromium, " & _
                    "Org_Zinc, " & _
                    "Org_Copper, " & _
                    "Org_Manganese, " & _
                    "Org_Selenium, " & _
                    "Org_Cobalt, " & _
                    "Enzymes, " & _
                    "Toxin_Binders, " & _
                    "Flavor, " & _
                    "Inputted_DCAD1, " & _
                    "Inputted_DCAD2" & _
                    ") VALUES (" & _
                    "'" & Replace(Comp_Name, "'", "''") & "', " & _
                    "'" & Replace(Comp_Source, "'", "''") & "', " & _
                    "'" & Replace(Comp_SourceID, "'", "''") & "', " & _
                    "'" & Replace(Comp_Mill_ID, "'", "''") & "', " & _
                    "'" & Replace(.Name, "'", "''") & "', " & _
                    "'" & Replace(.Source, "'", "''") & "', " & _
                    "'" & Replace(.SourceID, "'", "''") & "', " & _
                    "'" & Replace(.Mill_ID, "'", "''") & "', #" & _
                    To_US_Date_Format(CaptureDate) & "#, " & _
                    .Ca.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .P.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Mg.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .K.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .S.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Na.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Cl.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Fe.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Zn.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Cu.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Mn.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Se.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Co.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .I.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .VitA.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .VitD.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .VitE.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Met.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Lys.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Arg.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Thr.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Leu.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Ile.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Val.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .His.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Phe.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Trp.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Leucine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Isoleucine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Valine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Ca_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .P_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Mg_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .K_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .S_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Na_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Cl_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Fe_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Zn_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Cu_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Mn_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Se_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Co_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .I_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .VitA_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .VitD_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .VitE_BioAvail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Monensin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Lasalocid.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Decoquinate.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Yeast.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Beta_Agonist.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Virginiamycin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Aureomycin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Chlortetracycline.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Oxytetracycline.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Salinomycin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Zinc_Bacitracin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Niacin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Biotin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Choline.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Chromium.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Org_Chromium.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Org_Zinc.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Org_Copper.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Org_Manganese.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Org_Selenium.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Org_Cobalt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Enzymes.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Toxin_Binders.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Flavor.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & _
                    .Inputted_DCAD1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Inputted_DCAD2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                ' The CompositeFeedData3 text replaces the previous statement on the shared
                ' command.
                Cmd.CommandText = myInsertQuery

                ' A failure here leaves the three rows written before it. The message is passed on
                ' inside an ApplicationException.
                Try
                    ' This runs the CompositeFeedData3 statement, the fourth of the five. The list
                    ' contains both Leu, Ile and Val and the separate Leucine, Isoleucine and
                    ' Valine columns, each filled from its own property of the same name. Merging
                    ' or reordering either set would shift every later value, since the insert is
                    ' positional. Inputted_DCAD1 and Inputted_DCAD2 close both lists and must stay
                    ' last together. The separator after Flavor has no trailing space, which SQL
                    ' ignores.
                    Cmd.ExecuteNonQuery()
                Catch ex As Exception
                    ' If the caller began an OleDbTransaction and assigned it to Cmd.Transaction,
                    ' rolling it back after catching this exception removes the rows this call has
                    ' already written. Without one, those rows stay. A retry for the same
                    ' composite, feed and CaptureDate would then try to insert them again with
                    ' identical key values, and the outcome depends on the keys and constraints
                    ' the tables define.
                    Throw New ApplicationException("Error: " & ex.Message)
                End Try

                ' CompositeFeedData4 holds inputted energy values, further additives, toxins,
                ' digestibility measures and the Ross values. The RUP column is filled from the
                ' feed's Inputted_RUP property, so the column name and property name differ at
                ' that position.
                myInsertQuery = "INSERT INTO CompositeFeedData4 (" & _
                    "CompositeName, " & _
                    "Source, " & _
                    "SourceID, " & _
                    "Mill_ID, " & _
                    "FeedName, " & _
                    "FeedSource, " & _
                    "FeedSourceID, " & _
                    "FeedMill_ID, " & _
                    "CaptureDate, " & _
                    "RUP, " & _
                    "Urea, " & _
                    "Vegetable_Fat, " & _
                    "Animal_Protein, " & _
                    "Inputted_NEg, " & _
                    "Inputted_NEm, " & _
                    "Inputted_TDN, " & _
                    "Salt, " & _
                    "Organic_Fe, " & _
                    "Carotene, " & _
                    "Beta_Carotene, " & _
                    "Thiamine, " & _
                    "Amprolium, " & _
                    "Bambermycin, " & _
                    "Fenbendazole, " & _
                    "MGA, " & _
                    "Neomycin_Base, " & _
                    "Rabon, " & _
                    "Rumatel, " & _
                    "Tylosin, " & _
                    "Tilmicosin, " & _
                    "EDDI, " & _
                    "Altosid, " & _
                    "Clarifly, " & _
                    "Zilpaterol, " & _
                    "Natural_Vit_E, " & _
                    "TSI, " & _
                    "Gosypol, " & _
                    "DHA, " & _
                    "EPA, " & _
                    "Molybdenum, " & _
                    "Aflatoxin_B1, " & _
                    "Aflatoxin_B2, " & _
                    "Aflatoxin_G1, " & _
                    "Aflatoxin_G2, " & _
                    "Vomitoxin, " & _
                    "DON_3_Acetyl, " & _
                    "DON_15_Acetyl, " & _
                    "Zearalenone, " & _
                    "Ochratoxin, " & _
                    "T2, " & _
                    "Fumonisin_B1, " & _
                    "Fumonisin_B2, " & _
                    "Fumonisin_B3, " & _
                    "Mold, " & _
                    "Ergot, " & _
                    "Slaframine, " & _
                    "Patulin, " & _
                    "Citrinin, " & _
                    "P_Avail, " & _
                    "uNDF, " & _
                    "dNDF_x, " & _
                    "dStarch2, " & _
                    "dStarch7, " & _
                    "dNDF_In_Vitro_Hours, " & _
                    "uNDF_For_CHO_C, " & _
                    "dNDF_12HR, " & _
                    "dNDF_30HR, " & _
                    "dNDF_72HR, " & _
                    "dNDF_120HR, " & _
                    "dNDF_240HR, " & _
                    "Use_UN_Ross, " & _
                    "RUN_Ross, " & _
                    "IUN_Ross" & _
                    ") VALUES (" & _
                    "'" & Replace(Comp_Name, "'", "''") & "', " & _
                    "'" & Replace(Comp_Source, "'", "''") & "', " & _
                    "'" & Replace(Comp_SourceID, "'", "''") & "', " & _
                    "'" & Replace(Comp_Mill_ID, "'", "''") & "', " & _
                    "'" & Replace(.Name, "'", "''") & "', " & _
                    "'" & Replace(.Source, "'", "''") & "', " & _
                    "'" & Replace(.SourceID, "'", "''") & "', " & _
                    "'" & Replace(.Mill_ID, "'", "''") & "', #" & _
                    To_US_Date_Format(CaptureDate) & "#, " & _
                    .Inputted_RUP.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Urea.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Vegetable_Fat.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Animal_Protein.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Inputted_NEg.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Inputted_NEm.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Inputted_TDN.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Salt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Organic_Fe.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Carotene.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Beta_Carotene.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Thiamine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Amprolium.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Bambermycin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Fenbendazole.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .MGA.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Neomycin_Base.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Rabon.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Rumatel.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Tylosin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Tilmicosin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .EDDI.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Altosid.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Clarifly.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Zilpaterol.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Natural_Vit_E.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .TSI.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Gosypol.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .DHA.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .EPA.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Molybdenum.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Aflatoxin_B1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Aflatoxin_B2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Aflatoxin_G1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Aflatoxin_G2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Vomitoxin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .DON_3_Acetyl.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .DON_15_Acetyl.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Zearalenone.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Ochratoxin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .T2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Fumonisin_B1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Fumonisin_B2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Fumonisin_B3.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Mold.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Ergot.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Slaframine.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Patulin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Citrinin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .P_Avail.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .uNDF.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .dNDF_x.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .dStarch2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .dStarch7.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .dNDF_In_Vitro_Hours.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .uNDF_For_CHO_C.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .dNDF_12HR.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .dNDF_30HR.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .dNDF_72HR.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .dNDF_120HR.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .dNDF_240HR.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .Use_UN_Ross.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .RUN_Ross.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " & _
                    .IUN_Ross.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                ' This is the last statement, so it is the text left in Cmd.CommandText once the
                ' method returns.
                Cmd.CommandText = myInsertQuery

                ' A failure here leaves the four earlier rows in place, and this feed's snapshot
                ' lacks its CompositeFeedData4 row.
                Try
                    ' This is the last execution. When it returns normally, all five rows for this
                    ' feed exist with the same nine key values. The Sub returns no value, so
                    ' finishing without an exception is the only sign of success. Calling the
                    ' method again with the same composite, feed and CaptureDate tries to write
                    ' another set of five rows with those keys, unless the database rejects them.
                    Cmd.ExecuteNonQuery()
                Catch ex As Exception
                    ' After a throw here, Cmd.CommandText holds the CompositeFeedData4 statement,
                    ' the same text it holds after a successful return. CommandText alone
                    ' therefore cannot tell a caller whether this last insert ran; only the
                    ' exception shows that it failed. As in the earlier Catch blocks, the caller
                    ' receives just the provider message behind the Error: prefix.
                    Throw New ApplicationException("Error: " & ex.Message)
                End Try

            End With
        End With
    End Sub

End Module
