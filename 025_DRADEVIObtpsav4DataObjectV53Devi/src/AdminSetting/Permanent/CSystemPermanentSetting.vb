' Holds the persistent system section of the admin settings: a nested device name/location object,
' a key mode text and an on/off text for the integration management option. Copy and Equals walk
' the same three properties. The XmlIgnore'd IsIntegrationManagementAuth gives a Boolean view over
' the stored "On"/"Off" text.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' CSystemPermanentSettingクラス
    ''' </summary>
    Public Class CSystemPermanentSetting
        Private myDeviceNameAddrSetting As New CDeviceNameAddrSetting
        ''' <summary>
        ''' KeyMode starts empty rather than as one of the KEYMODE_ constants below, and its setter
        ''' accepts any text.
        ''' </summary>
        Private myKeyMode As String = ""
        ''' <summary>
        ''' Defaults to "Off", so a new instance reads false from IsIntegrationManagementAuth.
        ''' </summary>
        Private myIntegrationManagementAuth As String = COMMON_OFF

        'キーモード
        Public Const KEYMODE_NONE As String = "None"
        Public Const KEYMODE_KEY_COUNTER As String = "KeyCounter"
        Public Const KEYMODE_ADMIN_MACHINE As String = "AdminMachine"
        Public Const KEYMODE_VENDOR As String = "Vendor"
        Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM"
        Public Const KEYMODE_VENDOR_KM As String = "VendorKM"
        Public Const KEYMODE_PAGEACCESS As String = "PageAccess"
        Public Const KEYMODE_KEY_COUNTER_IFVENDOR As String = "KeyCounterIFVendor"

        'ON/OFF
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' These constants repeat the On/Off text of CSecurity but are separate members of this
        ''' class.
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

        'デバイス名/デバイス設置場所
        ''' <summary>
        ''' デバイス名/デバイス設置場所
        ''' </summary>
        ''' <value>DeviceNameAddrSettingプロパティへのセット値</value>
        ''' <returns>DeviceNameAddrSettingプロパティ</returns>
        Public Property DeviceNameAddrSetting As CDeviceNameAddrSetting
            Get
                Return myDeviceNameAddrSetting
            End Get
            Set(ByVal value As CDeviceNameAddrSetting)
                myDeviceNameAddrSetting = value
            End Set
        End Property
        'キーモード
        ''' <summary>
        ''' キーモード
        ''' </summary>
        ''' <value>KeyModeプロパティへのセット値</value>
        ''' <returns>KeyModeプロパティ</returns>
        Public Property KeyMode As String
            Get
                Return myKeyMode
            End Get
            Set(ByVal value As String)
                myKeyMode = value
            End Set
        End Property
        '機器管理連携機能の設定
        ''' <summary>
        ''' 機器管理連携機能の設定
        ''' </summary>
        ''' <value>IntegrationManagementAuthプロパティへのセット値</value>
        ''' <returns>IntegrationManagementAuthプロパティ</returns>
        Public Property IntegrationManagementAuth As String
            Get
                Return myIntegrationManagementAuth
            End Get
            Set(ByVal value As String)
                myIntegrationManagementAuth = value
            End Set
        End Property

        ''' <summary>
        '''  インスタンスをコピーする
        ''' </summary>
        Public Function Copy() As CSystemPermanentSetting
            Dim info As New CSystemPermanentSetting
            With info
                ' The nested device name object goes through its own Copy, and a Nothing value
                ' there throws NullReferenceException. The two strings are assigned directly,
                ' since strings are immutable.
                .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy()
                .KeyMode = Me.KeyMode
                .IntegrationManagementAuth = Me.IntegrationManagementAuth
            End With
            Return info
        End Function

        ''' <summary>
        '''  インスタンスが等しいかどうか確認する
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
            With objInfo
                ' Stops at the first mismatch. A Nothing argument, or a Nothing KeyMode on this
                ' instance, throws NullReferenceException, and string comparison is ordinal and
                ' case-sensitive. As an Overloads member, it is used only when the argument is
                ' typed as CSystemPermanentSetting.
                If Not DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) Then Return False
                If Not KeyMode.Equals(.KeyMode) Then Return False
                If Not IntegrationManagementAuth.Equals(.IntegrationManagementAuth) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' 機器管理連携機能の設定がONのときtrueを返す。
        ''' 機器管理連携機能の設定がnullまたは空文字だった場合、Off(false)を補正してから値を返す
        ''' </summary>
        ''' <value>IsIntegrationManagementAuthプロパティへのセット値</value>
        ''' <returns>IsIntegrationManagementAuthプロパティ</returns>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsIntegrationManagementAuth As Boolean
            Get
                ' Reading rewrites Nothing or empty to "Off" in the field, which changes what
                ' IntegrationManagementAuth returns and what Equals sees afterwards.
                If String.IsNullOrEmpty(myIntegrationManagementAuth) Then
                    myIntegrationManagementAuth = COMMON_OFF
                End If
                If myIntegrationManagementAuth.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores only "On" or "Off", so a value set through it always passes
                ' the getter's test.
                If value Then
                    myIntegrationManagementAuth = COMMON_ON
                Else
                    myIntegrationManagementAuth = COMMON_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
