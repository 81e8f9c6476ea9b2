' Wireless interface settings: nine string properties plus a nested CWep that holds the WEP state
' and its key list. Copy is deep along the whole chain, from CWireless to CWep to CKeyList to each
' CKey, so a copy can be changed without affecting the original. Equals checks the nine strings
' ordinally first and the Wep object last, returning False at the first difference.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization


Namespace AdminSetting.InterfaceSetting
    <XmlTypeAttribute(Namespace:="DataObjectV54.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWireless
#Region "Member Valiable"
        Private myEnable As String
        Private myType As String
        Private mySsid As String
        Private myChannel As String
        Private myMode As String
        Private myDataRate As String
        Private myAuthenticationType As String
        Private myMacAddress As String
        Private myTimeOut As String

        ''' <summary>
        ''' Owned nested object: the constructor creates it, and Copy gives the new object its own
        ''' deep copy, so two CWireless objects made by Copy never share a CWep.
        ''' </summary>
        Private myWep As CWep
#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Ssid() As String
            Get
                Return mySsid
            End Get
            Set(ByVal value As String)
                mySsid = value
            End Set
        End Property

        Public Property Channel() As String
            Get
                Return myChannel
            End Get
            Set(ByVal value As String)
                myChannel = value
            End Set
        End Property

        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal value As String)
                myMode = value
            End Set
        End Property

        Public Property DataRate() As String
            Get
                Return myDataRate
            End Get
            Set(ByVal value As String)
                myDataRate = value
            End Set
        End Property

        Public Property AuthenticationType() As String
            Get
                Return myAuthenticationType
            End Get
            Set(ByVal value As String)
                myAuthenticationType = value
            End Set
        End Property

        Public Property MacAddress() As String
            Get
                Return myMacAddress
            End Get
            Set(ByVal value As String)
                myMacAddress = value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores the given CWep by reference, so the caller's object and this one then
        ''' share it, unlike after Copy.
        ''' </summary>
        Public Property Wep() As CWep
            Get
                Return myWep
            End Get
            Set(ByVal value As CWep)
                myWep = value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Every string starts empty and Wep starts as a new CWep, which itself has an empty key
        ''' list, so Copy and Equals work on a freshly built or deserialized object without Nothing
        ''' checks.
        ''' </summary>
        Public Sub New()
            myEnable = ""
            myType = ""
            mySsid = ""
            myChannel = ""
            myMode = ""
            myDataRate = ""
            myAuthenticationType = ""
            myMacAddress = ""
            myTimeOut = ""

            myWep = New CWep()
        End Sub
#End Region

        Public Function Copy() As CWireless
            Dim [myClass] As New CWireless

            With [myClass]
                .Enable = Enable
                .Type = Type
                .Ssid = Ssid
                .Channel = Channel
                .Mode = Mode
                .DataRate = DataRate
                .AuthenticationType = AuthenticationType
                .MacAddress = MacAddress
                .TimeOut = TimeOut
                ' Wep.Copy copies the key list too; assigning Wep directly would leave both
                ' objects sharing one CWep and one CKeyList.
                .Wep = Wep.Copy()
            End With

            Return [myClass]
        End Function

        Public Function Equals(ByVal objInfo As CWireless) As Boolean
            ' objInfo must not be Nothing, and neither may this object's Wep, because Wep.Equals
            ' is called on it.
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
                ' Because the strings are checked first, this runs only when all nine match.
                ' CWep.Equals then compares Enable, UseKey and the key list, so one extra key
                ' makes the whole result False.
                If Wep.Equals(.Wep) = False Then Return False

                Return True
            End With
        End Function
    End Class
End Namespace
