' Backs the feed-editing dialog by keeping derived grid rows in step with the feed object `Fd` and
' committing or discarding its edits. ComputeMassCheck finds three tagged rows in the first sheet
' and writes computed totals into column 2. The OK handler renames the feed if needed, stamps
' update dates, replaces the stored feed, saves changed notes and tells each open recipes form.
' The shared `EditsMade` flag decides whether closing asks before discarding. The calculator
' dialog raises an event, and its handler copies that dialog's digestibility inputs into `Fd` and
' the grid.
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmEditFeed
    Inherits System.Windows.Forms.Form

    Private EditsMade As Boolean

    Public Sub ComputeMassCheck()

        ' The sum is formatted to two decimals before being compared with 100, so a total of
        ' 99.996 becomes "100.00" and is shown in black, while 99.5 is shown in red.
        Dim Acid_Value As String = Format(((
            (Fd.CP + Fd.EE + Fd.Acetic + Fd.Propionic + Fd.Butyric + Fd.Lactic +
            Fd.OtherOas + Fd.Sugar + Fd.Starch + Fd.SolFiber + Fd.NDF + Fd.Ash))), "0.00")
        ' Soluble fiber is whatever NFC leaves after the organic acids, sugar and starch, so NFC
        ' 40 with acids 5, sugar 5 and starch 20 gives 10.
        Dim Sol_Fiber_Value As String = Format((((Fd.NFC - (Fd.Acetic + Fd.Propionic + Fd.Butyric + Fd.Lactic +
                                                            Fd.OtherOas + Fd.Sugar + Fd.Starch)))), "0.00")
        Dim Other_Lipid As String = CStr(Fd.OtherLipid)

        ' Each index stays -1 when its tagged row is absent, and that row's cell is then left
        ' untouched.
        Dim i As Integer = -1
        Dim Sol_Fiber As Integer = -1
        Dim Other_Lipid1 As Integer = -1

        With fpFeed.Sheets(0)

            For r = 0 To .Rows.Count - 1
                If .Rows(r).Tag = "Mass Check" Then i = r
                If .Rows(r).Tag = "Soluble Fiber" Then Sol_Fiber = r
                If .Rows(r).Tag = "Other Lipid" Then Other_Lipid1 = r

                ' The scan stops as soon as all three rows are found.
                If i >= 0 And Sol_Fiber >= 0 And Other_Lipid1 >= 0 Then Exit For
            Next

            If i >= 0 Then
                .Cells(i, 2).CellType = mod_Main.Decimal2Cell
                .Cells(i, 2).Value = CSng(Acid_Value)
                If CSng(Acid_Value) <> 100 Then
                    .Cells(i, 2).ForeColor = Color.Red
                Else
                    .Cells(i, 2).ForeColor = Color.Black
                End If
            End If

            If Sol_Fiber >= 0 Then
                .Cells(Sol_Fiber, 2).CellType = mod_Main.Decimal2Cell
                .Cells(Sol_Fiber, 2).Value = CSng(Sol_Fiber_Value)
            End If

            If Other_Lipid1 >= 0 Then
                .Cells(Other_Lipid1, 2).CellType = mod_Main.Decimal2Cell
                .Cells(Other_Lipid1, 2).Value = CSng(Other_Lipid)
                ' Other Lipid is shown locked because its value is copied from `Fd` rather than
                ' typed in.
                .Cells(Other_Lipid1, 2).Locked = True
            End If

        End With


    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        If Feed_Renamed Then
            ' Rows 0, 2, 3 and 4 of column 1 hold the current name, type, manufacturer and brand,
            ' and the same type, manufacturer and brand are passed as both old and new values, so
            ' only the name changes.
            Dim Original_Feed As String = CStr(fpFeed.ActiveSheet.Cells(0, 1).Value)
            Dim Feed_Type As String = CStr(fpFeed.ActiveSheet.Cells(2, 1).Value)
            Dim Manufacturer As String = CStr(fpFeed.ActiveSheet.Cells(3, 1).Value)
            Dim Brand As String = CStr(fpFeed.ActiveSheet.Cells(4, 1).Value)


            ' Trimming both names means that whitespace alone never triggers a rename.
            If Trim(Original_Feed) <> Trim(newName) Then
                Action__Rename_Feed(FeedLocation, Original_Feed, Feed_Type, Manufacturer, Brand, newName, Feed_Type, Manufacturer, Brand, Action_Caller.Edit_Feed_Screen, True, True)
                Fd.Name = newName
            End If

        End If

        Dim Notes_Edited As Boolean = False
        ' The old notes are captured before being overwritten so that the change test below can
        ' compare them.
        Dim prevNotes As String = Fd.Notes
        Fd.Notes = Trim(txtNotes.Text)

        If prevNotes <> Trim(txtNotes.Text) Then Notes_Edited = True

        If Feed_Edited Then
            ' Only the date part of the current time is stored.
            Fd.LastUpdateDate = Now.Date
        End If
        If Feed_Price_Changed Then
            Fd.Price_LastUpdateDate = Now.Date
        End If
        If Not IsNothing(Fd) Then
            Action__Replace_Singleton_Feed(FeedLocation, Fd)
        End If


        ' Notes go to the farm database only when their trimmed text differs from before, and this
        ' runs after the feed is replaced.
        If Notes_Edited Then FarmDB_Set_Feed_Notes(Fd.Name, Fd.Source, Fd.SourceID, Fd.Mill_ID, Fd.Notes)
        For Each f As Form In Application.OpenForms
            If TypeOf (f) Is frmRecipes Then
                ' Every open recipes form receives the feed ID.
                DirectCast(f, frmRecipes).Feed_Edited(Fd.ID)
            End If
        Next


        ' Clearing the flag before closing stops FormClosing from asking to discard changes that
        ' were just accepted.
        EditsMade = False
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        Create_Edit_Feed_Dialog_Report(Me, FeedID, fpFeed.Sheets(0))
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        ' Cancel also clears the flag, so it closes without the discard prompt.
        EditsMade = False
        Me.Close()
    End Sub

    Private Sub frmEditFeed_SizeChanged(sender As System.Object, e As System.EventArgs) Handles Me.SizeChanged
        ExtendColumn(fpFeed, 3, 0, False)
    End Sub

    ' EditModeOff checks and keeps an edit only while this is the current screen; the callers
    ' set their own screen again once the dialog closes.
    Private Sub frmEditFeed_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated, Me.Shown
        curScreen = "Edit Feed"
    End Sub

    Private Sub frmEditFeed_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' DefaultButton2 makes Cancel the default choice, and choosing it sets `e.Cancel` to keep
        ' the form open, while OK lets the form close without saving.
        If EditsMade Then
            If MsgBox(RM.GetString("If you exit this screen now, the changes you have made to this feed will be discarded.") & "  " &
                      RM.GetString("Do you want to continue?") + vbCrLf + vbCrLf + RM.GetString("Select 'OK' to discard changes, or 'Cancel' to return."), CType(MsgBoxStyle.OkCancel + _
                  MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Critical + MsgBoxStyle.Question, MsgBoxStyle), RM.GetString("Exit Without Accepting Changes?")) = MsgBoxResult.Cancel Then e.Cancel = True
        End If
    End Sub

    Private Sub frmEditFeed_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Clears the module-level reference so it no longer points at the closed form.
            mod_Main.EditFeedForm = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Declared WithEvents so the handler below can receive the calculator's event, and it holds a
    ''' form only while that dialog is showing.
    ''' </summary>
    Private WithEvents CHO_B3_kd_Inputs As frmCHO_B3_kd_Calculator_2

    Private Sub btnCalculate_CHO_B3_kd_Click(sender As System.Object, e As System.EventArgs) Handles btnCalculate_CHO_B3_kd.Click
        CHO_B3_kd_Inputs = New frmCHO_B3_kd_Calculator_2(Fd)
        CHO_B3_kd_Inputs.ShowDialog()
        CHO_B3_kd_Inputs = Nothing
    End Sub

    Private Sub CHO_B3_kd_Inputs_CHO_B3_kd_Inputs_Set(sender As System.Object, e As System.EventArgs) Handles CHO_B3_kd_Inputs.CHO_B3_kd_Inputs_Set
        Dim uNDFforCHOC As Boolean = CHO_B3_kd_Inputs.uNDF_For_CHO_C
        Dim Val_CHOB3kd As Single = CHO_B3_kd_Inputs.CHO_B3_kd

        ' The flag is stored first, and its value then decides which set of dNDF inputs is stored.
        Fd.Edit_Feed_Value("uNDF_For_CHO_C", uNDFforCHOC, "", #1/1/1900#)
        If Not uNDFforCHOC Then
            Dim dNDFx As Single = CHO_B3_kd_Inputs.dNDF_x
            ' CInt rounds to the nearest integer, taking halves to the even number, so 30.5 hours
            ' is stored as 30.
            Dim dNDF_x_InVitroHours As Integer = CInt(CHO_B3_kd_Inputs.dNDF_In_Vitro_Hours)

            Fd.Edit_Feed_Value("dNDF_x", dNDFx, "", #1/1/1900#)
            Fd.Edit_Feed_Value("dNDF_In_Vitro_Hours", dNDF_x_InVitroHours, "", #1/1/1900#)
        Else
            ' With the flag set, feeds whose Forage is above 0 store their 30, 120 and 240 hour
            ' values, and all other feeds store their 12, 72 and 120 hour values.
            If Fd.Forage > 0 Then
                Dim dNDF30HR As Single = CHO_B3_kd_Inputs.dNDF_30HR
                Dim dNDF120HR As Single = CHO_B3_kd_Inputs.dNDF_120HR
                Dim dNDF240HR As Single = CHO_B3_kd_Inputs.dNDF_240HR

                Fd.Edit_Feed_Value("dNDF_30HR", dNDF30HR, "", #1/1/1900#)
                Fd.Edit_Feed_Value("dNDF_120HR", dNDF120HR, "", #1/1/1900#)
                Fd.Edit_Feed_Value("dNDF_240HR", dNDF240HR, "", #1/1/1900#)
            Else
                Dim dNDF12HR As Single = CHO_B3_kd_Inputs.dNDF_12HR
                Dim dNDF72HR As Single = CHO_B3_kd_Inputs.dNDF_72HR
                Dim dNDF120HR As Single = CHO_B3_kd_Inputs.dNDF_120HR

                Fd.Edit_Feed_Value("dNDF_12HR", dNDF12HR, "", #1/1/1900#)
                Fd.Edit_Feed_Value("dNDF_72HR", dNDF72HR, "", #1/1/1900#)
                Fd.Edit_Feed_Value("dNDF_120HR", dNDF120HR, "", #1/1/1900#)
            End If
        End If


        ' A negative kd leaves both the grid and `Fd` unchanged, including the uNDF row.
        If Val_CHOB3kd >= 0 Then

            With fpFeed.ActiveSheet
                For r = 0 To .Rows.Count - 1
                    If CStr(.Rows(r).Tag) = "CHO_B3_kd" Then
                        .Cells(r, 2).Value = Val_CHOB3kd
                        Exit For
                    End If
                Next
            End With
            Fd.Edit_Feed_Value("CHO_B3_kd", Val_CHOB3kd, "", #1/1/1900#)

            If Fd.uNDF_For_CHO_C Then

                With fpFeed.ActiveSheet
                    For r = 0 To .Rows.Count - 1
                        If CStr(.Rows(r).Tag) = "uNDF" Then
                            ' `Fd.CHO_C` is read after the new inputs have been stored, and it is
                            ' written to both the uNDF grid cell and the feed.
                            .Cells(r, 2).Value = Fd.CHO_C
                            Exit For
                        End If
                    Next
                End With
                Fd.Edit_Feed_Value("uNDF", Fd.CHO_C, "", #1/1/1900#)
            End If
        End If

    End Sub

End Class
