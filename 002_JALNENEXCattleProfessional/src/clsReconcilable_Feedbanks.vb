''' <summary>
''' Keeps a list of company feedbanks keyed by Name. When a bank arrives with a name already
''' present, it decides whether the new one supersedes the stored one. Each stored bank is a deep
''' copy, and every lookup method acts on the first bank whose name matches.
''' </summary>
<System.Serializable>
Public Class clsReconcilable_Feedbanks

    Public Feedbanks As List(Of clsCompanyFeedbank)

    Public Sub New()
        Me.Feedbanks = New List(Of clsCompanyFeedbank)
    End Sub

    Public Sub New(Existing_Feedbanks As clsReconcilable_Feedbanks)
        Me.Feedbanks = New List(Of clsCompanyFeedbank)
        With Existing_Feedbanks
            If .Feedbanks.Count > 0 Then
                For j As Integer = 0 To .Feedbanks.Count - 1
                    Me.Feedbanks.Add(New clsCompanyFeedbank(.Feedbanks(j)))
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' The incoming bank wins if its newest feed date is later; failing that, it wins if its
    ''' Date_Time_Last_Modified is later; otherwise it is dropped. For example, if the stored bank's
    ''' newest feed date is older than the incoming one's, it is replaced even when the incoming
    ''' modified time is older. A stored bank with no feeds reports DateTime.MinValue, so any
    ''' incoming bank with feeds replaces it.
    ''' </summary>
    Public Sub Add_Replace_Feedbank(New_Feedbank As clsCompanyFeedbank)

        Dim To_Remove As Integer = -1

        If Me.Feedbanks.Count > 0 Then
            For j As Integer = 0 To Me.Feedbanks.Count - 1
                If Me.Feedbanks(j).Name = New_Feedbank.Name Then
                    To_Remove = j
                    Exit For
                End If
            Next
        End If

        If To_Remove >= 0 Then
            If Me.Feedbanks.Item(To_Remove).Latest_Feed_Last_Update_Date < New_Feedbank.Latest_Feed_Last_Update_Date Then
                ' Removing and then appending moves the replacement to the end of the list rather
                ' than keeping its old position.
                Me.Feedbanks.RemoveAt(To_Remove)
                Me.Feedbanks.Add(New clsCompanyFeedbank(New_Feedbank))
            ElseIf Me.Feedbanks.Item(To_Remove).Date_Time_Last_Modified < New_Feedbank.Date_Time_Last_Modified Then
                Me.Feedbanks.RemoveAt(To_Remove)
                Me.Feedbanks.Add(New clsCompanyFeedbank(New_Feedbank))
            End If
        Else
            Me.Feedbanks.Add(New clsCompanyFeedbank(New_Feedbank))
        End If

    End Sub

    Public Sub Remove_Feedbank(Feedbank_Name As String)

        Dim To_Remove As Integer = -1

        If Me.Feedbanks.Count > 0 Then
            For j As Integer = 0 To Me.Feedbanks.Count - 1
                If Me.Feedbanks(j).Name = Feedbank_Name Then
                    To_Remove = j
                    Exit For
                End If
            Next
        End If

        If To_Remove >= 0 Then
            Me.Feedbanks.RemoveAt(To_Remove)
        End If

    End Sub

    Public Function Feedbank_Present(Feedbank_Name As String) As Boolean

        If Me.Feedbanks.Count > 0 Then
            For j = 0 To Me.Feedbanks.Count - 1
                If Me.Feedbanks(j).Name = Feedbank_Name Then
                    Return True
                End If
            Next
        End If
        Return False

    End Function

    Public Function Get_Feedbank_Date_Time_Last_Modified(Feedbank_Name As String) As DateTime

        If Me.Feedbanks.Count > 0 Then
            For j = 0 To Me.Feedbanks.Count - 1
                If Me.Feedbanks(j).Name = Feedbank_Name Then
                    Return Me.Feedbanks.Item(j).Date_Time_Last_Modified
                End If
            Next
        End If

        ' A name that is not found gives this fixed fallback, which callers cannot tell apart from
        ' a bank whose modified time really holds that value.
        Return New DateTime(1900, 1, 1)

    End Function

    Public Function Get_Feedbank_Last_Update_Date(Feedbank_Name As String) As DateTime

        If Me.Feedbanks.Count > 0 Then
            For j = 0 To Me.Feedbanks.Count - 1
                If Me.Feedbanks(j).Name = Feedbank_Name Then
                    ' A found bank with no feeds returns DateTime.MinValue here, which is earlier
                    ' than the not-found fallback below.
                    Return Me.Feedbanks(j).Latest_Feed_Last_Update_Date
                End If
            Next
        End If

        Return New DateTime(1900, 1, 1)

    End Function

End Class
