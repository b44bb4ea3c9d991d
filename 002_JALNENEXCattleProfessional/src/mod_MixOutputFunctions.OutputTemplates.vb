Imports System.IO

Partial Module mod_MixOutputFunctions

#Region " Enums "

#End Region

#Region " Subs and Functions "

#Region " Load "

    Public Sub Load_Mix_Output_Templates()

        'Create a new Mix Output Templates list
        MO_Templates = New List(Of clsMixOutputTemplate)

        ' Doubled backslashes are made single, but a leading \\ (a network path) is kept.
        Dim MO_Folder_Path As String = Left(MO_Templates_Folder_Path, 1) & Mid(MO_Templates_Folder_Path, 2).Replace("\\", "\")
        'Get the file catalog information from the hard drive
        Dim MO_FileList As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        MO_FileList = My.Computer.FileSystem.GetFiles(MO_Folder_Path, FileIO.SearchOption.SearchTopLevelOnly, "*.jalnenex_mo_template")

        For Each MO_Template_PathName As String In MO_FileList
            MO_Templates.Add(Load_Mix_Outputs_Template(MO_Template_PathName))
        Next

        'Confirm the structure
        Confirm_And_Update_Mix_Output_Template_Structures()

    End Sub

    Public Sub Save_Mix_Outputs_Template(ByVal MO_Template As clsMixOutputTemplate)
        Dim MO_Template_PathName As String = MO_Templates_Folder_Path & "\" & _
                                                MO_Template.Name & ".jalnenex_mo_template"
        Using fs As New FileStream(MO_Template_PathName, FileMode.Create, FileAccess.Write, FileShare.None)
        Dim formater As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        formater.Serialize(fs, MO_Template)
        End Using
    End Sub

    Public Function Load_Mix_Outputs_Template(ByVal MO_Template_PathName As String) As clsMixOutputTemplate
        If File.Exists(MO_Template_PathName) Then
            Using MO_Template_Stream As FileStream = File.OpenRead(MO_Template_PathName)
            Dim MO_Template_Formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            MO_Template_Formatter.Binder = New ProgramFileTypeBinder()
            Return CType(MO_Template_Formatter.Deserialize(MO_Template_Stream), clsMixOutputTemplate)
            End Using
        Else
            Return Nothing
        End If
    End Function

    Public Sub Confirm_And_Update_Mix_Output_Template_Structures()
        For Each MO_Template As clsMixOutputTemplate In MO_Templates
            Dim Template_Saved As Boolean = False
            While MO_Template.Version < MO_Template_Version
                Template_Saved = True
                Select Case MO_Template.Version
                    Case 0
                        'Add IOFC, IOFpurF, PurchasedCost, and all of the sf feed values to the MO Template
                        Dim Outputs_To_Add As String() = New String(7) {"Cost", "IOFC", "IOpurFC", "PurchasedCost", _
                                                                        "ME Conc.", "NEl Conc.", "NEg Conc.", "NEm Conc."}
                        Dim Outputs_To_Add_Percent As String() = New String() {"TDN (%)", "RDP (%DM)", "Inputted RDP (%DM)", "RDP (%DM)"}
                        For Each Output As String In Outputs_To_Add
                            Dim New_MixOutput As Cattle_Class_Library.MixOutput
                            With New_MixOutput
                                .Output = Output
                                .Visible = True
                                .SafeMinVal = 0
                                .MinVal = 0
                                .MaxVal = 1000
                                .SafeMaxVal = 1000
                            End With
                            MO_Template.Replace_MO(New_MixOutput)
                        Next
                        For Each Output As String In Outputs_To_Add_Percent
                            Dim New_MixOutput As Cattle_Class_Library.MixOutput
                            With New_MixOutput
                                .Output = Output
                                .Visible = True
                                .SafeMinVal = 0
                                .MinVal = 0
                                .MaxVal = 100
                                .SafeMaxVal = 100
                            End With
                            MO_Template.Replace_MO(New_MixOutput)
                        Next

                        MO_Template.Version += 1
                    Case 1
                        'Add the batch size to the MO Template
                        Dim Outputs_To_Add As String() = New String(0) {"Batch Size (DM)"}

                        For Each Output As String In Outputs_To_Add
                            Dim New_MixOutput As Cattle_Class_Library.MixOutput
                            With New_MixOutput
                                .Output = Output
                                .Visible = True
                                .SafeMinVal = 0
                                .MinVal = 0
                                .MaxVal = 1000
                                .SafeMaxVal = 1000
                            End With
                            MO_Template.Replace_MO(New_MixOutput)
                        Next

                        MO_Template.Version += 1
                    Case 2
                        'Add DCAD1 and DCAD2
                        Dim Outputs_To_Add As String() = New String(1) {"DCAD1", "DCAD2"}

                        For Each Output As String In Outputs_To_Add
                            Dim New_MixOutput As Cattle_Class_Library.MixOutput
                            With New_MixOutput
                                .Output = Output
                                .Visible = False
                                .SafeMinVal = -200
                                .MinVal = -200
                                .MaxVal = 500
                                .SafeMaxVal = 500
                            End With
                            MO_Template.Replace_MO(New_MixOutput)
                        Next

                        MO_Template.Version += 1
                End Select
            End While
            If Template_Saved Then Save_Mix_Outputs_Template(MO_Template)
        Next
    End Sub

    Public Sub Apply_Mix_Output_Template(ByRef Comp As Cattle_Class_Library.clsComposite, ByVal MO_Template As clsMixOutputTemplate, Optional ByVal With_Values As Boolean = True)
        'Sets the MixOutputs PROPERTY by inserting the MO's of the template (in order) ahead of the existing MixOutputs,
        'hiding all other outputs and removing the old copies of the template's outputs.

        Dim Output_Templates_Names As New List(Of String)
        Dim Index_to_Remove As New List(Of Integer)

        'Set original values as outputs in the template 
        If Not IsNothing(MO_Template) AndAlso MO_Template.MOs.Count > 0 Then
            If With_Values Then
                For i = 0 To MO_Template.MOs.Count - 1
                    Output_Templates_Names.Add(MO_Template.MOs(i).Output)
                    Comp.MixOutputs.Insert(i, MO_Template.MOs(i))
                Next 'Template outputs
            Else
                'WITHOUT VALUES
                ''Set original values as outputs in the template (EXCEPT VISIBILITY STATUS UNLESS THIS IS NOT A CUSTOM OUTPUT)
                For i = 0 To MO_Template.MOs.Count - 1
                    'Determine if output in the template version was in the composite version. if so: bring the old version and remove the new Version
                    Dim index_in_Comp As Integer = -1
                    Dim New_MO As Cattle_Class_Library.MixOutput
                    For ii = 0 To Comp.MixOutputs.Count - 1
                        If Comp.MixOutputs(ii).Output = MO_Template.MOs(i).Output Then
                            index_in_Comp = ii
                            New_MO = New Cattle_Class_Library.MixOutput(Comp.MixOutputs(ii)) 'Copy to protect the MO from changes.
                            With MO_Template.MOs(i)
                                New_MO.Visible = .Visible
                            End With
                            Exit For
                        End If
                    Next

                    Output_Templates_Names.Add(MO_Template.MOs(i).Output)
                    If index_in_Comp >= 0 Then
                        Comp.MixOutputs.Insert(i, New_MO)
                    Else
                        Comp.MixOutputs.Insert(i, MO_Template.MOs(i))
                    End If
                Next
            End If

            'NOW: HIDE OTHER COMP OUTPUTS THAT ARE NOT IN THE TEMPLATE
            For i = Comp.MixOutputs.Count - 1 To Output_Templates_Names.Count Step -1
                If Output_Templates_Names.Contains(Comp.MixOutputs(i).Output) Then
                    Index_to_Remove.Add(i)
                Else
                    Dim tmpoutput As New Cattle_Class_Library.MixOutput(Comp.MixOutputs(i))
                    tmpoutput.Visible = False

                    Comp.MixOutputs.Insert(i + 1, tmpoutput)
                    Comp.MixOutputs.RemoveAt(i)
                End If
            Next

            For i = 0 To Index_to_Remove.Count - 1 'Remove those already in the template
                Comp.MixOutputs.RemoveAt(Index_to_Remove(i))
            Next

        End If

    End Sub

    Public Function Get_Mix_Outputs_Template(ByVal MO_Template_Name As String) As clsMixOutputTemplate
        'Returns the mix outputs template with the submitted name only.
        If MO_Templates.Count > 0 Then
            For i = 0 To MO_Templates.Count - 1
                If MO_Templates(i).Name = MO_Template_Name Then
                    Return MO_Templates(i)
                End If
            Next
        End If
        'Otherwise return empty(nothing)
        Return Nothing
    End Function

#End Region

#End Region

End Module
