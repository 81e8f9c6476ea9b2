' Holds the NetWare network settings as strings for XML serialization: enable flag, frame type,
' print mode, authentication-system flag, IPX flag, and a P-Server list and an N-Printer list. The
' three flags are stored as the text "True" or "False". The XmlIgnore'd Is* properties read them
' with CBool and write back the Boolean's string form. Copy and Equals both walk the same seven
' members, and they copy or compare the two lists through the lists' own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	''' <summary>
	''' NetWare
	''' </summary>
	<System.Xml.Serialization.XmlType("NetWare")> _
	Public Class CNetWare

		Private myEnable As String = "False"
		Private myFrameType As String = FrameType_Auto
		Private myPrintMode As String = PrintMode_PServer
		''' <summary>
		''' The literal True is converted to the string "True", so authentication starts enabled.
		''' </summary>
		Private myEnableAuthenticationSystem As String = True
		''' <summary>
		''' The literal False becomes the string "False", so IPX starts disabled.
		''' </summary>
		Private myEnableIpx As String = False
		Private myPServerList As New CPServerList
		Private myNPrinterList As New CNPrinterList

		' --------------------------------------------------------------------------------------------- '
		Public Const PServerList_MAX As Integer = 1
		Public Const NPrinterList_MAX As Integer = 1

		''' <summary>
		''' Frame type values. The default is Auto; the setter stores any string it is given.
		''' </summary>
		Public Const FrameType_Auto As String = "Auto"
		Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
		Public Const FrameType_EthernetII As String = "EthernetII"
		Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
		Public Const FrameType_EthernetSnap As String = "EthernetSnap"

		''' <summary>
		''' Print mode values. The default is PServer.
		''' </summary>
		Public Const PrintMode_PServer As String = "PServer"
		Public Const PrintMode_NPrinter As String = "NPrinter"

		'-----------------------------------------------------------------------
		' プロパティ
		'-----------------------------------------------------------------------
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal value As String)
				myEnable = value
			End Set
		End Property
		Public Property FrameType() As String
			Get
				Return myFrameType
			End Get
			Set(ByVal value As String)
				myFrameType = value
			End Set
		End Property
		Public Property PrintMode() As String
			Get
				Return myPrintMode
			End Get
			Set(ByVal value As String)
				myPrintMode = value
			End Set
		End Property
		Public Property EnableAuthenticationSystem() As String
			Get
				Return myEnableAuthenticationSystem
			End Get
			Set(ByVal value As String)
				myEnableAuthenticationSystem = value
			End Set
		End Property
		Public Property EnableIpx() As String
			Get
				Return myEnableIpx
			End Get
			Set(ByVal value As String)
				myEnableIpx = value
			End Set
		End Property
		Public Property PServerList() As CPServerList
			Get
				Return myPServerList
			End Get
			Set(ByVal value As CPServerList)
				myPServerList = value
			End Set
		End Property
		Public Property NPrinterList() As CNPrinterList
			Get
				Return myNPrinterList
			End Get
			Set(ByVal value As CNPrinterList)
				myNPrinterList = value
			End Set
		End Property

		'-----------------------------------------------------------------------
		' コンストラクタ
		'-----------------------------------------------------------------------
		Public Sub New()
			MyBase.New()
			' --------------------------------------------------

		End Sub
		'-----------------------------------------------------------------------
		' 関数
		'-----------------------------------------------------------------------
		Public Function Copy() As CNetWare
			Dim objInfo As CNetWare

			' The new instance's default lists are replaced by copies of this instance's lists.
			' The two objects therefore never share a list.
			objInfo = New CNetWare
			With objInfo
				.Enable = Enable
				.FrameType = FrameType
				.PrintMode = PrintMode
				.EnableAuthenticationSystem = EnableAuthenticationSystem
				.EnableIpx = EnableIpx
				.PServerList = PServerList.Copy()
				.NPrinterList = NPrinterList.Copy()
			End With
			Return objInfo
		End Function
		Public Function Equals(ByVal objInfo As CNetWare) As Boolean

			' objInfo must not be Nothing, and this instance's string fields must not be Nothing.
			' The comparison is ordinal and case-sensitive, so "Auto" and "auto" differ.
			With objInfo
				If Enable.Equals(.Enable) = False Then Return False
				If FrameType.Equals(.FrameType) = False Then Return False
				If PrintMode.Equals(.PrintMode) = False Then Return False
				If EnableAuthenticationSystem.Equals(.EnableAuthenticationSystem) = False Then Return False
				If EnableIpx.Equals(.EnableIpx) = False Then Return False
				If PServerList.Equals(.PServerList) = False Then Return False
				If NPrinterList.Equals(.NPrinterList) = False Then Return False
			End With
			Return True
		End Function
		'-----------------------------------------------------------------------
		' プロパティ
		'-----------------------------------------------------------------------
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' Throws InvalidCastException if Enable holds text that is neither a Boolean word
				' nor a number.
				Return CBool(myEnable)
			End Get
			Set(ByVal value As Boolean)
				' Stores "True" or "False", the same text the Enable property serializes.
				myEnable = value
			End Set
		End Property
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEnableIpx() As Boolean
			Get
				Return CBool(myEnableIpx)
			End Get
			Set(ByVal value As Boolean)
				myEnableIpx = value
			End Set
		End Property
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEnableAuthenticationSystem() As Boolean
			Get
				' Reads the default "True" as True until the setting is changed.
				Return CBool(myEnableAuthenticationSystem)
			End Get
			Set(ByVal value As Boolean)
				myEnableAuthenticationSystem = value
			End Set
		End Property
	End Class
End Namespace
