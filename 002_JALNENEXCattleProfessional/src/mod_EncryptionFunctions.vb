Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Module mod_EncryptionFunctions

    Public EnteredPwd As String = ""      'global variable that contains the password entered by the user for the current open scenario
    Public TripleDes As New TripleDESCryptoServiceProvider

    Public Function FilenameIsOK(fileNameAndPath As String) As Boolean

        ' Get just the file name portion if a full path and file name is provided
        Dim fileName As String = fileNameAndPath
        Dim folderPath As String = fileNameAndPath
        Dim sep = Path.DirectorySeparatorChar
        Dim pieces() As String = fileNameAndPath.Split(sep)
        If pieces.Length > 1 Then
            fileName = pieces(pieces.Length - 1)
            folderPath = String.Join(sep, pieces, 0, pieces.Length - 1)
        End If

        '  check if either file name or path has invalid characters
        For Each c As Char In Path.GetInvalidFileNameChars
            If fileName.Contains(c) Then Return False
        Next
        For Each c As Char In Path.GetInvalidPathChars
            If folderPath.Contains(c) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' helper function for checking variables are valid visual basic identifiers.
    ''' </summary>
    ''' <param name="inputText">a varaible to check</param>
    ''' <param name="FirstCharMustBeLetter">flag to indicate if first char can only be a letter (not a number, underscore, or space)</param>
    ''' <returns>true if good variable, false otherwise</returns>
    Public Function checkAlphaNumeric(ByVal inputText As String, Optional ByVal FirstCharMustBeLetter As Boolean = True) As Boolean
        Dim count As Integer
        Dim charString As String
        Dim isAlpha As Boolean = False
        Dim firstCharIsAlpha As Boolean = False

        For count = 1 To inputText.Length
            charString = Mid(inputText, count, 1)
            If count = 1 Then
                If charString Like "[A-Z]" Or charString Like "[a-z]" Then
                    firstCharIsAlpha = True
                Else
                    firstCharIsAlpha = False
                End If
            End If
            If charString Like "[A-Z]" Or charString Like "[a-z]" Then
                isAlpha = True
            ElseIf charString Like "#" Then
                isAlpha = True
            ElseIf charString Like "_" Then
                'underscore allowed
                isAlpha = True
            ElseIf charString Like " " Then
                'Space allowed
                isAlpha = True
            Else
                isAlpha = False
                checkAlphaNumeric = isAlpha
                Return checkAlphaNumeric
            End If
        Next

        If Not firstCharIsAlpha And FirstCharMustBeLetter Then
            checkAlphaNumeric = False
        Else
            checkAlphaNumeric = isAlpha
        End If

    End Function

    Public Function Get_UserID_From_Encrypted_UserID(EncryptedUserID As String) As String
        Dim UserIDEncryptKey As String = "USER_ID_KEY_PLACEHOLDER"
        If EncryptedUserID <> "" Then
            Get_UserID_From_Encrypted_UserID = StringDecrypt(EncryptedUserID, UserIDEncryptKey)
        Else
            Get_UserID_From_Encrypted_UserID = ""
        End If
    End Function

    Public Function Get_CompanyID_From_Encrypted_CompanyID(EncryptedCompanyID As String) As String
        Dim CompanyIDEncryptKey As String = "COMPANY_ID_KEY_PLACEHOLDER"
        If EncryptedCompanyID <> "" Then
            Get_CompanyID_From_Encrypted_CompanyID = StringDecrypt(EncryptedCompanyID, CompanyIDEncryptKey)
        Else
            Get_CompanyID_From_Encrypted_CompanyID = ""
        End If
    End Function

    Public Function Generate_dotCattle_CompanyID_Code(CompanyID As String) As String
        'This function will generate an encrypted string for the company ID.

        Dim CompanyIDEncryptKey As String = "COMPANY_ID_KEY_PLACEHOLDER"

        If CompanyID <> "" Then
            Generate_dotCattle_CompanyID_Code = StringEncrypt(CompanyID, CompanyIDEncryptKey)
        Else
            Generate_dotCattle_CompanyID_Code = ""
        End If
    End Function

    Public Sub Decrypt_Farm_Access_Code(Encrypted_Code As String, ByRef Start_Date As Date, ByRef End_Date As Date, ByRef User_ID As String, ByRef Company_ID As String, ByRef Access_Exp_Date As Date)
        'this function will decrypt the generated 'code' the user is given to gain temporary access to a farm's data.

        Dim Code_Encrypt_Key As String = "ACCESS_CODE_KEY_PLACEHOLDER"
        Dim Decrypted_String As String
        Dim Pieces() As String
        Dim Separators() As String = {"||"}

        Decrypted_String = StringDecrypt(Encrypted_Code, Code_Encrypt_Key)

        If Decrypted_String = "" Then
            Access_Exp_Date = #1/1/1000#
            Exit Sub
        End If

        Pieces = Decrypted_String.Split(Separators, StringSplitOptions.None)

        Try
            Start_Date = DateTime.FromOADate(Pieces(0))
        Catch Ex As Exception
            Access_Exp_Date = #1/1/1000#
            Exit Sub
        End Try

        Try
            End_Date = DateTime.FromOADate(Pieces(1))
        Catch Ex As Exception
            Access_Exp_Date = #1/1/1000#
            Exit Sub
        End Try

        Try
            If Pieces(2) = "-" Then
                User_ID = "NONE"
            Else
                User_ID = Pieces(2)
            End If
        Catch Ex As Exception
            Access_Exp_Date = #1/1/1000#
            Exit Sub
        End Try

        Try
            Company_ID = Pieces(3)
        Catch Ex As Exception
            Access_Exp_Date = #1/1/1000#
            Exit Sub
        End Try

        Try
            Access_Exp_Date = DateTime.FromOADate(Pieces(4))
        Catch Ex As Exception
            Access_Exp_Date = #1/1/1000#
        End Try

    End Sub

    Public Function GetFeedPasswordHash(userPWD As String) As String
        Dim md5Hasher As MD5CryptoServiceProvider
        Dim PasswordHash As Byte()
        Const AddOn As String = "PASSWORD_SALT_PLACEHOLDER"

        Try
            PasswordHash = Encoding.UTF8.GetBytes(userPWD & AddOn)
            md5Hasher = New MD5CryptoServiceProvider()
            GetFeedPasswordHash = Replace(BitConverter.ToString(md5Hasher.ComputeHash(PasswordHash)), "-", "").Substring(0, 16)
        Catch ex As Exception
            GetFeedPasswordHash = ""
        End Try

    End Function

    Public Function GetHash(plainText As String) As String
        Dim md5Hasher As MD5CryptoServiceProvider
        Dim PasswordHash As Byte()

        Try
            PasswordHash = Encoding.UTF8.GetBytes(plainText)
            md5Hasher = New MD5CryptoServiceProvider()
            GetHash = Replace(BitConverter.ToString(md5Hasher.ComputeHash(PasswordHash)), "-", "")


        Catch ex As Exception
            GetHash = ""
        End Try

    End Function

    Public Function StringEncrypt(plainText As String, keyText As String) As String
        Dim plainBytes As Byte()
        Dim key As Byte()
        Dim iv As Byte()
        Dim rijndael As RijndaelManaged
        Dim ms As MemoryStream
        Dim cs As CryptoStream
        Dim encryptor As ICryptoTransform
        Dim result As String

        Try


            plainText = plainText.Replace(Chr(0), "")
            'get the plain text in bytes
            plainBytes = Encoding.UTF8.GetBytes(plainText)
            'generate the key from the passphrase
            key = Encoding.UTF8.GetBytes(GetHash(keyText))

            'generate an initialization vector
            iv = New Byte() {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}

            'create a new Rijndael object
            rijndael = New RijndaelManaged

            'create a new memory stream to hold the encrypted data
            ms = New MemoryStream

            'create the encrytor, the stream and write the data
            encryptor = rijndael.CreateEncryptor(key, iv)
            cs = New CryptoStream(ms, encryptor, CryptoStreamMode.Write)

            'write the encrypted data
            cs.Write(plainBytes, 0, plainBytes.Length)

            'flush the data
            cs.FlushFinalBlock()

            'retrieve the encrypted bytes
            result = Convert.ToBase64String(ms.ToArray())

            'close the stream
            ms.Close()

            cs.Close()

            Return result

        Catch ex As Exception

            StringEncrypt = ""
        End Try


    End Function
    Public Function StringDecrypt(encrypted As String, keyText As String) As String
        Dim encBytes As Byte()
        Dim key As Byte()
        Dim iv As Byte()
        Dim rijndael As RijndaelManaged
        Dim ms As MemoryStream
        Dim cs As CryptoStream
        Dim decryptor As ICryptoTransform
        Dim plainBytes As Byte()

        Try


            'get the bytes of the string
            encBytes = Convert.FromBase64String(encrypted)

            'generate the key from the passphrase
            key = Encoding.UTF8.GetBytes(GetHash(keyText))

            'generate an initialization vector
            iv = New Byte() {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}

            'create a byte array the length the of the encrypted bytes
            '  'decryption is done in place and will return less bytes
            plainBytes = New Byte(encBytes.Length - 1) {}

            'create a new Rijndael object
            rijndael = New RijndaelManaged

            'create a new memory stream with the encrypted bytes
            ms = New MemoryStream(encBytes)

            'create the decryptor, the stream and read the data
            decryptor = rijndael.CreateDecryptor(key, iv)
            cs = New CryptoStream(ms, decryptor, CryptoStreamMode.Read)

            'read the decrypted data
            cs.Read(plainBytes, 0, plainBytes.Length)

            'close the streams
            ms.Close()
            cs.Close()

            'return the decrypted data
            Return Encoding.UTF8.GetString(plainBytes).Replace(Chr(0), "")

        Catch ex As Exception

            StringDecrypt = ""
        End Try


    End Function

End Module
