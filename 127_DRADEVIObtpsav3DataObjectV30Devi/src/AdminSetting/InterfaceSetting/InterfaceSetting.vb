' Holds the administrator settings for a device's wireless, parallel, token ring and USB
' interfaces as plain string properties that XmlSerializer can read and write. CWireless nests a
' CWep, and CWep nests a CKeyList. Every class here follows the same pattern. Private fields start
' as empty strings or freshly created nested objects. Copy builds a new instance field by field
' and calls Copy on each nested object instead of sharing its reference. Equals compares field by
' field with ordinal string equality and stops at the first difference. No value is parsed or
' validated in these classes, so "1", "True" and "" are all just text.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.InterfaceSetting

Namespace AdminSetting.InterfaceSetting

#Region " CWireless "
    ''' <summary>
    ''' Sets the XML namespace that XmlSerializer uses for this type, so XML written or read under a
    ''' different namespace will not match these members.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWireless
        ''' <summary>
        ''' Every string field starts as an empty string rather than Nothing, which lets Equals call
        ''' String.Equals on it without a null check. If a setter assigns Nothing, that call throws
        ''' NullReferenceException instead.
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
        ''' Created together with the instance, so Wep is not Nothing on a new object and Copy and
        ''' Equals can call into it directly. If Wep is set to Nothing, both of them throw.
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
        ''' The public setter lets XmlSerializer assign the deserialized CWep. It replaces the
        ''' reference, so a caller still holding the old CWep no longer edits this object.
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
        ''' Returns a new CWireless with the same values. Strings are immutable, so sharing them is
        ''' enough. Wep goes through CWep.Copy so that changing the copy's Wep, for example its
        ''' UseKey, leaves the original's CWep unchanged.
        ''' </summary>
        Public Function Copy() As CWireless
            Dim wans As New CWireless
            With wans
                .Enable = Enable
                .Type = Type
                .Ssid = Ssid
                .Channel = Channel
                .Mode = Mode
                .DataRate = DataRate
                .AuthenticationType = AuthenticationType
                .MacAddress = MacAddress
                .TimeOut = TimeOut
                .Wep = Wep.Copy
            End With
            Return wans
        End Function

        ''' <summary>
        ''' Compares fields in declaration order with String.Equals, which is ordinal and
        ''' case-sensitive, and returns False at the first mismatch. For example, Enable "True"
        ''' against "true" gives False. This is an overload that takes a CWireless, so a call made
        ''' through an Object reference runs Object.Equals and compares references instead. A
        ''' Nothing argument throws NullReferenceException at the first member access inside the
        ''' With block.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWireless) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not Type.Equals(.Type) Then Return False
                If Not Ssid.Equals(.Ssid) Then Return False
                If Not Channel.Equals(.Channel) Then Return False
                If Not Mode.Equals(.Mode) Then Return False
                If Not DataRate.Equals(.DataRate) Then Return False
                If Not AuthenticationType.Equals(.AuthenticationType) Then Return False
                If Not MacAddress.Equals(.MacAddress) Then Return False
                If Not TimeOut.Equals(.TimeOut) Then Return False
                ' The nested comparison runs last, so it is reached only when all nine strings
                ' already match.
                If Not Wep.Equals(.Wep) Then Return False
            End With
            Return True
        End Function
    End Class
#End Region

#Region " CWep "
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWep
        ''' <summary>
        ''' Enable starts empty here, and CWep offers no Boolean view of it, so callers read and
        ''' write the text directly.
        ''' </summary>
        Private myEnable As String = ""
        Private myUseKey As String = ""
        ''' <summary>
        ''' Created up front so that KeyList is usable by Copy and Equals on a new object.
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

        ''' <summary>
        ''' Copies Enable and UseKey, then stores whatever CKeyList.Copy returns instead of the
        ''' original's KeyList reference.
        ''' </summary>
        Public Function Copy() As CWep
            Dim wepCopy As New CWep
            With wepCopy
                .Enable = Enable
                .UseKey = UseKey
                .KeyList = KeyList.Copy
            End With
            Return wepCopy
        End Function

        ''' <summary>
        ''' Returns False as soon as Enable or UseKey differ ordinally. Only when both match does
        ''' the result depend on CKeyList.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWep) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not UseKey.Equals(.UseKey) Then Return False
                If Not KeyList.Equals(.KeyList) Then Return False
            End With
            Return True
        End Function
    End Class
#End Region

#Region " CParallel "
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.InterfaceSetting")> _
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

        ''' <summary>
        ''' No nested Copy is needed because every field of CParallel is a string.
        ''' </summary>
        Public Function Copy() As CParallel
            Dim parall As New CParallel
            With parall
                .Enable = Enable
                .Mode = Mode
                .ProductID = ProductID
                .TimeOut = TimeOut
            End With
            Return parall
        End Function

        ''' <summary>
        ''' Checks the four strings in declaration order. Two objects that differ only in TimeOut,
        ''' "30" against "030", are unequal because the text is compared, not a number.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CParallel) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not Mode.Equals(.Mode) Then Return False
                If Not ProductID.Equals(.ProductID) Then Return False
                If Not TimeOut.Equals(.TimeOut) Then Return False
            End With
            Return True
        End Function
    End Class
#End Region

#Region " CTokenRing "
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.InterfaceSetting")> _
    Public Class CTokenRing
        Private myEnable As String = ""
        Private myType As String = ""
        Private myMacAddress As String = ""
        ''' <summary>
        ''' SpeedConfig and CurrentSpeed are separate fields, and both take part in Equals. Two
        ''' otherwise identical objects are therefore unequal when only CurrentSpeed differs.
        ''' </summary>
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
        ''' All six fields are strings, so this field-wise copy already leaves the new object
        ''' independent of the source.
        ''' </summary>
        Public Function Copy() As CTokenRing
            Dim ridgeToken As New CTokenRing
            With ridgeToken
                .Enable = Enable
                .Type = Type
                .MacAddress = MacAddress
                .SpeedConfig = SpeedConfig
                .CurrentSpeed = CurrentSpeed
                .TimeOut = TimeOut
            End With
            Return ridgeToken
        End Function

        Public Function Equals(ByVal objInfo As CTokenRing) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not Type.Equals(.Type) Then Return False
                If Not MacAddress.Equals(.MacAddress) Then Return False
                If Not SpeedConfig.Equals(.SpeedConfig) Then Return False
                If Not CurrentSpeed.Equals(.CurrentSpeed) Then Return False
                If Not TimeOut.Equals(.TimeOut) Then Return False
            End With
            Return True
        End Function
    End Class
#End Region

#Region " CUSB "
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.InterfaceSetting")> _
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

        Public Function Copy() As CUSB
            Dim usu As New CUSB
            With usu
                .Enable = Enable
                .Version = Version
                .TimeOut = TimeOut
            End With
            Return usu
        End Function

        ''' <summary>
        ''' Compares Enable, Version and TimeOut. If a setter stored Nothing in one of this object's
        ''' own fields, the matching Equals call throws instead of returning False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUSB) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not Version.Equals(.Version) Then Return False
                If Not TimeOut.Equals(.TimeOut) Then Return False
            End With
            Return True
        End Function
    End Class
#End Region
End Namespace
