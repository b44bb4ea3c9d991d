Option Explicit On

Imports System.Drawing.Printing
Imports System.IO
Imports System.Net.Mail
Imports System.Text
Imports Microsoft.Win32
Imports Jalnenex.ClientField
Imports Jalnenex.ContactField
Imports System.Linq
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win
Imports System.ComponentModel
Imports FarPoint.Win.Spread

Partial Public Class frmAminoAcidConversion_v_6_5
    Inherits System.Windows.Forms.Form

    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpAcknowledgement As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkAcknowledgement As System.Windows.Forms.CheckBox
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents btnExitProgram As System.Windows.Forms.Button
    Friend WithEvents fpFeeds As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFeeds_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents expJALNENEX_Feeds As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents tlpJALNENEX_Feeds As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblSearchFor As System.Windows.Forms.Label
    Friend WithEvents txtSearchFor As System.Windows.Forms.TextBox
    Friend WithEvents lblFeedType_Search As System.Windows.Forms.Label
    Friend WithEvents cboFeedType_FeedbankFeeds As System.Windows.Forms.ComboBox
    Friend WithEvents fpFeedbankFeeds As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFeedbankFeeds_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents tlpFeedSummary As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblFeedSummary As System.Windows.Forms.Label
    Friend WithEvents txtGeneralValues As System.Windows.Forms.TextBox
    Friend WithEvents txtAminoAcidValues As System.Windows.Forms.TextBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents FeedsContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents con_tsmFeedID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtWarning As System.Windows.Forms.TextBox

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Fields are assigned before SetUp because SetUp reads FileType, FilePathName, Find_Matches
    ''' and ToolMode.
    ''' </summary>
    Public Sub New(FileType As String, FilePathName As String, Find_Matches As Boolean, ToolMode As Boolean)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.FileType = FileType
        Me.FilePathName = FilePathName
        Me.Find_Matches = Find_Matches
        Me.ToolMode = ToolMode
        ' The form starts with no unsaved changes.
        Me.Changes_Made = False
        Call SetUp()
    End Sub
#End Region

