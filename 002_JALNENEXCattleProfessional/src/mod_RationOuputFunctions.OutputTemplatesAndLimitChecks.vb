Imports JALNENEX.Cattle_Class_Library
Imports System.IO


Partial Module mod_RationOuputFunctions

#Region "Ration Output Template Functions"

    ''' <summary>
    ''' Rebuilds the template list from scratch, so any templates already in memory are discarded.
    ''' It loads every matching file in the top level of the folder and then upgrades any older
    ''' template structures. The upgrade step iterates RO_Templates, so it has to run after the list
    ''' is filled.
    ''' </summary>
    Public Sub Load_Ration_Output_Templates()
        RO_Templates = New List(Of clsRationOutputTemplate)
        ' The first character is kept as it is, so a network path keeps its leading "\\".
        RO_Templates_Folder_Path = Left(RO_Templates_Folder_Path, 1) & Mid(RO_Templates_Folder_Path, 2).Replace("\\", "\")
        'Load Ration Ouput Tempate Info
        For Each File As String In My.Computer.FileSystem.GetFiles(RO_Templates_Folder_Path, FileIO.SearchOption.SearchTopLevelOnly, "*.jalnenex_ro_template")
            ' Load_Ration_Outputs_Template returns Nothing only when the file is missing, and
            ' GetFiles only lists existing files. Each list entry is therefore whatever the
            ' formatter deserialized.
            RO_Templates.Add(Load_Ration_Outputs_Template(File))
        Next
        Confirm_And_Update_Ration_Output_Template_Structures()
    End Sub

    Public Sub Save_Ration_Outputs_Template(RO_Template As clsRationOutputTemplate)
        ' The file name comes from the template's Name. FileMode.Create overwrites any existing
        ' file with that name, so two templates sharing a Name end up in one file and the last
        ' save wins.
        Dim RO_Template_Path As String = RO_Templates_Folder_Path & "\" & RO_Template.Name & ".jalnenex_ro_template"
        Using FS As New FileStream(RO_Template_Path, FileMode.Create, FileAccess.Write, FileShare.None)
            Dim BF As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
            BF.Serialize(FS, RO_Template)
        End Using
    End Sub

    ''' <summary>
    ''' Returns Nothing when the path does not exist, and callers need to handle that case.
    ''' Otherwise it returns the deserialized object.
    ''' </summary>
    Public Function Load_Ration_Outputs_Template(RO_Template_PathName As String) As clsRationOutputTemplate

        If File.Exists(RO_Template_PathName) Then
            Using FS As FileStream = File.OpenRead(RO_Template_PathName)
                Dim BF As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' Deserialization goes through ProgramFileTypeBinder rather than the formatter's
                ' default type resolution.
                BF.Binder = New ProgramFileTypeBinder()
                Return BF.Deserialize(FS)
            End Using
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Brings each loaded template up to RO_Template_Version one step at a time. Each Case handles
    ''' exactly one version and ends by incrementing Version, so a version 0 template passes through
    ''' Case 0 and then Case 1 within the same Do loop.
    ''' </summary>
    Public Sub Confirm_And_Update_Ration_Output_Template_Structures()
        For Each RoTemplate In RO_Templates
            Dim TemplateUpdated As Boolean = False
            ' A template that is already at or above the current version skips the loop.
            ' TemplateUpdated then stays False and the file is not rewritten.
            Do Until RoTemplate.Version >= RO_Template_Version
                TemplateUpdated = True
                Select Case RoTemplate.Version
                    ' Version 0 templates have their existing entries for these outputs replaced
                    ' through Replace_RO. Both the normal and safe ranges are set to 0–1000 for
                    ' absolute values and 0–100 for the percentage outputs, and every replaced
                    ' output is made visible.
                    Case 0
                        'Update Version 0 by adding RO_Min_Max_Values
                        Dim RoValues() As String = {"Cost", "IOFC", "IOpurFC", "PurchasedCost", "ME Conc.", "NEl Conc.", "NEg Conc.", "NEm Conc."}
                        Dim PctRoValues() As String = {"TDN (%)", "RDP (%DM)", "Inputted RDP (%DM)", "RDP (%DM)"}
                        For Each RoValue In RoValues
                            Dim RoToReplace As RationOutput
                            RoToReplace.Output = RoValue
                            RoToReplace.Visible = True
                            RoToReplace.SafeMinVal = 0
                            RoToReplace.MinVal = 0
                            RoToReplace.MaxVal = 1000
                            RoToReplace.SafeMaxVal = 1000
                            RoTemplate.Replace_RO(RoToReplace)
                        Next
                        For Each RoValue In PctRoValues
                            Dim RoToReplace As RationOutput
                            RoToReplace.Output = RoValue
                            RoToReplace.Visible = True
                            RoToReplace.SafeMinVal = 0
                            RoToReplace.MinVal = 0
                            RoToReplace.MaxVal = 100
                            RoToReplace.SafeMaxVal = 100
                            RoTemplate.Replace_RO(RoToReplace)
                        Next
                        'Update Version
                        RoTemplate.Version += 1
                    ' Version 1 introduces an output that earlier templates did not have, so it
                    ' goes through Add_RO rather than Replace_RO.
                    Case 1
                        Dim RoValues() As String = {"Inputted NEg (Mcal/kg)"}
                        For Each RoValue In RoValues
                            Dim RoToAdd As RationOutput
                            RoToAdd.Output = RoValue
                            RoToAdd.Visible = True
                            RoToAdd.SafeMinVal = 0
                            RoToAdd.MinVal = 0
                            RoToAdd.MaxVal = 1000
                            RoToAdd.SafeMaxVal = 1000
                            RoTemplate.Add_RO(RoToAdd)
                        Next
                        'Update Version
                        RoTemplate.Version += 1
                End Select
            Loop
            ' Only templates that went through at least one upgrade step are written back, using
            ' the name-based path from Save_Ration_Outputs_Template.
            If TemplateUpdated Then
                Save_Ration_Outputs_Template(RoTemplate)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Mutates C.RecipeOutputs in place. When the template is Nothing or empty, the list is left
    ''' untouched.
    ''' </summary>
    Public Sub Apply_Ration_Output_Template(ByRef C As clsCattle, RO_Template As clsRationOutputTemplate, Optional With_Values As Boolean = True)
        'This Sub sets the order of the ration outputs to that in the template
        'Note if any outputs not in the template then they are made Visible = false and placed at the end of the ordered outputs list
        Dim OutputNames As New List(Of String)
        Dim OutputsToRemove As New List(Of Integer)
        If Not IsNothing(RO_Template) Then
            If RO_Template.ROs.Count > 0 Then

                ' With_Values True takes each template entry whole, including its ranges. False
                ' keeps the cattle's own entry for that output and takes only Visible from the
                ' template. Template entries are used as they are only for outputs the cattle list
                ' lacks.
                If With_Values Then
                    'First add those in the Template with their values
                    For R = 0 To RO_Template.ROs.Count - 1
                        OutputNames.Add(RO_Template.ROs(R).Output)
                        ' Inserting at R puts the template entries at indexes 0 to n-1 in template
                        ' order. The cattle's original entries are pushed behind them, so for now
                        ' names in both lists appear twice.
                        C.RecipeOutputs.Insert(R, RO_Template.ROs(R))
                    Next
                Else
                    'First add those in the Template withOUT their values
                    For R = 0 To RO_Template.ROs.Count - 1
                        Dim InCattleROList As Integer = -1
                        Dim RO As RationOutput
                        For C1 As Integer = 0 To C.RecipeOutputs.Count - 1
                            ' The first cattle entry with a matching Output name is the one used.
                            If C.RecipeOutputs(C1).Output = RO_Template.ROs(R).Output Then
                                InCattleROList = C1
                                RO = New RationOutput(C.RecipeOutputs(C1))
                                RO.Visible = RO_Template.ROs(R).Visible
                                Exit For
                            End If
                        Next
                        OutputNames.Add(RO_Template.ROs(R).Output)
                        If InCattleROList >= 0 Then
                            C.RecipeOutputs.Insert(R, RO)
                        Else
                            C.RecipeOutputs.Insert(R, RO_Template.ROs(R))
                        End If
                    Next
                End If
                'Next check for remaining outputs and deal with it
                For R = C.RecipeOutputs.Count - 1 To OutputNames.Count Step -1
                    If OutputNames.Contains(C.RecipeOutputs(R).Output) Then
                        OutputsToRemove.Add(R)
                    Else
                        Dim RO As New RationOutput(C.RecipeOutputs(R))
                        RO.Visible = False
                        ' Inserting the hidden copy at R+1 and then removing index R replaces the
                        ' entry in place. The positions already visited above R stay where they
                        ' were.
                        C.RecipeOutputs.Insert(R + 1, RO)
                        C.RecipeOutputs.RemoveAt(R)
                    End If
                Next
                'Remove duplicates that were added just now
                For R = 0 To OutputsToRemove.Count - 1
                    ' Indexes were queued in descending order, so each removal leaves the
                    ' remaining queued indexes valid. In the example, removing index 3 gives
                    ' [B,D,A(hidden),C(hidden)]: template order first, then the leftover outputs
                    ' hidden in their original order.
                    C.RecipeOutputs.RemoveAt(OutputsToRemove(R))
                Next

            End If
        End If
    End Sub

    ''' <summary>
    ''' Linear search returning the first template whose Name matches exactly, or Nothing when none
    ''' does.
    ''' </summary>
    Public Function Get_Ration_Outputs_Template(RO_Template_Name As String) As clsRationOutputTemplate
        If RO_Templates.Count > 0 Then
            For R = 0 To RO_Templates.Count - 1
                If RO_Templates(R).Name = RO_Template_Name Then
                    Return RO_Templates(R)
                End If
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Maps the animal type label to the template name stored in user settings. An unlisted label
    ''' or an empty setting returns Nothing. A setting that names a template not currently loaded
    ''' also ends as Nothing, through Get_Ration_Outputs_Template.
    ''' </summary>
    Public Function Get_Default_Ration_Outputs_Template(AnimalType As String) As clsRationOutputTemplate

        Dim RoDefault As String = ""

        Select Case AnimalType
            Case "Lactating Dairy Cow"
                RoDefault = My.Settings.LDC_Default_RO_Template
            Case "Lactating Beef Cow"
                RoDefault = My.Settings.LBC_Default_RO_Template
            Case "Dry Cow"
                RoDefault = My.Settings.DC_Default_RO_Template
            Case "Replacement Heifer"
                RoDefault = My.Settings.RH_Default_RO_Template
            Case "Growing/Finishing"
                RoDefault = My.Settings.GF_Default_RO_Template
            Case "Dual Purpose"
                RoDefault = My.Settings.DP_Default_RO_Template
            Case "Lactating Sheep"
                RoDefault = My.Settings.LS_Default_RO_Template
            Case "Dry Sheep"
                RoDefault = My.Settings.DS_Default_RO_Template
            Case "Growing Sheep"
                RoDefault = My.Settings.GS_Default_RO_Template
            Case "Lactating Goat"
                RoDefault = My.Settings.LG_Default_RO_Template
            Case "Dry Goat"
                RoDefault = My.Settings.DG_Default_RO_Template
            Case "Growing Goat"
                RoDefault = My.Settings.GG_Default_RO_Template
            Case Else
                'add new default analysis options by adding a case here before else (and, obv, the correct 2 character Animal Type abbreviation from clasCattle)
        End Select

        If Not RoDefault = "" Then
            Return Get_Ration_Outputs_Template(RoDefault)
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' True when Value lies within MinVal..MaxVal or less than 0.001 outside either bound, which
    ''' absorbs Single rounding. Example: with bounds 10–20, the value 20.0005 gives a distance of
    ''' 0.0005 and returns True, while 20.01 returns False.
    ''' </summary>
    Function ValueInGreen(Value As Single, MinVal As Single, MaxVal As Single) As Boolean
        Dim DistanceToBounds As Single = 1
        If (Value >= MinVal And Value <= MaxVal) Then
            Return True
        Else
            If Value < MinVal Then
                DistanceToBounds = MinVal - Value
            Else
                DistanceToBounds = Value - MaxVal
            End If
            If DistanceToBounds < 0.001 Then
                Return True
            Else
                Return False
            End If
        End If
    End Function
    ''' <summary>
    ''' Same test and 0.001 tolerance as ValueInGreen, applied to the safe bounds. Example: with a
    ''' SafeMinVal of 0, the value -0.0004 returns True.
    ''' </summary>
    Function ValueInYellow(Value As Single, SafeMinVal As Single, SafeMaxVal As Single) As Boolean
        Dim DistanceToBounds As Single = 1
        If (Value >= SafeMinVal And Value <= SafeMaxVal) Then
            Return True
        Else
            If Value < SafeMinVal Then
                DistanceToBounds = SafeMinVal - Value
            Else
                DistanceToBounds = Value - SafeMaxVal
            End If
            If DistanceToBounds < 0.001 Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

#End Region


End Module
