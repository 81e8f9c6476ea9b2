' Holds settings for receiving mail over SMTP as serializable text values plus two nested setting
' objects. Defaults come from the field initializers. Copy and Equals handle the same nine members
' in the same order and delegate to the nested objects. The two Is… properties are kept out of the
' XML and translate between Boolean and the stored On/Off text.
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network

    <XmlTypeAttribute(TypeName:="MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp
        ''' <summary>Enable</summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Holds one of the SslType constants below and starts at "Off".
        ''' </summary>
        Private mySslType As String = SslType_Off
        ''' <summary>
        ''' "25" is the standard SMTP port and the "465" below is the one commonly used for SMTP
        ''' over implicit TLS; both are kept as text.
        ''' </summary>
        Private myPortNo As String = "25"
        Private mySslPortNo As String = "465"
        Private myTimeOut As String = "300"
        ''' <summary>
        ''' Both nested objects are created up front because Copy and Equals call their methods
        ''' directly; setting either to Nothing makes those calls throw.
        ''' </summary>
        Private myMailReceiveSmtpAuthentication As New CMailReceiveSmtpAuthentication
        Private myDomainFilter As New CMailReceiveSmtpDomainFilter
        ''' <summary>
        ''' Kept as On/Off text and read through IsDsnResult, so the default "On" reads true.
        ''' </summary>
        Private myDsnResult As String = "On"
        Private myMaxConnectCount As String = "1"


        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property SslType() As String
            Get
                Return mySslType
            End Get
            Set(ByVal Value As String)
                mySslType = Value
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

        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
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

        Public Property MailReceiveSmtpAuthentication() As CMailReceiveSmtpAuthentication
            Get
                Return myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal Value As CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = Value
            End Set
        End Property

        Public Property DomainFilter() As CMailReceiveSmtpDomainFilter
            Get
                Return myDomainFilter
            End Get
            Set(ByVal Value As CMailReceiveSmtpDomainFilter)
                myDomainFilter = Value
            End Set
        End Property

        Public Property DsnResult() As String
            Get
                Return myDsnResult
            End Get
            Set(ByVal _value As String)
                myDsnResult = _value
            End Set
        End Property

        Public Property MaxConnectCount() As String
            Get
                Return myMaxConnectCount
            End Get
            Set(ByVal _value As String)
                myMaxConnectCount = _value
            End Set
        End Property

#Region "定数"

        ''' <summary>
        ''' Values for SslType. Off is also reused by IsEnable and IsDsnResult as the plain "Off"
        ''' text.
        ''' </summary>
        Public Const SslType_Off As String = "Off"
        Public Const SslType_SslOnly As String = "SslOnly"
        Public Const SslType_SslBoth As String = "SslBoth"

#End Region

        ''' <summary>
        ''' Assigns each text member directly and builds the two nested objects through their own
        ''' Copy, so the copy holds its own nested instances.
        ''' </summary>
        Public Function Copy() As CMailReceiveSmtp
            Dim copyInstance As CMailReceiveSmtp = New CMailReceiveSmtp()
            With copyInstance
                .Enable = Enable
                .SslType = SslType
                .PortNo = PortNo
                .SslPortNo = SslPortNo
                .TimeOut = TimeOut
                .MailReceiveSmtpAuthentication = MailReceiveSmtpAuthentication.Copy
                .DomainFilter = DomainFilter.Copy
                .DsnResult = DsnResult
                .MaxConnectCount = MaxConnectCount
            End With

            Return copyInstance

        End Function


        ''' <summary>
        ''' Returns False at the first of the nine members that differs, comparing text ordinally
        ''' and case-sensitively. A Nothing argument throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean


            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If SslType.Equals(.SslType) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
                If SslPortNo.Equals(.SslPortNo) = False Then Return False
                If TimeOut.Equals(.TimeOut) = False Then Return False
                If MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) = False Then Return False
                If DomainFilter.Equals(.DomainFilter) = False Then Return False
                If DsnResult.Equals(.DsnResult) = False Then Return False
                If MaxConnectCount.Equals(.MaxConnectCount) = False Then Return False
            End With

            Return True

        End Function

        ''' <summary>
        ''' Reads false only when the stored value is "Off" or "False"; other text reads true. The
        ''' setter writes "On" or "Off".
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' Enable starts as "False" but the setter writes "On", so the getter checks both
                ' spellings of off.
                If (myEnable = SslType_Off OrElse myEnable = "False") Then Return False Else Return True
            End Get
            Set(ByVal _value As Boolean)
                If (_value) Then myEnable = "On" Else myEnable = SslType_Off
            End Set
        End Property
        ''' <summary>
        ''' Only "Off" reads false, and the setter writes "On" or "Off".
        ''' </summary>
        <XmlIgnore()> Public Property IsDsnResult() As Boolean '// ■Issue No.0001408 10.12.06 add
            Get
                If (myDsnResult = SslType_Off) Then Return False Else Return True
            End Get
            Set(ByVal _value As Boolean)
                If (_value) Then myDsnResult = "On" Else myDsnResult = SslType_Off
            End Set
        End Property

    End Class


End Namespace
