Namespace AdminSetting.Permanent
	''' <summary>
	''' システムでの設定(更新・削除が許可されていない設定)
	''' </summary>
	Public Class CSystemPermanentSetting
		''' <summary>
		''' 機能ON設定
		''' </summary>
		Public Const COMMON_ON As String = "On"
		''' <summary>
		''' 機能OFF設定
		''' </summary>
		Public Const COMMON_OFF As String = "Off"

		''' <summary>
		''' KeyMode: None
		''' </summary>
		Public Const KEYMODE_NONE As String = "None"
		''' <summary>
		''' KeyMode: KeyCounter
		''' </summary>
		Public Const KEYMODE_KEY_COUNTER As String = "KeyCounter"
		''' <summary>
		''' KeyMode: AdminMachine
		''' </summary>
		Public Const KEYMODE_ADMIN_MACHINE As String = "AdminMachine"
		''' <summary>
		''' KeyMode: Vendor
		''' </summary>
		Public Const KEYMODE_VENDOR As String = "Vendor"
		''' <summary>
		''' KeyMode: AdminMachineKM
		''' </summary>
		Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM"
		''' <summary>
		''' KeyMode: VendorKM
		''' </summary>
		Public Const KEYMODE_VENDOR_KM As String = "VendorKM"
        '2013 追加 Start
        ''' <summary>
        ''' KeyMode: PageAccess
        ''' </summary>
        Public Const KEYMODE_PAGEACCESS As String = "PageAccess"

        ''' <summary>
        ''' KeyMode: KeyCounterIFVendor
        ''' </summary>
        Public Const KEYMODE_KEY_COUNTER_IFVENDOR As String = "KeyCounterIFVendor"
        '2013 追加 End
		''' <summary>
		''' 本体機固有の名称設定エリア
		''' </summary>
		Private myDeviceNameAddrSetting As New Parameter.CDeviceNameAddrSetting()
		''' <summary>
		''' KeyMode
		''' </summary>
		Private myKeyMode As String = ""
		''' <summary>
		''' 統合管理認証の有無
		''' </summary>
		Private myIntegrationManagementAuth As String = COMMON_OFF

		''' <summary>
		''' 本体機固有の名称設定エリアを取得・設定します。
		''' </summary>
		Public Property DeviceNameAddrSetting() As Parameter.CDeviceNameAddrSetting
			Get
				Return myDeviceNameAddrSetting
			End Get
			Set(ByVal Value As Parameter.CDeviceNameAddrSetting)
				myDeviceNameAddrSetting = Value
			End Set
		End Property
		''' <summary>
		''' KeyMode
		''' </summary>
		Public Property KeyMode() As String
			Get
				Return myKeyMode
			End Get
			Set(ByVal Value As String)
				myKeyMode = Value
			End Set
		End Property
		''' <summary>
		''' 統合管理認証の有無
		''' </summary>
		Public Property IntegrationManagementAuth() As String
			Get
				Return myIntegrationManagementAuth
			End Get
			Set(ByVal Value As String)
				myIntegrationManagementAuth = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
		End Sub
		''' <summary>
		''' クラスの複製を返します。
		''' </summary>
		''' <returns>クラスの複製</returns>
		Public Function Copy() As CSystemPermanentSetting
			Dim objNew As New CSystemPermanentSetting()
			' DeviceNameAddrSetting is duplicated through its own Copy() and must not be Nothing,
			' or NullReferenceException is thrown.
			objNew.DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy()
			objNew.KeyMode = Me.KeyMode
            objNew.IntegrationManagementAuth = Me.IntegrationManagementAuth
			Return objNew
		End Function
		''' <summary>
		''' データの一致を検証します。
		''' </summary>
		''' <param name="objInfo">検証対象のオブジェクト</param>
		''' <returns>検証結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
			' This Overloads Object.Equals rather than overriding it. objInfo and this object's
			' strings must not be Nothing. KeyMode starts as "", which matches no KEYMODE_
			' constant, so a fresh object compared with one holding "None" is unequal.
			Dim chk As CSystemPermanentSetting = objInfo
			If Me.DeviceNameAddrSetting.Equals(chk.DeviceNameAddrSetting) = False Then
				Return False
			End If
			If Me.KeyMode.Equals(chk.KeyMode) = False Then
				Return False
			End If
            If Me.IntegrationManagementAuth.Equals(chk.IntegrationManagementAuth) = False Then
                Return False
            End If
			chk = Nothing
			Return True
		End Function
        ''' <summary>
        ''' 統合管理認証の有無を返します
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsIntegrationManagementAuth() As Boolean
            Get
                ' Reading has a side effect: Nothing or "" is replaced by "Off" in the field.
                ' Equals and serialization see the changed value afterwards. Only the exact text
                ' "On" returns True.
                If (String.IsNullOrEmpty(Me.myIntegrationManagementAuth)) Then
                    ' 値設定なしの場合は、OFFとする
                    Me.myIntegrationManagementAuth = COMMON_OFF
                End If

                Return Me.myIntegrationManagementAuth.Equals(COMMON_ON)
            End Get

            Set(value As Boolean)
                ' Writes only "On" or "Off", so a value previously empty becomes "Off" after any
                ' write through this property.
                If value Then
                    Me.myIntegrationManagementAuth = COMMON_ON
                Else
                    Me.myIntegrationManagementAuth = COMMON_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
