' Builds and refreshes the farm overview spread for a composite feed, with one label column and
' one value column. SetUp_Composite_Values rebuilds the sheet from Comp, using either a full or a
' password-restricted layout, and then fills in the feed values. ComputeMassCheck recomputes two
' derived values from the feed fields in Fd. It writes them into the rows tagged "Mass Check" and
' "Soluble Fiber", so those tagged rows must already exist.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmFarmOverview
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be assigned before SetUp_Composite_Values runs, because its Password is read first.
    ''' </summary>
    Dim Comp As clsComposite
    Dim Comp_IWP_CellType As NumberCellType

    Public Sub ComputeMassCheck()

        'Compute Mass Check - Define value if we don't grab it from the db
        Dim blVal As String
        Dim blRowMC As Integer = -1
        Dim blVal2 As String
        Dim blRowSF As Integer = -1

        With Fd
            ' Rounding to two decimals happens before the comparison below, so a sum of 99.996
            ' becomes "100.00" and is not flagged.
            blVal = Format(.CP + .EE + .Acetic + .Propionic + .Butyric + .Lactic + .OtherOas + .Sugar + .Starch + .SolFiber + .NDF + .Ash, "0.00")
            ' Subtracts the acids, sugar and starch from NFC to give the remaining soluble fiber.
            blVal2 = Format(.NFC - (.Acetic + .Propionic + .Butyric + .Lactic + .OtherOas + .Sugar + .Starch), "0.00")
        End With

        With fpData.Sheets(0)
            ' Stops scanning once both tags are found. A missing tag leaves its index at -1, and
            ' that cell is skipped.
            For cnt As Int32 = 0 To .Rows.Count - 1

                If .Rows(cnt).Tag = "Mass Check" Then blRowMC = cnt
                If .Rows(cnt).Tag = "Soluble Fiber" Then blRowSF = cnt
                If (blRowMC >= 0) And (blRowSF >= 0) Then Exit For
            Next

            If blRowMC >= 0 Then
                .Cells(blRowMC, 1).CellType = Decimal2Cell
                .Cells(blRowMC, 1).Value = CSng(blVal)
                ' A red value means the components do not sum to exactly 100.
                If CSng(blVal) <> 100 Then
                    .Cells(blRowMC, 1).ForeColor = Color.Red
                Else
                    .Cells(blRowMC, 1).ForeColor = Color.Black
                End If
            End If
            If blRowSF >= 0 Then
                .Cells(blRowSF, 1).CellType = Decimal2Cell
                .Cells(blRowSF, 1).Value = CSng(blVal2)
            End If
        End With
    End Sub

    Public Sub SetUp_Composite_Values()
        Dim blRowCnt As Integer = 0
        Dim blIsPwdProtected As Boolean
        ' The restricted layout is used only when a password exists and Feed_Password_Present
        ' rejects it.
        If Comp.Password <> "" Then
            If Feed_Password_Present(Comp.Password) Then
                blIsPwdProtected = False
            Else
                blIsPwdProtected = True
            End If
        Else
            blIsPwdProtected = False
        End If

        'Define a new cell type for use with Comp - iwp
        Comp_IWP_CellType = New NumberCellType
        With Comp_IWP_CellType
            .DecimalSeparator = FarPoint.Win.SuperEdit.RegionalSettings.DefaultSettings.DecimalSeparator
            .LeadingZero = LeadingZero.UseRegional
            .DecimalPlaces = 2
            .MinimumValue = -1000000
            .MaximumValue = 1000000
        End With

        'Reset the spread
        fpData.Reset()
        fpData.Font = My.Settings.ProgramFont
        fpData.EditModePermanent = True
        fpData.EditModeReplace = True

        With fpData.Sheets(0)
            .RowHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .ColumnHeader.DefaultStyle.BackColor = Color.WhiteSmoke
            .SheetCornerStyle.BackColor = Color.WhiteSmoke

            .AlternatingRows(0).BackColor = My.Settings.OddRowColor
            .AlternatingRows(1).BackColor = My.Settings.EvenRowColor

            .Columns.Count = 2
            ' 350 is a working ceiling; it is trimmed to the count returned by the header setup.
            .Rows.Count = 350

            .ColumnHeader.Visible = False
            .RowHeader.Visible = False

            If blIsPwdProtected = False Then
                blRowCnt = SetUpFeedRowHeaders(fpData.Sheets(0))
            Else
                blRowCnt = SetUpFeedRowHeaders_PwdProtected(fpData.Sheets(0))
            End If

            .Rows.Count = blRowCnt
            .Columns(0).Width = .Columns(0).GetPreferredWidth
            .Columns(0).BackColor = Color.White
        End With

        ' The two column setups must match the row layout chosen above, and ShowHideRows runs only
        ' for the full layout.
        If blIsPwdProtected = False Then
            SetUpCompositeValuesColumn(Comp)
            ShowHideRows()
        Else
            SetUpCompositeValuesColumn_PwdProtected(Comp)
        End If
        Expand_Panel()

        ' Collapses the second layout row and hides the bottom-right panel.
        tlpMain.RowStyles(1).Height = 0
        tlpBottomRight.Visible = False

        'Fill in the feed information we already have
        Format_Feed_Values()

        If blIsPwdProtected Then SetUp_Feed_Excess_Rows()
    End Sub

End Class
