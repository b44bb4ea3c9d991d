' Holds water sources and their dated mineral analyses. clsWaterSource names a source, keeps a
' list of clsWaterSource_Sample objects, and can pick the newest one by date. Each sample stores
' raw mineral readings plus total dissolved solids (TDS). Its read-only properties express each
' mineral relative to TDS, as a percentage or in ppm, and recompute on every read. Every such
' property divides by TDS, so a sample's TDS must be above zero for those values to be finite.
Option Explicit On

''' <summary>
''' Stores data from a water source.
''' </summary>
''' <remarks></remarks>
Public Class clsWaterSource
    ''' <summary>
    ''' Name of the water source, i.e. "Water Well"
    ''' </summary>
    ''' <remarks></remarks>
    Public Name As String
    ''' <summary>
    ''' List of water samples.
    ''' </summary>
    ''' <remarks></remarks>
    Public Samples As List(Of clsWaterSource_Sample)


    ''' <summary>
    ''' Starts with an empty sample list, so Get_Latest_Sample and callers can use it without a null
    ''' check.
    ''' </summary>
    Public Sub New(ByVal Name As String)
        Me.Name = Name
        Me.Samples = New List(Of clsWaterSource_Sample)

    End Sub

    ''' <summary>
    ''' Takes the source name from the sample and stores that same sample object, not a copy, so
    ''' later edits through either reference are seen by both.
    ''' </summary>
    Public Sub New(ByVal Sample As clsWaterSource_Sample)
        Name = Sample.Name
        Me.Samples = New List(Of clsWaterSource_Sample)
        Samples.Add(Sample)
    End Sub

    ''' <summary>
    ''' Each incoming sample is copied through the sample copy constructor, so the new source and
    ''' the caller's list share no sample objects. A Nothing list throws at the Count check.
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal Samples As List(Of clsWaterSource_Sample))
        Me.Name = Name
        Me.Samples = New List(Of clsWaterSource_Sample)
        If Samples.Count > 0 Then
            For i As Integer = 0 To Samples.Count - 1
                Me.Samples.Add(New clsWaterSource_Sample(Samples(i)))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns the sample with the newest date
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Get_Latest_Sample() As clsWaterSource_Sample
        ' An empty list gives Nothing, and a single sample is returned whatever its date.
        If Samples.Count = 0 Then
            Return Nothing
        ElseIf Samples.Count = 1 Then
            Return Samples(0)
        Else
            ' Only dates strictly later than 1 Jan 1900 can win. The strict comparison keeps the
            ' first of equal dates: dates 2010, 2012, 2012 pick index 1.
            Dim Latest As Date = New Date(1900, 1, 1)
            Dim index As Integer = -1
            For i As Integer = 0 To Samples.Count - 1
                If Samples(i).SampleDate > Latest Then
                    Latest = Samples(i).SampleDate
                    index = i
                End If
            Next

            ' index stays -1 when no sample is dated after 1 Jan 1900, for example when all are
            ' left at the default Date value, so Nothing is returned.
            If index >= 0 Then
                Return Samples(index)

            Else
                'returns nothing if bad date
                Return Nothing
            End If

        End If
    End Function

End Class


''' <summary>
''' One dated analysis. The mineral fields hold raw readings, and TDS is the divisor for every
''' derived property.
''' </summary>
Public Class clsWaterSource_Sample
    ''' <summary>
    ''' Name of the water source, i.e. "Water Well"
    ''' </summary>
    ''' <remarks></remarks>
    Public Name As String
    Public SampleDate As Date
    ''' <remarks>Chloride</remarks>
    Public Cl As Single
    ''' <remarks>Sulfur</remarks>
    Public S As Single
    ''' <remarks>Calcium (ppm)</remarks>
    Public Ca As Single
    ''' <remarks>Magnesium (ppm)</remarks>
    Public Mg As Single
    ''' <remarks>Sodium</remarks>
    Public Na As Single
    ''' <remarks>Potassium (ppm)</remarks>
    Public K As Single
    ''' <remarks>Iron (ppm)</remarks>
    Public Fe As Single
    ''' <remarks>Zinc  (ppm)</remarks>
    Public Zn As Single
    ''' <remarks>Copper (ppm)</remarks>
    Public Cu As Single
    ''' <remarks>Manganese (ppm)</remarks>
    Public Mn As Single
    ''' <remarks>Molybdenum (ppm)</remarks>
    Public Mo As Single
    ''' <summary>
    ''' Total Dissolved Solids, used to add DM to animal's diet
    ''' </summary>
    ''' <remarks></remarks>
    Public TDS As Single

