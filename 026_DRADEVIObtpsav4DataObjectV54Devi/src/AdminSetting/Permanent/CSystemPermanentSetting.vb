' Holds the persistent system settings: a nested device name and address object, a key mode
' string, and an On/Off switch. The constructor fills all three so that Copy, which calls the
' nested Copy, and Equals, which calls Equals on each property, find no Nothing.
' IsIntegrationManagementAuth gives a Boolean view of the switch that XmlSerializer skips.
Namespace AdminSetting.Permanent

    Public Class CSystemPermanentSetting

        ''' <summary>
        ''' The constructor stores an empty KeyMode rather than KEYMODE_NONE, so a new instance
        ''' matches none of these values until one is assigned.
        ''' </summary>
        Public Const KEYMODE_NONE As String = "None"
        Public Const KEYMODE_KEY_COUNTER As String = "KeyCounter"
        Public Const KEYMODE_ADMIN_MACHINE As String = "AdminMachine"
        Public Const KEYMODE_VENDOR As String = "Vendor"
        Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM"
        Public Const KEYMODE_VENDOR_KM As String = "VendorKM"
        Public Const KEYMODE_PAGEACCESS As String = "PageAccess"
        Public Const KEYMODE_KEY_COUNTER_IFVENDOR As String = "KeyCounterIFVendor"

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Private myDeviceNameAddrSetting As Parameter.CDeviceNameAddrSetting '機器名設定
        Private myKeyMode As String

        'PSとUGAの管理権限の内部切り替え設定
        Private myIntegrationManagementAuth As String

        Public Property DeviceNameAddrSetting() As Parameter.CDeviceNameAddrSetting
            Get
                Return myDeviceNameAddrSetting
            End Get
            Set(ByVal Value As Parameter.CDeviceNameAddrSetting)
                myDeviceNameAddrSetting = Value
            End Set
        End Property

        Public Property KeyMode() As String
            Get
                Return myKeyMode
            End Get
            Set(ByVal Value As String)
                myKeyMode = Value
            End Set
        End Property

        Public Property IntegrationManagementAuth() As String
            Get
                Return myIntegrationManagementAuth
            End Get
            Set(ByVal Value As String)
                myIntegrationManagementAuth = Value
            End Set
        End Property

        ''' <summary>
        ''' The nested object is created here so that Copy and Equals never call a method on
        ''' Nothing.
        ''' </summary>
        Public Sub New()
            Me.myDeviceNameAddrSetting = New Parameter.CDeviceNameAddrSetting
            Me.myKeyMode = ""
            '独自追加
            Me.myIntegrationManagementAuth = COMMON_OFF
            '独自追加
        End Sub

        ''' <summary>
        ''' KeyMode and IntegrationManagementAuth are strings and are copied as references. The
        ''' nested setting is replaced by the result of its own Copy.
        ''' </summary>
        Function Copy() As CSystemPermanentSetting
            Dim objInfo As New CSystemPermanentSetting
            With objInfo
                .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy
                .KeyMode = Me.KeyMode
                .IntegrationManagementAuth = Me.IntegrationManagementAuth
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Stops at the first property that differs. KeyMode uses ordinal, case-sensitive
        ''' String.Equals, and a Nothing argument raises NullReferenceException.
        ''' </summary>
        Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
            With objInfo
                If Not Me.DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) Then
                    Return (False)
                End If
                If Not Me.KeyMode.Equals(.KeyMode) Then
                    Return (False)
                End If
                '独自追加
                If Not Me.IntegrationManagementAuth.Equals(.IntegrationManagementAuth) Then
                    Return (False)
                End If
                '独自追加
            End With
            Return (True)
        End Function

        <Xml.Serialization.XmlIgnore()> Public Property IsIntegrationManagementAuth() As Boolean
            Get
                ' Reading rewrites a Nothing or empty field to COMMON_OFF, so after one read the
                ' field holds "Off" and Equals then compares that text.
                If (String.IsNullOrEmpty(Me.myIntegrationManagementAuth)) Then
                    Me.myIntegrationManagementAuth = COMMON_OFF
                End If

                If (Me.myIntegrationManagementAuth.Equals(COMMON_ON)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal Value As Boolean)
                If (Value = True) Then
                    Me.myIntegrationManagementAuth = COMMON_ON
                Else
                    Me.myIntegrationManagementAuth = COMMON_OFF
                End If
            End Set
        End Property


    End Class


End Namespace
