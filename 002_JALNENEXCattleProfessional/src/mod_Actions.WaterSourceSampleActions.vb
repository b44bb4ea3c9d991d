' Applies water source sample changes to the in-memory farm and its database, then pushes the
' water source's latest sample out as a farm feed. Each action rebuilds that latest sample as a
' clsFeed stamped with the current user and replaces the farm singleton feed with it. It then
' tells the open feeds screen and every open recipe form about the change. Recipe forms that are
' currently using this water source also get their cattle refreshed.
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_Actions
    Function Action__Replace_WaterSource_Sample(WS As clsWaterSource_Sample) As String
        ' The farm object is updated before the database and before the latest sample is read, so
        ' the sample read back already reflects this edit.
        Farm.Edit_WaterSource_Sample(WS)
        FarmDB_Add_Replace_WaterSource_Sample(WS)
        Dim Latest_Sample As New clsFeed(Farm.Get_WaterSource_Latest_Sample(WS.Name))
        Latest_Sample.LastEditedBy = My.Settings.UserID
        ' The update date is the edited sample's date, which may differ from the latest sample's
        ' date if an older sample was replaced.
        Latest_Sample.LastUpdateDate = WS.SampleDate
        Call Action__Replace_Farm_Singleton_Feed(Latest_Sample)
        If Not IsNothing(Farm_Feeds_Screen) Then
            Farm_Feeds_Screen.Feed_Edited(Latest_Sample.ID)
        End If
        For Each F As Form In Application.OpenForms
            If TypeOf F Is frmRecipes Then
                With CType(F, frmRecipes)
                    ' Recipe forms with no working item are skipped entirely, because the
                    ' water-source checks below read through it.
                    If Not (IsNothing(CType(F, frmRecipes).workingC)) Then
                        CType(F, frmRecipes).Feed_Edited(Latest_Sample.ID)
                        ' Only a form whose working item names this water source and has
                        ' Use_WaterSource set gets Cattle_Edited, with the latest sample read
                        ' again from Farm.WaterSources.
                        If Not (IsNothing(CType(F, frmRecipes).workingC.WaterSource)) Then
                            If CType(F, frmRecipes).workingC.WaterSource.Name = WS.Name Then
                                If CType(F, frmRecipes).workingC.Use_WaterSource Then
                                    Dim LocName As String = CType(F, frmRecipes).LocationName
                                    Dim CatName As String = CType(F, frmRecipes).CattleName
                                    CType(F, frmRecipes).Cattle_Edited(LocName, CatName, "Water Source", Farm.WaterSources(WS.Name).Get_Latest_Sample)
                                End If
                            End If
                        End If
                    End If
                End With
            End If
        Next
        Return "OK"
    End Function

    Function Action__Delete_WaterSource_Sample(WS_Name As String, WS_Date As Date)
        ' A sample is deleted only while the source has at least two; deleting the only sample,
        ' where Count is 1, removes the whole water source instead through
        ' Action__Delete_WaterSource.
        If Farm.WaterSources(WS_Name).Samples.Count > 1 Then
            Farm.Delete_WaterSource_Sample(WS_Name, WS_Date)
            FarmDB_Delete_WaterSource_Sample(WS_Name, WS_Date)
            Dim Latest_Sample As New clsFeed(Farm.Get_WaterSource_Latest_Sample(WS_Name))
            Latest_Sample.LastEditedBy = My.Settings.UserID
            ' The update date is the deleted sample's date, not that of the sample that is now
            ' latest.
            Latest_Sample.LastUpdateDate = WS_Date
            Call Action__Replace_Farm_Singleton_Feed(Latest_Sample)
            If Not IsNothing(Farm_Feeds_Screen) Then
                Farm_Feeds_Screen.Feed_Edited(Latest_Sample.ID)
            End If
            For Each F As Form In Application.OpenForms
                If TypeOf F Is frmRecipes Then
                    With CType(F, frmRecipes)
                        If Not (IsNothing(CType(F, frmRecipes).workingC)) Then
                            CType(F, frmRecipes).Feed_Edited(Latest_Sample.ID)
                            If Not (IsNothing(CType(F, frmRecipes).workingC.WaterSource)) Then
                                If CType(F, frmRecipes).workingC.WaterSource.Name = WS_Name Then
                                    If CType(F, frmRecipes).workingC.Use_WaterSource Then
                                        Dim LocName As String = CType(F, frmRecipes).LocationName
                                        Dim CatName As String = CType(F, frmRecipes).CattleName
                                        CType(F, frmRecipes).Cattle_Edited(LocName, CatName, "Water Source", Farm.WaterSources(WS_Name).Get_Latest_Sample)
                                    End If
                                End If
                            End If
                        End If
                    End With
                End If
            Next
        Else
            Call Action__Delete_WaterSource(WS_Name)
        End If
        Return "OK"
    End Function
End Module
