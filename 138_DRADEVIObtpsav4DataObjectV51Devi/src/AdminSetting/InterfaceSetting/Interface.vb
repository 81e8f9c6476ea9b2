' Models interface settings as XmlSerializer types that share one XML namespace: Ethernet, IEEE
' 1394, parallel, token ring, USB and wireless. Every class has Copy, which builds a new instance
' with the same values, and Equals, which compares field by field. Wireless settings nest the
' deepest: CWireless owns a CWep, which owns a CKeyList of CKey, and Copy and Equals recurse down
' that chain, so a copied CWireless shares no mutable objects with its source. Every string field
' starts as "" and every nested object is created with its field, so Copy and Equals work on a
' freshly constructed instance.
Imports System.Xml.Serialization


Namespace AdminSetting.InterfaceSetting
	
	''' <summary>
	''' Every setting is kept as a string, so nothing here parses or checks a value; conversion is
	''' left to whoever reads the properties.
	''' </summary>
	<XmlType(Namespace:="DataObjectV51.Device.AdminSetting.InterfaceSetting")>  _
	Public Class CEthernet
		
		#Region "=== Constructors ==="
		Public Sub New()
			
		End Sub
		#End Region
		
		#Region "=== Constants ==="
		''' <summary>
		''' No property setter compares its value with these constants, so a value outside this list
		''' is stored and serialized as given.
		''' </summary>
		Public Const EthernetType_10_100BaseT As String = "Ethernet10_100BaseT"
		Public Const EthernetType_10_100_1000BaseT As String = "Ethernet10_100_1000BaseT"
		Public Const EthernetType_100_1000BaseT As String = "Ethernet100_1000BaseT"
		
		Public Const SpeedType_AutoConfig As String = "AutoConfig"
		Public Const SpeedType_AutoConfig_100Mbps As String = "AutoConfig_100Mbps"
		Public Const SpeedType_Half_10Mbps As String = "Half_10Mbps"
		Public Const SpeedType_Full_10Mbps As String = "Full_10Mbps"
		Public Const SpeedType_Half_100Mbps As String = "Half_100Mbps"
		Public Const SpeedType_Full_100Mbps As String = "Full_100Mbps"
		Public Const SpeedType_Half_1Gbps As String = "Half_1Gbps"
		Public Const SpeedType_Full_1Gbps As String = "Full_1Gbps"
		#End Region
		
		#Region "=== Property ==="
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set
				myEnable = Value
			End Set
		End Property
		
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set
				myType = Value
			End Set
		End Property
		
		Public Property MacAddress() As String
			Get
				Return myMacAddress
			End Get
			Set
				myMacAddress = Value
			End Set
		End Property
		
		Public Property SpeedConfig() As String
			Get
				Return mySpeedConfig
			End Get
			Set
				mySpeedConfig = Value
			End Set
		End Property
		
		Public Property CurrentSpeed() As String
			Get
				Return myCurrentSpeed
			End Get
			Set
				myCurrentSpeed = Value
			End Set
		End Property
		
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set
				myTimeOut = Value
			End Set
		End Property
		#End Region
		
		#Region "=== Methods ==="
		''' <summary>
		''' Assigning the strings directly is enough to make the copy independent, because .NET
		''' strings are immutable.
		''' </summary>
		Public Function Copy() As CEthernet
			
			Dim temp As New CEthernet
			
			With temp
				.Enable = Enable
				.Type = Type
				.MacAddress = MacAddress
				.SpeedConfig = SpeedConfig
				.CurrentSpeed = CurrentSpeed
				.TimeOut = TimeOut
			End With
			
			Return temp
		End Function
		
		''' <summary>
		''' Fields are compared in declaration order, and the first mismatch returns False; for
		''' example, Enable "True" against "true" fails at once, because String.Equals is ordinal
		''' and case-sensitive. The argument must not be Nothing, and neither may any of this
		''' instance's fields, because each comparison is a call on this instance's value.
		''' </summary>
		Public Function Equals(ByVal objInfo As CEthernet) As Boolean
			With objInfo
				If Not Enable.Equals(.Enable) Then
					Return False
				End If
				
				If Not Type.Equals(.Type) Then
					Return False
				End If
				
				If Not MacAddress.Equals(.MacAddress) Then
					Return False
				End If
				
				If Not SpeedConfig.Equals(.SpeedConfig) Then
					Return False
				End If
				
				If Not CurrentSpeed.Equals(.CurrentSpeed) Then
					Return False
				End If
				
				If Not TimeOut.Equals(.TimeOut) Then
					Return False
				End If
			End With
			
			Return True
		End Function
		#End Region
		
		#Region "=== Members ==="
		''' <summary>
		''' The "" defaults keep the Equals calls from running on Nothing for an instance built by
		''' the constructor or by Copy.
		''' </summary>
		Private myEnable As String = ""
		Private myType As String = ""
		Private myMacAddress As String = ""
		Private mySpeedConfig As String = ""
		Private myCurrentSpeed As String = ""
		Private myTimeOut As String = ""
		#End Region
		
	End Class
	
	''' <summary>
	''' Has no settings, so Copy returns a new empty instance and Equals returns True without
	''' reading anything from its argument.
	''' </summary>
	<XmlType(Namespace:="DataObjectV51.Device.AdminSetting.InterfaceSetting")>  _
	Public Class CIEEE1394
		
		#Region "=== Constructors ==="
		Public Sub New()
			
		End Sub
		#End Region
		
		#Region "=== Methods ==="
		Public Function Copy() As CIEEE1394
			
			Dim temp As New CIEEE1394
			
			With temp
				
			End With
			
			Return temp
		End Function
		
		Public Function Equals(ByVal objInfo As CIEEE1394) As Boolean
			With objInfo
				
			End With
			
			Return True
		End Function
		#End Region
		
	End Class
	
	''' <summary>
	''' Describes one key entry held in a CKeyList; every field is text, including Index and Length.
	''' </summary>
	<XmlType(Namespace:="DataObjectV51.Device.AdminSetting.InterfaceSetting")>  _
	Public Class CKey
		
		#Region "=== Constructors ==="
		Public Sub New()
			
		End Sub
		#End Region
		
		#Region "=== Property ==="
		Public Property Index() As String
			Get
				Return myIndex
			End Get
			Set
				myIndex = Value
			End Set
		End Property
		
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set
				myType = Value
			End Set
		End Property
		
		Public Property Length() As String
			Get
				Return myLength
			End Get
			Set
				myLength = Value
			End Set
		End Property
		
		''' <summary>
		''' The property name and its backing field differ, so XmlSerializer writes this value under
		''' the property name StringInfo.
		''' </summary>
		Public Property StringInfo() As String
			Get
				Return myString
			End Get
			Set
				myString = Value
			End Set
		End Property
		#End Region
		
		#Region "=== Methods ==="
		Public Function Copy() As CKey
			
			Dim temp As New CKey
			
			With temp
				.Index = Index
				.Type = Type
				.Length = Length
				.StringInfo = StringInfo
			End With
			
			Return temp
		End Function
		
		''' <summary>
		''' Compares Index, Type, Length and StringInfo in that order and returns False at the first
		''' difference; CKeyList.Equals depends on this method for each element.
		''' </summary>
		Public Function Equals(ByVal objInfo As CKey) As Boolean
			With objInfo
				If Not Index.Equals(.Index) Then
					Return False
				End If
				
				If Not Type.Equals(.Type) Then
					Return False
				End If
				
				If Not Length.Equals(.Length) Then
					Return False
				End If
				
				If Not StringInfo.Equals(.StringInfo) Then
					Return False
				End If
			End With
			
			Return True
		End Function
		#End Region
		
		#Region "=== Members ==="
		Private myIndex As String = ""
		Private myType As String = ""
		Private myLength As String = ""
		Private myString As String = ""
		#End Region
		
	End Class
	
	''' <summary>
	''' A typed list built on CollectionBase whose members accept and return only CKey, so callers
	''' need no casts.
	''' </summary>
	<XmlType(Namespace:="DataObjectV51.Device.AdminSetting.InterfaceSetting")>  _
	Public Class CKeyList
		Inherits Collections.CollectionBase
		
		#Region "=== Constructors ==="
		Public Sub New()
			MyBase.New()
		End Sub
		#End Region
		
		#Region "=== Property ==="
		''' <summary>
		''' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the underlying
		''' list.
		''' </summary>
		Default Public Property Item(ByVal index As Integer) As CKey
			Get
				Return CType(List(index), CKey)
			End Get
			Set
				List(index) = value
			End Set
		End Property
		#End Region
		
		#Region "=== Methods ==="
		''' <summary>
		''' Returns the position of the new key, which is always the last index.
		''' </summary>
		Public Function Add(ByVal value As CKey) As Integer
			Return List.Add(value)
		End Function
		
		''' <summary>
		''' IndexOf, Remove and Contains match through Object.Equals(Object), which CKey does not
		''' override, so they find only the same instance; a copy with identical values is not
		''' found.
		''' </summary>
		Public Function IndexOf(ByVal value As CKey) As Integer
			Return List.IndexOf(value)
		End Function
		
		Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
			List.Insert(index, value)
		End Sub
		
		Public Sub Remove(ByVal value As CKey)
			List.Remove(value)
		End Sub
		
		Public Function Contains(ByVal value As CKey) As Boolean
			Return List.Contains(value)
		End Function
		
		''' <summary>
		''' Every key is copied through CKey.Copy, so changing a key in the returned list leaves
		''' this list untouched.
		''' </summary>
		Public Function Copy() As CKeyList
			Dim temp As CKeyList = New CKeyList
			Dim i As Integer
			
			For i = 0 To Count - 1
				temp.Add(Item(i).Copy)
			Next
			
			Copy = temp
		End Function
		
		''' <summary>
		''' The comparison is positional: lists holding the same keys in a different order, such as
		''' [A, B] and [B, A], are unequal. An empty list equals another empty list, and Nothing
		''' always gives False.
		''' </summary>
		Public Function Equals(ByVal objInfo As CKeyList) As Boolean
			If objInfo Is Nothing Then
				Return False
			End If
			
			If objInfo.Count <> Count Then
				Return False
			End If
			
			Dim i As Integer
			
			For i = 0 To Count - 1
				' The call runs on the other list's element, so CKey.Equals gets this list's key
				' as its argument.
				If Not objInfo(i).Equals(Item(i)) Then
					Return False
				End If
			Next
			
			Return True
		End Function
		#End Region
		
	End Class
	
	''' <summary>
	''' Parallel port settings as text; Copy and Equals handle every field in declaration order, the
	''' same way CEthernet does.
	''' </summary>
	<XmlType(Namespace:="DataObjectV51.Device.AdminSetting.InterfaceSetting")>  _
	Public Class CParallel
		
		#Region "=== Constructors ==="
		Public Sub New()
			
		End Sub
		#End Region
		
		#Region "=== Property ==="
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set
				myEnable = Value
			End Set
		End Property
		
		Public Property Mode() As String
			Get
				Return myMode
			End Get
			Set
				myMode = Value
			End Set
		End Property
		
		Public Property ProductID() As String
			Get
				Return myProductID
			End Get
			Set
				myProductID = Value
			End Set
		End Property
		
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set
				myTimeOut = Value
			End Set
		End Property
		#End Region
		
		#Region "=== Methods ==="
		Public Function Copy() As CParallel
			
			Dim temp As New CParallel
			
			With temp
				.Enable = Enable
				.Mode = Mode
				.ProductID = ProductID
				.TimeOut = TimeOut
			End With
			
			Return temp
		End Function
		
		''' <summary>
		''' Returns False at the first field that differs under an ordinal, case-sensitive
		''' comparison; objInfo must not be Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CParallel) As Boolean
			With objInfo
				If Not Enable.Equals(.Enable) Then
					Return False
				End If
				
				If Not Mode.Equals(.Mode) Then
					Return False
				End If
				
				If Not ProductID.Equals(.ProductID) Then
					Return False
				End If
				
				If Not TimeOut.Equals(.TimeOut) Then
					Return False
				End If
			End With
			
			Return True
		End Function
		#End Region
		
		#Region "=== Members ==="
		Private myEnable As String = ""
		Private myMode As String = ""
		Private myProductID As String = ""
		Private myTimeOut As String = ""
		#End Region
		
	End Class
	
	''' <summary>
	''' Has the same six fields as CEthernet and the same Copy and Equals behaviour, but defines no
	''' constants for its values.
	''' </summary>
	<XmlType(Namespace:="DataObjectV51.Device.AdminSetting.InterfaceSetting")>  _
	Public Class CTokenRing
		
		#Region "=== Constructors ==="
		Public Sub New()
			
		End Sub
		#End Region
		
		#Region "=== Property ==="
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set
				myEnable = Value
			End Set
		End Property
		
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set
				myType = Value
			End Set
		End Property
		
		Public Property MacAddress() As String
			Get
				Return myMacAddress
			End Get
			Set
				myMacAddress = Value
			End Set
		End Property
		
		Public Property SpeedConfig() As String
			Get
				Return mySpeedConfig
			End Get
			Set
				mySpeedConfig = Value
			End Set
		End Property
		
		Public Property CurrentSpeed() As String
			Get
				Return myCurrentSpeed
			End Get
			Set
				myCurrentSpeed = Value
			End Set
		End Property
		
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set
				myTimeOut = Value
			End Set
		End Property
		#End Region
		
		#Region "=== Methods ==="
		Public Function Copy() As CTokenRing
			
			Dim temp As New CTokenRing
			
			With temp
				.Enable = Enable
				.Type = Type
				.MacAddress = MacAddress
				.SpeedConfig = SpeedConfig
				.CurrentSpeed = CurrentSpeed
				.TimeOut = TimeOut
			End With
			
			Return temp
		End Function
		
		Public Function Equals(ByVal objInfo As CTokenRing) As Boolean
			With objInfo
				If Not Enable.Equals(.Enable) Then
					Return False
				End If
				
				If Not Type.Equals(.Type) Then
					Return False
				End If
				
				If Not MacAddress.Equals(.MacAddress) Then
					Return False
				End If
				
				If Not SpeedConfig.Equals(.SpeedConfig) Then
					Return False
				End If
				
				If Not CurrentSpeed.Equals(.CurrentSpeed) Then
					Return False
				End If
				
				If Not TimeOut.Equals(.TimeOut) Then
					Return False
				End If
			End With
			
			Return True
		End Function
		#End Region
		
		#Region "=== Members ==="
		Private myEnable As String = ""
		Private myType As String = ""
		Private myMacAddress As String = ""
		Private mySpeedConfig As String = ""
		Private myCurrentSpeed As String = ""
		Private myTimeOut As String = ""
		#End Region
		
	End Class
	
	''' <summary>
	''' USB settings held as three strings, copied and compared the same way as the other interface
	''' classes.
	''' </summary>
	<XmlType(Namespace:="DataObjectV51.Device.AdminSetting.InterfaceSetting")>  _
	Public Class CUSB
		
		#Region "=== Constructors ==="
		Public Sub New()
			
		End Sub
		#End Region
		
		#Region "=== Property ==="
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set
				myEnable = Value
			End Set
		End Property
		
		Public Property Version() As String
			Get
				Return myVersion
			End Get
			Set
				myVersion = Value
			End Set
		End Property
		
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set
				myTimeOut = Value
			End Set
		End Property
		#End Region
		
		#Region "=== Methods ==="
		Public Function Copy() As CUSB
			
			Dim temp As New CUSB
			
			With temp
				.Enable = Enable
				' Me.Version reads this instance's value, while .Version inside the With block is
				' the copy's property.
				.Version = Me.Version
				.TimeOut = TimeOut
			End With
			
			Return temp
		End Function
		
		Public Function Equals(ByVal objInfo As CUSB) As Boolean
			With objInfo
				If Not Enable.Equals(.Enable) Then
					Return False
				End If
				
				If Not Me.Version.Equals(.Version) Then
					Return False
				End If
				
				If Not TimeOut.Equals(.TimeOut) Then
					Return False
				End If
			End With
			
			Return True
		End Function
		#End Region
		
		#Region "=== Members ==="
		Private myEnable As String = ""
		Private myVersion As String = ""
		Private myTimeOut As String = ""
		#End Region
		
	End Class
	
	''' <summary>
	''' Holds WEP settings: two text flags plus a list of keys that is copied and compared in depth.
	''' </summary>
	<XmlType(Namespace:="DataObjectV51.Device.AdminSetting.InterfaceSetting")>  _
	Public Class CWep
		
		#Region "=== Constructors ==="
		Public Sub New()
			
		End Sub
		#End Region
		
		#Region "=== Property ==="
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set
				myEnable = Value
			End Set
		End Property
		
		Public Property UseKey() As String
			Get
				Return myUseKey
			End Get
			Set
				myUseKey = Value
			End Set
		End Property
		
		''' <summary>
		''' The setter accepts any CKeyList, including Nothing; Copy and Equals both call methods on
		''' the list, so it must be an object when they run.
		''' </summary>
		Public Property KeyList() As CKeyList
			Get
				Return myKeyList
			End Get
			Set
				myKeyList = Value
			End Set
		End Property
		#End Region
		
		#Region "=== Methods ==="
		''' <summary>
		''' KeyList.Copy copies each key as well, so the new CWep and this one share no key objects.
		''' </summary>
		Public Function Copy() As CWep
			
			Dim temp As New CWep
			
			With temp
				.Enable = Enable
				.UseKey = UseKey
				.KeyList = KeyList.Copy
			End With
			
			Return temp
		End Function
		
		Public Function Equals(ByVal objInfo As CWep) As Boolean
			With objInfo
				If Not Enable.Equals(.Enable) Then
					Return False
				End If
				
				If Not UseKey.Equals(.UseKey) Then
					Return False
				End If
				
				' This is the positional, order-sensitive comparison in CKeyList.Equals; on this
				' path a Nothing KeyList on the argument gives False rather than an exception.
				If Not KeyList.Equals(.KeyList) Then
					Return False
				End If
			End With
			
			Return True
		End Function
		#End Region
		
		#Region "=== Members ==="
		Private myEnable As String = ""
		Private myUseKey As String = ""
		''' <summary>
		''' Creating the list here means a new CWep already has an empty key list that it can copy,
		''' compare and serialize.
		''' </summary>
		Private myKeyList As CKeyList = New CKeyList
		#End Region
		
	End Class
	
	''' <summary>
	''' The top of the wireless chain: nine text settings plus a CWep, which carries its own key
	''' list.
	''' </summary>
	<XmlType(Namespace:="DataObjectV51.Device.AdminSetting.InterfaceSetting")>  _
	Public Class CWireless
		
		#Region "=== Constructors ==="
		Public Sub New()
			
		End Sub
		#End Region
		
		#Region "=== Property ==="
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set
				myEnable = Value
			End Set
		End Property
		
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set
				myType = Value
			End Set
		End Property
		
		Public Property Ssid() As String
			Get
				Return mySsid
			End Get
			Set
				mySsid = Value
			End Set
		End Property
		
		Public Property Channel() As String
			Get
				Return myChannel
			End Get
			Set
				myChannel = Value
			End Set
		End Property
		
		Public Property Mode() As String
			Get
				Return myMode
			End Get
			Set
				myMode = Value
			End Set
		End Property
		
		Public Property DataRate() As String
			Get
				Return myDataRate
			End Get
			Set
				myDataRate = Value
			End Set
		End Property
		
		Public Property AuthenticationType() As String
			Get
				Return myAuthenticationType
			End Get
			Set
				myAuthenticationType = Value
			End Set
		End Property
		
		Public Property MacAddress() As String
			Get
				Return myMacAddress
			End Get
			Set
				myMacAddress = Value
			End Set
		End Property
		
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set
				myTimeOut = Value
			End Set
		End Property
		
		Public Property Wep() As CWep
			Get
				Return myWep
			End Get
			Set
				myWep = Value
			End Set
		End Property
		#End Region
		
		#Region "=== Methods ==="
		Public Function Copy() As CWireless
			
			Dim temp As New CWireless
			
			With temp
				.Enable = Enable
				.Type = Type
				.Ssid = Ssid
				.Channel = Channel
				.Mode = Mode
				.DataRate = DataRate
				.AuthenticationType = AuthenticationType
				.MacAddress = MacAddress
				.TimeOut = TimeOut
				' Wep.Copy copies the key list in turn, so the whole CWireless is duplicated in
				' depth.
				.Wep = Wep.Copy
			End With
			
			Return temp
		End Function
		
		Public Function Equals(ByVal objInfo As CWireless) As Boolean
			With objInfo
				If Not Enable.Equals(.Enable) Then
					Return False
				End If
				
				If Not Type.Equals(.Type) Then
					Return False
				End If
				
				If Not Ssid.Equals(.Ssid) Then
					Return False
				End If
				
				If Not Channel.Equals(.Channel) Then
					Return False
				End If
				
				If Not Mode.Equals(.Mode) Then
					Return False
				End If
				
				If Not DataRate.Equals(.DataRate) Then
					Return False
				End If
				
				If Not AuthenticationType.Equals(.AuthenticationType) Then
					Return False
				End If
				
				If Not MacAddress.Equals(.MacAddress) Then
					Return False
				End If
				
				If Not TimeOut.Equals(.TimeOut) Then
					Return False
				End If
				
				' Passes the comparison on to CWep and, through it, to each key in order.
				If Not Wep.Equals(.Wep) Then
					Return False
				End If
			End With
			
			Return True
		End Function
		#End Region
		
		#Region "=== Members ==="
		Private myEnable As String = ""
		Private myType As String = ""
		Private mySsid As String = ""
		Private myChannel As String = ""
		Private myMode As String = ""
		Private myDataRate As String = ""
		Private myAuthenticationType As String = ""
		Private myMacAddress As String = ""
		Private myTimeOut As String = ""
		Private myWep As CWep = New CWep
		#End Region
		
	End Class
	
	
End Namespace
