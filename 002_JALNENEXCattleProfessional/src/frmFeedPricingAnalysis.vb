' Builds a feed pricing analysis form from a FarPoint Spread sheet of feeds, combo boxes and
' checked list boxes for choosing recipes, feeds and nutrients, and text boxes for R-squared,
' intercept, slopes, observations and feed counts. Setup prepares the form in a fixed order: font,
' cell types, size and text, master lists, saved selections, then feeds, then control values, then
' redraw and row heights. Its optional flag reaches only LoadFeeds.
Imports System.Collections.Generic
Imports FarPoint.Win.Spread.CellType

Partial Public Class frmFeedPricingAnalysis
    Inherits System.Windows.Forms.Form

#Region " Form Level Variables and Windows Form Properties "
    Friend WithEvents fpsvFeeds As FarPoint.Win.Spread.SheetView
    Friend WithEvents fpsFeeds As FarPoint.Win.Spread.FpSpread
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TLPFeedPriceAnalysis As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblRSquared As Label
    Friend WithEvents txtNotes As TextBox
    Friend WithEvents lblIntercept As Label
    Friend WithEvents txtIntercept As TextBox
    Friend WithEvents lblNotes As Label
    Friend WithEvents lblDateLastEdited As Label
    Friend WithEvents txtDateLastEdited As TextBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents TSBImportFeeds As ToolStripButton
    Friend WithEvents TLPFeedPriceAnalysisResults As TableLayoutPanel
    Friend WithEvents lblSlopes As Label
    Friend WithEvents txtRSquared As TextBox
    Friend WithEvents lblFeedPriceAnalysisResults As Label
    Friend WithEvents lblObservations As Label
    Friend WithEvents txtObservations As TextBox
    Friend WithEvents txtSlopes As TextBox
    Friend WithEvents lblFeedDetails As Label
    Friend WithEvents txtFeedsSelected As TextBox
    Friend WithEvents lblFeedsSelected As Label
    Friend WithEvents txtFeedsAvailable As TextBox
    Friend WithEvents lblFeedsAvailable As Label
    Friend WithEvents lblFeedCounts As Label
    Friend WithEvents txtFeedsUnchecked As TextBox
    Friend WithEvents lblFeedsUnchecked As Label
    Friend WithEvents txtFeedsRemoved As TextBox
    Friend WithEvents lblFeedsRemoved As Label
    Friend WithEvents lblFeedsToAnalyze As Label
    Friend WithEvents txtFeedsToAnalyze As TextBox
    Friend WithEvents btnRestoreRemovedFeeds As Button
    Friend WithEvents btnCheckAllFeeds As Button
    Friend WithEvents TLPControls As TableLayoutPanel
    Friend WithEvents cboRecipe As ComboBox
    Friend WithEvents lblRecipe As Label
    Friend WithEvents lblFedTo As Label
    Friend WithEvents cboFedTo As ComboBox
    Friend WithEvents clbFeedsSelector As CheckedListBox
    Friend WithEvents lblFeedsSelector As Label
    Friend WithEvents clbNutrientsSelector As CheckedListBox
    Friend WithEvents lblNutrientsSelector As Label
    Friend WithEvents TLPControlButtons As TableLayoutPanel
    Friend WithEvents btnPrint As Button
    Friend WithEvents btnAnalyzeFeeds As Button
    Friend WithEvents lblResultsDisplayType As Label
    Friend WithEvents cboResultsDisplayType As ComboBox
    Friend WithEvents chkShowNutrients As CheckBox
    Friend WithEvents lblShowNutrients As Label

    ''' <summary>
    ''' WithEvents lets this form handle the reorder-recipes dialog's events through Handles
    ''' clauses; unlike the control fields above, it is Private.
    ''' </summary>
    Private WithEvents dlgReorderRecipes As frmReorderRecipes
    ''' <summary>
    ''' Setup sets this to black on every call, before SetupCellTypeVariables runs.
    ''' </summary>
    Private LockedCellForegroundColor As Color
#End Region

    ''' <summary>
    ''' The load handler is empty, so nothing here calls Setup when the form loads.
    ''' </summary>
    Private Sub frmFeedPricingAnalysis_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' ResetSelectedFeeds defaults to True and is used only as the argument to LoadFeeds, so
    ''' Setup(False) differs from Setup() only in that call.
    ''' </summary>
    Private Sub Setup(Optional ResetSelectedFeeds As Boolean = True)
        Me.Cursor = Cursors.WaitCursor
        ' The program font is applied before the size, location and text steps run.
        Me.Font = My.Settings.ProgramFont()
        LockedCellForegroundColor = Color.Black
        SetupCellTypeVariables()
        SetupFormSizeLocState()
        SetupFormText()
        SetupToolTips()
        MasterFeedTypesList = SetupMasterFeedTypesList()
        MasterResultsDisplayTypesList = SetupMasterResultsDisplayTypesList()
        GetSavedSelections()
        LoadFeeds(ResetSelectedFeeds)
        InitializeComboBoxValues()
        InitializeCheckedListBoxValues()
        InitializeCheckBoxValues()
        ReDrawForm()
        ' This runs after LoadFeeds and ReDrawForm, so the range 0 to RowCount - 1 covers the rows
        ' the sheet now holds; with an empty sheet the end index is -1.
        SetRowHeights(fpsvFeeds, 0, fpsvFeeds.RowCount - 1, RowHeightMultiplier)
        fpsFeeds.Refresh()
        Me.Cursor = Cursors.Default
    End Sub

End Class
