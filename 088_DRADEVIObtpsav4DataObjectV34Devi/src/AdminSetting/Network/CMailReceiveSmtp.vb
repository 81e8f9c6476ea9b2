Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' Mail Receive (SMTP Server) -  Class
    ''' </summary>
    <XmlType(TypeName:="MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp
        ''' <summary>
        '''  Enable Port25(True/False).
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        '''  Enable Port25(True/False).
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Select Method of deal with the Communication SSL(Off/ SSL Only/ SSL and non-SSL).
        ''' </summary>
        Private mySslType As String
        ''' <summary>
        ''' Select Method of deal with the Communication SSL(Off/ SSL Only/ SSL and non-SSL).
        ''' </summary>
        Public Property SslType() As String
            Get
                Return Me.mySslType
            End Get
            Set(ByVal value As String)
                Me.mySslType = value
            End Set
        End Property

        ''' <summary>
        ''' The Port Number of the Non-SSL Communication.
        ''' </summary>
        Private myPortNo As String
        ''' <summary>
        ''' The Port Number of the Non-SSL Communication.
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' The Port Number of the SSL Communication.
        ''' </summary>
        Private mySslPortNo As String
        ''' <summary>
        ''' The Port Number of the SSL Communication.
        ''' </summary>
        Public Property SslPortNo() As String
            Get
                Return Me.mySslPortNo
            End Get
            Set(ByVal value As String)
                Me.mySslPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' Communication Time Out（second）.
        ''' </summary>
        Private myTimeOut As String
        ''' <summary>
        ''' Communication Time Out（second）.
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' The SMTP SSL Authentication.
        ''' </summary>
        Private myMailReceiveSmtpAuthentication As Parameter.CMailReceiveSmtpAuthentication
        ''' <summary>
        ''' The SMTP SSL Authentication.
        ''' </summary>
        Public Property MailReceiveSmtpAuthentication() As Parameter.CMailReceiveSmtpAuthentication
            Get
                Return Me.myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal value As Parameter.CMailReceiveSmtpAuthentication)
                Me.myMailReceiveSmtpAuthentication = value
            End Set
        End Property

        ''' <summary>
        ''' The SMTP Domain filter.
        ''' </summary>
        Private myDomainFilter As Parameter.CMailReceiveSmtpDomainFilter
        ''' <summary>
        ''' The SMTP Domain filter.
        ''' </summary>
        Public Property DomainFilter() As Parameter.CMailReceiveSmtpDomainFilter
            Get
                Return Me.myDomainFilter
            End Get
            Set(ByVal value As Parameter.CMailReceiveSmtpDomainFilter)
                Me.myDomainFilter = value
            End Set
        End Property

        ''' <summary>
        ''' The result of the DSN(Off/On).
        ''' </summary>
        Private myDsnResult As String
        ''' <summary>
        ''' The result of the DSN(Off/On).
        ''' </summary>
        Public Property DsnResult() As String
            Get
                Return Me.myDsnResult
            End Get
            Set(ByVal value As String)
                Me.myDsnResult = value
            End Set
        End Property

        ''' <summary>
        ''' The Max Connect Count.
        ''' </summary>
        Private myMaxConnectCount As String
        ''' <summary>
        ''' The Max Connect Count.
        ''' </summary>
        Public Property MaxConnectCount() As String
            Get
                Return Me.myMaxConnectCount
            End Get
            Set(ByVal value As String)
                Me.myMaxConnectCount = value
            End Set
        End Property

        ''' <summary>
        ''' SslType Setting Value if port number "Off"
        ''' </summary>
        Public Const SslType_Off As String = "Off"
        ''' <summary>
        ''' SslType Setting Value if port number "SslOnly"
        ''' </summary>
        Public Const SslType_SslOnly As String = "SslOnly"
        ''' <summary>
        ''' SslType Setting Value if port number "SslBoth"
        ''' </summary>
        Public Const SslType_SslBoth As String = "SslBoth"

        ''' <summary>
        ''' Defaults: SSL off, port 25, SSL port 465, 300-second timeout, DSN result "On", one
        ''' connection at a time. Nested groups are created so Copy and Equals can call into them.
        ''' </summary>
        Public Sub New()
            'Default value - Method 3
            ''' <remarks>Device Policy</remarks>
            With Me
                .myEnable = Boolean.FalseString
                ' SslType takes one of SslType_Off, SslType_SslOnly or SslType_SslBoth. That
                ' choice decides which of PortNo and SslPortNo is in use.
                .mySslType = SslType_Off
                ' 25 and 465 are the standard SMTP and SMTP-over-SSL ports. PortNo serves non-SSL
                ' traffic and SslPortNo serves SSL traffic.
                .myPortNo = "25"
                .mySslPortNo = "465"
                ' TimeOut is in seconds, stored as text.
                .myTimeOut = "300"
                .myMailReceiveSmtpAuthentication = New Parameter.CMailReceiveSmtpAuthentication
                .myDomainFilter = New Parameter.CMailReceiveSmtpDomainFilter
                ' DsnResult uses "On"/"Off" text rather than "True"/"False".
                .myDsnResult = "On"
                ' MaxConnectCount is a number kept as text. The default "1" allows a single
                ' connection.
                .myMaxConnectCount = "1"
            End With
        End Sub

        ''' <summary>
        ''' Copy properties from one class to another
        ''' </summary>
        ''' <returns>CMailReceiveSmtp object</returns>
        Public Function Copy() As CMailReceiveSmtp
            'Create an instance of the class.
            Dim objInfo As New CMailReceiveSmtp
            ' Strings are assigned directly. The authentication and domain filter groups go
            ' through their own Copy, so the clone does not share them.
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
            'Return result
            Return objInfo
        End Function

        ''' <summary>
        ''' Compare properties of one class to another
        ''' </summary>
        ''' <returns>Boolean, True - all properties of 2 class are equal, False - several properties differ</returns>
        Public Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
            ' Nine checks run in order, and the first difference returns False. Port numbers and
            ' counts are compared as text, so "25" and "025" differ. A Nothing argument throws
            ' NullReferenceException.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.SslType.Equals(.SslType) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.SslPortNo.Equals(.SslPortNo) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) Then Return False
                If Not Me.DomainFilter.Equals(.DomainFilter) Then Return False
                If Not Me.DsnResult.Equals(.DsnResult) Then Return False
                If Not Me.MaxConnectCount.Equals(.MaxConnectCount) Then Return False
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If myEnable = SslType_Off OrElse myEnable = "False" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myEnable = "On"
                Else
                    Me.myEnable = SslType_Off
                End If
            End Set
        End Property

        ''' <summary>
        ''' SslType_Off is reused only for its text "Off". Any value other than exactly "Off" reads
        ''' as True, including empty text. The setter writes "On" or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Get
                If myDsnResult = SslType_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myDsnResult = "On"
                Else
                    Me.myDsnResult = SslType_Off
                End If
            End Set
        End Property
    End Class
End Namespace
