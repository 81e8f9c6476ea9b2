' Stores the permanent system-wide settings: a nested CDeviceNameAddrSetting, a key mode kept as
' free text, and an integration management authentication flag kept as On or Off text. All three
' fields are filled by the constructor. Copy returns a separate instance holding its own copy of
' the nested setting, and Equals checks the three members one after another.
' IsIntegrationManagementAuth maps the text to a Boolean, is left out of XML serialization, and on
' read replaces empty or missing text with Off, which Equals relies on.
Namespace AdminSetting.Permanent

    Public Class CSystemPermanentSetting
        Private myDeviceNameAddrSetting As Parameter.CDeviceNameAddrSetting
        Private myKeyMode As String

        Private myIntegrationManagementAuth As String

        ' for Check value
        Public Const KEYMODE_NONE As String = "None"
        Public Const KEYMODE_KEY_COUNTER As String = "KeyCounter"
        Public Const KEYMODE_ADMIN_MACHINE As String = "AdminMachine"
        Public Const KEYMODE_VENDOR As String = "Vendor"
        Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM"
        Public Const KEYMODE_VENDOR_KM As String = "VendorKM"
        Public Const KEYMODE_PAGEACCESS As String = "PageAccess"
        Public Const KEYMODE_KEY_COUNTER_IFVENDOR As String = "KeyCounterIFVendor"
        ''' <summary>
        ''' The Boolean view writes only On and Off. Any other stored text, for example on in lower
        ''' case, reads as false.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property DeviceNameAddrSetting() As Parameter.CDeviceNameAddrSetting
            Set(ByVal value As Parameter.CDeviceNameAddrSetting)
                Me.myDeviceNameAddrSetting = value
            End Set
            Get
                Return Me.myDeviceNameAddrSetting
            End Get
        End Property

        Public Property KeyMode() As String
            Set(ByVal value As String)
                Me.myKeyMode = value
            End Set
            Get
                Return Me.myKeyMode
            End Get
        End Property

        Public Property IntegrationManagementAuth() As String
            Set(ByVal value As String)
                Me.myIntegrationManagementAuth = value
            End Set
            Get
                Return Me.myIntegrationManagementAuth
            End Get
        End Property

        ''' <summary>
        ''' Constructer
        ''' </summary>
        Public Sub New()
            Me.myDeviceNameAddrSetting = New Parameter.CDeviceNameAddrSetting
            ' KeyMode begins empty, which is none of the KEYMODE constants, including
            ' KEYMODE_NONE; the class never checks a value against them.
            Me.myKeyMode = ""
            Me.myIntegrationManagementAuth = COMMON_OFF
        End Sub

        ''' <summary>
        ''' deep copy
        ''' </summary>
        Public Function Copy() As CSystemPermanentSetting
            Dim bufCSystemPermanentSetting As New CSystemPermanentSetting
            With bufCSystemPermanentSetting
                ' The nested object is duplicated with its own Copy; the strings are shared
                ' because .NET strings are immutable.
                .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy
                .KeyMode = Me.KeyMode
                .IntegrationManagementAuth = Me.IntegrationManagementAuth
            End With
            Return bufCSystemPermanentSetting
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
            With objInfo
                If Me.DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) = False Then Return False
                If Me.KeyMode.Equals(.KeyMode) = False Then Return False
                ' Reading IsIntegrationManagementAuth on both instances first rewrites Nothing or
                ' empty text to Off, so the string Equals after OrElse never meets Nothing. For
                ' example, empty against Off reads false on both sides, both become Off, and the
                ' result is equal. Off against off also reads false on both sides but fails the
                ' second test.
                If Me.IsIntegrationManagementAuth <> .IsIntegrationManagementAuth OrElse Me.IntegrationManagementAuth.Equals(.IntegrationManagementAuth) = False Then Return False
            End With
            Return True
        End Function
        ''' <summary>
        ''' 統合管理サーバー認証を許可するか？
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsIntegrationManagementAuth() As Boolean
            Set(ByVal value As Boolean)
                ' The setter always leaves exactly On or Off, whatever was stored before.
                If value = True Then
                    Me.myIntegrationManagementAuth = COMMON_ON
                Else
                    Me.myIntegrationManagementAuth = COMMON_OFF
                End If
            End Set
            Get
                ' Reading this getter changes state: it stores a missing or empty value as Off.
                If String.IsNullOrEmpty(Me.myIntegrationManagementAuth) = True Then
                    Me.myIntegrationManagementAuth = COMMON_OFF
                End If
                ' The ordinal, case-sensitive comparison makes only exactly On true.
                If Me.myIntegrationManagementAuth.Equals(COMMON_ON) = True Then Return True
                Return False
            End Get
        End Property

    End Class
End Namespace
