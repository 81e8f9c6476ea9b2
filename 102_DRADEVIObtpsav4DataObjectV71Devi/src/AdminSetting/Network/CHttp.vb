' Bundles HTTP settings into an XML-serializable object named Http: an enable flag kept as text, a
' port list and WebDAV server settings. Both nested objects are created with the instance. Copy
' clones each nested object through its own Copy, while Equals compares the flag ordinally and
' leaves the nested objects to their own Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter
#Region "CHttp"


	''' <summary>情報クラス/無し</summary>
	''' <remarks></remarks>
Namespace AdminSetting.Network
	<System.Xml.Serialization.XmlTypeAttribute(TypeName:="Http")> _
	Public Class CHttp 
#Region " Declaration "

#End Region

#Region " Variable(Member) "
		''' <summary>HTTP設定値</summary>
		Private myEnable As String = "False"
		''' <summary>ポートナンバー/ポートネーム</summary>
		Private myPortList As New CPortList
		''' <summary>WebDAVサーバー設定</summary>
		Private myWebDavServerSetting As New CWebDavServerSetting
#End Region
#Region " Property "
		''' <summary>HTTP設定値</summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				' Enable starts as "False". This class has no Boolean wrapper for it, so callers
				' read and write the text directly.
				myEnable = Value
			End Set
		End Property
		''' <summary>ポートナンバー/ポートネーム</summary>
		Public Property PortList() As CPortList
			Get
				Return myPortList
			End Get
			Set(ByVal Value As CPortList)
				' Copy and Equals dereference PortList and WebDavServerSetting, so assigning
				' Nothing to either makes them throw.
				myPortList = Value
			End Set
		End Property
		''' <summary>WebDAVサーバー設定</summary>
		Public Property WebDavServerSetting() As CWebDavServerSetting
			Get
				Return myWebDavServerSetting
			End Get
			Set(ByVal Value As CWebDavServerSetting)
				myWebDavServerSetting = Value
			End Set
		End Property

#End Region
#Region " _Constructor "
		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
		End Sub
#End Region
#Region " ToString "
		''' <summary>
		''' このインスタンスの複製を作成する
		''' </summary>
		''' <returns>複製したインスタンス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CHttp
			Dim cInfo As New CHttp

			cInfo.Enable = Me.Enable
			' Both nested objects are cloned, so the copy's port list and WebDAV settings are
			' independent of the original.
			cInfo.PortList = Me.PortList.Copy()
			cInfo.WebDavServerSetting = Me.WebDavServerSetting.Copy()
			Return cInfo
		End Function
		''' <summary>
		''' Returns False at the first differing member. objInfo must not be Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CHttp) As Boolean
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then Return False
				If Me.PortList.Equals(.PortList) = False Then Return False
				If Me.WebDavServerSetting.Equals(.WebDavServerSetting) = False Then Return False
			End With
			Return True
		End Function
#End Region

	End Class
End Namespace
#End Region
