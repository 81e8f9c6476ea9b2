' Describes a device's interface settings as string-valued types: parallel, Ethernet, token ring,
' IEEE 1394, USB and wireless. The wireless settings nest a WEP block, which holds an ordered list
' of keys. Each setting type starts its fields as empty strings or new nested objects. Copy builds
' a new instance field by field and copies nested objects through their own Copy. Equals compares
' fields in declaration order with ordinal string comparison and returns False at the first
' difference. All types are written to XML in the DataObjectV42 interface-setting namespace under
' their class names.
Namespace AdminSetting.InterfaceSetting
#Region " Parallel Setting "
'***********************************************************************
'   Parallel Setting
'***********************************************************************
<Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminSetting.InterfaceSetting")> _
Public Class CParallel
    ''' <summary>
    ''' Every setting is kept as raw text, and nothing here parses or range-checks it. The empty
    ''' default lets Equals run on a new instance without a Nothing check.
    ''' </summary>
    Private myEnable As String = ""
    Private myMode As String = ""
    Private myProductID As String = ""
    Private myTimeOut As String = ""

    ''' <summary>
    ''' Enable is text like every other setting, and nothing here converts it to a Boolean.
    ''' </summary>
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

    ''' <summary>
    ''' Class Constructor.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copy constructor.
    ''' </summary>
    Public Function Copy() As CParallel
        ' Strings cannot change after creation, so copying the references gives a copy whose later
        ' edits never reach this object, and the reverse.
        Dim objInfo As New CParallel
        With objInfo
            .Enable = Enable
            .Mode = Mode
            .ProductID = ProductID
            .TimeOut = TimeOut
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' List equality comparer.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CParallel) As Boolean
        ' Comparison is ordinal and case-sensitive, so Mode "Auto" and "auto" differ, as do
        ' TimeOut "30" and "030". Passing Nothing throws at this first member access instead of
        ' returning False.
        With objInfo
            If Enable.Equals(.Enable) = False Then Return False
            If Mode.Equals(.Mode) = False Then Return False
            If ProductID.Equals(.ProductID) = False Then Return False
            If TimeOut.Equals(.TimeOut) = False Then Return False
        End With
        Return True
    End Function

End Class
#End Region

#Region " Ethernet Setting "
'***********************************************************************
'   Ethernet Setting
'***********************************************************************
<Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminSetting.InterfaceSetting")> _
Public Class CEthernet
    ''' <summary>
    ''' The six text settings are compared and copied in this order. MacAddress is stored exactly as
    ''' given, so one address written with dashes and with colons compares unequal.
    ''' </summary>
    Private myEnable As String = ""
    Private myType As String = ""
    Private myMacAddress As String = ""
    Private mySpeedConfig As String = ""
    Private myCurrentSpeed As String = ""
    Private myTimeOut As String = ""

    ''' <summary>
    ''' These are candidate strings for Type. The Type property accepts any text, and nothing checks
    ''' it against these constants.
    ''' </summary>
    Public Const EthernetType_10_100BaseT As String = "Ethernet10_100BaseT"
    Public Const EthernetType_10_100_1000BaseT As String = "Ethernet10_100_1000BaseT"
    Public Const EthernetType_100_1000BaseT As String = "Ethernet100_1000BaseT"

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

    ''' <summary>
    ''' Class Constructor.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copy constructor.
    ''' </summary>
    Public Function Copy() As CEthernet
        ' A plain field-by-field copy: CEthernet holds only strings, so no nested Copy call is
        ' needed.
        Dim objInfo As New CEthernet
        With objInfo
            .Enable = Enable
            .Type = Type
            .MacAddress = MacAddress
            .SpeedConfig = SpeedConfig
            .CurrentSpeed = CurrentSpeed
            .TimeOut = TimeOut
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' List equality comparer.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CEthernet) As Boolean
        ' Checks Enable, Type, MacAddress, SpeedConfig, CurrentSpeed and TimeOut in turn and stops
        ' at the first mismatch. SpeedConfig and CurrentSpeed are compared separately, so two
        ' settings with the same configured speed but different current speeds still differ.
        With objInfo
            If Enable.Equals(.Enable) = False Then Return False
            If Type.Equals(.Type) = False Then Return False
            If MacAddress.Equals(.MacAddress) = False Then Return False
            If SpeedConfig.Equals(.SpeedConfig) = False Then Return False
            If CurrentSpeed.Equals(.CurrentSpeed) = False Then Return False
            If TimeOut.Equals(.TimeOut) = False Then Return False
        End With
        Return True
    End Function

End Class
#End Region

#Region " TokenRing Setting "
'***********************************************************************
'   TokenRing
'***********************************************************************
<Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminSetting.InterfaceSetting")> _
Public Class CTokenRing
    ''' <summary>
    ''' The same field set as CEthernet, but a separate type, so the typed Copy and Equals of one do
    ''' not accept the other.
    ''' </summary>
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

    ''' <summary>
    ''' Class Constructor.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copy constructor.
    ''' </summary>
    Public Function Copy() As CTokenRing
        ' Copies all six strings. With no nested objects, this is already a full copy.
        Dim objInfo As New CTokenRing
        With objInfo
            .Enable = Enable
            .Type = Type
            .MacAddress = MacAddress
            .SpeedConfig = SpeedConfig
            .CurrentSpeed = CurrentSpeed
            .TimeOut = TimeOut
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' List equality comparer.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTokenRing) As Boolean
        ' Compares ordinally in declaration order and returns early on the first difference. A
        ' Nothing argument throws here.
        With objInfo
            If Enable.Equals(.Enable) = False Then Return False
            If Type.Equals(.Type) = False Then Return False
            If MacAddress.Equals(.MacAddress) = False Then Return False
            If SpeedConfig.Equals(.SpeedConfig) = False Then Return False
            If CurrentSpeed.Equals(.CurrentSpeed) = False Then Return False
            If TimeOut.Equals(.TimeOut) = False Then Return False
        End With
        Return True
    End Function
