' Fills one row of the fpFeeds_Expanded grid with a composite feed and decides how much of that
' row the user may use. The method first works out whether the composite is password protected,
' and whether its password is present, from its own password or its ingredients. It also works out
' whether the user may edit it. These flags choose the buttons, the row-header icon and which
' cells stay locked. The method then passes the row to either the open or the password-protected
' composite setup routine, along with the column count it worked out. Last, it locks the whole row
' and unlocks column 6.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "ExpandedBalancer"

#End Region

#Region "ExpandedBalancer"

    ''' <summary>
    ''' Row may be past the end of the sheet, because the sheet is grown to fit it. Locked = True
    ''' forces a blank, locked edit button whatever the composite's own state.
    ''' </summary>
    Public Sub SetUp_Feeds_Expanded_Row(ByVal Row As Integer,
                                        ByVal Comp As clsComposite,
                                        Optional ByVal Locked As Boolean = False)

        ' Set to one past the DM column and passed on to the follow-up setup routine. It is 11
        ' when the date columns are shown and 9 when they are not.
        Dim CPM_Add_Columns As Integer
        Dim Col As Integer
        Dim PwdProtected As Boolean = False

        'EXTRACT PRIVACY STATUS
        Dim UserCanEditComp As Boolean
        Dim IsOwnerComp As Boolean

        ' Only becomes True when the composite has its own password and Feed_Password_Present
        ' accepts it. It then picks the protected header icon with password and the open row
        ' setup.
        Dim PwdProtectedFeedPresent As Boolean = False

        Dim Picture As GeneralCellType = New GeneralCellType
        Dim slCellType As New TextCellType

        Dim img As New FarPoint.Win.Picture(My.Resources.PWD_Unlocked)

        UserCanEditComp = Comp.Unlockable

        PwdProtected = False

        ' A composite with its own password counts as protected even if every ingredient is open.
        If Comp.Password <> "" Then
            PwdProtected = True
            If Feed_Password_Present(Comp.Password) = False Then
                PwdProtectedFeedPresent = False
            Else
                PwdProtectedFeedPresent = True
            End If
        Else
            ' With no composite password, the ingredients are checked until the first protected
            ' one. PwdProtectedFeedPresent stays False on this path, so such rows get the limited
            ' setup.
            If Comp.Feeds.Count > 0 Then
                For ctr As Integer = 0 To Comp.Feeds.Count - 1
                    If TypeOf (Comp.Feeds(ctr)) Is clsFeed Then
                        ' The empty Then branch leaves an ingredient whose password is present as
                        ' open. The first ingredient that fails the check marks the whole
                        ' composite protected.
                        If Feed_Password_Present(CType(Comp.Feeds(ctr), clsFeed).Password) Then
                        Else
                            PwdProtected = True
                            Exit For
                        End If
                    Else
                        If Feed_Password_Present(CType(Comp.Feeds(ctr), clsComposite).Password) = True Then
                        Else
                            PwdProtected = True
                            Exit For
                        End If
                    End If
                Next
            End If
        End If

        ' IsOwnerComp is False only when the composite is unlockable and its Source equals the
        ' current UserID. Every other case sets it True.
        If UserCanEditComp = True Then
            If My.Settings.UserID = Comp.Source Then
                IsOwnerComp = False
            Else
                IsOwnerComp = True
            End If
        Else
            IsOwnerComp = True
        End If

        ' Create Locked Item CellTypes
        LockedImageCellType.BackgroundImage = LockedImage
        ' The shared header cell types get their images and stretch style again on every call,
        ' before any row uses them.
        PadlockedCellType.BackgroundImage = PadlockedImage
        PwdProtectedCellType.BackgroundImage = PwdProtectedImage
        Picture.BackgroundImage = img

        LockedImageCellType.BackgroundImage.Style = FarPoint.Win.RenderStyle.Stretch
        PadlockedCellType.BackgroundImage.Style = FarPoint.Win.RenderStyle.Stretch
        PwdProtectedCellType.BackgroundImage.Style = FarPoint.Win.RenderStyle.Stretch
        Picture.BackgroundImage.Style = FarPoint.Win.RenderStyle.Stretch

        With fpFeeds_Expanded.ActiveSheet

            ' Add row to spreadsheet
            If .Rows.Count - 1 < Row Then
                ' Example: a sheet with 3 rows and Row = 5 grows to 6 rows, so row index 5 exists.
                .Rows.Count = Row + 1
            End If

            ' The delete button is always set up and left unlocked, whatever the lock or password
            ' state.
            .Cells(Row, 0).CellType = delBtn
            .Cells(Row, 0).HorizontalAlignment = CellHorizontalAlignment.Center
            .Cells(Row, 0).Locked = False

            ' The edit button appears only when the row is not force-locked, the composite is
            ' unlockable and no password protection was found. Every other case gets a blank,
            ' locked button.
            If Locked = False Then
                If UserCanEditComp = False Then
                    .Cells(Row, 1).CellType = btnBlank
                    .Cells(Row, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Cells(Row, 1).Locked = True
                Else
                    If PwdProtected = False Then
                        .Cells(Row, 1).CellType = editBtn
                        .Cells(Row, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                        .Cells(Row, 1).Locked = False
                    Else
                        .Cells(Row, 1).CellType = btnBlank
                        .Cells(Row, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                        .Cells(Row, 1).Locked = True
                    End If
                End If
            Else
                .Cells(Row, 1).CellType = btnBlank
                .Cells(Row, 1).HorizontalAlignment = CellHorizontalAlignment.Center
                .Cells(Row, 1).Locked = True
            End If

            'Print Column
            If PwdProtected = False Then
                ' Printing is offered only for unprotected composites. The unlockable state and
                ' the Locked argument have no effect on this column.
                .Cells(Row, 2).CellType = printBtn
                .Cells(Row, 2).HorizontalAlignment = CellHorizontalAlignment.Center
                .Cells(Row, 2).Locked = False
            Else
                .Cells(Row, 2).CellType = btnBlank
                .Cells(Row, 2).HorizontalAlignment = CellHorizontalAlignment.Center
                .Cells(Row, 2).Locked = True
            End If

            'NAME
            .Cells(Row, 3).Text = Comp.Name
            'source
            .Cells(Row, 4).Text = Comp.Source
            'source ID
            .Cells(Row, 5).Text = Comp.SourceID
            ' Mill ID column
            .Cells(Row, 6).Text = Comp.Mill_ID

            ' Working price
            .Cells(Row, 7).Value = DisplayPerTon(Comp.WorkingPrice)

            ' Independent working price flag
            If Comp.IndependentWorkingPrice = True Then
                ' A black, independent-price cell type marks a composite whose working price is
                ' set on its own. A gray standard price cell marks one that is not. In both cases
                ' the price cell stays unlocked.
                .Cells(Row, 7).CellType = Comp_IWP_CellType
                .Cells(Row, 7).ForeColor = Color.Black
            Else
                .Cells(Row, 7).CellType = GetCellType("Price")
                .Cells(Row, 7).ForeColor = Color.Gray
            End If

            .Cells(Row, 7).Locked = False

            'start col for DM
            Col = 8

            ' With dates shown, the last update date goes in column 8, the price update date in
            ' column 9 and DM in column 10. Without them, DM goes in column 8.
            If My.Settings.Feeds_CPM_Show_Last_Update_Date = True Then
                CPM_Add_Columns = 11
                'last update date - main display is last dm update 
                .Cells(Row, Col).Value = CDate(Comp.LastUpdateDate.ToShortDateString)
                ' CDate of the short date string drops the time of day, so only the date is shown.
                .Cells(Row, Col).Locked = True

                Col = Col + 1

                .Cells(Row, Col).Value = CDate(Comp.Price_LastUpdateDate.ToShortDateString)
                .Cells(Row, Col).Locked = True

                Col = Col + 1
            Else
                CPM_Add_Columns = 9
            End If


            'DM
            .Cells(Row, Col).Value = Comp.DM

            ' Source, source ID and Mill ID are written but hidden again on each call.
            .Columns(4).Visible = False
            .Columns(5).Visible = False
            .Columns(6).Visible = False

            ' The row-header icon and the name lock follow the same flags as the edit button.
            ' Non-unlockable rows get a padlock, and password-protected rows get one of two
            ' protected icons.
            If UserCanEditComp = False Then
                .Cells(Row, 3).Locked = True
                .Cells(Row, 3).ForeColor = Color.Black
                .RowHeader.Rows(Row).HorizontalAlignment = CellHorizontalAlignment.Right
                .RowHeader.Rows(Row).VerticalAlignment = CellVerticalAlignment.Center
                .RowHeader.Rows(Row).CellType = PadlockedCellType
            Else
                If PwdProtected = False Then
                    If IsOwnerComp = True Then
                        .Cells(Row, 3).Locked = False
                        .Cells(Row, 3).ForeColor = Color.Black
                        .RowHeader.Rows(Row).HorizontalAlignment = CellHorizontalAlignment.Right
                        .RowHeader.Rows(Row).VerticalAlignment = CellVerticalAlignment.Center
                        .RowHeader.Rows(Row).CellType = LockedImageCellType
                    Else
                        ' When IsOwnerComp is False, the name is editable and no header cell type
                        ' is assigned, so the header keeps whatever type it already had.
                        .Cells(Row, 3).Locked = False
                        .Cells(Row, 3).ForeColor = Color.Black
                        .RowHeader.Rows(Row).HorizontalAlignment = CellHorizontalAlignment.Right
                        .RowHeader.Rows(Row).VerticalAlignment = CellVerticalAlignment.Center
                    End If

                Else
                    ' A protected composite whose password was not found gets the plain protected
                    ' icon. When the password was found, it gets the icon for protection with
                    ' password.
                    If PwdProtectedFeedPresent = False Then
                        .Cells(Row, 3).Locked = True
                        .Cells(Row, 3).ForeColor = Color.Black
                        .RowHeader.Rows(Row).HorizontalAlignment = CellHorizontalAlignment.Right
                        .RowHeader.Rows(Row).VerticalAlignment = CellVerticalAlignment.Center
                        .RowHeader.Rows(Row).CellType = PwdProtectedCellType
                    Else
                        .Cells(Row, 3).Locked = True
                        .Cells(Row, 3).ForeColor = Color.Black
                        .RowHeader.Rows(Row).HorizontalAlignment = CellHorizontalAlignment.Right
                        .RowHeader.Rows(Row).VerticalAlignment = CellVerticalAlignment.Center
                        .RowHeader.Rows(Row).CellType = PwdProtected_w_PWD_CellType
                    End If
                End If
            End If

            'add composite ID to row tag
            .Rows(Row).Tag = Comp.ID

        End With

        ' Only a protected composite without a present password goes to the protected setup. Open
        ' composites, and protected ones whose password was found, both use the open setup.
        If PwdProtected = False Then
            SetUp_Open_Composite_Feeds_Expanded_Row(Row, Comp, CPM_Add_Columns)
        Else
            If PwdProtectedFeedPresent = False Then
                SetUp_PwdProtected_Composite_Feeds_Expanded_Row(Row, Comp, CPM_Add_Columns)
            Else
                SetUp_Open_Composite_Feeds_Expanded_Row(Row, Comp, CPM_Add_Columns)
            End If
        End If

        ' This runs after the setup routine has filled the row. The row lock therefore comes last,
        ' and column 6 is unlocked after that.
        fpFeeds_Expanded.ActiveSheet.Rows(Row).Locked = True
        fpFeeds_Expanded.ActiveSheet.Columns(6).Locked = False

    End Sub

#End Region

End Class
