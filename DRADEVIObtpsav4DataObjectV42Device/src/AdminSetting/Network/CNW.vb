' Defines XML-serializable data objects for several network settings: NetWare printing, network
' fax over SMTP, NTP time sync, the Open API, raw printer ports, SLP and S/MIME. Each class keeps
' its values as strings or nested parameter objects initialised at declaration. Copy rebuilds a
' new instance from the properties, and Equals compares the fields in a fixed order and stops at
' the first mismatch. XmlIgnore Boolean properties translate the stored text, using CBool/CStr for
' "True"/"False" fields and explicit "On"/"Off" tests elsewhere, so only the text forms are
' written to XML.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network
	''' <summary>
	''' NetWareのオブジェクトです。
	''' </summary>
	''' <remarks></remarks>
	<XmlType(TypeName:="NetWare")> _
	Public Class CNetWare
		''' <summary>[NetWare設定]の設定</summary>
		Private myEnable As String = "False"
		''' <summary>[パケットフレームタイプ]の設定</summary>
		Private myFrameType As String = FrameType_Auto
		''' <summary>印刷方法の設定</summary>
		Private myPrintMode As String = PrintMode_PServer
		''' <summary>[NetWare]-[認証]の設定</summary>
		Private myEnableAuthenticationSystem As String = CStr(True)
		''' <summary>
		''' Stored as "True"/"False" text produced by CStr, the form IsEnableIpx reads back with
		''' CBool. IPX starts disabled, while the authentication flag above starts as "True".
		''' </summary>
		Private myEnableIpx As String = CStr(False)
        ''' <summary>PServer Listの設定</summary>
        Private myPServerList As New Network.Parameter.CPServerList()
		''' <summary>NPrinter Listの設定</summary>
        Private myNPrinterList As New Network.Parameter.CNPrinterList()

		''' <summary>PServer Listの最大数</summary>
		Public Const PServerList_MAX As Integer = 1

		''' <summary>NPrinter Listの最大数</summary>
		Public Const NPrinterList_MAX As Integer = 1

		''' <summary>パケットフレームタイプ</summary>
		Public Const FrameType_Auto As String = "Auto"
		''' <summary>
		''' Further FrameType values besides the default FrameType_Auto.
		''' </summary>
		Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
		Public Const FrameType_EthernetII As String = "EthernetII"
		Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
		Public Const FrameType_EthernetSnap As String = "EthernetSnap"

		''' <summary>印刷方法</summary>
		Public Const PrintMode_PServer As String = "PServer"
		''' <summary>
		''' PrintMode values; new objects start in PrintMode_PServer.
		''' </summary>
		Public Const PrintMode_NPrinter As String = "NPrinter"

#Region "<プロパティ>"

		''' <summary>[NetWare設定]を取得または設定します。</summary>
		Public Property Enable() As String
			Get
				Return Me.myEnable
			End Get
			Set(ByVal Value As String)
				Me.myEnable = Value
			End Set
		End Property

		''' <summary>[パケットフレームタイプ]を取得または設定します。</summary>
		Public Property FrameType() As String
			Get
				Return Me.myFrameType
			End Get
			Set(ByVal Value As String)
				Me.myFrameType = Value
			End Set
		End Property

		''' <summary>印刷方法を取得または設定します。</summary>
		Public Property PrintMode() As String
			Get
				Return Me.myPrintMode
			End Get
			Set(ByVal Value As String)
				Me.myPrintMode = Value
			End Set
		End Property

		''' <summary>[NetWare]-[認証]を取得または設定します。</summary>
		Public Property EnableAuthenticationSystem() As String
			Get
				Return Me.myEnableAuthenticationSystem
			End Get
			Set(ByVal Value As String)
				Me.myEnableAuthenticationSystem = Value
			End Set
		End Property

        Public Property EnableIpx() As String
            Get
                Return Me.myEnableIpx
            End Get
            Set(ByVal Value As String)
                Me.myEnableIpx = Value
            End Set
        End Property

        ''' <summary>PServer Listを取得または設定します。</summary>
        Public Property PServerList() As Network.Parameter.CPServerList
            Get
                Return Me.myPServerList
            End Get
            Set(ByVal Value As Network.Parameter.CPServerList)
                Me.myPServerList = Value
            End Set
        End Property

		''' <summary>NPrinter Listを取得または設定します。</summary>
		Public Property NPrinterList() As Network.Parameter.CNPrinterList
			Get
				Return Me.myNPrinterList
			End Get
			Set(ByVal Value As Network.Parameter.CNPrinterList)
				Me.myNPrinterList = Value
			End Set
		End Property

