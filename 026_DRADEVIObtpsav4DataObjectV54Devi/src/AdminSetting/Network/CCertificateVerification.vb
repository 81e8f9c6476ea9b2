' Holds the certificate verification settings: an On/Off enable flag, a timeout, a service address
' and a nested proxy object, serialized under the XML type CertificateVerification. Enable is the
' serialized text, while IsEnable maps it to a Boolean for code and treats only the exact text On
' as true. Copy and Equals cover the same four members, and the proxy goes through its own Copy
' and Equals.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlTypeAttribute(TypeName:="CertificateVerification")> _
    Public Class CCertificateVerification

#Region "Const Valiable"
        ''' <summary>
        ''' Enable values used by IsEnable; the constructor starts Enable as an empty string, not as
        ''' COMMON_OFF.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Member Valiable"
        Private myEnable As String
        Private myTimeOut As String
        Private myServiceAddress As String
        Private myProxy As CProxy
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
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
        Public Property ServiceAddress() As String
            Get
                Return myServiceAddress
            End Get
            Set(ByVal value As String)
                myServiceAddress = value
            End Set
        End Property
        Public Property Proxy() As CProxy
            Get
                Return myProxy
            End Get
            Set(ByVal value As CProxy)
                myProxy = value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
            myEnable = ""
            myTimeOut = ""
            myServiceAddress = ""
            myProxy = New CProxy()
        End Sub
#End Region

        Public Function Copy() As CCertificateVerification
            Dim [myClass] As New CCertificateVerification

            With [myClass]
                .Enable = Enable
                .TimeOut = TimeOut
                .ServiceAddress = ServiceAddress
                .Proxy = Proxy.Copy()
            End With

            Return [myClass]
        End Function

        ''' <summary>
        ''' Returns at the first difference. An empty Enable and Off compare unequal here, even
        ''' though IsEnable reads both as False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCertificateVerification) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If TimeOut.Equals(.TimeOut) = False Then Return False
                If ServiceAddress.Equals(.ServiceAddress) = False Then Return False
                If Proxy.Equals(.Proxy) = False Then Return False
            End With
            Return True
        End Function
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The getter writes back: an empty or Nothing Enable becomes Off on first read.
                ' Two new instances are Equal, but once IsEnable has been read on one of them, its
                ' Enable is Off and Equals returns False.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    myEnable = COMMON_OFF
                End If

                ' Exact, case-sensitive match: On gives True, while on, True or any other text
                ' gives False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
