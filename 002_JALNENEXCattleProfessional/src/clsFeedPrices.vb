''' <summary>
''' A dated, expiring set of feed price records with lookup by key. Every constructor fills its own
''' list by passing each source record through the clsFeedPrice copy constructor, so records are
''' never shared with the source list. Feed_Price asks each record in list order and returns the
''' first non-negative price.
''' </summary>
<Serializable()> Public Class clsFeedPrices
    Public Prices_Date As Date
    Public Prices_Expiration_Date As Date

    Public FeedPrices As List(Of clsFeedPrice)

    ''' <summary>
    ''' Omitting the expiration gives a far-future date, so the set in effect never expires.
    ''' </summary>
    Public Sub New(ByVal Prices_Date As Date, Optional ByVal Prices_Expiration_Date As Date = #1/1/3000#)
        Me.Prices_Date = Prices_Date
        Me.Prices_Expiration_Date = Prices_Expiration_Date
        FeedPrices = New List(Of clsFeedPrice)

    End Sub

    Public Sub New(ByVal Prices_Date As Date, ByVal FPs As List(Of clsFeedPrice), Optional ByVal Prices_Expiration_Date As Date = #1/1/3000#)
        Me.Prices_Date = Prices_Date
        Me.Prices_Expiration_Date = Prices_Expiration_Date
        FeedPrices = New List(Of clsFeedPrice)
        ' An empty FPs gives an empty set.
        If FPs.Count > 0 Then
            For i As Integer = 0 To FPs.Count - 1
                FeedPrices.Add(New clsFeedPrice(FPs(i)))
            Next
        End If
    End Sub

    Public Sub New(ByVal FPs As clsFeedPrices)
        Me.Prices_Date = FPs.Prices_Date
        Me.Prices_Expiration_Date = FPs.Prices_Expiration_Date
        FeedPrices = New List(Of clsFeedPrice)
        If FPs.FeedPrices.Count > 0 Then
            For i As Integer = 0 To FPs.FeedPrices.Count - 1
                FeedPrices.Add(New clsFeedPrice(FPs.FeedPrices(i)))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Duplicates are not checked; when two records share keys, Feed_Price returns the one added
    ''' first.
    ''' </summary>
    Public Sub Add_Feed_Price(ByVal Name As String, ByVal Source As String, ByVal Source_ID As String, ByVal Mill_ID As String,
                             ByVal Cur_Price As Single, ByVal New_Price As Single, ByVal LastUpdateDate As Date)
        FeedPrices.Add(New clsFeedPrice(Name, Source, Source_ID, Mill_ID, Cur_Price, New_Price, LastUpdateDate))
    End Sub

    Public Function Feed_Price(ByVal Name As String, ByVal Source As String, ByVal Source_ID As String, ByVal Mill_ID As String) As Single
        Dim FP As Single = -999.0
        If FeedPrices.Count > 0 Then
            For i As Integer = 0 To FeedPrices.Count - 1
                FP = FeedPrices(i).Feed_Price(Name, Source, Source_ID, Mill_ID)
                ' A matching record with a negative New_Price counts as a miss and the scan goes
                ' on; for example, a match of -5 followed by a match of 120 returns 120.
                If FP >= 0 Then Return FP
            Next
        End If
        ' Returns the last record's result: -999 for an empty list or a final miss, but a negative
        ' New_Price if the last record matched with one.
        Return FP

    End Function
End Class
