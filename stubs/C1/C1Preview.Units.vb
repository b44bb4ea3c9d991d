' Stand-in for ComponentOne C1.C1Preview (C1.Win.C1Preview.4.dll): the Unit measure, the enums
' and the LineDef that the report code passes to the render objects of a print document.
Imports System.Drawing
Imports System.Globalization

Namespace C1.C1Preview

    Public Enum UnitTypeEnum
        Auto = 0
        Point
        Inch
        InHs
        Cm
        Centimeter
        Character
        [Char]
        Line
        Percent
    End Enum

    ''' <summary>
    ''' A length: a value in a unit, Auto, or a percentage of the containing width. A string such
    ''' as "0.025in", "48.5%" or "850inhs" (or a plain number of points) converts to a Unit.
    ''' </summary>
    Public Class Unit
        Public ReadOnly Property Value As Double
        Public ReadOnly Property Units As UnitTypeEnum

        Public Shared ReadOnly Property Auto As New Unit(0, UnitTypeEnum.Auto)

        Public Sub New(value As Double, units As UnitTypeEnum)
            Me.Value = value
            Me.Units = units
        End Sub

        Public ReadOnly Property IsAuto As Boolean
            Get
                Return Units = UnitTypeEnum.Auto
            End Get
        End Property

        ''' <summary>The length in points; a percentage is taken of <paramref name="parentPt"/>.</summary>
        Friend Function ToPoints(Optional parentPt As Double = 0) As Double
            Select Case Units
                Case UnitTypeEnum.Point : Return Value
                Case UnitTypeEnum.Inch : Return Value * 72
                Case UnitTypeEnum.InHs : Return Value * 0.72
                Case UnitTypeEnum.Cm, UnitTypeEnum.Centimeter : Return Value * 72 / 2.54
                ' A character is a tenth of an inch wide and a line a sixth of an inch high.
                Case UnitTypeEnum.Character, UnitTypeEnum.Char : Return Value * 7.2
                Case UnitTypeEnum.Line : Return Value * 12
                Case UnitTypeEnum.Percent : Return Value * parentPt / 100
                Case Else : Return 0
            End Select
        End Function

        Public Shared Widening Operator CType(text As String) As Unit
            Dim s As String = text.Trim().ToLowerInvariant()
            If s = "" OrElse s = "auto" Then Return Auto
            Dim suffixes As String() = {"inhs", "in", "%"}
            Dim kinds As UnitTypeEnum() = {UnitTypeEnum.InHs, UnitTypeEnum.Inch, UnitTypeEnum.Percent}
            For i As Integer = 0 To suffixes.Length - 1
                If s.EndsWith(suffixes(i)) Then
                    Return New Unit(Double.Parse(s.Substring(0, s.Length - suffixes(i).Length).Trim(), CultureInfo.InvariantCulture), kinds(i))
                End If
            Next
            Return New Unit(Double.Parse(s, CultureInfo.InvariantCulture), UnitTypeEnum.Point)
        End Operator
    End Class

    ''' <summary>A line's width and colour, for grid lines and borders.</summary>
    Public Class LineDef
        Public ReadOnly Property Width As Unit
        Public ReadOnly Property Color As Color

        Public Sub New(color As Color)
            Me.New(New Unit(0.5, UnitTypeEnum.Point), color)
        End Sub

        Public Sub New(width As Unit, color As Color)
            Me.Width = width
            Me.Color = color
        End Sub
    End Class

    Public Enum AlignHorzEnum
        Left = 0
        Center = 1
        Right = 2
        Near = Left
        Far = Right
    End Enum

    Public Enum AlignVertEnum
        Top = 0
        Center = 1
    End Enum

    Public Enum ImageAlignHorzEnum
        Left = 0
        Center = 1
    End Enum

    Public Enum ImageAlignVertEnum
        Top = 0
        Center = 1
    End Enum

    Public Enum FlowAlignEnum
        [Default] = 0
        Near = 1
        Center = 2
        Far = 3
    End Enum

    Public Enum BreakEnum
        None = 0
        Page = 3
    End Enum

    Public Enum StackingRulesEnum
        BlockTopToBottom = 0
        BlockLeftToRight = 1
        InlineLeftToRight = 2
    End Enum

    Public Enum SplitBehaviorEnum
        Never = 0
        Allow = 1
        SplitIfNeeded = 2
        SplitIfLarge = 3
        Always = 4
    End Enum

    Public Enum TableSizingModeEnum
        Fixed = 1
        Auto = 2
        AutoSize = 3
        Constrained = 4
    End Enum

    Public Enum StretchTableEnum
        None = 0
        LastVectorOnPage = 1
        Proportional = 2
    End Enum

    Public Enum TableHeaderEnum
        None = 0
        Page = 1
        All = 2
    End Enum

End Namespace
