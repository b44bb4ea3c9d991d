' Validates one edited cell of the fpFeed grid and applies it to the feed held in Fd. The row's
' Tag names the feed field. Input_Check compares the new value with Feeds_holdVal, the value held
' from before the edit, and answers "OK", "EXIT", "CANCEL" or a message text. For many fields it
' converts the entry with the Retrieve helpers and rewrites linked rows in the same column:
' protein fractions, lignin, starch digestion rates and monensin. Some branches change
' FeedFieldName and NewValue so that a different field is stored. Accepted values go to
' Fd.Edit_Feed_Value and then to ComputeMassCheck, while form fields such as curCP, curNDF,
' Feed_Edited and EditsMade carry state from one call to the next.
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmEditFeed
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Returns "OK" when the value was accepted or needs no action, "EXIT" for the label column or
	''' a blank entry, "CANCEL" for a rejected entry, and otherwise a message text from a range
	''' check or from a failed Edit_Feed_Value call.
	''' </summary>
	Function Input_Check(ByVal FFCell As FarPoint.Win.Spread.Cell) As String
		'This function evaluates the feed information entered by the user.
		Dim RowIndex As Integer = FFCell.Row.Index
		Dim ColIndex As Integer = FFCell.Column.Index
		Dim FeedFieldName As String
		' Column 1 of the top rows holds header values. Of these, only the owner ID in row 2 is
		' used below, for the rename lock.
		Dim FeedName As String = CStr(fpFeed.ActiveSheet.Cells(0, 1).Value)
		Dim FeedOwnerID As String = CStr(fpFeed.ActiveSheet.Cells(2, 1).Value)
		Dim InitializedBy As String = CStr(fpFeed.ActiveSheet.Cells(3, 1).Value)
		Dim FeedUseDate As String = CStr(fpFeed.ActiveSheet.Cells(4, 1).Value)
		' The row Tag is the key for the Select Case and for Edit_Feed_Value, so rows are found by
		' Tag and not by position, except in the paired and RUP-family cases below.
		FeedFieldName = CStr(fpFeed.ActiveSheet.Rows(RowIndex).Tag)
		Dim NewValue As Object = fpFeed.ActiveSheet.Cells(RowIndex, ColIndex).Value
		' FormerVal is a local copy, so the Lignin_DM branch can rescale it without changing
		' Feeds_holdVal.
		Dim FormerVal As Object = Feeds_holdVal

		' The order of these checks matters. With no held value, or while SettingUp is set,
		' everything is accepted without checking or storing, and a zero or negative number is
		' only reached after the blank and unchanged tests.
		If Feeds_holdVal Is Nothing Then
			Return "OK"
		ElseIf SettingUp = True Then
			Return "OK"
		ElseIf ColIndex = 0 Then
			Return "EXIT"
		ElseIf NewValue Is Nothing Or Trim(CStr(NewValue)) = "" Then
			Return "EXIT"
		ElseIf IsNumeric(NewValue) = True And IsNumeric(Feeds_holdVal) = True AndAlso CSng(NewValue) = CSng(Feeds_holdVal) Then
			Return "OK"
		ElseIf IsNumeric(NewValue) = True AndAlso CSng(NewValue) < 0 Then
			Return "CANCEL"
		End If

		' Both sides go through CultureNeutralVal so that the change test at the end compares like
		' with like.
		If Not IsNumeric(NewValue) Then
			NewValue = CultureNeutralVal(NewValue)
			FormerVal = CultureNeutralVal(FormerVal)
		End If

		Select Case FeedFieldName
			Case "Feed Name"
				' Only the user whose ID matches the owner cell in row 2 may rename the feed.
				If FeedOwnerID <> UserID Then
					MsgBox(RM.GetString("This feed is locked and cannot be renamed."), MsgBoxStyle.Information, RM.GetString("Cannot Rename Feed"))
					Return "CANCEL"
				ElseIf IsValidFeedName(CStr(NewValue), False) = False Then
					MsgBox(RM.GetString("InvalidCharactersUsed") & vbNewLine & vbNewLine &
						   RM.GetString("Please select another."), MsgBoxStyle.Information, RM.GetString("Invalid Feed Name"))
					Return "CANCEL"
				Else
					' The new name is kept only in newName and Feed_Renamed. The final store skips
					' "Feed Name", so Fd is not given the name here.
					Feed_Renamed = True
					newName = Trim(CStr(NewValue))
					System.Windows.Forms.Application.DoEvents()
				End If
			Case "Working Price"
				NewValue = RetrievePerTon(CSng(NewValue)) 'deliberate difference from the feed setup variable value!
				' A price change stamps "Price Last Update Date" instead. The final block excludes
				' "Working Price" from the general "Last Update Date" stamp.
				Feed_Price_Changed = True
				newPrice = CSng(NewValue)
				'with the change in price, update the associated date
				With fpFeed.ActiveSheet
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "Price Last Update Date" Then
							.Cells(i, 2).Value = Now.Date
							Exit For
						End If
					Next i
				End With

			Case "Lab"
				' A non-blank lab entry unlocks the sample ID and submission date cells in column
				' 2, clearing any "N/A" placeholder.
				If CStr(NewValue) <> "" Then
					'set the lab sample ID & update date cells enabled
					With fpFeed.ActiveSheet
						For i = 0 To .Rows.Count - 1
							If CStr(.Rows(i).Tag) = "LabSampleID" Then
								.Cells(i, 2).Locked = False
								If .Cells(i, 2).Text = RM.GetString("N/A") Then
									.Cells(i, 2).Text = ""
								End If
							ElseIf CStr(.Rows(i).Tag) = "LabSubmissionDate" Then
								Dim dtct As New FarPoint.Win.Spread.CellType.DateTimeCellType
								dtct.DateTimeFormat = FarPoint.Win.Spread.CellType.DateTimeFormat.ShortDate
								dtct.MaximumDate = DateAndTime.Now
								' The date is filled in only while it still shows "N/A", so a date
								' already entered is kept. The new date is pushed straight to Fd
								' because this row is not the edited one.
								If .Cells(i, 2).Text = RM.GetString("N/A") Then
									.Cells(i, 2).CellType = dtct
									.Cells(i, 2).Locked = False
									.Cells(i, 2).Value = CDate(Now.ToShortDateString())
									Fd.Edit_Feed_Value("LabSubmissionDate", Now.ToShortDateString())
								End If
							End If
						Next i
					End With
				End If

			Case "CP"
				' curCP is kept so later ADIP, NDIP and RUP-family edits convert against this CP
				' instead of reading the CP row again.
				curCP = CSng(NewValue)
				Dim CP_Val As Single = CSng(NewValue)
				Dim ADIP_val As Single = -1, NDIP_val As Single = -1, iRUP_val As Single = -1
				'Compute associated CP components
				With fpFeed.ActiveSheet
					' The first pass reads the three inputs, which start at -1, and stops as soon
					' as all three are zero or more.
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "ADIP (%CP)" Then
							ADIP_val = CSng(.Cells(i, ColIndex).Value)
						End If
						If CStr(.Rows(i).Tag) = "NDIP (%CP)" Then
							NDIP_val = CSng(.Cells(i, ColIndex).Value)
						End If
						If CStr(.Rows(i).Tag) = "RUP" Then
							iRUP_val = CSng(.Cells(i, ColIndex).Value)
						End If
						If CStr(.Rows(i).Tag) = "RUP" Then
							iRUP_val = CSng(.Cells(i, ColIndex).Value)
						End If
						If ADIP_val >= 0 And NDIP_val >= 0 And iRUP_val >= 0 Then
							Exit For
						End If
					Next i
				End With
				' gg counts the five derived rows written, so the loop stops once all are set. For
				' example, CP 20, RUP 8 and ADIP 10 %CP give ADIP %DM 2, RDP 12, RUP_CP 40 and
				' RDP_CP 60.
				Dim gg As Integer = 0
				With fpFeed.ActiveSheet
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "ADIP (%DM)" Then
							.Cells(i, ColIndex).Value = ADIP_val * (CP_Val / 100)
							gg += 1
						End If
						If CStr(.Rows(i).Tag) = "NDIP (%DM)" Then
							.Cells(i, ColIndex).Value = NDIP_val * (CP_Val / 100)
							gg += 1
						End If
						If CStr(.Rows(i).Tag) = "RDP" Then
							.Cells(i, ColIndex).Value = CP_Val - iRUP_val
							gg += 1
						End If
						If CStr(.Rows(i).Tag) = "RUP_CP" Then
							.Cells(i, ColIndex).Value = iRUP_val / (CP_Val / 100)
							gg += 1
						End If
						If CStr(.Rows(i).Tag) = "RDP_CP" Then
							.Cells(i, ColIndex).Value = 100 - (iRUP_val / (CP_Val / 100))
							gg += 1
						End If
						If gg = 5 Then Exit For
					Next i
				End With

			Case "SP"
				curSP = CSng(NewValue)
				Dim SP_Val As Single = CSng(NewValue)
				Dim NPN_val As Single = -1
				With fpFeed.ActiveSheet
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "NPN" Then
							NPN_val = CSng(.Cells(i, ColIndex).Value)
							Exit For
						End If
					Next i
					'Calculate NPN_CP for informational purposes
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "NPN_CP" Then
							' For example, SP 40 and NPN 50 give NPN_CP 20.
							.Cells(i, ColIndex).Value = NPN_val * SP_Val / 100
						End If
					Next i
				End With
			Case "NPN"
				Dim NPN_val As Single = CSng(NewValue)
				Dim SP_val As Single = -1
				With fpFeed.ActiveSheet
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "SP" Then
							SP_val = CSng(.Cells(i, ColIndex).Value)
							Exit For
						End If
					Next i
					'Calculate the informational NPN_CP value
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "NPN_CP" Then
							.Cells(i, ColIndex).Value = NPN_val * SP_val / 100
						End If
					Next i
				End With
			Case "NPN_CP"
				Dim NPN_CP_val As Single = CSng(NewValue)
				Dim SP_val As Single = -1
				Dim temp_NPN_val As Single
				Dim formerValue As Single
				With fpFeed.ActiveSheet
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "SP" Then
							SP_val = CSng(.Cells(i, ColIndex).Value)
							Exit For
						End If
					Next i
					'Calculate the principal NPN value
					temp_NPN_val = NPN_CP_val / (SP_val / 100)
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "NPN" Then
							' RowIndex is pointed at the NPN row so that the Catch below can put
							' back that row's old value.
							RowIndex = i
							formerValue = CSng(.Cells(i, ColIndex).Value)
							.Cells(i, ColIndex).Value = temp_NPN_val
							Exit For
						End If
					Next i
				End With
				' NPN is stored in Fd first. If that throws, the NPN cell is restored and the
				' message is returned. On success, NPN_CP itself is still stored under its own
				' name at the end.
				Try
					Fd.Edit_Feed_Value("NPN", temp_NPN_val)
				Catch ex As Exception
					fpFeed.ActiveSheet.Cells(RowIndex, ColIndex).Value = formerValue
					Return ex.Message
				End Try
			Case "NDF"
				curNDF = CSng(NewValue)
				Dim NDF_val As Single = CSng(NewValue)
				Dim Lignin_val As Single = -1
				With fpFeed.ActiveSheet
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "Lignin" Then
							Lignin_val = CSng(.Cells(i, ColIndex).Value)
							Exit For
						End If
					Next i
				End With
				With fpFeed.ActiveSheet
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "Lignin_DM" Then
							' For example, Lignin 10 and NDF 40 give Lignin_DM 4.
							.Cells(i, ColIndex).Value = Lignin_val * (NDF_val / 100)
							Exit For
						End If
					Next i
				End With
			Case "ADIP (%CP)"
				' The %DM row must sit directly below the %CP row, and the conversion uses curCP,
				' not the CP cell. For example, curCP 20 and ADIP 10 give 2 in the row below.
				RowIndex = FFCell.Row.Index + 1
				Dim ADIP_CP_Converted As Single = CSng(NewValue) * (curCP / 100)
				fpFeed.ActiveSheet.Cells(RowIndex, ColIndex).Value = ADIP_CP_Converted

			Case "ADIP (%DM)"
				RowIndex = FFCell.Row.Index - 1
				' The field is stored in its %CP form. For example, 2 %DM with curCP 20 becomes
				' 10, which is written to the row above and passed to Fd.
				FeedFieldName = "ADIP (%CP)"
				NewValue = CSng(NewValue) / (curCP / 100)
				fpFeed.ActiveSheet.Cells(RowIndex, ColIndex).Value = NewValue

			Case "NDIP (%CP)"
				RowIndex = FFCell.Row.Index + 1
				Dim NDIP_CP_Converted As Single = CSng(NewValue) * (curCP / 100)
				fpFeed.ActiveSheet.Cells(RowIndex, ColIndex).Value = NDIP_CP_Converted

			Case "NDIP (%DM)"
				RowIndex = FFCell.Row.Index - 1
				FeedFieldName = "NDIP (%CP)"
				NewValue = CSng(NewValue) / (curCP / 100)
				fpFeed.ActiveSheet.Cells(RowIndex, ColIndex).Value = NewValue

			Case "Lignin"
				RowIndex = FFCell.Row.Index + 1
				Dim Lignin_NDF_Converted As Single = CSng(NewValue) * (curNDF / 100)
				fpFeed.ActiveSheet.Cells(RowIndex, ColIndex).Value = Lignin_NDF_Converted
				' When Fd.uNDF_For_CHO_C is set, only the lignin pair is updated and the kd
				' recomputation is skipped.
				If Fd.uNDF_For_CHO_C = True Then Exit Select
				'Forage-side: if NDF
				'1. Lag is between 1 and 10 hours with 4 hours the default, and
				'2. dNDF @ 120 hours is at least 1 percent higher than dNDF @ x hours,
				'     then change cho_b3_kd to be the value of k that 1) matches Lag, 2) matches dNDF @ x hours, and 3) has the steepest curve possible
				Dim dNDF_x As Single = -1
				' Despite its name, dNDF holds the value of the "NDF" row.
				Dim dNDF As Single = -1
				Dim dNDF_In_Vitro_Hours As Single = -1
				With fpFeed.ActiveSheet
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "dNDF_x" Then
							dNDF_x = CSng(.Cells(i, ColIndex).Value)
						End If
						If CStr(.Rows(i).Tag) = "NDF" Then
							dNDF = CSng(.Cells(i, ColIndex).Value)
						End If
						If CStr(.Rows(i).Tag) = "dNDF_In_Vitro_Hours" Then
							dNDF_In_Vitro_Hours = CSng(.Cells(i, ColIndex).Value)
						End If
						If dNDF_x >= 0 AndAlso dNDF >= 0 AndAlso dNDF_In_Vitro_Hours >= 0 Then
							Exit For
						End If
					Next i
				End With
				' A row that is missing keeps -1 and fails this test. The kd is recomputed only
				' for a dNDF_x of at least 0.01 and at least 1 in vitro hour, and it is written to
				' the sheet and to Fd before Lignin itself is stored at the end.
				If dNDF_x >= 0.01 AndAlso dNDF >= 0 AndAlso dNDF_In_Vitro_Hours >= 1 Then
					Dim newCHO_B3_kd As Single = Compute_CHO_B3_kd_With_Single_dNDF_Value(CSng(NewValue), dNDF_x, dNDF_In_Vitro_Hours)
					With fpFeed.ActiveSheet
						For i = 0 To .Rows.Count - 1
							If CStr(.Rows(i).Tag) = "CHO_B3_kd" Then
								.Cells(i, ColIndex).Value = newCHO_B3_kd
								Exit For
							End If
						Next i
					End With
					Fd.Edit_Feed_Value("CHO_B3_kd", newCHO_B3_kd)
				End If

			Case "Lignin_DM"
				RowIndex = FFCell.Row.Index - 1
				FeedFieldName = "Lignin"
				NewValue = CSng(NewValue) / (curNDF / 100)
				' FormerVal is rescaled as well, so the change test at the end compares %NDF with
				' %NDF.
				FormerVal = CSng(FormerVal) / (curNDF / 100)
				fpFeed.ActiveSheet.Cells(RowIndex, ColIndex).Value = NewValue
				If Fd.uNDF_For_CHO_C = True Then Exit Select
				'Forage-side: if NDF
				'1. Lag is between 1 and 10 hours with 4 hours the default, and
				'2. dNDF @ 120 hours is at least 1 percent higher than dNDF @ x hours,
				'     then change cho_b3_kd to be the value of k that 1) matches Lag, 2) matches dNDF @ x hours, and 3) has the steepest curve possible
				Dim dNDF_x As Single = -1
				Dim dNDF As Single = -1
				Dim dNDF_In_Vitro_Hours As Single = -1
				With fpFeed.ActiveSheet
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "dNDF_x" Then
							dNDF_x = CSng(.Cells(i, ColIndex).Value)
						End If
						If CStr(.Rows(i).Tag) = "NDF" Then
							dNDF = CSng(.Cells(i, ColIndex).Value)
						End If
						If CStr(.Rows(i).Tag) = "dNDF_In_Vitro_Hours" Then
							dNDF_In_Vitro_Hours = CSng(.Cells(i, ColIndex).Value)
						End If
						If dNDF_x >= 0 AndAlso dNDF >= 0 AndAlso dNDF_In_Vitro_Hours >= 0 Then
							Exit For
						End If
					Next i
				End With
				If dNDF_x >= 0.01 AndAlso dNDF >= 0 AndAlso dNDF_In_Vitro_Hours >= 1 Then
					' NewValue is now lignin as %NDF, the same input the Lignin branch passes.
					Dim newCHO_B3_kd As Single = Compute_CHO_B3_kd_With_Single_dNDF_Value(CSng(NewValue), dNDF_x, dNDF_In_Vitro_Hours)
					With fpFeed.ActiveSheet
						For i = 0 To .Rows.Count - 1
							If CStr(.Rows(i).Tag) = "CHO_B3_kd" Then
								.Cells(i, ColIndex).Value = newCHO_B3_kd
								Exit For
							End If
						Next i
					End With
					Fd.Edit_Feed_Value("CHO_B3_kd", newCHO_B3_kd)
				End If

			Case "VitA", "VitD", "VitE"
				NewValue = RetrievePerWeight(CSng(NewValue))

			Case "NEl_3X"
				NewValue = RetrieveEnergy(RetrievePerWeight(CSng(NewValue)))

			Case "RUP"
				' The code relies on the rows RUP, RUP_CP, RDP and RDP_CP being consecutive. For
				' example, curCP 20 and RUP 8 write 40, 12 and 60 to the next three rows.
				Dim RUP_CP As Single = (CSng(NewValue) / (curCP / 100))
				Dim RDP_CP As Single = curCP - CSng(NewValue)
				Dim RDP_val As Single = 100 - RUP_CP
				fpFeed.ActiveSheet.Cells(RowIndex + 1, ColIndex).Value = RUP_CP
				fpFeed.ActiveSheet.Cells(RowIndex + 2, ColIndex).Value = RDP_CP
				fpFeed.ActiveSheet.Cells(RowIndex + 3, ColIndex).Value = RDP_val

			Case "RUP_CP"
				Dim RUP As Single = CSng(NewValue) * (curCP / 100)
				Dim RDP_CP As Single = curCP - RUP
				Dim RDP_val As Single = 100 - CSng(NewValue)
				fpFeed.ActiveSheet.Cells(RowIndex - 1, ColIndex).Value = RUP
				fpFeed.ActiveSheet.Cells(RowIndex + 1, ColIndex).Value = RDP_CP
				fpFeed.ActiveSheet.Cells(RowIndex + 2, ColIndex).Value = RDP_val
				' The entry is stored as the RUP amount under "Inputted RUP". For example, 40 with
				' curCP 20 stores 8.
				FeedFieldName = "Inputted RUP"
				NewValue = RUP

			Case "RDP"
				' The local names don't match the rows they fill; by position, the writes go to
				' RUP, RUP_CP and RDP_CP. For example, curCP 20 and RDP 12 give 8, 40 and 60, and
				' 8 is stored as "Inputted RUP".
				Dim RDP_CP As Single = curCP - CSng(NewValue)
				Dim RDP_val As Single = RDP_CP / (curCP / 100)
				Dim RUP_val As Single = 100 - RDP_val
				fpFeed.ActiveSheet.Cells(RowIndex - 2, ColIndex).Value = RDP_CP
				fpFeed.ActiveSheet.Cells(RowIndex - 1, ColIndex).Value = RDP_val
				fpFeed.ActiveSheet.Cells(RowIndex + 1, ColIndex).Value = RUP_val
				FeedFieldName = "Inputted RUP"
				NewValue = RDP_CP

			Case "RDP_CP"
				' For example, RDP_CP 60 with curCP 20 writes RUP 8, RUP_CP 40 and RDP 12, and
				' stores 8 as "Inputted RUP".
				Dim RDP_Val As Single = 100 - CSng(NewValue)
				Dim RDP_CP As Single = RDP_Val * (curCP / 100)
				Dim RUP As Single = curCP - RDP_CP
				fpFeed.ActiveSheet.Cells(RowIndex - 3, ColIndex).Value = RDP_CP
				fpFeed.ActiveSheet.Cells(RowIndex - 2, ColIndex).Value = RDP_Val
				fpFeed.ActiveSheet.Cells(RowIndex - 1, ColIndex).Value = RUP
				FeedFieldName = "Inputted RUP"
				NewValue = RDP_CP

			Case "Inputted_NEg"
				NewValue = RetrieveEnergy(RetrievePerWeight(CSng(NewValue)))

			Case "Inputted_NEm"
				NewValue = RetrieveEnergy(RetrievePerWeight(CSng(NewValue)))

			Case "LDC_DefaultAmt", "LBC_DefaultAmt", "DC_DefaultAmt", "RH_DefaultAmt", "GF_DefaultAmt", "DP_DefaultAmt"
				NewValue = RetrieveWeight(CSng(NewValue))

			Case "LDC_Opt_Min", "LBC_Opt_Min", "DC_Opt_Min", "RH_Opt_Min", "GF_Opt_Min", "DP_Opt_Min"
				' The limit is read from the Max row below, and both sides are compared as
				' displayed, before conversion. An equal value passes, and a failure returns a
				' message instead of "CANCEL".
				Dim maximum As Single = CSng(fpFeed.ActiveSheet.Cells(RowIndex + 1, ColIndex).Value)
				If NewValue <= maximum Then
					NewValue = RetrieveWeight(CSng(NewValue))
				Else
					Return RM.GetString("Minimum value must be less than or equal to the Maximum value.")
				End If

			Case "LDC_Opt_Max", "LBC_Opt_Max", "DC_Opt_Max", "RH_Opt_Max", "GF_Opt_Max", "DP_Opt_Max"
				' This mirrors the Min check, reading the Min row directly above.
				Dim minimum As Single = CSng(fpFeed.ActiveSheet.Cells(RowIndex - 1, ColIndex).Value)
				If NewValue >= minimum Then
					NewValue = RetrieveWeight(CSng(NewValue))
				Else
					Return RM.GetString("Maximum value must be greater than or equal to the Minimum value.")
				End If
			Case "CHO-B1 kd (%/hr)"
				Dim kd_2hr As Single = CSng(NewValue)
				Dim ggg As Integer = 0
				Dim Starch As Single
				With fpFeed.ActiveSheet
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "Starch" Then
							Starch = CSng(.Cells(i, ColIndex).Value)
							Exit For
						End If
					Next i
				End With
				' Starch cancels out, so this is 100 * (1 - exp(-kd/100 * t)); a kd of 10 gives
				' dStarch2 of about 18.1 and dStarch7 of about 50.3, for a feed without starch too.
				Dim dStarch2 As Single = 100 - Math.Exp(-kd_2hr / 100 * 2) * 100
				Dim dStarch7 As Single = 100 - Math.Exp(-kd_2hr / 100 * 7) * 100
				With fpFeed.ActiveSheet
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "dStarch2" Then
							.Cells(i, ColIndex).Value = dStarch2
							ggg += 1
						End If
						If CStr(.Rows(i).Tag) = "dStarch7" Then
							.Cells(i, ColIndex).Value = dStarch7
							ggg += 1
						End If
						If ggg = 2 Then Exit For
					Next i
				End With
			Case "dStarch2"
				Dim ggg As Integer = 0
				Dim Starch As Single
				With fpFeed.ActiveSheet
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "Starch" Then
							Starch = CSng(.Cells(i, ColIndex).Value)
							Exit For
						End If
					Next i
				End With
				'dStach2	=	100	-	exp(ln(starch)	-	kd_2hr/100*2)	/ starch*100
				' exp(	ln(starch)	-	kd_2hr/100*2)	/ starch*100 = 100 - dStarch2
				' exp(	ln(starch)	-	kd_2hr/100*2) =  (100 - dStarch2)*starch/100
				' ln(starch)	-	kd_2hr/100*2 = ln(  (100 - dStarch2)*starch/100 )
				'-kd_2hr = [ln(  (100 - dStarch2)*starch/100 ) - ln(starch)]	/	2	*	100
				'-kd_2hr = [ln(( 100-dStarch2 )/100	*	starch )	-	ln(starch)]	/	2	*	100
				'-kd_2hr = [	ln((	100-dStarch2	)/100	)	+	ln(starch) - ln(starch)	]	/	2	*	100
				'-kd_2hr = [	ln((	100-dStarch2	)/100	)	]	/	2	*	100
				'-kd_2hr = 	ln((	100-dStarch2	)/100	)	/	2	*	100
				Dim kd_2hr As Single = -Math.Log((100 - NewValue) / 100) / 2 * 100
				Dim dStarch7 As Single = 100 - Math.Exp(-kd_2hr / 100 * 7) * 100
				With fpFeed.ActiveSheet
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "CHO-B1 kd (%/hr)" Then
							.Cells(i, ColIndex).Value = kd_2hr
							ggg += 1
						End If
						If CStr(.Rows(i).Tag) = "dStarch7" Then
							.Cells(i, ColIndex).Value = dStarch7
							ggg += 1
						End If
						If ggg = 2 Then Exit For
					Next i
				End With
				' Only the rate is stored; the dStarch rows are display values derived from it.
				FeedFieldName = "CHO-B1 kd (%/hr)"
				NewValue = kd_2hr
			Case "dStarch7"
				Dim ggg As Integer = 0
				Dim Starch As Single
				With fpFeed.ActiveSheet
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "Starch" Then
							Starch = CSng(.Cells(i, ColIndex).Value)
							Exit For
						End If
					Next i
				End With
				'dStach7	=	100	-	exp(ln(starch)	-	kd_2hr/100*7)	/ starch*100
				' exp(	ln(starch)	-	kd_2hr/100*7)	/ starch*100 = 100 - dStarch7
				' exp(	ln(starch)	-	kd_2hr/100*7) =  (100 - dStarch7)*starch/100
				' ln(starch)	-	kd_2hr/100*7 = ln(  (100 - dStarch7)*starch/100 )
				'-kd_2hr = [ln(  (100 - dStarch7)*starch/100 ) - ln(starch)]	/	7	*	100
				'-kd_2hr = [ln(( 100-dStarch7 )/100	*	starch )	-	ln(starch)]	/	7	*	100
				'-kd_2hr = [	ln((	100-dStarch7	)/100	)	+	ln(starch) - ln(starch)	]	/	7	*	100
				'-kd_2hr = [	ln((	100-dStarch7	)/100	)	]	/	7	*	100
				'-kd_2hr = 	ln((	100-dStarch7	)/100	)	/	7	*	100
				Dim kd_2hr As Single = -Math.Log((100 - NewValue) / 100) / 7 * 100
				Dim dStarch2 As Single = 100 - Math.Exp(-kd_2hr / 100 * 2) * 100
				With fpFeed.ActiveSheet
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "CHO-B1 kd (%/hr)" Then
							.Cells(i, ColIndex).Value = kd_2hr
							ggg += 1
						End If
						If CStr(.Rows(i).Tag) = "dStarch2" Then
							.Cells(i, ColIndex).Value = dStarch2
							ggg += 1
						End If
						If ggg = 2 Then Exit For
					Next i
				End With
				FeedFieldName = "CHO-B1 kd (%/hr)"
				NewValue = kd_2hr
			Case "CHO_B3_kd"
				' A kd entered by hand zeroes dNDF_x in the sheet and in Fd. That keeps it below
				' the 0.01 threshold, so later lignin edits won't overwrite this kd.
				With fpFeed.ActiveSheet
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "dNDF_x" Then
							.Cells(i, ColIndex).Value = 0
							Exit For
						End If
					Next i
				End With
				Fd.Edit_Feed_Value("dNDF_x", 0)

			Case "IUN Ross"
				With fpFeed.ActiveSheet
					For i = 0 To .Rows.Count - 1
						' An "IUN Ross" entry forces Prot_B3_ID to 100 in both the sheet and Fd.
						If CStr(.Rows(i).Tag) = "Prot_B3_ID" Then
							.Cells(i, ColIndex).Value = 100
							Exit For
						End If
					Next i
				End With
				Fd.Edit_Feed_Value("Prot_B3_ID", 100)

			Case "Monensin"
				'Value is retrieved in (mg/lb) and displayed as (g/MT)
				RowIndex = FFCell.Row.Index + 1
				Dim Monensin_gMT As Single = Display_Weight_g_Ton(CSng(NewValue))
				fpFeed.ActiveSheet.Cells(RowIndex, ColIndex).Value = Monensin_gMT

			Case "Monensin (g/MT)"
				RowIndex = FFCell.Row.Index - 1
				NewValue = Retrieve_Weight_g_Ton(CSng(NewValue))
				fpFeed.ActiveSheet.Cells(RowIndex, ColIndex).Value = NewValue
				' Monensin is stored here in the retrieved units. The final store then also passes
				' the converted value under the name "Monensin (g/MT)".
				Fd.Edit_Feed_Value("Monensin", NewValue)

		End Select

		' "Last Update Date" is stamped only on the first change while Feed_Edited is False, and
		' never for price edits.
		If FeedFieldName <> "Working Price" And NewValue <> FormerVal Then
			If Feed_Edited = False Then
				Feed_Edited = True
				With fpFeed.ActiveSheet
					For i = 0 To .Rows.Count - 1
						If CStr(.Rows(i).Tag) = "Last Update Date" Then
							.Cells(i, 2).Value = Now.Date
							Exit For
						End If
					Next i
				End With
			End If
		End If

		If FeedFieldName <> "Feed Name" Then
			Try
				' If Edit_Feed_Value throws, its message is returned, and the sheet keeps the
				' entry and any linked rows already rewritten. ComputeMassCheck runs and EditsMade
				' is set only after a successful store.
				Fd.Edit_Feed_Value(FeedFieldName, NewValue)
				ComputeMassCheck()
				EditsMade = True
			Catch ex As Exception
				Return ex.Message
			End Try
			' Pending window messages are processed so the grid can repaint its rewritten cells
			' before control returns.
			System.Windows.Forms.Application.DoEvents()
		End If

		Return "OK"

	End Function

End Class
