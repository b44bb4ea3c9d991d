Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' Lets the user put a group's ration outputs in a new order. OK writes the new order into the
''' group's RecipeOutputs and raises ROs_Reordered; the caller redraws and saves them.
''' </summary>
Public Class frmReorderRationOutputs
    Inherits frmReorderList

    Public Event ROs_Reordered(ByVal sender As Object, ByVal e As EventArgs)

    Private C As clsCattle

    Public Sub New(ByVal C As clsCattle)
        Me.C = C
    End Sub

    Public Sub SetUp()
        Start_List(RM.GetString("Reorder Ration Outputs"), "Select an output and move it up or down.")
        For Each RO As RationOutput In C.RecipeOutputs
            Add_Item(Get_Ration_Output_Label(C, RO.Output), RO)
        Next
    End Sub

    Protected Overrides Sub Apply()
        C.RecipeOutputs = Ordered(Of RationOutput)()
        RaiseEvent ROs_Reordered(Me, EventArgs.Empty)
    End Sub

End Class
