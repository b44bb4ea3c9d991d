Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' The mix optimizer's window as the mixes screen declares it: the screen handles its two
''' events and reads Result and optMix there, but it runs clsMixOptimizer_DM and
''' clsMixOptimizer_AF itself and never opens this window.
''' </summary>
Public Class frmMixOptimizer
    Inherits Form

    Public Event Optimization_Complete(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Optimization_Canceled(ByVal sender As Object, ByVal e As EventArgs)

    Public Result As String = ""
    Public optMix As clsComposite

End Class
