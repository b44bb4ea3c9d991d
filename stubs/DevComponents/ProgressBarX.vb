' Stands in for DevComponents DotNetBar: the progress bar control of DevComponents.DotNetBar.Controls.

Imports System.Windows.Forms

Namespace DevComponents.DotNetBar.Controls

    ''' <summary>A progress bar whose Value is kept between Minimum and Maximum.</summary>
    Public Class ProgressBarX
        Inherits ProgressBar

        Public Shadows Property Value As Integer
            Get
                Return MyBase.Value
            End Get
            Set(value As Integer)
                MyBase.Value = Math.Max(Minimum, Math.Min(Maximum, value))
            End Set
        End Property
    End Class

End Namespace
