Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property DG_Default_RO_Template() As String
            Get
                Return CType(Me("DG_Default_RO_Template"),String)
            End Get
            Set
                Me("DG_Default_RO_Template") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property GG_Default_RO_Template() As String
            Get
                Return CType(Me("GG_Default_RO_Template"),String)
            End Get
            Set
                Me("GG_Default_RO_Template") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property frmRobotPelletName() As String
            Get
                Return CType(Me("frmRobotPelletName"),String)
            End Get
            Set
                Me("frmRobotPelletName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmRobotLocation() As Global.System.Drawing.Point
            Get
                Dim e As Object = CType(Me("frmRobotLocation"),Object)
                If (e Is Nothing) Then
                    Return CType(New Global.System.Drawing.Point(),Global.System.Drawing.Point)
                End If
                Return CType(e,Global.System.Drawing.Point)
            End Get
            Set
                Me("frmRobotLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmRobotSize() As Global.System.Drawing.Size
            Get
                Dim e As Object = CType(Me("frmRobotSize"),Object)
                If (e Is Nothing) Then
                    Return CType(New Global.System.Drawing.Size(),Global.System.Drawing.Size)
                End If
                Return CType(e,Global.System.Drawing.Size)
            End Get
            Set
                Me("frmRobotSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property frmRobotOutputRowHeaderWidth() As Integer
            Get
                Return CType(Me("frmRobotOutputRowHeaderWidth"),Integer)
            End Get
            Set
                Me("frmRobotOutputRowHeaderWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property frmFeedMatchingDirectoryFarmFeeds() As String
            Get
                Return CType(Me("frmFeedMatchingDirectoryFarmFeeds"),String)
            End Get
            Set
                Me("frmFeedMatchingDirectoryFarmFeeds") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property UseDMPricing() As Boolean
            Get
                Return CType(Me("UseDMPricing"),Boolean)
            End Get
            Set
                Me("UseDMPricing") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.JALNENEX.Cattle.Professional.My.MySettings
            Get
                Return Global.JALNENEX.Cattle.Professional.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
