' Token Ring interface settings with the same six string properties as CEthernet but without its
' value constants. Instead of initializing fields inline, this class sets every field to an empty
' string in its constructor, which keeps Equals from meeting a Nothing value on a new or
' deserialized object. Option Strict and Option Explicit are on, so conversions must be explicit
' and every variable must be declared.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' XmlTypeAttribute is the full name of the XmlType attribute; the namespace string matches the
    ''' other interface-setting classes.
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV54.Device.AdminSetting.InterfaceSetting")> _
    Public Class CTokenRing
#Region "Member Valiable"
        Private myEnable As String
        Private myType As String
        Private myMacAddress As String
        Private mySpeedConfig As String
        Private myCurrentSpeed As String
        Private myTimeOut As String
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

        Public Property MacAddress() As String
            Get
                Return myMacAddress
            End Get
            Set(ByVal value As String)
                myMacAddress = value
            End Set
        End Property

        Public Property SpeedConfig() As String
            Get
                Return mySpeedConfig
            End Get
            Set(ByVal value As String)
                mySpeedConfig = value
            End Set
        End Property

        Public Property CurrentSpeed() As String
            Get
                Return myCurrentSpeed
            End Get
            Set(ByVal value As String)
                myCurrentSpeed = value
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
#End Region

#Region "Constructor"
        ''' <summary>
        ''' XmlSerializer calls this parameterless constructor before it sets properties, so an
        ''' element missing from the XML leaves the matching property as an empty string rather than
        ''' Nothing.
        ''' </summary>
        Public Sub New()
            myEnable = ""
            myType = ""
            myMacAddress = ""
            mySpeedConfig = ""
            myCurrentSpeed = ""
            myTimeOut = ""
        End Sub
#End Region

        Public Function Copy() As CTokenRing
            ' The brackets let the keyword MyClass be used as a variable name; Copy fills this new
            ' object and returns it.
            Dim [myClass] As New CTokenRing

            With [myClass]
                .Enable = Enable
                .Type = Type
                .MacAddress = MacAddress
                .SpeedConfig = SpeedConfig
                .CurrentSpeed = CurrentSpeed
                .TimeOut = TimeOut
            End With

            Return [myClass]
        End Function

        ''' <summary>
        ''' Ordinal comparison of the six properties in order, returning False at the first
        ''' mismatch; for example, MacAddress values that differ only in letter case give False.
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTokenRing) As Boolean
            With objInfo

                If Enable.Equals(.Enable) = False Then Return False
                If Type.Equals(.Type) = False Then Return False
                If MacAddress.Equals(.MacAddress) = False Then Return False
                If SpeedConfig.Equals(.SpeedConfig) = False Then Return False
                If CurrentSpeed.Equals(.CurrentSpeed) = False Then Return False
                If TimeOut.Equals(.TimeOut) = False Then Return False

                Return True
            End With
        End Function
    End Class

End Namespace
