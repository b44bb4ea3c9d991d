' Holds the feed pricing analysis form's selections in a header object and declares small
' enumerations used inside the form. The selector constructor reads the chosen combo box items and
' the checked list box items as strings. The parameterless constructor starts both lists empty.
Imports FarPoint.Win.Spread
Imports JALNENEX.Cattle_Class_Library
Imports C1.C1Report
Imports SpreadsheetGear

Partial Public Class frmFeedPricingAnalysis
    Inherits System.Windows.Forms.Form


#Region "Classes Used Internally by frmFeedPricingAnalysis"
    Partial Public Class clsFPAReportHeaderInfo

        Public Property Nutrients As List(Of String)
            Get
                Return _Nutrients
            End Get
            Set(value As List(Of String))
                _Nutrients = value
            End Set
        End Property

        Public Property ResultsDisplay As String
            Get
                Return _ResultsDisplay
            End Get
            Set(value As String)
                _ResultsDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' Leaves the names and display choice unset, but both lists start empty so callers can add
        ''' to or loop over them without checking for Nothing.
        ''' </summary>
        Public Sub New()
            FeedTypes = New List(Of String)
            Nutrients = New List(Of String)
        End Sub

#Region "Constructors"
        ''' <summary>
        ''' Every control must be non-Nothing. A combo box with no selection gives Nothing. A
        ''' selected item that is not a String makes CType throw InvalidCastException.
        ''' </summary>
        Public Sub New(ByVal cboBaseRecipe As ComboBox,
                       ByVal cboCattleName As ComboBox,
                       ByVal clbFeedTypes As CheckedListBox,
                       ByVal clbNutrients As CheckedListBox,
                       ByVal cboResultsDisplay As ComboBox)

            'Get the info from the Form
            Me.BaseRecipeName = CType(cboBaseRecipe.SelectedItem, String)
            Me.CattleName = CType(cboCattleName.SelectedItem, String)

            ' The list is created even when nothing is checked, so an empty selection gives an
            ' empty list rather than Nothing. The count check only skips the loop.
            Me.FeedTypes = New List(Of String)
            If clbFeedTypes.CheckedItems.Count > 0 Then
                With Me.FeedTypes
                    For Each x In clbFeedTypes.CheckedItems
                        ' Stores each item's text. For example, checking two of five feed types
                        ' adds exactly those two strings, in the list's own order.
                        .Add(x.ToString)
                    Next
                End With
            End If

            Me.Nutrients = New List(Of String)
            If clbNutrients.CheckedItems.Count > 0 Then
                With Me.Nutrients
                    For Each x In clbNutrients.CheckedItems
                        .Add(x.ToString)
                    Next
                End With
            End If

            Me.ResultsDisplay = CType(cboResultsDisplay.SelectedItem, String)
        End Sub


#End Region

    End Class


#End Region

#Region "Enums Used Internally"
    ''' <summary>
    ''' The Direction given to ConvertValue: Metric (1) converts a stored value to the units shown.
    ''' </summary>
    Private Enum DisplayUnit
        Metric = 1
    End Enum
    Public Enum ClickedCellType
        NormalCell
        RowHeader
        ColumnHeader
        OtherCell
    End Enum

    Private Enum NutValCattleProSource
        clsFeed
        clsCattle
        clsGIT
    End Enum

    ''' <summary>
    ''' Undeclared values number from zero, so None is 0 and is the value of an unassigned
    ''' RefreshWhat variable.
    ''' </summary>
    Private Enum RefreshWhat
        None
        Selectors
        ReDraw
        ReLoad
    End Enum
#End Region

#Region "Properties Used Internally"

#End Region

End Class
