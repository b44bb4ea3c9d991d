' Cut, copy and paste move cattle records through the module-level clipGroup and SG_clipGroup
' fields. The ration-output edits write to the farm database and push the change into an open
' frmRecipes showing the same cattle. Feed transfer and deletion update the in-memory Farm
' collection first and the database second. They then notify every screen that lists feeds: recipe
' forms, FarmTree, the farm feed list, the feed grid, mixes, composites and pricing analysis. Most
' actions return "OK"; only the transfer returns an ID or a status word.
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_Actions

    ''' <summary>
    ''' The stored record is read into SG_clipGroup before Action__Delete_Cattle runs, so the
    ''' clipboard keeps the data after the row is gone. This fills the same field as the sheep/goat
    ''' copy action, so a cut replaces any earlier sheep/goat copy.
    ''' </summary>
    Public Function Action__Cut_SheepGoat_To_Clipboard(LocationName As String, CattleName As String, Optional Create_Undo_Action As Boolean = True) As String
        ' Clearing first means that if building the new clsCattle throws, the field is left as
        ' Nothing rather than holding the previous clipboard entry.
        SG_clipGroup = Nothing
        SG_clipGroup = New clsCattle(FarmDB_Get_Cattle(LocationName, CattleName), "N/A", True)

        Action__Delete_Cattle(LocationName, CattleName, True)

        Return "OK"
    End Function
    ''' <summary>
    ''' Fills clipGroup, which is separate from SG_clipGroup, so the cattle and sheep/goat
    ''' clipboards can each hold a copy at the same time. Nothing on the farm changes.
    ''' </summary>
    Public Function Action__Copy_Cattle_To_Clipboard(LocationName As String, CattleName As String) As String
        clipGroup = Nothing
        clipGroup = New clsCattle(FarmDB_Get_Cattle(LocationName, CattleName), "N/A", True)

        Return "OK"
    End Function
    ''' <summary>
    ''' Same as the cut above but without the delete, so the record stays on the farm.
    ''' </summary>
    Public Function Action__Copy_SheepGoat_To_Clipboard(LocationName As String, CattleName As String) As String
        SG_clipGroup = Nothing
        SG_clipGroup = New clsCattle(FarmDB_Get_Cattle(LocationName, CattleName), "N/A", True)

        Return "OK"
    End Function

    ''' <summary>
    ''' Both paste overloads hand the given clsCattle straight to Action__Add_Cattle with True. The
    ''' caller chooses which clipboard field to pass in.
    ''' </summary>
    Public Function Action__Paste_Cattle_From_Clipboard(LocationName As String, clipCattle As clsCattle, Optional Create_Undo_Action As Boolean = True)
        Action__Add_Cattle(clipCattle, True)

        Return "OK"
    End Function
    ''' <summary>
    ''' Same call as the overload above, for callers that have no location name to give.
    ''' </summary>
    Public Function Action__Paste_Cattle_From_Clipboard(clipCattle As clsCattle, Optional Create_Undo_Action As Boolean = True)
        Action__Add_Cattle(clipCattle, True)

        Return "OK"
    End Function


    ''' <summary>
    ''' Writes new_RO to the database, then updates only the first open frmRecipes whose working
    ''' cattle matches LocationName and CattleName. A recipe form with no working cattle is skipped.
    ''' </summary>
    Public Function Action__Edit_Ration_Output(LocationName As String, CattleName As String, org_RO As JALNENEX.Cattle_Class_Library.RationOutput, new_RO As JALNENEX.Cattle_Class_Library.RationOutput,
                                                Optional Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional Create_Undo_Action As Boolean = True) As String
        Dim Output As String
        Dim SafeMinVal As Single
        Dim MinVal As Single
        Dim MaxVal As Single
        Dim SafeMaxVal As Single
        Dim InOpt As Boolean
        Dim Visible As Boolean
        Dim minColor As Integer
        Dim maxColor As Integer
        Dim warning As Boolean

        ' Output names the ration output. It is passed both to the database update and to
        ' SetUp_Ration_Output_Row below, so the grid row rebuilt is the one just stored.
        Output = new_RO.Output
        SafeMinVal = new_RO.SafeMinVal
        MinVal = new_RO.MinVal
        MaxVal = new_RO.MaxVal
        SafeMaxVal = new_RO.SafeMaxVal
        InOpt = new_RO.InOpt
        Visible = new_RO.Visible
        minColor = new_RO.MinColor
        maxColor = new_RO.MaxColor
        warning = new_RO.Warning

        ' The database is written before any form is touched, so if this call throws, no open
        ' screen has yet been changed.
        FarmDB_Update_Recipe_Output(LocationName, CattleName, Output, SafeMinVal, MinVal, MaxVal, SafeMaxVal, InOpt, Visible, minColor, maxColor, warning)

        'If opened by user and Recipe Screen is open update Column info
        For Each frm As Form In Application.OpenForms
            ' Application.OpenForms lists every open form, so the type test picks out recipe
            ' screens whatever else is open.
            If TypeOf frm Is frmRecipes Then
                If Not IsNothing(CType(frm, frmRecipes).workingC) AndAlso CType(frm, frmRecipes).workingC.Cattle_Match(LocationName, CattleName) Then
                    CType(frm, frmRecipes).workingC.Set_Ration_Output(new_RO)

                    ' When the recipe screen itself is the caller, only its working cattle gets
                    ' the new values and its grid row is left as the screen already has it. Any
                    ' other caller also gets the row for Output rebuilt.
                    If Caller = Action_Caller.Recipe_Screen Then Exit For

                    CType(frm, frmRecipes).SetUp_Ration_Output_Row(Output)
                    Exit For
                End If
            End If
        Next

        Return "OK"
    End Function
    ''' <summary>
    ''' Packs the separate values into a RationOutput and forwards to the overload above, passing
    ''' cur_RO through as org_RO. Caller and Create_Undo_Action keep their meaning.
    ''' </summary>
    Public Function Action__Edit_Ration_Output(LocationName As String, CattleName As String, cur_RO As JALNENEX.Cattle_Class_Library.RationOutput, OutputName As String, SafeMinVal As Single, MinVal As Single, MaxVal As Single, SafeMaxVal As Single, InOpt As Boolean, Visible As Boolean, MinColor As Integer, MaxColor As Integer, Warning As Boolean,
                                                Optional Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional Create_Undo_Action As Boolean = True) As String
        Dim new_RO As JALNENEX.Cattle_Class_Library.RationOutput

        new_RO.Output = OutputName
        new_RO.SafeMinVal = SafeMinVal
        new_RO.MinVal = MinVal
        new_RO.MaxVal = MaxVal
        new_RO.SafeMaxVal = SafeMaxVal
        new_RO.InOpt = InOpt
        new_RO.Visible = Visible
        new_RO.MinColor = MinColor
        new_RO.MaxColor = MaxColor
        new_RO.Warning = Warning

        Return Action__Edit_Ration_Output(LocationName, CattleName, cur_RO, new_RO, Caller, Create_Undo_Action)
    End Function

    ''' <summary>
    ''' Replaces the whole list of ration outputs. Unlike the single-output edit, the open recipe
    ''' form is updated before the database and whatever the Caller is, and SetUp_Output(False)
    ''' rebuilds the outputs rather than one row.
    ''' </summary>
    Public Function Action__Edit_Ration_Outputs(LocationName As String, CattleName As String, org_ROs As List(Of RationOutput), new_ROs As List(Of RationOutput),
                                                Optional Caller As Action_Caller = Action_Caller.Recipe_Screen, Optional Create_Undo_Action As Boolean = True) As String

        'If opened by user and Recipe Screen is open update Column info
        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is frmRecipes Then
                If Not IsNothing(CType(frm, frmRecipes).workingC) AndAlso CType(frm, frmRecipes).workingC.Cattle_Match(LocationName, CattleName) Then
                    CType(frm, frmRecipes).workingC.Set_Ration_Outputs(new_ROs)
                    CType(frm, frmRecipes).SetUp_Output(False)
                    Exit For
                End If
            End If
        Next

        ' The full new_ROs list is written in one call, after the first matching form (if any) has
        ' been updated.
        FarmDB_Set_Ration_Outputs(LocationName, CattleName, new_ROs)

        Return "OK"
    End Function


    ''' <summary>
    ''' Returns "NOT A FEED" for anything but clsFeed or clsComposite. Returns "CANCEL" when an
    ''' existing feed may not be replaced without a prompt, and the feed ID when the user cancels
    ''' the prompt. Otherwise it returns the stored feed's ID. newFd itself is changed for
    ''' unlockable JALNENEX feeds.
    ''' </summary>
    Public Function Action__Transfer_Feed_To_Farm(newFd As Object, Caller As Action_Caller, Optional Overwrite As Boolean = False, Optional Create_Undo_Action As Boolean = True) As String
        Dim Name As String = ""
        Dim Source As String = ""
        Dim SourceID As String = ""
        Dim Mill_ID As String = ""
        Dim ID As String = ""
        Dim Display_Formula As Boolean
        Dim Overwriting As Boolean = False
        Dim NewFed As New Fd

        ' Any other object returns here before any field is read or anything is stored.
        If Not (TypeOf newFd Is clsFeed OrElse TypeOf newFd Is clsComposite) Then Return "NOT A FEED"

        'Check if allowed to update Price info for new Feed in Source database.
        If TypeOf newFd Is clsFeed Then
            Source = CType(newFd, clsFeed).Source
            Dim Unlockable = CType(newFd, clsFeed).Unlockable
            Dim Password = CType(newFd, clsFeed).Password
            Dim Notes = CType(newFd, clsFeed).Notes
            Dim Purchased = CType(newFd, clsFeed).Purchased
            Dim JALNENEX_Name = CType(newFd, clsFeed).JALNENEX_Name
            Dim JALNENEX_SourceID = CType(newFd, clsFeed).JALNENEX_SourceID
            Dim JALNENEX_CreateDate = CType(newFd, clsFeed).JALNENEX_CreateDate
            Dim TAG_ID = CType(newFd, clsFeed).TAG_ID
            Dim Alt_ID_1 = CType(newFd, clsFeed).Alt_ID_1
            Dim Alt_ID_2 = CType(newFd, clsFeed).Alt_ID_2
            Dim Alt_ID_3 = CType(newFd, clsFeed).Alt_ID_3
            Dim Alt_ID_4 = CType(newFd, clsFeed).Alt_ID_4

            Display_Formula = False
        ElseIf TypeOf newFd Is clsComposite Then
            Source = CType(newFd, clsComposite).Source
            Dim Unlockable = CType(newFd, clsComposite).Unlockable
            Dim Password = CType(newFd, clsComposite).Password
            Dim Notes = CType(newFd, clsComposite).Notes
            Dim TAG_ID = CType(newFd, clsComposite).TAG_ID
            Dim Alt_ID_1 = CType(newFd, clsComposite).Alt_ID_1
            Dim Alt_ID_2 = CType(newFd, clsComposite).Alt_ID_2
            Dim Alt_ID_3 = CType(newFd, clsComposite).Alt_ID_3
            Dim Alt_ID_4 = CType(newFd, clsComposite).Alt_ID_4

            Display_Formula = CType(newFd, clsComposite).Display_Formula
        End If

        ' Only JALNENEX feeds are re-sourced. If no farm feed has the ID this feed would get under
        ' UserID, an unlockable feed is switched to UserID and stamped with the current user name
        ' and today's date.
        If Source = "JALNENEX" Then
            If TypeOf newFd Is clsFeed Then
                Name = CType(newFd, clsFeed).Name
                SourceID = CType(newFd, clsFeed).SourceID
                Mill_ID = CType(newFd, clsFeed).Mill_ID
            ElseIf TypeOf newFd Is clsComposite Then
                Name = CType(newFd, clsComposite).Name
                SourceID = CType(newFd, clsComposite).SourceID
                Mill_ID = CType(newFd, clsComposite).Mill_ID
            End If

            ' Only the source argument differs from the feed's own identity; Name, SourceID and
            ' Mill_ID are reused as read above.
            Dim AMTSID As String = GetFeedID(Name, UserID, SourceID, Mill_ID)

            ' If a feed with the UserID-based ID is already on the farm, nothing is changed here.
            ' The feed keeps its original Source, and the overwrite check below looks for that
            ' original-source copy instead.
            If Farm.FeedID_IsUnique(AMTSID) Then
                'Record price info
                If TypeOf newFd Is clsFeed Then
                    ' Both date fields get Now.ToShortDateString, a string in the current
                    ' culture's short date format. A feed that is not Unlockable keeps its Source
                    ' even when the ID check passes.
                    If CType(newFd, clsFeed).Unlockable Then
                        CType(newFd, clsFeed).Source = UserID
                        CType(newFd, clsFeed).LastEditedBy = My.Settings.UserName
                        CType(newFd, clsFeed).LastUpdateDate = Now.ToShortDateString
                        CType(newFd, clsFeed).Price_LastUpdateDate = Now.ToShortDateString
                    End If
                ElseIf TypeOf newFd Is clsComposite Then
                    If CType(newFd, clsComposite).Unlockable Then
                        CType(newFd, clsComposite).Source = UserID
                        CType(newFd, clsComposite).LastEditedBy = My.Settings.UserName
                        CType(newFd, clsComposite).LastUpdateDate = Now.ToShortDateString
                        CType(newFd, clsComposite).Price_LastUpdateDate = Now.ToShortDateString
                    End If
                End If
            End If
        End If

        ' Identity is read again here because the JALNENEX block above may have changed Source to
        ' UserID. The overwrite check and the new Fd must use the key the feed will be stored
        ' under.
        If TypeOf newFd Is clsFeed Then
            Name = CType(newFd, clsFeed).Name
            Source = CType(newFd, clsFeed).Source
            SourceID = CType(newFd, clsFeed).SourceID
            Mill_ID = CType(newFd, clsFeed).Mill_ID
            ' ID is read only here, after any re-sourcing. It is the value shown in the overwrite
            ' prompt and returned when that prompt is cancelled.
            ID = CType(newFd, clsFeed).ID
            Dim WorkingPrice = CType(newFd, clsFeed).WorkingPrice
            Dim LastUpdateDate = CType(newFd, clsFeed).LastUpdateDate
            Dim LastEditedBy = CType(newFd, clsFeed).LastEditedBy
            Dim Price_LastUpdateDate = CType(newFd, clsFeed).Price_LastUpdateDate
            Dim Purchased = CType(newFd, clsFeed).Purchased

            Display_Formula = False
        ElseIf TypeOf newFd Is clsComposite Then
            Name = CType(newFd, clsComposite).Name
            Source = CType(newFd, clsComposite).Source
            SourceID = CType(newFd, clsComposite).SourceID
            Mill_ID = CType(newFd, clsComposite).Mill_ID
            ID = CType(newFd, clsComposite).ID
            Dim WorkingPrice = CType(newFd, clsComposite).WorkingPrice
            Dim LastUpdateDate = CType(newFd, clsComposite).LastUpdateDate
            Dim LastEditedBy = CType(newFd, clsComposite).LastEditedBy
            Dim Price_LastUpdateDate = CType(newFd, clsComposite).Price_LastUpdateDate

            Display_Formula = CType(newFd, clsComposite).Display_Formula
        End If

        ' Decomposition never prompts and ignores the Overwrite argument. An existing copy is
        ' overwritten only when the Auto_Overwrite setting is on; otherwise "CANCEL" is returned
        ' before anything is stored.
        If Caller = Action_Caller.Composite_Decomposition Then
            If Farm.Feed_On_Farm(Name, Source, SourceID, Mill_ID) Then
                If My.Settings.Auto_Overwrite_Existing_Feeds_On_Transfer Then
                    Overwriting = True
                Else
                    Return "CANCEL"
                End If
            Else
                Overwriting = False
            End If

            ' The Fd is the in-memory summary later given to Farm.Add_Feed and FarmTree. It is
            ' keyed by the feed's ID and copies prices, lock state, dates, password, notes and
            ' alternate IDs. Composites always get FeedType "Composite".
            If TypeOf newFd Is clsFeed Then
                NewFed = New Fd(CType(newFd, clsFeed).ID)
                With NewFed
                    .FeedType = CType(newFd, clsFeed).FeedType
                    .IsComposite = False

                    .WorkingPrice = CType(newFd, clsFeed).WorkingPrice
                    .IWP = CType(newFd, clsFeed).IndependentWorkingPrice
                    .Unlockable = CType(newFd, clsFeed).Unlockable
                    .LastUpdateDate = CType(newFd, clsFeed).LastUpdateDate
                    .LastEditedBy = CType(newFd, clsFeed).LastEditedBy
                    .Price_LastUpdateDate = CType(newFd, clsFeed).Price_LastUpdateDate
                    .PWD = CType(newFd, clsFeed).Password
                    .Notes = CType(newFd, clsFeed).Notes

                    .TAG_ID = CType(newFd, clsFeed).TAG_ID
                    .Alt_ID_1 = CType(newFd, clsFeed).Alt_ID_1
                    .Alt_ID_2 = CType(newFd, clsFeed).Alt_ID_2
                    .Alt_ID_3 = CType(newFd, clsFeed).Alt_ID_3
                    .Alt_ID_4 = CType(newFd, clsFeed).Alt_ID_4

                    .Display_Formula = False
                End With
            ElseIf TypeOf newFd Is clsComposite Then
                NewFed = New Fd(CType(newFd, clsComposite).ID)
                With NewFed
                    .FeedType = "Composite"
                    .IsComposite = True

                    .WorkingPrice = CType(newFd, clsComposite).WorkingPrice
                    .IWP = CType(newFd, clsComposite).IndependentWorkingPrice
                    .Unlockable = CType(newFd, clsComposite).Unlockable
                    .LastUpdateDate = CType(newFd, clsComposite).LastUpdateDate
                    .LastEditedBy = CType(newFd, clsComposite).LastEditedBy
                    .Price_LastUpdateDate = CType(newFd, clsComposite).Price_LastUpdateDate
                    .PWD = CType(newFd, clsComposite).Password
                    .Notes = CType(newFd, clsComposite).Notes

                    .TAG_ID = CType(newFd, clsComposite).TAG_ID
                    .Alt_ID_1 = CType(newFd, clsComposite).Alt_ID_1
                    .Alt_ID_2 = CType(newFd, clsComposite).Alt_ID_2
                    .Alt_ID_3 = CType(newFd, clsComposite).Alt_ID_3
                    .Alt_ID_4 = CType(newFd, clsComposite).Alt_ID_4

                    .Display_Formula = Display_Formula
                End With
            End If
        Else
            ' A feed not yet on the farm goes straight to NewFeed with Overwriting False. An
            ' existing one takes one of the paths below, and every path that continues marks
            ' Overwriting True.
            If Farm.Feed_On_Farm(Name, Source, SourceID, Mill_ID) Then
                ' The import screen never prompts: Overwrite alone decides, and False returns
                ' "CANCEL" with nothing stored.
                If Caller = Action_Caller.Import_CPM_Screen Then
                    If Not Overwrite Then Return "CANCEL"
                    Overwriting = True
                    ' Jumps past the prompt into the same Fd build as every other accepted
                    ' overwrite.
                    GoTo NewFeed
                End If

                ' Example: setting off and Overwrite False shows the prompt; if either is True the
                ' feed is overwritten silently.
                If Not My.Settings.Auto_Overwrite_Existing_Feeds_On_Transfer And Not Overwrite Then
                    ' Cancel returns ID, the same kind of value a finished transfer returns, and
                    ' nothing is written to Farm or the database.
                    If MsgBox("The feed '" & ID & "' already exists on the farm." & vbNewLine & vbNewLine &
                                "Do you wish to overwrite it?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Overwrite Existing Feed?") = MsgBoxResult.Cancel Then Return ID
                    Overwriting = True
                Else
                    Overwriting = True
                End If
            End If