#Region " Attributes "
    'To keep track of whether form is being loaded from a file or farm structure.
    Private FileType As String
    Private FilePathName As String

    'To keep track of whether form is being loaded as part of a tool.
    Private ToolMode As Boolean

    'To keep track of whether we need to find matches.
    Private Find_Matches As Boolean

    'To keep track of whether any changes have been made and not yet saved.
    Private Changes_Made As Boolean

    'To keep track of the Feed Name in case it needs to be changed based on new content.
    Private FileName As String

    'Keeps track of whether we are currently setting up the code yet (to avoid updating fields at inappropriate times).
    Private SettingUp As Boolean = True
    ''' <summary>
    ''' Separate flags for each grid, so filling one grid does not suppress events in the other.
    ''' </summary>
    Private SettingUp_Feeds As Boolean = False
    Private SettingUp_FeedbankFeeds As Boolean = False

    'These next are used to determine mouse button clicks that come from scrollbar arrows, so that individual row clicks in the grid still occur correctly with rows in mouse-over mode.
    Private rtMouseBtn As Boolean = False
    Private rtMouseBtn_Feedbank As Boolean = False

    'Keeps track of whether program is initializing.
    ' -- reason is so error trap such as filename invalid do exit program.
    Private Initializing As Boolean = True

    ' If True, convert all JALNENEX Feeds; else convert only unlocked ones.
    Private Convert_All_Feeds As Boolean


    'Set up list to hold feed headers.
    Private Fds As List(Of Fd)

    'Stores JALNENEX Feedbank Feeds
    Private JALNENEX_FB_Feeds_AA As Dictionary(Of String, clsFeed_AA_Values)

    'Set up lists to store Feed objects from database.
    Private Feeds_AA As List(Of clsFeed_AA_Values)

    'Cell format definitions.
    Private AA_Cell As New NumberCellType
    Private Text_Cell As New TextCellType

    'Event for values accepted.
    Public Event AA_Values_Accepted As EventHandler

    'Cell Button Declarations for Search Columns
    Dim btnMatch As New ButtonCellType
    Dim btnClearMatch As New ButtonCellType
    Dim btnTransferFeed As New ButtonCellType
    Dim btnEmpty As New ButtonCellType

    'Keeps track of the selected row and column when it is clicked from anywhere in the spreadsheet so that we can communicate this to the user when he clicks on the match button.
    Private selRow As Integer = -1
    Private selCol As Integer = -1

#End Region

#Region " Methods "

    ''' <summary>
    ''' Order matters: feedbank flags are updated before feeds are read, and the conversion library
    ''' is loaded before Get_Feeds, which reads and indexes it when Find_Matches is True.
    ''' </summary>
    Public Sub SetUp()

        'Update "Amino_Acid_Conversion_Required" boolean for each feedbank in the JALNENEX folder.
        Call Update_AA_Conversion_Feedbank_S3()

        'Retrieve relevant Feed data based on program type and instantiate lists to store these.
        If FileType = "Farm" Then
            'For Farm, retrieve file name and Feed data.
            Fds = FarmDB_Get_Feeds()
            FileName = Get_Farm_Name()
        Else
            'For File, retrieve file name and Feed data.
            Fds = Get_Feeds_List_From_Feedbank(FilePathName)
            ' Strips the folder and extension to get a display name, e.g. Feedbanks_Folder_Path &
            ' "\Dairy.jalnenex_feedbank" becomes "Dairy". A path outside the expected folder keeps
            ' its full folder text.
            If FilePathName.Contains("Quarantined") Then
                FileName = IO.Path.GetFileName(FilePathName).Replace(".jalnenex_feedbank", "")
            Else
                FileName = IO.Path.GetFileName(FilePathName).Replace(".jalnenex_feedbank", "")
            End If

        End If

        ' display Name of file at top of form in title.
        Me.Text = RM.GetString("Amino Acid Conversion Tool") & " (" & RM.GetString("Converting amino acids from a %ISR to %CP basis for:") & "  " & FileName & ")"

        'Set up instructive and acknowledgement text.
        txtWarning.Text = RM.GetString("In the revised CNCPS v. 6.5 model, amino acids are expressed as a percentage of crude protein (%CP).") & "  " & RM.GetString("In addition, its protein degradation rates have been updated in its library, so these have been updated in ours as well.") & "  " & RM.GetString("To convert the amino acid units and update the rates, your feeds have been matched against similar JALNENEX Feedbank feeds.") & "  " & RM.GetString("However, individual amino acid values and rates can also be edited directly in the grid.") & vbNewLine & vbNewLine & RM.GetString("Rows in red contain feeds that could not be automatically matched.") & "  " & RM.GetString("To manually find a matching feed, click on its 'Match' button, then select a similar feed from the list that pops up on the right side of the screen.") & vbNewLine & vbNewLine & RM.GetString("Please pay special attention to commercial feeds, which are highlighted in purple, to be sure that their matches are appropriate.") & vbNewLine & vbNewLine & RM.GetString("To re-match to original JALNENEX matches, click on the 'Search for Matches' button.") & vbNewLine & vbNewLine & RM.GetString("Note that 'padlocked' and/or password protected feeds cannot be matched or edited, so they are not shown here.") & "  " & RM.GetString("If your file contains any such feeds, please contact the source of these feeds for updates.") & vbNewLine & vbNewLine & RM.GetString("Please contact JALNENEX if you have any questions.")
        chkAcknowledgement.Text = RM.GetString("I understand that any amino acid values and protein degradation rates set for these feeds using existing values from the JALNENEX Feeds feedbank") & " " & RM.GetString("are strictly estimates, and that it is my responsiblity to ensure that the values for these inputs are correct.") & vbNewLine & vbNewLine & RM.GetString("I acknowledge that Agricultural Modeling and Training Systems (JALNENEX) is not responsible for any") & " " & RM.GetString("problems, damages, losses, or consequential damages, whether direct or indirect, through the use of these values.")

        'Get the amino acid conversion library.
        If IsNothing(JALNENEX_FB_Feeds_AA) Then
            Load_AA_Conversion_Feedbank()
        Else
            If JALNENEX_FB_Feeds_AA.Count = 0 Then
                Call Load_AA_Conversion_Feedbank()
            End If
        End If

        'Instantiate list to hold amino acid values.
        Feeds_AA = New List(Of clsFeed_AA_Values)

        'Set formats for cells.
        With AA_Cell
            ' Amino acid cells accept 0 to 100 with two decimals, matching a
            ' percent-of-crude-protein value.
            .MinimumValue = 0
            .MaximumValue = 100
            .DecimalPlaces = 2
        End With

        ' MakeMatch
        btnTransferFeed.Text = "<"
        btnMatch.Text = RM.GetString("Match")
        btnClearMatch.Text = "X"
        btnEmpty.Text = " "

        ' Search Values Button
        btnSearch.Text = RM.GetString("Search for Matches")

        'Re-Calc Values Button
        btnContinue.Text = RM.GetString("Convert Values")
        btnContinue.Enabled = False


        'Get Feed data and store in Feeds object.
        Try
            ' Any exception from Get_Feeds is reported to the user; the grids are still set up with
            ' whatever feeds were added before it was raised.
            Get_Feeds()
        Catch ex As Exception
            MsgBox("Not all feeds could be loaded, so some feeds may be missing from the list." & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Exclamation, RM.GetString("Amino Acid Conversion Tool"))
        End Try
        SetUp_Feeds()
        SetUp_Feedbank_Feeds()

        'Set up location and size of screen.
        Me.Location = New Point(0, 0)
        Me.Size = AppearanceFunctions.MaxSize

        ' In tool mode the form is hosted by another screen, so the button cancels instead of
        ' exiting.
        If Not ToolMode Then
            btnExitProgram.Text = RM.GetString("Exit Program")
        Else
            btnExitProgram.Text = RM.GetString("Cancel")
        End If

        'Update variable to indicate that setup is finished.
        SettingUp = False
    End Sub

    ''' <summary>
    ''' Builds Feeds_AA in two passes: all non-composite feeds first, then the components of each
    ''' composite, so component rows always follow the standalone feeds. Composite feeds themselves
    ''' are never added, only their components.
    ''' </summary>
    Public Sub Get_Feeds()
        ' Retrieve feeds from feedstuffs.dat file.

        ' If user is from JALNENEX or FBM, convert all feeds; else convert only unlocked ones.
        Convert_All_Feeds = Is_JALNENEX_Or_FBM_User()

        'Pre Allocate Feeds List
        Feeds_AA = New List(Of clsFeed_AA_Values)

        ' With no feeds, Feeds_AA stays an empty list and both passes are skipped.
        If Fds.Count > 0 Then
            Dim Unlockable As Boolean
            For i As Integer = 0 To Fds.Count - 1
                Dim Fd As Fd = Fds.Item(i)
                If Not Fd.IsComposite Then
                    Unlockable = False
                    ' The local Unlockable is True only when the feed has a password that is not
                    ' present, so such feeds are skipped unless Convert_All_Feeds is set.
                    If Fd.PWD <> "" AndAlso Feed_Password_Present(Fd.PWD) = False Then Unlockable = True
                    ' And/Or do not short-circuit here; every term is evaluated, which has no side
                    ' effects in this expression.
                    If (Fd.Unlockable And Unlockable = False) Or Convert_All_Feeds Then
                        ' Without Find_Matches each feed is loaded with its own values and no
                        ' library match.
                        If Not Find_Matches Then
                            If FileType = "Farm" Then
                                Feeds_AA.Add(New clsFeed_AA_Values(FarmDB_Get_Singleton_Feed(Fds.Item(i), Nothing), "", "", False))
                            Else
                                Feeds_AA.Add(New clsFeed_AA_Values(Get_Feed_From_Feedbank(FilePathName, Feedbanks_PWD, Fd.Name, Fd.Source, Fd.SourceID, Fd.Mill_ID), "", "", False))
                            End If
                        Else
                            'Sets the General and Calculated Data Display Grid based on Matches in the JALNENEX Feedbank
                            ' Instantiate variables.
                            Dim Feedname As String = Fds(i).Name
                            Dim FeedSourceID As String = Fds(i).SourceID
                            Dim Found As Boolean = False
                            Dim FoundName As Boolean = False

                            ' Attempt to retrieve amino acid values for the feed using SourceID.
                            If JALNENEX_FB_Feeds_AA.Count > 0 Then
                                ' Matches on the SourceID stored in each library value rather than
                                ' the key, and takes the first hit in dictionary order.
                                For Each AminoAcids In JALNENEX_FB_Feeds_AA
                                    If AminoAcids.Value.SourceID = FeedSourceID Then
                                        Feeds_AA.Add(New clsFeed_AA_Values(AminoAcids.Value, Fd.Name, Fd.Source, Fd.SourceID, Fd.Mill_ID, "", ""))
                                        Found = True
                                        Exit For
                                    End If
                                Next
                            End If

                            'If not found using SourceID, search based on name.
                            If Not Found AndAlso JALNENEX_FB_Feeds_AA.Count > 0 Then
                                For Each AminoAcids In JALNENEX_FB_Feeds_AA
                                    If AminoAcids.Value.Name = Feedname Then
                                        Feeds_AA.Add(New clsFeed_AA_Values(AminoAcids.Value, Fd.Name, Fd.Source, Fd.SourceID, Fd.Mill_ID, "", ""))
                                        FoundName = True
                                        Exit For
                                    End If
                                Next
                            End If

                            'If neither of above found, set flag to match to full Feedbank.
                            If Not Found And Not FoundName Then
                                If Not JALNENEX_FB_Feeds_AA.ContainsKey(FeedSourceID) Then
                                    If FileType = "Farm" Then
                                        ' Derives a JALNENEX SourceID from the full feed record;
                                        ' "-999" marks that none could be derived.
                                        FeedSourceID = Get_JALNENEX_Feed_SourceID(FarmDB_Get_Singleton_Feed(Fds(i), Nothing))
                                    Else
                                        FeedSourceID = Get_JALNENEX_Feed_SourceID(Get_Feed_From_Feedbank(FilePathName, Feedbanks_PWD, Fd.Name, Fd.Source, Fd.SourceID, Fd.Mill_ID))
                                    End If

                                    If FeedSourceID <> "-999" Then
                                        If Not JALNENEX_FB_Feeds_AA.ContainsKey(FeedSourceID) Then FeedSourceID = "-999"
                                    End If
                                End If

                                If FeedSourceID <> "-999" Then
                                    Feeds_AA.Add(New clsFeed_AA_Values(JALNENEX_FB_Feeds_AA(FeedSourceID), Fd.Name, Fd.Source, Fd.SourceID, Fd.Mill_ID, "", ""))
                                Else
                                    ' Unmatched feeds are still added with their own values so
                                    ' they appear in the grid for manual matching.
                                    If FileType = "Farm" Then
                                        Feeds_AA.Add(New clsFeed_AA_Values(FarmDB_Get_Singleton_Feed(Fds.Item(i), Nothing), "", "", False))
                                    Else
                                        Feeds_AA.Add(New clsFeed_AA_Values(Get_Feed_From_Feedbank(FilePathName, Feedbanks_PWD, Fd.Name, Fd.Source, Fd.SourceID, Fd.Mill_ID), "", "", False))
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End If

        If Fds.Count > 0 Then
            For i As Integer = 0 To Fds.Count - 1
                Dim Fd As Fd = Fds.Item(i)
                ' Composites are loaded as a whole feed so their components can be matched
                ' individually.
                If Fd.IsComposite Then
                    Dim cmp As Cattle_Class_Library.clsComposite
                    Dim Components_AA As New List(Of clsFeed_AA_Values)

                    If FileType = "Farm" Then
                        cmp = FarmDB_Get_Feed(Fds(i))
                    Else
                        cmp = Get_Feed_From_Feedbank(FilePathName, Feedbanks_PWD, Fd.Name, Fd.Source, Fd.SourceID, Fd.Mill_ID)
                    End If

                    ' Components are resolved with the same Find_Matches setting as standalone
                    ' feeds.
                    Get_Composite_Feed_AA_Values(cmp, Components_AA, Find_Matches)

                    If Components_AA.Count > 0 Then
                        For j As Integer = 0 To Components_AA.Count - 1
                            Feeds_AA.Add(New clsFeed_AA_Values(Components_AA(j), "", "", "", "", "", ""))
                        Next
                    End If
                End If
            Next
        End If


    End Sub

#End Region

End Class
