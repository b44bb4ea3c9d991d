Partial Public Class frmRecipes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Positions of sheets in fpOutputs, in the order the designer adds them (Ration Outputs 0,
    ''' AA Supp. Tool 1, CNCPS 2, Min & Vit 3, Additives 4, Amino Acids 5, Met E & P 6, P & E 7,
    ''' Protein Pools 8, ...).
    ''' </summary>
    Private Enum Tab
        P_E = 7
        ProteinPools = 8
    End Enum

    ''' <summary>
    ''' Set when the screen is only to work out the ration outputs, so the tabs that show them
    ''' need not be laid out.
    ''' </summary>
    Public Ration_Outputs_Calculations_Only As Boolean = False

    ''' <summary>
    ''' Fills LNames and CNames, one entry per group, with the locations and names of the groups
    ''' fed RecipeName. The caller's lists are replaced, not appended to.
    ''' </summary>
    Public Sub Get_Groups_Fed_Recipe(ByVal Recipe_Screen_ID As String, ByVal RecipeName As String, ByRef LNames As List(Of String), ByRef CNames As List(Of String))
        LNames = New List(Of String)
        CNames = New List(Of String)
        FarmDB_Get_Groups_Fed_Recipe(RecipeName, LNames, CNames)
    End Sub

    ''' <summary>
    ''' Returns a name that can be used as a Spread sheet name: the characters a sheet name may
    ''' not hold (: \ / ? * [ ]) are left out. Sheet names are set and matched through this, so
    ''' both sides see the same text.
    ''' </summary>
    Public Function GetFPSafeString(ByVal Name As String) As String
        If Name Is Nothing Then Return ""
        Dim Safe As New System.Text.StringBuilder
        For Each ch As Char In Name
            If ":\/?*[]".IndexOf(ch) < 0 Then Safe.Append(ch)
        Next
        Return Safe.ToString
    End Function

End Class
