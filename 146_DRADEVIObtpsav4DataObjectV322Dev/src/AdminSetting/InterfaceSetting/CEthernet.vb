' Describes the device's interface settings as string-valued objects for XML serialization, all in
' one shared XML namespace. The interfaces covered are wired Ethernet, token ring, parallel, USB,
' IEEE 1394 and wireless with its WEP key list. Every class starts its fields as empty strings or
' new child objects. Copy builds a fresh instance and duplicates child objects by calling their
' Copy. Equals compares field by field and returns False at the first mismatch. Nesting runs from
' CWireless to CWep to CKeyList to CKey, so copying or comparing a wireless setting walks that
' whole chain; no value in these classes is parsed or range-checked.
Namespace AdminSetting.InterfaceSetting

	''' <summary>
	''' Only the XML namespace is given, so the serialized type name stays the class name.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.AdminSetting.InterfaceSetting")> _
	Public Class CEthernet
		''' <summary>
		''' Every field starts as an empty string, so two new instances compare as equal and
		''' serialize with empty values rather than missing ones.
		''' </summary>
		Private myEnable As String = ""
		Private myType As String = ""
		Private myMacAddress As String = ""
		Private mySpeedConfig As String = ""
		Private myCurrentSpeed As String = ""
		Private myTimeOut As String = ""

		''' <summary>イーサーネットの種類:10_100BaseT</summary>
		Public Const EthernetType_10_100BaseT As String = "Ethernet10_100BaseT"
		''' <summary>イーサーネットの種類:10_100_1000BaseT</summary>
		Public Const EthernetType_10_100_1000BaseT As String = "Ethernet10_100_1000BaseT"
		''' <summary>イーサーネットの種類:100_1000BaseT</summary>
		Public Const EthernetType_100_1000BaseT As String = "Ethernet100_1000BaseT"
		''' <summary>
		'''   Ethernet 有効/無効が指定される(True/False)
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
		'''   Ethernetの種類
		''' </summary>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property
		''' <summary>
		'''   Ethernetのマックアドレス
		''' </summary>
		Public Property MacAddress() As String
			Get
				Return myMacAddress
			End Get
			Set(ByVal Value As String)
				myMacAddress = Value
			End Set
		End Property
		''' <summary>
		'''   接続転送速度
		''' </summary>
		Public Property SpeedConfig() As String
			Get
				Return mySpeedConfig
			End Get
			Set(ByVal Value As String)
				mySpeedConfig = Value
			End Set
		End Property
		''' <summary>
		'''   現在の転送速度
		''' </summary>
		Public Property CurrentSpeed() As String
			Get
				Return myCurrentSpeed
			End Get
			Set(ByVal Value As String)
				myCurrentSpeed = Value
			End Set
		End Property
		''' <summary>
		'''   無通信時間
		''' </summary>
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal Value As String)
				myTimeOut = Value
			End Set
		End Property
		''' <summary>
		'''  コンストラクタ
		''' </summary>
		Public Sub New()

		End Sub
		''' <summary>
		'''   CEthernetオブジェクトを複製する
		''' </summary>
		Public Function Copy() As CEthernet
			' All fields are immutable strings, so assigning them shares nothing changeable
			' between the original and the copy.
			Dim objInfo As New CEthernet
			With objInfo
				.Enable = Me.Enable
				.Type = Me.Type
				.MacAddress = Me.MacAddress
				.SpeedConfig = Me.SpeedConfig
				.CurrentSpeed = Me.CurrentSpeed
				.TimeOut = Me.TimeOut
			End With
			Return objInfo
		End Function
		''' <summary>
		'''   オブジェクトの内容を比較する
		''' </summary>
		Public Function Equals(ByVal objInfo As CEthernet) As Boolean
			' objInfo must not be Nothing, since the first member access on it would throw
			' NullReferenceException. A field set to Nothing on this side also throws, while
			' Nothing on the other side only yields False.
			With objInfo
				' String.Equals is ordinal and case-sensitive. For example, Enable "True" against
				' "true", or MacAddress written in upper case against lower case, returns False.
				If Not (Me.Enable.Equals(.Enable)) Then Return False
				If Not (Me.Type.Equals(.Type)) Then Return False
				If Not (Me.MacAddress.Equals(.MacAddress)) Then Return False
				If Not (Me.SpeedConfig.Equals(.SpeedConfig)) Then Return False
				If Not (Me.CurrentSpeed.Equals(.CurrentSpeed)) Then Return False
				If Not (Me.TimeOut.Equals(.TimeOut)) Then Return False
			End With
			Return True
		End Function
	End Class


	''' <summary>
	''' Carries no settings, so Copy only yields a new empty instance and Equals returns True
	''' whatever it is given.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.AdminSetting.InterfaceSetting")> _
	Public Class CIEEE1394
		Public Function Copy() As CIEEE1394
			Dim objInfo As New CIEEE1394
			With objInfo
			End With
			Return objInfo
		End Function
		''' <summary>
		'''   オブジェクトの内容を比較する
		''' </summary>
		Public Function Equals(ByVal objInfo As CIEEE1394) As Boolean
			With objInfo
			End With
			Return True
		End Function
	End Class


	''' <summary>
	''' One entry of a WEP key list. Index, Type, Length and the key text are kept as unparsed
	''' strings, so a Length value is never checked against the length of StringInfo.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.AdminSetting.InterfaceSetting")> _
	Public Class CKey
		Private myIndex As String = ""
		Private myType As String = ""
		Private myLength As String = ""
		Private myString As String = ""

		''' <summary>KeyList.Key.Index</summary>
		Public Property Index() As String
			Get
				Return myIndex
			End Get
			Set(ByVal Value As String)
				myIndex = Value
			End Set
		End Property
		''' <summary>KeyList.Key.Type</summary>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property
		''' <summary>KeyList.Key.Length</summary>
		Public Property Length() As String
			Get
				Return myLength
			End Get
			Set(ByVal Value As String)
				myLength = Value
			End Set
		End Property
		''' <summary>KeyList.Key</summary>
		Public Property StringInfo() As String
			Get
				Return myString
			End Get
			Set(ByVal Value As String)
				myString = Value
			End Set
		End Property
		Public Sub New()

		End Sub
		''' <summary>
		''' Each of the four fields is a string, so the copy is fully independent of the original.
		''' </summary>
		Public Function Copy() As CKey
			Dim objInfo As New CKey
			With objInfo
				.Index = Me.Index
				.Type = Me.Type
				.Length = Me.Length
				.StringInfo = Me.StringInfo
			End With
			Return objInfo
		End Function
		''' <summary>
		''' All four fields are compared ordinally in declaration order. objInfo and each of this
		''' instance's fields must not be Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CKey) As Boolean
			With objInfo
				If Not (Me.Index.Equals(.Index)) Then Return False
				If Not (Me.Type.Equals(.Type)) Then Return False
				If Not (Me.Length.Equals(.Length)) Then Return False
				If Not (Me.StringInfo.Equals(.StringInfo)) Then Return False
			End With
			Return True
		End Function
	End Class

	''' <summary>
	''' A typed wrapper over CollectionBase, so callers add, insert and index CKey values without
	''' casting. Storage, counting and bounds checks come from the base class.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.AdminSetting.InterfaceSetting")> _
	Public Class CKeyList
		Inherits System.Collections.CollectionBase

		Public Sub New()
		End Sub
		''' <summary>インデクサ</summary>
		Default Public Property Item(ByVal index As Integer) As CKey
			Get
				' A non-CKey in the slot raises InvalidCastException. An index outside 0 to
				' Count-1 throws ArgumentOutOfRangeException.
				Return CType(List(index), CKey)
			End Get
			Set(ByVal Value As CKey)
				List(index) = Value
			End Set
		End Property
		''' <summary>要素の追加</summary>
		Public Function Add(ByVal value As CKey) As Integer
			Return List.Add(value)
		End Function

		''' <summary>インデックスの取得</summary>
		Public Function IndexOf(ByVal value As CKey) As Integer
			' IndexOf, Remove and Contains go through Object.Equals, which CKey does not override,
			' so they match by reference. A separate CKey with identical fields is not found, even
			' though CKey.Equals would call the two equal.
			Return List.IndexOf(value)
		End Function

		''' <summary>要素の挿入</summary>
		Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
			' index may run from 0 to Count; inserting at Count appends, and any other value
			' throws ArgumentOutOfRangeException.
			List.Insert(index, value)
		End Sub

		''' <summary>要素の削除</summary>
		Public Sub Remove(ByVal value As CKey)
			List.Remove(value)
		End Sub

		''' <summary>包含する場合True</summary>
		Public Function Contains(ByVal value As CKey) As Boolean
			Return List.Contains(value)
		End Function

		Public Function Copy() As CKeyList
			Dim objInfo As New CKeyList
			For ii As Integer = 0 To Me.Count - 1
				' CKey.Copy returns a new object, so editing a key in the copied list leaves the
				' original key untouched. An empty list yields an empty copy.
				objInfo.Add(Me.Item(ii).Copy)
			Next
			Return objInfo
		End Function
		''' <summary>比較メソッド</summary>
		Public Function Equals(ByVal objInfo As CKeyList) As Boolean
			' A Nothing argument counts as unequal rather than throwing. This lets a parent's
			' Equals pass its peer's list straight in.
			If (objInfo Is Nothing) Then Return False
			If (objInfo.Count <> Me.Count) Then Return False
			' Keys are matched by position. For example, keys with Index "1","2" against "2","1"
			' pass the count check (2 = 2) but fail at ii = 0, since "2" differs from "1", so the
			' result is False.
			For ii As Integer = 0 To Me.Count - 1
				If Not (objInfo.Item(ii).Equals(Me.Item(ii))) Then
					Return False
				End If
			Next
			Return True
		End Function
	End Class


	''' <summary>
	''' Holds the parallel port's on/off flag, mode, product ID and timeout as text. All start
	''' empty, and none of them is interpreted here.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.AdminSetting.InterfaceSetting")> _
	Public Class CParallel
		Private myEnable As String = ""
		Private myMode As String = ""
		Private myProductID As String = ""
		Private myTimeOut As String = ""
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		Public Property Mode() As String
			Get
				Return myMode
			End Get
			Set(ByVal Value As String)
				myMode = Value
			End Set
		End Property
		Public Property ProductID() As String
			Get
				Return myProductID
			End Get
			Set(ByVal Value As String)
				myProductID = Value
			End Set
		End Property
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal Value As String)
				myTimeOut = Value
			End Set
		End Property
		Public Sub New()

		End Sub
		''' <summary>
		''' Only strings are carried over, so the copy shares nothing changeable with the original.
		''' </summary>
		Public Function Copy() As CParallel
			Dim objInfo As New CParallel
			With objInfo
				.Enable = Me.Enable
				.Mode = Me.Mode
				.ProductID = Me.ProductID
				.TimeOut = Me.TimeOut
			End With
			Return objInfo
		End Function
		''' <summary>
		'''   オブジェクトの内容を比較する
		''' </summary>
		Public Function Equals(ByVal objInfo As CParallel) As Boolean
			' Compares Enable, Mode, ProductID and TimeOut ordinally in that order. objInfo must
			' not be Nothing.
			With objInfo
				If Not (Me.Enable.Equals(.Enable)) Then Return False
				If Not (Me.Mode.Equals(.Mode)) Then Return False
				If Not (Me.ProductID.Equals(.ProductID)) Then Return False
				If Not (Me.TimeOut.Equals(.TimeOut)) Then Return False
			End With
			Return True
		End Function
	End Class


	''' <summary>
	''' Has the same six text fields as CEthernet and the same Copy and Equals pattern. No type-name
	''' constants are defined for Type here.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.AdminSetting.InterfaceSetting")> _
	Public Class CTokenRing
		Private myEnable As String = ""
		Private myType As String = ""
		Private myMacAddress As String = ""
		Private mySpeedConfig As String = ""
		Private myCurrentSpeed As String = ""
		Private myTimeOut As String = ""
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property
		Public Property MacAddress() As String
			Get
				Return myMacAddress
			End Get
			Set(ByVal Value As String)
				myMacAddress = Value
			End Set
		End Property
		Public Property SpeedConfig() As String
			Get
				Return mySpeedConfig
			End Get
			Set(ByVal Value As String)
				mySpeedConfig = Value
			End Set
		End Property
		Public Property CurrentSpeed() As String
			Get
				Return myCurrentSpeed
			End Get
			Set(ByVal Value As String)
				myCurrentSpeed = Value
			End Set
		End Property
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal Value As String)
				myTimeOut = Value
			End Set
		End Property
		Public Sub New()

		End Sub
		Public Function Copy() As CTokenRing
			Dim objInfo As New CTokenRing
			With objInfo
				.Enable = Me.Enable
				.Type = Me.Type
				.MacAddress = Me.MacAddress
				.SpeedConfig = Me.SpeedConfig
				.CurrentSpeed = Me.CurrentSpeed
				.TimeOut = Me.TimeOut
			End With
			Return objInfo
		End Function
		''' <summary>
		'''   オブジェクトの内容を比較する
		''' </summary>
		Public Function Equals(ByVal objInfo As CTokenRing) As Boolean
			' Checks the fields in the same order as CEthernet and returns False at the first
			' ordinal mismatch. objInfo must not be Nothing.
			With objInfo
				If Not (Me.Enable.Equals(.Enable)) Then Return False
				If Not (Me.Type.Equals(.Type)) Then Return False
				If Not (Me.MacAddress.Equals(.MacAddress)) Then Return False
				If Not (Me.SpeedConfig.Equals(.SpeedConfig)) Then Return False
				If Not (Me.CurrentSpeed.Equals(.CurrentSpeed)) Then Return False
				If Not (Me.TimeOut.Equals(.TimeOut)) Then Return False
			End With
			Return True
		End Function
	End Class


	''' <summary>
	''' Holds the USB on/off flag, version and timeout as text, all starting empty.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.AdminSetting.InterfaceSetting")> _
	Public Class CUSB
		Private myEnable As String = ""
		Private myVersion As String = ""
		Private myTimeOut As String = ""
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		Public Property Version() As String
			Get
				Return myVersion
			End Get
			Set(ByVal Value As String)
				myVersion = Value
			End Set
		End Property
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal Value As String)
				myTimeOut = Value
			End Set
		End Property
		Public Sub New()

		End Sub
		Public Function Copy() As CUSB
			Dim objInfo As New CUSB
			With objInfo
				.Enable = Me.Enable
				.Version = Me.Version
				.TimeOut = Me.TimeOut
			End With
			Return objInfo
		End Function
		''' <summary>
		'''   オブジェクトの内容を比較する
		''' </summary>
		Public Function Equals(ByVal objInfo As CUSB) As Boolean
			' Version is compared as text, so "2.0" and "2" count as different.
			With objInfo
				If Not (Me.Enable.Equals(.Enable)) Then Return False
				If Not (Me.Version.Equals(.Version)) Then Return False
				If Not (Me.TimeOut.Equals(.TimeOut)) Then Return False
			End With
			Return True
		End Function
	End Class


	''' <summary>
	''' Holds WEP on/off, the key in use and the list of keys. UseKey is a free string and is never
	''' checked against any Index in KeyList.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.AdminSetting.InterfaceSetting")> _
	Public Class CWep
		Private myEnable As String = ""
		Private myUseKey As String = ""
		''' <summary>
		''' Starts as an empty list, so Copy and Equals work on a new instance without any setup.
		''' Assigning Nothing through KeyList would make them throw.
		''' </summary>
		Private myKeyList As New CKeyList

		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		Public Property UseKey() As String
			Get
				Return myUseKey
			End Get
			Set(ByVal Value As String)
				myUseKey = Value
			End Set
		End Property
		Public Property KeyList() As CKeyList
			Get
				Return myKeyList
			End Get
			Set(ByVal Value As CKeyList)
				myKeyList = Value
			End Set
		End Property
		Public Sub New()

		End Sub
		Public Function Copy() As CWep
			Dim objInfo As New CWep
			With objInfo
				.Enable = Me.Enable
				.UseKey = Me.UseKey
				' Goes through CKeyList.Copy, which copies each CKey in turn, so the new WEP
				' setting owns separate key objects.
				.KeyList = Me.KeyList.Copy
			End With
			Return objInfo
		End Function
		''' <summary>
		'''   オブジェクトの内容を比較する
		''' </summary>
		Public Function Equals(ByVal objInfo As CWep) As Boolean
			With objInfo
				If Not (Me.Enable.Equals(.Enable)) Then Return False
				If Not (Me.UseKey.Equals(.UseKey)) Then Return False
				' CKeyList.Equals returns False when the other side's list is Nothing. This side's
				' list must not be Nothing, and keys must match in the same order.
				If Not (Me.KeyList.Equals(.KeyList)) Then Return False
			End With
			Return True
		End Function
	End Class

	''' <summary>
	''' Holds wireless interface settings: nine text fields plus the nested WEP settings. It is the
	''' top of the CWireless, CWep, CKeyList, CKey chain.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.AdminSetting.InterfaceSetting")> _
	Public Class CWireless
		Private myEnable As String = ""
		Private myType As String = ""
		Private mySsid As String = ""
		Private myChannel As String = ""
		Private myMode As String = ""
		Private myDataRate As String = ""
		Private myAuthenticationType As String = ""
		Private myMacAddress As String = ""
		Private myTimeOut As String = ""
		''' <summary>
		''' Starts as a new CWep, so Copy and Equals can always call into it unless Nothing is later
		''' assigned through Wep.
		''' </summary>
		Private myWep As New CWep
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property
		Public Property Ssid() As String
			Get
				Return mySsid
			End Get
			Set(ByVal Value As String)
				mySsid = Value
			End Set
		End Property
		Public Property Channel() As String
			Get
				Return myChannel
			End Get
			Set(ByVal Value As String)
				myChannel = Value
			End Set
		End Property
		Public Property Mode() As String
			Get
				Return myMode
			End Get
			Set(ByVal Value As String)
				myMode = Value
			End Set
		End Property
		Public Property DataRate() As String
			Get
				Return myDataRate
			End Get
			Set(ByVal Value As String)
				myDataRate = Value
			End Set
		End Property
		Public Property AuthenticationType() As String
			Get
				Return myAuthenticationType
			End Get
			Set(ByVal Value As String)
				myAuthenticationType = Value
			End Set
		End Property
		Public Property MacAddress() As String
			Get
				Return myMacAddress
			End Get
			Set(ByVal Value As String)
				myMacAddress = Value
			End Set
		End Property
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal Value As String)
				myTimeOut = Value
			End Set
		End Property
		Public Property Wep() As CWep
			Get
				Return myWep
			End Get
			Set(ByVal Value As CWep)
				myWep = Value
			End Set
		End Property
		Public Sub New()

		End Sub
		Public Function Copy() As CWireless
			Dim objInfo As New CWireless
			With objInfo
				.Enable = Me.Enable
				.Type = Me.Type
				.Ssid = Me.Ssid
				.Channel = Me.Channel
				.Mode = Me.Mode
				.DataRate = Me.DataRate
				.AuthenticationType = Me.AuthenticationType
				.MacAddress = Me.MacAddress
				.TimeOut = Me.TimeOut
				' Wep.Copy in turn copies its key list and each key, so no object in the chain is
				' shared between the original and the copy.
				.Wep = Me.Wep.Copy
			End With
			Return objInfo
		End Function
		''' <summary>
		'''   オブジェクトの内容を比較する
		''' </summary>
		Public Function Equals(ByVal objInfo As CWireless) As Boolean
			With objInfo
				If Not (Me.Enable.Equals(.Enable)) Then Return False
				If Not (Me.Type.Equals(.Type)) Then Return False
				If Not (Me.Ssid.Equals(.Ssid)) Then Return False
				If Not (Me.Channel.Equals(.Channel)) Then Return False
				If Not (Me.Mode.Equals(.Mode)) Then Return False
				If Not (Me.DataRate.Equals(.DataRate)) Then Return False
				If Not (Me.AuthenticationType.Equals(.AuthenticationType)) Then Return False
				If Not (Me.MacAddress.Equals(.MacAddress)) Then Return False
				If Not (Me.TimeOut.Equals(.TimeOut)) Then Return False
				' Wep is compared last, so every string field is checked before the key list is
				' walked.
				If Not (Me.Wep.Equals(.Wep)) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
