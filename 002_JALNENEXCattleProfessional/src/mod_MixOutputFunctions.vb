' Publishes Num_Mix_Outputs as a fixed value of 151 for other code.
Partial Module mod_MixOutputFunctions

    Public Const Num_Mix_Outputs As Integer = 151

End Module
