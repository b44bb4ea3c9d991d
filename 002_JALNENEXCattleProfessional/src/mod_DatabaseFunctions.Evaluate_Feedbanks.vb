' Sorts feedbank database files into usable and unusable ones. Each file is opened with the shared
' provider and password, its structure is checked, and the company, company-specific flag and
' expiration are read from its Feedbank_Properties row. Evaluate_Feedbanks walks a list of file
' paths and replaces the caller's output lists with new ones, filling them with usable, expired,
' other-company and corrupted files. It then removes expired and other-company paths from the
' input list, and quarantines and reports files whose amino acid values need conversion.
' Evaluate_Feedbank opens, checks and reads one feedbank named without folder or extension, and
' reports its read-only flag. Both call Confirm_And_Update_Feedbank_File_Structure on an open
' connection before querying, and both create and seed Feedbank_Properties when it cannot be read.
Imports System.Data.OleDb

Partial Module mod_DatabaseFunctions

    ''' <summary>
    ''' The five output lists are replaced with new, empty lists on every call, while FBs is read
    ''' and then edited in place. Expired_FBs and ExpDates are filled in step, so the same index
    ''' gives a feedbank and its expiration date. FB_Names, Expired_FBs and NonCompany_FBs hold
    ''' names without the .jalnenex_feedbank extension, while Corrupted_FBs holds file names with
    ''' it.
    ''' </summary>
    Public Sub Evaluate_Feedbanks(ByRef FBs As List(Of String), ByRef FB_Names As List(Of String),
                                  ByRef Expired_FBs As List(Of String), ByRef ExpDates As List(Of Date),
                                  ByRef NonCompany_FBs As List(Of String), ByRef Corrupted_FBs As List(Of String))
        Dim CompanyName As String = CompanyID
        Dim Company As String = ""
        Dim FB_Company As String = ""
        Dim rdr As OleDbDataReader
        Dim cmd As OleDbCommand

        Dim cnn As OleDbConnection
        Dim cnnStr As String
        Dim dbSQL As String
        Dim boolCompanySpec As Boolean = False
        Dim boolReadOnly As Boolean
        Dim expDate As Date = New Date(3000, 1, 1)
        Dim intExpMonth As Integer
        Dim intExpDay As Integer
        Dim intExpYear As Integer
        Dim Result As String


        FB_Names = New List(Of String)
        Expired_FBs = New List(Of String)
        ExpDates = New List(Of Date)
        NonCompany_FBs = New List(Of String)
        Corrupted_FBs = New List(Of String)

        ' Paths to drop from FBs are collected here and removed after the loop, because removing
        ' items from FBs inside the For Each over it would make the enumerator throw.
        Dim removed_FBs As New List(Of String)

        ' File names whose structure check returned "Needs AA Conversion"; they are quarantined
        ' and reported only after every file has been checked.
        Dim needs_AA_conv As New List(Of String)

        '------------------------------------------------------------------------------

        'Get Company ID

        If CompanyName <> "" Then
            ' Any _ADMIN text is removed from the company ID so that, for example, "ABC_ADMIN"
            ' compares equal to a feedbank stamped "ABC".
            CompanyName = CompanyName.Replace("_ADMIN", "")
        End If

        '------------------------------------------------------------------------------

        If FBs.Count > 0 Then
            For Each FB As String In FBs
                Result = ""

                Dim FB_FN_Only = IO.Path.GetFileName(FB)

                ' Each file gets its own connection, built from the shared provider prefix and
                ' feedbank password.
                cnnStr = DB_Provider & "Data Source=" & FB & ";Jet OLEDB:Database Password=" & Feedbanks_PWD
                cnn = New OleDbConnection(cnnStr)

                'First check that the feedbank opens OK and updated file structure if necessary...
                Try
                    ' Any failure to open the file or to check its structure, such as a damaged
                    ' file or a wrong password, becomes "CORRUPTED" instead of stopping the loop.
                    cnn.Open()

                    'determine the file structure version of the database file.
                    Result = Confirm_And_Update_Feedbank_File_Structure(cnn)

                Catch ex As Exception
                    Result = "CORRUPTED"
                End Try

                ' Only an "OK" result goes on to the property checks. CORRUPTED and Needs AA
                ' Conversion results are recorded below, and any other result is skipped. None of
                ' these files is added to removed_FBs, so they stay in FBs.
                If Result <> "OK" Then

                    If Result = "CORRUPTED" Then

                        Corrupted_FBs.Add(FB_FN_Only)

                    ElseIf Result = "Needs AA Conversion" Then
                        needs_AA_conv.Add(FB_FN_Only)

                    End If

                Else 'If it is OK then proceed with the checks.
                    'Create a query
                    dbSQL = "SELECT Company, Company_Specific, Expiration_Date FROM Feedbank_Properties"

                    'build the command object
                    cmd = New OleDbCommand(dbSQL, cnn)

                    ' Any failure of ExecuteReader or Read sends control to the Catch that creates
                    ' the table. If the table exists but has no rows, Read returns False, each
                    ' rdr.Item below throws, and the inner Try blocks fall back to their defaults.
                    Try

                        'Create a DataReader and execute the SQL Command
                        rdr = cmd.ExecuteReader()

                        'advance to the first record.
                        'Using a While rdr.Read ... Loop construct would iterate through all returned records
                        rdr.Read()

                        Try
                            ' A missing or null Company reads as an empty string, which matches
                            ' only an empty company ID.
                            FB_Company = rdr.Item("Company")
                        Catch ex As Exception
                            FB_Company = ""
                        End Try

                        Try
                            boolCompanySpec = rdr.Item("Company_Specific")
                        Catch ex As Exception
                            boolCompanySpec = False
                        End Try

                        Try

                            ' The stored date is run through To_US_Date_Format, stripped of #
                            ' delimiters and split on slashes into month, day and year, in that
                            ' order.
                            Dim sftmp() As String = Split(To_US_Date_Format(rdr.Item("Expiration_Date")).Replace("#", ""), "/")
                            intExpMonth = sftmp(0)
                            intExpDay = sftmp(1)
                            intExpYear = sftmp(2)

                            ' A first field above 12 cannot be a month, so the date is taken as
                            ' day first: "25/12/2030" gives month 25, which is swapped to month
                            ' 12, day 25.
                            If intExpMonth > 12 Then
                                Dim tmp_n As Integer = intExpDay
                                intExpDay = intExpMonth
                                intExpMonth = tmp_n
                            End If

                            expDate = New Date(intExpYear, intExpMonth, intExpDay)

                        Catch ex As Exception
                            ' Any failure reading or parsing the date, including a null value,
                            ' falls back to year 3000, which the expiration test below treats as
                            ' never expiring.
                            expDate = New Date(3000, 1, 1)
                            intExpMonth = 1
                            intExpDay = 1
                            intExpYear = 3000
                        End Try

                    Catch ex As Exception
                        'There is no Feedbank_Properties table in the file.  So create one.
                        Dim dbCreateTable_SQL As String = "CREATE TABLE Feedbank_Properties(Feedbank_Version INTEGER, Created_By STRING, " &
                                                          "Creation_Date DATE, Company STRING, Company_Specific BIT, Expiration_Date DATE, Read_Only BIT)"
                        ' The new table gets one seeded row so that later reads find a record;
                        ' both statements run on this command and the open connection.
                        Dim cmdTableCreate As New OleDbCommand

                        cmdTableCreate.Connection = cnn
                        Try
                            cmdTableCreate.CommandText = dbCreateTable_SQL
                            cmdTableCreate.ExecuteNonQuery()
                        Catch ex_sub As Exception
                            ' The connection is closed before the error is raised. The
                            ' ApplicationException leaves Evaluate_Feedbanks at once, so the
                            ' remaining files go unchecked, FBs is not trimmed and the output
                            ' lists hold only what was added so far.
                            cnn.Close()
                            Throw New ApplicationException("Error creating Feedbank_Properties table.")
                        End Try

                        Dim FBCompany_ADD = ""
                        boolCompanySpec = False

                        ' The row is built by concatenation. The company is the Company variable,
                        ' which this method leaves empty, and Company_Specific is False. Boolean
                        ' values become True or False in the SQL text, and dates pass through
                        ' To_US_Date_Format inside # delimiters.
                        FBCompany_ADD = "INSERT INTO Feedbank_Properties (Feedbank_Version, Created_By, Creation_Date, Company, Company_Specific, " &
                                "Expiration_Date, Read_Only) VALUES (1, ?, #" & To_US_Date_Format(Now()) & "#, '" _
                                & Company & "', " & boolCompanySpec & ", #" & To_US_Date_Format(expDate) & "#, " & boolReadOnly & ")"

                        Try
                            cmdTableCreate.CommandText = FBCompany_ADD
                            ' OleDb binds ? placeholders by position, so the parameter name is not
                            ' used; a Nothing user name is stored as an empty string.
                            cmdTableCreate.Parameters.AddWithValue("@Created_By", If(My.Settings.UserName, ""))
                            cmdTableCreate.ExecuteNonQuery()
                        Catch ex_sub As Exception
                            cnn.Close()
                            Throw New ApplicationException("Error creating Feedbank_Properties table.")
                        End Try

                    End Try

                    ' The connection is closed here because the name and date checks below need no
                    ' database; the Close after the If covers the other branches.
                    cnn.Close()

                    Dim FB_shortName = IO.Path.GetFileName(FB)
                    FB_shortName = FB_shortName.Replace(".jalnenex_feedbank", "")

                    Dim FB_Expired As Boolean = False
                    ' A feedbank stays valid through its expiration day: with an expiration of
                    ' 2030-12-25 it is not expired on 2030-12-25 and is expired from 2030-12-26.
                    ' Year 3000 means it never expires.
                    If intExpYear = 3000 Then
                        FB_Expired = False
                    ElseIf intExpYear > Now.Year Then
                        FB_Expired = False
                    ElseIf intExpYear < Now.Year Then
                        FB_Expired = True
                    Else
                        If intExpMonth > Now.Month Then
                            FB_Expired = False
                        ElseIf intExpMonth < Now.Month Then
                            FB_Expired = True
                        Else 'the expiration month is the same as the current month.
                            If intExpDay >= Now.Day Then
                                'the feedbank is valid through the expiration day itself.
                                FB_Expired = False
                            Else
                                FB_Expired = True
                            End If
                        End If
                    End If

                    ' The first matching rule decides each feedbank. Expired ones are listed with
                    ' their date and dropped, and the three built-in feedbanks named below are
                    ' always kept. Company-specific ones are kept only when their company matches;
                    ' the rest are kept if the show-non-company setting is on or the company
                    ' matches.
                    If FB_Expired = True Then
                        Expired_FBs.Add(FB_shortName)
                        ExpDates.Add(expDate)
                        removed_FBs.Add(FB)
                    ElseIf FB_shortName = "JALNENEX Feeds" OrElse FB_shortName = "JALNENEX Commercial" OrElse FB_shortName = "JALNENEX Tropical" Then
                        FB_Names.Add(FB_shortName)
                    ElseIf boolCompanySpec Then
                        If FB_Company <> CompanyName Then
                            NonCompany_FBs.Add(FB_shortName)
                            removed_FBs.Add(FB)
                        Else
                            FB_Names.Add(FB_shortName)
                        End If
                    Else
                        If My.Settings.MyFeedbanks_Show_Non_Company_Feedbanks = True Then
                            FB_Names.Add(FB_shortName)
                        Else
                            If FB_Company <> CompanyName Then
                                NonCompany_FBs.Add(FB_shortName)
                                removed_FBs.Add(FB)
                            Else
                                FB_Names.Add(FB_shortName)
                            End If
                        End If
                    End If

                End If

                ' Close is repeated inside a Try because the connection may already be closed or
                ' may never have opened; errors here are ignored.
                Try
                    cnn.Close()
                Catch ex As Exception
                End Try

            Next
        End If

        ' List.Remove drops the first entry equal to each collected path.
        If removed_FBs.Count > 0 Then
            Dim temp As Integer
            For temp = 0 To removed_FBs.Count - 1
                FBs.Remove(removed_FBs.Item(temp))
            Next
        End If

        Dim MsgBoxString As String

        'Evaluate the needs_AA_conv list and add those to a message box.
        If needs_AA_conv.Count > 0 Then
            Dim temp2 As Integer

            For temp2 = 0 To needs_AA_conv.Count - 1
                ' Quarantine_Feedbank receives the file name only, not the full path held in FBs.
                Quarantine_Feedbank(needs_AA_conv.Item(temp2))
            Next

            ' Plural or singular wording is chosen by count, and each feedbank name is shown on
            ' its own tab-indented line without the extension.
            If needs_AA_conv.Count > 1 Then
                MsgBoxString = RM.GetString("The following feedbanks need to have their amino acid values converted from a %ISR to a %CP basis:") & vbNewLine & vbNewLine
                Dim temp3 As Integer
                For temp3 = 0 To needs_AA_conv.Count - 1
                    MsgBoxString = MsgBoxString & vbTab & needs_AA_conv.Item(temp3).Replace(".jalnenex_feedbank", "") & vbNewLine
                Next

                MsgBoxString = MsgBoxString & vbNewLine & RM.GetString("These feedbanks cannot be used until the conversion process is complete.") & vbNewLine & vbNewLine
                MsgBoxString = MsgBoxString & RM.GetString("To convert them, use the Amino Acid Conversion Tool, accessible on the 'My Feedbanks' screen.") & vbNewLine & vbNewLine
                MsgBoxString = MsgBoxString & RM.GetString("Please contact JALNENEX if you have any questions.")

            Else
                MsgBoxString = RM.GetString("The following feedbank needs to have its amino acid values converted from a %ISR to a %CP basis:") & vbNewLine & vbNewLine
                MsgBoxString = MsgBoxString & vbTab & needs_AA_conv.Item(0).Replace(".jalnenex_feedbank", "") & vbNewLine
                MsgBoxString = MsgBoxString & vbNewLine & RM.GetString("This feedbank cannot be used until the conversion process is complete.") & vbNewLine & vbNewLine
                MsgBoxString = MsgBoxString & RM.GetString("To convert it, use the Amino Acid Conversion Tool, accessible on the 'My Feedbanks' screen.") & vbNewLine & vbNewLine
                MsgBoxString = MsgBoxString & RM.GetString("Please contact JALNENEX if you have any questions.")
            End If

            MsgBox(MsgBoxString, MsgBoxStyle.Information, RM.GetString("Feedbank Conversions Needed"))
        End If

    End Sub

    ''' <summary>
    ''' Evaluates one feedbank given by its bare name, opening
    ''' Feedbanks_Folder_Path\&lt;name&gt;.jalnenex_feedbank. Unlike Evaluate_Feedbanks, it does not
    ''' catch failures to open the file or check its structure, and it ignores the string the
    ''' structure check returns.
    ''' </summary>
    Public Sub Evaluate_Feedbank(ByRef FB As String, ByRef Expired As Boolean, ByRef FB_ExpDate As Date, ByRef WrongCompany As Boolean, ByRef CompanyName As String, ByRef IsReadOnly As Boolean)

        Dim rdr As OleDbDataReader
        Dim cmd As OleDbCommand

        Dim cnn As OleDbConnection
        Dim cnnStr As String
        Dim dbSQL As String

        Dim dbFeedbankCompany As String = ""
        Dim dbFeedbankCompanySpe As Boolean = False

        Dim intExpMonth As Integer
        Dim intExpDay As Integer
        Dim intExpYear As Integer

        Dim dbFeedbankExpiration As Date = New Date(3000, 1, 1)
        Dim dbFeedbankReadOnly As Boolean = False

        '------------------------------------------------------------------------------

        Dim dblFeedbankFile = Feedbanks_Folder_Path & "\" & FB & ".jalnenex_feedbank"

        'Get Company ID
        Dim Company As String

        Company = CompanyID

        ' Every output is reset before the file is opened, so the caller sees these defaults if
        ' anything below throws.
        Expired = False
        FB_ExpDate = New Date(3000, 1, 1)
        WrongCompany = False
        CompanyName = ""
        IsReadOnly = False

        If Company <> "" Then
            Company = Company.Replace("_ADMIN", "")
        End If

        '------------------------------------------------------------------------------

        'Create Connection
        cnnStr = DB_Provider & "Data Source=" & dblFeedbankFile & ";Jet OLEDB:Database Password=" & Feedbanks_PWD
        cnn = New OleDbConnection(cnnStr)

        ' This Try has only a Finally, so exceptions reach the caller, including the
        ' ApplicationException for a failed table creation. The Finally closes the connection on
        ' every path.
        Try
        'First check that the feedbank opens OK and updated file structure if necessary...
        cnn.Open()

        'determine the file structure version of the database file.
        Confirm_And_Update_Feedbank_File_Structure(cnn)

        'Create a query
        dbSQL = "SELECT Company, Company_Specific, Expiration_Date, Read_Only FROM Feedbank_Properties"

        'build the command object
        cmd = New OleDbCommand(dbSQL, cnn)

        Try

            'Create a DataReader and execute the SQL Command
            rdr = cmd.ExecuteReader()

            'advance to the first record.
            'Using a While rdr.Read ... Loop construct would iterate through all returned records
            rdr.Read()

            Try
                dbFeedbankCompany = rdr.Item("Company")
            Catch ex As Exception
                dbFeedbankCompany = ""
            End Try

            Try
                dbFeedbankCompanySpe = rdr.Item("Company_Specific")
            Catch ex As Exception
                dbFeedbankCompanySpe = False
            End Try

            Try

                ' Same month/day/year split and day-first swap as in Evaluate_Feedbanks; on
                ' failure the date falls back to year 3000, meaning no expiration.
                Dim sftmp() As String = Split(To_US_Date_Format(rdr.Item("Expiration_Date")).Replace("#", ""), "/")
                intExpMonth = sftmp(0)
                intExpDay = sftmp(1)
                intExpYear = sftmp(2)

                If intExpMonth > 12 Then
                    Dim tmp_n As Integer = intExpDay
                    intExpDay = intExpMonth
                    intExpMonth = tmp_n
                End If

                dbFeedbankExpiration = New Date(intExpYear, intExpMonth, intExpDay)

            Catch ex As Exception
                dbFeedbankExpiration = New Date(3000, 1, 1)
                intExpMonth = 1
                intExpDay = 1
                intExpYear = 3000
            End Try

            'Also check for the Read_Only property...
            Try
                ' If Read_Only is missing or null, the assignment throws and IsReadOnly keeps the
                ' False set at the start.
                IsReadOnly = rdr.Item("Read_Only")
            Catch ex As Exception

            End Try

        Catch ex As Exception
            'There is no Feedbank_Properties table in the file.  So create one.
            Dim dbCreateTable_SQL As String = "CREATE TABLE Feedbank_Properties(Feedbank_Version INTEGER, Created_By STRING, " &
                                              "Creation_Date DATE, Company STRING, Company_Specific BIT, Expiration_Date DATE, Read_Only BIT)"
            ' Reached only when ExecuteReader or Read fails, so the inserted company, flag,
            ' expiration and read-only values are still their defaults: empty, False, 1 January
            ' 3000 and False.
            Dim cmdTableCreate As New OleDbCommand

            cmdTableCreate.Connection = cnn
            Try
                cmdTableCreate.CommandText = dbCreateTable_SQL
                cmdTableCreate.ExecuteNonQuery()
            Catch ex_sub As Exception
                Throw New ApplicationException("Error creating Feedbank_Properties table.")
            End Try

            Dim FBCompany_ADD = ""
            FBCompany_ADD = "INSERT INTO Feedbank_Properties (Feedbank_Version, Created_By, Creation_Date, Company, Company_Specific, " &
                    "Expiration_Date, Read_Only) VALUES (1, ?, #" & To_US_Date_Format(Now()) & "#, '" _
                    & dbFeedbankCompany & "', " & dbFeedbankCompanySpe & ", #" & To_US_Date_Format(dbFeedbankExpiration) & "#, " & dbFeedbankReadOnly & ")"

            Try
                cmdTableCreate.CommandText = FBCompany_ADD
                cmdTableCreate.Parameters.AddWithValue("@Created_By", If(My.Settings.UserName, ""))
                cmdTableCreate.ExecuteNonQuery()
            Catch ex_sub As Exception
                Throw New ApplicationException("Error creating Feedbank_Properties table.")
            End Try

        End Try

        Finally
        cnn.Close()
        End Try

        'Now evaluate the expiration status.
        Dim FB_shortName = IO.Path.GetFileName(FB)
        ' FB is already a bare name here, so GetFileName and the extension removal change it only
        ' if it contains a path or the extension.
        FB_shortName = FB_shortName.Replace(".jalnenex_feedbank", "")

        Dim FB_Expired As Boolean = False
        ' Same inclusive test as in Evaluate_Feedbanks: the feedbank counts as valid through its
        ' expiration day, and year 3000 never expires.
        If intExpYear = 3000 Then
            FB_Expired = False
        ElseIf intExpYear > Now.Year Then
            FB_Expired = False
        ElseIf intExpYear < Now.Year Then
            FB_Expired = True
        Else
            If intExpMonth > Now.Month Then
                FB_Expired = False
            ElseIf intExpMonth < Now.Month Then
                FB_Expired = True
            Else 'the expiration month is the same as the current month.
                If intExpDay >= Now.Day Then
                    'the feedbank is valid through the expiration day itself.
                    FB_Expired = False
                Else
                    FB_Expired = True
                End If
            End If
        End If

    End Sub

End Module