End Class
#End Region

#Region " IEEE1394 Setting "
'***********************************************************************
'   IEEE1394
'***********************************************************************
<Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminSetting.InterfaceSetting")> _
Public Class CIEEE1394


    ''' <summary>
    ''' Class Constructor.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copy constructor.
    ''' </summary>
    Public Function Copy() As CIEEE1394
        ' With no fields to carry over, the copy is simply a new empty instance.
        Dim objInfo As New CIEEE1394
        With objInfo
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' List equality comparer.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CIEEE1394) As Boolean
        With objInfo
        End With
        ' True for any two instances, since the class holds no fields to compare.
        Return True
    End Function

End Class
#End Region

#Region " Universar Serial BUs Setting "
'***********************************************************************
'   Universar Serial BUs
'***********************************************************************
<Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminSetting.InterfaceSetting")> _
Public Class CUSB
    ''' <summary>
    ''' Version and TimeOut are kept as text, so Equals treats "2.0" and "2" as different versions.
    ''' </summary>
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

    ''' <summary>
    ''' Class Constructor.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copy constructor.
    ''' </summary>
    Public Function Copy() As CUSB
        ' Copies the three strings into a new instance. Nothing nested needs its own Copy.
        Dim objInfo As New CUSB
        With objInfo
            .Enable = Enable
            .Version = Version
            .TimeOut = TimeOut
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' List equality comparer.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CUSB) As Boolean
        ' Stops at the first mismatch in the order Enable, Version, TimeOut. A Nothing argument
        ' throws at this first access.
        With objInfo
            If Enable.Equals(.Enable) = False Then Return False
            If Version.Equals(.Version) = False Then Return False
            If TimeOut.Equals(.TimeOut) = False Then Return False
        End With
        Return True
    End Function

End Class
#End Region

#Region " Wireless Setting "
'***********************************************************************
'   Wireless
'***********************************************************************
<Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminSetting.InterfaceSetting")> _
Public Class CWireless
    ''' <summary>
    ''' Nine text settings plus a WEP block. The Ssid is compared ordinally, so Equals treats names
    ''' that differ only in letter case as different networks.
    ''' </summary>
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
    ''' Created with the object so Copy and Equals can call into it. Assigning Nothing through the
    ''' Wep property makes both throw.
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

    ''' <summary>
    ''' The getter returns the stored CWep itself, so changes made through it change this wireless
    ''' setting. Copy gives a detached version.
    ''' </summary>
    Public Property Wep() As CWep
        Get
            Return myWep
        End Get
        Set(ByVal Value As CWep)
            myWep = Value
        End Set
    End Property

    ''' <summary>
    ''' Class Constructor.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copy constructor.
    ''' </summary>
    Public Function Copy() As CWireless
        ' Starts from a new CWireless, whose default CWep is replaced below by the copied one.
        Dim objInfo As New CWireless
        With objInfo
            .Enable = Enable
            .Type = Type
            .Ssid = Ssid
            .Channel = Channel
            .Mode = Mode
            .DataRate = DataRate
            .AuthenticationType = AuthenticationType
            .MacAddress = MacAddress
            .TimeOut = TimeOut
            ' CWep.Copy also copies its key list key by key, so the new settings share no WEP or
            ' key objects with this one.
            .Wep = Wep.Copy
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' List equality comparer.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CWireless) As Boolean
        ' The strings are checked first, in declaration order. The WEP comparison, which walks the
        ' whole key list, runs only when all nine strings match.
        With objInfo
            If Enable.Equals(.Enable) = False Then Return False
            If Type.Equals(.Type) = False Then Return False
            If Ssid.Equals(.Ssid) = False Then Return False
            If Channel.Equals(.Channel) = False Then Return False
            If Mode.Equals(.Mode) = False Then Return False
            If DataRate.Equals(.DataRate) = False Then Return False
            If AuthenticationType.Equals(.AuthenticationType) = False Then Return False
            If MacAddress.Equals(.MacAddress) = False Then Return False
            If TimeOut.Equals(.TimeOut) = False Then Return False
            ' Defers to CWep.Equals. Two wireless settings therefore differ if any key differs in
            ' index, type, length or key text, or if the keys appear in a different order.
            If Wep.Equals(.Wep) = False Then Return False
        End With
        Return True
    End Function
