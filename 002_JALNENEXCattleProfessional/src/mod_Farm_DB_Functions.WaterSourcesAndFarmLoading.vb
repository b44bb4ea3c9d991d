' Loads water-source samples from the open farm database, opens farm files through a working copy,
' and rewrites the database's Farm row. The water-source reader uses two passes. The first
' collects the distinct source names, and the second queries each name's samples, newest first,
' into one clsWaterSource per name. Both farm loaders copy the chosen file into
' Current_Farms_Folder_Path under a stamped name, close every MDI child form and hand the copy to
' Load_Farm. Every method here depends on the shared Sim_CN connection. The loaders also share
' currentFarm, curFarmName, Farm and MainForm's progress display, and they restore or clear these
' on each exit path.
Option Explicit On


Imports System.Data.OleDb
Imports JALNENEX.Cattle_Class_Library

Imports System.Globalization
Imports System.IO

Partial Module mod_Farm_DB_Functions

    ''' <summary>
    ''' Returns one clsWaterSource per distinct WaterSource value, each holding its samples sorted
    ''' by SampleDate descending, so Samples(0) is the latest. Sim_CN is opened if closed and is
    ''' left open when the function returns. An empty table gives an empty list.
    ''' </summary>
    Public Function FarmDB_Get_Water_Sources() As List(Of clsWaterSource)
        Dim sources As New List(Of String)
        Dim Source As String
        Dim water_sources As New List(Of clsWaterSource)
        Dim water_sample As New List(Of clsWaterSource_Sample)
        Dim sample As clsWaterSource_Sample

        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        ' First pass: collect only the names, so each source becomes exactly one object however
        ' many sample rows it has.
        Dim sCommand As String = "SELECT DISTINCT WaterSource FROM WaterSources"
        Dim cmnd As New OleDbCommand(sCommand, Sim_CN)
        Dim rdr As OleDbDataReader

        Dim dWaterSource As String
        Dim dSampleDate As Date
        Dim dCl As Single
        Dim dS As Single
        Dim dCa As Single
        Dim dMg As Single
        Dim dNa As Single
        Dim dK As Single
        Dim dFe As Single
        Dim dZn As Single
        Dim dCu As Single
        Dim dMn As Single
        Dim dMo As Single
        Dim dTDS As Single

        Try
            rdr = cmnd.ExecuteReader()
        Catch excError As Exception
            ' A failed query is rethrown as an ApplicationException with a localized prefix and
            ' the original message, and Sim_CN stays open.
            Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & excError.Message)
        End Try


        While rdr.Read()
            sources.Add(rdr("WaterSource"))
        End While
        ' The name reader is closed before the per-source commands run on the same connection.
        rdr.Close()
        cmnd.Dispose()

        'Fill world with data from each water source
        If sources.Count > 0 Then
            For x As Integer = 0 To sources.Count - 1
                Source = sources(x)
                Dim source_water_sample As New clsWaterSource(Source)

                ' OleDb binds "?" placeholders by position, so the name passed to AddWithValue
                ' only labels the value. DESC ordering decides the order in which samples are
                ' added below.
                sCommand = "SELECT * FROM WaterSources WHERE WaterSource = ? ORDER BY SampleDate DESC"
                cmnd = New OleDbCommand((sCommand), Sim_CN)
                cmnd.Parameters.AddWithValue("?", Source)

                Try
                    rdr = cmnd.ExecuteReader()
                Catch excError As Exception
                    Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & excError.Message)
                End Try

                ' The Finally closes this source's reader and command even when a row fails to
                ' convert, then lets that exception propagate unwrapped.
                Try
                While rdr.Read
                    dWaterSource = rdr("WaterSource")
                    Dim dsample_date As String = rdr("SampleDate")
                    ' Each column goes through CStr and then CSng, so the number is parsed from
                    ' text under the current culture. For example, "0.25" becomes 0.25 where "."
                    ' is the decimal separator.
                    dCl = CSng(CStr(rdr("Cl")))
                    dS = CSng(CStr(rdr("S")))
                    dCa = CSng(CStr(rdr("Ca")))
                    dMg = CSng(CStr(rdr("Mg")))
                    dNa = CSng(CStr(rdr("Na")))
                    dK = CSng(CStr(rdr("K")))
                    dFe = CSng(CStr(rdr("Fe")))
                    dZn = CSng(CStr(rdr("Zn")))
                    dCu = CSng(CStr(rdr("Cu")))
                    dMn = CSng(CStr(rdr("Mn")))
                    dMo = CSng(CStr(rdr("Mo")))
                    dTDS = CSng(CStr(rdr("TDS")))


                    Dim jalnenex_version(3) As String
                    ' The date text is turned into a Date by VB's implicit conversion, which
                    ' follows the current culture's date format.
                    dSampleDate = dsample_date

                    sample = New clsWaterSource_Sample(dWaterSource, dSampleDate, dCl, dS, dCa, dMg, dNa, dK, dFe, dZn, dCu, _
                                                       dMn, dMo, dTDS)
                    source_water_sample.Samples.Add(sample)
                End While
                Finally
                    rdr.Close()
                    cmnd.Dispose()
                End Try

                ' A source is added even if none of its rows were read, so it can carry an empty
                ' Samples list.
                water_sources.Add(source_water_sample)
            Next
        End If
        ' These readers and commands were already closed in the loop or before it; closing them
        ' again does nothing further.
        rdr.Close()
        cmnd.Dispose()
        rdr = Nothing
        cmnd = Nothing

        Return water_sources

    End Function

    ''' <summary>
    ''' Imports a dairy farm file, chosen from a dialog when FarmToLoad is empty or otherwise taken
    ''' from the argument. LastFarm is captured first so each early exit can put currentFarm back.
    ''' The picked file itself is not opened; a stamped copy in the working folder is loaded
    ''' instead.
    ''' </summary>
    Public Sub Load_dotCattle_Dairy_Farm(Optional ByVal FarmToLoad As String = "")
        Dim newFarmName As String = ""
        Dim dynFarm As String = ""
        Dim LastFarm As String = currentFarm

        ' CreateDirectory does nothing if the folder exists, and it guarantees a target for the
        ' File.Copy below.
        Directory.CreateDirectory(Current_Farms_Folder_Path)
        ' Cleared so that only a path from the dialog or the argument reaches the checks below.
        currentFarm = ""
        If FarmToLoad = "" Then
            With MainForm.OpenFileDialog
                'Show .jalnenex_cattle_dairy filter in Open File Dialogue screen
                .Title = "Import JALNENEX.Cattle.Dairy Farm File"
                .InitialDirectory = dotCattle_Dairy_FarmFilesFolderPath
                .Filter = "JALNENEX.Cattle.Dairy Files|*.jalnenex_cattle_dairy"
                .DefaultExt = ".jalnenex_cattle_dairy"
                .FileName = ""

                If .ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    currentFarm = LastFarm
                    Exit Sub
                End If
                currentFarm = .FileName
            End With
        Else
            currentFarm = FarmToLoad
        End If

        ' Only reachable when the dialog returns something other than Cancel with an empty
        ' FileName.
        If currentFarm = "" Then
            currentFarm = LastFarm
            Exit Sub
        End If

        ' Plain string equality, so the same file given by a differently written path is not
        ' treated as already open.
        If currentFarm = LastFarm Then
            newFarmName = GetCleanFarmName(currentFarm)
            MsgBox("'" & newFarmName & "' " & RM.GetString("is already open.") & "  " & RM.GetString("OpCenter_4"), MsgBoxStyle.Information, RM.GetString("Farm Already Open"))
            currentFarm = LastFarm
            Exit Sub
        End If

        ' The progress total is 100, and each step below adds 5.
        MainForm.StartProgress(RM.GetString("Loading Farm"), 100)
        Try
            ' Errors are swallowed here. After a failed load Sim_CN is set to Nothing, so Close
            ' throws on the next attempt, and that must not block it.
            Sim_CN.Close()
        Catch ex As Exception
        End Try

        MainForm.IncrementProgress(5, "")

        newFarmName = GetCleanFarmName(currentFarm)

        dynFarm = Current_Farms_Folder_Path & "\" & AddTimeDateStampToFarmName(newFarmName, True)

        MainForm.IncrementProgress(5, "")
        ' Overwrite is True, so an existing copy with the same stamped name is replaced.
        File.Copy(currentFarm, dynFarm, True)
        MainForm.IncrementProgress(5, "")

        ' Open child forms are closed before the new farm replaces the data they show. A form that
        ' fails to close is skipped so it cannot stop the load.
        For Each frm As Form In MainForm.MdiChildren
            Try
                frm.Close()
            Catch ex As Exception
            End Try
        Next

        MainForm.UpdateProgressMsg(RM.GetString("Loading Farm - Beginning Load"))

        MainForm.IncrementProgress(5, "")

        Try
            Load_Farm(dynFarm, False, False)
        Catch ex As Exception
            MsgBox(RM.GetString("Error") & ":  " & ex.Message & vbCrLf & vbCrLf & RM.GetString("Load Canceled.  Please contact technical support."), MsgBoxStyle.Critical, RM.GetString("Error Loading Farm File"))
            Dim Message As String = ex.ToString
            ' WriteAllText replaces the log, so it holds only the latest failure. A failure to
            ' write the log is ignored.
            Dim LogFileSpot As String = My.Application.Info.DirectoryPath & "\ErrorLog.txt"
            Try
                File.WriteAllText(LogFileSpot, Message)
            Catch
            End Try
            ' Returns the application to a no-farm state and ends the progress bar; on success the
            ' progress bar is left for Load_Farm's side.
            Farm = Nothing
            currentFarm = ""
            Sim_CN = Nothing
            ResetMenusToNoFarm()
            MainForm.EndProgress("")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the dairy loader for standard farm files, except currentFarm and curFarmName
    ''' are set to the working copy after the file copy, and currentFarm is cleared again just
    ''' before Load_Farm.
    ''' </summary>
    Public Sub Load_dotCattle_Farm(Optional ByVal FarmToLoad As String = "")
        Dim newFarmName As String = ""
        Dim dynFarm As String = ""
        Dim LastFarm As String = currentFarm

        Directory.CreateDirectory(Current_Farms_Folder_Path)
        currentFarm = ""
        If FarmToLoad = "" Then
            With MainForm.OpenFileDialog
                'Show .jalnenex_cattle filter in Open File Dialogue screen
                .Title = "Import JALNENEX.Cattle Farm File"
                .InitialDirectory = dotCattle_Std_FarmFilesFolderPath
                .Filter = "JALNENEX.Cattle Files|*.jalnenex_cattle"
                .DefaultExt = ".jalnenex_cattle"
                .FileName = ""

                If .ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    currentFarm = LastFarm
                    Exit Sub
                End If
                currentFarm = .FileName
            End With
        Else
            currentFarm = FarmToLoad
        End If

        If currentFarm = "" Then
            currentFarm = LastFarm
            Exit Sub
        End If

        If currentFarm = LastFarm Then
            newFarmName = GetCleanFarmName(currentFarm)
            MsgBox("'" & newFarmName & "' " & RM.GetString("is already open.") & "  " & RM.GetString("OpCenter_4"), MsgBoxStyle.Information, RM.GetString("Farm Already Open"))
            currentFarm = LastFarm
            Exit Sub
        End If

        MainForm.StartProgress(RM.GetString("Loading Farm"), 100)
        Try
            Sim_CN.Close()
        Catch ex As Exception
        End Try

        MainForm.IncrementProgress(5, "")

        newFarmName = GetCleanFarmName(currentFarm)

        dynFarm = Current_Farms_Folder_Path & "\" & AddTimeDateStampToFarmName(newFarmName, True)

        MainForm.IncrementProgress(5, "")
        File.Copy(currentFarm, dynFarm, True)
        MainForm.IncrementProgress(5, "")

        ' From here until the clear below, currentFarm names the working copy rather than the
        ' picked file.
        currentFarm = dynFarm
        curFarmName = newFarmName

        For Each frm As Form In MainForm.MdiChildren
            Try
                frm.Close()
            Catch ex As Exception
            End Try
        Next

        MainForm.UpdateProgressMsg(RM.GetString("Loading Farm - Beginning Load"))

        MainForm.IncrementProgress(5, "")

        ' Load_Farm receives the copy's path through dynFarm; currentFarm is emptied before the
        ' call.
        currentFarm = ""
        Try
            Load_Farm(dynFarm, False, False)
        Catch ex As Exception
            MsgBox(RM.GetString("Error") & ":  " & ex.Message & vbCrLf & vbCrLf & RM.GetString("Load Canceled.  Please contact technical support."), MsgBoxStyle.Critical, RM.GetString("Error Loading Farm File"))
            Dim Message As String = ex.ToString
            Dim LogFileSpot As String = My.Application.Info.DirectoryPath & "\ErrorLog.txt"
            Try
                File.WriteAllText(LogFileSpot, Message)
            Catch
            End Try
            Farm = Nothing
            currentFarm = ""
            Sim_CN = Nothing
            ResetMenusToNoFarm()
            MainForm.EndProgress("")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Replaces every row of the Farm table with a single row built from newFarm, opening Sim_CN
    ''' first if needed.
    ''' </summary>
    Public Sub FarmDB_Add_Farm(newFarm As clsFarm)
        If Sim_CN.State = ConnectionState.Closed Then
            Sim_CN.Open()
        End If

        ' In one transaction with the insert, so if the insert fails the previous Farm row is
        ' kept.
        Dim trans As OleDbTransaction = Sim_CN.BeginTransaction()
        ' Deletes every existing Farm row, so the table ends with only the row inserted below.
        Dim sCommand As String = "DELETE FROM Farm"
        Dim cmnd As New OleDbCommand(sCommand, Sim_CN, trans)
        Try
            cmnd.ExecuteNonQuery()
        Catch
            ' If the delete fails it is undone, and the original exception is rethrown unchanged.
            trans.Rollback()
            Throw
        End Try

        ' Values are written into the SQL text directly. Text is quoted with each ' doubled, so
        ' O'Neil becomes 'O''Neil'. Dates are placed between # marks in US format, and numbers use
        ' the invariant culture. For example, 1.5 is written as "1.5", not "1,5", whose comma
        ' would split it into two values.
        sCommand = "INSERT INTO Farm " & _
                   "(FarmName, ProgramVersion, FarmFileVersion, CreationDate, FarmType, OwnerName, ContactName, Address, City, " & _
                   "State, Zip, Country, Phone, Phone2, CellPhone, Fax, Email, Comments, HerdCode, RAC, Formulator, " & _
                   "RollingHerdAverage, UseMilkComponentPricing, NetMilkPrice, ProteinPrice, FatPrice, OtherSolidsPrice, " & _
                   "TotalPremiums, TotalDeductions, ppd, NetAnimalValue, Company_ID, Access_Expiration_Date, Farm_ID, DMT_ID) " & _
                   "VALUES (" & _
                   "'" & Replace(newFarm.Name, "'", "''") & "', " & _
                   "'" & My.Application.Info.Version.ToString() & "', " & _
                   CurrentFarmFileVersion & ", " & _
                   "#" & To_US_Date_Format(newFarm.CreationDate) & "#, " & _
                   "'" & Replace(newFarm.FarmType, "'", "''") & "', " & _
                   "'" & Replace(newFarm.OwnerName, "'", "''") & "', " & _
                   "'" & Replace(newFarm.ContactName, "'", "''") & "', " & _
                   "'" & Replace(newFarm.Address, "'", "''") & "', " & _
                   "'" & Replace(newFarm.City, "'", "''") & "', " & _
                   "'" & Replace(newFarm.State, "'", "''") & "', " & _
                   "'" & Replace(newFarm.Zip, "'", "''") & "', " & _
                   "'" & Replace(newFarm.Country, "'", "''") & "', " & _
                   "'" & Replace(newFarm.Phone, "'", "''") & "', " & _
                   "'" & Replace(newFarm.Phone2, "'", "''") & "', " & _
                   "'" & Replace(newFarm.CellPhone, "'", "''") & "', " & _
                   "'" & Replace(newFarm.Fax, "'", "''") & "', " & _
                   "'" & Replace(newFarm.Email, "'", "''") & "', " & _
                   "'" & Replace(newFarm.Comments, "'", "''") & "', " & _
                   "'" & Replace(newFarm.HerdCode, "'", "''") & "', " & _
                   "'" & Replace(newFarm.RAC, "'", "''") & "', " & _
                   "'" & Replace(newFarm.Formulator, "'", "''") & "', " & _
                   newFarm.RollingHerdAverage.ToString(CultureInfo.InvariantCulture) & ", " & _
                   newFarm.UseMilkComponentPricing & ", " & _
                   newFarm.NetMilkPrice.ToString(CultureInfo.InvariantCulture) & ", " & _
                   newFarm.ProteinPrice.ToString(CultureInfo.InvariantCulture) & ", " & _
                   newFarm.FatPrice.ToString(CultureInfo.InvariantCulture) & ", " & _
                   newFarm.OtherSolidsPrice.ToString(CultureInfo.InvariantCulture) & ", " & _
                   newFarm.TotalPremiums.ToString(CultureInfo.InvariantCulture) & ", " & _
                   newFarm.TotalDeductions.ToString(CultureInfo.InvariantCulture) & ", " & _
                   newFarm.ppd.ToString(CultureInfo.InvariantCulture) & ", " & _
                   newFarm.NetAnimalValue.ToString(CultureInfo.InvariantCulture) & ", '" & _
                   Replace(newFarm.Company_ID, "'", "''") & "', " & _
                   "#" & To_US_Date_Format(newFarm.Access_Expiration_Date) & "#, '" & _
                   Replace(newFarm.Farm_ID, "'", "''") & "', '" & _
                   Replace(newFarm.DMT_ID, "'", "''") & "')"
        cmnd = New OleDbCommand(sCommand, Sim_CN, trans)

        Try
            cmnd.ExecuteNonQuery()
            ' The commit happens only after the insert succeeds, so a failed insert also rolls
            ' back the delete. The error is rethrown with an "Error: " prefix.
            trans.Commit()
        Catch excError As Exception
            trans.Rollback()
            Throw New ApplicationException("Error: " & excError.Message)
        End Try
    End Sub

End Module
