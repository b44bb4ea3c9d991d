' Writes a settings file's configuration into its Access database and deletes a fallback feed
' analysis file from disk. Adjust_SettingsFile_DB opens one OleDb connection and runs five
' statements in a fixed order. It creates SettingsFileInfo, empties it, and inserts a single row
' of settings from the hashtable. It then removes RecipeOutputs rows for every other
' location/cattle pair before dropping those two key columns. Delete_Feed_Analysis builds a path
' in the feed analyses folder and removes the file if it exists.
Partial Module mod_DatabaseFunctions

    ''' <summary>
    ''' Adds the SettingsFileInfo table to a settings file's database and then stores the settings in it.
    ''' Also clears unnecessary data out of the Recipe Outputs table.
    ''' </summary>
    ''' <param name="SF_DB_PathAndName">The settings file path and name with .accdb extension</param>
    ''' <param name="SF_Settings">The settings hash table</param>
    Public Sub Adjust_SettingsFile_DB(SF_DB_PathAndName As String, SF_Settings As Hashtable,
                                       RO_Location As String, RO_Cattle As String)
        ' Establish needed variables
        Dim cnn As New OleDb.OleDbConnection(DB_Provider & "Data Source=" & SF_DB_PathAndName & ";Jet OLEDB:Database Password=" & FarmFilePwd)
        ' One command object is reused for every step; its text and parameters are replaced before
        ' each statement runs.
        Dim NewCommand As New OleDb.OleDbCommand

        ' Create needed SQL strings
        Dim CreateStr As String = "CREATE TABLE SettingsFileInfo" _
                                  & "(CompanyID STRING, Shareable BIT, ExpirationDate STRING, CompanyName STRING, CompanyPhone STRING," _
                                  & " CompanyFax STRING, ForagesDecimalFormat STRING, ForagesDecimalFormatEditable BIT," _
                                  & " ConcentratesDecimalFormat STRING, ConcentratesDecimalFormatEditable BIT, MineralsDecimalFormat STRING," _
                                  & " MineralsDecimalFormatEditable BIT, CurrencyUnits STRING, CurrencyUnitsEditable BIT, EnergyUnits STRING," _
                                  & " EnergyUnitsEditable BIT, Header STRING, HeaderEditable BIT, Footer STRING, FooterEditable BIT," _
                                  & " Disclaimer STRING, DisclaimerEditable BIT, UseDisclaimerForFooter BIT, UseDisclaimerForFooterEditable BIT," _
                                  & " ShowRationResultsReportStatus BIT, RationResultsReportStatusEditable BIT)"
        ' Clearing straight after creation guarantees the table ends up holding exactly one
        ' settings row.
        Dim ClearStr As String = "DELETE FROM SettingsFileInfo"
        Dim InsertStr As String
        ' A key missing from the hashtable yields Nothing. A String local keeps Nothing, while a
        ' Boolean local converts Nothing to False, so a missing "HeaderEditable" is stored as not
        ' editable.
        Dim CompanyID As String = SF_Settings("CompanyID")
        Dim Shareable As Boolean = SF_Settings("Shareable")
        Dim ExpirationDate As String = SF_Settings("ExpirationDate")
        Dim CompanyName As String = SF_Settings("CompanyName")
        Dim CompanyPhone As String = SF_Settings("CompanyPhone")
        Dim CompanyFax As String = SF_Settings("CompanyFax")
        Dim ForagesDecimalFormat As String = SF_Settings("ForagesDecimalFormat")
        Dim ForagesDecimalFormatEditable As Boolean = SF_Settings("ForagesDecimalFormatEditable")
        Dim ConcentratesDecimalFormat As String = SF_Settings("ConcentratesDecimalFormat")
        Dim ConcentratesDecimalFormatEditable As Boolean = SF_Settings("ConcentratesDecimalFormatEditable")
        Dim MineralsDecimalFormat As String = SF_Settings("MineralsDecimalFormat")
        Dim MineralsDecimalFormatEditable As Boolean = SF_Settings("MineralsDecimalFormatEditable")
        Dim CurrencyUnits As String = SF_Settings("CurrencyUnits")
        Dim CurrencyUnitsEditable As Boolean = SF_Settings("CurrencyUnitsEditable")
        Dim EnergyUnits As String = SF_Settings("EnergyUnits")
        Dim EnergyUnitsEditable As Boolean = SF_Settings("EnergyUnitsEditable")
        Dim Header As String = SF_Settings("Header")
        Dim HeaderEditable As Boolean = SF_Settings("HeaderEditable")
        Dim Footer As String = SF_Settings("Footer")
        Dim FooterEditable As Boolean = SF_Settings("FooterEditable")
        Dim Disclaimer As String = SF_Settings("Disclaimer")
        Dim DisclaimerEditable As Boolean = SF_Settings("DisclaimerEditable")
        Dim UseDisclaimerForFooter As Boolean = SF_Settings("UseDisclaimerForFooter")
        Dim UseDisclaimerForFooterEditable As Boolean = SF_Settings("UseDisclaimerForFooterEditable")
        Dim ShowRationResultsReportStatus As Boolean = SF_Settings("ShowRationResultsReportStatus")
        Dim RationResultsReportStatusEditable As Boolean = SF_Settings("RationResultsReportStatusEditable")
        ' OleDb parameters bind by position, not by name, so the 26 "?" placeholders must line up
        ' with the column list here and with the order of InsertValues.
        InsertStr = "INSERT INTO SettingsFileInfo" _
                    & "(CompanyID, Shareable, ExpirationDate, CompanyName, CompanyPhone," _
                    & " CompanyFax, ForagesDecimalFormat, ForagesDecimalFormatEditable," _
                    & " ConcentratesDecimalFormat, ConcentratesDecimalFormatEditable," _
                    & " MineralsDecimalFormat, MineralsDecimalFormatEditable," _
                    & " CurrencyUnits, CurrencyUnitsEditable," _
                    & " EnergyUnits, EnergyUnitsEditable, Header, HeaderEditable, Footer, FooterEditable," _
                    & " Disclaimer, DisclaimerEditable, UseDisclaimerForFooter, UseDisclaimerForFooterEditable," _
                    & " ShowRationResultsReportStatus, RationResultsReportStatusEditable)" _
                    & " VALUES" _
                    & " (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        ' ExpirationDate is converted by To_US_Date_Format before storage; the other values are
        ' inserted exactly as read from the hashtable.
        Dim InsertValues As Object() = {CompanyID, Shareable, To_US_Date_Format(ExpirationDate), CompanyName,
                                        CompanyPhone, CompanyFax, ForagesDecimalFormat, ForagesDecimalFormatEditable,
                                        ConcentratesDecimalFormat, ConcentratesDecimalFormatEditable, MineralsDecimalFormat,
                                        MineralsDecimalFormatEditable, CurrencyUnits, CurrencyUnitsEditable, EnergyUnits,
                                        EnergyUnitsEditable, Header, HeaderEditable,
                                        Footer, FooterEditable, Disclaimer, DisclaimerEditable,
                                        UseDisclaimerForFooter, UseDisclaimerForFooterEditable,
                                        ShowRationResultsReportStatus, RationResultsReportStatusEditable}
        ' This keeps only the rows where both LocationName = RO_Location and CattleName =
        ' RO_Cattle. For example, with "North"/"Steers", a row for "North"/"Heifers" is deleted
        ' because only one of the two names matches.
        Dim Delete_RO_Str As String = "DELETE FROM RecipeOutputs WHERE NOT (LocationName = ?" _
                                       & " AND CattleName = ?)"
        ' The columns are dropped only after the row filter has run, because the DELETE above
        ' needs LocationName and CattleName in its WHERE clause.
        Dim Delete_RO_Columns_Str As String = "ALTER TABLE RecipeOutputs DROP COLUMN LocationName, CattleName"

        ' Create the table
        cnn.Open()
        ' The outer Finally closes the connection whichever step fails. Each inner Catch wraps the
        ' error in an ApplicationException whose message names the failing step, so a caller can
        ' tell a create failure from an insert failure.
        Try
        With NewCommand
            Try
                .Connection = cnn
                .CommandText = CreateStr
                .ExecuteNonQuery()
                .Dispose()
            Catch Except As Exception
                Throw New ApplicationException("Error creating SettingsFileInfo table: " & Except.Message)
            End Try

            ' Clear the table
            Try
                .Connection = cnn
                .CommandText = ClearStr
                .ExecuteNonQuery()
                .Dispose()
            Catch Except As Exception
                Throw New ApplicationException("Error clearing SettingsFileInfo table: " & Except.Message)
            End Try

            ' Append the table
            Try
                .Connection = cnn
                .CommandText = InsertStr
                ' Parameters are cleared first so that none left over from an earlier use of the
                ' command are sent along with this statement.
                .Parameters.Clear()
                For Each Value As Object In InsertValues
                    ' A Nothing value, such as a missing string setting, is sent as an empty
                    ' string rather than as a null parameter.
                    .Parameters.AddWithValue("?", If(Value, ""))
                Next
                .ExecuteNonQuery()
                .Dispose()
            Catch Except As Exception
                Throw New ApplicationException("Error appending SettingsFileInfo table: " & Except.Message)
            End Try

            ' Delete unnecessary Recipe Outputs info
            Try
                .Connection = cnn
                .CommandText = Delete_RO_Str
                .Parameters.Clear()
                ' A Nothing location or cattle name is compared as an empty string, so only rows
                ' whose stored name is exactly "" can match.
                .Parameters.AddWithValue("?", If(RO_Location, ""))
                .Parameters.AddWithValue("?", If(RO_Cattle, ""))
                .ExecuteNonQuery()
                .Dispose()
            Catch Except As Exception
                Throw New ApplicationException("Error clearing unnecessary Recipe Outputs data: " & Except.Message)
            End Try

            ' Delete unnecessary Recipe Outputs columns
            Try
                .Connection = cnn
                .CommandText = Delete_RO_Columns_Str
                ' The ALTER TABLE takes no placeholders, so clearing the parameters keeps the two
                ' values from the previous DELETE from being sent with it.
                .Parameters.Clear()
                .ExecuteNonQuery()
                .Dispose()
            Catch Except As Exception
                Throw New ApplicationException("Error deleting unnecessary Recipe Outputs columns: " & Except.Message)
            End Try
        End With
        Finally
            cnn.Close()
        End Try
    End Sub

    Public Sub Delete_Feed_Analysis(FeedAnalysisName As String)
        ' The extension is stripped and then added back, so "Hay" and "Hay.jalnenex_fa" both
        ' resolve to "Hay.jalnenex_fa" in the feed analyses folder.
        FeedAnalysisName = FeedAnalysisName.Replace(".jalnenex_fa", "")
        ' The path is built as Feed_Analyses_Folder_Path, a backslash, the stripped name and
        ' ".jalnenex_fa"; no other extension is tried.
        Dim FP As String = Feed_Analyses_Folder_Path & "\" & FeedAnalysisName & ".jalnenex_fa"
        ' If no file exists at that path the method returns without doing anything, so calling it
        ' for an already deleted analysis is harmless.
        If System.IO.File.Exists(FP) Then IO.File.Delete(FP)
    End Sub

End Module
