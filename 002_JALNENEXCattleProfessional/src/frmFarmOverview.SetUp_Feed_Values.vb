' Builds the feed sheet in fpData from the feed held in Fd, choosing an editable or a
' password-protected layout. The row-header helper fills the label column and returns how many
' rows the sheet keeps, and the matching values-column helper then fills the values. The protected
' layout hides the Save/Cancel bar and adds extra rows. Fd must be set before SetUp_Feed_Values
' runs.
Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports C1.Win.C1Report
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Math
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmFarmOverview
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Feed being displayed; its Password decides which layout the sheet uses.
    ''' </summary>
    Private Fd As clsFeed

    Friend WithEvents btnButton1 As Button
    Friend WithEvents btnButton2 As Button

#Region "Feed Tab"

#Region "Populate - Feed"

    ''' <summary>
    ''' Sets up the Feed values sheet
    ''' </summary>
    Public Sub SetUp_Feed_Values()

        Dim RowCount As Integer = 0
        Dim ProtectedFeed As Boolean

        ' An empty password means unprotected; otherwise the sheet is protected unless
        ' Feed_Password_Present returns True for that password.
        If Fd.Password <> "" Then
            If Feed_Password_Present(Fd.Password) = True Then
                ProtectedFeed = False
            Else
                ProtectedFeed = True
            End If
        Else
            ProtectedFeed = False
        End If

        With fpData

            .Reset()
            .Font = My.Settings.ProgramFont
            .EditModePermanent = True
            .EditModeReplace = True

            With .Sheets(0)

                .RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke
                .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
                .SheetCornerStyle.BackColor = Color.WhiteSmoke
                .AlternatingRows(0).BackColor = My.Settings.OddRowColor
                .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

                .Columns.Count = 2
                ' 350 rows is room for the header helper to write into; the row count is then cut
                ' to the number the helper returns.
                .Rows.Count = 350

                .ColumnHeader.Visible = False
                .RowHeader.Visible = False

                If ProtectedFeed = False Then
                    RowCount = SetUpFeedRowHeaders(fpData.Sheets(0))
                Else
                    RowCount = SetUpFeedRowHeaders_PwdProtected(fpData.Sheets(0))
                End If

                .Rows.Count = RowCount

                ' Sized after the labels are written, so the preferred width fits the longest
                ' label.
                .Columns(0).Width = .Columns(0).GetPreferredWidth
                .Columns(0).BackColor = Color.White

            End With
        End With

        If ProtectedFeed = False Then
            SetUpFeedValuesColumn(Fd)
            ShowHideRows()
        Else
            SetUpFeedValuesColumn_PwdProtected(Fd)
        End If

        Expand_Panel()

        If ProtectedFeed = False Then

            btnButton1.Text = RM.GetString("Save")
            ' Save and Cancel start disabled, since nothing has been edited yet.
            btnButton1.Enabled = False
            btnButton2.Text = RM.GetString("Cancel")
            btnButton2.Enabled = False

            tlpBottomRight.ColumnStyles(0).Width = 33.33
            ' 300 / 1.5 gives 200 for each button column; below, 75 / 1.5 gives a 50-high button
            ' row.
            tlpBottomRight.ColumnStyles(1).Width = 300 / 1.5
            tlpBottomRight.ColumnStyles(2).Width = 33.33
            tlpBottomRight.ColumnStyles(3).Width = 300 / 1.5
            tlpBottomRight.ColumnStyles(4).Width = 33.33

            tlpMain.RowStyles(1).Height = 75 / 1.5
            tlpBottomRight.Visible = True
        Else
            ' A zero-height row hides the button bar in protected mode.
            tlpMain.RowStyles(1).Height = 0
            tlpBottomRight.Visible = False
        End If

        Format_Feed_Values()

        If ProtectedFeed = True Then
            SetUp_Feed_Excess_Rows()
        End If

    End Sub

#End Region

#End Region

End Class
