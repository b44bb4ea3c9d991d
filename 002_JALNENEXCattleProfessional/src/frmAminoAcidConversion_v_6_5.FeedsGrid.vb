' Builds the feed grid of the amino acid conversion form and fills it with one row per amino acid
' record, and it also gathers those records from composite feeds. Get_Composite_Feed_AA_Values
' walks a composite, including nested composites, and appends one record for each convertible
' feed, optionally paired with a library feed from JALNENEX_FB_Feeds_AA. SetUp_Feeds configures
' the sheet and writes each record from Feeds_AA through SetUp_Feed_Row. It then calls
' Hide_Unnecessary_Columns_and_Duplicate_Feeds and Format_Feeds in that order, and the latter pads
' the grid with blank rows. Whether a row is editable, and its color, depend on its Unlockable
' flag, password protection, Convert_All_Feeds and the form's Find_Matches setting.
Option Explicit On
Imports System.Text.RegularExpressions
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmAminoAcidConversion_v_6_5
    Inherits System.Windows.Forms.Form

#Region "Form Level Variables"

    'Feeds Values

#End Region
#Region "Populate Feeds"
    ''' <summary>
    ''' Appends to Comp_Feed_AA_Values, which is passed ByRef and is never cleared here, so repeated
    ''' calls accumulate records. Each feed that passes the checks yields exactly one record. A
    ''' child that is not a clsFeed is treated as a composite and recursed into with the same list,
    ''' so nested mixes are flattened. When Find_Matches is False the record is built from the feed
    ''' itself, with no match.
    ''' </summary>
    Public Sub Get_Composite_Feed_AA_Values(ByVal Comp As clsComposite,
                                            ByRef Comp_Feed_AA_Values As List(Of clsFeed_AA_Values),
                                            ByVal Find_Matches As Boolean)

        ' A composite with a password counts as protected only when Feed_Password_Present does not
        ' accept that password; an empty password never protects it.
        Dim Protected_Comp As Boolean = False
        If Comp.Password <> "" Then
            If Not Feed_Password_Present(Comp.Password) Then
                Protected_Comp = True
            End If
        End If
        ' A protected or non-unlockable composite contributes nothing, not even its inner feeds,
        ' unless Convert_All_Feeds overrides the check.
        If (Comp.Unlockable And Not Protected_Comp) Or Convert_All_Feeds Then
            If Comp.Feeds.Count > 0 Then
                For feed As Integer = 0 To Comp.Feeds.Count - 1
                    If TypeOf Comp.Feeds(feed) Is clsFeed Then
                        Dim Feed_Copy As clsFeed = DirectCast(Comp.Feeds(feed), clsFeed)
                        Dim [Protected] As Boolean = False
                        If Feed_Copy.Password <> "" Then
                            If Not Feed_Password_Present(Feed_Copy.Password) Then
                                [Protected] = True
                            End If
                        End If

                        ' The same gate applied per feed. The protected flag is passed only to the
                        ' constructor of unmatched records, which are built from the feed itself.
                        If (Feed_Copy.Unlockable And Not [Protected]) Or Convert_All_Feeds Then
                            If Not Find_Matches Then
                                Comp_Feed_AA_Values.Add(New clsFeed_AA_Values(Feed_Copy, "", Comp.ID, [Protected]))
                            Else
                                ' Matching tries three strategies in turn and stops at the first
                                ' hit: a library value whose SourceID equals the feed's, then one
                                ' whose Name equals the feed's, then a dictionary key lookup. Each
                                ' hit builds a record from the library values but keeps the feed's
                                ' own name, source, source ID and mill ID, and sets the matching
                                ' ID to the library entry's ID.
                                Dim Feed_Name As String = Feed_Copy.Name
                                Dim Source_ID As String = Feed_Copy.SourceID
                                Dim Feed_Added As Boolean = False
                                If JALNENEX_FB_Feeds_AA.Count > 0 Then

                                    ' Scans the dictionary values rather than its keys; when
                                    ' several entries share a SourceID, the first one in
                                    ' enumeration order wins.
                                    For Each kvp As KeyValuePair(Of String, clsFeed_AA_Values) In JALNENEX_FB_Feeds_AA
                                        If kvp.Value.SourceID = Source_ID Then
                                            Comp_Feed_AA_Values.Add(New clsFeed_AA_Values(kvp.Value, Feed_Copy.Name, Feed_Copy.Source, Feed_Copy.SourceID, Feed_Copy.Mill_ID, kvp.Value.ID, Comp.ID))
                                            Feed_Added = True
                                            Exit For
                                        End If
                                    Next kvp
                                End If

                                Dim Feed_Match_Found As Boolean = False
                                If Not Feed_Added Then
                                    If JALNENEX_FB_Feeds_AA.Count > 0 Then
                                        For Each kvp As KeyValuePair(Of String, clsFeed_AA_Values) In JALNENEX_FB_Feeds_AA
                                            If kvp.Value.Name = Feed_Name Then
                                                Comp_Feed_AA_Values.Add(New clsFeed_AA_Values(kvp.Value, Feed_Copy.Name, Feed_Copy.Source, Feed_Copy.SourceID, Feed_Copy.Mill_ID, kvp.Value.ID, Comp.ID))
                                                Feed_Match_Found = True
                                                Exit For
                                            End If
                                        Next kvp
                                    End If
                                End If

                                ' Last resort: the feed's own SourceID is tried as a key first. If
                                ' it is not a key, Get_JALNENEX_Feed_SourceID supplies another
                                ' candidate, and "-999" marks no match. For example, a feed with
                                ' SourceID "A" that is not a key, whose lookup returns "B", which
                                ' is also not a key, ends with "-999" and falls through to the
                                ' unmatched record.
                                If Not Feed_Added And Not Feed_Match_Found Then
                                    If Not JALNENEX_FB_Feeds_AA.ContainsKey(Source_ID) Then
                                        Source_ID = Get_JALNENEX_Feed_SourceID(Feed_Copy)
                                        If Source_ID <> "-999" Then
                                            If Not JALNENEX_FB_Feeds_AA.ContainsKey(Source_ID) Then
                                                Source_ID = "-999"
                                            End If
                                        End If
                                    End If

                                    If Source_ID <> "-999" Then
                                        '4.10.20 - if a match is not found to a source_ID by a match by Source_ID is found, the matched Feed ID 
                                        '   was were being set as the source_ID because the key for the dictionary entry was a Source_ID.  However,
                                        '   in v4.10.0 the keys for the dictionary entries were changed to be Universal Feed IDs instead of Source_IDs.
                                        '   So, the key to the dictionary entry, which is now matching_feed_ID, is the correct ID to set the 
                                        '   Comp_Feed_AA_Value to for Matching_Feed_ID.
                                        Comp_Feed_AA_Values.Add(New clsFeed_AA_Values(JALNENEX_FB_Feeds_AA(Source_ID),
                                                                                       Feed_Copy.Name, Feed_Copy.Source, Feed_Copy.SourceID, Feed_Copy.Mill_ID, JALNENEX_FB_Feeds_AA(Source_ID).ID, Comp.ID))

                                    Else
                                        ' No match was found, so the record carries the feed's own
                                        ' values and an empty match ID, which SetUp_Feed_Row can
                                        ' later paint red when matching is on.
                                        Comp_Feed_AA_Values.Add(New clsFeed_AA_Values(Feed_Copy, "", Comp.ID, [Protected]))
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' The inner composite's own ID, not the outer one, becomes the Comp_ID of
                        ' the feeds it contains.
                        Get_Composite_Feed_AA_Values(DirectCast(Comp.Feeds(feed), clsComposite), Comp_Feed_AA_Values, Find_Matches)
                    End If
                Next feed
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True when Is_JALNENEX_User_ID passes, or when the form's UserID and CompanyID
    ''' together equal one of the username/company pairs built below.
    ''' </summary>
    Public Function Is_JALNENEX_Or_LANNOREL_User() As Boolean
        ' The two lists are parallel: entry i of the username list pairs only with entry i of the
        ' company list, so every Add must come in a matching pair to keep the indices aligned. A
        ' company may appear in more than one pair.
        Dim JALNENEX_LANNOREL_Username As New List(Of String)
        Dim JALNENEX_LANNOREL_Company As New List(Of String)

        JALNENEX_LANNOREL_Username.Add("user01")
        JALNENEX_LANNOREL_Company.Add("CompanyA")

        JALNENEX_LANNOREL_Username.Add("user02")
        JALNENEX_LANNOREL_Company.Add("CompanyB")

        JALNENEX_LANNOREL_Username.Add("user03")
        JALNENEX_LANNOREL_Company.Add("CompanyC")

        JALNENEX_LANNOREL_Username.Add("user04")
        JALNENEX_LANNOREL_Company.Add("CompanyD")

        JALNENEX_LANNOREL_Username.Add("user05")
        JALNENEX_LANNOREL_Company.Add("CompanyE")

        JALNENEX_LANNOREL_Username.Add("user06")
        JALNENEX_LANNOREL_Company.Add("CompanyF")

        JALNENEX_LANNOREL_Username.Add("user07")
        JALNENEX_LANNOREL_Company.Add("CompanyF")

        JALNENEX_LANNOREL_Username.Add("user08")
        JALNENEX_LANNOREL_Company.Add("CompanyG")

        JALNENEX_LANNOREL_Username.Add("user09")
        JALNENEX_LANNOREL_Company.Add("CompanyH")

        JALNENEX_LANNOREL_Username.Add("user10")
        JALNENEX_LANNOREL_Company.Add("CompanyI")

        'Added 11/8/2017
        JALNENEX_LANNOREL_Username.Add("user11")
        JALNENEX_LANNOREL_Company.Add("CompanyJ")


        ' A user who passes Is_JALNENEX_User_ID is accepted without checking the pairs.
        If Is_JALNENEX_User_ID() Then
            Return True
        Else
            For i As Integer = 0 To JALNENEX_LANNOREL_Username.Count - 1
                ' Both values must match at the same index, so a listed username paired with a
                ' company from a different pair is rejected.
                If UserID = JALNENEX_LANNOREL_Username(i) And CompanyID = JALNENEX_LANNOREL_Company(i) Then
                    Return True
                End If
            Next i
            Return False
        End If
    End Function

#End Region
#Region "SetUp and Format Feeds"
    ''' <summary>
    ''' Rebuilds the grid from scratch on each call. The row count is reset to zero, so any earlier
    ''' rows and their edits are discarded.
    ''' </summary>
    Public Sub SetUp_Feeds()
        fpFeeds.Font = My.Settings.ProgramFont
        fpFeeds.Sheets(0).AlternatingRows(0).BackColor = My.Settings.OddRowColor
        fpFeeds.Sheets(0).AlternatingRows(1).BackColor = My.Settings.EvenRowColor
        fpFeeds.Sheets(0).GrayAreaBackColor = Color.White

        fpFeeds.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
        fpFeeds.Sheets(0).SheetCornerStyle.BackColor = Color.WhiteSmoke
        fpFeeds.Sheets(0).RowHeader.Columns.Item(0).BackColor = Color.WhiteSmoke

        fpFeeds.FocusRenderer = noFocus

        With fpFeeds.Sheets(0)
            ' Columns 0–6 identify the feed and its match, 7–16 hold ten amino acids as percent of
            ' crude protein, 17–19 hold three protein rate constants, and 20–23 are hidden
            ' bookkeeping columns.
            .Columns.Count = 24
            .ColumnHeader.Visible = True
            .RowHeader.Visible = False
            .ColumnHeader.AutoText = HeaderAutoText.Blank
            .ColumnHeader.Rows.Count = 2
            ' The first four columns (feed name, source, source ID, mill ID) stay in view while
            ' the value columns scroll.
            .FrozenColumnCount = 4


            .ColumnHeader.Cells(0, 0).Text = RM.GetString("Feed")
            .ColumnHeader.Cells(0, 1).Text = RM.GetString("Source")
            .ColumnHeader.Cells(0, 2).Text = RM.GetString("Source-ID")
            .ColumnHeader.Cells(0, 3).Text = RM.GetString("Mill-ID")
            .ColumnHeader.Cells(0, 4).Text = RM.GetString("JALNENEX Match")
            .ColumnHeader.Cells(0, 5).Text = ""
            .ColumnHeader.Cells(0, 6).Text = ""

            ' The match header spans columns 4–6, so the matched feed name and its two buttons
            ' share one caption.
            .ColumnHeader.Cells(0, 4).ColumnSpan = 3

            ' Columns 0–6 have no second header line, so their captions fill both header rows;
            ' columns 7–19 use row 1 for the shared unit captions.
            For x As Integer = 0 To 6
                .ColumnHeader.Cells(0, x).RowSpan = 2
            Next x

            .ColumnHeader.Cells(0, 7).Text = RM.GetString("MET")
            .ColumnHeader.Cells(0, 8).Text = RM.GetString("LYS")
            .ColumnHeader.Cells(0, 9).Text = RM.GetString("ARG")
            .ColumnHeader.Cells(0, 10).Text = RM.GetString("THR")
            .ColumnHeader.Cells(0, 11).Text = RM.GetString("LEU")
            .ColumnHeader.Cells(0, 12).Text = RM.GetString("ILE")
            .ColumnHeader.Cells(0, 13).Text = RM.GetString("VAL")
            .ColumnHeader.Cells(0, 14).Text = RM.GetString("HIS")
            .ColumnHeader.Cells(0, 15).Text = RM.GetString("PHE")
            .ColumnHeader.Cells(0, 16).Text = RM.GetString("TRP")

            .ColumnHeader.Cells(1, 7).Text = RM.GetString("%CP")
            .ColumnHeader.Cells(1, 7).ColumnSpan = 10


            .ColumnHeader.Cells(0, 17).Text = RM.GetString("Prt-A2 kd")
            .ColumnHeader.Cells(0, 18).Text = RM.GetString("Prt-B1 kd")
            .ColumnHeader.Cells(0, 19).Text = RM.GetString("Prt-B2 kd")

            .ColumnHeader.Cells(1, 17).Text = RM.GetString("(%/hr)")
            .ColumnHeader.Cells(1, 17).ColumnSpan = 3

            'Hidden Columns
            .Columns(20).Visible = False            'Composite IDs
            .Columns(21).Visible = False            'Feed Type
            ' Column 22 holds the row's Unlockable flag and column 23 its forage value; both are
            ' written by SetUp_Feed_Row.
            .Columns(22).Visible = False
            .Columns(23).Visible = False

            .Rows.Count = 0

            If Feeds_AA.Count > 0 Then
                For i As Integer = 0 To Feeds_AA.Count - 1
                    ' A row is added for every record, but a protected record's row is left empty
                    ' unless Convert_All_Feeds is set. Such a row has a blank name, which the
                    ' excess-row padding treats as the end of the feed rows.
                    .Rows.Count = .Rows.Count + 1
                    If Not Feeds_AA(i).Pwd_Protected Or Convert_All_Feeds Then
                        SetUp_Feed_Row(i, Feeds_AA(i))
                    End If
                Next i
            End If

            ' Duplicate rows and redundant identifier columns are hidden before Format_Feeds sizes
            ' the columns and pads the grid.
            Hide_Unnecessary_Columns_and_Duplicate_Feeds()
            Format_Feeds()
        End With
    End Sub
    ''' <summary>
    ''' Writes one record into grid row Row, which must already exist. Names, sources and IDs are
    ''' looked up by ID through GetFeedName, GetSource, GetSourceID and GetMill_ID rather than read
    ''' from the record.
    ''' </summary>
    Public Sub SetUp_Feed_Row(ByVal Row As Integer, ByVal AA_Values As clsFeed_AA_Values)
        Dim FeedID As String = AA_Values.ID
        Dim Comp_ID As String = AA_Values.Comp_ID
        Dim Match_ID As String = AA_Values.Matching_Feed_ID
        Dim FeedType As String = AA_Values.FeedType
        Dim Unlockable As Boolean = AA_Values.Unlockable

        'Patch to finally get this resolved!
        If Is_JALNENEX_Or_LANNOREL_User() Then
            Unlockable = True

        End If
        With fpFeeds.Sheets(0)
            .Cells(Row, 0).Text = GetFeedName(FeedID)
            ' Hide_Unnecessary_Columns_and_Duplicate_Feeds compares the feed ID held in this tag
            ' to find repeated feeds.
            .Cells(Row, 0).Tag = FeedID
            .Cells(Row, 0).Locked = True
            ' Feeds drawn from a mix get a note naming the mix. Standalone feeds get an empty
            ' note, so a reused row loses any old note.
            If Comp_ID <> "" Then
                .Cells(Row, 0).Note = RM.GetString("This feed is a part of the mix:") & "  " & GetFeedName(Comp_ID)
            Else
                .Cells(Row, 0).Note = ""
            End If

            .Cells(Row, 1).Text = GetSource(FeedID)
            .Cells(Row, 1).Locked = True

            .Cells(Row, 2).Text = GetSourceID(FeedID)
            .Cells(Row, 2).Locked = True

            .Cells(Row, 3).Text = GetMill_ID(FeedID)
            .Cells(Row, 3).Locked = True

            .Cells(Row, 4).Text = GetFeedName(Match_ID)
            .Cells(Row, 4).Tag = Match_ID
            .Cells(Row, 4).Locked = True

            'The two match buttons
            If Unlockable Then
                .Cells(Row, 5).CellType = btnMatch
                .Cells(Row, 5).Locked = False
                If Trim(CStr(.Cells(Row, 4).Tag)) <> "" Then
                    .Cells(Row, 6).CellType = btnClearMatch
                    .Cells(Row, 6).Locked = False
                Else
                    .Cells(Row, 6).CellType = btnEmpty
                    .Cells(Row, 6).Locked = True
                End If
            Else
                .Cells(Row, 5).CellType = btnEmpty
                .Cells(Row, 5).Locked = True
                .Cells(Row, 6).CellType = btnEmpty
                .Cells(Row, 6).Locked = True
            End If

            'Note: 7 through 16 are %CP of each AA
            .Cells(Row, 7).CellType = AA_Cell
            .Cells(Row, 7).Value = AA_Values.Met
            .Cells(Row, 7).Locked = False

            .Cells(Row, 8).CellType = AA_Cell
            .Cells(Row, 8).Value = AA_Values.Lys
            .Cells(Row, 8).Locked = False

            .Cells(Row, 9).CellType = AA_Cell
            .Cells(Row, 9).Value = AA_Values.Arg
            .Cells(Row, 9).Locked = False

            .Cells(Row, 10).CellType = AA_Cell
            .Cells(Row, 10).Value = AA_Values.Thr
            .Cells(Row, 10).Locked = False

            .Cells(Row, 11).CellType = AA_Cell
            .Cells(Row, 11).Value = AA_Values.Leu
            .Cells(Row, 11).Locked = False

            .Cells(Row, 12).CellType = AA_Cell
            .Cells(Row, 12).Value = AA_Values.Ile
            .Cells(Row, 12).Locked = False

            .Cells(Row, 13).CellType = AA_Cell
            .Cells(Row, 13).Value = AA_Values.Val
            .Cells(Row, 13).Locked = False

            .Cells(Row, 14).CellType = AA_Cell
            .Cells(Row, 14).Value = AA_Values.His
            .Cells(Row, 14).Locked = False

            .Cells(Row, 15).CellType = AA_Cell
            .Cells(Row, 15).Value = AA_Values.Phe
            .Cells(Row, 15).Locked = False

            .Cells(Row, 16).CellType = AA_Cell
            .Cells(Row, 16).Value = AA_Values.Trp
            .Cells(Row, 16).Locked = False

            .Cells(Row, 17).CellType = AA_Cell
            .Cells(Row, 17).Value = AA_Values.Prot_B1_kd
            .Cells(Row, 17).Locked = False

            .Cells(Row, 18).CellType = AA_Cell
            .Cells(Row, 18).Value = AA_Values.Prot_B2_kd
            .Cells(Row, 18).Locked = False

            ' A nonzero forage value makes the third rate constant not applicable, so the cell
            ' shows the localized "N/A" as text and is locked instead of showing the number.
            If AA_Values.Forage = 0 Then
                .Cells(Row, 19).CellType = AA_Cell
                .Cells(Row, 19).Value = AA_Values.Prot_B3_kd
                .Cells(Row, 19).Locked = False
            Else
                .Cells(Row, 19).CellType = Text_Cell
                .Cells(Row, 19).Text = RM.GetString("N/A")
                .Cells(Row, 19).Locked = True
            End If
            'We use a tag to hold the value of prot_b3 kd because when the Prot_b3_kd cell is locked, for example with a forage. tags count 
            '   as values for doing update/refresh fund situations, so by using a tag to hold the protein protein,value, undos/redos can still
            'be done
            .Cells(Row, 19).Tag = CStr(AA_Values.Prot_B3_kd)

            .Cells(Row, 20).Text = Comp_ID
            .Cells(Row, 20).Locked = True
            ' Composite records show the localized word for mix instead of the raw type string.
            If FeedType <> "Composite" Then
                .Cells(Row, 21).Text = FeedType
            Else
                .Cells(Row, 21).Text = RM.GetString("Mix")
            End If
            .Cells(Row, 21).Locked = True

            .Cells(Row, 22).Value = Unlockable
            .Cells(Row, 22).Locked = True

            .Cells(Row, 23).Value = AA_Values.Forage
            .Cells(Row, 23).Locked = True

            ' Color precedence: a type containing "Commercial" is purple whatever its match state.
            ' Otherwise, with matching on, matched rows are black and unmatched rows red; with
            ' matching off, all rows are black. Find_Matches here is the form's setting, not the
            ' parameter of Get_Composite_Feed_AA_Values.
            If Unlockable Then

                For X As Integer = 7 To 19
                    .Cells(Row, X).Locked = False
                Next X
                If FeedType.Contains("Commercial") = True Then
                    For x As Integer = 0 To .Columns.Count - 1
                        .Cells(Row, x).ForeColor = Color.Purple
                    Next x

                ElseIf Find_Matches Then
                    If Match_ID <> "" Then
                        For x As Integer = 0 To .Columns.Count - 1
                            .Cells(Row, x).ForeColor = Color.Black
                        Next x
                    Else
                        For x As Integer = 0 To .Columns.Count - 1
                            .Cells(Row, x).ForeColor = Color.Red
                        Next x
                    End If
                Else
                    For x As Integer = 0 To .Columns.Count - 1
                        .Cells(Row, x).ForeColor = Color.Black
                    Next x
                End If
            Else

                ' Rows that cannot be unlocked are marked blue only in the name, source and value
                ' columns, and all value columns 7–19 are locked.
                .Cells(Row, 0).ForeColor = Color.Blue
                .Cells(Row, 1).ForeColor = Color.Blue



                For x As Integer = 7 To 19
                    .Cells(Row, x).Locked = True
                    .Cells(Row, x).ForeColor = Color.Blue
                Next x
            End If
        End With
    End Sub
    ''' <summary>
    ''' Makes two passes over the active sheet. First, each visible row hides every later row whose
    ''' column 0 tag holds the same feed ID, so only the first occurrence of a feed stays shown;
    ''' rows already hidden are skipped and not collected. Second, the collected names, sources and
    ''' source IDs decide which identifier columns stay visible.
    ''' </summary>
    Public Sub Hide_Unnecessary_Columns_and_Duplicate_Feeds()
        Dim FeedID As String
        Dim Dupe_Feed_Name As Boolean = False
        Dim Dupe_Feed_Source As Boolean = False
        Dim Dupe_Feed_SourceID As Boolean = False
        Dim Feed_Names As New List(Of String)
        Dim Feed_Sources As New List(Of String)
        Dim Feed_SourceIDs As New List(Of String)
        With fpFeeds.ActiveSheet
            For i As Integer = 0 To .Rows.Count - 1
                FeedID = ""
                If .Rows(i).Visible Then
                    ' A row left empty by SetUp_Feeds has no feed ID in its tag, so it never hides
                    ' other rows, though its blank texts are still collected.
                    FeedID = CStr(.Cells(i, 0).Tag)

                    Feed_Names.Add(.Cells(i, 0).Text)
                    Feed_Sources.Add(.Cells(i, 1).Text)
                    Feed_SourceIDs.Add(.Cells(i, 2).Text)

                    If FeedID <> "" Then
                        If i < .Rows.Count - 1 Then
                            For j As Integer = i + 1 To .Rows.Count - 1
                                If .Cells(j, 0).Tag = FeedID Then
                                    .Rows(j).Visible = False
                                End If
                            Next j
                        End If
                    End If
                End If
            Next i

            'Now find out if are any feeds with the same name, source and
            'SourceId so that these columns can be hidden
            If Feed_Names.Count > 0 Then
                ' The checks are nested: a source counts as duplicated only for a pair whose names
                ' also match, and a source ID only when both name and source match. For example,
                ' rows ("Corn","X","1") and ("Corn","Y","1") set only the name flag, so Source
                ' stays shown while Source-ID and Mill-ID are hidden. Once set, a flag stays True
                ' for the rest of the scan.
                For i As Integer = 0 To Feed_Names.Count - 1
                    Dim Feed_Name As String = Feed_Names(i)
                    Dim Feed_Source As String = Feed_Sources(i)
                    Dim Feed_SourceID As String = Feed_SourceIDs(i)
                    For j As Integer = 0 To Feed_Names.Count - 1
                        If i <> j Then
                            If Feed_Name = Feed_Names(j) Then
                                Dupe_Feed_Name = True
                                If Feed_Source = Feed_Sources(j) Then
                                    Dupe_Feed_Source = True
                                    If Feed_SourceID = Feed_SourceIDs(j) Then
                                        Dupe_Feed_SourceID = True
                                    End If
                                End If
                            End If
                        End If
                    Next j
                    If Dupe_Feed_Name And Dupe_Feed_Source And Dupe_Feed_SourceID Then Exit For       'No sense in looking any farther
                Next i
            End If

            If Not Dupe_Feed_SourceID Then
                ' Mill-ID is shown only when two rows agree on name, source and source ID, since
                ' it is then the only identifier left to tell them apart.
                .Columns(3).Visible = False                            'Hide Mill-ID column if no duplicates
            Else
                .Columns(3).Visible = True
            End If

            If Not Dupe_Feed_Source Then
                .Columns(2).Visible = False                            'Hide Source-ID column if no duplicates
            Else
                .Columns(2).Visible = True
            End If

            If Not Dupe_Feed_Name Then
                .Columns(1).Visible = False                            'Hide Source column if no duplicates
            Else
                .Columns(1).Visible = True
            End If

        End With
    End Sub
    ''' <summary>
    ''' Each width factor enlarges a column's preferred width. For example, a name column preferring
    ''' 100 becomes 110 and an amino acid column preferring 40 becomes 50, while the three rate
    ''' columns are fixed at 60.
    ''' </summary>
    Public Sub Format_Feeds()

        With fpFeeds.Sheets(0)
            .Columns(0).Width = CSng(1.1 * .Columns(0).GetPreferredWidth)
            .Columns(1).Width = CSng(1.1 * .Columns(1).GetPreferredWidth)
            .Columns(2).Width = CSng(1.1 * .Columns(2).GetPreferredWidth)
            .Columns(3).Width = CSng(1.1 * .Columns(3).GetPreferredWidth)
            .Columns(4).Width = CSng(1.05 * .Columns(4).GetPreferredWidth)
            .Columns(5).Width = CSng(1.05 * .Columns(5).GetPreferredWidth)
            .Columns(6).Width = CSng(1.05 * .Columns(6).GetPreferredWidth)
            For i As Integer = 7 To 16
                .Columns(i).Width = CSng(1.25 * .Columns(i).GetPreferredWidth)
            Next i
            For i As Integer = 17 To 19
                .Columns(i).Width = 60
            Next i

            .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Left
            For x As Integer = 1 To 19
                .Columns(x).HorizontalAlignment = CellHorizontalAlignment.Center      'All other columns centered
            Next x

            ' Column indices of the buttons, the rate constants and three of the hidden columns,
            ' passed as a list to ExtendAllColumns along with the grid.
            Dim Buttons As New List(Of Integer)
            Buttons.Add(5)
            Buttons.Add(6)
            Buttons.Add(17)
            Buttons.Add(18)
            Buttons.Add(19)
            Buttons.Add(20)
            Buttons.Add(21)
            Buttons.Add(22)
            AppearanceFunctions.ExtendAllColumns(fpFeeds, 0, Buttons, True, True)
        End With

        ' Padding comes after the widths are set, and column 0 is then extended again with
        ' different options.
        SetUp_Feeds_Simple_Excess_Rows()

        AppearanceFunctions.ExtendColumn(fpFeeds, 0, 0, False)
    End Sub
    ''' <summary>
    ''' Formats row x as a locked, unlabeled filler row with a right-aligned, vertically centered
    ''' header.
    ''' </summary>
    Public Sub SetUp_Feeds_Simple_Blank_Row(ByVal x As Integer)

        With fpFeeds.ActiveSheet
            .RowHeader.Rows(x).HorizontalAlignment = CellHorizontalAlignment.Right
            .RowHeader.Rows(x).VerticalAlignment = CellVerticalAlignment.Center

            If .Rows.Count - 1 < x Then .Rows.Count = x - 1        'This uses the previous row to base

            .Rows(x).Label = " "
            .Rows(x).Locked = True

        End With
    End Sub
    ''' <summary>
    ''' Pads the grid to the number of rows that fit its visible area. Feed rows are counted from
    ''' the top until the first row with a blank name, and every row from there up to the fit count
    ''' becomes a filler row. For example, 3 feeds with 10 rows fitting gives a 10-row grid with
    ''' rows 3–9 as fillers and an always-visible vertical scroll bar.
    ''' </summary>
    Public Sub SetUp_Feeds_Simple_Excess_Rows()
        Dim Row_Count As Integer = AppearanceFunctions.NumRowsToFit(fpFeeds)                        'Keep a local reference to number of rows for each spreadsheet
        'Used for several loops

        If fpFeeds.ActiveSheet.Rows.Count > 0 Then
            Dim Feeds_Rows As Integer = 0
            For i As Integer = 0 To fpFeeds.ActiveSheet.Rows.Count - 1
                If Trim(fpFeeds.ActiveSheet.Cells(i, 0).Text) = "" Then Exit For
                Feeds_Rows += 1
            Next i

            ' When the counted feed rows already reach the fit count, no filler rows are added and
            ' the scroll bar appears only as needed.
            If Feeds_Rows < Row_Count Then
                fpFeeds.ActiveSheet.Rows.Count = Row_Count
                For y As Integer = Feeds_Rows To Row_Count - 1
                    SetUp_Feeds_Simple_Blank_Row(y)
                Next y

                fpFeeds.VerticalScrollBarPolicy = ScrollBarPolicy.Always
            Else
                fpFeeds.VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            End If
        Else
            ' An empty grid becomes entirely filler rows, with the scroll bar always shown.
            fpFeeds.ActiveSheet.Rows.Count = Row_Count
            For i As Integer = 0 To Row_Count - 1
                SetUp_Feeds_Simple_Blank_Row(i)
            Next i

            fpFeeds.VerticalScrollBarPolicy = ScrollBarPolicy.Always
        End If
    End Sub
#End Region
End Class
