' Clamps the animal's stored inputs into the bounds held in matching _MIN and _MAX members,
' branching on an animal-type string supplied by the caller. Every branch checks the same 23
' values, each first against its lower bound and then its upper bound, so a value is only ever
' raised or lowered to a bound and one already inside its range is left untouched. The branches
' differ only in how they treat _BreedType: some force it, one converts it, the rest leave it
' alone. The reproductive, milk and body-fat values are written straight to their backing fields,
' while the weights, period length and gain are written through their properties, so any logic in
' those setters also runs here. A type string that matches no branch changes nothing.
Partial Public Class clsCattle

#Region "Support Routine - no external equivalent"

    ''' <summary>
    ''' Nothing is returned; the object is changed in place, so values read before this call may
    ''' still be out of range. Both tests are strict, so a value sitting exactly on a bound is not
    ''' reassigned. Worked case: with a lower bound of 2 and an upper bound of 15, a stored 1
    ''' becomes 2, a stored 20 becomes 15, and a stored 15 stays 15 with no assignment made.
    ''' </summary>
    Public Sub Force_To_Acceptable_Values(ByVal AnimalType As String)

        ' Name: Force_To_Acceptable_Values
        ' Inputs: Animal type
        ' Purpose: Check and set allowable variable values and decreases risk of unhandled exceptions

        ' Note: The ranges used are not always statistically supported and should be revised if better estimates are available

        Select Case AnimalType

      ' Branches are chosen by comparing the whole string, under the project's Option Compare
      ' setting. There is no Case Else, so a type string that fits no branch skips every check and
      ' raises no error, leaving all values exactly as they came in.
      Case "Lactating Dairy Cow"
        ' The lower test runs before the upper one on the already-adjusted value. If Age_MIN were
        ' ever greater than Age_MAX, a low age would first be raised to Age_MIN and then cut to
        ' Age_MAX, so the upper bound wins.
        If _Age < Age_MIN Then _Age = Age_MIN
        If _Age > Age_MAX Then _Age = Age_MAX

        ' Pregnancy days, days since calving and calving interval are each held only within their
        ' own bounds; nothing here relates them to one another, so three in-range values are not
        ' checked for agreement.
        If _DaysPreg < DaysPreg_MIN Then _DaysPreg = DaysPreg_MIN
        If _DaysPreg > DaysPreg_MAX Then _DaysPreg = DaysPreg_MAX

        If _DaysSinceCalving < DaysSinceCalving_MIN Then _DaysSinceCalving = DaysSinceCalving_MIN
        If _DaysSinceCalving > DaysSinceCalving_MAX Then _DaysSinceCalving = DaysSinceCalving_MAX

        If _CalvingInterval < CalvingInterval_MIN Then _CalvingInterval = CalvingInterval_MIN
        If _CalvingInterval > CalvingInterval_MAX Then _CalvingInterval = CalvingInterval_MAX

        ' CBW and AOFC use the same two-step test and are written to the backing fields, so no
        ' property setter runs for them.
        If _CBW < CBW_MIN Then _CBW = CBW_MIN
        If _CBW > CBW_MAX Then _CBW = CBW_MAX

        If _AOFC < AOFC_MIN Then _AOFC = AOFC_MIN
        If _AOFC > AOFC_MAX Then _AOFC = AOFC_MAX

        ' Milk yield and its three components are clamped separately; changing MilkProduction does
        ' not rescale fat, protein or lactose, and each of those is tested only against its own
        ' pair of bounds.
        If _MilkProduction < MilkProduction_MIN Then _MilkProduction = MilkProduction_MIN
        If _MilkProduction > MilkProduction_MAX Then _MilkProduction = MilkProduction_MAX

        If _MilkFat < MilkFat_MIN Then _MilkFat = MilkFat_MIN
        If _MilkFat > MilkFat_MAX Then _MilkFat = MilkFat_MAX

        If _MilkProtein < MilkProtein_MIN Then _MilkProtein = MilkProtein_MIN
        If _MilkProtein > MilkProtein_MAX Then _MilkProtein = MilkProtein_MAX

        If _MilkLactose < MilkLactose_MIN Then _MilkLactose = MilkLactose_MIN
        If _MilkLactose > MilkLactose_MAX Then _MilkLactose = MilkLactose_MAX

        ' Unconditional overwrite: whatever breed type the caller set, this branch leaves
        ' _BreedType as "Dairy". It is written to the field, not through a property.
        _BreedType = "Dairy"

        ' From here the test reads the backing field but the write goes through the property. If a
        ' setter stores something other than the value given, the upper test on the next line
        ' reads what the setter left in _MeanSBW, not the bound itself.
        If _MeanSBW < MeanSBW_MIN Then MeanSBW = MeanSBW_MIN
        If _MeanSBW > MeanSBW_MAX Then MeanSBW = MeanSBW_MAX

        ' Full and shrunk variants of each weight are clamped on their own bounds; nothing ties
        ' MeanFBW to MeanSBW, so adjusting one leaves the other as it was unless a setter changes
        ' it.
        If _MeanFBW < MeanFBW_MIN Then MeanFBW = MeanFBW_MIN
        If _MeanFBW > MeanFBW_MAX Then MeanFBW = MeanFBW_MAX

        ' Mature weights are kept in range independently of the current weights, so nothing here
        ' prevents a mean or final weight from exceeding the mature weight.
        If _MatureSBW < MatureSBW_MIN Then MatureSBW = MatureSBW_MIN
        If _MatureSBW > MatureSBW_MAX Then MatureSBW = MatureSBW_MAX

        If _MatureFBW < MatureFBW_MIN Then MatureFBW = MatureFBW_MIN
        If _MatureFBW > MatureFBW_MAX Then MatureFBW = MatureFBW_MAX

        ' Start-of-period and end-of-period weights are clamped separately, and no check orders
        ' one relative to the other.
        If _PeriodInSBW < PeriodInSBW_MIN Then PeriodInSBW = PeriodInSBW_MIN
        If _PeriodInSBW > PeriodInSBW_MAX Then PeriodInSBW = PeriodInSBW_MAX

        If _PeriodOutSBW < PeriodOutSBW_MIN Then PeriodOutSBW = PeriodOutSBW_MIN
        If _PeriodOutSBW > PeriodOutSBW_MAX Then PeriodOutSBW = PeriodOutSBW_MAX

        If _PeriodInFBW < PeriodInFBW_MIN Then PeriodInFBW = PeriodInFBW_MIN
        If _PeriodInFBW > PeriodInFBW_MAX Then PeriodInFBW = PeriodInFBW_MAX

        If _PeriodOutFBW < PeriodOutFBW_MIN Then PeriodOutFBW = PeriodOutFBW_MIN
        If _PeriodOutFBW > PeriodOutFBW_MAX Then PeriodOutFBW = PeriodOutFBW_MAX

        ' Final weights follow the same property-write pattern as the period weights above them.
        If _FinalSBW < FinalSBW_MIN Then FinalSBW = FinalSBW_MIN
        If _FinalSBW > FinalSBW_MAX Then FinalSBW = FinalSBW_MAX

        If _FinalFBW < FinalFBW_MIN Then FinalFBW = FinalFBW_MIN
        If _FinalFBW > FinalFBW_MAX Then FinalFBW = FinalFBW_MAX

        ' DaysInPeriod is clamped on its own; a value raised to DaysInPeriod_MIN here is what any
        ' later use of the period length will see.
        If _DaysInPeriod < DaysInPeriod_MIN Then DaysInPeriod = DaysInPeriod_MIN
        If _DaysInPeriod > DaysInPeriod_MAX Then DaysInPeriod = DaysInPeriod_MAX

        ' ADG is clamped as stored; this method does not recompute it from the period weights or
        ' DaysInPeriod, so it can differ from what those clamped values would imply.
        If _ADG < ADG_MIN Then ADG = ADG_MIN
        If _ADG > ADG_MAX Then ADG = ADG_MAX

        ' Body fat returns to writing the backing field directly, unlike the weights just above,
        ' and it is the last value checked in every branch.
        If _FinalBodyFat < FinalBodyFat_MIN Then _FinalBodyFat = FinalBodyFat_MIN
        If _FinalBodyFat > FinalBodyFat_MAX Then _FinalBodyFat = FinalBodyFat_MAX


      ' Same checks and bounds as the lactating dairy branch; only the breed-type step differs.
      Case "Lactating Beef Cow"
        If _Age < Age_MIN Then _Age = Age_MIN
        If _Age > Age_MAX Then _Age = Age_MAX

        If _DaysPreg < DaysPreg_MIN Then _DaysPreg = DaysPreg_MIN
        If _DaysPreg > DaysPreg_MAX Then _DaysPreg = DaysPreg_MAX

        If _DaysSinceCalving < DaysSinceCalving_MIN Then _DaysSinceCalving = DaysSinceCalving_MIN
        If _DaysSinceCalving > DaysSinceCalving_MAX Then _DaysSinceCalving = DaysSinceCalving_MAX

        If _CalvingInterval < CalvingInterval_MIN Then _CalvingInterval = CalvingInterval_MIN
        If _CalvingInterval > CalvingInterval_MAX Then _CalvingInterval = CalvingInterval_MAX

        If _CBW < CBW_MIN Then _CBW = CBW_MIN
        If _CBW > CBW_MAX Then _CBW = CBW_MAX

        If _AOFC < AOFC_MIN Then _AOFC = AOFC_MIN
        If _AOFC > AOFC_MAX Then _AOFC = AOFC_MAX

        If _MilkProduction < MilkProduction_MIN Then _MilkProduction = MilkProduction_MIN
        If _MilkProduction > MilkProduction_MAX Then _MilkProduction = MilkProduction_MAX

        If _MilkFat < MilkFat_MIN Then _MilkFat = MilkFat_MIN
        If _MilkFat > MilkFat_MAX Then _MilkFat = MilkFat_MAX

        If _MilkProtein < MilkProtein_MIN Then _MilkProtein = MilkProtein_MIN
        If _MilkProtein > MilkProtein_MAX Then _MilkProtein = MilkProtein_MAX

        If _MilkLactose < MilkLactose_MIN Then _MilkLactose = MilkLactose_MIN
        If _MilkLactose > MilkLactose_MAX Then _MilkLactose = MilkLactose_MAX

        ' Conversion, not an overwrite: only the exact value "Dairy" becomes "Beef". "Beef" or any
        ' other string passes through unchanged, so the caller's breed setting survives unless it
        ' was "Dairy".
        If _BreedType = "Dairy" Then _BreedType = "Beef"

        ' Weight, period and gain writes again go through the property setters, matching the
        ' lactating dairy branch.
        If _MeanSBW < MeanSBW_MIN Then MeanSBW = MeanSBW_MIN
        If _MeanSBW > MeanSBW_MAX Then MeanSBW = MeanSBW_MAX

        If _MeanFBW < MeanFBW_MIN Then MeanFBW = MeanFBW_MIN
        If _MeanFBW > MeanFBW_MAX Then MeanFBW = MeanFBW_MAX

        If _MatureSBW < MatureSBW_MIN Then MatureSBW = MatureSBW_MIN
        If _MatureSBW > MatureSBW_MAX Then MatureSBW = MatureSBW_MAX

        If _MatureFBW < MatureFBW_MIN Then MatureFBW = MatureFBW_MIN
        If _MatureFBW > MatureFBW_MAX Then MatureFBW = MatureFBW_MAX

        If _PeriodInSBW < PeriodInSBW_MIN Then PeriodInSBW = PeriodInSBW_MIN
        If _PeriodInSBW > PeriodInSBW_MAX Then PeriodInSBW = PeriodInSBW_MAX

        If _PeriodOutSBW < PeriodOutSBW_MIN Then PeriodOutSBW = PeriodOutSBW_MIN
        If _PeriodOutSBW > PeriodOutSBW_MAX Then PeriodOutSBW = PeriodOutSBW_MAX

        If _PeriodInFBW < PeriodInFBW_MIN Then PeriodInFBW = PeriodInFBW_MIN
        If _PeriodInFBW > PeriodInFBW_MAX Then PeriodInFBW = PeriodInFBW_MAX

        If _PeriodOutFBW < PeriodOutFBW_MIN Then PeriodOutFBW = PeriodOutFBW_MIN
        If _PeriodOutFBW > PeriodOutFBW_MAX Then PeriodOutFBW = PeriodOutFBW_MAX

        If _FinalSBW < FinalSBW_MIN Then FinalSBW = FinalSBW_MIN
        If _FinalSBW > FinalSBW_MAX Then FinalSBW = FinalSBW_MAX

        If _FinalFBW < FinalFBW_MIN Then FinalFBW = FinalFBW_MIN
        If _FinalFBW > FinalFBW_MAX Then FinalFBW = FinalFBW_MAX

        If _DaysInPeriod < DaysInPeriod_MIN Then DaysInPeriod = DaysInPeriod_MIN
        If _DaysInPeriod > DaysInPeriod_MAX Then DaysInPeriod = DaysInPeriod_MAX

        If _ADG < ADG_MIN Then ADG = ADG_MIN
        If _ADG > ADG_MAX Then ADG = ADG_MAX

        If _FinalBodyFat < FinalBodyFat_MIN Then _FinalBodyFat = FinalBodyFat_MIN
        If _FinalBodyFat > FinalBodyFat_MAX Then _FinalBodyFat = FinalBodyFat_MAX


      ' This branch has no breed-type step, so _BreedType stays as the caller set it.
      Case "Dry Cow"
        If _Age < Age_MIN Then _Age = Age_MIN
        If _Age > Age_MAX Then _Age = Age_MAX

        If _DaysPreg < DaysPreg_MIN Then _DaysPreg = DaysPreg_MIN
        If _DaysPreg > DaysPreg_MAX Then _DaysPreg = DaysPreg_MAX

        If _DaysSinceCalving < DaysSinceCalving_MIN Then _DaysSinceCalving = DaysSinceCalving_MIN
        If _DaysSinceCalving > DaysSinceCalving_MAX Then _DaysSinceCalving = DaysSinceCalving_MAX

        If _CalvingInterval < CalvingInterval_MIN Then _CalvingInterval = CalvingInterval_MIN
        If _CalvingInterval > CalvingInterval_MAX Then _CalvingInterval = CalvingInterval_MAX

        If _CBW < CBW_MIN Then _CBW = CBW_MIN
        If _CBW > CBW_MAX Then _CBW = CBW_MAX

        If _AOFC < AOFC_MIN Then _AOFC = AOFC_MIN
        If _AOFC > AOFC_MAX Then _AOFC = AOFC_MAX

        ' Milk fields are still forced into range here. A zero milk yield stays zero only if
        ' MilkProduction_MIN is at most zero; otherwise it is raised to that bound.
        If _MilkProduction < MilkProduction_MIN Then _MilkProduction = MilkProduction_MIN
        If _MilkProduction > MilkProduction_MAX Then _MilkProduction = MilkProduction_MAX

        If _MilkFat < MilkFat_MIN Then _MilkFat = MilkFat_MIN
        If _MilkFat > MilkFat_MAX Then _MilkFat = MilkFat_MAX

        If _MilkProtein < MilkProtein_MIN Then _MilkProtein = MilkProtein_MIN
        If _MilkProtein > MilkProtein_MAX Then _MilkProtein = MilkProtein_MAX

        If _MilkLactose < MilkLactose_MIN Then _MilkLactose = MilkLactose_MIN
        If _MilkLactose > MilkLactose_MAX Then _MilkLactose = MilkLactose_MAX

        ' Identical weight and period checks to the lactating branches; the bounds do not change
        ' with this type string.
        If _MeanSBW < MeanSBW_MIN Then MeanSBW = MeanSBW_MIN
        If _MeanSBW > MeanSBW_MAX Then MeanSBW = MeanSBW_MAX

        If _MeanFBW < MeanFBW_MIN Then MeanFBW = MeanFBW_MIN
        If _MeanFBW > MeanFBW_MAX Then MeanFBW = MeanFBW_MAX

        If _MatureSBW < MatureSBW_MIN Then MatureSBW = MatureSBW_MIN
        If _MatureSBW > MatureSBW_MAX Then MatureSBW = MatureSBW_MAX

        If _MatureFBW < MatureFBW_MIN Then MatureFBW = MatureFBW_MIN
        If _MatureFBW > MatureFBW_MAX Then MatureFBW = MatureFBW_MAX

        If _PeriodInSBW < PeriodInSBW_MIN Then PeriodInSBW = PeriodInSBW_MIN
        If _PeriodInSBW > PeriodInSBW_MAX Then PeriodInSBW = PeriodInSBW_MAX

        If _PeriodOutSBW < PeriodOutSBW_MIN Then PeriodOutSBW = PeriodOutSBW_MIN
        If _PeriodOutSBW > PeriodOutSBW_MAX Then PeriodOutSBW = PeriodOutSBW_MAX

        If _PeriodInFBW < PeriodInFBW_MIN Then PeriodInFBW = PeriodInFBW_MIN
        If _PeriodInFBW > PeriodInFBW_MAX Then PeriodInFBW = PeriodInFBW_MAX

        If _PeriodOutFBW < PeriodOutFBW_MIN Then PeriodOutFBW = PeriodOutFBW_MIN
        If _PeriodOutFBW > PeriodOutFBW_MAX Then PeriodOutFBW = PeriodOutFBW_MAX

        If _FinalSBW < FinalSBW_MIN Then FinalSBW = FinalSBW_MIN
        If _FinalSBW > FinalSBW_MAX Then FinalSBW = FinalSBW_MAX

        If _FinalFBW < FinalFBW_MIN Then FinalFBW = FinalFBW_MIN
        If _FinalFBW > FinalFBW_MAX Then FinalFBW = FinalFBW_MAX

        If _DaysInPeriod < DaysInPeriod_MIN Then DaysInPeriod = DaysInPeriod_MIN
        If _DaysInPeriod > DaysInPeriod_MAX Then DaysInPeriod = DaysInPeriod_MAX

        If _ADG < ADG_MIN Then ADG = ADG_MIN
        If _ADG > ADG_MAX Then ADG = ADG_MAX

        If _FinalBodyFat < FinalBodyFat_MIN Then _FinalBodyFat = FinalBodyFat_MIN
        If _FinalBodyFat > FinalBodyFat_MAX Then _FinalBodyFat = FinalBodyFat_MAX


      ' Same checks as the dry cow branch, including calving and milk fields. Values that have no
      ' use for this animal are pulled into range rather than cleared.
      Case "Replacement Heifer"
        If _Age < Age_MIN Then _Age = Age_MIN
        If _Age > Age_MAX Then _Age = Age_MAX

        If _DaysPreg < DaysPreg_MIN Then _DaysPreg = DaysPreg_MIN
        If _DaysPreg > DaysPreg_MAX Then _DaysPreg = DaysPreg_MAX

        If _DaysSinceCalving < DaysSinceCalving_MIN Then _DaysSinceCalving = DaysSinceCalving_MIN
        If _DaysSinceCalving > DaysSinceCalving_MAX Then _DaysSinceCalving = DaysSinceCalving_MAX

        If _CalvingInterval < CalvingInterval_MIN Then _CalvingInterval = CalvingInterval_MIN
        If _CalvingInterval > CalvingInterval_MAX Then _CalvingInterval = CalvingInterval_MAX

        If _CBW < CBW_MIN Then _CBW = CBW_MIN
        If _CBW > CBW_MAX Then _CBW = CBW_MAX

        If _AOFC < AOFC_MIN Then _AOFC = AOFC_MIN
        If _AOFC > AOFC_MAX Then _AOFC = AOFC_MAX

        If _MilkProduction < MilkProduction_MIN Then _MilkProduction = MilkProduction_MIN
        If _MilkProduction > MilkProduction_MAX Then _MilkProduction = MilkProduction_MAX

        If _MilkFat < MilkFat_MIN Then _MilkFat = MilkFat_MIN
        If _MilkFat > MilkFat_MAX Then _MilkFat = MilkFat_MAX

        If _MilkProtein < MilkProtein_MIN Then _MilkProtein = MilkProtein_MIN
        If _MilkProtein > MilkProtein_MAX Then _MilkProtein = MilkProtein_MAX

        If _MilkLactose < MilkLactose_MIN Then _MilkLactose = MilkLactose_MIN
        If _MilkLactose > MilkLactose_MAX Then _MilkLactose = MilkLactose_MAX

        ' Weight values use the property setters here as in every other branch.
        If _MeanSBW < MeanSBW_MIN Then MeanSBW = MeanSBW_MIN
        If _MeanSBW > MeanSBW_MAX Then MeanSBW = MeanSBW_MAX

        If _MeanFBW < MeanFBW_MIN Then MeanFBW = MeanFBW_MIN
        If _MeanFBW > MeanFBW_MAX Then MeanFBW = MeanFBW_MAX

        If _MatureSBW < MatureSBW_MIN Then MatureSBW = MatureSBW_MIN
        If _MatureSBW > MatureSBW_MAX Then MatureSBW = MatureSBW_MAX

        If _MatureFBW < MatureFBW_MIN Then MatureFBW = MatureFBW_MIN
        If _MatureFBW > MatureFBW_MAX Then MatureFBW = MatureFBW_MAX

        If _PeriodInSBW < PeriodInSBW_MIN Then PeriodInSBW = PeriodInSBW_MIN
        If _PeriodInSBW > PeriodInSBW_MAX Then PeriodInSBW = PeriodInSBW_MAX

        If _PeriodOutSBW < PeriodOutSBW_MIN Then PeriodOutSBW = PeriodOutSBW_MIN
        If _PeriodOutSBW > PeriodOutSBW_MAX Then PeriodOutSBW = PeriodOutSBW_MAX

        If _PeriodInFBW < PeriodInFBW_MIN Then PeriodInFBW = PeriodInFBW_MIN
        If _PeriodInFBW > PeriodInFBW_MAX Then PeriodInFBW = PeriodInFBW_MAX

        If _PeriodOutFBW < PeriodOutFBW_MIN Then PeriodOutFBW = PeriodOutFBW_MIN
        If _PeriodOutFBW > PeriodOutFBW_MAX Then PeriodOutFBW = PeriodOutFBW_MAX

        If _FinalSBW < FinalSBW_MIN Then FinalSBW = FinalSBW_MIN
        If _FinalSBW > FinalSBW_MAX Then FinalSBW = FinalSBW_MAX

        If _FinalFBW < FinalFBW_MIN Then FinalFBW = FinalFBW_MIN
        If _FinalFBW > FinalFBW_MAX Then FinalFBW = FinalFBW_MAX

        If _DaysInPeriod < DaysInPeriod_MIN Then DaysInPeriod = DaysInPeriod_MIN
        If _DaysInPeriod > DaysInPeriod_MAX Then DaysInPeriod = DaysInPeriod_MAX

        If _ADG < ADG_MIN Then ADG = ADG_MIN
        If _ADG > ADG_MAX Then ADG = ADG_MAX

        If _FinalBodyFat < FinalBodyFat_MIN Then _FinalBodyFat = FinalBodyFat_MIN
        If _FinalBodyFat > FinalBodyFat_MAX Then _FinalBodyFat = FinalBodyFat_MAX


      ' The slash is part of the match, so this branch runs only for that exact string.
      Case "Growing/Finishing"
        If _Age < Age_MIN Then _Age = Age_MIN
        If _Age > Age_MAX Then _Age = Age_MAX

        If _DaysPreg < DaysPreg_MIN Then _DaysPreg = DaysPreg_MIN
        If _DaysPreg > DaysPreg_MAX Then _DaysPreg = DaysPreg_MAX

        If _DaysSinceCalving < DaysSinceCalving_MIN Then _DaysSinceCalving = DaysSinceCalving_MIN
        If _DaysSinceCalving > DaysSinceCalving_MAX Then _DaysSinceCalving = DaysSinceCalving_MAX

        If _CalvingInterval < CalvingInterval_MIN Then _CalvingInterval = CalvingInterval_MIN
        If _CalvingInterval > CalvingInterval_MAX Then _CalvingInterval = CalvingInterval_MAX

        If _CBW < CBW_MIN Then _CBW = CBW_MIN
        If _CBW > CBW_MAX Then _CBW = CBW_MAX

        If _AOFC < AOFC_MIN Then _AOFC = AOFC_MIN
        If _AOFC > AOFC_MAX Then _AOFC = AOFC_MAX

        ' Milk and calving bounds apply unchanged to this type as well; nothing in this branch
        ' skips or zeroes them.
        If _MilkProduction < MilkProduction_MIN Then _MilkProduction = MilkProduction_MIN
        If _MilkProduction > MilkProduction_MAX Then _MilkProduction = MilkProduction_MAX

        If _MilkFat < MilkFat_MIN Then _MilkFat = MilkFat_MIN
        If _MilkFat > MilkFat_MAX Then _MilkFat = MilkFat_MAX

        If _MilkProtein < MilkProtein_MIN Then _MilkProtein = MilkProtein_MIN
        If _MilkProtein > MilkProtein_MAX Then _MilkProtein = MilkProtein_MAX

        If _MilkLactose < MilkLactose_MIN Then _MilkLactose = MilkLactose_MIN
        If _MilkLactose > MilkLactose_MAX Then _MilkLactose = MilkLactose_MAX

        ' Same property-based weight clamping as above; setter behaviour applies equally here.
        If _MeanSBW < MeanSBW_MIN Then MeanSBW = MeanSBW_MIN
        If _MeanSBW > MeanSBW_MAX Then MeanSBW = MeanSBW_MAX

        If _MeanFBW < MeanFBW_MIN Then MeanFBW = MeanFBW_MIN
        If _MeanFBW > MeanFBW_MAX Then MeanFBW = MeanFBW_MAX

        If _MatureSBW < MatureSBW_MIN Then MatureSBW = MatureSBW_MIN
        If _MatureSBW > MatureSBW_MAX Then MatureSBW = MatureSBW_MAX

        If _MatureFBW < MatureFBW_MIN Then MatureFBW = MatureFBW_MIN
        If _MatureFBW > MatureFBW_MAX Then MatureFBW = MatureFBW_MAX

        If _PeriodInSBW < PeriodInSBW_MIN Then PeriodInSBW = PeriodInSBW_MIN
        If _PeriodInSBW > PeriodInSBW_MAX Then PeriodInSBW = PeriodInSBW_MAX

        If _PeriodOutSBW < PeriodOutSBW_MIN Then PeriodOutSBW = PeriodOutSBW_MIN
        If _PeriodOutSBW > PeriodOutSBW_MAX Then PeriodOutSBW = PeriodOutSBW_MAX

        If _PeriodInFBW < PeriodInFBW_MIN Then PeriodInFBW = PeriodInFBW_MIN
        If _PeriodInFBW > PeriodInFBW_MAX Then PeriodInFBW = PeriodInFBW_MAX

        If _PeriodOutFBW < PeriodOutFBW_MIN Then PeriodOutFBW = PeriodOutFBW_MIN
        If _PeriodOutFBW > PeriodOutFBW_MAX Then PeriodOutFBW = PeriodOutFBW_MAX

        If _FinalSBW < FinalSBW_MIN Then FinalSBW = FinalSBW_MIN
        If _FinalSBW > FinalSBW_MAX Then FinalSBW = FinalSBW_MAX

        If _FinalFBW < FinalFBW_MIN Then FinalFBW = FinalFBW_MIN
        If _FinalFBW > FinalFBW_MAX Then FinalFBW = FinalFBW_MAX

        If _DaysInPeriod < DaysInPeriod_MIN Then DaysInPeriod = DaysInPeriod_MIN
        If _DaysInPeriod > DaysInPeriod_MAX Then DaysInPeriod = DaysInPeriod_MAX

        If _ADG < ADG_MIN Then ADG = ADG_MIN
        If _ADG > ADG_MAX Then ADG = ADG_MAX

        If _FinalBodyFat < FinalBodyFat_MIN Then _FinalBodyFat = FinalBodyFat_MIN
        If _FinalBodyFat > FinalBodyFat_MAX Then _FinalBodyFat = FinalBodyFat_MAX


      ' Behaves exactly like the dry cow and replacement heifer branches: the same 23 checks and
      ' no change to _BreedType.
      Case "Dual Purpose"
        If _Age < Age_MIN Then _Age = Age_MIN
        If _Age > Age_MAX Then _Age = Age_MAX

        If _DaysPreg < DaysPreg_MIN Then _DaysPreg = DaysPreg_MIN
        If _DaysPreg > DaysPreg_MAX Then _DaysPreg = DaysPreg_MAX

        If _DaysSinceCalving < DaysSinceCalving_MIN Then _DaysSinceCalving = DaysSinceCalving_MIN
        If _DaysSinceCalving > DaysSinceCalving_MAX Then _DaysSinceCalving = DaysSinceCalving_MAX

        If _CalvingInterval < CalvingInterval_MIN Then _CalvingInterval = CalvingInterval_MIN
        If _CalvingInterval > CalvingInterval_MAX Then _CalvingInterval = CalvingInterval_MAX

        If _CBW < CBW_MIN Then _CBW = CBW_MIN
        If _CBW > CBW_MAX Then _CBW = CBW_MAX

        If _AOFC < AOFC_MIN Then _AOFC = AOFC_MIN
        If _AOFC > AOFC_MAX Then _AOFC = AOFC_MAX

        If _MilkProduction < MilkProduction_MIN Then _MilkProduction = MilkProduction_MIN
        If _MilkProduction > MilkProduction_MAX Then _MilkProduction = MilkProduction_MAX

        If _MilkFat < MilkFat_MIN Then _MilkFat = MilkFat_MIN
        If _MilkFat > MilkFat_MAX Then _MilkFat = MilkFat_MAX

        If _MilkProtein < MilkProtein_MIN Then _MilkProtein = MilkProtein_MIN
        If _MilkProtein > MilkProtein_MAX Then _MilkProtein = MilkProtein_MAX

        If _MilkLactose < MilkLactose_MIN Then _MilkLactose = MilkLactose_MIN
        If _MilkLactose > MilkLactose_MAX Then _MilkLactose = MilkLactose_MAX

        ' Same weight, period and gain checks via the property setters.
        If _MeanSBW < MeanSBW_MIN Then MeanSBW = MeanSBW_MIN
        If _MeanSBW > MeanSBW_MAX Then MeanSBW = MeanSBW_MAX

        If _MeanFBW < MeanFBW_MIN Then MeanFBW = MeanFBW_MIN
        If _MeanFBW > MeanFBW_MAX Then MeanFBW = MeanFBW_MAX

        If _MatureSBW < MatureSBW_MIN Then MatureSBW = MatureSBW_MIN
        If _MatureSBW > MatureSBW_MAX Then MatureSBW = MatureSBW_MAX

        If _MatureFBW < MatureFBW_MIN Then MatureFBW = MatureFBW_MIN
        If _MatureFBW > MatureFBW_MAX Then MatureFBW = MatureFBW_MAX

        If _PeriodInSBW < PeriodInSBW_MIN Then PeriodInSBW = PeriodInSBW_MIN
        If _PeriodInSBW > PeriodInSBW_MAX Then PeriodInSBW = PeriodInSBW_MAX

        If _PeriodOutSBW < PeriodOutSBW_MIN Then PeriodOutSBW = PeriodOutSBW_MIN
        If _PeriodOutSBW > PeriodOutSBW_MAX Then PeriodOutSBW = PeriodOutSBW_MAX

        If _PeriodInFBW < PeriodInFBW_MIN Then PeriodInFBW = PeriodInFBW_MIN
        If _PeriodInFBW > PeriodInFBW_MAX Then PeriodInFBW = PeriodInFBW_MAX

        If _PeriodOutFBW < PeriodOutFBW_MIN Then PeriodOutFBW = PeriodOutFBW_MIN
        If _PeriodOutFBW > PeriodOutFBW_MAX Then PeriodOutFBW = PeriodOutFBW_MAX

        If _FinalSBW < FinalSBW_MIN Then FinalSBW = FinalSBW_MIN
        If _FinalSBW > FinalSBW_MAX Then FinalSBW = FinalSBW_MAX

        If _FinalFBW < FinalFBW_MIN Then FinalFBW = FinalFBW_MIN
        If _FinalFBW > FinalFBW_MAX Then FinalFBW = FinalFBW_MAX

        If _DaysInPeriod < DaysInPeriod_MIN Then DaysInPeriod = DaysInPeriod_MIN
        If _DaysInPeriod > DaysInPeriod_MAX Then DaysInPeriod = DaysInPeriod_MAX

        If _ADG < ADG_MIN Then ADG = ADG_MIN
        If _ADG > ADG_MAX Then ADG = ADG_MAX

        If _FinalBodyFat < FinalBodyFat_MIN Then _FinalBodyFat = FinalBodyFat_MIN
        If _FinalBodyFat > FinalBodyFat_MAX Then _FinalBodyFat = FinalBodyFat_MAX


      ' A single branch serves six sheep and goat type strings; a match on any one of them runs
      ' identical checks.
      Case "Lactating Sheep", "Dry Sheep", "Growing Sheep", "Lactating Goat", "Dry Goat", "Growing Goat"
        ' The bounds read here are the same members used by the cattle branches, so sheep and
        ' goats are held to the same ranges as cattle.
        If _Age < Age_MIN Then _Age = Age_MIN
        If _Age > Age_MAX Then _Age = Age_MAX

        If _DaysPreg < DaysPreg_MIN Then _DaysPreg = DaysPreg_MIN
        If _DaysPreg > DaysPreg_MAX Then _DaysPreg = DaysPreg_MAX

        If _DaysSinceCalving < DaysSinceCalving_MIN Then _DaysSinceCalving = DaysSinceCalving_MIN
        If _DaysSinceCalving > DaysSinceCalving_MAX Then _DaysSinceCalving = DaysSinceCalving_MAX

        If _CalvingInterval < CalvingInterval_MIN Then _CalvingInterval = CalvingInterval_MIN
        If _CalvingInterval > CalvingInterval_MAX Then _CalvingInterval = CalvingInterval_MAX

        If _CBW < CBW_MIN Then _CBW = CBW_MIN
        If _CBW > CBW_MAX Then _CBW = CBW_MAX

        If _AOFC < AOFC_MIN Then _AOFC = AOFC_MIN
        If _AOFC > AOFC_MAX Then _AOFC = AOFC_MAX

        If _MilkProduction < MilkProduction_MIN Then _MilkProduction = MilkProduction_MIN
        If _MilkProduction > MilkProduction_MAX Then _MilkProduction = MilkProduction_MAX

        If _MilkFat < MilkFat_MIN Then _MilkFat = MilkFat_MIN
        If _MilkFat > MilkFat_MAX Then _MilkFat = MilkFat_MAX

        If _MilkProtein < MilkProtein_MIN Then _MilkProtein = MilkProtein_MIN
        If _MilkProtein > MilkProtein_MAX Then _MilkProtein = MilkProtein_MAX

        If _MilkLactose < MilkLactose_MIN Then _MilkLactose = MilkLactose_MIN
        If _MilkLactose > MilkLactose_MAX Then _MilkLactose = MilkLactose_MAX

        ' Every sheep and goat type, lactating or not, has _BreedType forced to "Dairy", the same
        ' overwrite as the lactating dairy cow branch.
        _BreedType = "Dairy"

        If _MeanSBW < MeanSBW_MIN Then MeanSBW = MeanSBW_MIN
        If _MeanSBW > MeanSBW_MAX Then MeanSBW = MeanSBW_MAX

        If _MeanFBW < MeanFBW_MIN Then MeanFBW = MeanFBW_MIN
        If _MeanFBW > MeanFBW_MAX Then MeanFBW = MeanFBW_MAX

        If _MatureSBW < MatureSBW_MIN Then MatureSBW = MatureSBW_MIN
        If _MatureSBW > MatureSBW_MAX Then MatureSBW = MatureSBW_MAX

        If _MatureFBW < MatureFBW_MIN Then MatureFBW = MatureFBW_MIN
        If _MatureFBW > MatureFBW_MAX Then MatureFBW = MatureFBW_MAX

        If _PeriodInSBW < PeriodInSBW_MIN Then PeriodInSBW = PeriodInSBW_MIN
        If _PeriodInSBW > PeriodInSBW_MAX Then PeriodInSBW = PeriodInSBW_MAX

        If _PeriodOutSBW < PeriodOutSBW_MIN Then PeriodOutSBW = PeriodOutSBW_MIN
        If _PeriodOutSBW > PeriodOutSBW_MAX Then PeriodOutSBW = PeriodOutSBW_MAX

        If _PeriodInFBW < PeriodInFBW_MIN Then PeriodInFBW = PeriodInFBW_MIN
        If _PeriodInFBW > PeriodInFBW_MAX Then PeriodInFBW = PeriodInFBW_MAX

        If _PeriodOutFBW < PeriodOutFBW_MIN Then PeriodOutFBW = PeriodOutFBW_MIN
        If _PeriodOutFBW > PeriodOutFBW_MAX Then PeriodOutFBW = PeriodOutFBW_MAX

        If _FinalSBW < FinalSBW_MIN Then FinalSBW = FinalSBW_MIN
        If _FinalSBW > FinalSBW_MAX Then FinalSBW = FinalSBW_MAX

        If _FinalFBW < FinalFBW_MIN Then FinalFBW = FinalFBW_MIN
        If _FinalFBW > FinalFBW_MAX Then FinalFBW = FinalFBW_MAX

        ' Period length and gain are clamped last before body fat, using the same property writes
        ' as the other branches.
        If _DaysInPeriod < DaysInPeriod_MIN Then DaysInPeriod = DaysInPeriod_MIN
        If _DaysInPeriod > DaysInPeriod_MAX Then DaysInPeriod = DaysInPeriod_MAX

        If _ADG < ADG_MIN Then ADG = ADG_MIN
        If _ADG > ADG_MAX Then ADG = ADG_MAX

        ' Final check of the last branch; after End Select control simply leaves the method, with
        ' no message or flag to show whether any value was changed.
        If _FinalBodyFat < FinalBodyFat_MIN Then _FinalBodyFat = FinalBodyFat_MIN
        If _FinalBodyFat > FinalBodyFat_MAX Then _FinalBodyFat = FinalBodyFat_MAX

    End Select

    End Sub

#End Region

End Class
