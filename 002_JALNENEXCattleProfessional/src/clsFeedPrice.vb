''' <summary>
''' Holds one feed's price record (name, source, two IDs, current and new price, last update) and
''' answers lookups against it. The copy constructor gives a separate record with the same field
''' values. Feed_Price returns New_Price only when the given keys match this record, and otherwise
''' returns -999.
''' </summary>
<Serializable()> _
Public Class clsFeedPrice
    Public Name As String
    Public Source As String
    Public Source_ID As String
    Public Mill_ID As String
    Public Cur_Price As Single
    Public New_Price As Single
    Public LastUpdateDate As Date

    Public Sub New(ByVal Name As String, ByVal Source As String, ByVal Source_ID As String, ByVal Mill_ID As String, ByVal Cur_Price As Single, ByVal New_Price As Single, ByVal LastUpdateDate As Date)
        Me.Name = Name
        Me.Source = Source
        Me.Source_ID = Source_ID
        Me.Mill_ID = Mill_ID
        Me.Cur_Price = Cur_Price
        Me.New_Price = New_Price
        Me.LastUpdateDate = LastUpdateDate

    End Sub

    Public Sub New(ByVal FP As clsFeedPrice)
        With FP
            Me.Name = .Name
            Me.Source = .Source
            Me.Source_ID = .Source_ID
            Me.Mill_ID = .Mill_ID
            Me.Cur_Price = .Cur_Price
            Me.New_Price = .New_Price
            Me.LastUpdateDate = .LastUpdateDate
        End With
    End Sub

    Public Function Feed_Price(ByVal Name As String, ByVal Source As String, ByVal Source_ID As String, ByVal Mill_ID As String) As Single
        ' -999 is the no-match result; each Exit Function below leaves it in place, so callers
        ' treat a negative value as not found.
        Feed_Price = -999.0
        ' When CompanyID equals this literal, Name and Source are never checked, so only Source_ID
        ' and Mill_ID decide the match.
        If CompanyID <> "Syvetia" Then
            ' A blank Name is a wildcard; the stored name is trimmed but the argument is not, so
            ' an argument with surrounding spaces never matches.
            If Trim(Name) <> "" Then
                If Trim(Me.Name) <> Name Then Exit Function
            End If
            If Trim(Source) <> "" Then
                If Trim(Me.Source) <> Source Then Exit Function
            End If

        End If
        ' Both IDs are always compared with no wildcard, so a blank argument matches only a stored
        ' ID that trims to empty.
        If Trim(Me.Source_ID) <> Source_ID Then Exit Function
        If Trim(Me.Mill_ID) <> Mill_ID Then Exit Function

        Return Me.New_Price

    End Function

End Class