#Region "Public Properties"
    ''' <summary>
    ''' Percent of TDS: Cl = 50 with TDS = 500 gives 50 / 500 * 100 = 10. With TDS = 0, Single
    ''' division yields Infinity or NaN rather than an exception.
    ''' </summary>
    Public ReadOnly Property Cl_perDM As Single
        Get
            Return Cl / TDS * 100
        End Get
    End Property
    Public ReadOnly Property S_perDM As Single
        Get
            Return S / TDS * 100
        End Get
    End Property
    Public ReadOnly Property Ca_perDM As Single
        Get
            Return Ca / TDS * 100
        End Get
    End Property
    Public ReadOnly Property Mg_perDM As Single
        Get
            Return Mg / TDS * 100
        End Get
    End Property
    Public ReadOnly Property Na_perDM As Single
        Get
            Return Na / TDS * 100
        End Get
    End Property
    Public ReadOnly Property K_perDM As Single
        Get
            Return K / TDS * 100
        End Get
    End Property
    ''' <summary>
    ''' Parts per million of TDS: Fe = 0.2 with TDS = 500 gives 0.2 / 500 * 1000000 = 400.
    ''' </summary>
    Public ReadOnly Property Fe_ppm As Single
        Get
            Return Fe / TDS * 1000000
        End Get
    End Property
    Public ReadOnly Property Zn_ppm As Single
        Get
            Return Zn / TDS * 1000000
        End Get
    End Property
    Public ReadOnly Property Cu_ppm As Single
        Get
            Return Cu / TDS * 1000000
        End Get
    End Property
    Public ReadOnly Property Mn_ppm As Single
        Get
            Return Mn / TDS * 1000000
        End Get
    End Property
    Public ReadOnly Property Mo_ppm As Single
        Get
            Return Mo / TDS * 1000000
        End Get
    End Property
    ''' <summary>
    ''' Scales TDS down by 10000, so TDS = 500 gives 0.05.
    ''' </summary>
    Public ReadOnly Property DM As Single
        Get
            Return TDS / 1000 / 10
        End Get
    End Property

#End Region



    Public Sub New(ByVal Name As String, ByVal SampleDate As Date)
        Me.Name = Name
        Me.SampleDate = SampleDate
        'TDS measurement needs to be above zero to avoid divide by zero errors
        Cl = 0
        ' With these defaults every percent and ppm property returns 0, and DM returns 0.000001.
        S = 0
        Ca = 0
        Mg = 0
        Na = 0
        K = 0
        Fe = 0
        Zn = 0
        Cu = 0
        Mn = 0
        Mo = 0
        TDS = 0.01
    End Sub

    Public Sub New(ByVal Name As String,
                   ByVal SampleDate As Date,
                   ByVal Cl As Single,
                   ByVal S As Single,
                   ByVal Ca As Single,
                   ByVal Mg As Single,
                   ByVal Na As Single,
                   ByVal K As Single,
                   ByVal Fe As Single,
                   ByVal Zn As Single,
                   ByVal Cu As Single,
                   ByVal Mn As Single,
                   ByVal Mo As Single,
                   ByVal TDS As Single)
        ' Values are stored as given; nothing here checks that TDS is above zero.
        Me.Name = Name
        Me.SampleDate = SampleDate
        Me.Cl = Cl
        Me.S = S
        Me.Ca = Ca
        Me.Mg = Mg
        Me.Na = Na
        Me.K = K
        Me.Fe = Fe
        Me.Zn = Zn
        Me.Cu = Cu
        Me.Mn = Mn
        Me.Mo = Mo
        Me.TDS = TDS
    End Sub

    ''' <summary>
    ''' Field-by-field copy, so the new sample can be changed without touching WS.
    ''' </summary>
    Public Sub New(ByVal WS As clsWaterSource_Sample)
        With WS
            Name = .Name
            SampleDate = .SampleDate
            Cl = .Cl
            S = .S
            Ca = .Ca
            Mg = .Mg
            Na = .Na
            K = .K
            Fe = .Fe
            Zn = .Zn
            Cu = .Cu
            Mn = .Mn
            Mo = .Mo
            TDS = .TDS
        End With
    End Sub

    ''' <summary>
    ''' Create copy of water sample but with different date.
    ''' </summary>
    ''' <param name="WS"></param>
    ''' <param name="newDate"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal WS As clsWaterSource_Sample, ByVal newDate As Date)
        With WS
            Name = .Name
            SampleDate = newDate
            Cl = .Cl
            S = .S
            Ca = .Ca
            Mg = .Mg
            Na = .Na
            K = .K
            Fe = .Fe
            Zn = .Zn
            Cu = .Cu
            Mn = .Mn
            Mo = .Mo
            TDS = .TDS
        End With
    End Sub

End Class
