' Holds the settings for receiving mail over SMTP as an XML-serialisable object: enable flag, SSL
' mode, plain and SSL ports, timeout, DSN result, connection limit, and nested authentication and
' domain-filter objects. Values are kept as strings. Copy and Equals go through the nine members
' in the same order and pass the nested objects to their own Copy and Equals. The Boolean views
' IsEnable and IsDsnResult are marked XmlIgnore and use "On"/"Off" text rather than
' "True"/"False".
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(TypeName:="MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp
        Private myEnable As String = "False"
        ''' <summary>
        ''' New objects start with SSL off, port "25", SSL port "465", a timeout of "300", DSN
        ''' result "On" and one connection.
        ''' </summary>
        Private mySslType As String = CStr(SslType_Off)
        Private myPortNo As String = "25"
        Private mySslPortNo As String = "465"
        Private myTimeOut As String = "300"
        Private myMailReceiveSmtpAuthentication As New CMailReceiveSmtpAuthentication
        Private myDomainFilter As New CMailReceiveSmtpDomainFilter
        Private myDsnResult As String = "On"
        Private myMaxConnectCount As String = "1"

        ''' <summary>
        ''' The values allowed in SslType. The Boolean views below also reuse SslType_Off as their
        ''' "Off" text.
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
        Public Property MailReceiveSmtpAuthentication() As CMailReceiveSmtpAuthentication
            Get
                Return myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal value As CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = value
            End Set
        End Property
        Public Property DomainFilter() As CMailReceiveSmtpDomainFilter
            Get
                Return myDomainFilter
            End Get
            Set(ByVal value As CMailReceiveSmtpDomainFilter)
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
        ''' Strings are assigned straight across. The authentication and domain-filter objects are
        ''' replaced by their own Copy() results, so the new instance does not share those
        ''' references with this one.
        ''' </summary>
        Public Function Copy() As CMailReceiveSmtp
            Dim ret As New CMailReceiveSmtp

            With ret
                .Enable = Me.Enable()
                .SslType = Me.SslType()
                .PortNo = Me.PortNo()
                .SslPortNo = Me.SslPortNo()
                .TimeOut = Me.TimeOut()
                .MailReceiveSmtpAuthentication = Me.MailReceiveSmtpAuthentication.Copy()
                .DomainFilter = Me.DomainFilter.Copy()
                .DsnResult = Me.DsnResult()
                .MaxConnectCount = Me.MaxConnectCount()
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Returns False at the first differing member, using ordinal, case-sensitive string
        ''' comparison. So an Enable of "False" and one of "Off" are unequal, even though IsEnable
        ''' reads False for both.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean

            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.SslType.Equals(.SslType) = False Then
                    Return False
                End If
                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                If Me.SslPortNo.Equals(.SslPortNo) = False Then
                    Return False
                End If
                If Me.TimeOut.Equals(.TimeOut) = False Then
                    Return False
                End If
                If Me.MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) = False Then
                    Return False
                End If
                If Me.DomainFilter.Equals(.DomainFilter) = False Then
                    Return False
                End If
                If Me.DsnResult.Equals(.DsnResult) = False Then
                    Return False
                End If
                If Me.MaxConnectCount.Equals(.MaxConnectCount) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' The getter reads False only for "Off" or "False" and True for anything else. The default
        ''' "False" reads False, while "True", "On" or an empty string read True. The setter never
        ''' writes "True"/"False", so after one assignment Enable holds "On" or "Off".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If (myEnable = SslType_Off OrElse myEnable = "False") Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = "On" 'var no use
                Else
                    myEnable = SslType_Off
                End If
            End Set
        End Property
        ''' <summary>
        ''' Reads False only when the value is exactly "Off", so the default "On" and any other text
        ''' read True. The setter writes "On" or "Off".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Get
                If (myDsnResult = SslType_Off) Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myDsnResult = "On" 'var no use
                Else
                    myDsnResult = SslType_Off
                End If
            End Set
        End Property
    End Class

End Namespace
