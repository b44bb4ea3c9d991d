Imports System.ComponentModel
Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Runs the linear optimizer (Run_Linear_Optimizer) on a copy of a group's ration while showing
''' a wait window. The solve runs on a background thread so Cancel stays usable; when it ends the
''' results are left in the public fields and Optimization_Complete is raised, or
''' Optimization_Canceled when the user cancelled or closed the window.
''' </summary>
Public Class frmLinearOptimizer

    Public Event Optimization_Complete()
    Public Event Optimization_Canceled()

    ' Inputs, as given to Run_Linear_Optimizer.
    Private orgC As clsCattle
    Private FCs As List(Of linFC)
    Private NCs As List(Of linNC)
    Private NumIterations As Integer
    Private PC1, PC2 As Parametric_Constraint
    Private P1, P2 As Single
    Private PC1_Index, PC2_Index As Integer

    ' Results, read by the caller in its Optimization_Complete handler.
    Public Opt_Result As String = ""
    Public optC As clsCattle
    Public optRecipe As clsRecipe
    Public optTotalDMFed As Single
    Public optDMamts As New List(Of Single)
    Public ObjFrom As New List(Of Single)
    Public ObjTill As New List(Of Single)
    Public ObjFromVal As New List(Of Single)
    Public ObjTillVal As New List(Of Single)
    Public Duals As New List(Of Single)
    Public DualsFrom As New List(Of Single)
    Public DualsTill As New List(Of Single)

    Private Canceled As Boolean = False
    Private Finished As Boolean = False

    Public Sub New(ByVal orgC As clsCattle, ByVal optC As clsCattle, ByVal FCs As List(Of linFC), ByVal NCs As List(Of linNC),
                   ByVal NumIterations As Integer,
                   ByVal PC1 As Parametric_Constraint, ByVal P1 As Single, ByVal PC1_Index As Integer,
                   ByVal PC2 As Parametric_Constraint, ByVal P2 As Single, ByVal PC2_Index As Integer)

        InitializeComponent()

        Me.orgC = orgC
        Me.optC = optC
        Me.FCs = FCs
        Me.NCs = NCs
        Me.NumIterations = NumIterations
        Me.PC1 = PC1
        Me.P1 = P1
        Me.PC1_Index = PC1_Index
        Me.PC2 = PC2
        Me.P2 = P2
        Me.PC2_Index = PC2_Index

        Text = RM.GetString("Linear Optimizer")
        lblStatus.Text = RM.GetString("Optimizing ration") & ":  " & orgC.Name
        btnCancel.Text = RM.GetString("Cancel")
    End Sub

    Private Sub frmLinearOptimizer_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        bgwOptimize.RunWorkerAsync()
    End Sub

    Private Sub bgwOptimize_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgwOptimize.DoWork
        Opt_Result = Run_Linear_Optimizer(orgC, optC, optRecipe, FCs, NCs, NumIterations,
                                          optDMamts, ObjFrom, ObjTill, ObjFromVal, ObjTillVal, Duals, DualsFrom, DualsTill,
                                          optTotalDMFed, PC1, P1, PC1_Index, PC2, P2, PC2_Index)
    End Sub

    Private Sub bgwOptimize_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bgwOptimize.RunWorkerCompleted
        Finished = True
        If Canceled Then
            RaiseEvent Optimization_Canceled()
        Else
            If e.Error IsNot Nothing Then
                ' A failed solve is reported through the result text, as any other failure.
                Opt_Result = e.Error.Message
                optRecipe = Nothing
            End If
            RaiseEvent Optimization_Complete()
        End If
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Canceled = True
        btnCancel.Enabled = False
        lblStatus.Text = RM.GetString("Canceling") & "..."
    End Sub

    Private Sub frmLinearOptimizer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the window while the solve runs counts as a cancel; the window goes once the
        ' solve has returned.
        If Not Finished Then
            Canceled = True
            btnCancel.Enabled = False
            e.Cancel = True
        End If
    End Sub

End Class
