' Defines serializable property-bag types for a subscription licensing exchange: request shapes
' for activation, license checks and release, the matching response shapes, and a local record of
' the granted license. Each request type composes a clsDevice and a clsSoftware. Activation and
' license requests copy both through copy constructors, so each request owns its own instances.
' The release request copies the software but keeps the caller's device object. clsLicenseInfo
' keeps typed Integer and Boolean values and works out the days left from its expiration fields.
Imports System.Management
Imports System.Net.Mime.MediaTypeNames

<Serializable()> Public Class clsTimestamp
    Public Sub New()
    End Sub
    Public Property timestamp() As String
End Class

''' <summary>
''' Holds four strings. The constructor overloads differ only in whether the second fingerprint is
''' supplied, defaulted, or copied from another device.
''' </summary>
<Serializable()> Public Class clsDevice
    Public Sub New(ByVal fingerprint As String,
                   ByVal operating_system As String,
                   ByVal ram As String)
        Me.fingerprint = fingerprint
        ' Set to the literal text "null", not Nothing, so code that checks this property for
        ' Nothing will always see a value after this overload.
        Me.fingerprint2 = "null"
        Me.operating_system = operating_system
        Me.ram = ram
    End Sub
    Public Sub New(ByVal fingerprint As String,
                   ByVal fingerprint2 As String,
                   ByVal operating_system As String,
                   ByVal ram As String)
        Me.fingerprint = fingerprint
        Me.fingerprint2 = fingerprint2
        Me.operating_system = operating_system
        Me.ram = ram
    End Sub
    ''' <summary>
    ''' Copy constructor. The source must not be Nothing, because reading its members would raise
    ''' NullReferenceException. The copy holds only strings, which are immutable, so later changes
    ''' to the source's properties don't reach it.
    ''' </summary>
    Public Sub New(ByVal device As clsDevice)
        With device
            Me.fingerprint = .fingerprint
            Me.fingerprint2 = .fingerprint2
            Me.operating_system = .operating_system
            Me.ram = .ram
        End With
    End Sub
    Public Property fingerprint() As String
    Public Property fingerprint2() As String
    Public Property operating_system() As String
    Public Property ram() As String
End Class

<Serializable()> Public Class clsSoftware
    Public Sub New(ByVal name As String,
                   ByVal version As String)
        Me.name = name
        Me.version = version
    End Sub
    Public Sub New(ByVal software As clsSoftware)
        With software
            Me.name = .name
            Me.version = .version
        End With
    End Sub
    Public Property name() As String
    Public Property version() As String
End Class

<Serializable()> Public Class clsCompany
    Public Sub New()
    End Sub
    Public Property id() As String
    Public Property logo() As String
End Class

''' <summary>
''' Only the first overload can set fingerprint2, because it takes a whole device. The second builds
''' the device from loose values.
''' </summary>
<Serializable()> Public Class clsSubcription_Activation
    Public Sub New(ByVal timestamp As String,
                   ByVal signature As String,
                   ByVal subscription As String,
                   ByVal email As String,
                   ByVal device As clsDevice,
                   ByVal software As clsSoftware)
        Me.timestamp = timestamp
        Me.signature = signature
        Me.subscription = subscription
        Me.email = email
        ' Copying means later changes the caller makes to the passed device or software don't
        ' alter this request. Both arguments must be non-Nothing, or the copy constructors throw.
        Me.device = New clsDevice(device)
        Me.software = New clsSoftware(software)
    End Sub
    Public Sub New(ByVal timestamp As String,
                   ByVal signature As String,
                   ByVal subscription As String,
                   ByVal email As String,
                   ByVal fingerprint As String,
                   ByVal operating_system As String,
                   ByVal ram As String,
                   ByVal name As String,
                   ByVal version As String)
        Me.timestamp = timestamp
        Me.signature = signature
        Me.subscription = subscription
        Me.email = email
        ' Only one fingerprint is passed, so the three-argument clsDevice constructor gives this
        ' device fingerprint2 = "null".
        Me.device = New clsDevice(fingerprint, operating_system, ram)
        Me.software = New clsSoftware(name, version)
    End Sub
    Public Property timestamp() As String
    Public Property signature() As String
    Public Property subscription() As String
    Public Property email() As String
    Public Property device() As clsDevice
    Public Property software() As clsSoftware
End Class

<Serializable()> Public Class clsSubcription_License
    Public Sub New(ByVal timestamp As String,
                   ByVal signature As String,
                   ByVal license As String,
                   ByVal email As String,
                   ByVal device As clsDevice,
                   ByVal software As clsSoftware)
        Me.timestamp = timestamp
        Me.signature = signature
        Me.license = license
        Me.email = email
        ' Same ownership rule as the activation request: device and software are copied, and
        ' neither may be Nothing.
        Me.device = New clsDevice(device)
        Me.software = New clsSoftware(software)
    End Sub
    Public Property timestamp() As String
    Public Property signature() As String
    Public Property license() As String
    Public Property email() As String
    Public Property device() As clsDevice
    Public Property software() As clsSoftware
End Class

<Serializable()> Public Class clsSubscription_Release
    Public Sub New(ByVal timestamp As String,
                   ByVal signature As String,
                   ByVal license As String,
                   ByVal device As clsDevice,
                   ByVal software As clsSoftware)
        Me.timestamp = timestamp
        Me.signature = signature
        Me.license = license
        ' Unlike software, the device is stored by reference. Changes the caller makes to that
        ' object afterwards show through this request, and Nothing is accepted here without error.
        Me.device = device
        Me.software = New clsSoftware(software)
    End Sub
    Public Property timestamp() As String
    Public Property signature() As String
    Public Property license() As String
    Public Property device() As clsDevice
    Public Property software() As clsSoftware
End Class

<Serializable()> Public Class clsActivation_Response
    ''' <summary>
    ''' Only these four text fields get empty strings. The exp_* fields, remaining_licenses, both
    ''' optimizer flags and options stay Nothing until assigned.
    ''' </summary>
    Public Sub New()
        result = ""
        reason = ""
        subscription_type = ""
        license = ""
        company = Nothing
    End Sub
    Public Property result() As String
    Public Property reason() As String
    Public Property subscription_type() As String
    Public Property license() As String
    Public Property exp_month() As String
    Public Property exp_day() As String
    Public Property exp_year() As String
    Public Property remaining_licenses() As String
    Public Property has_advanced_optimizer() As String
    Public Property has_mix_optimizer() As String
    Public Property options() As String
    Public Property company() As clsCompany
    Public Overrides Function ToString() As String
        Dim s As String = ""
        s &= "result = " & result & vbCrLf
        s &= "reason = " & reason & vbCrLf
        s &= "subscription_type = " & subscription_type & vbCrLf
        s &= "license = " & license & vbCrLf
        s &= "exp_month = " & exp_month & vbCrLf
        s &= "exp_day = " & exp_day & vbCrLf
        s &= "exp_year = " & exp_year & vbCrLf
        s &= "remaining_licenses = " & remaining_licenses & vbCrLf
        s &= "has_advanced_optimizer = " & has_advanced_optimizer & vbCrLf
        s &= "has_mix_optimizer = " & has_mix_optimizer & vbCrLf
        ' company must be assigned before calling. The constructor leaves it Nothing, and reading
        ' .id would then throw. options is left out of the output.
        s &= "Company = " & company.id
        Return s
    End Function
End Class

<Serializable()> Public Class clsLicense_Response
    ''' <summary>
    ''' Same defaults as the activation response. current_version, options and the expiration and
    ''' flag fields stay Nothing.
    ''' </summary>
    Public Sub New()
        result = ""
        reason = ""
        subscription_type = ""
        company = Nothing
    End Sub
    Public Property result() As String
    Public Property reason() As String
    Public Property subscription_type() As String
    Public Property exp_month() As String
    Public Property exp_day() As String
    Public Property exp_year() As String
    Public Property has_advanced_optimizer() As String
    Public Property has_mix_optimizer() As String
    Public Property current_version() As String
    Public Property options() As String
    Public Property company() As clsCompany
End Class

''' <summary>
''' Has no defaults, so all three fields are Nothing until assigned.
''' </summary>
<Serializable()> Public Class clsSubscription_Release_Response
    Public Sub New()
    End Sub
    Public Property result() As String
    Public Property reason() As String
    Public Property remaining_licenses() As String
