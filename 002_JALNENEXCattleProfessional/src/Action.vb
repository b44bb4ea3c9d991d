''' <summary>
''' Bundles an action type with its own copy of the supplied parameter list and who raised it; the
''' caller defaults to Action_Caller.Code when omitted.
''' </summary>
Public Structure Action
    Dim Action As Action_Type
    Dim Params As List(Of Object)
    Dim Caller As Action_Caller

    Public Sub New(Action As Action_Type, Params As List(Of Object), Optional Caller As Action_Caller = Action_Caller.Code)
        Me.Action = Action
        Me.Params = New List(Of Object)
        If Params.Count > 0 Then
            For I = 0 To Params.Count - 1
                Me.Params.Add(Params(I))
            Next
        End If
        Me.Caller = Caller
    End Sub
End Structure
