''' <summary>
''' Small helpers shared by the screens and the database code.
''' </summary>
Module mod_Misc_Functions

    ''' <summary>
    ''' A date as the database's #...# literals read it, month first, whatever the regional
    ''' settings: 3 April 2021 14:05 gives "04/03/2021 14:05:00".
    ''' </summary>
    Public Function To_US_Date_Format(ByVal D As Date) As String
        Return D.ToString("MM/dd/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' "OK" when FileName can stand as a file name, else the reason it can't.
    ''' </summary>
    Public Function Check_FileName_Validity(ByVal FileName As String) As String
        If IsNothing(FileName) OrElse Trim(FileName) = "" Then Return RM.GetString("The name is blank.")
        If FileName.IndexOfAny(IO.Path.GetInvalidFileNameChars()) >= 0 Then Return RM.GetString("The name holds characters that a file name may not hold.")
        Return "OK"
    End Function

End Module
