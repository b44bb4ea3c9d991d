' Declares the controls and working state of a form that handles a set of imported feed analyses,
' and builds it from a FeedAnalyses object passed to the constructor. The constructor keeps that
' object, copies its lab name and account number into fields, clears the transfer flag and then
' calls SetUp. When the object holds no analyses, the constructor stops before any of that, and
' OnLoad closes the form before the base load runs.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Partial Public Class frmImportFeedAnalyses
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each control is declared WithEvents, so event handlers can attach to it through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tlpOutputs As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpImportFeedAnalyses As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtSearchFor_FarmFeeds As System.Windows.Forms.TextBox
    Friend WithEvents lblSearchFor As System.Windows.Forms.Label
    Friend WithEvents btnLoadAnalysisFile As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblLabFeed As System.Windows.Forms.Label
    Friend WithEvents lblFarmFeed As System.Windows.Forms.Label
    Friend WithEvents cboLabFeed As System.Windows.Forms.ComboBox
    Friend WithEvents fpFeedData As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFeedData_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents lblLabSampleInfo As System.Windows.Forms.Label
    Friend WithEvents btnTransferAnalysis As System.Windows.Forms.Button
    Friend WithEvents btnPrintAnalysis As System.Windows.Forms.Button
    Friend WithEvents lstFarmFeeds As System.Windows.Forms.ListBox
    Friend WithEvents grpTransferType As System.Windows.Forms.GroupBox
    Friend WithEvents tlpTransferType As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents radTransfer As System.Windows.Forms.RadioButton
    Friend WithEvents radRenameTransfer As System.Windows.Forms.RadioButton
    Friend WithEvents radCopyTransfer As System.Windows.Forms.RadioButton
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtNewName As System.Windows.Forms.TextBox
    Friend WithEvents btnImportFeeds As System.Windows.Forms.Button
    Friend WithEvents tlpImportFeeds As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboSearchIn As System.Windows.Forms.ComboBox
    Friend WithEvents lblSearchIn As System.Windows.Forms.Label
    Friend WithEvents btnTransferAll As System.Windows.Forms.Button
    Friend WithEvents prgAvailableFeeds As System.Windows.Forms.ProgressBar
    Friend WithEvents fpFeedbankFeeds As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFeedbankFeeds_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents cboFeedType_FeedbankFeeds As System.Windows.Forms.ComboBox
    Friend WithEvents lblFeedType_Search As System.Windows.Forms.Label
    Friend WithEvents lblSearchFor2 As System.Windows.Forms.Label
    Friend WithEvents txtSearchFor As System.Windows.Forms.TextBox
    Friend WithEvents tlpColumnsToShow As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkFBs_Mill_ID As System.Windows.Forms.CheckBox
    Friend WithEvents lblFBs_Mill_ID As System.Windows.Forms.Label
    Friend WithEvents lblFBs_Feedbank As System.Windows.Forms.Label
    Friend WithEvents lblFBs_FeedType As System.Windows.Forms.Label
    Friend WithEvents lblFBs_SourceID As System.Windows.Forms.Label
    Friend WithEvents chkFBs_Feedbank As System.Windows.Forms.CheckBox
    Friend WithEvents chkFBs_FeedType As System.Windows.Forms.CheckBox
    Friend WithEvents chkFBs_SourceID As System.Windows.Forms.CheckBox
    Friend WithEvents btnMinVitToggle As System.Windows.Forms.Button

    ''' <summary>
    ''' Set once in the constructor and read again in OnLoad. The constructor reads its Analyses
    ''' count at once, so passing Nothing raises an exception there.
    ''' </summary>
    Private FdAnalyses As FeedAnalyses
    ''' <summary>
    ''' These strings start as empty rather than Nothing. When the constructor exits early, LabName
    ''' and AcctNum keep these empty values.
    ''' </summary>
    Private LabName As String = ""
    Private AcctNum As String = ""
    Private SampleID As String = ""
    Private SampleDate As String = ""
    ''' <summary>
    ''' Starts False, and the constructor sets it to False again before SetUp runs.
    ''' </summary>
    Private TransfersMade As Boolean = False
    Private ShowImportFeeds As Boolean = False
    Private SettingUp_FeedbankFeeds As Boolean = False


#Region " Buttons To Row Values "
    ''' <summary>
    ''' Each button cell type is created once for each form instance, when its fields are
    ''' initialised.
    ''' </summary>
    Dim btnTransferFeed As New ButtonCellType
    Dim btnTransferExistingFeed As New ButtonCellType
    Dim btnSelectFeed As New ButtonCellType
    Dim blankBtn As New ButtonCellType
    Dim deleteBtn As New ButtonCellType
    Dim infoBtn As New ButtonCellType
#End Region
    ''' <summary>
    ''' Both flags start False and nothing in the constructor changes them.
    ''' </summary>
    Dim rtMouseBtn As Boolean = False
    Dim MinVit_Unselected As Boolean = False

    Public Sub New(ByVal FdAn As FeedAnalyses)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        FdAnalyses = Nothing
        FdAnalyses = FdAn

        ' With zero analyses, this exit skips copying the lab details and skips SetUp, which
        ' leaves the form's controls unprepared. OnLoad then closes the form, so it never shows in
        ' that state.
        If FdAnalyses.Analyses.Count = 0 Then Exit Sub

        LabName = Me.FdAnalyses.LabName
        AcctNum = Me.FdAnalyses.AcctNum
        TransfersMade = False
        ' SetUp is called last, after LabName, AcctNum and TransfersMade are already set, so it
        ' can read them.
        SetUp()

    End Sub

    ''' <summary>
    ''' This repeats the empty check because the constructor cannot cancel showing the form.
    ''' Returning before MyBase.OnLoad means Load event handlers do not run for an empty set.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        If FdAnalyses.Analyses.Count = 0 Then
            Me.Close()
            Return
        End If
        MyBase.OnLoad(e)
    End Sub

End Class
