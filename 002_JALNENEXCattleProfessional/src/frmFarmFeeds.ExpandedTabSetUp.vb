' Maps feed-grid column headers to unit labels and fills the expanded feeds grid from the current
' feed list. GetColumnUnits trims a header, checks it against exact header names, then looks for
' unit tags inside parentheses, and returns localized unit text or an empty string. The metric
' setting chooses between per-tonne and per-ton, or per-kg and per-lb, units.
' SetUp_Feeds_Expanded_Tab clears and resizes the sheet to Feeds_Expanded_Feeds and formats one
' row per feed or composite while collecting their IDs into FeedIDs. It then adds the extra rows,
' formats the grid and passes FeedIDs to the button and notes setup.
Imports System.Text
Imports JALNENEX.Cattle_Class_Library
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports System.Math
Imports System.Numerics
Imports edtFTPnet


Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form

  Public Function GetColumnUnits(ByVal Header As String) As String

    ' Trimming lets headers with stray leading or trailing spaces still match the exact names
    ' below.
    Header = Trim(Header)
    ' Exact names win over the substring tests in Case Else, so "RUP (%CP)" is caught here, while
    ' an unlisted header such as "Starch (%DM)" falls through and gets "% of DM" from its tag.
    Select Case Header
        Case "Feed Name", "Source", "Source-ID", "Source ID", "Mill_ID", "Mill ID", "Mill-ID", "Last Update Date", "Price Last Update Date"
            Return ""
        Case "Working Price"
            If My.Settings.Metric = True Then
                Return My.Settings.CurrencyUnits & RM.GetString("/MT")
            Else
                Return My.Settings.CurrencyUnits & RM.GetString("/Ton")
            End If

        Case "DM (%)", "peNDF (%)", "pef", "Inputted TDN (%DM)"
            Return RM.GetString("% of Total")
      Case "Lignin (%NDF)"
        Return RM.GetString("% of NDF")
      Case "NPN (%SP)", "NPN", "Ammonia", "Ammonia (%SP)"
        Return RM.GetString("% of SP")
      Case "TFA (%EE)"
        Return RM.GetString("% of EE")
      Case "Other Lipid (%TFA)"
        Return RM.GetString("Other Long Chain Fatty Acids as % of TFA (DM)")
      Case "Monensin", "Lasalocid", "Decoquinate", "Beta Agonist", "Virginiamycin", "Aureomycin", "Chlortetracycline", "Oxytetracycline", "Salinomycin", "Zinc Bacitracin", "Molybdenum (ppm)", "Patulin (ppm)", "Ergot (ppm)", "Slaframine (ppm)", "DON 3-Acetyl (ppm)", "DON 15-Acetyl (ppm)", "Zearalenone (ppm)", "Ochratoxin (ppm)", "T2 (ppm)", "Fumonisin B1 (ppm)", "Fumonisin B2 (ppm)", "Fumonisin B3 (ppm)", "Carotene (ppm)", "MGA (ppm)", "EDDI (ppm)", "Citrinin (ppm)"
          Return RM.GetString("mg/kg (ppm)")
        Case "Aflatoxin B1 (ppb)", "Aflatoxin B2 (ppb)", "Aflatoxin G1 (ppb)", "Aflatoxin G2 (ppb)", "Vomitoxin (ppb)"
            Return RM.GetString("ppb")
      Case "Mold (CFU/g)"
        Return RM.GetString("CFU/g")
      Case "Yeast"
        ' The "10^6 " scale prefix is added outside the resource lookup, so only the unit part is
        ' localized.
        Return "10^6 " & RM.GetString("^^CFU/kg")
      Case "Enzymes", "Toxin Binders"
        Return RM.GetString("act/kg")
          Case "RUP (%DM)", "RDP (%DM)", "Urea (%DM)", "Salt (%DM)", "TSI (%DM)", "Gosypol (%DM)", "EPA (%DM)", "uNDF (%DM)"
              Return RM.GetString("% of DM")
          Case "RUP (%CP)", "RDP (%CP)"
              Return RM.GetString("% of CP")
          Case "dStarch2 (%Starch)", "dStarch7 (%Starch)"
              Return RM.GetString("% of Starch")
          Case "Inputted NEg (Mcal/kg)", "Inputted NEm (Mcal/kg)"
              If My.Settings.Metric = True Then
                  Return My.Settings.EnergyUnits & RM.GetString("/kg")
              Else
                  Return My.Settings.EnergyUnits & RM.GetString("/lb")
              End If
        Case "dNDF_x (%NDF)"
            Return RM.GetString("% of NDF")
        Case "dNDF_In_Vitro_Hours"
            Return ""
        Case Else
            ' The first tag found wins, so a header holding both "(%DM)" and "(ppm)" gets "% of
            ' DM". "(kg)" is tested after "(KIU/kg)" and "(Mcal/kg)", which do not contain that
            ' exact substring. A header with no known tag gets an empty label.
            If Header.Contains("(%DM)") Then
                Return RM.GetString("% of DM")
            ElseIf Header.Contains("(%CP)") Then
                Return RM.GetString("% of CP")
            ElseIf Header.Contains("(%/hr)") Then
                Return RM.GetString("%/hour")
            ElseIf Header.Contains("(%TFA)") Then
                Return RM.GetString("% of TFA (DM)")
            ElseIf Header.Contains("(%CP)") Then
                Return RM.GetString("% of CP")
            ElseIf Header.Contains("(ppm)") Then
                Return RM.GetString("mg/kg (ppm)")
            ElseIf Header.Contains("(KIU/kg)") Then
                Return RM.GetString("KIU/kg")
            ElseIf Header.Contains("(KIU/lb)") Then
                Return RM.GetString("KIU/lb")
            ElseIf Header.Contains("(IU/kg)") Then
                Return RM.GetString("IU/kg")
            ElseIf Header.Contains("(IU/lb)") Then
                Return RM.GetString("IU/lb")
            ElseIf Header.Contains("(Mcal/kg)") Then
                Return RM.GetString("Mcal/kg")
            ElseIf Header.Contains("(Mcal/lb)") Then
                Return RM.GetString("Mcal/lb")
            ElseIf Header.Contains("(kg)") Then
                Return RM.GetString("(kg)")
            ElseIf Header.Contains("(lbs)") Then
                Return RM.GetString("(lbs)")
            Else
                Return ""
            End If

    End Select

  End Function
  Public Sub SetUp_Feeds_Expanded_Tab()

    ' Holds the longest feed name itself, not a length; comparisons use its Length.
    Dim Max_Name_Length As String = ""

    ' Rebuilt on each call; IDs are added in list order, so entry i belongs to grid row i.
    FeedIDs = New List(Of String)

    With fpFeeds_Expanded.ActiveSheet
      ' Rows are cleared before resizing so no stale rows from an earlier list remain.
      .Rows.Count = 0

      .RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
      .RowHeader.Columns(0).Width = 20
      If IsNothing(Feeds_Expanded_Feeds) = False Then
        .Rows.Count = Feeds_Expanded_Feeds.Count
      End If
      .Columns(0).Visible = True
      .Columns(1).Visible = True

      .FrozenColumnCount = 4

    End With
    If IsNothing(Feeds_Expanded_Feeds) = False AndAlso Feeds_Expanded_Feeds.Count > 0 Then
      ' The maximum is the feed count plus ten. Each feed advances progress by one, and the two
      ' closing steps add four each.
      Status_Reset_Progress_Max(Feeds_Expanded_Feeds.Count + 10, 0, RM.GetString("Formatting Feeds"))
      Dim Feed_ID As String
      Dim Feed_Name As String
      For i As Integer = 0 To Feeds_Expanded_Feeds.Count - 1
        ' Any item that is not a clsFeed is cast to clsComposite, and DirectCast throws
        ' InvalidCastException for any other type.
        If (TypeOf Feeds_Expanded_Feeds.Item(i) Is clsFeed) Then
          Feed_ID = DirectCast(Feeds_Expanded_Feeds.Item(i), clsFeed).ID
          Feed_Name = GetFeedName(Feed_ID)
          Status_Increment_Progress(1, RM.GetString("Formatting:") & " " & Feed_Name)
          SetUp_Feeds_Expanded_Row(i, DirectCast(Feeds_Expanded_Feeds.Item(i), clsFeed), False)
          ' The comparison is strict, so on equal lengths the earlier name is kept.
          If Feed_Name.Length > Max_Name_Length.Length Then Max_Name_Length = Feed_Name
          FeedIDs.Add(Feed_ID)
        Else
          Feed_ID = DirectCast(Feeds_Expanded_Feeds.Item(i), clsComposite).ID
          Feed_Name = GetFeedName(Feed_ID)
          Status_Increment_Progress(1, RM.GetString("Formatting: ") & Feed_Name)
          SetUp_Feeds_Expanded_Row(i, DirectCast(Feeds_Expanded_Feeds.Item(i), clsComposite), False)
          If Feed_Name.Length > Max_Name_Length.Length Then Max_Name_Length = Feed_Name
          FeedIDs.Add(Feed_ID)
        End If
      Next
      Status_Increment_Progress(4, RM.GetString("Extra Formatting"))
      SetUp_Feeds_Expanded_Excess_Rows()
      Status_Increment_Progress(4, "")
    Else
      ' With a null or empty list, the sheet is left with one row, not zero, before the excess
      ' rows are set up, and FeedIDs stays empty.
      fpFeeds_Expanded.ActiveSheet.Rows.Count = 0
      fpFeeds_Expanded.ActiveSheet.Rows.Count = 1
      SetUp_Feeds_Expanded_Excess_Rows()

    End If

    ' Runs in both branches, after all rows and excess rows exist.
    Format_Feeds_Expanded_Grid()

    SetUp_Copy_Delete_Calculate_Buttons(FeedIDs)

    SetUp_Feed_Notes_Expanded_Tab()

  End Sub

End Class
