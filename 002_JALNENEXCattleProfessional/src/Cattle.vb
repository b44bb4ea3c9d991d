''' <summary>
''' Holds a cattle name and its location name, both copied from the constructor's arguments.
''' </summary>
Public Structure Cattle
    Public LocationName As String
    Public CattleName As String
    Public Sub New(LName As String, CName As String)
        LocationName = LName
        CattleName = CName
    End Sub
End Structure
