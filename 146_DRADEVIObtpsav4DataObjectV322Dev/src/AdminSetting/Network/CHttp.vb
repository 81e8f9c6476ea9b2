' Holds the HTTP on/off flag, a port list and WebDAV server settings for XML serialization. Copy
' duplicates both child objects through their own Copy methods. Equals compares flag, port list
' and WebDAV settings in that order, stopping at the first difference. No Boolean view of Enable
' is offered here, so callers read and compare the flag as text.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	''' <summary>
	''' Httpクラス
	''' </summary>
	<System.Xml.Serialization.XmlType("Http")> _
	Public Class CHttp
		Private myEnable As String = "False"
		''' <summary>
		''' Both child objects start populated, so Copy and Equals can call into them on a new
		''' instance. Neither may be set to Nothing.
		''' </summary>
		Private myPortList As New CPortList
		Private myWebDavServerSetting As New CWebDavServerSetting

		''' <summary>
		''' Http通信の有効/無効情報
		''' </summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		''' <summary>
		''' Httpポート番号指定情報
		''' </summary>
		Public Property PortList() As CPortList
			Get
				Return myPortList
			End Get
			Set(ByVal Value As CPortList)
				myPortList = Value
			End Set
		End Property
		Public Property WebDavServerSetting() As CWebDavServerSetting
			Get
				Return myWebDavServerSetting
			End Get
			Set(ByVal Value As CWebDavServerSetting)
				myWebDavServerSetting = Value
			End Set
		End Property
		''' <summary>
		'''    コンストラクタ
		''' </summary>
		Public Sub New()
		End Sub
		''' <summary>
		''' この属性を含む親クラスからコピー
		''' </summary>
		Public Function Copy() As CHttp
			Dim objInfo As New CHttp
			With objInfo
				.Enable = Me.Enable
				.PortList = Me.PortList.Copy
				.WebDavServerSetting = Me.WebDavServerSetting.Copy
			End With
			Return objInfo
		End Function
		''' <summary>
		''' このクラスを比較
		''' </summary>
		Public Function Equals(ByVal objInfo As CHttp) As Boolean
			With objInfo
				' Ordinal comparison of the flag text; objInfo must not be Nothing.
				If Not (Me.Enable.Equals(.Enable)) Then Return False
				If Not (Me.PortList.Equals(.PortList)) Then Return False
				If Not (Me.WebDavServerSetting.Equals(.WebDavServerSetting)) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
