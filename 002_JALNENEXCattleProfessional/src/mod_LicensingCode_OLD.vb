Option Explicit On
Option Strict On

Module mod_LicensingCode_OLD

    ''' <summary>
    ''' Shared key passed to StringEncrypt and StringDecrypt for the expiration and last-opened
    ''' settings, so data written here can only be read back by decrypting with this same key.
    ''' </summary>
    Private LicKeyCode As String = "LICENSE_KEY_PLACEHOLDER"

    ''' <summary>
    ''' Stores as the machine identifier the number of seconds from a fixed date to now, as text, so
    ''' each call yields a new identifier and the hashes embedded in previously saved expiration and
    ''' last-opened data no longer match.
    ''' </summary>
    Public Sub Set_Machine_ID_Data(Optional ByVal SaveBackup As Boolean = True)

        My.Settings.Machine_ID = CStr(DateDiff(DateInterval.Second, _
                                         #11/24/1970#, _
                                         Now))


        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' Formats the expiration date as "#M/D/YYYY#" without zero padding (month 2, day 4 gives
    ''' "#2/4/" then the four-digit year), prefixes the machine-identifier hash and "@@@", then
    ''' encrypts and saves. Set_Machine_ID_Data must run first when the identifier changes, since
    ''' the current identifier is hashed here.
    ''' </summary>
    Public Sub Set_Expiration_Data(ByVal Num_License_Days As Integer, Optional ByVal SaveBackup As Boolean = True)

        Dim Expiration_DatePart As String
        Dim Expiration_Date As Date = Now.AddDays(CDbl(Num_License_Days))
        Dim MonthPart As String = CStr(Expiration_Date.Month)
        Dim DayPart As String = CStr(Expiration_Date.Day)
        Dim YearPart As String = CStr(Expiration_Date.Year)
        Expiration_DatePart = "#" & MonthPart & "/" & DayPart & "/" & YearPart & "#"

        My.Settings.Expiration_ID = StringEncrypt(GetHash(My.Settings.Machine_ID) & "@@@" & Expiration_DatePart, LicKeyCode)

        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' Stores the given moment as its file-time tick count, formatted with the invariant culture so
    ''' CLng can parse it back regardless of locale, behind the same hash and "@@@" prefix.
    ''' </summary>
    Public Sub Set_Last_Opened_Data(ByVal Last_Open_Date As Date, _
                                    Optional ByVal SaveBackup As Boolean = True)

        My.Settings.Last_Opened_ID = StringEncrypt(GetHash(My.Settings.Machine_ID) & "@@@" & _
                                                Last_Open_Date.ToFileTime.ToString(System.Globalization.CultureInfo.InvariantCulture), LicKeyCode)

        My.Settings.Save()

    End Sub


    ''' <summary>
    ''' Reverses Set_Expiration_Data by decrypting, splitting on "@@@" and rebuilding the date from
    ''' its month, day and year pieces. A hash that differs from the hash of the current machine
    ''' identifier yields the far-past date 1/1/1111. That makes the day counts in
    ''' Evaluate_License_Data and Create_Authorization_Request_Code come out non-positive.
    ''' </summary>
    Public Function Get_Expiration_Date() As Date

        Dim CheckArr() As String
        Dim DecodedData As String

        DecodedData = StringDecrypt(My.Settings.Expiration_ID, LicKeyCode)

        CheckArr = Split(DecodedData, "@@@")

        Dim HashCode As String = CheckArr(0)

        Dim DateSplit() As String = Split(CheckArr(1).Replace("#", ""), "/")

        Dim DateM As Integer = CInt(DateSplit(0))
        Dim DateD As Integer = CInt(DateSplit(1))
        Dim DateY As Integer = CInt(DateSplit(2))

        ' A first piece above 12 cannot be a month, so it is treated as the day and swapped;
        ' "#25/3/31#" becomes month 3, day 25, and the next step turns year 31 into 2031.
        If DateM > 12 Then
            Dim DT As Integer = DateD
            DateD = DateM
            DateM = DT
        End If

        If DateY < 2000 Then
            DateY = DateY + 2000
        End If

        ' An out-of-range month or day, or a missing "@@@" piece earlier, raises an exception from
        ' this method rather than returning the sentinel date.
        Dim ED As Date = New Date(DateY, DateM, DateD)

        If GetHash(My.Settings.Machine_ID) = HashCode Then
            Return ED
        Else
            Return #1/1/1111#
        End If

    End Function

    ''' <summary>
    ''' Parses the second "@@@" piece as a file-time tick count. On a hash mismatch it returns
    ''' 1/1/1111, which is never later than now, so the clock-back check in Evaluate_License_Data
    ''' does not trigger for it.
    ''' </summary>
    Public Function Get_Last_Opened_DateTime() As Date

        Dim CheckArr() As String
        Dim DecodedData As String

        DecodedData = StringDecrypt(My.Settings.Last_Opened_ID, LicKeyCode)

        CheckArr = Split(DecodedData, "@@@")

        Dim HashCode As String = CheckArr(0)
        Dim LastRunDate As Date = Date.FromFileTime(CLng(CheckArr(1)))

        If GetHash(My.Settings.Machine_ID) = HashCode Then
            Return LastRunDate
        Else
            Return #1/1/1111#
        End If

    End Function

    ''' <summary>
    ''' Builds a 16-character request code in four dashed groups of four. It holds the first 11
    ''' characters of the upper-case machine hash, the fixed flag "7", and the remaining days as
    ''' four hex digits. For example, 300 days gives hex "12c", padded to "012C", so the code ends
    ''' "7-012C". The hash must be at least 11 characters long.
    ''' </summary>
    Public Function Create_Authorization_Request_Code() As String

        Dim MachineID As String = GetHash(My.Settings.Machine_ID).ToUpper

        Dim Expiration_Date As Date = Get_Expiration_Date()

        ' Negative day counts, including those from the 1/1/1111 sentinel, are clamped to 0 and
        ' give "0000". Counts above 65535 produce five or more hex digits, which Case Else passes
        ' through unpadded.
        Dim NumDays As String = Convert.ToString(Math.Max(DateDiff(DateInterval.Day, Now, Expiration_Date), 0), 16)

        Dim NumDays_Padded As String

        Dim ActiveCode As String = "7"

        Dim FullActCode As String = ""

        Select Case NumDays.Length
            Case 1
                NumDays_Padded = "000" & NumDays

            Case 2
                NumDays_Padded = "00" & NumDays

            Case 3
                NumDays_Padded = "0" & NumDays

            Case Else
                NumDays_Padded = NumDays

        End Select

        FullActCode = FullActCode & MachineID.Substring(0, 4)       'Positions 1 through 4
        FullActCode = FullActCode & "-"                             'Dash
        FullActCode = FullActCode & MachineID.Substring(4, 4)       'Positions 5 through 8
        FullActCode = FullActCode & "-"                             'Dash
        FullActCode = FullActCode & MachineID.Substring(8, 3)       'Positions 9 through 11
        FullActCode = FullActCode & ActiveCode.ToUpper              'Position 12
        FullActCode = FullActCode & "-"                             'Dash
        FullActCode = FullActCode & NumDays_Padded.ToUpper          'Positions 13 through 16

        Return FullActCode

    End Function


    ''' <summary>
    ''' Strips dashes and separates the interleaved pieces. Characters 1-3, 5, 7-9, 12 and 14-16
    ''' form an 11-character machine part, characters 4, 6, 11 and 13 form a hex day count, and
    ''' character 10 is the license type. Input with fewer than 16 characters after removing dashes
    ''' throws on Substring.
    ''' </summary>
    Public Function Process_License_Activation_Code(ByVal ActCode_w_Dashes As String) As String

        Dim ActCode As String = ActCode_w_Dashes.Replace("-", "")

        ' The code must carry the first 11 characters of the hash of the first 11 characters of
        ' the machine hash. These are the 11 characters that Create_Authorization_Request_Code
        ' exposes.
        Dim ExpectedMachineID As String = GetHash(GetHash(My.Settings.Machine_ID).Substring(0, 11)).Substring(0, 11)

        Dim NumDaysHex As String
        Dim NumDaysDec As Integer

        Dim ActiveCode As String
        Dim ActCodeMachineID As String

        Dim ReturnCode As String

        ActiveCode = ActCode.Substring(9, 1)

        NumDaysHex = ""
        ActCodeMachineID = ""

        ActCodeMachineID = ActCodeMachineID & ActCode.Substring(0, 3)   'Positions 1 through 3
        NumDaysHex = NumDaysHex & ActCode.Substring(3, 1)               'Position 4
        ActCodeMachineID = ActCodeMachineID & ActCode.Substring(4, 1)   'Position 5
        NumDaysHex = NumDaysHex & ActCode.Substring(5, 1)               'Position 6
        ActCodeMachineID = ActCodeMachineID & ActCode.Substring(6, 3)   'Positions 7 through 9
        NumDaysHex = NumDaysHex & ActCode.Substring(10, 1)              'Position 11
        ActCodeMachineID = ActCodeMachineID & ActCode.Substring(11, 1)  'Position 12
        NumDaysHex = NumDaysHex & ActCode.Substring(12, 1)              'Position 13
        ActCodeMachineID = ActCodeMachineID & ActCode.Substring(13, 3)  'Positions 14 through 16

        ' Base-16 parsing accepts either case, so "001E" gives 30; a non-hex character throws
        ' FormatException.
        NumDaysDec = Convert.ToInt32(NumDaysHex, 16)

        If Not ActCodeMachineID = ExpectedMachineID Then
            ReturnCode = "INVALID MACHINE ID"

        ElseIf NumDaysDec < 1 Then
            ReturnCode = "INVALID NUMBER OF DAYS"

        Else

            ' "A" only reports RESET and changes no settings. "F" grants 36500 days. Any other
            ' letter grants the decoded day count, with Academic_License false only for "1". Both
            ' granting branches return one less than the days granted, so 30 days returns "29".
            Select Case ActiveCode
                Case "A"
                    ReturnCode = "RESET"
                    Exit Select

                Case "F"
                    Dim TimeDays As Integer = 36500
                    ' The new identifier must be saved before the expiration and last-opened data
                    ' are written, because both embed its hash.
                    Set_Machine_ID_Data(False)
                    Set_Expiration_Data(TimeDays, False)
                    Set_Last_Opened_Data(Now, True)
                    ReturnCode = CStr(TimeDays - 1)
                    Exit Select

                Case Else

                    If Not ActiveCode = "1" Then

                        My.Settings.Academic_License = True

                    Else

                        My.Settings.Academic_License = False

                    End If


                    Dim TimeDays As Integer = NumDaysDec
                    Set_Machine_ID_Data(False)
                    Set_Expiration_Data(TimeDays, False)
                    Set_Last_Opened_Data(Now, True)
                    ReturnCode = CStr(TimeDays - 1)
                    Exit Select

            End Select

        End If


        Return ReturnCode

    End Function

    ''' <summary>
    ''' Returns the days left as text, "SYSTEM CLOCK SET BACK", "LICENSE EXPIRED", or "30" after a
    ''' reset. The While loop runs at most once and serves only as a block to leave with Exit While.
    ''' </summary>
    Public Function Evaluate_License_Data(Optional ByVal Reset_License As Boolean = False) As String

        Dim TempMachineID As String
        Dim TempLastRunDate As Date
        Dim TempExpDate As Date
        Dim TempDaysRemaining As Integer
        Dim TempEvalReturn As String

        Dim End_Eval As Boolean

        If Reset_License Then End_Eval = True Else End_Eval = False

        While Not End_Eval

            TempMachineID = My.Settings.Machine_ID

            ' A blank or "RESET" identifier, as left by Reset_dotPro_License, skips evaluation and
            ' forces the reset branch below.
            If Trim(TempMachineID) = "RESET" OrElse Trim(TempMachineID) = "" Then
                Reset_License = True
                Exit While

            End If

            TempLastRunDate = Get_Last_Opened_DateTime()

            ' A stored last-opened moment later than now means the clock was moved back. The
            ' method returns at once without overwriting that stored moment, so the condition
            ' persists until the clock catches up.
            If TempLastRunDate > Now Then
                End_Eval = True
                TempEvalReturn = "SYSTEM CLOCK SET BACK"
                Return TempEvalReturn

            End If

            TempExpDate = Get_Expiration_Date()

            TempDaysRemaining = CInt(DateDiff(DateInterval.Day, Now, TempExpDate))

            ' The last-opened moment is refreshed in both branches, so a later rollback of the
            ' clock is still detected. A count of 0 or less is reported as expired.
            If TempDaysRemaining > 0 Then
                Set_Last_Opened_Data(Now)

                TempEvalReturn = CStr(TempDaysRemaining)

            Else
                Set_Last_Opened_Data(Now)

                TempEvalReturn = "LICENSE EXPIRED"

            End If

            Exit While

        End While

        ' The reset writes 31 days of expiration but reports "30", the same one-less pattern used
        ' by Process_License_Activation_Code.
        If Reset_License Then
            Set_Machine_ID_Data(False)
            Set_Expiration_Data(31, False)
            Set_Last_Opened_Data(Now)
            TempEvalReturn = "30"

        End If

        Return TempEvalReturn

    End Function

    ''' <summary>
    ''' Sets all three settings to "RESET"; the next Evaluate_License_Data call sees this in
    ''' Machine_ID and issues a new 31-day period.
    ''' </summary>
    Public Sub Reset_dotPro_License()

        My.Settings.Machine_ID = "RESET"
        My.Settings.Expiration_ID = "RESET"
        My.Settings.Last_Opened_ID = "RESET"
        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' Reads nine encrypted strings in fixed order: company ID, version type, maximum instances,
    ''' then start and end month, day and year. From these it sets the shared VersionType,
    ''' MaxNumInstances and start and kill dates. A missing file, or any read, decryption or
    ''' conversion failure, leaves VersionType as "Standard Version".
    ''' </summary>
    Public Sub Check_For_Special_Version()

        Dim SpecVerPath As String = My.Settings.Special_Version_File_Path & "\JALNENEX SpecVer.bin"
        Dim EncryptionKey As String = "SPECIAL_VERSION_KEY_PLACEHOLDER"

        Dim SpecVerCoID As String
        Dim SpecVerType As String
        Dim MaxInstances As Integer

        Dim StartMonth As Integer
        Dim StartDay As Integer
        Dim StartYear As Integer

        Dim EndMonth As Integer
        Dim EndDay As Integer
        Dim EndYear As Integer

        If My.Computer.FileSystem.FileExists(SpecVerPath) Then

            Try

                Using SpecVerStream As New IO.FileStream(SpecVerPath, IO.FileMode.Open)

                    Using SpecVerReader As New IO.BinaryReader(SpecVerStream)
                        SpecVerCoID = StringDecrypt(SpecVerReader.ReadString, EncryptionKey)
                        SpecVerType = StringDecrypt(SpecVerReader.ReadString, EncryptionKey)
                        MaxInstances = CInt(StringDecrypt(SpecVerReader.ReadString, EncryptionKey))

                        StartMonth = CInt(StringDecrypt(SpecVerReader.ReadString, EncryptionKey))
                        StartDay = CInt(StringDecrypt(SpecVerReader.ReadString, EncryptionKey))
                        StartYear = CInt(StringDecrypt(SpecVerReader.ReadString, EncryptionKey))

                        EndMonth = CInt(StringDecrypt(SpecVerReader.ReadString, EncryptionKey))
                        EndDay = CInt(StringDecrypt(SpecVerReader.ReadString, EncryptionKey))
                        EndYear = CInt(StringDecrypt(SpecVerReader.ReadString, EncryptionKey))

                    End Using

                End Using

                ' The company ID "JALNENEX" gets fixed values whatever the file's other fields
                ' say; a match with CompanyID takes every value from the file.
                If SpecVerCoID = "JALNENEX" Then
                    VersionType = "JALNENEX Cloud Version"
                    MaxNumInstances = 1000
                    SpecVer_StartDate = #1/1/2013#
                    SpecVer_KillDate = #1/1/2100#

                ElseIf SpecVerCoID = CompanyID Then
                    VersionType = SpecVerType
                    MaxNumInstances = MaxInstances
                    SpecVer_StartDate = New Date(StartYear, StartMonth, StartDay)
                    SpecVer_KillDate = New Date(EndYear, EndMonth, EndDay)

                    ' A start date still in the future downgrades only VersionType.
                    ' MaxNumInstances and both dates keep the values read from the file, and the
                    ' kill date is not compared with now here.
                    If SpecVer_StartDate > Now Then
                        MsgBox("The Start Date for the license specified by the Special Version file has not been reached yet." & _
                            "  Until then, this copy of .Pro will run in Standard Mode.  Please contact JALNENEX for assistance.", MsgBoxStyle.Information, _
                               "License Period for Special Version File Not Started")
                        VersionType = "Standard Version"
                    End If

                Else
                    MsgBox("The Special Version file that is present was generated for a different Company ID than is set on this system." & _
                        "  Therefore, this copy of .Pro will run in Standard Mode.  Please contact JALNENEX for assistance.", MsgBoxStyle.Information, _
                        "Invalid Special Version File")
                    VersionType = "Standard Version"
                End If


            Catch ex As Exception
                'An error occurred in deciphering and reading the Special Version File.
                'So, just go to Standard Mode.
                VersionType = "Standard Version"

            End Try


        Else
            'No Special Version File was found.  
            'So, go to Standard Mode.
            VersionType = "Standard Version"
        End If

    End Sub

End Module
