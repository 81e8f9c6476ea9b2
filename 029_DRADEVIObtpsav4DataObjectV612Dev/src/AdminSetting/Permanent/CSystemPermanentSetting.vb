' Holds the System part of the permanent admin settings: a nested device name/address setting
' object, the key mode text whose named values are the KEYMODE constants, and an
' integration-management-auth flag stored as "On" or "Off". Copy and Equals walk these three
' properties in the same order, handling the nested object through its own Copy and Equals.
' IsIntegrationManagementAuth is a Boolean view over the flag, excluded from XML serialization so
' that only the string form is written and read. Reading it also rewrites an empty value to "Off".
Imports System.Xml.Serialization
Imports psPermanent = DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    ''' -----------------------------------------------------------------------------
    ''' Class	 : Device.AdminSetting.Permanent.CSystemPermanentSetting
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Device情報のAdminSetting(Permanent)の
    ''' System関連の設定項目
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Class CSystemPermanentSetting

#Region "クラス内定数"

#Region "クラス内定数(KeyMode)"

        ''' <summary>管理者モード遷移キーモード($DEVICE/Admin_Setting/Permanent/System/KeyMode/@cmnt)設定値:未設定</summary>
        Public Const KEYMODE_NONE As String = "None"

        ''' <summary>管理者モード遷移キーモード($DEVICE/Admin_Setting/Permanent/System/KeyMode/@cmnt)設定値:Key/Counter</summary>
        Public Const KEYMODE_KEY_COUNTER As String = "KeyCounter"

        ''' <summary>管理者モード遷移キーモード($DEVICE/Admin_Setting/Permanent/System/KeyMode/@cmnt)設定値:管理者/機械管理者</summary>
        Public Const KEYMODE_ADMIN_MACHINE As String = "AdminMachine"

        ''' <summary>管理者モード遷移キーモード($DEVICE/Admin_Setting/Permanent/System/KeyMode/@cmnt)設定値:販売店用1/販売店用2</summary>
        Public Const KEYMODE_VENDOR As String = "Vendor"

        ''' <summary>管理者モード遷移キーモード($DEVICE/Admin_Setting/Permanent/System/KeyMode/@cmnt)設定値:管理者/機械管理者+かんたんあんしんモード設定</summary>
        Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM"

        ''' <summary>管理者モード遷移キーモード($DEVICE/Admin_Setting/Permanent/System/KeyMode/@cmnt)設定値:販売店用1/販売店用2+かんたんあんしんモード設定</summary>
        Public Const KEYMODE_VENDOR_KM As String = "VendorKM"

        ''' <summary>
        ''' KEYMODE_PAGEACCESS
        ''' </summary>
        Public Const KEYMODE_PAGEACCESS As String = "PageAccess"

        ''' <summary>
        ''' KEYMODE_KEY_COUNTER_IFVENDOR
        ''' </summary>
        Public Const KEYMODE_KEY_COUNTER_IFVENDOR As String = "KeyCounterIFVendor"

#End Region

        ''' <summary>
        ''' Text for the flag. IsIntegrationManagementAuth writes only these two values and compares
        ''' against COMMON_ON.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region "プロパティ"

        ''' <summary>装置名アドレス設定($DEVICE/Admin_Setting/Permanent/System/DeviceNameAddrSetting)</summary>
        Private myDeviceNameAddrSetting As New psPermanent.CDeviceNameAddrSetting()
        ''' <summary>装置名アドレス設定($DEVICE/Admin_Setting/Permanent/System/DeviceNameAddrSetting)</summary>
        Public Property DeviceNameAddrSetting() As psPermanent.CDeviceNameAddrSetting
            Get
                Return Me.myDeviceNameAddrSetting
            End Get
            Set(ByVal value As psPermanent.CDeviceNameAddrSetting)
                ' The field initializer creates this object, but the setter also accepts Nothing.
                ' Copy and Equals call its methods without a check, so it must stay assigned.
                Me.myDeviceNameAddrSetting = value
            End Set
        End Property

        ''' <summary>管理者モード遷移キーモード($DEVICE/Admin_Setting/Permanent/System/KeyMode/@cmnt)</summary>
        ''' <remarks>
        ''' <para>上記プロパティに設定可能な値の一覧は以下の定数を参照いただきたい</para>
        ''' <para>・Public Const KEYMODE_NONE As String = "None" 未設定</para>
        ''' <para>・Public Const KEYMODE_KEY_COUNTER As String = "KeyCounter" Key/Counter</para>
        ''' <para>・Public Const KEYMODE_ADMIN_MACHINE As String = "AdminMachine" 管理者/機械管理者</para>
        ''' <para>・Public Const KEYMODE_VENDOR As String = "Vendor" 販売店用1/販売店用2</para>
        ''' <para>・Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM" 管理者/機械管理者+かんたんあんしんモード設定</para>
        ''' <para>・Public Const KEYMODE_VENDOR_KM As String = "VendorKM" 販売店用1/販売店用2+かんたんあんしんモード設定</para>
        ''' </remarks>
        Private myKeyMode As String = ""
        ''' <summary>管理者モード遷移キーモード($DEVICE/Admin_Setting/Permanent/System/KeyMode/@cmnt)</summary>
        ''' <remarks>
        ''' <para>上記プロパティに設定可能な値の一覧は以下の定数を参照いただきたい</para>
        ''' <para>・Public Const KEYMODE_NONE As String = "None" 未設定</para>
        ''' <para>・Public Const KEYMODE_KEY_COUNTER As String = "KeyCounter" Key/Counter</para>
        ''' <para>・Public Const KEYMODE_ADMIN_MACHINE As String = "AdminMachine" 管理者/機械管理者</para>
        ''' <para>・Public Const KEYMODE_VENDOR As String = "Vendor" 販売店用1/販売店用2</para>
        ''' <para>・Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM" 管理者/機械管理者+かんたんあんしんモード設定</para>
        ''' <para>・Public Const KEYMODE_VENDOR_KM As String = "VendorKM" 販売店用1/販売店用2+かんたんあんしんモード設定</para>
        ''' </remarks>
        Public Property KeyMode() As String
            Get
                ' Starts as an empty string, which matches none of the KEYMODE constants. The
                ' setter stores any text unchecked, so callers cannot assume the value is one of
                ' the listed constants.
                Return Me.myKeyMode
            End Get
            Set(ByVal value As String)
                Me.myKeyMode = value
            End Set
        End Property

        ''' <summary>統合管理認証($DEVICE/Admin_Setting/Permanent/System/IntegrationManagementAuth/@cmnt)オンの場合、true。</summary>
        Private myIntegrationManagementAuth As String = COMMON_OFF
        ''' <summary>統合管理認証($DEVICE/Admin_Setting/Permanent/System/IntegrationManagementAuth/@cmnt)オンの場合、true。</summary>
        Public Property IntegrationManagementAuth() As String
            Get
                ' Starts at COMMON_OFF from the field initializer, so a fresh instance reads False
                ' through IsIntegrationManagementAuth.
                Return Me.myIntegrationManagementAuth
            End Get
            Set(ByVal value As String)
                Me.myIntegrationManagementAuth = value
            End Set
        End Property
