' Holds permanent system settings: a nested CDeviceNameAddrSetting object, a key mode string, and
' an On/Off integration authentication flag. The constructor sets defaults, Copy rebuilds a new
' instance (the nested object through its own Copy), and Equals compares the three members in
' order, stopping at the first mismatch. IsIntegrationManagementAuth is an XmlIgnore Boolean view
' over the stored "On"/"Off" text.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' System
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSystemPermanentSetting

        '' 装置名・管理者アドレス　設定
        Private myDeviceNameAddrSetting As Parameter.CDeviceNameAddrSetting

        '' キーモード
        Private myKeyMode As String
        ''' <summary>
        ''' Text values for KeyMode. The setter does not check them, and the constructor leaves
        ''' KeyMode as "", which matches none of them.
        ''' </summary>
        Public Const KEYMODE_NONE As String = "None"
        Public Const KEYMODE_KEY_COUNTER As String = "KeyCounter"
        Public Const KEYMODE_ADMIN_MACHINE As String = "AdminMachine"
        Public Const KEYMODE_VENDOR As String = "Vendor"
        Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM"
        Public Const KEYMODE_VENDOR_KM As String = "VendorKM"
        ''１ページアクセス制限
        Public Const KEYMODE_PAGEACCESS As String = "PageAccess"
        ''If連動
        Public Const KEYMODE_KEY_COUNTER_IFVENDOR As String = "KeyCounterIFVendor"


        ''共通Str定数
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' Text behind IsIntegrationManagementAuth. Comparison is exact, so only "On" reads as
        ''' true.
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"
        '' 統合管理認証 OcbM791相当
        Private myIntegrationManagementAuth As String

#Region " Public Props"
        ''' <summary>
        ''' 装置名・管理者アドレス　設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceNameAddrSetting() As Parameter.CDeviceNameAddrSetting
            Get
                Return myDeviceNameAddrSetting
            End Get
            Set(ByVal value As Parameter.CDeviceNameAddrSetting)
                myDeviceNameAddrSetting = value
            End Set
        End Property

        ''' <summary>
        ''' キーモード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property KeyMode() As String
            Get
                Return myKeyMode
            End Get
            Set(ByVal value As String)
                myKeyMode = value
            End Set
        End Property

        ''' <summary>
        ''' 統合管理認証
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IntegrationManagementAuth() As String
            Get
                Return Me.myIntegrationManagementAuth
            End Get
            Set(ByVal value As String)
                Me.myIntegrationManagementAuth = value
            End Set
        End Property
#End Region

        '' コンストラクタ
        Public Sub New()
            ' Creating the nested object here is what lets Copy and Equals dereference it on a new
            ' instance without a Nothing check.
            myDeviceNameAddrSetting = New Parameter.CDeviceNameAddrSetting
            myKeyMode = ""
            myIntegrationManagementAuth = COMMON_OFF
        End Sub

        ''--------------------------------------------------------------    
        '' <summary>
        '' コピーを返す
        '' </summary>
        '' <returns>CSystemPermanentSetting</returns>
        '' <remarks></remarks>
        ''--------------------------------------------------------------    
        Public Function Copy() As CSystemPermanentSetting
            Dim objNewInfo As New CSystemPermanentSetting
            With objNewInfo
                ' The nested setting is duplicated through its own Copy, and it must not be
                ' Nothing. The two strings are assigned directly.
                .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy
                .KeyMode = Me.KeyMode
                .IntegrationManagementAuth = Me.IntegrationManagementAuth
            End With
            Return objNewInfo
        End Function

        ''--------------------------------------------------------------    
        '' <summary>
        '' 比較
        '' </summary>
        '' <param name="objInfo">比較オブジェクト</param>
        '' <remarks>true:同一 false:異なる</remarks>
        ''--------------------------------------------------------------    
        Public Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
            ' Ordinal comparison in member order, returning False at the first mismatch. objInfo
            ' must not be Nothing, and a Nothing KeyMode on this instance throws.
            With objInfo
                If Not Me.DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) Then Return False
                If Not Me.KeyMode.Equals(.KeyMode) Then Return False
                If Not Me.IntegrationManagementAuth.Equals(.IntegrationManagementAuth) Then Return False
            End With
            Return True
        End Function
        <Xml.Serialization.XmlIgnore()> Public Property IsIntegrationManagementAuth() As Boolean
            Get
                ' The getter turns Nothing or "" into "Off" in the field before comparing, so a
                ' read can change what Equals later compares. The constructor's default is already
                ' "Off".
                If String.IsNullOrEmpty(Me.myIntegrationManagementAuth) Then
                    Me.myIntegrationManagementAuth = COMMON_OFF
                End If
                If myIntegrationManagementAuth.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only "On" or "Off".
                If Value = True Then
                    Me.myIntegrationManagementAuth = COMMON_ON
                Else
                    Me.myIntegrationManagementAuth = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
