' Stand-in for ComponentOne C1.C1Preview (C1.Win.C1Preview.4.dll): the Style of a render object,
' table cell, row or column. A property left unset is taken from the enclosing row, column or
' table when the document is laid out.
Imports System.Drawing

Namespace C1.C1Preview

    ''' <summary>The four sides of a padding or a set of lines.</summary>
    Public Class Spacing
        Public Property Left As Unit
        Public Property Top As Unit
        Public Property Right As Unit
        Public Property Bottom As Unit

        Public WriteOnly Property All As Unit
            Set(value As Unit)
                Left = value : Top = value : Right = value : Bottom = value
            End Set
        End Property
    End Class

    ''' <summary>Lines on the sides of an object; All sets every side (for a table, also the inner lines).</summary>
    Public Class LineDefs
        Public Property Left As LineDef
        Public Property Top As LineDef
        Public Property Right As LineDef
        Public Property Bottom As LineDef
        Public Property All As LineDef
    End Class

    ''' <summary>How an image is placed inside its box.</summary>
    Public Class ImageAlign
        Public Property AlignHorz As ImageAlignHorzEnum = ImageAlignHorzEnum.Center
        Public Property AlignVert As ImageAlignVertEnum = ImageAlignVertEnum.Center
        Public Property StretchHorz As Boolean
        Public Property StretchVert As Boolean
    End Class

    Public Class Style
        Friend Shared ReadOnly DefaultFont As New Font("Arial", 10.0F)

        Private _font As Font
        ''' <summary>The font set here, else the document's default font.</summary>
        Public Property Font As Font
            Get
                Return If(_font, DefaultFont)
            End Get
            Set(value As Font)
                _font = value
            End Set
        End Property
        Friend ReadOnly Property FontSet As Font
            Get
                Return _font
            End Get
        End Property

        Public Property TextAlignHorz As AlignHorzEnum?
        Public Property TextAlignVert As AlignVertEnum?
        Public Property TextColor As Color?
        Public Property BackColor As Color?
        Public Property WordWrap As Boolean?
        Public Property FlowAlign As FlowAlignEnum = FlowAlignEnum.Default
        Public ReadOnly Property Padding As New Spacing
        Public ReadOnly Property GridLines As New LineDefs
        Public ReadOnly Property Borders As New LineDefs
        Public ReadOnly Property ImageAlign As New ImageAlign
    End Class

End Namespace
