Imports FarPoint.Win.Spread

Partial Public Class frmFarmOverview
	Inherits Form

	''' <summary>
	''' Gives the sheet's visible rows alternating background colours from the settings, skipping
	''' hidden rows so the stripes stay unbroken.
	''' </summary>
	Public Sub Color_Cattle_Rows(Sheet As SheetView)

		' Starting at -1 makes the first visible row count as 0, so it gets OddRowColor.
		Dim i As Integer = -1

		For Row As Integer = 0 To Sheet.Rows.Count - 1
			If Sheet.Rows(Row).Visible Then

				i = i + 1

				If i Mod 2 = 0 Then
					Sheet.Rows(Row).BackColor = My.Settings.OddRowColor
				Else
					Sheet.Rows(Row).BackColor = My.Settings.EvenRowColor
				End If
			End If
		Next Row


	End Sub

End Class
