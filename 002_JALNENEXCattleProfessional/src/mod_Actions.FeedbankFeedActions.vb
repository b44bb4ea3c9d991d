' Runs feed actions on the farm, on feedbank files in the feedbanks folder, and on the feed
' library database: delete, copy, edit, rename and transfer. The general Delete and Copy actions
' route by location. "Farm" goes to farm actions, the library name is refused for copying, and
' other names go to the feedbank actions. A batch transfer first checks the target for feeds that
' match by name or by all four keys (name, source, source ID, mill ID) and asks the user before
' going on. It then calls the single-feed transfer for each feed with overwrite on. The
' single-feed transfer picks the reader from the source, and the farm, library and feedbank
' readers all share Feedbanks_PWD. Every action returns a status string: "OK" on completion, or a
' short code such as "CANCEL".
Option Strict Off
Option Explicit On

Imports JALNENEX.Cattle_Class_Library
Imports ADODB
Imports System.Collections.Generic
Imports dotCattle_to_Feedsheets
Imports JALNENEX.Cattle.mod_Cattle_CT_Solver
Imports JALNENEX.Cattle.mod_Cattle_Input_CT

Partial Module mod_Actions

    ''' <summary>
    ''' Feedbank is expected to include the ".jalnenex_feedbank" extension, since the path is built
    ''' without adding it. The general delete action routes only such names here.
    ''' </summary>
    Public Function Action__Delete_Feedbank_Feed(ByVal Feedbank As String, ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String, _
              ByVal Caller As Action_Caller, _
              Optional ByVal Create_Undo_Action As Boolean = True) As String

        Dim FeedID As String = GetFeedID(Name, Source, SourceID, Mill_ID)
        Dim Feedbank_Path As String

        Feedbank_Path = Feedbanks_Folder_Path & "\" & Feedbank

        ' The feedbank hands back either a plain clsFeed or a clsComposite. The type test picks
        ' the matching copy constructor, so the feed is copied into its own object while its
        ' record still exists.
        If TypeOf Get_Feed_From_Feedbank(Feedbank_Path, Feedbanks_PWD, Name, Source, SourceID, Mill_ID) Is clsFeed Then
            Dim Feed_To_Delete As New clsFeed(CType(Get_Feed_From_Feedbank(Feedbank_Path, Feedbanks_PWD, Name, Source, SourceID, Mill_ID), clsFeed))
        Else
            Dim Feed_To_Delete As New clsComposite(CType(Get_Feed_From_Feedbank(Feedbank_Path, Feedbanks_PWD, Name, Source, SourceID, Mill_ID), clsComposite))
        End If

        ' The read above has to come before this call, because once the record is deleted the feed
        ' can no longer be fetched by its keys.
        Delete_Feed_From_Feedbank(Feedbank_Path, Feedbanks_PWD, Name, Source, SourceID, Mill_ID)

        ' The farm feeds screen is notified only when it is open and did not start this action
        ' itself, so it is not told about its own delete.
        If Farm_Feeds_Screen IsNot Nothing AndAlso Caller <> Action_Caller.Farm_Feeds_Screen Then
            Farm_Feeds_Screen.Feedbank_Feed_Deleted()
        End If

        ' The result is "OK" whether or not the feed was found, so callers cannot tell a missing
        ' feed from a deleted one.
        Return "OK"

    End Function

    ''' <summary>
    ''' Unlike delete, edit and rename, this action adds the ".jalnenex_feedbank" extension itself,
    ''' so Feedbank is passed without it.
    ''' </summary>
    Public Function Action__Copy_Feedbank_Feed(ByVal Feedbank As String, ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String, _
              ByVal newName As String, ByVal newSource As String, ByVal newSourceID As String, ByVal newMill_ID As String, _
              ByVal Caller As Action_Caller, _
              Optional ByVal Create_Undo_Action As Boolean = True) As String

        Dim FeedID As String = Name & "-" & Source & "-" & SourceID
        Dim newFeedID As String = GetFeedID(newName, newSource, newSourceID, Mill_ID)
        ' For example, Feedbank "Mine" gives Feedbanks_Folder_Path & "\Mine.jalnenex_feedbank".
        Dim Feedbank_Path As String = Feedbanks_Folder_Path & "\" & Feedbank & ".jalnenex_feedbank"

        ' The feed read here is re-keyed in place and written back as a new entry. This method
        ' removes nothing, so the entry under the old keys stays in the feedbank.
        Dim ret_Feed As Object = Get_Feed_From_Feedbank(Feedbank_Path, Feedbanks_PWD, Name, Source, SourceID, Mill_ID)
        ' Any result that is not a clsFeed is cast to clsComposite. Both branches set the same
        ' four key properties to the new values.
        If TypeOf ret_Feed Is clsFeed Then
            Dim Feed As clsFeed = CType(ret_Feed, clsFeed)
            Feed.Name = newName
            Feed.Source = newSource
            Feed.SourceID = newSourceID
            Feed.Mill_ID = newMill_ID
        Else
            Dim Feed As clsComposite = CType(ret_Feed, clsComposite)
            Feed.Name = newName
            Feed.Source = newSource
            Feed.SourceID = newSourceID
            Feed.Mill_ID = newMill_ID
        End If

        ' ret_Feed is the same object that was changed in either branch, so the new keys are the
        ' ones written.
        Add_Feed_To_Feedbank(Feedbank_Path, Feedbanks_PWD, ret_Feed)

        Return "OK"

    End Function

    Public Function Action__Edit_Feedbank_Feed(ByVal Feedbank As String, ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String, _
                     ByVal VarName As String, ByVal orgValue As Object, ByVal newValue As Object, _
                     ByVal Caller As Action_Caller, _
                     Optional ByVal Create_Undo_Action As Boolean = True) As String

        ' As with delete, Feedbank must already carry the ".jalnenex_feedbank" extension, because
        ' none is added here.
        Dim Feedbank_Path As String = Feedbanks_Folder_Path & "\" & Feedbank
        Dim Feedbank_PWD As String = Feedbanks_PWD
        Dim Mod_By As String = My.Settings.UserName
        Dim Mod_Date As Date = Now.ToShortDateString

        ' VarName names the field to change and only newValue is passed on; orgValue is not used
        ' by this method.
        Feedbank_Edit_Singleton_Feed(Feedbank_Path, Feedbank_PWD, Name, Source, SourceID, Mill_ID, VarName, newValue, True)

        Return "OK"

    End Function

    Public Function Action__Rename_Feedbank_Feed(ByVal Feedbank As String, ByVal curName As String, ByVal curSource As String, ByVal curSourceID As String, ByVal curMill_ID As String, _
              ByVal newName As String, ByVal newSource As String, ByVal newSourceID As String, ByVal newMill_ID As String, _
              ByVal Caller As Action_Caller, _
              Optional ByVal Create_Undo_Action As Boolean = True, Optional ByVal Update_User_Date As Boolean = True) As String

        Dim Feedbank_Path As String = Feedbanks_Folder_Path & "\" & Feedbank
        Dim Feedbank_PWD As String = Feedbanks_PWD
        ' Hyphens in the new name become underscores, so "Corn-Silage" is stored as "Corn_Silage".
        ' Feed IDs in this module are joined with "-", and this keeps the name from adding extra
        ' separators to such an ID.
        newName = newName.Replace("-", "_")
        ' Update_User_Date is passed straight through, so a caller can rename a feed without
        ' changing its user and date fields.
        Feedbank_Rename_Feed(Feedbank_Path, Feedbank_PWD, curName, curSource, curSourceID, curMill_ID, newName, newSource, newSourceID, newMill_ID, Update_User_Date)

        Return "OK"

    End Function

    Public Function Action__Transfer_Feed(ByVal TrSource As String, ByVal TrTarget As String, ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String, _
              ByVal Caller As Action_Caller, _
              Optional ByVal Overwrite As Boolean = False, _
              Optional ByVal Create_Undo_Action As Boolean = True) As String

        Dim Action_Res As String
        ' The feed library is a database file in the application folder. It is read with the same
        ' reader and password as a feedbank.
        Dim FL_File_Path As String = My.Application.Info.DirectoryPath & "\JALNENEX Feed Library.mdb"
        Dim Feedbank_Path As String
        Dim Feedbank_PWD As String = Feedbanks_PWD
        Dim FeedID As String = ""

        ' TrSource selects the reader. "Farm" reads the farm feed list, "JALNENEX Feed Library"
        ' reads the library file, and anything else is taken as a feedbank name.
        Select Case TrSource
            Case "Farm"
                ' From the farm, a feed goes only to a target whose name carries the feedbank
                ' extension, and that name is passed on unchanged.
                If TrTarget.Contains(".jalnenex_feedbank") Then
                    FeedID = GetFeedID(Name, Source, SourceID, Mill_ID)
                    Feedbank_Path = Feedbanks_Folder_Path & "\" & TrTarget
                    ' The farm feed is looked up by its combined ID, and its full data is then
                    ' loaded from the farm database before the handoff.
                    Action_Res = Action__Transfer_Feed_To_Feedbank(TrTarget, FarmDB_Get_Feed(Farm.Feed(FeedID)), Caller, Overwrite, Create_Undo_Action)
                End If

            ' A library feed goes either to the farm or, for any other target, to the feedbank
            ' named by TrTarget as given.
            Case "JALNENEX Feed Library"
                If TrTarget = "Farm" Then
                    Action_Res = Action__Transfer_Feed_To_Farm(Get_Feed_From_Feedbank(FL_File_Path, Feedbank_PWD, Name, Source, SourceID, Mill_ID), Caller, Overwrite, Create_Undo_Action)
                Else
                    Action_Res = Action__Transfer_Feed_To_Feedbank(TrTarget, Get_Feed_From_Feedbank(FL_File_Path, Feedbank_PWD, Name, Source, SourceID, Mill_ID), Caller, Overwrite, Create_Undo_Action)
                End If

            Case Else
                ' The feedbank source is accepted with or without the extension, so both "Mine"
                ' and "Mine.jalnenex_feedbank" resolve to the same file.
                If TrSource.Contains(".jalnenex_feedbank") Then
                    Feedbank_Path = Feedbanks_Folder_Path & "\" & TrSource
                Else
                    Feedbank_Path = Feedbanks_Folder_Path & "\" & TrSource & ".jalnenex_feedbank"
                End If

                ' Once the feedbank file is resolved, the target rules are the same as for the
                ' library case above.
                If TrTarget = "Farm" Then
                    Action_Res = Action__Transfer_Feed_To_Farm(Get_Feed_From_Feedbank(Feedbank_Path, Feedbank_PWD, Name, Source, SourceID, Mill_ID), Caller, Overwrite, Create_Undo_Action)
                Else
                    Action_Res = Action__Transfer_Feed_To_Feedbank(TrTarget, Get_Feed_From_Feedbank(Feedbank_Path, Feedbank_PWD, Name, Source, SourceID, Mill_ID), Caller, Overwrite, Create_Undo_Action)
                End If

        End Select

        ' The status returned is whatever the farm or feedbank transfer reported.
        Return Action_Res

    End Function

    ''' <summary>
    ''' The four key lists are parallel: entry f of Names, Sources, SourceIDs and Mill_IDs describes
    ''' one feed, so all four must be at least as long as Names. Every feed comes from the one
    ''' TrSource.
    ''' </summary>
    Public Function Action__Transfer_Feeds(ByVal TrSource As String, ByVal TrTarget As String, ByVal Names As List(Of String), ByVal Sources As List(Of String), ByVal SourceIDs As List(Of String), ByVal Mill_IDs As List(Of String), _
                    ByVal Caller As Action_Caller, _
                    Optional ByVal Create_Undo_Action As Boolean = True) As String

        ' No extension is added here, so a feedbank TrTarget must already include
        ' ".jalnenex_feedbank" for the presence checks to open the right file.
        Dim Feedbank_Path As String = Feedbanks_Folder_Path & "\" & TrTarget
        Dim Feedbank_PWD As String = Feedbanks_PWD
        Dim Existing_Feeds As List(Of String)
        Dim Existing_Feed_Names As List(Of String)

        ' An empty batch returns this code and shows no dialog.
        If Names.Count = 0 Then Return "NO FEEDS TO TRANSFER"

        ' When the auto-overwrite setting is on, all checks and prompts are skipped and every feed
        ' is transferred with overwrite.
        If My.Settings.Auto_Overwrite_Existing_Feeds_On_Transfer = False Then
            Existing_Feeds = New List(Of String)
            Existing_Feed_Names = New List(Of String)
            If TrTarget = "Farm" Then
                For f As Integer = 0 To Names.Count - 1
                    ' Each feed whose name is taken is sorted by its full keys. If "Hay" is on the
                    ' farm with the same source, source ID and mill ID, its ID goes to
                    ' Existing_Feeds. If "Hay" exists with a different source, only the name goes
                    ' to Existing_Feed_Names.
                    If Farm.Feed_Name_In_Use(Names(f)) Then
                        If Farm.Feed_On_Farm(Names(f), Sources(f), SourceIDs(f), Mill_IDs(f)) Then
                            Existing_Feeds.Add(GetFeedID(Names(f), Sources(f), SourceIDs(f), Mill_IDs(f)))
                        Else
                            Existing_Feed_Names.Add(Names(f))
                        End If
                    End If
                Next
            Else
                For f As Integer = 0 To Names.Count - 1
                    If FeedName_Present_In_Feedbank(Feedbank_Path, Feedbank_PWD, Names(f)) Then
                        If Feed_Present_In_Feedbank(Feedbank_Path, Feedbank_PWD, Names(f), Sources(f), SourceIDs(f), Mill_IDs(f), False) Then
                            Existing_Feeds.Add(GetFeedID(Names(f), Sources(f), SourceIDs(f), Mill_IDs(f)))
                        Else
                            Existing_Feed_Names.Add(Names(f))
                        End If
                    End If
                Next
            End If

            ' The name-clash dialog comes first. Cancelling it stops the whole batch before
            ' anything is transferred or overwritten.
            If Existing_Feed_Names.Count > 0 Then
                Dim msg As String

                If TrTarget = "Farm" Then
                    msg = "The farm already has feeds with the following names:" & vbNewLine
                Else
                    msg = "The feedbank already has feeds with the following names:" & vbNewLine
                End If

                For f As Integer = 0 To Existing_Feed_Names.Count - 1
                    msg = msg & vbNewLine & vbTab & Existing_Feed_Names(f)
                Next

                ' Only the closing question and the dialog title are fetched through RM. The rest
                ' of the text is built from the literals above.
                msg = msg & vbNewLine & vbNewLine & "If you continue with this transfer, you will be asked to give each feed a new name." & vbNewLine & RM.GetString("Do you wish to continue?")

                Dim Msg_Box As frmCustomMsgBox = New frmCustomMsgBox(RM.GetString("Continue Feeds Transfer?"), msg)
                If Msg_Box.ShowDialog = Windows.Forms.DialogResult.Cancel Then Return "CANCEL"
            End If

            ' The exact-match list is shown by feed ID, and the user agrees here to overwrite
            ' those feeds.
            If Existing_Feeds.Count > 0 Then
                Dim msg As String

                If TrTarget = "Farm" Then
                    msg = "The following feeds are already present on the farm:" & vbNewLine
                Else
                    msg = "The following feeds are already present in this feedbank:" & vbNewLine
                End If

                For f As Integer = 0 To Existing_Feeds.Count - 1
                    msg = msg & vbNewLine & vbTab & Existing_Feeds(f)
                Next

                msg = msg & vbNewLine & vbNewLine & "Do you wish to continue with the transfer and overwrite them?"

                ' The note appears only when some feeds in the batch are new. For example, with 5
                ' names and 2 existing, Cancel would also drop the 3 new ones.
                If Names.Count > Existing_Feeds.Count Then
                    msg = msg & vbNewLine & "(Note: If you cancel, none of the feeds will be transferred.)"
                End If

                Dim Msg_Box As frmCustomMsgBox = New frmCustomMsgBox(RM.GetString("Continue Feeds Transfer?"), msg)
                If Msg_Box.ShowDialog = Windows.Forms.DialogResult.Cancel Then Return "CANCEL"
            End If
        End If

        If Names.Count > 0 Then
            ' Overwrite is passed as True because the user has either confirmed above or enabled
            ' auto-overwrite. Each single transfer's result is ignored, and the batch still
            ' returns "OK".
            For f As Integer = 0 To Names.Count - 1
                Action__Transfer_Feed(TrSource, TrTarget, Names(f), Sources(f), SourceIDs(f), Mill_IDs(f), Action_Caller.Multiple_Feeds_Transfer, True, Create_Undo_Action)
            Next
        End If

        ' The screen is notified once for the whole batch rather than once per feed.
        If Farm_Feeds_Screen IsNot Nothing AndAlso Caller <> Action_Caller.Farm_Feeds_Screen Then
            Farm_Feeds_Screen.Feeds_Added(TrTarget)
        End If

        ' The available-feeds grid is refreshed only when feeds went to the farm.
        If Feed_CT IsNot Nothing AndAlso TrTarget = "Farm" Then
            Feed_CT.SetUp_Available_Feeds_Grid()
        End If

        Return "OK"

    End Function

    ''' <summary>
    ''' Each feed here has its own source, TrSources(f), which must run parallel to the key lists.
    ''' Only exact four-key matches are checked, and they are listed by name rather than by ID.
    ''' </summary>
    Public Function Action__Transfer_Feeds(ByVal TrSources As List(Of String), ByVal TrTarget As String, ByVal Names As List(Of String), ByVal Sources As List(Of String), ByVal SourceIDs As List(Of String), ByVal Mill_IDs As List(Of String), _
                    ByVal Caller As Action_Caller, _
                    Optional ByVal Create_Undo_Action As Boolean = True) As String

        Dim Feedbank_Path As String = Feedbanks_Folder_Path & "\" & TrTarget
        Dim Feedbank_PWD As String = Feedbanks_PWD
        Dim Existing_Feeds As List(Of String)

        If Names.Count = 0 Then Return "NO FEEDS TO TRANSFER"

        If My.Settings.Auto_Overwrite_Existing_Feeds_On_Transfer = False Then
            Existing_Feeds = New List(Of String)
            If TrTarget = "Farm" Then
                For f As Integer = 0 To Names.Count - 1
                    If Farm.Feed_On_Farm(Names(f), Sources(f), SourceIDs(f), Mill_IDs(f)) Then Existing_Feeds.Add(Names(f))
                Next
            Else
                For f As Integer = 0 To Names.Count - 1
                    If Feed_Present_In_Feedbank(Feedbank_Path, Feedbank_PWD, Names(f), Sources(f), SourceIDs(f), Mill_IDs(f), False) Then Existing_Feeds.Add(Names(f))
                Next
            End If

            If Existing_Feeds.Count > 0 Then
                Dim msg As String
                Dim msgres As MsgBoxResult

                ' The wording follows the count: one match gets the singular "Overwrite Existing
                ' Feed?" dialog, and two or more get the plural one.
                If Existing_Feeds.Count > 1 Then
                    If TrTarget = "Farm" Then
                        msg = "The following feeds are already present on the farm:" & vbNewLine
                    Else
                        msg = "The following feeds are already present in this feedbank:" & vbNewLine
                    End If

                    For f As Integer = 0 To Existing_Feeds.Count - 1
                        msg = msg & vbNewLine & vbTab & Existing_Feeds(f)
                    Next

                    msg = msg & vbNewLine & vbNewLine & "Do you wish to overwrite them?"

                    ' This overload asks through a standard OK/Cancel message box instead of the
                    ' custom dialog form.
                    msgres = MsgBox(msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Overwrite Existing Feeds?")

                Else
                    If TrTarget = "Farm" Then
                        msg = "The following feed is already present on the farm:" & vbNewLine
                    Else
                        msg = "The following feed is already present in this feedbank:" & vbNewLine
                    End If

                    For f As Integer = 0 To Existing_Feeds.Count - 1
                        msg = msg & vbNewLine & vbTab & Existing_Feeds(f)
                    Next

                    msg = msg & vbNewLine & vbNewLine & "Do you wish to overwrite it?"

                    msgres = MsgBox(msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Overwrite Existing Feed?")
                End If

                If msgres = MsgBoxResult.Cancel Then Return "CANCEL"
            End If
        End If

        If Names.Count > 0 Then
            For f As Integer = 0 To Names.Count - 1
                Action__Transfer_Feed(TrSources(f), TrTarget, Names(f), Sources(f), SourceIDs(f), Mill_IDs(f), Action_Caller.Multiple_Feeds_Transfer, True, Create_Undo_Action)
            Next
        End If

        If Farm_Feeds_Screen IsNot Nothing AndAlso Caller <> Action_Caller.Farm_Feeds_Screen Then
            Farm_Feeds_Screen.Feeds_Added(TrTarget)
        End If

        ' Unlike the single-source overload, this one refreshes the available-feeds grid whatever
        ' the target.
        If Feed_CT IsNot Nothing Then
            Feed_CT.SetUp_Available_Feeds_Grid()
        End If

        Return "OK"

    End Function

    Public Function Action__Delete_Feed(ByVal FeedLocation As String, ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String, _
              ByVal Caller As Action_Caller, _
              Optional ByVal Create_Undo_Action As Boolean = True) As String

        ' "Farm" is matched exactly. Any location without the feedbank extension falls through
        ' both tests, so nothing is deleted but "OK" is still returned.
        If FeedLocation = "Farm" Then
            Action__Delete_Farm_Feed(Name, Source, SourceID, Mill_ID, Caller, Create_Undo_Action)
        ElseIf FeedLocation.Contains(".jalnenex_feedbank") Then
            ' The location is passed with its extension, which the feedbank delete expects.
            Action__Delete_Feedbank_Feed(FeedLocation, Name, Source, SourceID, Mill_ID, Caller, Create_Undo_Action)
        End If

        Return "OK"

    End Function

    Public Function Action__Copy_Feed(ByVal FeedLocation As String, ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String, _
          ByVal newName As String, ByVal newSource As String, ByVal newSourceID As String, ByVal newMill_ID As String, _
          ByVal Caller As Action_Caller, _
          Optional ByVal Create_Undo_Action As Boolean = True) As String

        Select Case FeedLocation
            Case "Farm"
                Action__Copy_Farm_Feed(Name, Source, SourceID, Mill_ID, newName, newSource, newSourceID, newMill_ID, Caller, Create_Undo_Action)
            Case "JALNENEX Feed Library"
                ' Library feeds cannot be copied, so this is the only path where the result is not
                ' "OK".
                Return "CAN'T COPY JALNENEX FEED LIBRARY FEED"
            Case Else
                ' Here FeedLocation is a bare feedbank name, because the feedbank copy adds the
                ' extension itself.
                Action__Copy_Feedbank_Feed(FeedLocation, Name, Source, SourceID, Mill_ID, newName, newSource, newSourceID, newMill_ID, Caller, Create_Undo_Action)
        End Select

        Return "OK"

    End Function

End Module
