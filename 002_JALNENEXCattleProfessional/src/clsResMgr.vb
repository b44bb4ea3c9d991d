''' <summary>
''' Looks up strings in file-based resources named by a base name and directory, falling back to the
''' requested key.
''' </summary>
Public Class clsResMgr

    Public mgr As System.Resources.ResourceManager

    Sub New(ByVal BN As String, ByVal RD As String)
        mgr = System.Resources.ResourceManager.CreateFileBasedResourceManager(BN, RD, Nothing)
    End Sub

    Public Function GetString(ByVal name As String) As String
        Dim s As String
        Try
            s = mgr.GetString(name)
        Catch ex As Exception
            s = ""
        End Try

        ' When the lookup fails or gives blank text, the key returns with "^^" removed, so
        ' "^^Save" gives "Save"; a Nothing key returns Nothing.
        If Trim(s) <> "" Then
            GetString = s
        Else
            If Not IsNothing(name) Then
                GetString = name.Replace("^^", "")
            Else
                GetString = name
            End If
        End If

    End Function

End Class
