Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Lets the user put a mix's outputs in a new order. OK writes the new order into the mix's
''' MixOutputs and raises MOs_Reordered; the caller redraws and saves them.
''' </summary>
Public Class frmReorderMixOutputs
    Inherits frmReorderList

    Public Event MOs_Reordered(ByVal sender As Object, ByVal e As EventArgs)

    Private Mix As clsComposite

    Public Sub New(ByVal Mix As clsComposite)
        Me.Mix = Mix
    End Sub

    Public Sub SetUp()
        Start_List(RM.GetString("Reorder Mix Outputs"), "Select an output and move it up or down.")
        For Each MO As MixOutput In Mix.MixOutputs
            Add_Item(Get_Mix_Output_Label_DM(MO.Output), MO)
        Next
    End Sub

    Protected Overrides Sub Apply()
        Mix.MixOutputs = Ordered(Of MixOutput)()
        RaiseEvent MOs_Reordered(Me, EventArgs.Empty)
    End Sub

End Class
