Partial Module mod_Actions

    ''' <summary>
    ''' Name itself when no barn/lot has it yet, otherwise Name with the first free number added:
    ''' "Barn 1" gives "Barn 1 (2)", or "Barn 1 (3)" when that is taken too.
    ''' </summary>
    Public Function Get_Unique_Location_Name(ByVal Name As String) As String
        If Not Farm.Location_Names.Contains(Name) Then Return Name
        Dim N As Integer = 2
        Do While Farm.Location_Names.Contains(Name & " (" & N & ")")
            N += 1
        Loop
        Return Name & " (" & N & ")"
    End Function

End Module
