' Sets up feed value columns 1 and 2 from the same feed by calling SetUpFeedValuesColumn once per
' column, in order.
Option Strict Off
Option Explicit On

Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread

Partial Public Class frmEditFeed
    Inherits System.Windows.Forms.Form

    Public Sub SetUpFeedCols(ByVal Feed As clsFeed)
        Call SetUpFeedValuesColumn(Feed, 1)
        Call SetUpFeedValuesColumn(Feed, 2)
    End Sub

End Class
