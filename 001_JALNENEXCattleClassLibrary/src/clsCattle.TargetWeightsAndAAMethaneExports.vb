' Extends clsCattle with an enum of breeding and calving stages and two methods that flatten
' stored results into name-keyed dictionaries of Single. Neither method computes anything. They
' read AA_MP_Req, AA_MP_Balance, AA_per_Req and the three CH4 fields as they stand, so each
' dictionary shows whatever those members hold at call time.
Option Strict On
Imports System.Math

Partial Public Class clsCattle

#Region " Properties and Enums: "
    ''' <summary>
    ''' Breeding through Greater_Than_Third_Calving take the values 0 to 4 in order, and [End] is 5.
    ''' It is bracketed because End is a keyword.
    ''' </summary>
    Enum TargetWeights
        Breeding
        FirstCalving
        SecondCalving
        ThirdCalving
        Greater_Than_Third_Calving
        [End]
    End Enum
#End Region

#Region " Methods "

    ''' <summary>
    ''' Indices 0 to 9 of each of the three arrays give 30 keys. The suffixes MET, LYS, ARG, THR,
    ''' LEU, ILE, VAL, HIS, PHE and TRP are bound to those indices, so the arrays' layout must
    ''' follow the same order. An array shorter than 10 throws here.
    ''' </summary>
    Public Function Export_Amino_Acid_Reqs_and_Balances() As Dictionary(Of String, Single)
        Return New Dictionary(Of String, Single) From {{"AA_MP_Req_MET", Me.AA_MP_Req(0)},
        {"AA_MP_Req_LYS", Me.AA_MP_Req(1)},
        {"AA_MP_Req_ARG", Me.AA_MP_Req(2)},
        {"AA_MP_Req_THR", Me.AA_MP_Req(3)},
        {"AA_MP_Req_LEU", Me.AA_MP_Req(4)},
        {"AA_MP_Req_ILE", Me.AA_MP_Req(5)},
        {"AA_MP_Req_VAL", Me.AA_MP_Req(6)},
        {"AA_MP_Req_HIS", Me.AA_MP_Req(7)},
        {"AA_MP_Req_PHE", Me.AA_MP_Req(8)},
        {"AA_MP_Req_TRP", Me.AA_MP_Req(9)},
        {"AA_MP_Balance_MET", Me.AA_MP_Balance(0)},
        {"AA_MP_Balance_LYS", Me.AA_MP_Balance(1)},
        {"AA_MP_Balance_ARG", Me.AA_MP_Balance(2)},
        {"AA_MP_Balance_THR", Me.AA_MP_Balance(3)},
        {"AA_MP_Balance_LEU", Me.AA_MP_Balance(4)},
        {"AA_MP_Balance_ILE", Me.AA_MP_Balance(5)},
        {"AA_MP_Balance_VAL", Me.AA_MP_Balance(6)},
        {"AA_MP_Balance_HIS", Me.AA_MP_Balance(7)},
        {"AA_MP_Balance_PHE", Me.AA_MP_Balance(8)},
        {"AA_MP_Balance_TRP", Me.AA_MP_Balance(9)},
        {"AA_per_Req_MET", Me.AA_per_Req(0)},
        {"AA_per_Req_LYS", Me.AA_per_Req(1)},
        {"AA_per_Req_ARG", Me.AA_per_Req(2)},
        {"AA_per_Req_THR", Me.AA_per_Req(3)},
        {"AA_per_Req_LEU", Me.AA_per_Req(4)},
        {"AA_per_Req_ILE", Me.AA_per_Req(5)},
        {"AA_per_Req_VAL", Me.AA_per_Req(6)},
        {"AA_per_Req_HIS", Me.AA_per_Req(7)},
        {"AA_per_Req_PHE", Me.AA_per_Req(8)},
        {"AA_per_Req_TRP", Me.AA_per_Req(9)}}

    End Function

    ''' <summary>
    ''' Each key matches its field name exactly.
    ''' </summary>
    Public Function Export_Methane_Predictions() As Dictionary(Of String, Single)
        Return New Dictionary(Of String, Single) From {{"CH4_MJ", Me.CH4_MJ},
                                                       {"CH4_Mcal", Me.CH4_Mcal},
                                                       {"CH4_L", Me.CH4_L}}
    End Function

#End Region

End Class