#End Region

#Region "<Function>"

		''' <summary>
		''' オブジェクトの内容を指定されたオブジェクトにコピーします。
		''' </summary>
		''' <returns><see cref="CNetWare"/>オブジェクト</returns>
		''' <remarks></remarks>
		Public Function Copy() As CNetWare
			Dim myObject As New CNetWare()
			With myObject
				.Enable = Me.Enable
				.FrameType = Me.FrameType
				.PrintMode = Me.PrintMode
				.EnableAuthenticationSystem = Me.EnableAuthenticationSystem
				.EnableIpx = Me.EnableIpx
				' Both lists are duplicated through their own Copy methods. String fields are
				' shared as references, which cannot change because strings are immutable.
				.PServerList = Me.PServerList.Copy()
				.NPrinterList = Me.NPrinterList.Copy()
			End With
			Return myObject
		End Function

		''' <summary>
		''' オブジェクトの内容を指定されたオブジェクトと比較します。
		''' </summary>
		''' <param name="objInfo">比較する <see cref="CNetWare"/> オブジェクト</param>
		''' <returns><paramref name="objInfo" />の内容が等しければtrue、そうでなければfalseを返す</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CNetWare) As Boolean
			' objInfo must not be Nothing, and neither may any of this object's fields, because
			' each test calls Equals on them. The ElseIf chain returns False at the first field
			' that differs, checking them in declaration order, and the lists use their own
			' Equals.
			Dim _objInfo As CNetWare = objInfo
			If Not Me.Enable.Equals(_objInfo.Enable) Then
				Return False
			ElseIf Not Me.FrameType.Equals(_objInfo.FrameType) Then
				Return False
			ElseIf Not Me.PrintMode.Equals(_objInfo.PrintMode) Then
				Return False
			ElseIf Not Me.EnableAuthenticationSystem.Equals(_objInfo.EnableAuthenticationSystem) Then
				Return False
			ElseIf Not Me.EnableIpx.Equals(_objInfo.EnableIpx) Then
				Return False
			ElseIf Not Me.PServerList.Equals(_objInfo.PServerList) Then
				Return False
			ElseIf Not Me.NPrinterList.Equals(_objInfo.NPrinterList) Then
				Return False
			End If
			_objInfo = Nothing
			Return True
		End Function

		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' CBool accepts "True" or "False" in any case, or numeric text where zero is
				' False. "On" or empty text throws InvalidCastException. The field initialiser
				' gives "False", so a new object reads False.
				Return CBool(Me.myEnable)
			End Get
			Set
				' The Set block has no parameter list, so VB supplies the implicit value
				' parameter. CStr then writes "True" or "False".
				Me.myEnable = CStr(value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsEnableIpx() As Boolean
			Get
				Return CBool(Me.myEnableIpx)
			End Get
			Set
				Me.myEnableIpx = CStr(value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsEnableAuthenticationSystem() As Boolean
			Get
				' The field starts from CStr(True), so a new object reads True here, unlike
				' IsEnable and IsEnableIpx.
				Return CBool(Me.myEnableAuthenticationSystem)
			End Get
			Set
				Me.myEnableAuthenticationSystem = CStr(value)
			End Set
		End Property

#End Region

	End Class

	''' <summary>
	''' Groups the SMTP send and receive settings for network fax. Both start as new objects, and
	''' Copy and Equals just delegate to them, so neither property may be set to Nothing.
	''' </summary>
	<XmlType(TypeName:="NetworkFax")> _
	Public Class CNetworkFax
		Private mySmtpSend As New Network.Parameter.CSmtpSend
		Private mySmtpReceive As New Network.Parameter.CSmtpReceive

		Public Property SmtpSend() As Network.Parameter.CSmtpSend
			Get
				Return Me.mySmtpSend
			End Get
			Set(ByVal Value As Network.Parameter.CSmtpSend)
				Me.mySmtpSend = Value
			End Set
		End Property

		Public Property SmtpReceive() As Network.Parameter.CSmtpReceive
			Get
				Return Me.mySmtpReceive
			End Get
			Set(ByVal Value As Network.Parameter.CSmtpReceive)
				Me.mySmtpReceive = Value
			End Set
		End Property

		Public Function Copy() As CNetworkFax
			Dim myObject As New CNetworkFax
			With myObject
				' Each part is produced by its own Copy method; this class holds no strings of its
				' own.
				.SmtpSend = Me.SmtpSend.Copy
				.SmtpReceive = Me.SmtpReceive.Copy
			End With
			Return myObject
		End Function

		Public Function Equals(ByVal objInfo As CNetworkFax) As Boolean
			Dim _objInfo As CNetworkFax = objInfo
			' Returns False as soon as the send settings differ; the receive settings are checked
			' only when the send settings match.
			If Not Me.SmtpSend.Equals(_objInfo.SmtpSend) Then
				Return False
			ElseIf Not Me.SmtpReceive.Equals(_objInfo.SmtpReceive) Then
				Return False
			End If
			_objInfo = Nothing
			Return True
		End Function

	End Class

	''' <summary>
	''' NTPのオブジェクトです。
	''' </summary>
	<XmlType(TypeName:="Ntp")> _
	Public Class CNtp
		''' <summary>NTPの設定</summary>
		Private myEnable As String = "False"
        ''' <summary>IPv6. サーバーアドレス自動取得の設定</summary>
        Private myIpv6ServerAddressAutoObtain As String = COMMON_OFF
		''' <summary>サーバーアドレスの設定</summary>
		Private myServerAddress As String = ""
		''' <summary>ポート番号の設定</summary>
		Private myPortNo As String = ""
		''' <summary>時刻自動設定の設定</summary>
		Private myAutoTimeSetting As String = COMMON_OFF
		''' <summary>ポーリング時間の設定</summary>
		Private myPollingTime As String = ""

		''' <summary>有効</summary>
		Public Const COMMON_ON As String = "On"
		''' <summary>無効</summary>
		Public Const COMMON_OFF As String = "Off"

#Region "<プロパティ>"

		''' <summary>NTPを設定します。</summary>
		Public Property Enable() As String
			Get
				Return Me.myEnable
			End Get
			Set(ByVal Value As String)
				Me.myEnable = Value
			End Set
		End Property

        ''' <summary>IPv6. サーバーアドレス自動取得の設定</summary>
        Public Property Ipv6ServerAddressAutoObtain() As String
            Get
                Return Me.myIpv6ServerAddressAutoObtain
            End Get
            Set(ByVal Value As String)
                Me.myIpv6ServerAddressAutoObtain = Value
            End Set
        End Property

		''' <summary>サーバーアドレスを設定します。</summary>
		Public Property ServerAddress() As String
			Get
				Return Me.myServerAddress
			End Get
			Set(ByVal Value As String)
				Me.myServerAddress = Value
			End Set
		End Property

		''' <summary>ポート番号を設定します。</summary>
		Public Property PortNo() As String
			Get
				Return Me.myPortNo
			End Get
			Set(ByVal Value As String)
				Me.myPortNo = Value
			End Set
		End Property

		''' <summary>時刻自動設定を設定します。</summary>
		Public Property AutoTimeSetting() As String
			Get
				Return Me.myAutoTimeSetting
			End Get
			Set(ByVal Value As String)
				Me.myAutoTimeSetting = Value
			End Set
		End Property

		''' <summary>ポーリング時間を設定します。</summary>
		Public Property PollingTime() As String
			Get
				Return Me.myPollingTime
			End Get
			Set(ByVal Value As String)
				Me.myPollingTime = Value
			End Set
		End Property

#End Region

#Region "<Function>"

		''' <summary>
		''' オブジェクトの内容を指定されたオブジェクトにコピーします。
		''' </summary>
		''' <returns><see cref="CNtp"/>オブジェクト</returns>
		''' <remarks></remarks>
		Public Function Copy() As CNtp
			' All six values are strings, so the copy is plain assignment with no nested objects.
			Dim myObject As New CNtp()
			With myObject
				.Enable = Me.Enable
				.Ipv6ServerAddressAutoObtain = Me.Ipv6ServerAddressAutoObtain
				.ServerAddress = Me.ServerAddress
				.PortNo = Me.PortNo
				.AutoTimeSetting = Me.AutoTimeSetting
				.PollingTime = Me.PollingTime
			End With
			Return myObject
		End Function

		''' <summary>
		''' オブジェクトの内容を指定されたオブジェクトと比較します。
		''' </summary>
		''' <param name="objInfo">比較する <see cref="CNtp"/> オブジェクト</param>
		''' <returns><paramref name="objInfo" />の内容が等しければtrue、そうでなければfalseを返す</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CNtp) As Boolean
			Dim _objInfo As CNtp = objInfo
			' Fields are compared as raw text in declaration order. Enable holds "True"/"False",
			' while the auto-obtain and auto-time fields hold "On"/"Off", so each must match in
			' its own form.
			If Not Me.Enable.Equals(_objInfo.Enable) Then
				Return False
            ElseIf Not Me.Ipv6ServerAddressAutoObtain.Equals(_objInfo.Ipv6ServerAddressAutoObtain) Then
                Return False
			ElseIf Not Me.ServerAddress.Equals(_objInfo.ServerAddress) Then
				Return False
			ElseIf Not Me.PortNo.Equals(_objInfo.PortNo) Then
				Return False
			ElseIf Not Me.AutoTimeSetting.Equals(_objInfo.AutoTimeSetting) Then
				Return False
			ElseIf Not Me.PollingTime.Equals(_objInfo.PollingTime) Then
				Return False
			End If
			_objInfo = Nothing
			Return True
		End Function

		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' Enable uses "True"/"False" text for CBool, unlike the On/Off fields in this
				' class; "On" here would throw InvalidCastException.
				Return CBool(Me.myEnable)
			End Get
			Set
				Me.myEnable = CStr(value)
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsAutoTimeSetting() As Boolean
			Get
				' Reading this property has a side effect: Nothing or empty text is rewritten as
				' "Off" in the field. A later Copy or Equals therefore sees "Off" instead of the
				' empty value.
				If Me.myAutoTimeSetting Is Nothing OrElse Me.myAutoTimeSetting.Length = 0 Then
					Me.myAutoTimeSetting = COMMON_OFF
				End If
				' This is an exact, case-sensitive match: "On" gives True, while "on" or "Off"
				' gives False.
				If Me.myAutoTimeSetting.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value Then
					Me.myAutoTimeSetting = COMMON_ON
				Else
					Me.myAutoTimeSetting = COMMON_OFF
				End If
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsIpv6ServerAddressAutoObtain() As Boolean
			Get
				' Same normalisation as IsAutoTimeSetting: reading changes an empty or Nothing
				' field to "Off" before testing for "On".
				If Me.myIpv6ServerAddressAutoObtain Is Nothing OrElse Me.myIpv6ServerAddressAutoObtain.Length = 0 Then
					Me.myIpv6ServerAddressAutoObtain = COMMON_OFF
				End If
				If Me.myIpv6ServerAddressAutoObtain.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value Then
					Me.myIpv6ServerAddressAutoObtain = COMMON_ON
				Else
					Me.myIpv6ServerAddressAutoObtain = COMMON_OFF
				End If
			End Set
		End Property

#End Region

	End Class

	''' <summary>
	''' Open APIのオブジェクトです。
	''' </summary>
	<XmlType(TypeName:="OpenApi")> _
	Public Class COpenAPISetting
		''' <summary>Open APIの設定</summary>
		Private myOpenApiEnable As String = "False"
		''' <summary>ポート番号の設定</summary>
		Private myPortNo As String = ""
		''' <summary>ユーザー名の設定</summary>
		Private myUserName As String = ""
		''' <summary>パスワードの設定</summary>
		Private myPassword As String = ""
		''' <summary>SSL の設定</summary>
		Private mySsl As String = ""
		''' <summary>[Open API]-[検証強度]の設定</summary>
        Private myVerificationStrength As New Network.Parameter.CVerificationStrength()
		''' <summary>[Open API]-[Open APIのSSL]の設定</summary>
		Private myOpenApiSsl As String = OpenApiSsl_Off
		''' <summary>[Open API]-[SSLポート番号]の設定</summary>
		Private mySslPortNo As String = ""

		''' <summary>Open API SSLの設定</summary>
		Public Const OpenApiSsl_Off As String = "Off"
		''' <summary>
		''' Values for OpenApiSsl, which starts at OpenApiSsl_Off. Ssl is a separate field that
		''' starts as empty text and is not checked against these constants here.
		''' </summary>
		Public Const OpenApiSsl_SslOnly As String = "SslOnly"
		Public Const OpenApiSsl_SslBoth As String = "SslBoth"

		''' <summary>
		''' OpenApiEnable starts as "False" and has no Boolean companion property in this class.
		''' </summary>
		Public Property OpenApiEnable() As String
			Get
				Return Me.myOpenApiEnable
			End Get
			Set(ByVal Value As String)
				Me.myOpenApiEnable = Value
			End Set
		End Property

		Public Property PortNo() As String
			Get
				Return Me.myPortNo
			End Get
			Set(ByVal Value As String)
				Me.myPortNo = Value
			End Set
		End Property

		Public Property UserName() As String
			Get
				Return Me.myUserName
			End Get
			Set(ByVal Value As String)
				Me.myUserName = Value
			End Set
		End Property

		Public Property Password() As String
			Get
				Return Me.myPassword
			End Get
			Set(ByVal Value As String)
				Me.myPassword = Value
			End Set
		End Property

		Public Property Ssl() As String
			Get
				Return Me.mySsl
			End Get
			Set(ByVal Value As String)
				Me.mySsl = Value
			End Set
		End Property

		Public Property VerificationStrength() As Network.Parameter.CVerificationStrength
			Get
				Return Me.myVerificationStrength
			End Get
			Set(ByVal Value As Network.Parameter.CVerificationStrength)
				Me.myVerificationStrength = Value
			End Set
		End Property

		''' <summary>[Open APIのSSL]を取得または設定します。</summary>
		Public Property OpenApiSsl() As String
			Get
				Return Me.myOpenApiSsl
			End Get
			Set(ByVal Value As String)
				Me.myOpenApiSsl = Value
			End Set
		End Property

		''' <summary>[SSLポート番号]を取得または設定します。</summary>
		Public Property SslPortNo() As String
			Get
				Return Me.mySslPortNo
			End Get
			Set(ByVal Value As String)
				Me.mySslPortNo = Value
			End Set
		End Property

		Public Function Copy() As COpenAPISetting
			Dim myObject As New COpenAPISetting
			With myObject
				.OpenApiEnable = Me.OpenApiEnable
				.PortNo = Me.PortNo
				.UserName = Me.UserName
				.Password = Me.Password
				.Ssl = Me.Ssl
				' Only the verification-strength object is copied through its own Copy; the other
				' seven values are string assignments.
				.VerificationStrength = Me.VerificationStrength.Copy()
				.OpenApiSsl = Me.OpenApiSsl
				.SslPortNo = Me.SslPortNo
			End With
			Return myObject
		End Function

		Public Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
			Dim _objInfo As COpenAPISetting = objInfo
			' All eight values must match. Ssl is checked after OpenApiSsl although declared
			' before it, which changes only which mismatch ends the chain first, not the result.
			If Not Me.OpenApiEnable.Equals(_objInfo.OpenApiEnable) Then
				Return False
			ElseIf Not Me.PortNo.Equals(_objInfo.PortNo) Then
				Return False
			ElseIf Not Me.UserName.Equals(_objInfo.UserName) Then
				Return False
			ElseIf Not Me.Password.Equals(_objInfo.Password) Then
				Return False
			ElseIf Not Me.VerificationStrength.Equals(_objInfo.VerificationStrength) Then
				Return False
			ElseIf Not Me.OpenApiSsl.Equals(_objInfo.OpenApiSsl) Then
				Return False
			ElseIf Not Me.Ssl.Equals(_objInfo.Ssl) Then
				Return False
			ElseIf Not Me.SslPortNo.Equals(_objInfo.SslPortNo) Then
				Return False
			End If
			_objInfo = Nothing
			Return True
		End Function
	End Class

	''' <summary>
	''' Wraps the raw-port list. PortSettingList_MAX gives 6 as its upper bound for callers; the
	''' list property itself accepts any list.
	''' </summary>
	<XmlType(TypeName:="RawPort")> _
	Public Class CRawPort
		Private myPortSettingList As New CPortSettingList

		''' <summary>PortSetting Listの最大数</summary>
		Public Const PortSettingList_MAX As Integer = 6

		''' <summary>
		''' Serialized under the element name PortInfoList instead of the property name.
		''' </summary>
		<XmlElement(ElementName:="PortInfoList")> _
		Public Property PortSettingList() As CPortSettingList
			Get
				Return Me.myPortSettingList
			End Get
			Set(ByVal Value As CPortSettingList)
				Me.myPortSettingList = Value
			End Set
		End Property

		Public Function Copy() As CRawPort
			Dim myObject As New CRawPort
			With myObject
				' The list is duplicated through its own Copy, so the property must not be Nothing
				' here or in Equals.
				.PortSettingList = Me.PortSettingList.Copy
			End With
			Return myObject
		End Function

		Public Function Equals(ByVal objInfo As CRawPort) As Boolean
			Dim _objInfo As CRawPort = objInfo
			If Not Me.PortSettingList.Equals(_objInfo.PortSettingList) Then
				Return False
			End If
			_objInfo = Nothing
			Return True
		End Function

		''' <summary>
		''' Scans linearly and returns the first entry whose Index equals _Index as text, or Nothing
		''' when none does or the list is empty. Indexes are strings, so "3" finds an entry with
		''' Index "3" but not one with "03".
		''' </summary>
		Public Function GetItemByIndex(ByVal _Index As String) As CPortSetting
			For i As Integer = 0 To Me.myPortSettingList.Count - 1
				If myPortSettingList(i).Index = _Index Then
					Return myPortSettingList(i)
				End If
			Next
			Return Nothing
		End Function

	End Class

	''' <summary>
	''' SLPのオブジェクトです。
	''' </summary>
	<XmlType(TypeName:="Slp")> _
	Public Class CSlp
		''' <summary>SLPの設定</summary>
		Private myEnable As String = "False"
		''' <summary>ポート番号の設定</summary>
		Private myPortNo As String = ""
		''' <summary>MTUの設定</summary>
		Private myMtu As String = ""
		''' <summary>TTLの設定</summary>
		Private myTtl As String = ""
		''' <summary>ブロードキャストの設定</summary>
		Private myBroadcast As String = ""
		''' <summary>マルチキャストの設定</summary>
		Private myMulticast As String = ""

#Region "<プロパティ>"

		''' <summary>SLPを設定します。</summary>
		Public Property Enable() As String
			Get
				Return Me.myEnable
			End Get
			Set(ByVal Value As String)
				Me.myEnable = Value
			End Set
		End Property

		''' <summary>ポート番号を設定します。</summary>
		Public Property PortNo() As String
			Get
				Return Me.myPortNo
			End Get
			Set(ByVal Value As String)
				Me.myPortNo = Value
			End Set
		End Property

		''' <summary>MTUを設定します。</summary>
		Public Property Mtu() As String
			Get
				Return Me.myMtu
			End Get
			Set(ByVal Value As String)
				Me.myMtu = Value
			End Set
		End Property

		''' <summary>TTLを設定します。</summary>
		Public Property Ttl() As String
			Get
				Return Me.myTtl
			End Get
			Set(ByVal Value As String)
				Me.myTtl = Value
			End Set
		End Property

		''' <summary>ブロードキャストを設定します。</summary>
		Public Property Broadcast() As String
			Get
				Return Me.myBroadcast
			End Get
			Set(ByVal Value As String)
				Me.myBroadcast = Value
			End Set
		End Property

		''' <summary>マルチキャストを設定します。</summary>
		Public Property Multicast() As String
			Get
				Return Me.myMulticast
			End Get
			Set(ByVal Value As String)
				Me.myMulticast = Value
			End Set
		End Property

#End Region

#Region "<Function>"

		''' <summary>
		''' オブジェクトの内容を指定されたオブジェクトにコピーします。
		''' </summary>
		''' <returns><see cref="CSlp"/>オブジェクト</returns>
		''' <remarks></remarks>
		Public Function Copy() As CSlp
			' All six values are strings, so the copy is a field-by-field assignment with no
			' nested objects.
			Dim myObject As New CSlp()
			With myObject
				.Enable = Me.Enable
				.PortNo = Me.PortNo
				.Mtu = Me.Mtu
				.Ttl = Me.Ttl
				.Broadcast = Me.Broadcast
				.Multicast = Me.Multicast
			End With
			Return myObject
		End Function

		''' <summary>
		''' オブジェクトの内容を指定されたオブジェクトと比較します。
		''' </summary>
		''' <param name="objInfo">比較する <see cref="CSlp"/> オブジェクト</param>
		''' <returns><paramref name="objInfo" />の内容が等しければtrue、そうでなければfalseを返す</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CSlp) As Boolean
			Dim _objInfo As CSlp = objInfo
			' Fields start as "False" or empty text, never Nothing, which the String.Equals calls
			' on this object's fields rely on; objInfo itself must not be Nothing.
			If Not Me.Enable.Equals(_objInfo.Enable) Then
				Return False
			ElseIf Not Me.PortNo.Equals(_objInfo.PortNo) Then
				Return False
			ElseIf Not Me.Mtu.Equals(_objInfo.Mtu) Then
				Return False
			ElseIf Not Me.Ttl.Equals(_objInfo.Ttl) Then
				Return False
			ElseIf Not Me.Broadcast.Equals(_objInfo.Broadcast) Then
				Return False
			ElseIf Not Me.Multicast.Equals(_objInfo.Multicast) Then
				Return False
			End If
			_objInfo = Nothing
			Return True
		End Function

#End Region

	End Class


	''' <summary>SMIME SETTING</summary>
	<XmlType(TypeName:="Smime")> _
	Public Class CSmimeSetting
		''' <summary>S/MIME</summary>
		Private myCondition As String = "Off"
		''' <summary>S/MIME</summary>
		Private myEnable As String = "Off"
		''' <summary>デジタル署名</summary>
		Private mySignature As String = Signature_NotSign
		''' <summary>共通鍵暗号方式</summary>
		Private myEncryption As String = Encryption_3DES
		''' <summary>信頼できない証明書のメールを送信する</summary>
		Private myUntrustedMail As String = "Off"
		''' <summary>送信者の公開鍵の自動取得</summary>
		Private myAutomaticObtain As String = "Off"
		''' <summary>送信アドレスを機器の操作パネルに表示する</summary>
		Private myPrintInfomation As String = "Off"
		''' <summary>検証強度の設定</summary>
        Private myVerificationStrength As New Network.Parameter.CVerificationStrength()

		''' <summary>
		''' Values for Signature; new objects use Signature_NotSign.
		''' </summary>
		Public Const Signature_NotSign As String = "NotSign"
		Public Const Signature_Sign As String = "Sign"
		Public Const Signature_SelectWhenSending As String = "SelectWhenSending"

		''' <summary>
		''' Values for Encryption; new objects use Encryption_3DES.
		''' </summary>
		Public Const Encryption_RC2_40 As String = "RC2_40"
		Public Const Encryption_RC2_64 As String = "RC2_64"
		Public Const Encryption_RC2_128 As String = "RC2_128"
		Public Const Encryption_DES As String = "DES"
		Public Const Encryption_3DES As String = "3DES"
		Public Const Encryption_AES_128 As String = "AES_128"
		Public Const Encryption_AES_192 As String = "AES_192"
		Public Const Encryption_AES_256 As String = "AES_256"

		''' <summary>[S/MIME]-[有効]の設定</summary>
		Public Property Condition() As String
			Get
				Return Me.myCondition
			End Get
			Set(ByVal Value As String)
				Me.myCondition = Value
			End Set
		End Property

		Public Property Enable() As String
			Get
				Return Me.myEnable
			End Get
			Set(ByVal Value As String)
				Me.myEnable = Value
			End Set
		End Property

		Public Property Signature() As String
			Get
				Return Me.mySignature
			End Get
			Set(ByVal Value As String)
				Me.mySignature = Value
			End Set
		End Property

		Public Property Encryption() As String
			Get
				Return Me.myEncryption
			End Get
			Set(ByVal Value As String)
				Me.myEncryption = Value
			End Set
		End Property

		''' <summary>[信頼できない証明書のメールを送信する]を取得または設定します。</summary>
		Public Property UntrustedMail() As String
			Get
				Return Me.myUntrustedMail
			End Get
			Set(ByVal Value As String)
				Me.myUntrustedMail = Value
			End Set
		End Property

		''' <summary>[送信者の公開鍵の自動取得]の設定</summary>
		Public Property AutomaticObtain() As String
			Get
				Return Me.myAutomaticObtain
			End Get
			Set(ByVal Value As String)
				Me.myAutomaticObtain = Value
			End Set
		End Property

		''' <summary>[送信アドレスを機器の操作パネルに表示する]の設定</summary>
		Public Property PrintInfomation() As String
			Get
				Return Me.myPrintInfomation
			End Get
			Set(ByVal Value As String)
				Me.myPrintInfomation = Value
			End Set
		End Property

		''' <summary>[検証強度]の設定</summary>
		Public Property VerificationStrength() As Network.Parameter.CVerificationStrength
			Get
				Return Me.myVerificationStrength
			End Get
			Set(ByVal Value As Network.Parameter.CVerificationStrength)
				Me.myVerificationStrength = Value
			End Set
		End Property

		Public Function Copy() As CSmimeSetting
			Dim myObject As New CSmimeSetting()
			With myObject
				.Condition = Me.Condition
				.Enable = Me.Enable
				.Signature = Me.Signature
				.Encryption = Me.Encryption
				.UntrustedMail = Me.UntrustedMail
				.AutomaticObtain = Me.AutomaticObtain
				.PrintInfomation = Me.PrintInfomation
				' The seven strings are assigned directly, and VerificationStrength is copied
				' through its own Copy method.
				.VerificationStrength = Me.VerificationStrength.Copy()
			End With
			Return myObject
		End Function

		Public Function Equals(ByVal objInfo As CSmimeSetting) As Boolean
			Dim _objInfo As CSmimeSetting = objInfo
			' Condition and Enable are compared separately, each as raw text, so "On" and "on"
			' differ even though both read true through the Is* properties.
			If Not Me.Condition.Equals(_objInfo.Condition) Then
				Return False
			ElseIf Not Me.Enable.Equals(_objInfo.Enable) Then
				Return False
			ElseIf Not Me.Signature.Equals(_objInfo.Signature) Then
				Return False
			ElseIf Not Me.Encryption.Equals(_objInfo.Encryption) Then
				Return False
			ElseIf Not Me.UntrustedMail.Equals(_objInfo.UntrustedMail) Then
				Return False
			ElseIf Not Me.AutomaticObtain.Equals(_objInfo.AutomaticObtain) Then
				Return False
			ElseIf Not Me.PrintInfomation.Equals(_objInfo.PrintInfomation) Then
				Return False
			ElseIf Not Me.VerificationStrength.Equals(_objInfo.VerificationStrength) Then
				Return False
			End If
			_objInfo = Nothing
			Return True
		End Function

		<XmlIgnore()> _
		Public Property IsCondition() As Boolean
			Get
				' Only the exact text "Off" reads as false. "On", "" and Nothing all read true,
				' because VB's = treats Nothing as empty text, which differs from "Off".
				If Me.myCondition = "Off" Then
					Return False
				End If
				Return True
			End Get
			Set(ByVal Value As Boolean)
				' Single-line If: True writes "On" and False writes "Off", so a value written here
				' always reads back the same.
				If Value Then Me.myCondition = "On" Else Me.myCondition = "Off"
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' Same rule as IsCondition: anything except exactly "Off" reads as true.
				If Me.myEnable = "Off" Then
					Return False
				End If
				Return True
			End Get
			Set(ByVal Value As Boolean)
				If Value Then Me.myEnable = "On" Else Me.myEnable = "Off"
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsUntrustedMail() As Boolean
			Get
				' Same "Off"-only test. The default "Off" reads false, and any other stored text
				' reads true.
				If Me.myUntrustedMail = "Off" Then
					Return False
				End If
				Return True
			End Get
			Set(ByVal Value As Boolean)
				If Value Then Me.myUntrustedMail = "On" Else Me.myUntrustedMail = "Off"
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsAutomaticObtain() As Boolean
			Get
				' Same "Off"-only test as the other S/MIME flags; the setter writes "On" or "Off".
				If Me.myAutomaticObtain = "Off" Then
					Return False
				End If
				Return True
			End Get
			Set(ByVal Value As Boolean)
				If Value Then Me.myAutomaticObtain = "On" Else Me.myAutomaticObtain = "Off"
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsPrintInfomation() As Boolean
			Get
				' Same "Off"-only test. A new object reads false because the field starts as
				' "Off".
				If Me.myPrintInfomation = "Off" Then
					Return False
				End If
				Return True
			End Get
			Set(ByVal Value As Boolean)
				If Value Then Me.myPrintInfomation = "On" Else Me.myPrintInfomation = "Off"
			End Set
		End Property

	End Class

End Namespace