End Class


'***********************************************************************
'   Wep
'***********************************************************************
<Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminSetting.InterfaceSetting")> _
Public Class CWep
    ''' <summary>
    ''' Enable and UseKey are stored as given, and nothing here ties UseKey to any Index in KeyList.
    ''' </summary>
    Private myEnable As String = ""
    Private myUseKey As String = ""
    ''' <summary>
    ''' Defaults to a new, empty key list, so Copy and Equals can call into it without a Nothing
    ''' check.
    ''' </summary>
    Private myKeyList As New CKeyList

    Public Property Enable() As String
        Get
            Return (myEnable)
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    Public Property UseKey() As String
        Get
            Return (myUseKey)
        End Get
        Set(ByVal Value As String)
            myUseKey = Value
        End Set
    End Property

    ''' <summary>
    ''' Wep Key List
    ''' </summary>
    Public Property KeyList() As CKeyList
        Get
            Return (myKeyList)
        End Get
        Set(ByVal Value As CKeyList)
            myKeyList = Value
        End Set
    End Property

    ''' <summary>
    ''' Class Constructor.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copy constructor.
    ''' </summary>
    Public Function Copy() As CWep
        ' The new CWep's default empty key list is replaced below by a copy of this one.
        Dim objInfo As New CWep
        With objInfo
            .Enable = Enable
            .UseKey = UseKey
            ' CKeyList.Copy copies each key, so edits to the copied keys do not reach this WEP
            ' block.
            .KeyList = KeyList.Copy
        End With
        Return (objInfo)
    End Function

    ''' <summary>
    ''' List equality comparer.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CWep) As Boolean
        With objInfo
            If Enable.Equals(.Enable) = False Then Return (False)
            If UseKey.Equals(.UseKey) = False Then Return (False)
            ' Runs only after Enable and UseKey match. It returns False when the other list is
            ' Nothing or has a different length, before any key is compared.
            If KeyList.Equals(.KeyList) = False Then Return (False)
        End With
        Return (True)
    End Function


End Class

'***********************************************************************
'   Key
'***********************************************************************
<Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminSetting.InterfaceSetting")> _
Public Class CKey
    ''' <summary>
    ''' Index, Type, Length and the key text are all strings. Length is not checked against the
    ''' length of the key text.
    ''' </summary>
    Private myIndex As String = ""
    Private myType As String = ""
    Private myLength As String = ""
    ''' <summary>
    ''' Exposed as StringInfo, so XmlSerializer writes it under that property name rather than the
    ''' field name.
    ''' </summary>
    Private myString As String = ""

    Public Property Index() As String
        Get
            Return (myIndex)
        End Get
        Set(ByVal Value As String)
            myIndex = Value
        End Set
    End Property

    Public Property Type() As String
        Get
            Return (myType)
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    Public Property Length() As String
        Get
            Return (myLength)
        End Get
        Set(ByVal Value As String)
            myLength = Value
        End Set
    End Property

    Public Property StringInfo() As String
        Get
            Return (myString)
        End Get
        Set(ByVal Value As String)
            myString = Value
        End Set
    End Property

    ''' <summary>
    ''' Class Constructor.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copy constructor.
    ''' </summary>
    Public Function Copy() As CKey
        ' All four members are strings, so this field-by-field copy is complete.
        Dim objInfo As New CKey
        With objInfo
            .Index = Index
            .Type = Type
            .Length = Length
            .StringInfo = StringInfo
        End With
        Return (objInfo)
    End Function

    ''' <summary>
    ''' List equality comparer.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CKey) As Boolean
        ' Compares Index, Type, Length and StringInfo ordinally, in that order. Key text that
        ' differs only in letter case makes two keys unequal.
        With objInfo
            If Index.Equals(.Index) = False Then Return (False)
            If Type.Equals(.Type) = False Then Return (False)
            If Length.Equals(.Length) = False Then Return (False)
            If StringInfo.Equals(.StringInfo) = False Then Return (False)
        End With
        Return (True)
    End Function
