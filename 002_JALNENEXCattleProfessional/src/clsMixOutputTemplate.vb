' Holds a named, versioned template made of an ordered list of MixOutput entries, and edits that
' list by position or by matching each entry's Output value. The constructors that take an
' existing list or template build a fresh list, and construct a new MixOutput from each source
' entry instead of keeping the caller's list.
Imports JALNENEX.Cattle_Class_Library

<Serializable()>
Public Class clsMixOutputTemplate
    Public Name As String
    Public Version As Integer
    Public MOs As List(Of MixOutput)

    Public Sub New(ByVal Name As String, ByVal Version As Integer)
        Me.Name = Name
        Me.Version = Version
        Me.MOs = New List(Of MixOutput)
    End Sub
    ''' <summary>
    ''' The new list follows the order of the given MOs, and an empty MOs gives an empty template.
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal Version As Integer, ByVal MOs As List(Of MixOutput))
        Me.Name = Name
        Me.Version = Version
        Me.MOs = New List(Of MixOutput)
        If MOs.Count > 0 Then
            For i = 0 To MOs.Count - 1
                Me.MOs.Add(New MixOutput(MOs.Item(i)))
            Next
        End If
    End Sub
    Public Sub New(ByVal MO_Template As clsMixOutputTemplate)
        Name = MO_Template.Name
        Version = MO_Template.Version
        MOs = New List(Of MixOutput)
        If MO_Template.MOs.Count > 0 Then
            For i = 0 To MO_Template.MOs.Count - 1
                MOs.Add(New MixOutput(MO_Template.MOs.Item(i)))
            Next
        End If
    End Sub
    ''' <summary>
    ''' This works like the copy constructor above, except that the name comes from newName instead
    ''' of the source template.
    ''' </summary>
    Public Sub New(ByVal MO_Template As clsMixOutputTemplate, ByVal newName As String)
        Name = newName
        Version = MO_Template.Version
        MOs = New List(Of MixOutput)
        If MO_Template.MOs.Count > 0 Then
            For i = 0 To MO_Template.MOs.Count - 1
                MOs.Add(New MixOutput(MO_Template.MOs.Item(i)))
            Next
        End If
    End Sub

    Public Sub Add_MO(ByVal new_MO As MixOutput)
        Me.MOs.Add(new_MO)
    End Sub

    ''' <summary>
    ''' An index inside the list overwrites that slot, and any larger index appends at the end. For
    ''' example, with three entries, MO_Index 7 puts new_MO at position 3.
    ''' </summary>
    Public Sub Add_MO(ByVal MO_Index As Integer, ByVal new_MO As MixOutput)
        If Me.MOs.Count > MO_Index Then
            Me.MOs.Item(MO_Index) = new_MO
        Else
            Me.MOs.Add(new_MO)
        End If
    End Sub
    ''' <summary>
    ''' An index at or past the end is ignored, so the list stays unchanged.
    ''' </summary>
    Public Sub Delete_MO(ByVal MO_Index As Integer)
        If Me.MOs.Count > MO_Index Then
            Me.MOs.RemoveAt(MO_Index)
        End If
    End Sub
    ''' <summary>
    ''' Only the first entry whose Output equals MO_Name is removed. If nothing matches, nothing
    ''' changes.
    ''' </summary>
    Public Sub Delete_MO(ByVal MO_Name As String)
        Dim found As Integer = -1
        If Me.MOs.Count > 0 Then
            For i = 0 To Me.MOs.Count - 1
                If Me.MOs.Item(i).Output = MO_Name Then
                    found = i
                    Exit For
                End If
            Next
        End If
        If found >= 0 Then
            Me.MOs.RemoveAt(found)
        End If
    End Sub
    ''' <summary>
    ''' The new entry takes the slot of the first entry with the same Output. It is inserted just
    ''' after that entry and the old one is then removed, which leaves it at the old index. For
    ''' example, a match at 2 puts new_MO at 3 and then removes 2, so new_MO ends at 2. If there is
    ''' no match, new_MO is not added.
    ''' </summary>
    Public Sub Replace_MO(ByVal new_MO As MixOutput)
        Dim found As Integer = -1
        If Me.MOs.Count > 0 Then
            For i = 0 To Me.MOs.Count - 1
                If Me.MOs.Item(i).Output = new_MO.Output Then
                    found = i
                    Exit For
                End If
            Next
        End If
        If found >= 0 Then
            Me.MOs.Insert(found + 1, new_MO)
            Me.MOs.RemoveAt(found)
        End If
    End Sub

End Class
