' Holds plain data records for a feeding report: composite feed amounts, fed, top-dressed and
' excluded feeds, milk production steps, and a farm summary. The three feeding-sheet feed classes
' take a feed ID and pass it to Get_Feed_ID_Factors, together with their Name, Source, SourceID
' and Mill_ID properties, before storing the amounts. clsCR_Farm copies its values from a clsFarm
' once, at construction. It keeps raw money figures in private fields and converts them with
' DisplayPerWeight or DisplayPerCWT on each getter read.
Option Explicit On

Public Class CR_Composite_Feed

    Public Property Name As String
    Public Property Source As String
    Public Property SourceID As String
    Public Property Mill_ID As String
    Public Property DMper As Single
    Public Property AFper As Single
    Public Property DMamt As Single
    Public Property AFamt As Single

    ''' <summary>
    ''' Stores each argument as given, with no range checks, so percentages and amounts keep
    ''' whatever scale the caller used.
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal Source As String, ByVal SourceID As String, ByVal Mill_ID As String, ByVal DMper As Single, ByVal AFper As Single, ByVal DMamt As Single, ByVal AFamt As Single)

        Me.Name = Name
        Me.Source = Source
        Me.SourceID = SourceID
        Me.Mill_ID = Mill_ID
        Me.DMper = DMper
        Me.AFper = AFper
        Me.DMamt = DMamt
        Me.AFamt = AFamt

    End Sub

End Class

Public Class CR_FeedingSheet_Feeds

    Public Property FeedID As String
    Public Property Name As String
    Public Property Source As String
    Public Property SourceID As String
    Public Property Mill_ID As String
    Public Property AsFed As Single
    Public Property perAF As Single
    Public Property DMFed As Single
    Public Property perDM As Single
    Public Property Fd_perDM As Single

    ''' <summary>
    ''' The descriptive fields are not parameters: only the ID and the five numeric figures are
    ''' passed in.
    ''' </summary>
    Public Sub New(ByVal Fd_ID As String, ByVal AsFed As Single, ByVal perAF As Single, ByVal DMFed As Single, ByVal perDM As Single, ByVal Fd_perDM As Single)

        FeedID = Fd_ID
        ' FeedID must be assigned before this call because it is the first argument; the numeric
        ' properties are set afterwards.
        Call Get_Feed_ID_Factors(FeedID, Name, Source, SourceID, Mill_ID)
        Me.AsFed = AsFed
        Me.perAF = perAF
        Me.DMFed = DMFed
        Me.perDM = perDM
        Me.Fd_perDM = Fd_perDM

    End Sub

End Class

Public Class CR_FeedingSheet_Topdress_Feeds

    Public Property FeedID As String
    Public Property Name As String
    Public Property Source As String
    Public Property SourceID As String
    Public Property Mill_ID As String
    Public Property DMFed As Single
    Public Property AsFed As Single

    Public Sub New(ByVal Fd_ID As String, ByVal DMFed As Single, ByVal AsFed As Single)

        FeedID = Fd_ID
        ' This is the same ID-driven call as in the fed-feed record, but this record keeps only
        ' the dry-matter and as-fed amounts.
        Call Get_Feed_ID_Factors(FeedID, Name, Source, SourceID, Mill_ID)
        Me.DMFed = DMFed
        Me.AsFed = AsFed

    End Sub

End Class

Public Class CR_FeedingSheet_Excluded_Feeds

    Public Property FeedID As String
    Public Property Name As String
    Public Property Source As String
    Public Property SourceID As String
    Public Property Mill_ID As String
    Public Property DMFed As Single
    Public Property AsFed As Single

    Public Sub New(ByVal Fd_ID As String, ByVal DMFed As Single, ByVal AsFed As Single)

        FeedID = Fd_ID
        ' This record has the same fields and steps as the top-dress record; only the type
        ' differs.
        Call Get_Feed_ID_Factors(FeedID, Name, Source, SourceID, Mill_ID)
        Me.DMFed = DMFed
        Me.AsFed = AsFed

    End Sub

End Class

Public Class CR_Milk_Steps

    Public Property Milk_Production As Single
    Public Property ME_Based As Single
    Public Property MP_Based As Single
    Public Property Min_Amount As Single
    Public Property Max_Amount As Single

    ''' <summary>
    ''' All five figures are stored unchanged, and no relation between Min_Amount and Max_Amount is
    ''' enforced here.
    ''' </summary>
    Public Sub New(ByVal Milk_Production As Single, ByVal ME_Based As Single, ByVal MP_Based As Single, ByVal Min_Amount As Single, ByVal Max_Amount As Single)

        Me.Milk_Production = Milk_Production
        Me.ME_Based = ME_Based
        Me.MP_Based = MP_Based
        Me.Min_Amount = Min_Amount
        Me.Max_Amount = Max_Amount

    End Sub

End Class

Public Class clsCR_Farm

    Public Property Name As String
    Public Property ProgramVersion As String
    Public Property CreationDate As Date
    Public Property FarmType As String
    Public Property OwnerName As String
    Public Property ContactName As String
    Public Property Address As String
    Public Property City As String
    Public Property State As String
    Public Property Zip As String
    Public Property Country As String
    Public Property Phone As String
    Public Property Phone2 As String
    Public Property CellPhone As String
    Public Property Fax As String
    Public Property Email As String
    Public Property Comments As String
    Public Property HerdCode As String
    Public Property RAC As String
    Public Property Formulator As String
    Public Property RollingHerdAverage As Single
    Public Property UseMilkComponentPricing As Boolean
    ''' <summary>
    ''' This is the raw stored price; the public getter never returns it directly but passes it
    ''' through DisplayPerWeight on every read.
    ''' </summary>
    Private _NetMilkPrice As Single
    Public Property NetMilkPrice As Single
        Set(value As Single)
            _NetMilkPrice = value
        End Set
        Get
            Return DisplayPerWeight(_NetMilkPrice)
        End Get
    End Property
    ''' <summary>
    ''' Scales the raw price by 100 before conversion, so a stored 0.35 is passed to
    ''' DisplayPerWeight as 35.
    ''' </summary>
    Public ReadOnly Property NetMilkPrice_Minor As Single
        Get
            Return DisplayPerWeight(_NetMilkPrice * 100)
        End Get
    End Property

    ''' <summary>
    ''' Uses DisplayPerCWT instead of DisplayPerWeight on the same raw field, so the three net milk
    ''' price getters can each return a different number.
    ''' </summary>
    Public ReadOnly Property NetMilkPrice_cwt As Single
        Get
            Return DisplayPerCWT(_NetMilkPrice)
        End Get
    End Property
    ''' <summary>
    ''' The protein, fat, other-solids, premium, deduction and animal-value properties follow the
    ''' same pattern: the setter stores the value as given, and the getter converts it with
    ''' DisplayPerWeight.
    ''' </summary>
    Private _ProteinPrice As Single
    Public Property ProteinPrice As Single
        Set(value As Single)
            _ProteinPrice = value
        End Set
        Get
            Return DisplayPerWeight(_ProteinPrice)
        End Get
    End Property
    Private _FatPrice As Single
    Public Property FatPrice As Single
        Set(value As Single)
            _FatPrice = value
        End Set
        Get
            Return DisplayPerWeight(_FatPrice)
        End Get
    End Property
    Private _OtherSolidsPrice As Single
    Public Property OtherSolidsPrice As Single
        Set(value As Single)
            _OtherSolidsPrice = value
        End Set
        Get
            Return DisplayPerWeight(_OtherSolidsPrice)
        End Get
    End Property
    Private _TotalPremiums As Single
    Public Property TotalPremiums As Single
        Set(value As Single)
            _TotalPremiums = value
        End Set
        Get
            Return DisplayPerWeight(_TotalPremiums)
        End Get
    End Property
    Private _TotalDeductions As Single
    Public Property TotalDeductions As Single
        Set(value As Single)
            _TotalDeductions = value
        End Set
        Get
            Return DisplayPerWeight(_TotalDeductions)
        End Get
    End Property
    ''' <summary>
    ''' Unlike the money properties around it, ppd is returned exactly as stored.
    ''' </summary>
    Public Property ppd As Single
    Private _NetAnimalValue As Single
    Public Property NetAnimalValue As Single
        Set(value As Single)
            _NetAnimalValue = value
        End Set
        Get
            Return DisplayPerWeight(_NetAnimalValue)
        End Get

    End Property
    ''' <summary>
    ''' Each assignment goes through this class's setters, so the private fields hold whatever
    ''' clsFarm's getters return at this moment. Later changes to Farm are not seen here.
    ''' </summary>
    Public Sub New(Farm As clsFarm)

        With Farm
            Name = .Name
            ProgramVersion = .ProgramVersion
            CreationDate = .CreationDate
            FarmType = .FarmType
            OwnerName = .OwnerName
            ContactName = .ContactName
            Address = .Address
            City = .City
            State = .State
            Zip = .Zip
            Country = .Country
            Phone = .Phone
            Phone2 = .Phone2
            CellPhone = .CellPhone
            Fax = .Fax
            Email = .Email
            Comments = .Comments
            HerdCode = .HerdCode
            RAC = .RAC
            Formulator = .Formulator
            RollingHerdAverage = .RollingHerdAverage
            UseMilkComponentPricing = .UseMilkComponentPricing
            ' Reading NetMilkPrice back from this object applies DisplayPerWeight to the copied
            ' value, not to clsFarm's original field.
            NetMilkPrice = .NetMilkPrice
            ProteinPrice = .ProteinPrice
            FatPrice = .FatPrice
            OtherSolidsPrice = .OtherSolidsPrice
            TotalPremiums = .TotalPremiums
            TotalDeductions = .TotalDeductions
            ppd = .ppd
            NetAnimalValue = .NetAnimalValue
        End With

    End Sub

End Class
