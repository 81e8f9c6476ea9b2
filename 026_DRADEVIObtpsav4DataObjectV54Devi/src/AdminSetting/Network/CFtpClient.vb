' Holds the FTP client settings: an enable flag stored as True/False text, a nested proxy object,
' a timeout, a passive mode value and a port number, serialized as the XML type FtpClient. The
' constructor gives every field a value. Copy and Equals call members on each field, so a new
' instance does not hit Nothing. Both list the same five members in the same order, and the proxy
' is handled by its own Copy and Equals.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlTypeAttribute(TypeName:="FtpClient")> _
    Public Class CFtpClient

#Region "Member Valiable"
        Private myEnable As String
        Private myProxy As CFtpClientProxy
        Private myTimeOut As String
        Private myPassiveMode As String
        ' --- 2008.02.08  Add -->>>
        Private myPortNo As String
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

        Public Property Proxy() As CFtpClientProxy
            Get
                Return myProxy
            End Get
            Set(ByVal value As CFtpClientProxy)
                myProxy = value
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
        Public Property PassiveMode() As String
            Get
                Return myPassiveMode
            End Get
            Set(ByVal value As String)
                myPassiveMode = value
            End Set
        End Property
        ' --- 2008.02.08  Add -->>>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Enable starts as False so that IsEnable can convert it; the other strings start empty.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myProxy = New CFtpClientProxy
            myTimeOut = ""
            myPassiveMode = ""
            myPortNo = ""
        End Sub
#End Region

        Public Function Copy() As CFtpClient
            Dim [myClass] As New CFtpClient

            With [myClass]
                .Enable = Enable
                .Proxy = Proxy.Copy()
                .TimeOut = TimeOut
                .PassiveMode = PassiveMode
                ' --- 2008.02.08  Add -->>>
                .PortNo = PortNo
            End With

            Return [myClass]

        End Function

        ''' <summary>
        ''' Stops at the first unequal member and uses ordinal, case-sensitive string comparison, so
        ''' PortNo 21 against 021 counts as different.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFtpClient) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If Proxy.Equals(.Proxy) = False Then Return False
                If TimeOut.Equals(.TimeOut) = False Then Return False
                If PassiveMode.Equals(.PassiveMode) = False Then Return False
                ' --- 2008.02.08  Add -->>>
                If PortNo.Equals(.PortNo) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Unlike the On/Off flags elsewhere in this namespace, this flag uses CBool. True and
        ''' False parse in any case, and numeric text converts to True when nonzero. Text such as
        ''' On, or an empty string, throws InvalidCastException, and the setter stores True or
        ''' False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property
    End Class
End Namespace
