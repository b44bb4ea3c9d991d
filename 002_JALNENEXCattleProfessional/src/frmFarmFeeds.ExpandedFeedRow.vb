Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form

#Region "frmFarmFeeds - Server+Farm 	Ni, Si, Pi  - Code and variables that are different between Server_and_Farm and just Farm."

    Private SourceID As String

#End Region

#Region "Set-up a row in the main Feeds spreadsheet page (those ingredients which are available in a feedsheet)."

    Public Sub SetUp_Feeds_Expanded_Row(ByVal Row As Integer, ByVal Fd As clsFeed, Optional ByVal Locked As Boolean = False)
        '******************************************************************************************************************************************************************
        '* This subroutine handles the population of a row in the "Feeds_Expanded" Sheet ("Feeds Available").												             *
        '* The row header image and the edit button depend on whether the feed is unlockable, owned by the current user and password protected.                         *
        '******************************************************************************************************************************************************************
        Dim col, CPMCostCol As Integer
        Dim PO As Boolean
        Dim PWDBlank As Boolean = False
        Dim PWDPresent As Boolean = False
        Dim _Cell_Normal As New FarPoint.Win.Spread.CellType.TextCellType        'Temporary cell type used for setting things up. 
        ' keyIn is False only for an unlockable feed whose Source matches My.Settings.UserID.
        ' Every other feed gets True, so True does not mean "editable" on its own.
        Dim keyIn As Boolean        'FALSE only when the feed is unlockable and its source is the current user.
        PO = Fd.Unlockable

        PWDBlank = False
        'First see if a password has been assigned or not. If so then protect it.
        If Fd.Password <> "" Then     'If there is a password assigned, then check it
            ' PWDBlank is True when a password is assigned, that is, when Fd.Password is
            ' non-empty. Every later branch depends on this meaning.
            PWDBlank = True
            'Feed has a password, so set PWDblank to true and query if there is an unlock password.
            If Feed_Password_Present(Fd.Password) Then PWDPresent = True Else PWDPresent = False    'Now see if an unlock password is present
        Else
            'No password assigned, so set false.
            PWDBlank = False
        End If

        ' All three branches jump to OverAndOut, which is the next statement. Only the value of
        ' keyIn differs between them.
        If PO = True Then
            If My.Settings.UserID = Fd.Source Then
                keyIn = False
                GoTo OverAndOut
            Else
                keyIn = True
                GoTo OverAndOut
            End If
        Else
            keyIn = True
            GoTo OverAndOut
        End If
