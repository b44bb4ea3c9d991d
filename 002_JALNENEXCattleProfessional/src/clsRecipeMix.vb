Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' A mix that was un-mixed in a recipe (the recipe screen's UnmixedMixes), kept with the dry
''' matter and as-fed amounts it had in the ration when it was taken apart.
''' </summary>
Public Class clsRecipeMix
    Public Comp As clsComposite
    Public DMamt As Single
    Public AFamt As Single

    Public Sub New(ByVal Comp As clsComposite, ByVal DMamt As Single, ByVal AFamt As Single)
        ' A copy is kept, so later edits to the caller's composite do not change it.
        Me.Comp = New clsComposite(Comp)
        Me.DMamt = DMamt
        Me.AFamt = AFamt
    End Sub
End Class