#End Region

#Region "メソッド実装"

        ''' <summary>
        ''' コピーを返します。
        ''' </summary>
        ''' <returns>コピーした自クラスインスタンス</returns>
        Public Function Copy() As CSystemPermanentSetting
            ' The new instance's own DeviceNameAddrSetting from the initializer is replaced by a
            ' Copy of this one's, so source and result do not share that reference. The two
            ' strings are assigned directly.
            Dim objProperty As New CSystemPermanentSetting()
            With objProperty
                .DeviceNameAddrSetting = DeviceNameAddrSetting.Copy()
                .KeyMode = KeyMode
                .IntegrationManagementAuth = IntegrationManagementAuth
            End With
            Return objProperty
        End Function

        ''' <summary>
        ''' 自クラスと引数のインスタンスの内容が、全て等しいかを返します。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>true:全て等しい false:一つでも異なる</returns>
        ''' <remarks>
        ''' 自クラスまたは引数に null があると例外が発生します。
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
            ' Stops at the first mismatch. String checks are ordinal and case-sensitive, so
            ' "KeyCounter" and "keycounter" differ. A Nothing KeyMode on this instance raises
            ' NullReferenceException, while Nothing on the argument only yields False.
            With objInfo
                If Not Me.DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) Then
                    Return False
                End If
                If Not Me.KeyMode.Equals(.KeyMode) Then
                    Return False
                End If
                If Not Me.IntegrationManagementAuth.Equals(.IntegrationManagementAuth) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>統合管理認証($DEVICE/Admin_Setting/Permanent/System/IntegrationManagementAuth/@cmnt)オンの場合、true。</summary>
        ''' <returns>結果</returns>
        <XmlIgnore()>
        Public Property IsIntegrationManagementAuth As Boolean
            Get
                ' Reading rewrites Nothing or "" to "Off" in the backing field, so
                ' IntegrationManagementAuth and Equals see "Off" afterwards. A value set to ""
                ' reads False here and is stored as "Off" from then on.
                If String.IsNullOrEmpty(myIntegrationManagementAuth) Then
                    myIntegrationManagementAuth = COMMON_OFF
                End If
                ' Only the exact text "On" gives True. "ON" or "Yes" gives False and is left as
                ' stored.
                If myIntegrationManagementAuth.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only COMMON_ON or COMMON_OFF, so values set through this property always
                ' match the getter's exact comparison.
                If value = True Then
                    myIntegrationManagementAuth = COMMON_ON
                Else
                    myIntegrationManagementAuth = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
