Imports System.IO
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json

''' <summary>
''' The subscription licence: the licence server's addresses (set in Main), the licence held on
''' this machine (dotProInfoPathName) and the calls to the server with the request and answer
''' classes of clsLicensing.vb. A licence counts only once the server has confirmed it: LicInfo is
''' set from the server's answer and is Nothing otherwise, so a stored file alone never passes,
''' and a server that can't be reached is a refusal.
''' </summary>
Module mod_Licensing

    Public IsStaging As Boolean = False
    Public URI_Timestamp As String = ""
    Public URI_Activate As String = ""
    Public URI_Release As String = ""
    Public URI_Licenses As String = ""
    Public URI_JALNENEX_Portal As String = ""

    ''' <summary>
    ''' The licence as last confirmed by the server in this session; Nothing without one.
    ''' </summary>
    Public LicInfo As clsLicenseInfo = Nothing

    ''' <summary>
    ''' The reason given by the server (or the connection failure) for the last refusal.
    ''' </summary>
    Public License_Server_Message As String = ""

    Private Const License_Server_Timeout As Integer = 15000

    ' The parts of the program the licence opens. Cattle are always open; the others follow the
    ' options of the licence confirmed by the server (Apply_License_Options).
    Public CattleEnabled As Boolean = True
    Public SheepGoats As Boolean = False
    Public Settings_File_Generator_Enabled As Boolean = False
    Public Import_Herd As Boolean = False
    Public Feed_Matching As Boolean = False
    Public LIC_DM_Pricing As Boolean = False
    Public Sheep_kp As Boolean = False
    Public Advanced_Optimizer As Boolean = False
    Public Mix_Optimizer As Boolean = False
    Public SpecAnalysisTool_AAlphaTek As Boolean = False
    Public SpecAnalysisTool_Fermenten_BioChlor As Boolean = False

    ''' <summary>
    ''' True when a network connection other than the loopback is up. Nothing is sent.
    ''' </summary>
    Public Function HaveInternetConnection() As Boolean
        Try
            Return My.Computer.Network.IsAvailable
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Removes the licence held on this machine; the program is then unlicensed.
    ''' </summary>
    Public Sub Delete_License_Info()
        LicInfo = Nothing
        Try
            If File.Exists(dotProInfoPathName) Then File.Delete(dotProInfoPathName)
        Catch ex As Exception When Log_Message(ex)
        Catch ex As Exception
        End Try
    End Sub

    Public Function Load_Stored_License() As clsLicenseInfo
        Try
            If Not File.Exists(dotProInfoPathName) Then Return Nothing
            Return JsonConvert.DeserializeObject(Of clsLicenseInfo)(File.ReadAllText(dotProInfoPathName))
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Sub Save_License_Info(ByVal Lic As clsLicenseInfo)
        Directory.CreateDirectory(Path.GetDirectoryName(dotProInfoPathName))
        File.WriteAllText(dotProInfoPathName, JsonConvert.SerializeObject(Lic))
    End Sub

    Public Function Get_Device() As clsDevice
        Dim Fingerprint As String = GetHash(Environment.MachineName & "|" & Environment.ProcessorCount & "|" & Environment.OSVersion.Platform.ToString)
        Dim Ram As String = ""
        Try
            Ram = CStr(My.Computer.Info.TotalPhysicalMemory)
        Catch ex As Exception
        End Try
        Return New clsDevice(Fingerprint, Environment.OSVersion.ToString, Ram)
    End Function

    Public Function Get_Software() As clsSoftware
        Return New clsSoftware("JALNENEX.Cattle.Professional", My.Application.Info.Version.ToString)
    End Function

    ''' <summary>
    ''' Asks the licence server to confirm the licence held on this machine. On a confirmation the
    ''' licence is updated from the answer, saved, put in LicInfo and its days remaining returned.
    ''' With no licence held, a refusal or no answer, LicInfo is Nothing and 0 is returned.
    ''' </summary>
    Public Function Confirm_License_With_Server() As Integer
        LicInfo = Nothing
        Dim Stored As clsLicenseInfo = Load_Stored_License()
        If IsNothing(Stored) OrElse Stored.License = "" Then
            License_Server_Message = RM.GetString("No license is held on this computer.")
            Return 0
        End If
        Try
            Dim Device As clsDevice = Get_Device()
            Dim Timestamp As String = Get_Server_Timestamp()
            Dim Request As New clsSubcription_License(Timestamp, Get_Signature(Timestamp, Stored.License, Device), Stored.License, Stored.Email, Device, Get_Software())
            Dim Answer As clsLicense_Response = Post_To_License_Server(Of clsLicense_Response)(URI_Licenses, Request)
            If Not Is_Success(Answer.result) Then
                License_Server_Message = Answer.reason
                Return 0
            End If
            With Stored
                .Fingerprint = Device.fingerprint
                .Subscription_Type = Answer.subscription_type
                .ExpMonth = CInt(Answer.exp_month)
                .ExpDay = CInt(Answer.exp_day)
                .ExpYear = CInt(Answer.exp_year)
                .Advanced_Optimizer = Is_True(Answer.has_advanced_optimizer)
                .Mix_Optimizer = Is_True(Answer.has_mix_optimizer)
                .Options = Answer.options
                .Company = Answer.company
            End With
            Apply_License_Options(Stored)
            Save_License_Info(Stored)
            LicInfo = Stored
            Return LicInfo.NumLicenseDaysRemaining
        Catch ex As Exception
            License_Server_Message = ex.Message
            LicInfo = Nothing
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Activates a subscription for this computer. On success the licence the server hands out is
    ''' saved and confirmed; the answer's reason (or the connection failure) is returned otherwise.
    ''' </summary>
    Public Function Activate_Subscription(ByVal Subscription As String, ByVal Email As String) As String
        Try
            Dim Device As clsDevice = Get_Device()
            Dim Timestamp As String = Get_Server_Timestamp()
            Dim Request As New clsSubcription_Activation(Timestamp, Get_Signature(Timestamp, Subscription, Device), Subscription, Email, Device, Get_Software())
            Dim Answer As clsActivation_Response = Post_To_License_Server(Of clsActivation_Response)(URI_Activate, Request)
            If Not Is_Success(Answer.result) Then Return Answer.reason
            Dim Lic As New clsLicenseInfo
            With Lic
                .Fingerprint = Device.fingerprint
                .License = Answer.license
                .Email = Email
                .Subscription_Type = Answer.subscription_type
                .ExpMonth = CInt(Answer.exp_month)
                .ExpDay = CInt(Answer.exp_day)
                .ExpYear = CInt(Answer.exp_year)
                .Advanced_Optimizer = Is_True(Answer.has_advanced_optimizer)
                .Mix_Optimizer = Is_True(Answer.has_mix_optimizer)
                .Options = Answer.options
                .Company = Answer.company
            End With
            Apply_License_Options(Lic)
            Save_License_Info(Lic)
            LicInfo = Lic
            Return "OK"
        Catch ex As Exception
            Return RM.GetString("A connection to the JALNENEX license server could not be made.") & "  (" & ex.Message & ")"
        End Try
    End Function

    ''' <summary>
    ''' Releases the licence from this computer so that it can be used on another one. Once the
    ''' server agrees, the licence held here is removed.
    ''' </summary>
    Public Function Release_License() As String
        If IsNothing(LicInfo) Then Return RM.GetString("No license is held on this computer.")
        Try
            Dim Device As clsDevice = Get_Device()
            Dim Timestamp As String = Get_Server_Timestamp()
            Dim Request As New clsSubscription_Release(Timestamp, Get_Signature(Timestamp, LicInfo.License, Device), LicInfo.License, Device, Get_Software())
            Dim Answer As clsSubscription_Release_Response = Post_To_License_Server(Of clsSubscription_Release_Response)(URI_Release, Request)
            If Not Is_Success(Answer.result) Then Return Answer.reason
            Delete_License_Info()
            Return "OK"
        Catch ex As Exception
            Return RM.GetString("A connection to the JALNENEX license server could not be made.") & "  (" & ex.Message & ")"
        End Try
    End Function

    ''' <summary>
    ''' Sets the licence's flags and the program's optional parts from the licence options, a list
    ''' of option names separated by commas (for example "SheepGoats, Import_Herd").
    ''' </summary>
    Private Sub Apply_License_Options(ByVal Lic As clsLicenseInfo)
        Dim Opts As New List(Of String)
        If Not IsNothing(Lic.Options) Then
            For Each Opt As String In Lic.Options.Split(New Char() {","c, ";"c}, StringSplitOptions.RemoveEmptyEntries)
                Opts.Add(Trim(Opt).ToUpper)
            Next
        End If
        Lic.SheepGoats = Opts.Contains("SHEEPGOATS")
        Lic.FeedPricingTool = Opts.Contains("FEEDPRICINGTOOL")
        Lic.Mixes_AF_Opt = Opts.Contains("MIXES_AF_OPT")
        SheepGoats = Lic.SheepGoats OrElse My.Settings.Sheep_and_Goats_Available
        Settings_File_Generator_Enabled = Opts.Contains("SETTINGS_FILE_GENERATOR") OrElse My.Settings.SFG_Access
        Import_Herd = Opts.Contains("IMPORT_HERD")
        Feed_Matching = Opts.Contains("FEED_MATCHING")
        LIC_DM_Pricing = Opts.Contains("DM_PRICING")
        Sheep_kp = Opts.Contains("SHEEP_KP")
        Advanced_Optimizer = Lic.Advanced_Optimizer
        Mix_Optimizer = Lic.Mix_Optimizer
        SpecAnalysisTool_AAlphaTek = Opts.Contains("AALPHATEK")
        SpecAnalysisTool_Fermenten_BioChlor = Opts.Contains("FERMENTEN_BIOCHLOR")
    End Sub

    Private Function Get_Server_Timestamp() As String
        Dim Request As HttpWebRequest = CType(WebRequest.Create(URI_Timestamp), HttpWebRequest)
        Request.Method = "GET"
        Request.Timeout = License_Server_Timeout
        Using Response As WebResponse = Request.GetResponse(), Reader As New StreamReader(Response.GetResponseStream())
            Return JsonConvert.DeserializeObject(Of clsTimestamp)(Reader.ReadToEnd()).timestamp
        End Using
    End Function

    Private Function Post_To_License_Server(Of T)(ByVal URI As String, ByVal Body As Object) As T
        Dim Data As Byte() = Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(Body))
        Dim Request As HttpWebRequest = CType(WebRequest.Create(URI), HttpWebRequest)
        Request.Method = "POST"
        Request.ContentType = "application/json"
        Request.Timeout = License_Server_Timeout
        Request.ContentLength = Data.Length
        Using Body_Stream As Stream = Request.GetRequestStream()
            Body_Stream.Write(Data, 0, Data.Length)
        End Using
        Using Response As WebResponse = Request.GetResponse(), Reader As New StreamReader(Response.GetResponseStream())
            Return JsonConvert.DeserializeObject(Of T)(Reader.ReadToEnd())
        End Using
    End Function

    Private Function Get_Signature(ByVal Timestamp As String, ByVal Code As String, ByVal Device As clsDevice) As String
        Return GetHash(Timestamp & Code & Device.fingerprint)
    End Function

    Private Function Is_Success(ByVal Result As String) As Boolean
        Return Not IsNothing(Result) AndAlso Result.ToLower = "success"
    End Function

    Private Function Is_True(ByVal Value As String) As Boolean
        Return Not IsNothing(Value) AndAlso (Value.ToLower = "true" OrElse Value = "1")
    End Function

End Module
