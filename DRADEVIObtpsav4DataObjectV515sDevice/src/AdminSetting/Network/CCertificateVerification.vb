' Stores an on/off switch, a timeout, a service address and a nested Parameter.CProxy as one
' serializable object of XML type CertificateVerification. The switch is held as the text On or
' Off. IsEnable converts it to a Boolean for callers and stays out of the XML. Copy keeps the
' strings and takes the proxy through its own Copy, and Equals compares all four members in order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="CertificateVerification")> _
    Public Class CCertificateVerification

#Region "Declarations"

        ''' <summary>
        ''' Empty by default, which IsEnable reads as Off.
        ''' </summary>
        Private myEnable As String = ""
        Private myTimeOut As String = ""
        Private myServiceAddress As String = ""
        ''' <summary>
        ''' Created up front so Copy and Equals can call into Proxy without a Nothing check;
        ''' assigning Nothing through the setter makes both throw.
        ''' </summary>
        Private myProxy As New Parameter.CProxy()

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region "Properties"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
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

        Public Property ServiceAddress() As String
            Get
                Return myServiceAddress
            End Get
            Set(ByVal Value As String)
                myServiceAddress = Value
            End Set
        End Property

        Public Property Proxy() As Parameter.CProxy
            Get
                Return myProxy
            End Get
            Set(ByVal Value As Parameter.CProxy)
                myProxy = Value
            End Set
        End Property

#End Region

#Region "Constractor"

        Public Sub New()
        End Sub

#End Region

#Region "Methods"

        Public Function Copy() As CCertificateVerification
            Dim objCopy As New CCertificateVerification
            With objCopy
                .Enable = Me.Enable
                .TimeOut = Me.TimeOut
                .ServiceAddress = Me.ServiceAddress
                .Proxy = Me.Proxy.Copy
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' A typed overload only, so Object.Equals stays reference equality. It requires a
        ''' non-Nothing objInfo and non-Nothing strings and proxy on this instance, and stops at the
        ''' first mismatch.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCertificateVerification) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.ServiceAddress.Equals(.ServiceAddress) Then Return False
                If Not Me.Proxy.Equals(.Proxy) Then Return False
            End With

            Return True
        End Function

#End Region

#Region "Properties"
        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so Enable is the only serialized form;
        ''' the setter writes only On or Off.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading IsEnable writes Off into an empty or Nothing Enable, so this getter
                ' changes state. Two new instances compare equal, but once IsEnable is read on
                ' one, its Enable is Off against empty and Equals returns False.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    myEnable = COMMON_OFF
                End If

                ' Only the exact text On gives True; on, ON or any other text reads as False
                ' without changing the stored value.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set

        End Property
#End Region
    End Class
End Namespace
