Imports System
Imports VB = Microsoft.VisualBasic


Partial Public Class clsCattle

#Region " Dummy Variable Definitions "
#End Region

#Region " BCS Variables "

    'Projected BCS Values: Current

    'Projected BCS Values: 30 Days

    'Projected BCS Values: 60 Days

    'Projected BCS Values: 90 Days
#End Region

    '------------------------------Begin Body Condition Score Functions-----------------------------

    'Balance Level Function for BCS 
    Public Sub ReservesBalance()
        'This function calculates the net balance in the process of
        ' adjusting the BCS score. This is done iteratively
        'Set the MEng Balance
        _MEng_Balance_Pre_Reserves = _MEng_Growth_Bal
        _MEng_Balance = _MEng_Reserves_Bal
        'Starts by determining whether the total d balance minus the amount of d balance used on reserves
        'gaining body condition is positive and then increasing reserves the way they want to gain them.
        If _BreedType = "Dairy" Then

            ' The sign of the growth balance picks the gain or loss requirement, and zero counts
            ' as loss. Dairy reads index 2 and other breeds index 1, so _Reserves must be assigned
            ' before this runs.
            If _MEng_Balance_Pre_Reserves > 0 Then

                _BCS_Change_Energy_Req = _Reserves.BCS_Gain_Energy_Diff(2)
            Else

                _BCS_Change_Energy_Req = _Reserves.BCS_Loss_Energy_Diff(2)
            End If
        Else

            'This section is just another if statement; it just deals with the type of breed
            'associated with reserved factor variables.That is the only difference in this little block. 
            'Otherwise all the math here is the same as the block before this.
            If _MEng_Balance_Pre_Reserves > 0 Then
                _BCS_Change_Energy_Req = _Reserves.BCS_Gain_Energy_Diff(1)
            Else

                _BCS_Change_Energy_Req = _Reserves.BCS_Loss_Energy_Diff(1)
            End If
        End If

        'Days to change BCS
        'The equation here is somewhat straightforward: given
        'the change in BCS, how many days will it take for a
        'set amount of Energy balance.
        If _MEng_Balance_Pre_Reserves <> 0 Then

            ' Days is the size of the energy requirement divided by the daily balance, so it is
            ' never negative, whichever way condition moves. Example: a requirement of 300 and a
            ' balance of -10 give 30 days.
            _Days_To_Change_BCS = System.Math.Abs(_BCS_Change_Energy_Req / _MEng_Balance_Pre_Reserves)
        Else

            ' A zero balance yields 0 days rather than an endless count, so 0 here cannot be told
            ' apart from a change that needs no time.
            _Days_To_Change_BCS = 0
        End If
        'Projected BCS Calculations
        _BCS_Proj_MEng_Current = 0

        ' The current projection has no elapsed days, so its energy and fat flux are zero.
        _BCS_Proj_NE_Current = 0

        _BCS_Proj_Fat_Flux_Current = 0

        '======================================================================================================================================================================================
        _BCS_Proj_EB_Fat_Current = _Reserves.BCS_Gain_Fat(0)

        '======================================================================================================================================================================================
        _BCS_Proj_EBW_Adj_to_BCS5_Current = _Reserves.BCS_Gain_EBW(0)

        ' Current fat and adjusted weight come from index 0 of the reserves gain values. The guard
        ' keeps a zero or negative weight from being divided into.
        If _BCS_Proj_EBW_Adj_to_BCS5_Current > 0 Then

            _BCS_Proj_EB_Fat_Proportion_Current = _BCS_Proj_EB_Fat_Current / _BCS_Proj_EBW_Adj_to_BCS5_Current
        Else

            _BCS_Proj_EB_Fat_Proportion_Current = 0
        End If

        ' The 9-point score is the fat proportion divided by 0.037683. Example: a proportion of
        ' 0.15 gives about 3.98.
        _BCS_Proj_BCS9_Current = _BCS_Proj_EB_Fat_Proportion_Current / 0.037683

        ' This maps the 9-point scale linearly onto the 5-point scale: 1 stays 1, 5 becomes 3 and
        ' 9 becomes 5.
        _BCS_Proj_BCS5_Current = (_BCS_Proj_BCS9_Current - 1) / 2 + 1

        'BCS Projections: 30 Days
        _BCS_Proj_MEng_30d = 30 * _MEng_Balance_Pre_Reserves

        ' Breed and animal type are compared as exact text, and any other spelling takes the
        ' non-lactating factor.
        If _AnimalType = "Lactating Dairy Cow" Then

            If _MEng_Balance_Pre_Reserves > 0 Then

                _BCS_Proj_NE_30d = 0.75 * _BCS_Proj_MEng_30d
            Else

                ' Lactating cows convert metabolizable to net energy at 0.75 when gaining and at
                ' this higher factor when losing. All other animals use 0.6 both ways. The factor
                ' is chosen by the sign of the daily balance.
                _BCS_Proj_NE_30d = 0.7853658536585366 * _BCS_Proj_MEng_30d
            End If
        Else

            _BCS_Proj_NE_30d = 0.6 * _BCS_Proj_MEng_30d
        End If

        ' Net energy divided by 9.4 gives the fat gained or lost, and a negative balance gives
        ' negative flux. Example: a non-lactating animal at -10 per day has 30 day energy of -300,
        ' net energy of -180 and a flux of about -19.15.
        _BCS_Proj_Fat_Flux_30d = _BCS_Proj_NE_30d / 9.4
        '===========================================================================================================================================================================================================
        _BCS_Proj_EB_Fat_30d = _BCS_Proj_EB_Fat_Current + _BCS_Proj_Fat_Flux_30d
        '===========================================================================================================================================================================================================
        _BCS_Proj_EBW_Adj_to_BCS5_30d = _BCS_Proj_EBW_Adj_to_BCS5_Current + _BCS_Proj_Fat_Flux_30d

        ' Fat and adjusted weight both move by the same flux. If a loss drives the weight to zero
        ' or below, the proportion is set to 0, which makes the 9-point score 0 and the 5-point
        ' score 0.5.
        If _BCS_Proj_EBW_Adj_to_BCS5_30d > 0 Then

            _BCS_Proj_EB_Fat_Proportion_30d = _BCS_Proj_EB_Fat_30d / _BCS_Proj_EBW_Adj_to_BCS5_30d
        Else

            _BCS_Proj_EB_Fat_Proportion_30d = 0
        End If

        _BCS_Proj_BCS9_30d = _BCS_Proj_EB_Fat_Proportion_30d / 0.037683

        _BCS_Proj_BCS5_30d = (_BCS_Proj_BCS9_30d - 1) / 2 + 1
        'BCS Projections: 60 days
        _BCS_Proj_MEng_60d = 60 * _MEng_Balance_Pre_Reserves

        ' Like the 30 day block, this starts again from the current fat and weight, not from the
        ' 30 day result, so the three horizons do not depend on each other.
        If _AnimalType = "Lactating Dairy Cow" Then

            If _MEng_Balance_Pre_Reserves > 0 Then
                _BCS_Proj_NE_60d = 0.75 * _BCS_Proj_MEng_60d
            Else

                _BCS_Proj_NE_60d = 0.7853658536585366 * _BCS_Proj_MEng_60d
            End If
        Else

            _BCS_Proj_NE_60d = 0.6 * _BCS_Proj_MEng_60d
        End If

        _BCS_Proj_Fat_Flux_60d = _BCS_Proj_NE_60d / 9.4
        '=================================================================================================================================================================================================
        _BCS_Proj_EB_Fat_60d = _BCS_Proj_EB_Fat_Current + _BCS_Proj_Fat_Flux_60d
        '=================================================================================================================================================================================================
        _BCS_Proj_EBW_Adj_to_BCS5_60d = _BCS_Proj_EBW_Adj_to_BCS5_Current + _BCS_Proj_Fat_Flux_60d

        If _BCS_Proj_EBW_Adj_to_BCS5_60d > 0 Then

            _BCS_Proj_EB_Fat_Proportion_60d = _BCS_Proj_EB_Fat_60d / _BCS_Proj_EBW_Adj_to_BCS5_60d
        Else

            _BCS_Proj_EB_Fat_Proportion_60d = 0
        End If

        _BCS_Proj_BCS9_60d = _BCS_Proj_EB_Fat_Proportion_60d / 0.037683
        _BCS_Proj_BCS5_60d = (_BCS_Proj_BCS9_60d - 1) / 2 + 1
        'BCS Projections: 90 days
        _BCS_Proj_MEng_90d = 90 * _MEng_Balance_Pre_Reserves

        If _AnimalType = "Lactating Dairy Cow" Then

            If _MEng_Balance_Pre_Reserves > 0 Then
                _BCS_Proj_NE_90d = 0.75 * _BCS_Proj_MEng_90d
            Else
                _BCS_Proj_NE_90d = 0.7853658536585366 * _BCS_Proj_MEng_90d
            End If
        Else

            _BCS_Proj_NE_90d = 0.6 * _BCS_Proj_MEng_90d
        End If

        _BCS_Proj_Fat_Flux_90d = _BCS_Proj_NE_90d / 9.4
        '=================================================================================================================================================================================================
        _BCS_Proj_EB_Fat_90d = _BCS_Proj_EB_Fat_Current + _BCS_Proj_Fat_Flux_90d
        '=================================================================================================================================================================================================
        _BCS_Proj_EBW_Adj_to_BCS5_90d = _BCS_Proj_EBW_Adj_to_BCS5_Current + _BCS_Proj_Fat_Flux_90d


        If _BCS_Proj_EBW_Adj_to_BCS5_90d > 0 Then

            _BCS_Proj_EB_Fat_Proportion_90d = _BCS_Proj_EB_Fat_90d / _BCS_Proj_EBW_Adj_to_BCS5_90d
        Else

            _BCS_Proj_EB_Fat_Proportion_90d = 0
        End If

        _BCS_Proj_BCS9_90d = _BCS_Proj_EB_Fat_Proportion_90d / 0.037683
        _BCS_Proj_BCS5_90d = (_BCS_Proj_BCS9_90d - 1) / 2 + 1
    End Sub

End Class
