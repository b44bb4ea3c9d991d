Imports MathNet.Numerics
Imports MathNet.Numerics.LinearAlgebra
Imports MathNet.Numerics.LinearRegression

''' <summary>
''' This class fits predicted = b0 + b1*x1 + ... + bk*xk by least squares over the selected feeds,
''' with y from DependentVar and x from IndependentVars. Both parameterized constructors validate
''' the input, size the work arrays and run Analyze. On any failure RegressionFailed is True, so
''' callers check it before reading results.
''' </summary>
Public Class clsFPA
    'Public properties

    Public Property FPAName As String
    Public Property FPANotes As String
    Public Property FPADate As Date
    ''' <summary>
    ''' Each run writes its results back onto these feed objects: FeedRank and the supplied,
    ''' predicted and ratio values. The caller's objects therefore change too.
    ''' </summary>
    Public Property FPAFeeds As List(Of clsFPAFeed)
    ''' <summary>
    ''' Only the constructor taking clsFeed sets this, and the other parameterized constructor
    ''' leaves it Nothing. The analysis itself reads FPAFeeds only.
    ''' </summary>
    Public Property Feeds As List(Of JALNENEX.Cattle_Class_Library.clsFeed)
    Public Property DependentVar As String
    Public Property IndependentVars As List(Of String)

    ''' <summary>
    ''' This is a compact array with one entry per selected feed, in feed order. The constructors
    ''' ReDim it to SelectedFeedsCount, so the size here is only a placeholder.
    ''' </summary>
    Private DependentValues(1) As Double
    ''' <summary>
    ''' Column 0 holds the constant 1 for the intercept, and column j holds IndependentVars(j - 1).
    ''' With 2 nutrients and 5 selected feeds this is 5 x 3.
    ''' </summary>
    Private IndependentValues(1, 1) As Double
    Public Property DependentVector As Vector(Of Double)
    Public Property IndependentMatrix As Matrix(Of Double)
    ''' <summary>
    ''' Parameters(0) is the intercept. Parameters(j) is the coefficient for IndependentVars(j - 1).
    ''' </summary>
    Public Property Parameters As Vector(Of Double)
    Public Property PredictedDepVector As Vector(Of Double)

    ''' <summary>
    ''' The per-feed result arrays below are indexed by position in FPAFeeds, not by selected row.
    ''' BuildOtherValues(SelectedFds) never writes the entries of unselected feeds, so they stay 0
    ''' after the constructor's ReDim.
    ''' </summary>
    Public Property SuppliedDepValuesAF As Double()
    ''' <summary>
    ''' This reads and writes one element of the same backing array that the array-valued property
    ''' exposes. Assigning a new array there changes what this indexer reads.
    ''' </summary>
    Public Property SuppliedDepValuesAF(ByVal I As Integer) As Double
        Get
            Return _SuppliedDepValuesAF(I)
        End Get
        Set(ByVal value As Double)
            _SuppliedDepValuesAF(I) = value
        End Set
    End Property

    Public Property SuppliedDepValuesDM As Double()
    Public Property SuppliedDepValuesDM(ByVal I As Integer) As Double
        Get
            Return _SuppliedDepValuesDM(I)
        End Get
        Set(ByVal value As Double)
            _SuppliedDepValuesDM(I) = value
        End Set
    End Property

    ''' <summary>
    ''' True at index i means FPAFeeds(i) is a regression row. When the caller supplies the
    ''' selection, this is the caller's array itself, not a copy.
    ''' </summary>
    Dim SelectedFeeds(1) As Boolean
    Private PredictedDepValues(1) As Double
    Public Property PredictedDepValuesAF As Double()
    Public Property PredictedDepValuesAF(ByVal I As Integer) As Double
        Get
            Return _PredictedDepValuesAF(I)
        End Get
        Set(ByVal value As Double)
            _PredictedDepValuesAF(I) = value
        End Set
    End Property
    Public Property PredictedDepValuesDM As Double()
    Public Property PredictedDepValuesDM(ByVal I As Integer) As Double
        Get
            Return _PredictedDepValuesDM(I)
        End Get
        Set(ByVal value As Double)
            _PredictedDepValuesDM(I) = value
        End Set
    End Property

    Public Property PredMinusSuppDepValuesAF As Double()
    Public Property PredMinusSuppDepValuesAF(ByVal I As Integer) As Double
        Get
            Return _PredMinusSuppDepValuesAF(I)
        End Get
        Set(ByVal value As Double)
            _PredMinusSuppDepValuesAF(I) = value
        End Set
    End Property
    Public Property PredMinusSuppDepValuesDM As Double()
    Public Property PredMinusSuppDepValuesDM(ByVal I As Integer) As Double
        Get
            Return _PredMinusSuppDepValuesDM(I)
        End Get
        Set(ByVal value As Double)
            _PredMinusSuppDepValuesDM(I) = value
        End Set
    End Property

    Public Property PredOverSuppDepValuesDM As Double()
    Public Property PredOverSuppDepValuesDM(ByVal I As Integer) As Double
        Get
            Return _PredOverSuppDepValuesDM(I)
        End Get
        Set(ByVal value As Double)
            _PredOverSuppDepValuesDM(I) = value
        End Set
    End Property

    Private _FeedRank As Integer()
    Dim _RankOrder As Integer()

    Dim _RankSortOrder As SortOrder

    ''' <summary>
    ''' Setting a different order re-ranks at once, using the current SelectedFeeds. Setting the
    ''' same order does nothing. The constructors write _RankSortOrder directly, so no ranking runs
    ''' before the arrays are sized.
    ''' </summary>
    Public Property RankSortOrder As SortOrder
        Get
            Return _RankSortOrder
        End Get
        Set(ByVal value As SortOrder)
            If value <> _RankSortOrder Then
                _RankSortOrder = value
                BuildRankOrder(SelectedFeeds, _RankSortOrder)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The bounds are seeded far outside any expected percentage so the first ratio seen replaces
    ''' each one. Analyze does not reset them, so on a reused instance they span every run.
    ''' </summary>
    Public Property POverSMinDM As Double = 1000000
    Public Property POverSMaxDM As Double = -1000000
    Public Property CoefOfDetermination As Double
    Public Property StandardError As Double
    Public Property PopulationStdError As Double
    Public Property RSquared As Double
    Public Property R As Double
    Public Property Observations As Integer

    ''' <summary>
    ''' BuildPredictedValues(SelectedFds) adds the ID of each selected feed whose prediction is
    ''' below zero. The list is never cleared here, so repeated runs append to it.
    ''' </summary>
    Public Property NegPredValFeedIDs As List(Of String) = New List(Of String)

    Public Property SelectedFeedsCount As Integer


    Public Property RegressionFailed As Boolean = False

    ''' <summary>
    ''' Feeds left out of a run get this rank, so they can be told apart from real ranks, which
    ''' start at 1.
    ''' </summary>
    Public ReadOnly Property NotRankedValue As Integer = -99

    Public Sub BuildDependentVector()
        'Purpose: Builds the dependent vector (lists observations of dependent nutrient) 
        ' when setting up data.
        'Note: This assumes that all Feeds in FPAFeeds are selected if Selected is one of
        '      their inherited properties.

        Dim CurrentRow As Integer = 0

        For CurrentRow = 0 To FPAFeeds.Count - 1
            ' This loops over every feed, so DependentValues must have FPAFeeds.Count entries.
            ' With the constructors' sizing that holds only when all feeds are selected.
            DependentValues(CurrentRow) = FPAFeeds(CurrentRow).GetAnyFeedValue(DependentVar)
        Next
        DependentVector = Vector(Of Double).Build.DenseOfArray(DependentValues)
    End Sub

    Public Sub BuildDependentVector(ByVal SelectedFds As Boolean())
        'Purpose: Builds the dependent vector (lists observations of dependent nutrient) 
        ' when setting up data.

        Dim CurrentRow As Integer = 0
        Dim SelectedRowIndex As Integer = -1

        ' The counter starts at -1 so the first selected feed lands in row 0. For example,
        ' selections {True, False, True} fill rows 0 and 1 from feeds 0 and 2.
        For CurrentRow = 0 To SelectedFds.Count() - 1
            If SelectedFds(CurrentRow) Then
                SelectedRowIndex += 1
                DependentValues(SelectedRowIndex) = FPAFeeds(CurrentRow).GetAnyFeedValue(DependentVar)
            End If
        Next
        DependentVector = Vector(Of Double).Build.DenseOfArray(DependentValues)
    End Sub


    Public Sub BuildIndependentMatrix()
        'Purpose: Builds the independent matrix (lists observations of 
        '  independent nutrient values) when setting up data. Assumes all
        '  Feeds are selected in FPAFeeds (.Selected).

        Dim CurrentRow As Integer = 0
        Dim CurrentCol As Integer = 0
        For CurrentRow = 0 To FPAFeeds.Count - 1
            CurrentCol = 0
            ' The constant 1 column lets the regression fit an intercept. Without it the fitted
            ' plane would be forced through the origin.
            IndependentValues(CurrentRow, CurrentCol) = 1
            For Each sIndVar As String In IndependentVars
                CurrentCol += 1
                IndependentValues(CurrentRow, CurrentCol) = FPAFeeds(CurrentRow).GetNutrientValue(sIndVar)
            Next
        Next
        IndependentMatrix = Matrix(Of Double).Build.DenseOfArray(IndependentValues)
    End Sub

    Public Sub BuildIndependentMatrix(ByVal SelectedFds As Boolean())
        'Purpose: Builds the independent matrix (lists observations of 
        '  independent nutrient values) when setting up data.

        Dim CurrentRow As Integer = 0
        Dim SelectedRowIndex As Integer = -1
        Dim CurrentCol As Integer = 0

        ' Rows must be built in the same order and with the same selection as
        ' BuildDependentVector(SelectedFds). Otherwise a row of X would pair with another feed's
        ' y.
        For CurrentRow = 0 To SelectedFds.Count() - 1
            If SelectedFds(CurrentRow) Then
                SelectedRowIndex += 1
                CurrentCol = 0
                IndependentValues(SelectedRowIndex, CurrentCol) = 1
                For Each sIndVar As String In IndependentVars
                    CurrentCol += 1
                    IndependentValues(SelectedRowIndex, CurrentCol) = FPAFeeds(CurrentRow).GetNutrientValue(sIndVar)
                Next
            End If
        Next
        IndependentMatrix = Matrix(Of Double).Build.DenseOfArray(IndependentValues)
    End Sub

    Public Sub RunMultipleRegression()
        Try
            ' This solves (X'X) b = X'y through a Cholesky factorisation. A singular X'X can make
            ' that factorisation fail with a positive-definite message, which the check below
            ' looks for. A nutrient column that is constant or all 0 is one way to get a singular
            ' X'X.
            Parameters = MultipleRegression.NormalEquations(IndependentMatrix, DependentVector)
        Catch ex As Exception
            Dim sErr As String = _
            RM.GetString("An error occurred while running the Feed Pricing analysis.") + vbCrLf + vbCrLf + _
                RM.GetString("The error occurred in the RunMultipleRegression procedure.") + vbCrLf + vbCrLf + _
                RM.GetString("The exception was: ") + vbCrLf + vbCrLf + _
                ex.Message
            ' The hint is matched on message text, so it is only added when the library's message
            ' contains this wording.
            If ex.Message.Contains("positive definite") Then
                sErr += vbCrLf + vbCrLf + _
                    RM.GetString("This exception can be caused if all values for a variable are the same; for example, if all values are 0.")
            End If
            MsgBox(sErr, MsgBoxStyle.OkOnly, _
                RM.GetString("Error Performing Regression"))
            'Checks for regression failed. This will be set in the BuildX procedures, and Run procedures.
            'So code such as this can be put at the beginning of procedures to stop further progress.
            RegressionFailed = True
        End Try
    End Sub


    Public Sub BuildPredictedValues()
        Dim CurrentRow As Integer = 0
        Dim CurrentCol As Integer = 0
        Try
            For CurrentRow = 0 To FPAFeeds.Count - 1
                CurrentCol = 0
                ' The prediction is b0 plus the sum of bj*xj. For example, b = {2, 0.5, 3} and
                ' nutrients {10, 1} give 2 + 5 + 3 = 10.
                Dim CurrentValue As Double = Parameters.Item(0)
                For Each sIndVar As String In IndependentVars
                    CurrentCol += 1
                    CurrentValue += Parameters.Item(CurrentCol) * FPAFeeds(CurrentRow).GetNutrientValue(sIndVar)
                Next
                PredictedDepValues(CurrentRow) = CurrentValue
            Next

            PredictedDepVector = Vector(Of Double).Build.DenseOfArray(PredictedDepValues)
        Catch ex As Exception
            MsgBox(RM.GetString("An error occurred while running the Feed Pricing regression.") + vbCrLf + vbCrLf + _
                    RM.GetString("The error occurred in the BuildPredictedValues procedure.") + vbCrLf + vbCrLf + _
                    RM.GetString("The exception was: ") + vbCrLf + vbCrLf + _
                    ex.Message, MsgBoxStyle.OkOnly, RM.GetString("Error Performing Regression"))
            'Checks for regression failed. This will be set in the BuildX procedures, and Run procedures.
            'So code such as this can be put at the beginning of procedures to stop further progress.
            RegressionFailed = True
        End Try
    End Sub

    Public Sub BuildPredictedValues(ByVal SelectedFds As Boolean())
        Dim CurrentRow As Integer = 0
        Dim SelectedRowIndex As Integer = -1
        Dim CurrentCol As Integer = 0
        Try
            ' This loop runs to FPAFeeds.Count, so SelectedFds needs at least that many entries.
            ' Rows are compacted as in the other Build...(SelectedFds) methods, so row k matches
            ' DependentValues(k).
            For CurrentRow = 0 To FPAFeeds.Count - 1
                If SelectedFds(CurrentRow) Then
                    SelectedRowIndex += 1
                    CurrentCol = 0
                    Dim CurrentValue As Double = Parameters.Item(0)
                    For Each sIndVar As String In IndependentVars
                        CurrentCol += 1
                        CurrentValue += Parameters.Item(CurrentCol) * FPAFeeds(CurrentRow).GetNutrientValue(sIndVar)
                    Next
                    PredictedDepValues(SelectedRowIndex) = CurrentValue
                    If CurrentValue < 0 Then
                        NegPredValFeedIDs.Add(FPAFeeds(CurrentRow).ID)
                    End If
                End If
            Next

            PredictedDepVector = Vector(Of Double).Build.DenseOfArray(PredictedDepValues)
        Catch ex As Exception
            MsgBox(RM.GetString("An error occurred while running the Feed Pricing regression.") + vbCrLf + vbCrLf + _
                    RM.GetString("The error occurred in the BuildPredictedValues procedure.") + vbCrLf + vbCrLf + _
                    RM.GetString("The exception was: ") + vbCrLf + vbCrLf + _
                    ex.Message, MsgBoxStyle.OkOnly, RM.GetString("Error Performing Regression"))
            'Checks for regression failed. This will be set in the BuildX procedures, and Run procedures.
            'So code such as this can be put at the beginning of procedures to stop further progress.
            RegressionFailed = True
        End Try
    End Sub

    Public Sub BuildOtherValues()
        Dim C As Integer = 0

        For C = 0 To FPAFeeds.Count - 1

            ' This form reads DependentValues(C) by feed position, so it needs every feed
            ' selected. It does not write results back to FPAFeeds.
            _SuppliedDepValuesDM(C) = DependentValues(C)

            _SuppliedDepValuesAF(C) = DependentValues(C) * (FPAFeeds(C).DM / 100)

            _PredictedDepValuesDM(C) = PredictedDepValues(C)

            _PredictedDepValuesAF(C) = PredictedDepValues(C) * (FPAFeeds(C).DM / 100)

            _PredMinusSuppDepValuesDM(C) = _PredictedDepValuesDM(C) - _SuppliedDepValuesDM(C)

            _PredMinusSuppDepValuesAF(C) = _PredictedDepValuesAF(C) - _SuppliedDepValuesAF(C)

            If _SuppliedDepValuesDM(C) <= 0 Then
                _PredOverSuppDepValuesDM(C) = 0
            Else
                _PredOverSuppDepValuesDM(C) = (_PredictedDepValuesDM(C) / _SuppliedDepValuesDM(C)) * 100
            End If

            If PredOverSuppDepValuesDM(C) > POverSMaxDM Then
                POverSMaxDM = PredOverSuppDepValuesDM(C)
            End If
            If PredOverSuppDepValuesDM(C) < POverSMinDM Then
                POverSMinDM = PredOverSuppDepValuesDM(C)
            End If
        Next

    End Sub

    Public Sub BuildOtherValues(ByVal SelectedFds As Boolean())
        Dim C, SelectedRowIndex As Integer
        C = 0
        SelectedRowIndex = -1

        For C = 0 To FPAFeeds.Count - 1
            If SelectedFds(C) Then
                SelectedRowIndex += 1
                ' Two index spaces meet here. C addresses FPAFeeds and the per-feed result arrays.
                ' SelectedRowIndex addresses the compact regression arrays, whose entry k is the
                ' k-th selected feed.
                _SuppliedDepValuesDM(C) = DependentValues(SelectedRowIndex)

                ' DM is a percentage, so the dry-matter value is scaled down to as-fed. For
                ' example, 20 on a DM basis at DM 88 gives 20 * 0.88 = 17.6.
                _SuppliedDepValuesAF(C) = DependentValues(SelectedRowIndex) * (FPAFeeds(C).DM / 100)

                _PredictedDepValuesDM(C) = PredictedDepValues(SelectedRowIndex)

                _PredictedDepValuesAF(C) = PredictedDepValues(SelectedRowIndex) * (FPAFeeds(C).DM / 100)

                _PredMinusSuppDepValuesDM(C) = _PredictedDepValuesDM(C) - _SuppliedDepValuesDM(C)

                _PredMinusSuppDepValuesAF(C) = _PredictedDepValuesAF(C) - _SuppliedDepValuesAF(C)

                ' A zero or negative supplied value gives a ratio of 0 rather than being divided
                ' by. Such feeds then sort with the lowest ratios.
                If _SuppliedDepValuesDM(C) <= 0 Then
                    _PredOverSuppDepValuesDM(C) = 0
                Else
                    ' The ratio is expressed as a percentage. For example, predicted 11 and
                    ' supplied 10 give 110.
                    _PredOverSuppDepValuesDM(C) = (_PredictedDepValuesDM(C) / _SuppliedDepValuesDM(C)) * 100
                End If
                'Must be after PredOverSuppDepValuesDM(C) is set (see above)
                If PredOverSuppDepValuesDM(C) > POverSMaxDM Then
                    POverSMaxDM = PredOverSuppDepValuesDM(C)
                End If
                If PredOverSuppDepValuesDM(C) < POverSMinDM Then
                    POverSMinDM = PredOverSuppDepValuesDM(C)
                End If

                'Set FPAFeeds values

                FPAFeeds(C).SuppliedDepValueDM = _SuppliedDepValuesDM(C)
                FPAFeeds(C).SuppliedDepValueAF = _SuppliedDepValuesAF(C)
                FPAFeeds(C).PredictedDepValueDM = _PredictedDepValuesDM(C)
                FPAFeeds(C).PredictedDepValueAF = _PredictedDepValuesAF(C)
                FPAFeeds(C).PredMinusSuppDepValueDM = _PredMinusSuppDepValuesDM(C)
                FPAFeeds(C).PredMinusSuppDepValueAF = _PredMinusSuppDepValuesAF(C)
                FPAFeeds(C).PredOverSuppDepValueDM = _PredOverSuppDepValuesDM(C)
            End If
        Next

    End Sub

    ''' <summary>
    ''' This form ranks every entry of PredOverSuppDepValuesDM, selected or not, and writes one
    ''' _RankOrder entry per feed. It therefore expects every feed to be selected.
    ''' </summary>
    Public Sub BuildRankOrder(Optional ByVal SortOrd As SortOrder = SortOrder.Descending)

        ' the SortOrder should have already been set in the
        '  RankSortOrder property by this time.

        Dim lPredOvercSuppDepValuesDM As New List(Of Double)
        Dim lPOverSDepValuesDMSorted As List(Of Double)
        Dim I As Integer = 0
        Dim SortVar As Integer
        Dim C, f As Integer

        Try
            ' Makes a list of POverS values. Duplicate values possible.
            lPredOvercSuppDepValuesDM = New List(Of Double)(PredOverSuppDepValuesDM.ToList)

            ' Makes a sorted copy of the list.
            lPOverSDepValuesDMSorted = _
                New List(Of Double)(PredOverSuppDepValuesDM.ToList)

            lPOverSDepValuesDMSorted.Sort()

            ' Select sort order and go thru sorted list from
            '  lowest to highest or vice versa and find
            '  matching values in unsorted array.
            If SortOrd = SortOrder.Ascending Then
                C = 0
                f = lPredOvercSuppDepValuesDM.Count - 1
                SortVar = 1
            Else
                C = lPredOvercSuppDepValuesDM.Count - 1
                f = 0
                SortVar = -1
            End If

            ' C starts from the value the branch above gave it.
            For C = C To f Step SortVar
                ' Finds matching values in two lists, and puts
                '  original index value into RankOrder.
                _RankOrder(I) = _
                    lPredOvercSuppDepValuesDM.FindIndex( _
                    Function(s) s = lPOverSDepValuesDMSorted(C))

                ' Sets Rank in each Feed (on left side of table in Form).
                ' FeedRank is calculated here as the variable index
                '  +1 (1-based rank), unlike an index, which is
                '  0-based. Ties will be assigned the same index.
                _FeedRank(_RankOrder(I)) = I + 1
                FPAFeeds(_RankOrder(I)).FeedRank = I + 1
                I += 1
            Next C

        Catch ex As Exception

        End Try

    End Sub

    Public Sub BuildRankOrder(ByVal SelectedFds As Boolean(), Optional ByVal SortOrd As SortOrder = SortOrder.Descending)
        ' the SortOrder should have already been set in the
        '  RankSortOrder property by this time.

        Dim lPredOvercSuppDepValuesDM As New List(Of Double)
        Dim lPOverSDepValuesDMSorted As List(Of Double)
        Dim SortVar As Integer
        Dim I As Integer = 0
        Dim C, f As Integer

        Try
            ' Makes a list of POverS values. Duplicate values possible.
            lPredOvercSuppDepValuesDM = New List(Of Double)(PredOverSuppDepValuesDM.ToList)

            ' Makes a sorted copy of the list.
            lPOverSDepValuesDMSorted = New List(Of Double)

            ' Only selected Feeds are added to the sorted list.
            Dim N As Integer = PredOverSuppDepValuesDM.Count() - 1
            ' Unselected feeds are kept out of the sorted list, so only SelectedFeedsCount ranks
            ' are handed out, matching the size of _RankOrder.
            For I = 0 To N
                If SelectedFds(I) Then
                    lPOverSDepValuesDMSorted.Add(PredOverSuppDepValuesDM(I))
                Else
                    ' items that are not selected in this run are not ranked.
                    _FeedRank(I) = NotRankedValue
                    FPAFeeds(I).FeedRank = NotRankedValue
                End If
            Next I
            lPOverSDepValuesDMSorted.Sort()

            ' Select sort order and go thru sorted list from
            '  lowest to highest or vice versa and find
            '  matching values in unsorted array.
            If SortOrd = SortOrder.Ascending Then
                C = 0
                f = lPOverSDepValuesDMSorted.Count - 1
                SortVar = 1
            Else
                C = lPOverSDepValuesDMSorted.Count - 1
                f = 0
                SortVar = -1
            End If

            ' Re-initializes I.
            I = 0
            For C = C To f Step SortVar
                ' Finds matching values in two lists, and puts
                '  original index value into RankOrder.
                _RankOrder(I) = _
                    FindUnrankedIndex(lPredOvercSuppDepValuesDM, _
                    lPOverSDepValuesDMSorted(C), SelectedFds, I)

                ' Sets Rank in each Feed in order from lowest to highest or 
                '  vice versa.
                ' FeedRank is calculated here as the index +1 (1-based rank), 
                '  unlike an index, which is 0-based.
                ' Tied values get consecutive ranks, taken in feed order,
                '  because each selected feed is matched only once.
                _FeedRank(_RankOrder(I)) = I + 1
                FPAFeeds(_RankOrder(I)).FeedRank = I + 1
                I += 1
            Next C

        Catch ex As Exception
            MsgBox(RM.GetString("An error occurred running the Feed Pricing analysis.") + vbCrLf + vbCrLf + _
                RM.GetString("The exception was:") + vbCrLf + vbCrLf + _
                ex.Message, MsgBoxStyle.OkOnly, _
                RM.GetString("Error Running Feed Pricing Analysis"))
            RegressionFailed = True
        End Try
    End Sub

    Private Function FindUnrankedIndex(ByVal Values As List(Of Double), ByVal Target As Double, _
            ByVal SelectedFds As Boolean(), ByVal UsedCount As Integer) As Integer
        For J As Integer = 0 To Values.Count - 1
            If SelectedFds(J) AndAlso Values(J) = Target AndAlso _
                    Array.IndexOf(_RankOrder, J, 0, UsedCount) < 0 Then
                Return J
            End If
        Next
        Return -1
    End Function

    Private Function GetCoeffOfDetermination(ByVal Predicted As Double(), _
            ByVal Actual As Double()) As Double
        ' Prediction k must pair with observation k. Analyze passes the compact arrays, which are
        ' both SelectedFeedsCount long.
        If Predicted.Count() = Actual.Count() Then
            Try
                ' This is 1 - SSres/SStot. A value at or below 0 means the fit does no better than
                ' the mean of the supplied values.
                Return MathNet.Numerics.GoodnessOfFit.CoefficientOfDetermination(Predicted, Actual)
            Catch ex As Exception
                MsgBox(RM.GetString("An error occurred while calculating the Coefficient of Determination for the Feed Pricing regression.") + vbCrLf + vbCrLf + _
                    RM.GetString("The exception was: ") + vbCrLf + vbCrLf + _
                    ex.Message, MsgBoxStyle.OkOnly, RM.GetString("Error Calculating the Coefficient of Determination"))
                'Checks for regression failed. This will be set in the BuildX procedures, and Run procedures.
                'So code such as this can be put at the beginning of procedures to stop further progress.
                RegressionFailed = True
                ' A failure returns 0, which is also a legal result. Only RegressionFailed tells
                ' the two apart.
                Return 0
            End Try
        Else
            MsgBox(RM.GetString("An error occurred while calculating the Coefficient of Determination for the Feed Pricing regression.") + vbCrLf + vbCrLf + _
                    RM.GetString("The Predicted and Actual arrays must be of the same length.") + vbCrLf + vbCrLf + _
                    RM.GetString("Please try again."), MsgBoxStyle.OkOnly, RM.GetString("Error Calculating the Coefficient of Determination"))
            'Checks for regression failed. This will be set in the BuildX procedures, and Run procedures.
            'So code such as this can be put at the beginning of procedures to stop further progress.
            RegressionFailed = True
            Return 0
        End If
    End Function

    Private Function GetStandardError(ByVal Predicted As Double(), _
            ByVal Actual As Double(), ByVal DegreesOfFreedom As Integer) As Double
        If Predicted.Count() = Actual.Count() Then
            Try
                Return GoodnessOfFit.StandardError(Predicted, Actual, DegreesOfFreedom)
            Catch ex As Exception
                MsgBox(RM.GetString("An error occurred while calculating the Standard Error for the Feed Pricing regression.") + vbCrLf + vbCrLf + _
                    RM.GetString("The exception was: ") + vbCrLf + vbCrLf + _
                    ex.Message, MsgBoxStyle.OkOnly, RM.GetString("Error Calculating the Standard Error"))
                'Checks for regression failed. This will be set in the BuildX procedures, and Run procedures.
                'So code such as this can be put at the beginning of procedures to stop further progress.
                RegressionFailed = True
                Return 0
            End Try
        Else
            MsgBox(RM.GetString("An error occurred while calculating the Standard Error for the Feed Pricing regression.") + vbCrLf + vbCrLf + _
                    RM.GetString("The Predicted and Actual arrays must be of the same length.") + vbCrLf + vbCrLf + _
                    RM.GetString("Please try again."), MsgBoxStyle.OkOnly, RM.GetString("Error Calculating the Standard Error"))
            'Checks for regression failed. This will be set in the BuildX procedures, and Run procedures.
            'So code such as this can be put at the beginning of procedures to stop further progress.
            RegressionFailed = True
            Return 0
        End If
    End Function

    Private Function GetRSquared(ByVal Predicted As Double(), ByVal Actual As Double()) As Double
        If Predicted.Count() = Actual.Count() Then
            Try
                ' This is the square of the Pearson correlation between predicted and actual
                ' values. For a least-squares fit with an intercept it matches
                ' CoefOfDetermination.
                Dim RSq As Double = MathNet.Numerics.GoodnessOfFit.RSquared(Predicted, Actual)
                Return RSq
            Catch ex As Exception
                MsgBox(RM.GetString("An error occurred while calculating R-Squared for the Feed Pricing regression.") + vbCrLf + vbCrLf + _
                    RM.GetString("The exception was: ") + vbCrLf + vbCrLf + _
                    ex.Message, MsgBoxStyle.OkOnly, RM.GetString("Error Calculating R-Squared"))
                'Checks for regression failed. This will be set in the BuildX procedures, and Run procedures.
                'So code such as this can be put at the beginning of procedures to stop further progress.
                RegressionFailed = True
                Return 0
            End Try
        Else
            MsgBox(RM.GetString("An error occurred while calculating R-Squared for the Feed Pricing regression.") + vbCrLf + vbCrLf + _
                    RM.GetString("The Predicted and Actual arrays must be of the same length.") + vbCrLf + vbCrLf + _
                    RM.GetString("Please try again."), MsgBoxStyle.OkOnly, RM.GetString("Error Calculating R-Squared"))
            'Checks for regression failed. This will be set in the BuildX procedures, and Run procedures.
            'So code such as this can be put at the beginning of procedures to stop further progress.
            RegressionFailed = True
            Return 0
        End If
    End Function

    Private Function GetR(ByVal Predicted As Double(), ByVal Actual As Double()) As Double
        If Predicted.Count() = Actual.Count() Then
            Try
                Return MathNet.Numerics.GoodnessOfFit.R(Predicted, Actual)
            Catch ex As Exception
                MsgBox(RM.GetString("An error occurred while calculating the R value for the Feed Pricing regression.") + vbCrLf + vbCrLf + _
                    RM.GetString("The exception was: ") + vbCrLf + vbCrLf + _
                    ex.Message, MsgBoxStyle.OkOnly, RM.GetString("Error Calculating the R value"))
                'Checks for regression failed. This will be set in the BuildX procedures, and Run procedures.
                'So code such as this can be put at the beginning of procedures to stop further progress.
                RegressionFailed = True
                Return 0
            End Try
        Else
            MsgBox(RM.GetString("An error occurred while calculating the R value for the Feed Pricing regression.") + vbCrLf + vbCrLf + _
                    RM.GetString("The Predicted and Actual arrays must be of the same length.") + vbCrLf + vbCrLf + _
                    RM.GetString("Please try again."), MsgBoxStyle.OkOnly, RM.GetString("Error Calculating the R value"))
            'Checks for regression failed. This will be set in the BuildX procedures, and Run procedures.
            'So code such as this can be put at the beginning of procedures to stop further progress.
            RegressionFailed = True
            Return 0
        End If
    End Function

    Private Function GetPopulationStandardError(ByVal Predicted As Double(), ByVal Actual As Double()) As Double
        If Predicted.Count() = Actual.Count() Then
            Try
                Return MathNet.Numerics.GoodnessOfFit.PopulationStandardError(Predicted, Actual)
            Catch ex As Exception
                MsgBox(RM.GetString("An error occurred while calculating the Population Standard Error for the Feed Pricing regression.") + vbCrLf + vbCrLf + _
                    RM.GetString("The exception was: ") + vbCrLf + vbCrLf + _
                    ex.Message, MsgBoxStyle.OkOnly, RM.GetString("Error Calculating the Population Standard Error"))
                'Checks for regression failed. This will be set in the BuildX procedures, and Run procedures.
                'So code such as this can be put at the beginning of procedures to stop further progress.
                RegressionFailed = True
                Return 0
            End Try
        Else
            MsgBox(RM.GetString("An error occurred while calculating the Population Standard Error for the Feed Pricing regression.") + vbCrLf + vbCrLf + _
                    RM.GetString("The Predicted and Actual arrays must be of the same length.") + vbCrLf + vbCrLf + _
                    RM.GetString("Please try again."), MsgBoxStyle.OkOnly, RM.GetString("Error Calculating the Population Standard Error"))
            'Checks for regression failed. This will be set in the BuildX procedures, and Run procedures.
            'So code such as this can be put at the beginning of procedures to stop further progress.
            RegressionFailed = True
            Return 0
        End If
    End Function


    Private Sub CreateDefaultSelectedFeeds(ByVal FeedsCount As Integer, Optional ByVal DesiredBooleanValue As Boolean = True)
        ' The array gets FeedsCount + 1 entries, and the loop sets all but the last. The last
        ' stays False, so it adds no row in loops that run to SelectedFds.Count. Any earlier
        ' selection is discarded.
        ReDim SelectedFeeds(0 To FeedsCount)
        For Index As Integer = 0 To FeedsCount - 1
            SelectedFeeds(Index) = DesiredBooleanValue
        Next
        If Not DesiredBooleanValue Then
            SelectedFeedsCount = 0
        Else
            SelectedFeedsCount = FeedsCount
        End If
    End Sub

    ''' <summary>
    ''' The parameter shadows the SelectedFeeds field, so only the array passed in is counted.
    ''' </summary>
    Private Sub GetSelectedFeedsCount(ByVal SelectedFeeds As Boolean())
        Dim TempSelFdsCount As Integer = 0
        For Each bSel As Boolean In SelectedFeeds
            If bSel Then
                TempSelFdsCount += 1
            End If
        Next
        SelectedFeedsCount = TempSelFdsCount
    End Sub

    Public Sub Analyze()
        ' This is cleared first because every step below only ever sets it. The checks after each
        ' step read it to stop the run.
        RegressionFailed = False
        Try
            ' The order of these steps matters. X and y must exist before the regression, and
            ' predictions need Parameters. BuildOtherValues needs both compact arrays, and ranking
            ' reads the ratios that BuildOtherValues writes.
            BuildDependentVector(SelectedFeeds)
            BuildIndependentMatrix(SelectedFeeds)

            'RunMultipleRegression also builds parameters
            RunMultipleRegression()
            If RegressionFailed Then
                Exit Sub
            End If

            'BuildPredictedValues also builds PredictedDepVector
            BuildPredictedValues(SelectedFeeds)
            If RegressionFailed Then
                Exit Sub
            End If

            BuildOtherValues(SelectedFeeds)

            BuildRankOrder(SelectedFeeds, RankSortOrder)

            ' This is passed as the degrees-of-freedom argument: the number of fitted parameters,
            ' the nutrients plus the intercept. For example, 2 nutrients give 3.
            Dim HighObsIndex As Integer = IndependentVars.Count() + 1

            CoefOfDetermination = GetCoeffOfDetermination(PredictedDepValues, DependentValues)
            If RegressionFailed Then
                Exit Sub
            End If

            StandardError = GetStandardError(PredictedDepValues, DependentValues, HighObsIndex)
            If RegressionFailed Then
                Exit Sub
            End If

            PopulationStdError = GetPopulationStandardError(PredictedDepValues, DependentValues)
            If RegressionFailed Then
                Exit Sub
            End If

            RSquared = GetRSquared(PredictedDepValues, DependentValues)
            If RegressionFailed Then
                Exit Sub
            End If

            ' This is the last step, so no RegressionFailed check follows. A failure here still
            ' leaves R at 0 and the flag True.
            R = GetR(PredictedDepValues, DependentValues)

        Catch ex As Exception
            MsgBox(RM.GetString("An error occurred running the Feed Pricing analysis.") + vbCrLf + vbCrLf + _
                RM.GetString("The exception was:") + vbCrLf + vbCrLf + _
                ex.Message, MsgBoxStyle.OkOnly, _
                RM.GetString("Error Running Feed Pricing Analysis"))
            RegressionFailed = True
        End Try

    End Sub

    ''' <summary>
    ''' This runs no analysis and sizes no arrays. RegressionFailed stays False even though nothing
    ''' has been computed.
    ''' </summary>
    Public Sub New()
        Feeds = New List(Of JALNENEX.Cattle_Class_Library.clsFeed)
        DependentVar = ""
        IndependentVars = New List(Of String)
    End Sub

    Public Sub New(ByVal Fds As List(Of JALNENEX.Cattle_Class_Library.clsFeed), _
            ByVal NutrientNames As List(Of String), _
            ByVal DependVar As String, _
            ByVal IndependVars As List(Of String), _
            Optional ByVal NutrientValues As List(Of List(Of Single)) = Nothing, _
            Optional ByVal SelectedFds() As Boolean = Nothing, _
            Optional ByVal FPAName As String = "", _
            Optional ByVal FPANotes As String = "", _
            Optional ByVal FPADate As Date = #1/1/1900#, _
            Optional ByVal RankSortOrder As SortOrder = SortOrder.Descending)

        Dim CurrentFdIndex As Integer = 0
        Dim UseNutValues As Boolean = False

        ' Each failed check shows a message and exits with RegressionFailed True. This happens
        ' before any array is sized or FPAFeeds is set.
        If IsNothing(Fds) OrElse Fds.Count <= 0 Then
            MsgBox(RM.GetString("The Feed Pricing analysis cannot be run.") + vbCrLf + vbCrLf + _
                RM.GetString("There are no Feeds provided for Analysis."), _
                MsgBoxStyle.OkOnly, RM.GetString("Cannot Run Feed Pricing Analysis"))
            RegressionFailed = True
            Exit Sub
        ElseIf IsNothing(SelectedFds) OrElse SelectedFds.Count() <= 0 Then
            CreateDefaultSelectedFeeds(Fds.Count, True)
            Observations = SelectedFeedsCount
        Else
            GetSelectedFeedsCount(SelectedFds)
            Observations = SelectedFeedsCount
            ReDim SelectedFeeds(0 To Fds.Count - 1)
            SelectedFeeds = SelectedFds
        End If

        ' These checks run in order and the first failure wins. There must be at least two more
        ' observations than nutrients: k nutrients plus the intercept give k + 1 parameters, which
        ' leaves at least one residual degree of freedom. For example, 3 nutrients need 5 selected
        ' feeds.
        If IsNothing(IndependVars) OrElse IndependVars.Count <= 0 Then
            MsgBox(RM.GetString("The Feed Pricing analysis cannot be run.") + vbCrLf + vbCrLf + _
                RM.GetString("There are no Nutrients selected for Analysis."), _
                MsgBoxStyle.OkOnly, RM.GetString("Cannot Run Feed Pricing Analysis"))
            RegressionFailed = True
            Exit Sub
        ElseIf IsNothing(SelectedFeeds) OrElse SelectedFeeds.Count() <= 0 Then
            MsgBox(RM.GetString("The Feed Pricing analysis cannot be run.") + vbCrLf + vbCrLf + _
                RM.GetString("^^There are no Feeds selected for analysis."), _
                MsgBoxStyle.OkOnly, RM.GetString("Cannot Run Feed Pricing Analysis"))
            RegressionFailed = True
            Exit Sub
        ElseIf Len(DependVar) = 0 Then
            MsgBox(RM.GetString("The Feed Pricing analysis cannot be run.") + vbCrLf + vbCrLf + _
                RM.GetString("There is no Dependent Variable provided for the Analysis."), _
                MsgBoxStyle.OkOnly, RM.GetString("Cannot Run Feed Pricing Analysis"))
            RegressionFailed = True
            Exit Sub
        ElseIf SelectedFeedsCount < IndependVars.Count + 2 Then
            ' SelectedFeedsCount represents Observations.
            MsgBox(RM.GetString("The Feed Pricing analysis cannot be run.") + vbCrLf + vbCrLf + _
                RM.GetString("^^There must be at least two more Feeds than the number of Nutrients selected.") + vbCrLf + vbCrLf + _
                RM.GetString("^^Please add Feeds or remove Nutrients and try again.") + vbCrLf, _
                MsgBoxStyle.OkOnly, RM.GetString("Cannot Run Feed Pricing Analysis"))
            RegressionFailed = True
            Exit Sub
        ElseIf Not IsNothing(NutrientValues) AndAlso Fds.Count <> NutrientValues.Count() Then
            MsgBox(RM.GetString("The Feed Pricing analysis cannot be run.") + vbCrLf + vbCrLf + _
                RM.GetString("There must be an equal number of elements in the Feeds and Nutrient Values lists.") + vbCrLf + vbCrLf + _
                RM.GetString("Please try again.") + vbCrLf, _
                MsgBoxStyle.OkOnly, RM.GetString("Cannot Run Feed Pricing Analysis"))
            RegressionFailed = True
            Exit Sub
        Else
            Try
                ' These are copies of the lists, so later changes to the caller's lists do not
                ' reach this analysis. The feed objects themselves are shared.
                Feeds = New List(Of JALNENEX.Cattle_Class_Library.clsFeed)(Fds)
                DependentVar = DependVar
                IndependentVars = New List(Of String)(IndependVars)
                Me.FPAName = FPAName
                Me.FPANotes = FPANotes
                Me.FPADate = FPADate
                _RankSortOrder = RankSortOrder

                ' An empty list is treated like Nothing, so the loop below never indexes into it.
                If IsNothing(NutrientValues) OrElse NutrientValues.Count <= 0 Then
                    UseNutValues = False
                Else
                    UseNutValues = True
                End If

                FPAFeeds = New List(Of clsFPAFeed)

                Dim fpaFd As clsFPAFeed

                For CurrentFdIndex = 0 To Fds.Count - 1
                    If UseNutValues Then
                        fpaFd = New clsFPAFeed(Fds(CurrentFdIndex), NutrientNames, NutrientValues(CurrentFdIndex))
                    Else
                        fpaFd = New clsFPAFeed(Fds(CurrentFdIndex), NutrientNames, Nothing)
                    End If
                    FPAFeeds.Add(fpaFd)
                Next
                RegressionFailed = False
                ' The compact arrays are sized by selected feeds, with one extra column for the
                ' intercept. The per-feed arrays are sized by all feeds. _RankOrder gets one slot
                ' per rank handed out.
                ReDim DependentValues(0 To SelectedFeedsCount - 1)
                ReDim IndependentValues(0 To SelectedFeedsCount - 1, 0 To (IndependentVars.Count() - 1) + 1)
                ReDim PredictedDepValues(0 To SelectedFeedsCount - 1)

                ReDim _SuppliedDepValuesAF(0 To Fds.Count - 1)
                ReDim _SuppliedDepValuesDM(0 To Fds.Count - 1)
                ReDim _PredictedDepValuesAF(0 To Fds.Count - 1)
                ReDim _PredictedDepValuesDM(0 To Fds.Count - 1)
                ReDim _PredMinusSuppDepValuesAF(0 To Fds.Count - 1)
                ReDim _PredMinusSuppDepValuesDM(0 To Fds.Count - 1)
                ReDim _PredOverSuppDepValuesDM(0 To Fds.Count - 1)
                ReDim _RankOrder(0 To SelectedFeedsCount - 1)
                ReDim _FeedRank(0 To Fds.Count - 1)

                ' Analyze reports its own errors and sets RegressionFailed. The catch here covers
                ' the setup steps above.
                Analyze()

            Catch ex As Exception
                MsgBox(RM.GetString("An error occurred while running the Feed Pricing analysis.") + vbCrLf + vbCrLf + _
                    RM.GetString("The exception was:") + vbCrLf + vbCrLf + _
                    ex.Message, MsgBoxStyle.OkOnly, _
                    RM.GetString("Error Running Feed Pricing Analysis"))
                RegressionFailed = True
            End Try
        End If

    End Sub

    ''' <summary>
    ''' This runs the same validation and sizing as the clsFeed constructor, but takes ready-made
    ''' clsFPAFeed objects and does not set Feeds.
    ''' </summary>
    Public Sub New(ByVal FPAFds As List(Of clsFPAFeed), _
            ByVal DependVar As String, _
            ByVal IndependVars As List(Of String), _
            Optional ByVal SelectedFds() As Boolean = Nothing, _
            Optional ByVal FPAName As String = "", _
            Optional ByVal FPANotes As String = "", _
            Optional ByVal FPADate As Date = #1/1/1900#, _
            Optional ByVal RankSortOrder As SortOrder = SortOrder.Descending)

        If IsNothing(FPAFds) OrElse FPAFds.Count <= 0 Then
            MsgBox(RM.GetString("The Feed Pricing analysis cannot be run.") + vbCrLf + vbCrLf + _
                RM.GetString("There are no Feeds provided for Analysis."), _
                MsgBoxStyle.OkOnly, RM.GetString("Cannot Run Feed Pricing Analysis"))
            RegressionFailed = True
            Exit Sub
        ElseIf IsNothing(SelectedFds) OrElse SelectedFds.Count() <= 0 Then
            CreateDefaultSelectedFeeds(FPAFds.Count, True)
            Observations = SelectedFeedsCount
        Else
            GetSelectedFeedsCount(SelectedFds)
            Observations = SelectedFeedsCount
            ReDim SelectedFeeds(0 To FPAFds.Count - 1)
            SelectedFeeds = SelectedFds
        End If

        If IsNothing(IndependVars) OrElse IndependVars.Count <= 0 Then
            MsgBox(RM.GetString("The Feed Pricing analysis cannot be run.") + vbCrLf + vbCrLf + _
                RM.GetString("There are no Nutrients selected for Analysis."), _
                MsgBoxStyle.OkOnly, RM.GetString("Cannot Run Feed Pricing Analysis"))
            RegressionFailed = True
            Exit Sub
        ElseIf IsNothing(SelectedFeeds) OrElse SelectedFeeds.Count() <= 0 Then
            MsgBox(RM.GetString("The Feed Pricing analysis cannot be run.") + vbCrLf + vbCrLf + _
                RM.GetString("^^There are no Feeds selected for analysis."), _
                MsgBoxStyle.OkOnly, RM.GetString("Cannot Run Feed Pricing Analysis"))
            RegressionFailed = True
            Exit Sub
        ElseIf Len(DependVar) = 0 Then
            MsgBox(RM.GetString("The Feed Pricing analysis cannot be run.") + vbCrLf + vbCrLf + _
                RM.GetString("There is no Dependent Variable provided for the Analysis."), _
                MsgBoxStyle.OkOnly, RM.GetString("Cannot Run Feed Pricing Analysis"))
            RegressionFailed = True
            Exit Sub
        ElseIf SelectedFeedsCount < IndependVars.Count + 2 Then
            ' SelectedFeedsCount represents Observations.
            MsgBox(RM.GetString("The Feed Pricing analysis cannot be run.") + vbCrLf + vbCrLf + _
                RM.GetString("^^There must be at least two more Feeds than the number of Nutrients selected.") + vbCrLf + vbCrLf + _
                RM.GetString("^^Please add Feeds or remove Nutrients and try again.") + vbCrLf, _
                MsgBoxStyle.OkOnly, RM.GetString("Cannot Run Feed Pricing Analysis"))
            RegressionFailed = True
            Exit Sub
        Else
            Try
                DependentVar = DependVar
                IndependentVars = New List(Of String)(IndependVars)
                Me.FPAName = FPAName
                Me.FPANotes = FPANotes
                Me.FPADate = FPADate
                _RankSortOrder = RankSortOrder

                ' This is a new list over the same feed objects, and those objects receive the
                ' results of Analyze.
                FPAFeeds = New List(Of clsFPAFeed)(FPAFds)

                RegressionFailed = False
                ReDim DependentValues(0 To SelectedFeedsCount - 1)
                ReDim IndependentValues(0 To SelectedFeedsCount - 1, 0 To (IndependentVars.Count() - 1) + 1)
                ReDim PredictedDepValues(0 To SelectedFeedsCount - 1)

                ReDim _SuppliedDepValuesAF(0 To FPAFds.Count - 1)
                ReDim _SuppliedDepValuesDM(0 To FPAFds.Count - 1)
                ReDim _PredictedDepValuesAF(0 To FPAFds.Count - 1)
                ReDim _PredictedDepValuesDM(0 To FPAFds.Count - 1)
                ReDim _PredMinusSuppDepValuesAF(0 To FPAFds.Count - 1)
                ReDim _PredMinusSuppDepValuesDM(0 To FPAFds.Count - 1)
                ReDim _PredOverSuppDepValuesDM(0 To FPAFds.Count - 1)
                ReDim _RankOrder(0 To SelectedFeedsCount - 1)
                ReDim _FeedRank(0 To FPAFds.Count - 1)

                Analyze()

            Catch ex As Exception
                MsgBox(RM.GetString("An error occurred running the Feed Pricing analysis.") + vbCrLf + vbCrLf + _
                    RM.GetString("The exception was:") + vbCrLf + vbCrLf + _
                    ex.Message, MsgBoxStyle.OkOnly, _
                    RM.GetString("Error Running Feed Pricing Analysis"))
                RegressionFailed = True
            End Try
        End If

    End Sub

    Private Const DefaultDate As Date = #1/1/1900#

End Class