' Reached by falling through from the checks above or by the GoTo from the import branch.
NewFeed:
            If TypeOf newFd Is clsFeed Then
                NewFed = New Fd(CType(newFd, clsFeed).ID)
                With NewFed
                    .FeedType = CType(newFd, clsFeed).FeedType
                    .IsComposite = False

                    .WorkingPrice = CType(newFd, clsFeed).WorkingPrice
                    .IWP = CType(newFd, clsFeed).IndependentWorkingPrice
                    .Unlockable = CType(newFd, clsFeed).Unlockable
                    .LastUpdateDate = CType(newFd, clsFeed).LastUpdateDate
                    .LastEditedBy = CType(newFd, clsFeed).LastEditedBy
                    .Price_LastUpdateDate = CType(newFd, clsFeed).Price_LastUpdateDate
                    .PWD = CType(newFd, clsFeed).Password
                    .Notes = CType(newFd, clsFeed).Notes

                    ' Only single feeds carry Purchased into the Fd, since the composite block
                    ' below has no such field.
                    .Purchased = CType(newFd, clsFeed).Purchased

                    .TAG_ID = CType(newFd, clsFeed).TAG_ID
                    .Alt_ID_1 = CType(newFd, clsFeed).Alt_ID_1
                    .Alt_ID_2 = CType(newFd, clsFeed).Alt_ID_2
                    .Alt_ID_3 = CType(newFd, clsFeed).Alt_ID_3
                    .Alt_ID_4 = CType(newFd, clsFeed).Alt_ID_4

                    .Display_Formula = False
                End With
            ElseIf TypeOf newFd Is clsComposite Then
                NewFed = New Fd(CType(newFd, clsComposite).ID)
                With NewFed
                    .FeedType = "Composite"
                    .IsComposite = True

                    .WorkingPrice = CType(newFd, clsComposite).WorkingPrice
                    .IWP = CType(newFd, clsComposite).IndependentWorkingPrice
                    .Unlockable = CType(newFd, clsComposite).Unlockable
                    .LastUpdateDate = CType(newFd, clsComposite).LastUpdateDate
                    .LastEditedBy = CType(newFd, clsComposite).LastEditedBy
                    .Price_LastUpdateDate = CType(newFd, clsComposite).Price_LastUpdateDate
                    .PWD = CType(newFd, clsComposite).Password
                    .Notes = CType(newFd, clsComposite).Notes

                    .TAG_ID = CType(newFd, clsComposite).TAG_ID
                    .Alt_ID_1 = CType(newFd, clsComposite).Alt_ID_1
                    .Alt_ID_2 = CType(newFd, clsComposite).Alt_ID_2
                    .Alt_ID_3 = CType(newFd, clsComposite).Alt_ID_3
                    .Alt_ID_4 = CType(newFd, clsComposite).Alt_ID_4

                    .Display_Formula = CType(newFd, clsComposite).Display_Formula
                End With
            End If

        End If

        ' Farm is updated before the database, so an Add_Feed failure leaves the database
        ' untouched. Each failure is rethrown as ApplicationException carrying only the message,
        ' so the original exception type is not passed on.
        Try
            Farm.Add_Feed(NewFed)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        Try
            ' Farm.Feeds.Count is read after Add_Feed, so it reflects the collection with this
            ' feed already added.
            FarmDB_Add_FarmFeed(newFd, Farm.Feeds.Count, True)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try


        ' Identity is read from newFd once more after it was handed to FarmDB_Add_FarmFeed. These
        ' are the values every open recipe form and the feed list receive.
        If TypeOf newFd Is clsFeed Then
            Name = CType(newFd, clsFeed).Name
            Source = CType(newFd, clsFeed).Source
            SourceID = CType(newFd, clsFeed).SourceID
            Mill_ID = CType(newFd, clsFeed).Mill_ID
            ID = CType(newFd, clsFeed).ID
        ElseIf TypeOf newFd Is clsComposite Then
            Name = CType(newFd, clsComposite).Name
            Source = CType(newFd, clsComposite).Source
            SourceID = CType(newFd, clsComposite).SourceID
            Mill_ID = CType(newFd, clsComposite).Mill_ID
            ID = CType(newFd, clsComposite).ID
        End If

        ' Every open recipe form is told, with no early exit, unlike the ration-output edits that
        ' stop at the first match.
        For Each f As Form In Application.OpenForms
            If TypeOf f Is frmRecipes Then
                CType(f, frmRecipes).Feed_Added(Name, Source, SourceID, Mill_ID)
            End If
        Next

        If Not IsNothing(FarmTree) Then FarmTree.Add_Feed(NewFed)

        ' A multiple-feed transfer skips the feed list and available-feeds grid refresh for each
        ' feed. Otherwise Overwriting picks Feed_Edited for a replaced feed and Feed_Added for a
        ' new one.
        If Caller <> Action_Caller.Multiple_Feeds_Transfer Then
            If Not Farm_Feeds_Screen Is Nothing Then
                If Not Overwriting Then
                    Farm_Feeds_Screen.Feed_Added("Farm", ID)
                Else
                    Farm_Feeds_Screen.Feed_Edited(ID)
                End If
            End If
            If Not Feed_CT Is Nothing Then
                Feed_CT.SetUp_Available_Feeds_Grid()
            End If
        End If

        ' Only when called from the mixes screen: any open recipe whose working cattle's recipe
        ' contains this composite ID gets the feed replaced with newFd and its recipe redrawn.
        If Caller = Action_Caller.Mixes_Screen Then
            For Each f As Form In Application.OpenForms
                If TypeOf f Is frmRecipes Then
                    Dim tmpF As frmRecipes = CType(f, frmRecipes)

                    If Not IsNothing(tmpF.workingC) Then
                        Dim cIDs As New List(Of String)
                        If tmpF.workingC.Ration.Recipe.ContainsComposite(ID).Count > 0 Then
                            tmpF.workingC.Ration.Recipe.Replace_Feed(newFd)
                            tmpF.SetUp_Recipe_For_Selected_Cattle(True)
                        End If
                    End If

                    tmpF = Nothing
                End If
            Next
        ElseIf Caller = Action_Caller.Recipe_Screen Then
            For Each f As Form In Application.OpenForms
                If TypeOf f Is frmMixes Then
                    CType(f, frmMixes).Update_Current_Mix(True)
                End If
            Next
        End If

        ' The pricing form is only flagged here; it rebuilds when it next checks Reset_Needed.
        If Not FeedPricingAnalysisForm Is Nothing Then FeedPricingAnalysisForm.Reset_Needed = True

        ' If the Fd carries "--" as its ID, the ID read back from newFd is returned instead.
        If NewFed.ID <> "--" Then
            Return NewFed.ID
        Else
            Return ID
        End If

    End Function

    ''' <summary>
    ''' Looks the feed up by the four-part key from GetFeedID, loads its full record from the
    ''' database, and removes it from Farm and then from the database. It then refreshes recipe
    ''' forms, the feed list, composites, mixes, pricing and the tree.
    ''' </summary>
    Public Function Action__Delete_Farm_Feed(Name As String, Source As String, SourceID As String, Mill_ID As String, Caller As Action_Caller, Optional Create_Undo_Action As Boolean = True) As String
        Dim NewFeed As Object = Nothing
        Dim ID As String = GetFeedID(Name, Source, SourceID, Mill_ID)
        Dim FeedToDelete As New Fd

        ' IsComposite on the Farm entry decides whether the singleton or the composite reader
        ' loads the record.
        If Not Farm(ID).IsComposite Then
            NewFeed = New clsFeed(FarmDB_Get_Singleton_Feed(Farm(ID), Nothing))
        Else
            NewFeed = New clsComposite(FarmDB_Get_Composite(Farm(ID), Nothing))
        End If

        ' Only the Fd's ID is used for Farm.Delete_Feed; the whole Fd goes to FarmTree.Remove_Feed
        ' at the end.
        If TypeOf NewFeed Is clsFeed Then
            FeedToDelete = New Fd(CType(NewFeed, clsFeed).ID)
            With CType(NewFeed, clsFeed)
                FeedToDelete.FeedType = .FeedType
                FeedToDelete.IsComposite = False

                FeedToDelete.WorkingPrice = .WorkingPrice
                FeedToDelete.IWP = .IndependentWorkingPrice
                FeedToDelete.Unlockable = .Unlockable
                FeedToDelete.LastUpdateDate = .LastUpdateDate
                FeedToDelete.LastEditedBy = .LastEditedBy
                FeedToDelete.Price_LastUpdateDate = .Price_LastUpdateDate
                FeedToDelete.PWD = .Password
                FeedToDelete.Notes = .Notes
            End With
        ElseIf TypeOf NewFeed Is clsComposite Then
            FeedToDelete = New Fd(CType(NewFeed, clsComposite).ID)
            With CType(NewFeed, clsComposite)
                FeedToDelete.FeedType = "Composite"
                FeedToDelete.IsComposite = True

                FeedToDelete.WorkingPrice = .WorkingPrice
                FeedToDelete.IWP = .IndependentWorkingPrice
                FeedToDelete.Unlockable = .Unlockable
                FeedToDelete.LastUpdateDate = .LastUpdateDate
                FeedToDelete.LastEditedBy = .LastEditedBy
                FeedToDelete.Price_LastUpdateDate = .Price_LastUpdateDate
                FeedToDelete.PWD = .Password
                FeedToDelete.Notes = .Notes
            End With
        End If

        ' Same order and rethrow as the transfer: a failure here leaves the database row in place.
        Try
            Farm.Delete_Feed(FeedToDelete.ID)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        Try
            FarmDB_Delete_FarmFeed(NewFeed)
        Catch ex As Exception
            Throw New ApplicationException(ex.Message)
        End Try

        ' Recipe forms receive the four-part identity, while the feed list below receives the
        ' combined ID.
        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is frmRecipes Then
                CType(frm, frmRecipes).Feed_Deleted(Name, Source, SourceID, Mill_ID)
            End If
        Next

        If Not Farm_Feeds_Screen Is Nothing Then
            ' The farm feeds screen is not told when it started the delete.
            If Caller <> Action_Caller.Farm_Feeds_Screen Then Farm_Feeds_Screen.Feed_Deleted(ID)
        End If

        ' Composites and mixes screens are rebuilt in full with SetUp rather than told which feed
        ' went.
        If Not Composites_Screen Is Nothing Then
            Composites_Screen.SetUp("")
        End If

        If Not Mixes_Screen Is Nothing Then
            Mixes_Screen.SetUp("", False)
        End If

        If Not FeedPricingAnalysisForm Is Nothing Then FeedPricingAnalysisForm.Reset_Needed = True

        If Not IsNothing(FarmTree) Then FarmTree.Remove_Feed(FeedToDelete)

        Return "OK"
    End Function

End Module
