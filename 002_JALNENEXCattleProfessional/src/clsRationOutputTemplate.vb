Imports JALNENEX.Cattle_Class_Library

''' <summary>
''' A named, versioned list of ration outputs (order, visibility and limits). Serializable, so a
''' whole template is saved to and loaded from its .jalnenex_ro_template file and kept in the
''' settings.
''' </summary>
<Serializable()>
Public Class clsRationOutputTemplate
    Public Name As String
    Public Version As Integer
    Public ROs As List(Of RationOutput)

    Public Sub New(ByVal Name As String, ByVal Version As Integer)
        Me.Name = Name
        Me.Version = Version
        Me.ROs = New List(Of RationOutput)
    End Sub
    Public Sub New(ByVal Name As String, ByVal Version As Integer, ByVal ROs As List(Of RationOutput))
        Me.Name = Name
        Me.Version = Version
        Me.ROs = New List(Of RationOutput)
        If ROs.Count > 0 Then
            For i = 0 To ROs.Count - 1
                Me.ROs.Add(New RationOutput(ROs.Item(i)))
            Next
        End If
    End Sub
    Public Sub New(ByVal RO_Template As clsRationOutputTemplate)
        Me.New(RO_Template.Name, RO_Template.Version, RO_Template.ROs)
    End Sub

    Public Sub Add_RO(ByVal new_RO As RationOutput)
        Me.ROs.Add(new_RO)
    End Sub

    ''' <summary>
    ''' Matches on Output and replaces only the first match, in place; no match leaves the list
    ''' unchanged.
    ''' </summary>
    Public Sub Replace_RO(ByVal new_RO As RationOutput)
        For i = 0 To Me.ROs.Count - 1
            If Me.ROs.Item(i).Output = new_RO.Output Then
                Me.ROs.Item(i) = new_RO
                Exit For
            End If
        Next
    End Sub

End Class
