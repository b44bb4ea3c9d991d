Imports System.Math
Imports System.Data.OleDb
Imports System.Resources
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.DrawingSpace
Imports System.Drawing.Drawing2D
Imports C1.C1Report
Imports FarPoint.Win.Spread.Model 'for CompleterCellType
Imports FarPoint.Win.Spread.KeyboardMap
Imports FarPoint.Win.Spread.Fields

Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form


#Region " Public declarations"

#End Region

#Region " AA Supp Tool Functions"

    ''' <summary>
    ''' Fills the AA supplement table. Rows 1 and 2 (MET, then LYS) get the current level, the
    ''' target and the grams required in columns 7 to 9. Each supplement row from row 7 down gets
    ''' the feed amount and cost in columns 5 and 6 for MET and in columns 8 and 9 for LYS.
    ''' </summary>
    Public Sub Fill_AA_Supp_Tool_Tab_Data()

        'Set up the outputs table - The MET & LYS deficiencies will always fill the second row
        'of the spreadsheet.
        'What will differ depending on the desired units will be the headers.
        'No matter what units are requested, the deficiency amounts of MET & LYS (in the last 2 columns)
        'will be in grams
        Dim C As JALNENEX.Cattle_Class_Library.clsCattle       'Copy of workingC for the purpose of this sub
        ' -1 means the value was not worked out. That happens when workingC is Nothing or the
        ' units index is not 0, 1 or 2, and the value is then shown as N/A below.
        Dim MET_Def_Total As Single = -1.0F
        Dim LYS_Def_Total As Single = -1.0F
        Dim MET_Desired As Single = -1.0F
        Dim LYS_Desired As Single = -1.0F
        Dim MET_AA_Supp_Req As Single = -1.0F
        Dim LYS_AA_Supp_Req As Single = -1.0F
        Dim MET_Amount As Single
        Dim LYS_Amount As Single
        Dim EditRow As Integer        'tells us which row to populate with the next feed (start with the second row)
        Dim EditCell As Integer       'Tells us the column to begin editing each row
        Dim TextCType As New TextCellType
        Dim MET_Amt_CType As New NumberCellType
        Dim LYS_Amt_CType As New NumberCellType

        EditRow = 0
        EditCell = 1

        If Not IsNothing(workingC) Then
            ' The per-feed calculation is given C rather than workingC, so the ration under test
            ' is rebuilt from C for each feed.
            C = New JALNENEX.Cattle_Class_Library.clsCattle(workingC, "N/A", True)

            Select Case My.Settings.AA_Supp_Tool_Units_Index
                Case 0      'g per 100 g MP

                    ' Index 0 is MET and index 1 is LYS here and in Get_AA_Supp_Amounts, and the
                    ' two must stay paired.
                    MET_Def_Total = workingC.GIT.AA_to_MP(0)
                    LYS_Def_Total = workingC.GIT.AA_to_MP(1)
                    MET_Desired = workingC.MET_Desired_perMP
                    LYS_Desired = workingC.LYS_Desired_perMP
                    If MET_Desired > MET_Def_Total Then
                        ' The percentage gap is scaled by the MP supply, so the requirement is in
                        ' grams whatever unit is displayed. Example: target 2.4, current 2.0, MP
                        ' supply 2000 gives 0.4 / 100 * 2000 = 8 g.
                        MET_AA_Supp_Req = ((MET_Desired - MET_Def_Total) / 100.0F) * workingC.MP_Total_Supply
                    Else
                        ' A ration already at or above the target needs nothing, so the
                        ' requirement is never negative.
                        MET_AA_Supp_Req = 0.0
                    End If
                    If LYS_Desired > LYS_Def_Total Then
                        LYS_AA_Supp_Req = ((LYS_Desired - LYS_Def_Total) / 100.0F) * workingC.MP_Total_Supply
                    Else
                        LYS_AA_Supp_Req = 0.0
                    End If
                Case 1      'g
                    MET_Def_Total = (workingC.GIT.AA_to_MP(0) / 100.0F) * workingC.MP_Total_Supply
                    LYS_Def_Total = (workingC.GIT.AA_to_MP(1) / 100.0F) * workingC.MP_Total_Supply
                    MET_Desired = workingC.MET_Desired_g
                    LYS_Desired = workingC.LYS_Desired_g
                    If MET_Desired > MET_Def_Total Then
                        MET_AA_Supp_Req = MET_Desired - MET_Def_Total
                    Else
                        MET_AA_Supp_Req = 0.0
                    End If
                    If LYS_Desired > LYS_Def_Total Then
                        LYS_AA_Supp_Req = LYS_Desired - LYS_Def_Total
                    Else
                        LYS_AA_Supp_Req = 0.0
                    End If
                Case 2      'g per Mcal NE
                    ' A zero MEng_Total_Supply makes these Single divisions give Infinity or NaN
                    ' rather than an exception.
                    MET_Def_Total = ((workingC.GIT.AA_to_MP(0) / 100.0F) * workingC.MP_Total_Supply) / workingC.MEng_Total_Supply
                    LYS_Def_Total = ((workingC.GIT.AA_to_MP(1) / 100.0F) * workingC.MP_Total_Supply) / workingC.MEng_Total_Supply
                    MET_Desired = workingC.MET_Desired_g_per_Mcal
                    LYS_Desired = workingC.LYS_Desired_g_per_Mcal
                    If MET_Desired > MET_Def_Total Then
                        ' Multiplying the per-Mcal gap by the energy supply turns it back into
                        ' grams. Example: a gap of 0.5 g/Mcal at 30 Mcal gives 15 g.
                        MET_AA_Supp_Req = (MET_Desired - MET_Def_Total) * workingC.MEng_Total_Supply
                    Else
                        MET_AA_Supp_Req = 0.0
                    End If
                    If LYS_Desired > LYS_Def_Total Then
                        LYS_AA_Supp_Req = (LYS_Desired - LYS_Def_Total) * workingC.MEng_Total_Supply
                    Else
                        LYS_AA_Supp_Req = 0.0
                    End If
            End Select

        End If

        ' A minimum of 0 keeps a target typed into the editable cell from going negative.
        MET_Amt_CType.MinimumValue = 0.0
        MET_Amt_CType.DecimalPlaces = 2
        LYS_Amt_CType.MinimumValue = 0.0
        LYS_Amt_CType.DecimalPlaces = 2

        'First, fill in deficiency data.
        EditRow = EditRow + 1
        ' Column 7 is the current level, column 8 the editable target and column 9 the required
        ' grams.
        EditCell = EditCell + 6     'This should put us in column 7
        With fpOutputs.Sheets(1)

            If MET_Def_Total >= 0.0 Then
                .Cells(EditRow, EditCell).Text = Format(MET_Def_Total, "0.00")
            Else
                .Cells(EditRow, EditCell).Text = RM.GetString("N/A")
            End If
            .Cells(EditRow, EditCell).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(EditRow, EditCell).Locked = True

            ' The target cell is unlocked and tagged only when a real target exists. Otherwise it
            ' is locked, set to text and its Tag is cleared.
            If MET_Desired >= 0.0 Then
                .Cells(EditRow, EditCell + 1).CellType = MET_Amt_CType
                .Cells(EditRow, EditCell + 1).Value = MET_Desired
                .Cells(EditRow, EditCell + 1).Locked = False
                .Cells(EditRow, EditCell + 1).BackColor = My.Settings.OddRowColor
                .Cells(EditRow, EditCell + 1).Tag = "MET Desired"
            Else
                .Cells(EditRow, EditCell + 1).CellType = TextCType
                .Cells(EditRow, EditCell + 1).Text = RM.GetString("N/A")
                .Cells(EditRow, EditCell + 1).Locked = True
                .Cells(EditRow, EditCell + 1).BackColor = Color.White
                .Cells(EditRow, EditCell + 1).Tag = ""
            End If
            .Cells(EditRow, EditCell + 1).HorizontalAlignment = CellHorizontalAlignment.Right

            ' The requirement is only negative while it still holds the -1 of "not worked out".
            If MET_AA_Supp_Req >= 0.0 Then
                .Cells(EditRow, EditCell + 2).Text = Format(MET_AA_Supp_Req, "0.00")
            Else
                .Cells(EditRow, EditCell + 2).Text = RM.GetString("N/A")
            End If
            .Cells(EditRow, EditCell + 2).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(EditRow, EditCell + 2).Locked = True

            EditRow = EditRow + 1
            If LYS_Def_Total >= 0.0 Then
                .Cells(EditRow, EditCell).Text = Format(LYS_Def_Total, "0.00")
            Else
                .Cells(EditRow, EditCell).Text = RM.GetString("N/A")
            End If
            .Cells(EditRow, EditCell).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(EditRow, EditCell).Locked = True

            If LYS_Desired >= 0.0 Then
                .Cells(EditRow, EditCell + 1).CellType = LYS_Amt_CType
                .Cells(EditRow, EditCell + 1).Value = LYS_Desired
                .Cells(EditRow, EditCell + 1).Locked = False
                .Cells(EditRow, EditCell + 1).BackColor = My.Settings.OddRowColor
                .Cells(EditRow, EditCell + 1).Tag = "LYS Desired"
            Else
                .Cells(EditRow, EditCell + 1).CellType = TextCType
                .Cells(EditRow, EditCell + 1).Text = RM.GetString("N/A")
                .Cells(EditRow, EditCell + 1).Locked = True
                .Cells(EditRow, EditCell + 1).BackColor = Color.White
                .Cells(EditRow, EditCell + 1).Tag = ""
            End If
            .Cells(EditRow, EditCell + 1).HorizontalAlignment = CellHorizontalAlignment.Right

            If LYS_AA_Supp_Req >= 0.0 Then
                .Cells(EditRow, EditCell + 2).Text = Format(LYS_AA_Supp_Req, "0.00")
            Else
                .Cells(EditRow, EditCell + 2).Text = RM.GetString("N/A")
            End If
            .Cells(EditRow, EditCell + 2).HorizontalAlignment = CellHorizontalAlignment.Right
            .Cells(EditRow, EditCell + 2).Locked = True

            ' Supplement rows start at row 7. Rows 3 to 6 are not written here.
            EditRow = 7 'This is inefficient!!! HARD CODED!!!

            'Now, fill in the data lower in the spreadsheet
            If Not IsNothing(workingC) Then
                ' The loop stops at the first row whose column-0 Tag is empty. It also stops on
                ' reaching the last row, which is never filled.
                Do Until Trim(.Cells(EditRow, 0).Tag = "") Or EditRow = (.Rows.Count - 1)
                    Dim FdID As String = .Cells(EditRow, 0).Tag

                    Dim F As Object = FarmDB_Get_Feed(Farm(FdID))
                    ' A feed that cannot be loaded leaves whatever that row held before.
                    If Not IsNothing(F) Then
                        Dim Price As Single
                        If TypeOf F Is JALNENEX.Cattle_Class_Library.clsFeed Then
                            Price = CType(F, JALNENEX.Cattle_Class_Library.clsFeed).WorkingPrice
                        Else
                            Price = CType(F, JALNENEX.Cattle_Class_Library.clsComposite).WorkingPrice
                        End If
                        ' MET_Amount and LYS_Amount come back as -999 when the feed lacks that
                        ' amino acid, and as 0 when there is no shortfall.
                        Get_AA_Supp_Amounts(C, FdID, MET_AA_Supp_Req, LYS_AA_Supp_Req, MET_Amount, LYS_Amount)

                        'Price is per metric ton and amount are in kg   CONVERSION FACTOR: kg per metric ton
                        Dim MET_Cost As Single = MET_Amount * (Price / 1000.0F)
                        Dim LYS_Cost As Single = LYS_Amount * (Price / 1000.0F)

                        'Write the data to the appropriate cells
                        If MET_Amount >= 0.0 Then
                            ' The Tag keeps the raw amount, and the Use buttons add that raw value
                            ' to the ration. The text goes through DisplayWeight only for display.
                            .Cells(EditRow, 5).Text = Format(DisplayWeight(MET_Amount), "0.0000")
                            .Cells(EditRow, 5).Tag = MET_Amount
                        Else
                            .Cells(EditRow, 5).Text = RM.GetString("N/A")
                            ' The -999 marker stays in the Tag, so the Use buttons see a
                            ' non-positive amount and do nothing.
                            .Cells(EditRow, 5).Tag = MET_Amount
                        End If
                        .Cells(EditRow, 5).Locked = True
                        If MET_Amount >= 0.0 Then
                            .Cells(EditRow, 6).Text = Format(MET_Cost, "0.00")
                            .Cells(EditRow, 6).Tag = MET_Cost
                        Else
                            .Cells(EditRow, 6).Text = RM.GetString("N/A")
                            .Cells(EditRow, 6).Tag = MET_Cost
                        End If
                        .Cells(EditRow, 6).Locked = True
                        If LYS_Amount >= 0.0 Then
                            .Cells(EditRow, 8).Text = Format(DisplayWeight(LYS_Amount), "0.0000")
                            .Cells(EditRow, 8).Tag = LYS_Amount
                        Else
                            .Cells(EditRow, 8).Text = RM.GetString("N/A")
                            .Cells(EditRow, 8).Tag = LYS_Amount
                        End If
                        .Cells(EditRow, 8).Locked = True
                        If LYS_Amount >= 0.0 Then
                            .Cells(EditRow, 9).Text = Format(LYS_Cost, "0.00")
                            .Cells(EditRow, 9).Tag = LYS_Cost
                        Else
                            .Cells(EditRow, 9).Text = RM.GetString("N/A")
                            .Cells(EditRow, 9).Tag = LYS_Cost
                        End If
                        .Cells(EditRow, 9).Locked = True
                    End If

                    EditRow = EditRow + 1
                Loop
            End If
        End With
    End Sub

    ''' <summary>
    ''' For feed Fd_ID, finds how much more dry matter raises lower-tract absorbed MET and LYS by
    ''' the required grams. The ration is solved by changing only this feed. C's ration is only
    ''' read, and all changes go to iC.
    ''' </summary>
    Public Sub Get_AA_Supp_Amounts(ByVal C As JALNENEX.Cattle_Class_Library.clsCattle, ByVal Fd_ID As String,
                                    ByVal MET_grams_Req As Single, ByVal LYS_grams_Req As Single,
                                    ByRef MET_Amount As Single, ByRef LYS_Amount As Single)

        Dim iC As JALNENEX.Cattle_Class_Library.clsCattle           'iteration copy of the cattle
        Dim F As Object                                         'The feed object from the farm DB
        Dim MET_pct_per_DM As Single                            'The amount of MET contributed by the feed
        Dim LYS_pct_per_DM As Single
        Dim MET_Amount_added As Single
        Dim LYS_Amount_added As Single

        'Find the absorbed MET and LYS weights at one lb DM fed
        Dim Orig_MET_Abs As Single = C.GIT.LowerTract.AA_Abs(0)
        Dim Orig_LYS_Abs As Single = C.GIT.LowerTract.AA_Abs(1)
        'This references the absorbed AA weight and should match the deficiency amount of that AA.
        'Add the requested amount to the absorbed amount to get what we desire in this iteration:
        Dim New_MET_Abs As Single = Orig_MET_Abs + MET_grams_Req
        Dim New_LYS_Abs As Single = Orig_LYS_Abs + LYS_grams_Req

        F = FarmDB_Get_Feed(Farm(Fd_ID))

        'Make a copy of C
        iC = New JALNENEX.Cattle_Class_Library.clsCattle(C, "N/A", True)

        'Make sure the feed is in the ration and contributes something wortwhile
        If Not iC.Ration.ContainsFeedID(Fd_ID) Then
            ' The feed is probed at no less than 1.0 DM, so the Opt_ concentrations below give its
            ' contribution per unit fed. Amounts already above 1.0 are kept.
            iC.Add_Ration_Feed(F, 1.0)
        Else
            Dim amt As Single = iC.Ration.Get_Singleton_DMFed(Fd_ID)
            If amt < 1.0 Then
                iC.Edit_Ration_Feed_DM_Amount(Fd_ID, amt, 1.0, My.Settings.UserID, True)
            End If
        End If
        'This should ensure that the feed has the ability to exist in the ration only in the requested amount.
        '"Contributes something wortwhile" means the relevant AA is not already in the deficiency
        '(i.e. the absorbed amount >= desired amount)
        'If either valid, the feed will now be in the ration at one pound.

        iC.Evaluate() 'This will give us crude protein, sulfur AA, and MP at 1 lb DM fed.

        'If the AA data are 0.0 in F, set MET_pct_per_DM or LYS_pct_per_DM to 0.0, otherwise, calculate the numbers
        'Are MET & LYS in this feed?
        If TypeOf F Is JALNENEX.Cattle_Class_Library.clsFeed Then
            If CType(F, JALNENEX.Cattle_Class_Library.clsFeed).Met > 0 Then
                ' The product of the two concentrations is the absorbed AA per unit of feed. The
                ' first estimate is the requirement divided by it. Example: 8 g needed at 4 g per
                ' unit gives 2.0.
                MET_pct_per_DM = iC.Opt_MET_Conc(Fd_ID) * iC.Opt_MP_Conc(Fd_ID)
            Else
                MET_pct_per_DM = 0.0
            End If
            If CType(F, JALNENEX.Cattle_Class_Library.clsFeed).Lys > 0 Then
                LYS_pct_per_DM = iC.Opt_LYS_Conc(Fd_ID) * iC.Opt_MP_Conc(Fd_ID)
            Else
                LYS_pct_per_DM = 0.0
            End If
        Else
            If CType(F, JALNENEX.Cattle_Class_Library.clsComposite).Met > 0 Then
                MET_pct_per_DM = iC.Opt_MET_Conc(Fd_ID) * iC.Opt_MP_Conc(Fd_ID)
            Else
                MET_pct_per_DM = 0.0
            End If
            If CType(F, JALNENEX.Cattle_Class_Library.clsComposite).Lys > 0 Then
                LYS_pct_per_DM = iC.Opt_LYS_Conc(Fd_ID) * iC.Opt_MP_Conc(Fd_ID)
            Else
                LYS_pct_per_DM = 0.0
            End If
        End If

        'Interesting fact: the percentages seem to be >1 when it should be a fraction between 0 and 1.

        'Find the amount of feed to add to meet the MET and/or LYS requirment per one lb DM fed
        'This amount will be lbs, but the Convert function will be used when the amount is read by the user
        If MET_pct_per_DM > 0.0 Then
            MET_Amount = MET_grams_Req / MET_pct_per_DM
        Else
            ' -999 marks a feed with none of this amino acid. It skips refinement and shows as
            ' N/A.
            MET_Amount = -999.0
        End If
        If LYS_pct_per_DM > 0.0 Then
            LYS_Amount = LYS_grams_Req / LYS_pct_per_DM
        Else
            LYS_Amount = -999.0
        End If

        'So if the amount requested is less than 100 pounds, the calculated amount is than 1 lb, and
        'they are added at that level, how would they ever go lower than the first iteration?
        'It seems the amount added would be bumped up and raised by 10% of the original amount, pass after pass.
        'The abs value of the difference should go to 0, but then the difference would increase
        'with subsequent iterations, and the difference switches in sign.
        Dim Add_Amt As Single
        Dim New_Abs As Single
        Dim Prev_Diff As Single
        ' Only a positive estimate is refined. With no shortfall the estimate is 0 and is returned
        ' unchanged.
        If MET_Amount > 0.0 Then
            'This may not be the feed's working amount - for example: it could have a
            'minimum inclusion rate in the ration. Therefore, the feed MUST be added to a copy of the
            'cattle object to iterate through possibilities (this will allow us to solve exactly).
            '1. Create a copy of the cattle from the original cattle object
            '2. This time, add the feed as many lbs as the previous method determined, 
            '   or if it is in the original ration, edit the amount to add the approximate amount to the existing amount
            '3. Check to see if the amount is less than the desired AA amount (question: should the
            '   new amount be the absorbed AA or the gross AA?) Check the absorbed amount.
            '4. Start a loop here. Multiply the approximate amount by some factor (maybe 10% of the amount) to get the adjustment
            '5. Add to the ration amount to get the new amount, and edit that feed to that new amount
            '6. Compare the new absorbed amount fo the correct AA (maybe MET) to the desired amount
            '7. Find the Absolute Value of the difference
            '8. If the difference is not less than 5 mg (or some other criteria), increase or decrease the step amount by some factor
            '   and use that amount as the new adjustment. 
            '9. If adding this amount will take you past the desired absorbed amount,
            '   reduce the step amount and multiply by -1 (from a negative to a positive amount or vice versa) because
            '   the absorbed amount will fluctuate about the desired absorbed amount in a decreasing manner and eventually
            '   converge to the desired amount within the criteria. Repeat step 9 as necessary.
            '10. Repeat steps 4 - 9 until the difference is less than 5 mg (or some other tolerance). All variable names
            '   should be self-explanatory and easy to track.

            iC = Nothing
            ' A fresh object from C is used so that the 1.0 probe from above does not carry over.
            iC = New JALNENEX.Cattle_Class_Library.clsCattle(C, "N/A", True)
            'If the feed is added, the amount already in the ration will be replaced by the new amount by the Add_Ration_Feed method.
            If Not iC.Ration.ContainsFeedID(Fd_ID) Then
                iC.Add_Ration_Feed(F, MET_Amount)
                MET_Amount_added = MET_Amount
            Else 'so FeedID is in the ration
                ' When the feed is already fed, the estimate goes on top of its current amount,
                ' and MET_Amount_added tracks the full amount in iC.
                MET_Amount_added = iC.Ration.DMFed(Fd_ID)
                iC.Edit_Ration_Feed_DM_Amount(Fd_ID, MET_Amount_added, MET_Amount_added + MET_Amount, My.Settings.UserID, True)
                MET_Amount_added = MET_Amount_added + MET_Amount
            End If

            'get the new absorbed MET
            New_Abs = iC.GIT.LowerTract.AA_Abs(0) 'The New_Abs will increase
            'determine the absolute value of the difference
            Prev_Diff = Abs(New_Abs - New_MET_Abs)
            ' The first step is 10% of the estimate, with its sign set to move towards the target.
            ' Example: an estimate of 2.0 gives +0.2, or -0.2 if the first try already overshoots.
            Add_Amt = 0.1 * MET_Amount
            If New_Abs > New_MET_Abs Then Add_Amt = Add_Amt * -1
            'The difference is negative if the actual is greater than the desired (decreases with increasing amount
            'added), and the difference is positive if the actual is less than the desired (increases with 
            'increasing amount added).
            Dim MET_Iter As Integer = 0
            Do Until Prev_Diff <= 0.01 Or MET_Iter >= 1000
                MET_Iter += 1
                iC.Edit_Ration_Feed_DM_Amount(Fd_ID, MET_Amount_added, MET_Amount_added + Add_Amt, My.Settings.UserID, True)
                MET_Amount_added = MET_Amount_added + Add_Amt
                New_Abs = iC.GIT.LowerTract.AA_Abs(0)
                Prev_Diff = Abs(New_Abs - New_MET_Abs)
                'This difference should decrease in absolute value to or below some arbitrary amount
                If Prev_Diff > 0.1 Then  'If it is, then increase or decrease the amount of MET added per iteration
                    Get_New_Increment(New_Abs, New_MET_Abs, Add_Amt)
                End If
            Loop
            'Now we know how much feed to add to the original ration to get the desired amount of the relevant AA.
            'We know the current amount of the feed in the ration
            'The amount to be added (to the original ration) = the amount it takes to correct the deficiency
            'minus the amount in the ration (remember - the supplied amount may be off due to minimum inclusion rates).
            'One might suppose that MET_Amount_added - MET_Amount (the amount by which the ration will be increased by adding the MET_Amount)
            'would give you the difference between the ration amount and the amount required to add. However, this is only true if the
            'feed amounts in the ration change by amounts equal to the amount added to the ration (i.e. the SuggestedAmount and WorkingAmount
            'were minimum inclusion rates, so all ration amounts are raised to at least those limits when any amount changes).
            'This would be the case in a "Raise all feeds to minimum inclusion rates" approach. However, this is not the easiest method
            'to explain in a document. The current "iterate just the one feed until it has the desired AA amount" method is easier
            'to explain, and since the original ration in unchanged when the amounts are corrected, this method is more straightforward.

            If C.Ration.ContainsFeedID(Fd_ID) Then 'If the ration already contained the feed
                ' The result is the extra amount over what the original ration already feeds, and
                ' never less than 0. Example: C feeds 3.0 and the solved amount is 4.2, so 1.2 is
                ' reported.
                Dim amt As Single = C.Ration.DMFed(Fd_ID)
                If MET_Amount_added > amt Then
                    MET_Amount = MET_Amount_added - amt
                Else
                    MET_Amount = 0.0
                End If
            Else 'The ration did not originally contain the feed
                MET_Amount = MET_Amount_added
            End If
        End If

        ' Same procedure as for MET, using absorbed index 1 and its own fresh object from C.
        If LYS_Amount > 0.0 Then
            'Repeat the process with lysine
            iC = Nothing
            iC = New JALNENEX.Cattle_Class_Library.clsCattle(C, "N/A", True)
            'If the feed is added, the amount already in the ration will be replaced by the new amount by the Add_Ration_Feed method.
            If Not iC.Ration.ContainsFeedID(Fd_ID) Then
                iC.Add_Ration_Feed(F, LYS_Amount)
                LYS_Amount_added = LYS_Amount
            Else 'so FeedID is in the ration
                LYS_Amount_added = iC.Ration.DMFed(Fd_ID)
                iC.Edit_Ration_Feed_DM_Amount(Fd_ID, LYS_Amount_added, LYS_Amount_added + LYS_Amount, My.Settings.UserID, True)
                LYS_Amount_added = LYS_Amount_added + LYS_Amount
            End If

            'get the new absorbed LYS
            New_Abs = iC.GIT.LowerTract.AA_Abs(1)
            'determine the absolute value of the difference
            Prev_Diff = Abs(New_Abs - New_LYS_Abs)
            Add_Amt = 0.1 * LYS_Amount
            If New_Abs > New_LYS_Abs Then Add_Amt = Add_Amt * -1
            Dim LYS_Iter As Integer = 0
            Do Until Prev_Diff <= 0.01 Or LYS_Iter >= 1000
                LYS_Iter += 1
                iC.Edit_Ration_Feed_DM_Amount(Fd_ID, LYS_Amount_added, LYS_Amount_added + Add_Amt, My.Settings.UserID, True)
                LYS_Amount_added = LYS_Amount_added + Add_Amt
                New_Abs = iC.GIT.LowerTract.AA_Abs(1)
                Prev_Diff = Abs(New_Abs - New_LYS_Abs)
                'This difference should decrease in absolute value to or below some arbitrary amount
                If Prev_Diff > 0.1 Then  'If it is, then increase or decrease the amount of LYS (or MET) added per iteration
                    Get_New_Increment(New_Abs, New_LYS_Abs, Add_Amt)
                End If
            Loop
            If C.Ration.ContainsFeedID(Fd_ID) Then 'If the ration already contained the feed
                Dim amt As Single = C.Ration.DMFed(Fd_ID)
                If LYS_Amount_added > amt Then
                    LYS_Amount = LYS_Amount_added - amt
                Else
                    LYS_Amount = 0.0
                End If
            Else 'The ration did not originally contain the feed
                LYS_Amount = LYS_Amount_added
            End If
        End If

    End Sub

    ''' <summary>
    ''' Resizes the search step through Increment; the return value is not used. While the step
    ''' still points towards Desired_g it is doubled. Once it points away (an overshoot), it is
    ''' reversed and cut to a third. Example: 0.2 becomes 0.4, or -0.0667 after an overshoot. This
    ''' assumes absorbed AA rises as the feed amount rises. A zero step stays zero.
    ''' </summary>
    Public Function Get_New_Increment(ByVal New_g As Single, ByVal Desired_g As Single, ByRef Increment As Single)
        If New_g < Desired_g Then
            If Increment < 0.0 Then
                Increment = -1.0 * (Increment / 3.0)
            Else
                Increment = Increment + Increment
            End If
        Else
            If Increment > 0.0 Then
                Increment = -1.0 * (Increment / 3.0)
            Else
                Increment = Increment + Increment
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns "OK" when the feed was added and "NO" when it has neither Met nor Lys above 0.
    ''' Returns Nothing when workingC is Nothing.
    ''' </summary>
    Public Function AA_Supp_Tool_Add_Feed(ByVal FeedID As String) As String
        'This function will return "NO" if the feed supplies no MET or LYS.
        Dim SB As String, ProdType As String, FdDesc As String, Brnd As String

        ' The farm DB calls below are keyed on these parts of FeedID, not on FeedID itself.
        Get_Feed_ID_Factors(FeedID, SB, ProdType, FdDesc, Brnd)

        If Not IsNothing(workingC) Then
            Dim F As Object = FarmDB_Get_Feed(Farm(FeedID))
            'At this point, the feed ID included the SB code that was selected.
            'Check to see if either the MET or LYS property is > 0. If not, do not add it
            'and return "NO" to let the calling procedure know.
            Dim Met As Single
            Dim Lys As Single
            If TypeOf F Is JALNENEX.Cattle_Class_Library.clsFeed Then
                Met = CType(F, JALNENEX.Cattle_Class_Library.clsFeed).Met
                Lys = CType(F, JALNENEX.Cattle_Class_Library.clsFeed).Lys
            Else
                Met = CType(F, JALNENEX.Cattle_Class_Library.clsComposite).Met
                Lys = CType(F, JALNENEX.Cattle_Class_Library.clsComposite).Lys
            End If

            ' This matches Get_AA_Supp_Amounts, which can give an amount only for an amino acid
            ' above 0.
            If (Met > 0.0) Or (Lys > 0.0) Then
                'Add it to the feeds to test and fill the table.
                workingC.Add_AA_Supp_Fd(FeedID)
                'Let the DB (if not None) know.
                FarmDB_Add_Cattle_AA_Supp_Feed(workingC.Name, workingC.Location, SB, ProdType, FdDesc, Brnd)
                'Add the feed and update the spreadsheet
                SetUp_AA_Supp_Tool_Tab()
                Return "OK"
            Else
                MsgBox(RM.GetString("The selected feed supplies no MET or LYS and thus will not be added."), MsgBoxStyle.Information, RM.GetString("Feed Not Added"))
                Return "NO"
            End If

        End If

    End Function

    ''' <summary>
    ''' The table is rebuilt even when workingC is Nothing.
    ''' </summary>
    Public Sub AA_Supp_Tool_Remove_Feed(ByVal FeedID As String)
        Dim SB As String, ProdType As String, FdDesc As String, Brnd As String
        Get_Feed_ID_Factors(FeedID, SB, ProdType, FdDesc, Brnd)
        If Not IsNothing(workingC) Then
            workingC.Remove_AA_Supp_Fd(FeedID)
            FarmDB_Delete_Cattle_AA_Supp_Feed(workingC.Name, workingC.Location, SB, ProdType, FdDesc, Brnd)
        End If
        'Update spreadsheet
        SetUp_AA_Supp_Tool_Tab()
    End Sub

    Public Sub AA_Supp_Tool_Use_Feed_For_MET(ByVal Row As Integer)
        'What to do if the Use for MET button is clicked. First, get the FeedID out of Tag for Row-th row, then, get the cost data
        'Add the feed using a DMamt of whatever is in the proper column.
        Dim FeedID As String = fpOutputs.ActiveSheet.Cells(Row, 0).Tag
        ' An empty Tag converts to 0 and is ignored, as are the -999 marker and a zero amount.
        Dim MetAmt As Single = fpOutputs.ActiveSheet.Cells(Row, 5).Tag
        If (MetAmt > 0.0) And Not Single.IsInfinity(MetAmt) Then
            Add_AA_Supp_Fd_To_Ration(FeedID, MetAmt)
        End If
    End Sub

    Public Sub AA_Supp_Tool_Use_Feed_For_LYS(ByVal Row As Integer)
        'Same sort of thing
        Dim FeedID As String = fpOutputs.ActiveSheet.Cells(Row, 0).Tag
        Dim LysAmt As Single = fpOutputs.ActiveSheet.Cells(Row, 8).Tag
        If (LysAmt > 0.0) And Not Single.IsInfinity(LysAmt) Then
            Add_AA_Supp_Fd_To_Ration(FeedID, LysAmt)
        End If
    End Sub

    ''' <summary>
    ''' A new feed is added at DMamt to workingC, and to optC when that exists. A feed already in
    ''' the ration is raised by DMamt, because Get_AA_Supp_Amounts reports the extra over the
    ''' current amount. The table is then rebuilt from the changed ration.
    ''' </summary>
    Public Sub Add_AA_Supp_Fd_To_Ration(ByVal FeedID As String, ByVal DMamt As Single)
        If Not IsNothing(workingC) Then
            'If the feed or mix is in the ration already, just change the amount in the ration
            If Not workingC.Ration.ContainsFeedID(FeedID) Then
                Dim F As Object
                Dim Empty As Boolean = False

                ' Singleton feeds and composites load through different calls. A composite with no
                ' feeds is refused with a message.
                If Not Farm(FeedID).IsComposite Then
                    F = FarmDB_Get_Singleton_Feed(Farm(FeedID), Nothing)
                Else
                    F = FarmDB_Get_Composite(Farm(FeedID), Nothing)
                End If
                If TypeOf F Is JALNENEX.Cattle_Class_Library.clsComposite Then
                    If CType(F, JALNENEX.Cattle_Class_Library.clsComposite).Feeds.Count = 0 Then
                        Empty = True
                    End If
                Else    'it is just a feed
                    ' This is only a warning, and the feed is still added.
                    If CType(F, JALNENEX.Cattle_Class_Library.clsFeed).FeedType = "Calf Liquid Feed" Then
                        Show_Calf_Liquid_Feeds_Warning()
                    End If
                End If
                If Not Empty Then
                    'Only do this if the object is is not an empty mix
                    'Add the feed to the ration
                    workingC.Add_Ration_Feed(F, DMamt) 'This feed will automatically have a working amount and price
                    If Not optC Is Nothing Then
                        optC.Add_Ration_Feed(F, DMamt)
                    End If
                    'The way the interface works, the optimizer will not be on if the composite object is selected, and if it is not,
                    'the optC object will not exist. You therefore cannot get into a position in which both C and optC are on.

                    '12/22/2007. Make sure the feed constraint is in the DB and that the same one is in the
                    'object that the optimizer object MUST have.
                    'It doesn't do any good to do this for the case where the composite is selected, because it cannot be placed in the
                    'optimizer object anyway.
                    Dim ctr As JALNENEX.Cattle_Class_Library.OptimizerFeedConstraint = FarmDB_Get_Optimizer_Feed_Constraint(workingC.Location, workingC.Name, FeedID)
                    ' A default constraint is created and stored only when none exists. The same
                    ' constraint is then set on workingC and optC so that both hold it.
                    If IsNothing(ctr.FeedID) Then 'If it is not already there, 
                        ctr = Create_Default_Opt_Feed_Constraint(workingC.Location, workingC.Name, FeedID, 0.0)
                        FarmDB_Set_Optimizer_Feed_Constraint(workingC.Location, workingC.Name, ctr) 'Update the database
                    End If
                    workingC.Set_Feed_Constraint(ctr) 'Update the working cattle object
                    If Not optC Is Nothing Then 'in case they are different, but they should not be
                        optC.Set_Feed_Constraint(ctr)
                    End If
                    ' TotalsRow moves down only on the new-feed path, since only that path adds a
                    ' ration row.
                    TotalsRow += 1
                    'Record the addition of the feed as an action
                    workingC.Ration.Recipe.Formulator = My.Settings.UserID
                    ' Rebuilding the date from its short string drops the time of day.
                    workingC.Ration.Recipe.DateLastEdited = CDate(Now.ToShortDateString)
                    'NOTE: The following action method will automatically check/change the ration's working amount
                    Action__Replace_Recipe(workingC.Ration.Recipe, Action_Caller.Recipe_Screen, True)

                    'This has to be at least temporary...
                    If (workingC.Ration.Recipe.Feeds.Count > 0) AndAlso (workingC.Ration.TotalDMFed = 0.0) Then
                        Action__Edit_Ration_Amount(LocationName, CattleName, 0.0, workingC.Ration.Recipe.FeedID(0), 0.0, 1.0, True,
                                                    Action_Caller.Recipe_Screen, True, True)
                    End If
                Else
                    MsgBox(RM.GetString("This mix contains no constituent feeds, so it was not added to the recipe:") & vbCrLf & vbCrLf &
                               vbTab & GetFeedName(FeedID), MsgBoxStyle.Information, RM.GetString("Cannot Add Empty Mixes to Recipes"))
                End If
            Else 'The feed is already in the ration. The new amount will be indicated above
                'after adding the feed the second time.
                Dim amt As Single = workingC.Ration.DMFed(FeedID)
                Action__Edit_Ration_Amount(workingC.Location, workingC.Name, workingC.TotalDMFed, FeedID, amt, amt + DMamt, True,
                                           Action_Caller.Recipe_Screen, True, True)
            End If
            ' Rebuilt after the change, so the shortfalls and amounts shown reflect the new
            ' ration.
            Fill_AA_Supp_Tool_Tab_Data()
        End If
    End Sub

#End Region

End Class