End Class


''' <summary>
''' Unlike the all-string response types, keeps expiration parts as Integer and the feature switches
''' as Boolean.
''' </summary>
<Serializable()> Public Class clsLicenseInfo
    Public Sub New()
    End Sub
    Public Property Fingerprint() As String
    Public Property License() As String
    Public Property Email() As String
    Public Property ExpMonth() As Integer
    Public Property ExpDay() As Integer
    Public Property ExpYear() As Integer
    Public Property Subscription_Type() As String
    Public Property Advanced_Optimizer() As Boolean
    Public Property Mix_Optimizer() As Boolean
    Public Property Options() As String
    Public Property Company() As clsCompany
    Public Property SheepGoats() As Boolean
    Public Property FeedPricingTool() As Boolean
    Public Property Mixes_AF_Opt() As Boolean

    Public ReadOnly Property NumLicenseDaysRemaining() As Integer
        Get
            ' ExpYear, ExpMonth and ExpDay must form a valid date, or the Date constructor throws.
            ' The default zeros of a new instance do throw. The +1 counts the expiration day
            ' itself. With Now at 10:00 on the expiration date, DateDiff against that date's
            ' midnight gives 0, so the property returns 1.
            Return DateDiff(DateInterval.Day, Now, New Date(ExpYear, ExpMonth, ExpDay)) + 1
        End Get
    End Property

    ''' <summary>
    ''' Booleans render as True or False. Company is not read here, so this works while Company is
    ''' Nothing. Options ends with a line break like every other entry.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim s As String = ""
        s &= "Fingerprint = " & Fingerprint & vbCrLf
        s &= "License = " & License & vbCrLf
        s &= "Email = " & Email & vbCrLf
        s &= "ExpMonth = " & ExpMonth & vbCrLf
        s &= "ExpDay = " & ExpDay & vbCrLf
        s &= "ExpYear = " & ExpYear & vbCrLf
        s &= "Subscription_Type = " & Subscription_Type & vbCrLf
        s &= "Advanced_Optimizer = " & Advanced_Optimizer & vbCrLf
        s &= "Mix_Optimizer = " & Mix_Optimizer & vbCrLf
        s &= "Options = " & Options & vbCrLf
        Return s
    End Function
End Class