OverAndOut:
        Dim _GridLine As New FarPoint.Win.Spread.GridLine(GridLineType.Lowered)
        With Me.fpFeeds_Expanded.ActiveSheet

            ' This grows the sheet so that Row exists, for example Row 5 on a 3-row sheet gives 6
            ' rows. Rows are never removed here, and Row must not be negative.
            If ((CInt(.Rows.Count - 1)) < Row) Then .Rows.Count = Row + 1

            ' Every cell in the row is unlocked first so that settings left by an earlier feed in
            ' this row do not carry over. The steps below re-lock the hidden and non-editable
            ' cells.
            For col = 0 To .Columns.Count - 1
                .Cells(Row, col).Locked = False
            Next

            .Cells(Row, 0).CellType = delBtn                'Create the feed deletion button
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(Row, 0).Locked = False

            ' The edit button in column 1 shows only for an owned unlockable feed, or an
            ' unlockable feed that has no password or whose password is present. Every other feed
            ' gets a blank, locked button.
            If (keyIn = True) Then
                'The buttons ..
                If PO = False Then
                    .Cells(Row, 1).CellType = btnBlank          'If feed is not unlockable, then no option to edit. 
                    .Cells(Row, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(Row, 1).Locked = True
                ElseIf (PWDBlank = False) Or ((PWDBlank = True) And (PWDPresent = True)) Then
                    .Cells(Row, 1).CellType = editBtn            'If it is unlockable and is not password protected or the password is already stored in the MRU list then it is editable.
                    .Cells(Row, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(Row, 1).Locked = False
                Else
                    .Cells(Row, 1).CellType = btnBlank          'Password protected and the password is not present, so no option to edit.
                    .Cells(Row, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(Row, 1).Locked = True
                End If
            Else
                .Cells(Row, 1).CellType = editBtn                'Unlockable feed owned by the current user is editable.
                .Cells(Row, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                .Cells(Row, 1).Locked = False
            End If

            .Cells(Row, 2).CellType = printBtn
            .Cells(Row, 2).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(Row, 2).Locked = False

            'The Feed Name ..
            .Cells(Row, 3).CellType = _Cell_Normal
            .Cells(Row, 3).Text = Fd.Name

            'Hidden (For feed ownership purposes) feed source ..
            .Cells(Row, 4).CellType = _Cell_Normal
            .Cells(Row, 4).Text = Fd.Source
            .Cells(Row, 4).Locked = True

            'Hidden feed source ID..
            .Cells(Row, 5).CellType = _Cell_Normal
            .Cells(Row, 5).Text = Fd.SourceID
            .Cells(Row, 5).Locked = True

            'Hidden Mill_id ..
            .Cells(Row, 6).CellType = _Cell_Normal
            .Cells(Row, 6).Text = Fd.Mill_ID
            .Cells(Row, 6).Locked = True


            'Supplementary Costing (ie "Working Price") $$$
            .Cells(Row, 7).Value = DisplayPerTon(Fd.WorkingPrice)         'Working price in $/tonne
            .Cells(Row, 7).Locked = False

            'CPM Feed DM (user definable)
            col = 8
            If My.Settings.Feeds_CPM_Show_Last_Update_Date = True Then
                ' CPMCostCol is always one column past the DM cell. With dates shown, the dates
                ' fill 8 and 9, DM goes to 10 and CPMCostCol is 11. Without dates, DM goes to 8
                ' and CPMCostCol is 9.
                CPMCostCol = 11
                ' ToShortDateString formats these dates in the current culture, so this text
                ' depends on the user's regional settings.
                .Cells(Row, col).Text = Fd.LastUpdateDate.ToShortDateString         'Last Update Date (Different for each ingredient)
                .Cells(Row, col).Locked = True
                col = col + 1
                .Cells(Row, col).Text = Fd.Price_LastUpdateDate.ToShortDateString   'Last selected working cost.
                .Cells(Row, col).Locked = True
                col = col + 1
            Else
                CPMCostCol = 9
            End If
            .Cells(Row, col).Value = Fd.DM

            ' These hidden columns still carry source and mill data for ownership checks.
            .Columns(4).Visible = False         'Hidden / read only columns - doesn't need to actually be visible.
            .Columns(5).Visible = False
            .Columns(6).Visible = False

            ' The row header image reflects ownership and password state and is set on every call.
            ' This means a reused row always takes the current feed's state.
            If PO = False Then
                .Cells(Row, 3).Locked = True            'If feed is not unlockable, then locked
                .Cells(Row, 3).ForeColor = Color.Black
                .RowHeader.Rows(Row).HorizontalAlignment = CellHorizontalAlignment.Right
                .RowHeader.Rows(Row).VerticalAlignment = CellVerticalAlignment.Center
                If PWDBlank = False Then
                    .RowHeader.Rows(Row).CellType = PadlockedCellType                       'Closed padlock image
                ElseIf PWDPresent = False Then
                    .RowHeader.Rows(Row).CellType = PwdProtectedCellType                    'Password protected, password not present in MRU
                Else
                    .RowHeader.Rows(Row).CellType = PwdProtected_w_PWD_CellType             'Password protected, password present in MRU
                End If
            ElseIf PWDBlank = False Then
                ' An unlockable feed with no password that belongs to another user shows the
                ' locked image, while the owner's own feed shows the empty image. The name stays
                ' editable in both cases.
                If keyIn = True Then
                    .Cells(Row, 3).Locked = False
                    .Cells(Row, 3).ForeColor = Color.Black
                    .Cells(Row, 1).Locked = False
                    .Cells(Row, 2).Locked = False
                    .Cells(Row, 3).Locked = False
                    .RowHeader.Rows(Row).HorizontalAlignment = CellHorizontalAlignment.Right
                    .RowHeader.Rows(Row).VerticalAlignment = CellVerticalAlignment.Center
                    .RowHeader.Rows(Row).CellType = LockedImageCellType
                Else
                    .Cells(Row, 3).Locked = False
                    .Cells(Row, 3).ForeColor = Color.Black
                    .RowHeader.Rows(Row).HorizontalAlignment = CellHorizontalAlignment.Right
                    .RowHeader.Rows(Row).VerticalAlignment = CellVerticalAlignment.Center
                    .RowHeader.Rows(Row).CellType = EmptyImageCellType
                End If
            ElseIf PWDPresent = False Then      'Password protected line which cannot be edited  (ie locked = yes)
                .Cells(Row, 3).Locked = True
                .Cells(Row, 3).ForeColor = Color.Black
                .RowHeader.Rows(Row).HorizontalAlignment = CellHorizontalAlignment.Right
                .RowHeader.Rows(Row).VerticalAlignment = CellVerticalAlignment.Center
                .RowHeader.Rows(Row).CellType = PwdProtectedCellType
            Else
                'Password protected line but password is present.
                .Cells(Row, 3).Locked = True
                .Cells(Row, 3).ForeColor = Color.Black
                .RowHeader.Rows(Row).HorizontalAlignment = CellHorizontalAlignment.Right
                .RowHeader.Rows(Row).VerticalAlignment = CellVerticalAlignment.Center
                .RowHeader.Rows(Row).CellType = PwdProtected_w_PWD_CellType
            End If

            ' The row keeps the feed ID in its Tag so it can be mapped back to its clsFeed.
            .Rows(Row).Tag = Fd.ID
        End With

        ' A protected feed whose password is present always gets the open layout with keyIn forced
        ' to False, so ownership no longer matters for it. An unprotected feed passes keyIn
        ' through unchanged.
        If PWDBlank = False Then
            SetUp_Open_Feeds_Expanded_Row(Row, Fd, CPMCostCol, keyIn)
        Else
            If PWDPresent = True Then
                SetUp_Open_Feeds_Expanded_Row(Row, Fd, CPMCostCol, False)
            Else
                SetUp_PwdProtected_Feeds_Expanded_Row(Row, Fd, CPMCostCol)
            End If
        End If
    End Sub

#End Region

End Class
