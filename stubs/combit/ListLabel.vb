' Stand-in for combit List & Label 25 (combit.ListLabel25.dll): ListLabel, ListLabelPreviewControl,
' the data providers and the enums that the custom report code uses. The List & Label report
' designer and renderer are NOT rebuilt here: this plain stand-in takes what the calling code hands
' it (variables, data providers, options) and drops it, and Design and Print only show in the preview
' control that the List & Label engine is not available. Nothing is written, printed or licensed.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace combit.ListLabel25

    Public Enum LlLanguage
        English = 1
    End Enum

    Public Enum LlProject
        List = 2
    End Enum

    Public Enum LlPrintMode
        Normal = 0
    End Enum

    Public Enum LlButtonState
        NativeDefault = 0
    End Enum

    Public Enum LlOptionString
        ExportsAllowed = 0
    End Enum

    ''' <summary>The cancelled print job the callers catch around Print (never raised here).</summary>
    Public Class LL_User_Aborted_Exception
        Inherits Exception
    End Class

    ''' <summary>The report variables handed to List &amp; Label by name (no renderer reads them).</summary>
    Public Class VariableCollection
        Public Sub Add(name As String, value As Object)
        End Sub

        Public Sub AddFromObject(name As String, value As Object)
        End Sub
    End Class

    ''' <summary>The engine's option strings (no renderer reads them).</summary>
    Public Class LlCore
        Public Sub LlSetOptionString(opt As LlOptionString, value As String)
        End Sub
    End Class

    Public Class ListLabel
        Inherits Component

        Public Event DefinePrintOptions As EventHandler

        Public Property Language As LlLanguage
        Public Property AutoProjectFile As String
        Public Property AutoProjectType As LlProject
        Public Property LicensingInfo As String
        Public Property DrilldownAvailable As Boolean
        Public Property PreviewControl As ListLabelPreviewControl
        Public Property AutoDestination As LlPrintMode
        Public Property AutoShowPrintOptions As Boolean
        Public Property AutoShowSelectFile As Boolean
        Public ReadOnly Property Variables As New VariableCollection
        Public ReadOnly Property Core As New LlCore

        Public Sub SetDataBinding(dataSource As Object)
        End Sub

        ''' <summary>The List &amp; Label designer is not available here.</summary>
        Public Sub Design()
            PreviewControl?.ShowMessage("The List & Label report designer is not available in this build.")
        End Sub

        ''' <summary>The List &amp; Label renderer is not available here: the preview says so.</summary>
        Public Sub Print()
            RaiseEvent DefinePrintOptions(Me, EventArgs.Empty)
            PreviewControl?.ShowMessage("The List & Label report renderer is not available in this build; the report '" &
                             IO.Path.GetFileName(AutoProjectFile) & "' was not rendered.")
        End Sub
    End Class

    ''' <summary>The toolbar button states of the preview control.</summary>
    Public Class ToolbarButtonStates
        Public Property [Exit] As LlButtonState
        Public Property GotoFirst As LlButtonState
        Public Property GotoLast As LlButtonState
        Public Property GotoNext As LlButtonState
        Public Property GotoPrev As LlButtonState
        Public Property MouseModeMove As LlButtonState
        Public Property MouseModeZoom As LlButtonState
        Public Property NextFile As LlButtonState
        Public Property PageRange As LlButtonState
        Public Property PreviousFile As LlButtonState
        Public Property PrintAllPages As LlButtonState
        Public Property PrintCurrentPage As LlButtonState
        Public Property PrintToFax As LlButtonState
        Public Property SaveAs As LlButtonState
        Public Property SearchNext As LlButtonState
        Public Property SearchOptions As LlButtonState
        Public Property SearchStart As LlButtonState
        Public Property SearchText As LlButtonState
        Public Property SendTo As LlButtonState
        Public Property SlideshowMode As LlButtonState
        Public Property ZoomCombo As LlButtonState
        Public Property ZoomReset As LlButtonState
        Public Property ZoomRevert As LlButtonState
        Public Property ZoomTimes2 As LlButtonState
    End Class

    ''' <summary>
    ''' The preview area List &amp; Label prints into. Here it is a plain control that shows the
    ''' message the stand-in leaves (no pages are rendered).
    ''' </summary>
    Public Class ListLabelPreviewControl
        Inherits Control

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property AllowRbuttonUsage As Boolean
        Public Property CurrentPage As Integer
        Public Property ForceReadOnly As Boolean
        Public Property Language As LlLanguage
        Public Property ShowThumbnails As Boolean
        Public Property SlideshowMode As Boolean
        Public ReadOnly Property ToolbarButtons As New ToolbarButtonStates

        Private _message As String

        Friend Sub ShowMessage(message As String)
            _message = message
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _message IsNot Nothing Then
                TextRenderer.DrawText(e.Graphics, _message, Font, ClientRectangle, ForeColor,
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
            End If
        End Sub
    End Class

End Namespace

Namespace combit.ListLabel25.DataProviders

    ''' <summary>A data provider over an object or a list of objects.</summary>
    Public Class ObjectDataProvider
        Public Sub New(source As Object)
        End Sub
    End Class

    Public Class DataProviderCollection
        Inherits List(Of Object)
    End Class

End Namespace
