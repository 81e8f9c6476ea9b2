' Stores the settings for receiving mail over SMTP as text so they serialize under a
' MailReceiveSmtp element. These include an SSL mode, plain and SSL ports, a timeout, the DSN
' reply choice, a connection limit, and nested authentication and domain-filter objects. Two
' XmlIgnore Boolean properties interpret the Enable and DsnResult text using "Off" as the off
' value. Copy and Equals go field by field and delegate to the nested objects' own Copy and
' Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp
        Private myEnable As String
        Private mySslType As String
        Private myPortNo As String
        Private mySslPortNo As String
        Private myTimeOut As String
        Private myMailReceiveSmtpAuthentication As Parameter.CMailReceiveSmtpAuthentication
        Private myDomainFilter As Parameter.CMailReceiveSmtpDomainFilter
        Private myDsnResult As String
        Private myMaxConnectCount As String

        ''' <summary>
        ''' Lists the SSL mode choices. The Is properties also reuse "Off" as the off text for
        ''' Enable and DsnResult.
        ''' </summary>
        Public Const SslType_Off As String = "Off"
        Public Const SslType_SslOnly As String = "SslOnly"
        Public Const SslType_SslBoth As String = "SslBoth"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property SslType() As String
            Get
                Return mySslType
            End Get
            Set(ByVal value As String)
                mySslType = value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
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

        Public Property MailReceiveSmtpAuthentication() As Parameter.CMailReceiveSmtpAuthentication
            Get
                Return myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal value As Parameter.CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = value
            End Set
        End Property

        Public Property DomainFilter() As Parameter.CMailReceiveSmtpDomainFilter
            Get
                Return myDomainFilter
            End Get
            Set(ByVal value As Parameter.CMailReceiveSmtpDomainFilter)
                myDomainFilter = value
            End Set
        End Property

        Public Property DsnResult() As String
            Get
                Return myDsnResult
            End Get
            Set(ByVal value As String)
                myDsnResult = value
            End Set
        End Property

        Public Property MaxConnectCount() As String
            Get
                Return myMaxConnectCount
            End Get
            Set(ByVal value As String)
                myMaxConnectCount = value
            End Set
        End Property


        ''' <summary>
        ''' Defaults are disabled, SSL off, ports 25 and 465 (the standard SMTP and SMTP-over-SSL
        ''' numbers), timeout "300", DSN on and a limit of one connection. Enable starts as "False"
        ''' rather than "Off", and IsEnable accepts both as off.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            mySslType = SslType_Off
            myPortNo = "25"
            mySslPortNo = "465"
            myTimeOut = "300"
            myMailReceiveSmtpAuthentication = New Parameter.CMailReceiveSmtpAuthentication
            myDomainFilter = New Parameter.CMailReceiveSmtpDomainFilter
            myDsnResult = "On"
            myMaxConnectCount = "1"
        End Sub

        ''' <summary>
        ''' Strings are immutable and are shared; the authentication and domain-filter objects each
        ''' go through their own Copy.
        ''' </summary>
        Public Function Copy() As CMailReceiveSmtp
            Dim objInfo As New CMailReceiveSmtp
            With objInfo
                .Enable = Me.Enable
                .SslType = Me.SslType
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .TimeOut = Me.TimeOut
                .MailReceiveSmtpAuthentication = Me.MailReceiveSmtpAuthentication.Copy
                .DomainFilter = Me.DomainFilter.Copy
                .DsnResult = Me.DsnResult
                .MaxConnectCount = Me.MaxConnectCount
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Text is compared exactly, so a new instance (Enable "False") and one whose IsEnable was
        ''' set to False (Enable "Off") are not Equal, even though both read False. objInfo and all
        ''' fields on both sides must be non-null, or a NullReferenceException is thrown.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.SslType.Equals(.SslType) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False
                If Me.SslPortNo.Equals(.SslPortNo) = False Then Return False
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False
                If Me.MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) = False Then Return False
                If Me.DomainFilter.Equals(.DomainFilter) = False Then Return False
                If Me.DsnResult.Equals(.DsnResult) = False Then Return False
                If Me.MaxConnectCount.Equals(.MaxConnectCount) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Only "Off" (SslType_Off) or the default "False" reads False; other text reads True. The
        ''' setter stores "On" or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If myEnable = SslType_Off OrElse myEnable = "False" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = "On"
                Else
                    myEnable = SslType_Off
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Get
                ' Only the exact text "Off" reads False; "off", "False" or an empty string all
                ' read True, unlike IsEnable, which also treats "False" as off.
                If myDsnResult = SslType_Off Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                ' Writes only "On" or "Off", so a round trip through this property normalises
                ' DsnResult to one of those two texts.
                If value Then
                    myDsnResult = "On"
                Else
                    myDsnResult = SslType_Off
                End If
            End Set
        End Property


    End Class
End Namespace
