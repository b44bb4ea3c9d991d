Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Optimizes a mix for a batch size while showing a wait window: on a dry matter basis
''' (clsMixOptimizer_DM) or an as-fed basis (clsMixOptimizer_AF). The solve runs on a background
''' thread so Cancel stays usable; when it ends Result and optMix hold the outcome and
''' Optimization_Complete is raised, or Optimization_Canceled when the user cancelled.
''' </summary>
Public Class frmMixOptimizer

    Public Event Optimization_Complete(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Optimization_Canceled(ByVal sender As Object, ByVal e As EventArgs)

    Public Result As String = ""
    Public optMix As clsComposite

    Private Mix As clsComposite
    Private BatchSize As Single
    Private DM_Basis As Boolean
    Private Canceled As Boolean = False
    Private Finished As Boolean = False

    Public Sub New(ByVal Mix As clsComposite, ByVal BatchSize As Single, ByVal DM_Basis As Boolean)
        InitializeComponent()
        Me.Mix = Mix
        Me.BatchSize = BatchSize
        Me.DM_Basis = DM_Basis

        Text = RM.GetString("Optimize Mix")
        lblStatus.Text = RM.GetString("Optimizing mix") & ":  " & Mix.Name
        btnCancel.Text = RM.GetString("Cancel")
    End Sub

    Private Sub frmMixOptimizer_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        bgwOptimize.RunWorkerAsync()
    End Sub

    Private Sub bgwOptimize_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwOptimize.DoWork
        If DM_Basis Then
            Dim Optimizer As New clsMixOptimizer_DM(Mix, BatchSize)
            Result = Optimizer.Optimize
            optMix = Optimizer.optMix
        Else
            Dim Optimizer As New clsMixOptimizer_AF(Mix, BatchSize)
            Result = Optimizer.Optimize
            optMix = Optimizer.optMix
        End If
    End Sub

    Private Sub bgwOptimize_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwOptimize.RunWorkerCompleted
        Finished = True
        If Canceled Then
            RaiseEvent Optimization_Canceled(Me, EventArgs.Empty)
        Else
            If e.Error IsNot Nothing Then Result = e.Error.Message
            RaiseEvent Optimization_Complete(Me, EventArgs.Empty)
        End If
        ' The handlers close this window; it is closed here when none did.
        If Not IsDisposed Then Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Canceled = True
        btnCancel.Enabled = False
        lblStatus.Text = RM.GetString("Canceling") & "..."
    End Sub

    Private Sub frmMixOptimizer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing while the solve runs counts as a cancel; the window goes once it has returned.
        If Not Finished Then
            Canceled = True
            btnCancel.Enabled = False
            e.Cancel = True
        End If
    End Sub

End Class
