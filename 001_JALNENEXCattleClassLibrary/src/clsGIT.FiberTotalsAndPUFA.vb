Partial Public Class clsGIT

    ''' <summary>
    ''' Each property in this file returns its backing field as is and computes nothing on read. A
    ''' Single field that was never assigned holds 0, so reading it before the field is set gives 0
    ''' rather than an error. The same holds for every property in this file that takes no argument.
    ''' </summary>
    Public ReadOnly Property dNDF_12HR_Total() As Single
        Get
            Return _dNDF_12HR_Total
        End Get
    End Property

    Public ReadOnly Property dNDF_30HR_Total() As Single
        Get
            Return _dNDF_30HR_Total
        End Get
    End Property

    Public ReadOnly Property dNDF_72HR_Total() As Single
        Get
            Return _dNDF_72HR_Total
        End Get
    End Property
    ''' <summary>
    ''' The dNDF totals come in five fixed hour steps (12, 30, 72, 120, 240). Adding another step
    ''' needs its own field and property, because there is no indexed form.
    ''' </summary>
    Public ReadOnly Property dNDF_120HR_Total() As Single
        Get
            Return _dNDF_120HR_Total
        End Get
    End Property

    Public ReadOnly Property dNDF_240HR_Total() As Single
        Get
            Return _dNDF_240HR_Total
        End Get
    End Property

    ''' <summary>
    ''' The uNDF totals use the same five hour steps as the dNDF totals above, so a value at one
    ''' step can be read beside its dNDF partner at the same step.
    ''' </summary>
    Public ReadOnly Property uNDF_12HR_Total() As Single
        Get
            Return _uNDF_12HR_Total
        End Get
    End Property

    Public ReadOnly Property uNDF_30HR_Total() As Single
        Get
            Return _uNDF_30HR_Total
        End Get
    End Property

    Public ReadOnly Property uNDF_72HR_Total() As Single
        Get
            Return _uNDF_72HR_Total
        End Get
    End Property

    Public ReadOnly Property uNDF_120HR_Total() As Single
        Get
            Return _uNDF_120HR_Total
        End Get
    End Property

    Public ReadOnly Property uNDF_240HR_Total() As Single
        Get
            Return _uNDF_240HR_Total
        End Get
    End Property

    Public ReadOnly Property per_P_Avail_Inputted() As Single
        Get
            Return _per_P_Avail_Inputted
        End Get
    End Property

    Public ReadOnly Property per_uNDF() As Single
        Get
            Return _per_uNDF
        End Get
    End Property

    ''' <summary>
    ''' per_dNDF_x has no hour step in its name, so it is kept apart from the per_dNDF_nHR series
    ''' below.
    ''' </summary>
    Public ReadOnly Property per_dNDF_x() As Single
        Get
            Return _per_dNDF_x
        End Get
    End Property

    ''' <summary>
    ''' per_dStarch2 and per_dStarch7 are two separate stored values read the same way, with no
    ''' index.
    ''' </summary>
    Public ReadOnly Property per_dStarch2() As Single
        Get
            Return _per_dStarch2
        End Get
    End Property

    Public ReadOnly Property per_dStarch7() As Single
        Get
            Return _per_dStarch7
        End Get
    End Property

    ''' <summary>
    ''' The five per_dNDF_nHR values follow the same 12-to-240 hour steps as the totals, one field
    ''' each.
    ''' </summary>
    Public ReadOnly Property per_dNDF_12HR() As Single
        Get
            Return _per_dNDF_12HR
        End Get
    End Property

    Public ReadOnly Property per_dNDF_30HR() As Single
        Get
            Return _per_dNDF_30HR
        End Get
    End Property

    Public ReadOnly Property per_dNDF_72HR() As Single
        Get
            Return _per_dNDF_72HR
        End Get
    End Property

    Public ReadOnly Property per_dNDF_120HR() As Single
        Get
            Return _per_dNDF_120HR
        End Get
    End Property

    Public ReadOnly Property per_dNDF_240HR() As Single
        Get
            Return _per_dNDF_240HR
        End Get
    End Property

    'PUFA
    'Inputted

    ''' <summary>
    ''' A missing key makes Hashtable return Nothing, which the implicit conversion turns into 0, so
    ''' an unknown feed reads as 0 instead of failing. A stored value that cannot convert to Single
    ''' throws InvalidCastException. If _TSI is still Nothing, this throws NullReferenceException.
    ''' The same holds for Gosypol, DHA, EPA and DPA below.
    ''' </summary>
    Public ReadOnly Property TSI(ByVal X As String) As Single
        Get
            Return _TSI(X)
        End Get
    End Property

    ''' <summary>
    ''' Each name is declared twice, once with an argument and once without. VB picks the overload
    ''' by argument count, so Gosypol("a") reads one entry as Single, while Gosypol() returns the
    ''' whole Hashtable.
    ''' </summary>
    Public ReadOnly Property Gosypol(ByVal X As String) As Single
        Get
            Return _Gosypol(X)
        End Get
    End Property

    Public ReadOnly Property DHA(ByVal X As String) As Single
        Get
            Return _DHA(X)
        End Get
    End Property

    Public ReadOnly Property EPA(ByVal X As String) As Single
        Get
            Return _EPA(X)
        End Get
    End Property

    Public ReadOnly Property DPA(ByVal X As String) As Single
        Get
            Return _DPA(X)
        End Get
    End Property


    ''' <summary>
    ''' This returns the live table, not a copy. ReadOnly only stops the field from being replaced,
    ''' so entries a caller adds or changes here also show up in TSI(X). The same holds for the four
    ''' table properties below.
    ''' </summary>
    Public ReadOnly Property TSI() As Hashtable
        Get
            Return _TSI
        End Get
    End Property

    Public ReadOnly Property Gosypol() As Hashtable
        Get
            Return _Gosypol
        End Get
    End Property

    Public ReadOnly Property DHA() As Hashtable
        Get
            Return _DHA
        End Get
    End Property

    Public ReadOnly Property EPA() As Hashtable
        Get
            Return _EPA
        End Get
    End Property

    Public ReadOnly Property DPA() As Hashtable
        Get
            Return _DPA
        End Get
    End Property

    ''' <summary>
    ''' TSI_Total reads its own stored field and is not summed from the TSI table on each read. For
    ''' example, if a caller adds an entry of 5 through TSI(), TSI(X) then shows 5 but TSI_Total
    ''' stays the same until that field is set again.
    ''' </summary>
    Public ReadOnly Property TSI_Total() As Single
        Get
            Return _TSI_Total
        End Get
    End Property

    Public ReadOnly Property Gosypol_Total() As Single
        Get
            Return _Gosypol_Total
        End Get
    End Property

    Public ReadOnly Property DHA_Total() As Single
        Get
            Return _DHA_Total
        End Get
    End Property

    Public ReadOnly Property EPA_Total() As Single
        Get
            Return _EPA_Total
        End Get
    End Property

    ''' <summary>
    ''' DPA_Total follows the same rule as TSI_Total: changing the DPA table leaves it unchanged.
    ''' </summary>
    Public ReadOnly Property DPA_Total() As Single
        Get
            Return _DPA_Total
        End Get
    End Property


End Class
