' Holds the device name/address parameters, a key mode and an integration-management
' authentication switch, with Copy and Equals over these three values. IntegrationManagementAuth
' is stored as On/Off text. IsIntegrationManagementAuth is an XmlIgnore Boolean view over that
' text, and reading it rewrites Nothing or empty to Off.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
Public Class CSystemPermanentSetting
    Private myDeviceNameAddrSetting As New Parameter.CDeviceNameAddrSetting
    ''' <summary>
    ''' Starts empty, which matches none of the KEYMODE constants below.
    ''' </summary>
    Private myKeyMode As String = ""
    Public Const KEYMODE_NONE As String = "None"
    Public Const KEYMODE_KEY_COUNTER As String = "KeyCounter"
    Public Const KEYMODE_ADMIN_MACHINE As String = "AdminMachine"
    Public Const KEYMODE_VENDOR As String = "Vendor"
    Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM"
    Public Const KEYMODE_VENDOR_KM As String = "VendorKM"
    Public Const KEYMODE_PAGEACCESS As String = "PageAccess"
    Public Const KEYMODE_KEY_COUNTER_IFVENDOR As String = "KeyCounterIFVendor"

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

    ''' <summary>
    ''' Uses COMMON_OFF, which is declared at the end of the class. Constants may be referenced
    ''' before their declaration.
    ''' </summary>
    Private myIntegrationManagementAuth As String = COMMON_OFF
    <XmlIgnore()> _
    Public Property IsIntegrationManagementAuth() As Boolean
        Get
            If String.IsNullOrEmpty(myIntegrationManagementAuth) Then
                myIntegrationManagementAuth = COMMON_OFF
            End If
            If myIntegrationManagementAuth.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                myIntegrationManagementAuth = COMMON_ON
            Else
                myIntegrationManagementAuth = COMMON_OFF
            End If
        End Set
    End Property

    Public Property IntegrationManagementAuth() As String
        Get
            Return myIntegrationManagementAuth
        End Get
        Set(ByVal value As String)
            myIntegrationManagementAuth = value
        End Set
    End Property

    ''ドキュメント上に定義されていない項目が追加された場合、このメソッドは必ず更新する必要がある
    Public Function Copy() As CSystemPermanentSetting
        Dim obj As New CSystemPermanentSetting

        With obj
            ' DeviceNameAddrSetting goes through its own Copy instead of the reference being
            ' shared.
            .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy
            .KeyMode = Me.KeyMode
            .IntegrationManagementAuth = Me.IntegrationManagementAuth
        End With

        Return obj
    End Function

    ''' <summary>オブジェクトの内容が等しいかを返します。</summary>
    ''' <param name="objInfo">等しいかを判定する対象オブジェクト</param>
    ''' <returns>内容が等しいならTrue.異なればFalse</returns>
    Public Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
        With objInfo
            If Not Me.DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) Then Return False
            If Not Me.KeyMode.Equals(.KeyMode) Then Return False
            ' Reading IsIntegrationManagementAuth on both objects first normalises an empty or
            ' Nothing field to Off, so the string comparison that follows sees normalised text.
            ' Example: this object holds "" and the other holds "Off". Both getters yield False
            ' and store "Off", the strings then match, and the objects count as equal. This check
            ' can therefore change both objects.
            If Me.IsIntegrationManagementAuth <> .IsIntegrationManagementAuth OrElse Not Me.IntegrationManagementAuth.Equals(.IntegrationManagementAuth) Then Return False
        End With

        Return True
    End Function

    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"
End Class
End Namespace
