''' <summary>
''' Decides whether a piece of text is acceptable as a name. It rejects fixed punctuation and any
''' caller-listed characters, can require a leading letter, and refuses purely numeric text unless
''' allowed.
''' </summary>
Module mod_ValidityChecks
    ''' <summary>
    ''' A Nothing inputText throws on .Length. An empty string passes unless
    ''' FirstCharMustBeLetter is set.
    ''' </summary>
    Public Function IsValidString(ByVal inputText As String,
                                  Optional ByVal FirstCharMustBeLetter As Boolean = False,
                                  Optional ByVal InvalidChars As List(Of String) = Nothing,
                                  Optional ByVal NumericOK As Boolean = False) As Boolean
        Dim i As Integer
        Dim ch As String
        Dim firstIsLetter As Boolean = False

        ' Mid is 1-based, hence 1 to Length; an empty string skips the loop, leaving firstIsLetter
        ' False.
        For i = 1 To inputText.Length
            ch = Mid(inputText, i, 1)

            If i = 1 Then
                ' Only A–Z and a–z count; a leading digit, space or accented letter leaves
                ' firstIsLetter False.
                If ch Like "[A-Z]" Or ch Like "[a-z]" Then
                    firstIsLetter = True
                Else
                    firstIsLetter = False
                End If
            End If

            Select Case ch
                ' These characters are always rejected, whatever InvalidChars holds.
                Case "-", """", "'", ",", ".", "(", ")"
                    Return False
            End Select

            ' An empty list is treated like Nothing.
            If Not IsNothing(InvalidChars) AndAlso InvalidChars.Count > 0 Then
                For j As Integer = 0 To InvalidChars.Count - 1
                    ' Both sides are trimmed, so an entry with surrounding spaces still
                    ' matches its character.
                    If Trim(ch) = Trim(InvalidChars(j)) Then
                        Return False
                    End If
                Next
            End If
        Next

        ' With defaults, "123" is numeric and returns False, while "12a" is not numeric and
        ' returns True; "1.5" and "-3" were already rejected in the loop.
        If Not firstIsLetter And FirstCharMustBeLetter Then
            Return False
        ElseIf Not firstIsLetter AndAlso IsNumeric(inputText) Then
            If Not NumericOK Then
                Return False
            Else
                Return True
            End If
        Else
            Return True
        End If
    End Function

    Public Function New_Farm_Name_Is_OK(newFarmName As String) As Boolean
        Return True
    End Function

    Public Function Edit_Farm_Valid(Variable As String, newValue As Object) As Boolean
        Return True
    End Function

End Module
