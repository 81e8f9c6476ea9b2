' Holds FTP client settings: an enable flag, a nested Parameter.CFtpClientProxy, a timeout, a
' passive mode and a port number, all kept as text except the proxy. Copy clones the proxy through
' its own Copy and copies the strings directly. Equals checks Enable, then the proxy, then the
' remaining strings, and stops at the first difference. IsEnable offers a Boolean view of Enable
' that XmlSerializer skips.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
    'DataObjectV30.Device.AdminSetting.Network.CFtpClient()
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
Public Class CFtpClient
        '必須情報＊＊＊
        Private myEnable As String = "False"              '"False"or  "True"
        ''' <summary>
        ''' Created with the object, so Proxy is usable by Copy and Equals without a null check.
        ''' </summary>
        Private myProxy As New Parameter.CFtpClientProxy
        Private myTimeOut As String = ""
        Private myPassiveMode As String = ""
        ''' <summary>
        ''' Stored as text with no range check. "21" and "021" are different values to Equals.
        ''' </summary>
        Private myPortNo As String = ""
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Proxy() As Parameter.CFtpClientProxy
            Get
                Return myProxy
            End Get
            Set(ByVal Value As Parameter.CFtpClientProxy)
                myProxy = Value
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
        Public Property PassiveMode() As String
            Get
                Return myPassiveMode
            End Get
            Set(ByVal Value As String)
                myPassiveMode = Value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        Public Function Copy() As CFtpClient
            Dim FtpC As New CFtpClient()
            With FtpC
                .Enable = Enable
                .Proxy = Proxy.Copy()
                .TimeOut = TimeOut
                .PassiveMode = PassiveMode
                .PortNo = PortNo
            End With
            Return FtpC
        End Function
        Public Function Equals(ByVal objInfo As CFtpClient) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not Proxy.Equals(.Proxy) Then Return False
                If Not TimeOut.Equals(.TimeOut) Then Return False
                If Not PassiveMode.Equals(.PassiveMode) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
            End With
            Return True
        End Function
        ''' <summary>
        ''' Conversion goes through CType, so Enable "1" reads as True. Setting IsEnable back,
        ''' however, writes "True", which Equals then treats as a change from "1".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
