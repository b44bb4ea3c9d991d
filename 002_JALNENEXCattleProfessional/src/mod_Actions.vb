' Carries out user actions on the current farm and its locations. Each action changes the
' in-memory Farm object, writes the same change to the farm database through the FarmDB_ routines,
' then refreshes whichever screens are open, because each screen reference is checked for Nothing
' first. Creating or connecting a farm also changes which database file is current. Those two
' actions close all MDI child screens, clear Farm, prepare a stamped file in the current farms
' folder, connect to it and show the farm screen. Actions return "OK"; some failures return an
' error text instead, and others throw ApplicationException or propagate.
Imports System.IO

Partial Module mod_Actions

#Region "FarmActions"

    ''' <summary>
    ''' Closes every MDI child of MainForm. An exception from one form's Close is swallowed so the
    ''' loop still reaches the remaining forms.
    ''' </summary>
    Public Sub Close_All_Screens()

        For Each frm As Form In MainForm.MdiChildren
            Try
                frm.Close()
            Catch ex As Exception

            End Try
        Next

    End Sub

    ''' <summary>
    ''' Returns "OK" or an error text when the folder, the database file or the connection cannot be
    ''' made. A failure while building the Farm object or writing its row throws
    ''' ApplicationException instead. The stored name gets a time/date stamp, but the Farm object
    ''' gets the plain newFarmName.
    ''' </summary>
    Public Function Action__Create_Farm(ByVal newFarmName As String) As String

        'take any actions to run down prior farm
        Call Close_All_Screens()

        ' Farm is cleared after the screens close, so no later step can reach the prior farm's
        ' object.
        Farm = Nothing

        'take any actions to run up new farm
        Try
            ' CreateDirectory succeeds without error when the folder already exists, so only a
            ' real failure, such as access denied, returns here.
            Directory.CreateDirectory(Current_Farms_Folder_Path)
        Catch ex As Exception
            Return RM.GetString("Error:") & "  Cannot create Current Farms directory (" & ex.Message & ")"
        End Try
        Dim NewFarmDisp As String = AddTimeDateStampToFarmName(newFarmName, True)
        ' The stamped name is used directly as the file name inside the current farms folder. That
        ' full path is reused for creating, writing and connecting.
        Dim NewFarmPath As String = Current_Farms_Folder_Path & "\" & NewFarmDisp
        Try
            Create_Farm_DB(NewFarmPath, False)
        Catch ex As Exception
            Return RM.GetString("Error:") & "  Cannot create Farm (" & ex.Message & ")"
        End Try

        'add new farm to database and set it as the current farm
        Try
            ' This object exists only to supply the farm row written below. It is discarded again
            ' before the connection step.
            Farm = New clsFarm(newFarmName, #1/1/1900#)
        Catch ex As Exception
            Throw New ApplicationException(ErrMsg(ex, "Error creating Farm object."))
        End Try

        ' The farm row goes into the new file, so the farm connection is pointed at it first.
        If Not IsNothing(Sim_CN) AndAlso Sim_CN.State <> ConnectionState.Closed Then Sim_CN.Close()
        ' The old connection is closed first so it releases its file. The new connection string
        ' joins DB_Provider, the new path and FarmFilePwd, so FarmDB_Add_Farm writes into the new
        ' file.
        Sim_CN = New OleDb.OleDbConnection(DB_Provider & "Data Source=" & NewFarmPath & ";Jet OLEDB:Database Password=" & FarmFilePwd)

        Try
            ' FarmDB_Add_Farm receives the Farm built above, so that object must be in place
            ' before this call.
            Call FarmDB_Add_Farm(Farm)
        Catch ex As Exception
            Throw New ApplicationException(ErrMsg(ex, "Error adding Farm data to the database."))
        End Try

        ' Farm is set to Nothing before connecting, so whatever Farm holds afterwards comes from
        ' the ConnectTo_Farm_DB step.
        Farm = Nothing

        Try
            Call ConnectTo_Farm_DB(NewFarmPath, False)
        Catch ex As Exception
            ' Farm is cleared again on a failed connection, so no half-loaded farm is left
            ' current.
            Farm = Nothing
            Return RM.GetString("Error:") & "  Can't connect to Farm (" & ex.Message & ")"
        End Try

        ' The farm screen is shown only after a successful connection.
        Call Show_Farm_Screen()

        Return "OK"

    End Function

    ''' <summary>
    ''' Returns "OK", or an error text when the copy or the connection fails. Steps run in order: close screens,
    ''' drop Farm, compact, back up, copy into the current farms folder, remove the source, compact
    ''' the copy, connect.
    ''' </summary>
    Public Function Action__Connect_To_Farm(ByVal FarmDB_Path_Name As String) As String

        ' x holds the clean farm name. It names the backup subfolder and is the base of the
        ' stamped working file name.
        Dim x As String = ""
        Dim CleanName_wo_Date As String = ""
        Dim DispFolderPath As String = ""
        Dim BackupFolderPath As String
        Dim BackupFarmDB_Path_Name As String = ""
        ' Becomes True when the source path already equals its backup path. In that case the
        ' source is neither deleted nor is the copy compacted.
        Dim File_in_its_place As Boolean = False

        'prior farm wrap-up
        Call Close_All_Screens()

        Farm = Nothing

        Try
            ' Any failure here is ignored, including the NullReferenceException raised when Sim_CN
            ' is Nothing.
            Sim_CN.Close()
        Catch ex As Exception

        End Try

        ' The source is compacted before any copy, so both the backup and the working copy come
        ' from the compacted file.
        Call CompactAccessDB(FarmDB_Path_Name)

        x = GetCleanFarmName(FarmDB_Path_Name)

        'make backup & move farm to current farm folder
        BackupFolderPath = Backup_Farms_Folder_Path & "\" & x

        ' Despite its name, DispFolderPath is a file path: the current farms folder plus the clean
        ' name with a fresh time/date stamp.
        DispFolderPath = Current_Farms_Folder_Path & "\" & AddTimeDateStampToFarmName(x, True)

        CleanName_wo_Date = GetCleanFarmName_w_DateTime(FarmDB_Path_Name)
        ' The backup lands in a per-farm subfolder of the backup farms folder. Its file name comes
        ' from GetCleanFarmName_w_DateTime.
        BackupFarmDB_Path_Name = BackupFolderPath & "\" & CleanName_wo_Date

        ' Neither this CreateDirectory nor the backup copy is in a Try. Their exceptions propagate
        ' to the caller before the working copy is attempted.
        Directory.CreateDirectory(BackupFolderPath)
        If FarmDB_Path_Name <> BackupFarmDB_Path_Name Then
            ' The final True overwrites an existing backup with the same name.
            File.Copy(FarmDB_Path_Name, BackupFarmDB_Path_Name, True)
        Else
            File_in_its_place = True
        End If

        ' An error from this copy ends the action with an error text, and the source file is left
        ' in place.
        If FarmDB_Path_Name <> DispFolderPath Then
            Try
                File.Copy(FarmDB_Path_Name, DispFolderPath, True)
            Catch ex As Exception
                Return RM.GetString("Error:") & "  Can't copy Farm (" & ex.Message & ")"
            End Try
        End If

        ' When the source was already the backup file, it stays where it is and the working copy
        ' is left as copied.
        If File_in_its_place = False Then
            If FarmDB_Path_Name <> DispFolderPath Then
                Try
                    ' A failed delete is ignored and leaves the source file where it was. The copy
                    ' in the current farms folder is still used.
                    File.Delete(FarmDB_Path_Name)
                Catch ex As Exception

                End Try
            End If
            Try
                ' A compaction failure on the working copy is ignored, and the connection still
                ' goes ahead on the uncompacted copy.
                CompactAccessDB(DispFolderPath)
            Catch ex As Exception

            End Try
        End If

        ' Repeats the Close_All_Screens loop, so any MDI child opened during the steps above is
        ' closed before connecting.
        For Each frm As Form In MainForm.MdiChildren
            Try
                frm.Close()
            Catch ex As Exception

            End Try
        Next

        Try
            Call ConnectTo_Farm_DB(DispFolderPath, False)
        Catch ex As Exception
            Farm = Nothing
            Return RM.GetString("Error:") & "  Can't connect to Farm (" & ex.Message & ")"
        End Try

        Call Show_Farm_Screen()

        Return "OK"

    End Function

    ''' <summary>
    ''' Applies one named farm field change to the database, then to Farm, then to the farm screen
    ''' and any recipe forms. A failure in either store is rethrown as ApplicationException carrying
    ''' only the inner message.
    ''' </summary>
    Public Function Action__Edit_Farm(ByVal Variable As String, _
                                 ByVal orgValue As Object, _
                                 ByVal newValue As Object, _
                  Optional ByVal Caller As Action_Caller = Action_Caller.Farm_Screen, _
                  Optional ByVal Create_Undo_Action As Boolean = True) As String

        Dim bPricesChanged As Boolean = False

        ' The Variable name decides two things: whether values are unit-converted and whether
        ' recipe forms must be told that prices changed.
        Select Case Variable
            Case "Milk Component Pricing", "Use Milk Component Pricing"
                bPricesChanged = True
            Case "Net Milk Price", "Protein Price", "Fat Price", "Other Solids Price", "Total Premiums", "Total Deductions", "Net Animal Value"
                ' Price fields are passed through RetrievePerWeight before they are stored. Both
                ' values are converted with CSng, so a value that is not numeric throws
                ' InvalidCastException here, outside any Try.
                orgValue = RetrievePerWeight(CSng(orgValue))
                newValue = RetrievePerWeight(CSng(newValue))
                bPricesChanged = True
            Case Else
                bPricesChanged = False
        End Select

        Try
            ' The database is written before the in-memory Farm. If this write fails, Farm keeps
            ' its old value.
            Call FarmDB_Edit_Farm(Variable, newValue)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        Try
            ' When this step runs, the database edit has already been made.
            Call Farm.Edit_Farm(Variable, newValue)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        ' The farm screen is pushed the new value only when the edit came from another caller. It
        ' is skipped when the farm screen itself raised the change.
        If Caller <> Action_Caller.Farm_Screen Then
            If Not IsNothing(Farm_Screen) Then
                Call Farm_Screen.Edit_Farm_Value(Variable, newValue)
            End If
        End If

        If bPricesChanged Then
            For Each frm As Form In Application.OpenForms
                If TypeOf frm Is frmRecipes Then
                    ' Each recipe form gets all eight current price values read from Farm after
                    ' the edit, not just the field that changed.
                    CType(frm, frmRecipes).Farm_Prices_Changed(Farm.UseMilkComponentPricing, Farm.NetMilkPrice, Farm.ProteinPrice, Farm.FatPrice, Farm.OtherSolidsPrice, Farm.TotalPremiums, Farm.TotalDeductions, Farm.NetAnimalValue)
                End If
            Next
        End If

        Return "OK"

    End Function

#End Region 'FarmActions

#Region "Location Actions"

    ''' <summary>
    ''' Farm.Create_Location builds the location. It is then looked up by name for the database
    ''' write and the tree, so newLocationName must be the key it was stored under.
    ''' </summary>
    Public Function Action__Create_Location(ByVal newLocationName As String, _
                                  Optional ByVal L As Loc = Nothing, _
                                  Optional ByVal Create_Undo_Action As Boolean = True) As String

        Call Farm.Create_Location(newLocationName, L)

        ' The count passed is taken after the location was added. With 3 existing locations, 4 is
        ' passed.
        Call FarmDB_Add_Location(Farm.Locations(newLocationName), Farm.Locations.Count)

        If Not Locations_Screen Is Nothing Then
            Call Locations_Screen.SetUp()
        End If

        If Not Cattle_Screen Is Nothing Then
            Call Cattle_Screen.SetUp()
        End If

        If Not SheepGoats_Screen Is Nothing Then
            Call SheepGoats_Screen.SetUp()
        End If

        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is frmRecipes Then
                CType(frm, frmRecipes).Location_Added(newLocationName)
            End If
        Next

        If Not FarmTree Is Nothing Then
            Call FarmTree.Add_Location(Farm.Locations(newLocationName))
        End If

        Return "OK"

    End Function

    ''' <summary>
    ''' Adds a ready-made location and then each of its Cattle_Groups in turn through
    ''' Action__Add_Cattle, with False as the second argument. This lets the location exist in Farm
    ''' and the database before its groups are added.
    ''' </summary>
    Public Function Action__Add_Location(ByVal L As Loc, _
                               Optional ByVal Create_Undo_Action As Boolean = True) As String

        'called when a Location with a set of Cattle_Groups within it is being added (e.g. on an import)

        Dim i As Integer

        Call Farm.Add_Location(L)

        ' As in Action__Create_Location, the count passed is read after the add.
        Call FarmDB_Add_Location(L, Farm.Locations.Count)

        If L.Cattle_Groups.Count > 0 Then
            For i = 0 To L.Cattle_Groups.Count - 1
                Call Action__Add_Cattle(L.Cattle_Groups(i), False)
            Next
        End If

        If Not Locations_Screen Is Nothing Then
            Call Locations_Screen.SetUp()
        End If

        If Not Cattle_Screen Is Nothing Then
            Call Cattle_Screen.SetUp()
        End If

        If Not SheepGoats_Screen Is Nothing Then
            Call SheepGoats_Screen.SetUp()
        End If

        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is frmRecipes Then
                CType(frm, frmRecipes).Location_Added(L.Name)
            End If
        Next

        Return "OK"

    End Function

    ''' <summary>
    ''' Farm, then the database, then the stored cattle data for the location are updated before any
    ''' screen is refreshed.
    ''' </summary>
    Public Function Action__Edit_Location(ByVal LocationName As String, _
                                          ByVal Variable As String, _
                                          ByVal orgValue As Object, _
                                          ByVal newValue As Object, _
                  Optional ByVal Caller As Action_Caller = Action_Caller.Locations_Screen, _
                  Optional ByVal Create_Undo_Action As Boolean = True) As String

        'note:  single editing re: location is made from the location screens only
        '       if Regional settings edited, then Multi-editing is in play; also all of the cattle data is re-evaluated!

        Call Farm.Edit_Location(LocationName, Variable, newValue)

        Call FarmDB_Edit_Location(LocationName, Variable, newValue)

        ' The cattle rows for this location are rewritten from the updated Locations entry, so
        ' stored cattle data follow the new location value.
        Call FarmDB_Update_Cattle_Location_Data(Farm.Locations(LocationName))

        ' The locations screen is rebuilt only when the edit did not come from it. Cattle,
        ' sheep/goat, recipe and tree views are refreshed every time.
        If Caller <> Action_Caller.Locations_Screen Then
            If Not Locations_Screen Is Nothing Then
                Call Locations_Screen.SetUp()
            End If
        End If
        If Not Cattle_Screen Is Nothing Then
            Call Cattle_Screen.SetUp()
        End If

        If Not SheepGoats_Screen Is Nothing Then
            Call SheepGoats_Screen.SetUp()
        End If

        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is frmRecipes Then
                CType(frm, frmRecipes).Location_Edited(LocationName, Variable, newValue)
            End If
        Next

        If Not IsNothing(FarmTree) Then
            ' The two empty strings tell the tree only the location name, without a sub-object.
            Call FarmTree.Farm_Object_Edited(LocationName, "", "")
        End If

        Return "OK"

    End Function

    ''' <summary>
    ''' The template name is stored on the location in memory and in the database before the
    ''' template itself is applied.
    ''' </summary>
    Public Function Action__Edit_Location_Environmental_Template(ByVal LocationName As String, ByVal MET_Name As String)

        Call Farm.Edit_Location(LocationName, "EnvTemplateName", MET_Name)

        Call FarmDB_Edit_Location(LocationName, "EnvTemplateName", MET_Name)

        Return Action__Apply_Environmental_Template(LocationName, MET_Name)

    End Function

    ''' <summary>
    ''' "NONE" means no template. A name whose lookup returns Nothing is treated the same way: the
    ''' location's values are left as they are and only the locations screen is rebuilt.
    ''' </summary>
    Public Function Action__Apply_Environmental_Template(ByVal LocationName As String,
                                                         ByVal MET_Name As String)

        Dim MET As clsMonthly_ENV_Template

        If MET_Name <> "NONE" Then
            MET = Get_Monthly_Environmental_Template(MET_Name)
        Else
            MET = Nothing
        End If

        If Not IsNothing(MET) Then
            ' With a template found, the overload taking the template object does the work and
            ' supplies the return value.
            Return Action__Apply_Environmental_Template(LocationName, MET)
        End If

        If Not Locations_Screen Is Nothing Then
            Call Locations_Screen.SetUp()
        End If

        Return "OK"

    End Function

    ''' <summary>
    ''' Copies the monthly environmental template's values onto the location in Farm and the
    ''' database. It then rewrites that location's cattle data and resets the location in open
    ''' recipe forms.
    ''' </summary>
    Public Function Action__Apply_Environmental_Template(ByVal LocationName As String, _
                                                         ByVal MET As clsMonthly_ENV_Template, _
                  Optional ByVal Caller As Action_Caller = Action_Caller.Locations_Screen, _
                  Optional ByVal Create_Undo_Action As Boolean = True) As String

        Call Farm.Edit_Location(LocationName, MET)

        Call FarmDB_Apply_Environmental_Template(LocationName, MET)

        Call FarmDB_Update_Cattle_Location_Data(Farm.Locations(LocationName))

        If Not Locations_Screen Is Nothing Then
            Call Locations_Screen.SetUp()
        End If
        If Not Cattle_Screen Is Nothing Then
            Call Cattle_Screen.SetUp()
        End If

        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is frmRecipes Then
                CType(frm, frmRecipes).Location_Reset(LocationName)
            End If
        Next

        If Not IsNothing(FarmTree) Then
            Call FarmTree.Farm_Object_Edited(LocationName, "", "")
        End If

        Return "OK"

    End Function

    ''' <summary>
    ''' Removes the first template with a matching name from Env_Templates; when none matches, index
    ''' stays -1 and the list is unchanged. Farm and the database are told to delete it in either
    ''' case.
    ''' </summary>
    Public Function Action__Delete_Environmental_Template(ByVal MET_Name As String)

        Dim index As Integer = -1

        If Env_Templates.Count > 0 Then
            For i As Integer = 0 To Env_Templates.Count - 1
                If Env_Templates(i).Name = MET_Name Then
                    index = i
                    Exit For
                End If
            Next
            If index >= 0 Then
                Env_Templates.RemoveAt(index)
            End If
        End If

        Call Farm.Delete_Environmental_Template(MET_Name)

        Call FarmDB_Delete_Environmental_Template(MET_Name)

        If Not Locations_Screen Is Nothing Then
            Call Locations_Screen.SetUp()
        End If

        If Not IsNothing(FarmTree) Then
            ' "LOCATIONSALL" is passed in place of a single location name, so the tree refreshes
            ' all locations.
            Call FarmTree.Farm_Object_Edited("LOCATIONSALL", "", "")
        End If

        Return "OK"

    End Function


    ''' <summary>
    ''' Activity counterpart of Action__Edit_Location_Environmental_Template: the name is stored
    ''' first, then applied.
    ''' </summary>
    Public Function Action__Edit_Location_Activity_Template(ByVal LocationName As String, ByVal ACT_Name As String)

        Call Farm.Edit_Location(LocationName, "ActTemplateName", ACT_Name)

        Call FarmDB_Edit_Location(LocationName, "ActTemplateName", ACT_Name)

        Return Action__Apply_Activity_Template(LocationName, ACT_Name)

    End Function

    ''' <summary>
    ''' Same "NONE" and not-found handling as the environmental template overload.
    ''' </summary>
    Public Function Action__Apply_Activity_Template(ByVal LocationName As String,
                                                    ByVal ACT_Name As String)

        Dim ACT As clsMonthly_ACT_Template

        If ACT_Name <> "NONE" Then
            ACT = Get_Monthly_Activity_Template(ACT_Name)
        Else
            ACT = Nothing
        End If

        If Not IsNothing(ACT) Then
            Return Action__Apply_Activity_Template(LocationName, ACT)
        End If

        If Not Locations_Screen Is Nothing Then
            Call Locations_Screen.SetUp()
        End If

        Return "OK"

    End Function

    ''' <summary>
    ''' Activity counterpart of the environmental template apply. As there, the sheep/goat screen is
    ''' not rebuilt.
    ''' </summary>
    Public Function Action__Apply_Activity_Template(ByVal LocationName As String, _
                                                         ByVal ACT As clsMonthly_ACT_Template, _
                  Optional ByVal Caller As Action_Caller = Action_Caller.Locations_Screen, _
                  Optional ByVal Create_Undo_Action As Boolean = True) As String

        Call Farm.Edit_Location(LocationName, ACT)

        Call FarmDB_Apply_Activity_Template(LocationName, ACT)

        Call FarmDB_Update_Cattle_Location_Data(Farm.Locations(LocationName))

        If Not Locations_Screen Is Nothing Then
            Call Locations_Screen.SetUp()
        End If
        If Not Cattle_Screen Is Nothing Then
            Call Cattle_Screen.SetUp()
        End If

        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is frmRecipes Then
                CType(frm, frmRecipes).Location_Reset(LocationName)
            End If
        Next

        If Not IsNothing(FarmTree) Then
            Call FarmTree.Farm_Object_Edited(LocationName, "", "")
        End If

        Return "OK"

    End Function

    ''' <summary>
    ''' Same first-match removal as Action__Delete_Environmental_Template, applied to Act_Templates.
    ''' </summary>
    Public Function Action__Delete_Activity_Template(ByVal ACT_Name As String)

        Dim index As Integer = -1

        If Act_Templates.Count > 0 Then
            For i As Integer = 0 To Act_Templates.Count - 1
                If Act_Templates(i).Name = ACT_Name Then
                    index = i
                    Exit For
                End If
            Next
            If index >= 0 Then
                Act_Templates.RemoveAt(index)
            End If
        End If

        Call Farm.Delete_Activity_Template(ACT_Name)

        Call FarmDB_Delete_Activity_Template(ACT_Name)

        If Not Locations_Screen Is Nothing Then
            Call Locations_Screen.SetUp()
        End If

        If Not IsNothing(FarmTree) Then
            Call FarmTree.Farm_Object_Edited("LOCATIONSALL", "", "")
        End If

        Return "OK"

    End Function

    ''' <summary>
    ''' Renames the location in Farm and then in the database. Open views receive both the old and
    ''' new names, since they still hold the old one.
    ''' </summary>
    Public Function Action__Rename_Location(ByVal curName As String, _
                                                        ByVal newName As String, _
                                     Optional ByVal Create_Undo_Action As Boolean = True) As String

        Call Farm.Rename_Location(curName, newName)

        Call FarmDB_Rename_Location(curName, newName)

        If Not Locations_Screen Is Nothing Then
            Call Locations_Screen.SetUp()
        End If

        If Not Cattle_Screen Is Nothing Then
            Call Cattle_Screen.SetUp()
        End If

        If Not SheepGoats_Screen Is Nothing Then
            Call SheepGoats_Screen.SetUp()
        End If

        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is frmRecipes Then
                CType(frm, frmRecipes).Location_Renamed(curName, newName)
            End If
        Next

        If Not IsNothing(FarmTree) Then
            Call FarmTree.Rename_Location(curName, newName)
        End If

        Return "OK"

    End Function

    Public Function Action__Copy_Location(ByVal Location_To_Copy As String, _
                                                      ByVal newLocationName As String, _
                                            Optional ByVal Create_Undo_Action As Boolean = True) As String

        ' The requested name is replaced by a unique one first. That adjusted name is what every
        ' later step and view receives.
        newLocationName = Get_Unique_Location_Name(newLocationName)

        Call Farm.Copy_Location(Location_To_Copy, newLocationName, True)

        ' The position passed is the count minus one after the copy. With 4 locations after
        ' copying, 3 is passed, unlike the count passed by Action__Create_Location.
        Call FarmDB_Copy_Location(Location_To_Copy, newLocationName, Farm.Locations.Count - 1, True)

        If Not Locations_Screen Is Nothing Then
            Call Locations_Screen.SetUp()
        End If

        If Not Cattle_Screen Is Nothing Then
            Call Cattle_Screen.SetUp()
        End If

        If Not SheepGoats_Screen Is Nothing Then
            Call SheepGoats_Screen.SetUp()
        End If

        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is frmRecipes Then
                CType(frm, frmRecipes).Location_Added(newLocationName)
            End If
        Next

        If Not IsNothing(FarmTree) Then
            Call FarmTree.Add_Location(Farm.Locations(newLocationName))
        End If

        Return "OK"

    End Function

    ''' <summary>
    ''' The location is removed from Farm and then from the database. Views are notified by name
    ''' only, since the location no longer exists in Farm.
    ''' </summary>
    Public Function Action__Delete_Location(ByVal LocationName As String, _
                                  Optional ByVal Create_Undo_Action As Boolean = True) As String

        Dim t As New Loc(Farm.Locations(LocationName), True)

        Call Farm.Delete_Location(LocationName)

        Call FarmDB_Delete_Location(LocationName)

        If Not Locations_Screen Is Nothing Then
            Call Locations_Screen.SetUp()
        End If

        If Not Cattle_Screen Is Nothing Then
            Call Cattle_Screen.SetUp()
        End If

        If Not SheepGoats_Screen Is Nothing Then
            Call SheepGoats_Screen.SetUp()
        End If

        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is frmRecipes Then
                CType(frm, frmRecipes).Location_Deleted(LocationName)
            End If
        Next

        If Not IsNothing(FarmTree) Then
            Call FarmTree.Remove_Location(LocationName)
        End If

        Return "OK"

    End Function

#End Region 'LocationActions


End Module
