' Declares this form's controls, toolbar items and dialog references as event-bound fields, so
' that event handlers in the rest of the partial class can attach to them with Handles clauses.
Imports JALNENEX.DataBaseTables.Cattle
Imports JALNENEX.DataBaseTables.Production
Imports JALNENEX.DatabaseTables.General

Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread

Imports DevComponents.DotNetBar

Partial Public Class frmFarmFeeds
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend lets any code in the same assembly reach these controls, and WithEvents lets methods
    ''' bind to their events through Handles instead of AddHandler.
    ''' </summary>
    Friend WithEvents tlpImportFeeds As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboFeedType_FeedbankFeeds As System.Windows.Forms.ComboBox
    Friend WithEvents lblFeedType_Search As System.Windows.Forms.Label
    Friend WithEvents lblSearchFor As System.Windows.Forms.Label
    Friend WithEvents txtSearchFor As System.Windows.Forms.TextBox
    Friend WithEvents fpFeedbankFeeds As FarPoint.Win.Spread.FpSpread
    Friend WithEvents fpFeedbankFeeds_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents prgAvailableFeeds As System.Windows.Forms.ProgressBar
    Friend WithEvents btnTransferAll As System.Windows.Forms.Button
    Friend WithEvents btnImportFeeds As System.Windows.Forms.Button
    Friend WithEvents lblFeedType As System.Windows.Forms.Label
    Friend WithEvents cboSearchIn As System.Windows.Forms.ComboBox
    Friend WithEvents lblSearchIn As System.Windows.Forms.Label
    ''' <summary>
    ''' The tbtn fields are DotNetBar ButtonItem objects rather than Windows Forms buttons, so their
    ''' handlers use the DotNetBar event signatures.
    ''' </summary>
    Friend WithEvents tbtnReorderFeeds As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents chkExpandedView As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Standard ToolStrip items sit here next to the DotNetBar items.
    ''' </summary>
    Friend WithEvents con_tsmSepFeedID_1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlpColumnsToShow As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblFBs_Feedbank As System.Windows.Forms.Label
    Friend WithEvents lblFBs_FeedType As System.Windows.Forms.Label
    Friend WithEvents lblFBs_SourceID As System.Windows.Forms.Label
    Friend WithEvents chkFBs_Feedbank As System.Windows.Forms.CheckBox
    Friend WithEvents chkFBs_FeedType As System.Windows.Forms.CheckBox
    Friend WithEvents chkFBs_SourceID As System.Windows.Forms.CheckBox
    Friend WithEvents tbtnFeedNotes As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnRemoveUnusedFeeds As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents chkFBs_Mill_ID As System.Windows.Forms.CheckBox
    Friend WithEvents lblFBs_Mill_ID As System.Windows.Forms.Label
    Friend WithEvents tbtnWaterSources As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' These SheetView fields are declared on their own, so each sheet's events can be bound
    ''' separately from any spreadsheet control that hosts them.
    ''' </summary>
    Friend WithEvents fpFeeds_Expanded_TabularValues As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpFeeds_Expanded_Mycotoxins As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpFeeds_Expanded_Other As FarPoint.Win.Spread.SheetView
    Friend WithEvents tbtnUnlockAllFeeds As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnCalculate As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnCHO_B3_kd As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnAA_Conversion_Tool As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tbtnTagAltIDs As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents con_tsmRecipesFedIn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbtnFeedPricingAnalysis As DevComponents.DotNetBar.ButtonItem

    ''' <summary>
    ''' Because these dialog fields are WithEvents, assigning a new instance moves any Handles-bound
    ''' handlers onto it and off the previous one, and while a field is Nothing no events from it
    ''' are handled.
    ''' </summary>
    Private WithEvents dlgCP As frmCreatePassword
    Private WithEvents dlgIP As frmInputPassword
    Private WithEvents CHO_B3_kd_Calculator As frmCHO_B3_kd_Calculator_2
    Private WithEvents Convert_AA_Values As frmAminoAcidConversion_v_6_5

End Class
