' Estimates a feed's fibre digestion rate kd, in percent per hour, from in-vitro NDF digestibility
' data. The feed-level entry chooses between two methods: a closed-form single-point estimate that
' uses lignin, or a brute-force grid fit of a lagged first-order decay curve, with Residual_NDF as
' the shared curve. A separate path writes the digestibility points to data files and drives the
' external simulation engine in vendlx32.dll through its command interface to optimise kd. The
' Declare statements expose that engine's functions.
Imports System.IO
Imports System.Text
Module mod_v_6_5_Rate_Calculations
    ''' <summary>
    ''' Fills Fd.CHO_B3_kd in place, and only when the setting enables automatic computation. Every
    ''' branch leaves the existing kd untouched when its inputs fail the checks.
    ''' </summary>
    Public Sub Compute_CHO_B3_kd(ByRef Fd As Cattle_Class_Library.clsFeed)
        If (My.Settings.Auto_Compute_CHO_B3_kd_From_Analysis = True) Then
            With (Fd)
                ' When uNDF_For_CHO_C is False, the one-point lignin formula is used. Otherwise a
                ' three-point curve fit is used, and the time points depend on whether the feed
                ' has forage.
                If Fd.uNDF_For_CHO_C = False Then
                    If .Lignin > 0 And .dNDF_x > 0 And .dNDF_In_Vitro_Hours > 0 Then
                        Dim Single_kd As Single = Compute_CHO_B3_kd_With_Single_dNDF_Value(.Lignin, .dNDF_x, .dNDF_In_Vitro_Hours)
                        ' A NaN comes back when the derived iNDF falls outside the range the
                        ' logarithms accept. The NaN is discarded so that the prior kd is kept.
                        If Not Single.IsNaN(Single_kd) Then
                            .CHO_B3_kd = Single_kd
                        End If
                    End If
                Else
                    If .Forage > 0 Then
                        ' Digestibility must be positive at the first time and must not fall at
                        ' later times. For example, 40, 55 and 60 percent at 30, 120 and 240 hours
                        ' pass this check.
                        If .dNDF_30HR > 0 And .dNDF_120HR >= .dNDF_30HR And .dNDF_240HR >= .dNDF_120HR Then
                            .CHO_B3_kd = Compute_CHO_B3_kd(30, .dNDF_30HR, 120, .dNDF_120HR, 240, .dNDF_240HR)
                            Fd.uNDF_For_CHO_C = True
                        End If
                    Else
                        ' Non-forage feeds are fitted on the shorter 12, 72 and 120 hour series,
                        ' with the same ordering check.
                        If .dNDF_12HR > 0 And .dNDF_72HR >= .dNDF_12HR And .dNDF_120HR >= .dNDF_72HR Then
                            .CHO_B3_kd = Compute_CHO_B3_kd(12, .dNDF_12HR, 72, .dNDF_72HR, 120, .dNDF_120HR)
                            Fd.uNDF_For_CHO_C = True
                        End If
                    End If
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Returns 100 times -ln(iNDF)/(hours - lag) whenever that ratio is below 1; the absolute value
    ''' inverts the ratio otherwise. Example: Lignin 5 gives PL 0.12, and dNDF 40 gives iNDF
    ''' (1-0.4-0.12)/0.88 = 0.545. With 30 hours and a lag of 2, kd = 100 × 0.606/28 ≈ 2.16.
    ''' </summary>
    Public Function Compute_CHO_B3_kd_With_Single_dNDF_Value(ByVal Lignin As Single, ByVal dNDF_x As Single, ByVal In_Vitro_Hrs As Single) As Single
        Dim x As Single = My.Settings.dNDF_x_Lag

        ' Lignin scaled by 2.4, as a fraction, is treated as the indigestible share of NDF. iNDF
        ' is then the undigested part remaining after removing that share, rescaled to the
        ' non-lignin fraction.
        Dim PL As Single = (Lignin * 2.4) / 100
        Dim iNDF = (1 - dNDF_x / 100 - PL) / (1 - PL)

        Dim kd = 1 / Math.Exp(Math.Abs(Math.Log(-Math.Log(iNDF)) - Math.Log(In_Vitro_Hrs - x))) * 100 'The absolute value has to be taken because when setting the Lag off it is possible for the Log value of the In-Vitro Hour Lag off to be larger.
        Return kd
    End Function
    ''' <summary>
    ''' Converts the percent-digested inputs to undigested fractions, for example 40 becomes 0.6. It
    ''' then adds time 0 at 1.0 and an extra 500-hour point equal to the smallest remaining
    ''' fraction, and passes the series to the engine-based fit.
    ''' </summary>
    Public Function Compute_CHO_B3_kd_Vensim_Forage(ByVal dNDF_30HR As Single, ByVal dNDF_120HR As Single, ByVal dNDF_240HR As Single) As Single
        dNDF_30HR = 1 - dNDF_30HR / 100
        dNDF_120HR = 1 - dNDF_120HR / 100
        dNDF_240HR = 1 - dNDF_240HR / 100
        Dim Hours As New List(Of Single)
        Dim dNDFs As New List(Of Single)
        ' The 500-hour point repeats the lowest observed residue, which acts as the indigestible
        ' plateau for the fit.
        Dim dNDF_500HR = Math.Min(dNDF_30HR, Math.Min(dNDF_120HR, dNDF_240HR))
        Hours.Add(0)
        Hours.Add(30)
        Hours.Add(120)
        Hours.Add(240)
        Hours.Add(500)
        dNDFs.Add(1)
        dNDFs.Add(dNDF_30HR)
        dNDFs.Add(dNDF_120HR)
        dNDFs.Add(dNDF_240HR)
        dNDFs.Add(dNDF_500HR)

        Dim kd = Compute_CHO_B3_kd_Vensim(Hours, dNDFs)
        Return kd
    End Function
    ''' <summary>
    ''' Same construction as the forage variant, but on 12, 72 and 120 hour points. The 500-hour
    ''' plateau is again the minimum residue.
    ''' </summary>
    Public Function Compute_CHO_B3_kd_Vensim_Conc(ByVal dNDF_12HR As Single, ByVal dNDF_72HR As Single, ByVal dNDF_120HR As Single) As Single
        dNDF_12HR = 1 - dNDF_12HR / 100
        dNDF_72HR = 1 - dNDF_72HR / 100
        dNDF_120HR = 1 - dNDF_120HR / 100
        Dim Hours As New List(Of Single)
        Dim dNDFs As New List(Of Single)
        Dim dNDF_500HR = Math.Min(dNDF_12HR, Math.Min(dNDF_72HR, dNDF_120HR))
        Hours.Add(0)
        Hours.Add(12)
        Hours.Add(72)
        Hours.Add(120)
        Hours.Add(500)
        dNDFs.Add(1)
        dNDFs.Add(dNDF_12HR)
        dNDFs.Add(dNDF_72HR)
        dNDFs.Add(dNDF_120HR)
        dNDFs.Add(dNDF_500HR)

        Dim kd = Compute_CHO_B3_kd_Vensim(Hours, dNDFs)
        Return kd
    End Function
    ''' <summary>
    ''' Hours and dNDFs are paired by index and must have equal length. The data files are written
    ''' only when Hours is non-empty.
    ''' </summary>
    Public Function Compute_CHO_B3_kd_Vensim(ByVal Hours As List(Of Single), ByVal dNDFs As List(Of Single)) As Single
        'Solves for kd, where Lag equals 1 hour

        Dim Values_Filename As String = "dNDF_Values.dat"
        ' Both data files are named without a directory, so they are created in the process's
        ' current working directory. The model and settings files, by contrast, come from the
        ' application directory.
        Dim iNDF_Values_Filename As String = "iNDF_1r.dat"
        Dim Optimised_String = ""
        Dim robinhood As Integer
        Dim yes As Integer
        Dim little_john As Long

        robinhood = 923857
        yes = 98923
        little_john = vensim_set_parent_window(0, robinhood, yes)

        'create data file
        If Hours.Count > 0 Then
            Optimised_String = Optimised_String & dNDFs(dNDFs.Count - 1)
            Using S As New FileStream(Values_Filename, FileMode.Create)
                Using SW As New StreamWriter(S, Encoding.UTF8)
                    For i = 0 To Hours.Count - 1
                        ' Each line holds a whole-number hour, a tab, and a three-decimal
                        ' fraction. Any comma decimal separator from the current culture is turned
                        ' into a dot.
                        SW.WriteLine(Format(Hours(i), "0") & vbTab & Format(dNDFs(i), "0.000").Replace(",", "."))
                    Next
                End Using
            End Using

            Using S As New FileStream(iNDF_Values_Filename, FileMode.Create)
                Using SW As New StreamWriter(S, Encoding.UTF8)
                    ' The indigestible-fraction file holds the last dNDFs entry, which is the
                    ' plateau value added by both callers.
                    SW.WriteLine(Format(dNDFs(dNDFs.Count - 1), "0.000").Replace(",", "."))
                End Using
            End Using
        End If

        Dim vmf_filename As String = My.Application.Info.DirectoryPath & "\Raffrenato Rate Calculator.vmf"
        Dim vmf_Optimised_resultsfile As String = My.Application.Info.DirectoryPath & "\Opt Setting 1 rate.voc"
        Dim vmf_payoff As String = My.Application.Info.DirectoryPath & "\Opt Setting 1 rate.vpd"
        Dim vmf_Outputfile As String = My.Application.Info.DirectoryPath & "\Ratecalc1.vdf"

        Dim vcomstr As String

        'Load model file
        vcomstr = "SPECIAL>LOADMODEL|" & vmf_filename
        ' The command order matters: the model is loaded first, then the optimiser control file,
        ' payoff file and run name are set. Old runs are cleared just before the optimisation
        ' starts.
        vensim_command(vcomstr)

        Try
            vensim_be_quiet(1)
        Catch ex As Exception
        End Try

        ' An exception from any of these commands before the optimization is swallowed and the
        ' sequence carries on.
        Try
            vcomstr = "SIMULATE>OPTPARM|" & vmf_Optimised_resultsfile
            vensim_command(vcomstr)
        Catch ex As Exception
        End Try

        Try
            vcomstr = "SIMULATE>PAYOFF|" & vmf_payoff
            vensim_command(vcomstr)
        Catch ex As Exception
        End Try

        'name the run
        Try
            vcomstr = "SIMULATE>RUNNAME|" & vmf_Outputfile
            vensim_command(vcomstr)
        Catch ex As Exception
        End Try

        Try
            vcomstr = "SPECIAL>CLEARRUNS|"
            vensim_command(vcomstr)
        Catch ex As Exception
        End Try

        'optimize
        vcomstr = "MENU>RUN_OPTIMIZE|O"
        ' A zero return from the optimise command means it failed. The failure is raised here
        ' instead of reading results from a stale or missing run file.
        If vensim_command(vcomstr) = 0 Then
            Throw New InvalidOperationException("The optimization run did not complete.")
        End If

        Dim times(500) As Single
        Dim vals(500) As Single

        'fetch kd from result file
        Dim varname As String
        Dim timename As String

        Try
            varname = "Lag 1r"
            timename = "time"
            ' Element 1 of each array is passed by reference, and at most 100 points are read.
            ' Each call writes into the same vals slots, so later reads replace earlier ones.
            vensim_get_data(vmf_Outputfile, varname, timename, vals(1), times(1), 100)
        Catch ex As Exception
        End Try

        varname = "iNDF 1r"
        timename = "time"
        vensim_get_data(vmf_Outputfile, varname, timename, vals(1), times(1), 100)

        varname = "kd"
        timename = "time"
        vensim_get_data(vmf_Outputfile, varname, timename, vals(1), times(1), 100)

        ' vals(1) holds the first point of the last series read, which is kd. It is scaled by 100
        ' to the percent-per-hour units used elsewhere in this module.
        Return vals(1) * 100
    End Function

    ''' <summary>
    ''' Strings are marshalled as ANSI, and the By-value and By-reference choices fix how each
    ''' argument reaches the native code.
    ''' </summary>
    Private Declare Ansi Function vensim_be_quiet Lib "vendlx32.dll" Alias "vensim_be_quiet" (ByVal quietflag As Long) As Long

    Private Declare Ansi Function vensim_check_status Lib "vendlx32.dll" Alias "vensim_check_status" () As Long

    Private Declare Ansi Function vensim_command Lib "vendlx32.dll" Alias "vensim_command" (
      ByVal Vcommand As String) As Long

    Private Declare Ansi Function vensim_continue_simulation Lib "vendlx32.dll" Alias "vensim_continue_simulation" _
      (ByVal number_time_step As Long) As Long

    Private Declare Ansi Function vensim_finish_simulation Lib "vendlx32.dll" Alias "vensim_finish_simulation" () As Long

    Private Declare Ansi Function vensim_get_data Lib "vendlx32.dll" Alias "vensim_get_data" (ByVal filename As String,
                                     ByVal varname As String, ByVal timename As String, ByRef varvals As Single,
                                    ByRef timevals As Single, ByVal maxpoints As Integer) As Long

    Private Declare Ansi Function vensim_get_dpval Lib "vendlx32.dll" Alias "vensim_get_dpval" (ByVal varname As String, ByVal varval As Double) As Long

    Private Declare Ansi Function vensim_get_dpvecvals Lib "vendlx32.dll" Alias "vensim_get_dpvecvals" (
        ByVal vecoff As Long, ByVal varvals As Double,
        ByVal veclen As Long) As Long

    Private Declare Ansi Function vensim_get_info Lib "vendlx32.dll" Alias "vensim_get_info" (
              ByVal infowanted As Long, ByVal buf As String,
              ByVal maxbuflen As Long) As Long

    Private Declare Ansi Function vensim_get_sens_at_time Lib "vendlx32.dll" Alias "vensim_get_sens_at_time" (
              ByVal filename As String, ByVal varname As String,
              ByVal timename As String, ByVal attime As Single,
              ByVal vals As Single, ByVal maxpoint As Long) As Long

    Private Declare Ansi Function vensim_get_substring Lib "vendlx32.dll" Alias "vensim_get_substring" (
            ByVal fullstring As String, ByVal frompos As Long,
            ByVal buf As String, ByVal maxbuflen As Long) As Long

    Private Declare Ansi Function vensim_get_val Lib "vendlx32.dll" Alias "vensim_get_val" (ByVal varname As String,
       ByVal varval As Single) As Integer

    Private Declare Ansi Function vensim_get_varattrib Lib "vendlx32.dll" Alias "vensim_get_varattrib" (ByVal varname As String,
      ByVal attrib As Long, ByVal buf As String,
      ByVal maxbuflen As Long) As Long

    Private Declare Ansi Function vensim_get_varnames Lib "vendlx32.dll" Alias "vensim_get_varnames" (ByVal filter As String,
           ByVal vartype As Long, ByVal buf As String,
           ByVal maxbuflen As Long) As Long

    Private Declare Ansi Function vensim_get_varoff Lib "vendlx32.dll" Alias "vensim_get_varoff" (
              ByVal varname As String) As Long

    Private Declare Ansi Function vensim_get_vecvals Lib "vendlx32.dll" Alias "vensim_get_vecvals" (ByVal vecoff As Long,
            ByVal varvals As Single, ByVal nelm As Long) As Long

    Private Declare Ansi Function vensim_set_parent_window Lib "vendlx32.dll" Alias "vensim_set_parent_window" (
             ByVal vwidnow As IntPtr, ByVal r1 As Integer,
              ByVal r2 As Integer) As Integer

    Private Declare Ansi Function vensim_show_sketch Lib "vendlx32.dll" Alias "vensim_show_sketch" (ByVal viewnum As Long,
                ByVal wantscroll As Long, ByVal zoompercent As Long,
                ByVal Vwindow As Long) As Long

    Private Declare Ansi Function vensim_start_simulation Lib "vendlx32.dll" Alias "vensim_start_simulation" (
            ByVal loadfirst As Integer,
            ByVal game As Long, ByVal overwrite As Long) As Long

    Private Declare Ansi Function vensim_tool_command Lib "vendlx32.dll" Alias "vensim_tool_command" (ByVal Vcommand As String,
           ByVal Vwindow As Long, ByVal iswip As Long) As Long

    ''' <summary>
    ''' Grid-searches kd from 0.1 to 40 in steps of 0.005, and lag from 0.5 to 10 in steps of 0.1,
    ''' which is roughly 7,981 × 96 curve evaluations. It returns the pair with the smallest sum of
    ''' squared errors through the ByRef arguments. O1 to O3 are percent digested at hours T1 to T3.
    ''' </summary>
    Public Sub CHO_B3_Calculator(ByVal T1 As Single, ByVal O1 As Single, ByVal T2 As Single, ByVal O2 As Single, ByVal T3 As Single, ByVal O3 As Single, ByRef kd As Single, ByRef Lag As Single)
        Dim uNDF1 = 100 - O1
        Dim uNDF2 = 100 - O2
        Dim uNDF3 = 100 - O3
        Dim temp1, temp2, temp3 As Single
        Dim SSQ, SSQmin, bestlag, bestkd As Single
        Dim I As Integer

        ' Because the comparison is a strict less-than, ties keep the first pair found, which has
        ' the smallest kd and then the smallest lag. If no sum of squares falls below this start
        ' value, both outputs end as 0.
        SSQmin = 1000000
        I = 0
        kd = 0.1
        Lag = 0.5
        While kd <= 40
            Lag = 0.5
            While Lag <= 10
                ' The third observation's undigested NDF serves as the curve's asymptote for all
                ' three predictions.
                temp1 = Residual_NDF(uNDF3, kd, T1, Lag)
                temp2 = Residual_NDF(uNDF3, kd, T2, Lag)
                temp3 = Residual_NDF(uNDF3, kd, T3, Lag)
                SSQ = (uNDF1 - temp1) ^ 2 + (uNDF2 - temp2) ^ 2 + (uNDF3 - temp3) ^ 2
                If SSQ < SSQmin Then
                    bestkd = kd
                    bestlag = Lag
                    SSQmin = SSQ
                End If

                Lag = Lag + 0.1
                I = I + 1
            End While
            kd = kd + 0.005
        End While
        kd = bestkd
        Lag = bestlag
    End Sub

    ''' <summary>
    ''' Runs the same grid search as the three-point CHO_B3_Calculator, but it returns only the best
    ''' kd. Lag is still varied to find that kd.
    ''' </summary>
    Public Function Compute_CHO_B3_kd(ByVal T1 As Single, ByVal O1 As Single, ByVal T2 As Single, ByVal O2 As Single, ByVal T3 As Single, ByVal O3 As Single) As Single
        Dim uNDF1 = 100 - O1
        Dim uNDF2 = 100 - O2
        Dim uNDF3 = 100 - O3
        Dim temp1, temp2, temp3 As Single
        Dim SSQ, SSQmin, bestkd As Single
        Dim I As Integer

        SSQmin = 1000000
        I = 0
        Dim kd As Single = 0.1
        Dim Lag As Single = 0.5
        While kd <= 40
            Lag = 0.5
            While Lag <= 10
                temp1 = Residual_NDF(uNDF3, kd, T1, Lag)
                temp2 = Residual_NDF(uNDF3, kd, T2, Lag)
                temp3 = Residual_NDF(uNDF3, kd, T3, Lag)
                SSQ = (uNDF1 - temp1) ^ 2 + (uNDF2 - temp2) ^ 2 + (uNDF3 - temp3) ^ 2
                If SSQ < SSQmin Then
                    bestkd = kd
                    SSQmin = SSQ
                End If

                Lag = Lag + 0.1
                I = I + 1
            End While
            kd = kd + 0.005
        End While
        Return bestkd
    End Function

    ''' <summary>
    ''' Generalises the grid fit to any number of (hour, percent digested) pairs. The last pair
    ''' supplies the asymptote, so an empty list fails when indexing uNDFs.
    ''' </summary>
    Public Sub CHO_B3_Calculator(ByVal Obs As List(Of Tuple(Of Single, Single)), ByRef kd As Single, ByRef Lag As Single)
        Dim uNDFs As New List(Of Single)
        For k = 0 To Obs.Count - 1
            uNDFs.Add(100 - Obs(k).Item2)
        Next

        Dim uNDF = uNDFs(uNDFs.Count - 1)
        Dim SSQ, SSQmin, bestlag, bestkd As Single
        Dim I As Integer

        SSQmin = 1000000
        I = 0
        kd = 0.1
        While kd <= 40
            Lag = 0.5
            While Lag <= 10
                SSQ = 0
                For k = 0 To Obs.Count - 1
                    ' Accumulates squared errors over every observation for the current kd and
                    ' lag.
                    SSQ += Math.Pow(uNDFs(k) - Residual_NDF(uNDF, kd, Obs(k).Item1, Lag), 2)
                Next

                If SSQ < SSQmin Then
                    bestkd = kd
                    bestlag = Lag
                    SSQmin = SSQ
                End If

                Lag = Lag + 0.1
                I = I + 1
            End While
            kd = kd + 0.005
        End While
        kd = bestkd
        Lag = bestlag
    End Sub

    ''' <summary>
    ''' Models undigested NDF as 100 until the lag passes. After that it decays toward uNDF at rate
    ''' kd/100 per hour. Example: uNDF 40, kd 5, hour 30, lag 2 gives 60 × e^(-1.4) + 40 ≈ 54.8.
    ''' </summary>
    Public Function Residual_NDF(ByVal uNDF As Single, ByVal kd As Single, ByVal Hour As Single, ByVal Lag As Single) As Single
        If Hour <= Lag Then
            Residual_NDF = 100
        Else
            Residual_NDF = (100 - uNDF) * Math.Exp((kd / 100) * (-1) * (Hour - Lag)) + uNDF
        End If
    End Function
End Module