End Class


'***********************************************************************
'   KeyList
'***********************************************************************
<Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminSetting.InterfaceSetting")> _
Public Class CKeyList
    Inherits System.Collections.CollectionBase


    ''' <summary>
    ''' XmlSerializer treats this CollectionBase type as a collection and reads and writes it
    ''' through this Integer indexer and the Add method.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CKey
        Get
            Return (CType(List(index), CKey))
        End Get
        Set(ByVal value As CKey)
            ' CollectionBase refuses Nothing here, as in Add and Insert, with
            ' ArgumentNullException. Every stored key can therefore be used in Copy and Equals
            ' without a check.
            List(index) = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the zero-based position where the key was stored, which equals the Count before the
    ''' call.
    ''' </summary>
    Public Function Add(ByVal value As CKey) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CKey) As Integer
        ' IndexOf, Remove and Contains use Object.Equals, which CKey does not override, so an
        ' equal but separate key is not found.
        Return (List.IndexOf(value))
    End Function

    ''' <summary>
    ''' Insert shifts later keys up by one. That changes their positions and so the result of Equals
    ''' against an unchanged list.
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
        List.Insert(index, CType(value, CKey))
    End Sub

    Public Sub Remove(ByVal value As CKey)
        List.Remove(CType(value, CKey))
    End Sub

    Public Function Contains(ByVal value As CKey) As Boolean
        Return (List.Contains(value))
    End Function

    Public Overloads Function Copy() As CKeyList
        Dim objInfo As New CKeyList
        ' Copies each key through CKey.Copy in index order. An empty list yields an empty list.
        For intIndex As Integer = 0 To Count - 1
            objInfo.Add(Me.Item(intIndex).Copy)
        Next
        Return objInfo
    End Function

    ''' <summary>
    ''' List equality comparer.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CKeyList) As Boolean
        ' Unlike the single-object Equals methods, a Nothing argument gives False here instead of
        ' an exception.
        If objInfo Is Nothing Then Return (False)
        ' Matching counts keep every index below valid for both lists and settle a length
        ' difference without looking at any key.
        If objInfo.Count <> Count Then Return (False)
        For intIndex As Integer = 0 To Count - 1
            ' Keys are compared by position, so lists holding keys 1,2 and 2,1 are unequal even
            ' though they hold the same keys. Me.Item is typed CKey, so this call uses CKey's
            ' field-by-field overload.
            If objInfo(intIndex).Equals(Me.Item(intIndex)) = False Then Return (False)
        Next
        Return (True)
    End Function

End Class

#End Region

End Namespace
