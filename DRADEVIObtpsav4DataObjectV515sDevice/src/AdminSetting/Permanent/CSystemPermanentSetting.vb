' Holds a device's permanent system settings: a device name and address object, a key mode string,
' and an integration management flag stored as the text "On" or "Off". XML serialization keeps the
' strings. The XmlIgnore Boolean IsIntegrationManagementAuth converts that flag to and from its
' text. Copy builds a separate instance, and Equals compares field by field, stopping at the first
' difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
''' CSystemSettingクラス
''' <summary>各システム設定項目をセットする</summary>
<Serializable()> _
Public Class CSystemPermanentSetting
    ''' <summary>
    ''' Known values for KeyMode; the KeyMode setter does not check against them, and the default ""
    ''' matches none of them.
    ''' </summary>
    Public Const KEYMODE_NONE As String = "None"
    Public Const KEYMODE_KEY_COUNTER As String = "KeyCounter"
    Public Const KEYMODE_ADMIN_MACHINE As String = "AdminMachine"
    Public Const KEYMODE_VENDOR As String = "Vendor"
    Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM"
    Public Const KEYMODE_VENDOR_KM As String = "VendorKM"
    Public Const KEYMODE_PAGEACCESS As String = "PageAccess"
    Public Const KEYMODE_KEY_COUNTER_IFVENDOR As String = "KeyCounterIFVendor"
#Region "Private変数"
    Private myDeviceNameAddrSetting As CDeviceNameAddrSetting = New CDeviceNameAddrSetting()
    Private myKeyMode As String = ""
    'V4.0.0.0-285
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"
    Private myIntegrationManagementAuth As String = COMMON_OFF
#End Region

#Region "Public Property"
    ''' <summary>装置名・アドレス設定プロパティ</summary>
    Public Property DeviceNameAddrSetting() As CDeviceNameAddrSetting
        Get
            Return myDeviceNameAddrSetting
        End Get
        Set(ByVal Value As CDeviceNameAddrSetting)
            myDeviceNameAddrSetting = Value
        End Set
    End Property

    ''' <summary>キーモードプロパティ</summary>
    Public Property KeyMode() As String
        Get
            Return myKeyMode
        End Get
        Set(ByVal Value As String)
            myKeyMode = Value
        End Set
    End Property
    ''' DradeVio統合管理機能プロパティ
    Public Property IntegrationManagementAuth() As String
        Get
            Return myIntegrationManagementAuth
        End Get
        Set(ByVal Value As String)
            myIntegrationManagementAuth = Value
        End Set
    End Property
#End Region

    ''' <summary>デフォルトコンストラクタ</summary>
    Public Sub New()
    End Sub

    ''' <summary>オブジェクトのコピー</summary>
    Public Function Copy() As CSystemPermanentSetting
        Dim objCopy As CSystemPermanentSetting = New CSystemPermanentSetting()
        With objCopy
            ' The nested object is replaced with the result of its own Copy rather than sharing
            ' the same reference; the strings are assigned directly.
            .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy()
            .KeyMode = Me.KeyMode
            .IntegrationManagementAuth = Me.IntegrationManagementAuth
        End With
        Return objCopy
    End Function

    ' ''' <summary>オブジェクトの比較</summary>
    Public Overloads Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
        ' objInfo, and this instance's DeviceNameAddrSetting and KeyMode, must not be Nothing,
        ' since members are read from or called on them.
        With objInfo
            If Me.DeviceNameAddrSetting.Equals(CType(objInfo, CSystemPermanentSetting).DeviceNameAddrSetting) = False Then
                Return False
            End If
            If Me.KeyMode.Equals(CType(objInfo, CSystemPermanentSetting).KeyMode) = False Then
                Return False
            End If
            ''V4.0.0.0-285
            If Me.IsIntegrationManagementAuth <> .IsIntegrationManagementAuth OrElse Me.IntegrationManagementAuth.Equals(.IntegrationManagementAuth) = False Then
                Return False
            End If

        End With
        Return True
    End Function

#Region "真偽プロパティ"
    ''' DradeVio統合管理機能プロパティ
    <XmlIgnore()> _
    Public Property IsIntegrationManagementAuth() As Boolean
        Get
            ' The getter has a side effect: an empty or Nothing value is stored back as "Off", so
            ' later reads of IntegrationManagementAuth also return "Off".
            If String.IsNullOrEmpty(myIntegrationManagementAuth) Then '-- '引数が["",nullをチェックする
                myIntegrationManagementAuth = COMMON_OFF
            End If
            ' The comparison is case-sensitive, so only exactly "On" gives True.
            If myIntegrationManagementAuth.Equals(COMMON_ON) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myIntegrationManagementAuth = COMMON_ON
            Else
                myIntegrationManagementAuth = COMMON_OFF
            End If
        End Set
    End Property
#End Region
End Class
End Namespace
