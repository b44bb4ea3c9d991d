''' <summary>
''' Holds one named custom report definition: its list of output strings, a ration display flag, a
''' selection flag and an optional tie to one company. Constructors copy any supplied list into a
''' new list, so editing the report never changes the caller's list. Index-based edits ignore rows
''' past the end or append there. The Serializable attribute lets .NET serializers persist
''' instances.
''' </summary>
<System.Serializable()>
Public Class clsCustomReport
    Public Name As String
    Public Outputs As List(Of String)
    Public Show_Ration As Boolean
    Public Selected As Boolean
    Public Company_Specific As Boolean 'Is this custom report for a specific company
    Public Company As String
    Public Sub New(Name As String)
        Me.Name = Name
        Outputs = New List(Of String)
        Show_Ration = True
        Selected = False
        Company_Specific = False
        Company = ""
    End Sub
    Public Sub New(Name As String, Outputs As List(Of String), Show_Ration As Boolean)
        Me.Name = Name
        ' Outputs must not be Nothing, since Count is read; an empty list still gives the report
        ' its own fresh list.
        If Outputs.Count > 0 Then
            Me.Outputs = New List(Of String)(Outputs)
        Else
            Me.Outputs = New List(Of String)
        End If
        Me.Show_Ration = Show_Ration
        Me.Selected = False
        Company_Specific = False
        Company = ""
    End Sub
    Public Sub New(CR As clsCustomReport)
        With CR
            Name = .Name
            If .Outputs.Count > 0 Then
                Outputs = New List(Of String)(.Outputs)
            Else
                Outputs = New List(Of String)
            End If
            Show_Ration = .Show_Ration
            Selected = .Selected
            Company_Specific = .Company_Specific
            Company = .Company
        End With
    End Sub
    ''' <summary>
    ''' Makes a duplicate under a new name with Selected reset to False, while the copy constructor
    ''' above keeps the source's Selected value.
    ''' </summary>
    Public Sub New(CR As clsCustomReport, newName As String)
        With CR
            Name = newName
            If .Outputs.Count > 0 Then
                Outputs = New List(Of String)(.Outputs)
            Else
                Outputs = New List(Of String)
            End If
            Show_Ration = .Show_Ration
            Selected = False
            Company_Specific = .Company_Specific
            Company = .Company
        End With
    End Sub
    Public Sub Add_Output(newOutput As String)
        Outputs.Add(newOutput)
    End Sub
    ''' <summary>
    ''' Replaces an existing row, otherwise appends: with 2 outputs, row 5 adds the item at index 2,
    ''' not 5.
    ''' </summary>
    Public Sub Add_Output(row As Integer, newOutput As String)
        If Outputs.Count > row Then
            Outputs.Item(row) = newOutput
        Else
            Outputs.Add(newOutput)
        End If
    End Sub
    Public Sub Delete_Output(row As Integer)
        If Outputs.Count > row Then
            Outputs.RemoveAt(row)
        End If
    End Sub
    Public Sub Delete_Output(Output As String)
        If Outputs.Contains(Output) Then
            Outputs.Remove(Output)
        End If
    End Sub
    ''' <summary>
    ''' Blanks the slot instead of removing it, so later rows keep their positions, unlike
    ''' Delete_Output.
    ''' </summary>
    Public Sub Clear_Output(row As Integer)
        If Outputs.Count > row Then
            Outputs.Item(row) = ""
        End If
    End Sub
    Public Sub Set_Ouputs(newOutputs As List(Of String))
        ' An empty list is ignored, leaving the current outputs in place, so this cannot clear the
        ' report.
        If newOutputs.Count > 0 Then
            Outputs = New List(Of String)(newOutputs)
        End If
    End Sub
    Public Sub Set_Company_Specific(Company_Specific As Boolean)
        If Company_Specific Then
            Me.Company_Specific = True
            ' Ties the report to whatever CompanyID holds at the time of the call.
            Company = CompanyID
        Else
            Me.Company_Specific = False
            Company = ""
        End If
    End Sub
End Class
