' Publishes Num_Ration_Outputs, a fixed integer constant of 345, program-wide.
Partial Module mod_RationOuputFunctions

#Region " Public Variables, Enums, Constants, etc. "

    Public Const Num_Ration_Outputs As Integer = 345  ' 11/5/14

#End Region

End Module
