' Gives read-only access to the lower tract's amino acid absorption figures. Ten amino acids each
' have per-feed values in a hashtable, and two integer-indexed arrays and one total are also kept.
' Each amino acid has a pair of overloads: one takes a feed key and converts that table entry to
' Single, and the other returns the whole table. Nothing here computes or changes a value; each
' read reflects whatever the class last stored in these fields.
Option Strict On

Partial Public Class clsLowerTract

    ''' <summary>
    ''' Hashtable entries are stored as Object, so CSng converts the value on every read. A missing
    ''' key yields Nothing, which CSng turns into 0 rather than an error, so a misspelled feed key
    ''' reads as zero absorption.
    ''' </summary>
    Public ReadOnly Property Feed_MET_Abs(ByVal X As String) As Single
        Get
            Return CSng(_Feed_MET_Abs.Item(X))
        End Get
    End Property

    ''' <summary>
    ''' Returns the stored table itself, for callers that need to walk every feed rather than look
    ''' up one.
    ''' </summary>
    Public ReadOnly Property Feed_MET_Abs() As Hashtable
        Get
            Return _Feed_MET_Abs
        End Get
    End Property

    ''' <summary>
    ''' The same lookup-and-convert pattern repeats below for each remaining amino acid.
    ''' </summary>
    Public ReadOnly Property Feed_LYS_Abs(ByVal X As String) As Single
        Get
            Return CSng(_Feed_LYS_Abs.Item(X))
        End Get
    End Property

    Public ReadOnly Property Feed_LYS_Abs() As Hashtable
        Get
            Return _Feed_LYS_Abs
        End Get
    End Property

    Public ReadOnly Property Feed_ARG_Abs(ByVal X As String) As Single
        Get
            Return CSng(_Feed_ARG_Abs.Item(X))
        End Get
    End Property

    Public ReadOnly Property Feed_ARG_Abs() As Hashtable
        Get
            Return _Feed_ARG_Abs
        End Get
    End Property

    Public ReadOnly Property Feed_THR_Abs(ByVal X As String) As Single
        Get
            Return CSng(_Feed_THR_Abs.Item(X))
        End Get
    End Property

    Public ReadOnly Property Feed_THR_Abs() As Hashtable
        Get
            Return _Feed_THR_Abs
        End Get
    End Property

    Public ReadOnly Property Feed_LEU_Abs(ByVal X As String) As Single
        Get
            Return CSng(_Feed_LEU_Abs.Item(X))
        End Get
    End Property

    Public ReadOnly Property Feed_LEU_Abs() As Hashtable
        Get
            Return _Feed_LEU_Abs
        End Get
    End Property

    Public ReadOnly Property Feed_ILE_Abs(ByVal X As String) As Single
        Get
            Return CSng(_Feed_ILE_Abs.Item(X))
        End Get
    End Property

    Public ReadOnly Property Feed_ILE_Abs() As Hashtable
        Get
            Return _Feed_ILE_Abs
        End Get
    End Property

    Public ReadOnly Property Feed_VAL_Abs(ByVal X As String) As Single
        Get
            Return CSng(_Feed_VAL_Abs.Item(X))
        End Get
    End Property

    Public ReadOnly Property Feed_VAL_Abs() As Hashtable
        Get
            Return _Feed_VAL_Abs
        End Get
    End Property

    Public ReadOnly Property Feed_HIS_Abs(ByVal X As String) As Single
        Get
            Return CSng(_Feed_HIS_Abs.Item(X))
        End Get
    End Property

    Public ReadOnly Property Feed_HIS_Abs() As Hashtable
        Get
            Return _Feed_HIS_Abs
        End Get
    End Property

    Public ReadOnly Property Feed_PHE_Abs(ByVal X As String) As Single
        Get
            Return CSng(_Feed_PHE_Abs.Item(X))
        End Get
    End Property

    Public ReadOnly Property Feed_PHE_Abs() As Hashtable
        Get
            Return _Feed_PHE_Abs
        End Get
    End Property

    Public ReadOnly Property Feed_TRP_Abs(ByVal X As String) As Single
        Get
            Return CSng(_Feed_TRP_Abs.Item(X))
        End Get
    End Property

    Public ReadOnly Property Feed_TRP_Abs() As Hashtable
        Get
            Return _Feed_TRP_Abs
        End Get
    End Property

    ''' <summary>
    ''' Typed as the general Array, so elements read through it come back as Object; the indexed
    ''' overload below returns Single directly.
    ''' </summary>
    Public ReadOnly Property AA_Feed_Abs() As Array
        Get
            Return _AA_Feed_Abs
        End Get
    End Property

    ''' <summary>
    ''' An index outside the array's bounds raises an exception instead of returning 0, unlike the
    ''' hashtable lookups above.
    ''' </summary>
    Public ReadOnly Property AA_Feed_Abs(ByVal X As Integer) As Single
        Get
            Return _AA_Feed_Abs(X)
        End Get
    End Property

    ''' <summary>
    ''' Same pair of overloads as AA_Feed_Abs, here over the _AA_Abs field.
    ''' </summary>
    Public ReadOnly Property AA_Abs() As Array
        Get
            Return _AA_Abs
        End Get
    End Property

    Public ReadOnly Property AA_Abs(ByVal X As Integer) As Single
        Get
            Return _AA_Abs(X)
        End Get
    End Property

    ''' <summary>
    ''' Returns the stored figure as is; it is not re-summed from the arrays on each read.
    ''' </summary>
    Public ReadOnly Property AA_Total_Abs() As Single
        Get
            Return _AA_Total_Abs
        End Get
    End Property

End Class
