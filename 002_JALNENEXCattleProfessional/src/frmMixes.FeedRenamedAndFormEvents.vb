' Keeps the mix editor consistent when a feed is renamed and handles the form's own window events.
' Feed_Renamed either reloads the whole screen for a renamed selected mix, or rebuilds the
' composite-feed combo with status suffixes. It then rewrites the old feed ID inside every held
' copy of the mix before refreshing the grid. The SettingUp flag, shared with the size handler,
' holds back reformatting while the combo selection is restored. The window events keep the form
' from staying maximised, guard unsaved mix edits and save the window placement.
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmMixes
   Inherits System.Windows.Forms.Form

   Public Sub Feed_Renamed(orgID As String, newID As String)
      ' When the renamed feed is the mix being edited, a full SetUp with the new ID replaces the
      ' rest of this method.
      If selMix = orgID Then
         SetUp(newID, False)
         Exit Sub
      ElseIf Me.Mix_ID_List.Contains(orgID) Then
         'an existing feed has been renamed.
         Me.cboMixFeeds.Items.Clear()
         Me.Mix_ID_List = New List(Of String)
         Me.Padlocked_Mix_IDs = New List(Of String)
         Me.PWD_Protected_Mix_IDs = New List(Of String)
         If Farm.Feeds.Count > 0 Then
            For f As Integer = 0 To Farm.Feeds.Count - 1
               Dim fd_id As String = Farm.FeedIDs(f)
               Dim unfed As Boolean
               ' Only composite feeds are listed; plain feeds are skipped.
               If Farm(fd_id).IsComposite Then
                  Dim locked As Boolean = False
                  Dim pwd_protected As Boolean = False
                  Dim pwd_found As Boolean = False
                  If FarmDB_Feed_Is_Fed(fd_id) Then
                     unfed = False
                  Else
                     unfed = True
                  End If
                  Dim unlockable As Boolean = Farm(fd_id).Unlockable
                  pwd_protected = False
                  If Farm(fd_id).PWD <> "" Then
                     pwd_protected = True
                     If Not Feed_Password_Present(Farm(fd_id).PWD) Then pwd_found = False Else pwd_found = True
                  ElseIf Farm(fd_id).Has_PwdProtected_Feeds Then
                     pwd_protected = True
                  End If
                  ' A feed counts as locked unless it is unlockable and the current user is its
                  ' source. For example, an unlockable feed from another source is labelled
                  ' Locked, and a feed that is not unlockable is labelled Padlocked.
                  If unlockable Then
                     If My.Settings.UserID = Farm(fd_id).Source Then locked = False Else locked = True
                  Else
                     locked = True
                  End If
                  Me.Mix_ID_List.Add(fd_id)
                  Dim fdID As String = GetSimplestFeedID(fd_id)
                  If locked Then
                     ' Password status outranks lock status in the label. Only protected mixes
                     ' whose password is not present go into PWD_Protected_Mix_IDs.
                     If pwd_protected Then
                        If pwd_found Then
                           fdID = fdID & "  (" & RM.GetString("Pwd Open") & ")"
                        Else
                           fdID = fdID & "  (" & RM.GetString("Pwd Protected") & ")"
                           Me.PWD_Protected_Mix_IDs.Add(fd_id)
                        End If
                     Else
                        If unlockable Then
                           fdID = fdID & "  (" & RM.GetString("Locked") & ")"
                        Else
                           fdID = fdID & "  (" & RM.GetString("Padlocked") & ")"
                           Me.Padlocked_Mix_IDs.Add(fd_id)
                        End If
                     End If
                  End If

                  If unfed Then fdID &= "  (" & RM.GetString("UNFED") & ")"
                  Me.cboMixFeeds.Items.Add(fdID)
               End If
            Next
         End If
         ' Raised so SizeChanged skips Format_Screen while the selection is restored.
         SettingUp = True
         Dim index As Integer = -1
         If Me.Mix_ID_List.Count > 0 Then
            For f As Integer = 0 To Me.Mix_ID_List.Count - 1
               If Mix_ID_List(f) = selMix Then
                  index = f
                  Exit For
               End If
            Next
         End If
         ' If selMix is no longer listed, nothing is selected; a failed selection falls back to
         ' the first item.
         If index >= 0 Then
            Try
               Me.cboMixFeeds.SelectedIndex = index
            Catch ex As Exception
               If cboMixFeeds.Items.Count > 0 Then cboMixFeeds.SelectedIndex = 0
            End Try
         End If
      End If
      ' Cleared both after a rebuild and when orgID was not in the list.
      SettingUp = False
      If IsNothing(Mix) Then Exit Sub

      ' The new ID is split into source, version, MOA and revision parts. These are applied alike
      ' to orgMix, Mix, snapMix and, when present, optMix so the copies keep matching.
      If Mix.ContainsFeed(orgID, False) Then
         Dim newSrc As String = ""
         Dim newVer As String = ""
         Dim newMOA As String = ""
         Dim newRev As String = ""
         Get_Feed_ID_Factors(newID, newSrc, newVer, newMOA, newRev)

         orgMix.Edit_FeedID(orgID, newSrc, newVer, newMOA, newRev)
         Mix.Edit_FeedID(orgID, newSrc, newVer, newMOA, newRev)
         snapMix.Edit_FeedID(orgID, newSrc, newVer, newMOA, newRev)
         If Not IsNothing(optMix) Then
            optMix.Edit_FeedID(orgID, newSrc, newVer, newMOA, newRev)
         End If
      End If
      SetUp_Mix_Feeds_Grid()
   End Sub

   Private Sub frmMixes_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
      ' A maximised window is turned back to Normal and sized to MaxSize at the screen origin, so
      ' the form is not left maximised.
      If Me.WindowState = FormWindowState.Maximized Then
         Me.SuspendLayout()
         Me.WindowState = FormWindowState.Normal
         Me.Location = New Point(0, 0)
         Me.Size = MaxSize()
         Format_Screen()
         Me.ResumeLayout(True)
      End If
   End Sub

   Private Sub frmMixes_SizeChanged(sender As Object, e As System.EventArgs) Handles Me.SizeChanged
      If SettingUp Then Exit Sub
      Me.SuspendLayout()
      Format_Screen()
      Me.ResumeLayout(True)
   End Sub

   Private Sub frmMixes_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
      ' Choosing Cancel keeps the form open and also skips saving the window placement below.
      If Me.Edits_Made Then
         If MsgBox(RM.GetString("Edits made to the structure of the current mix have not been saved and will be lost.") & vbCrLf & vbCrLf &
                   RM.GetString("Do you want to continue?"), MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2 +
                   MsgBoxStyle.Question, RM.GetString("Ignore Changes to Mix?")) = MsgBoxResult.Cancel Then
            e.Cancel = True
            Exit Sub
         End If
      End If
      My.Settings.Composites_Screen_Location = Me.Location
      My.Settings.Composites_Screen_Size = Me.Size
      My.Settings.Composites_Screen_Window_State = Me.WindowState
      My.Settings.Save()
   End Sub

   Private Sub frmMixes_Closed(sender As Object, e As System.EventArgs) Handles Me.Closed
      ' The feeds screen is set up again, and the shared Mixes_Screen reference is dropped.
      If Not IsNothing(Farm_Feeds_Screen) Then Farm_Feeds_Screen.SetUp()
      Try
         Mixes_Screen = Nothing
      Catch ex As Exception

      End Try
   End Sub
   Private Sub frmMixes_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
      ' Marks the form as shown before the first layout pass.
      FormShown = True
      Format_Screen()
   End Sub

End Class
