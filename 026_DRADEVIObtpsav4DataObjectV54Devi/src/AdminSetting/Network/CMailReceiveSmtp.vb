' Holds the settings record for receiving mail over SMTP, serialized as MailReceiveSmtp. Ports,
' SSL mode, timeout and limits are text, while authentication and domain filtering are nested
' objects. The constructor sets defaults. Copy rebuilds a new instance member by member, passing
' the nested objects through their own Copy. Equals compares the same members and stops at the
' first difference. The two Boolean views read and write "On"/"Off" text instead of going through
' CBool.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' MailReceiveSmtp情報
    ''' </summary>
    <XmlType("MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp

#Region "定数定義"
        ''' <summary>
        ''' SslType holds one of these three texts. The Off text is also reused by IsEnable and
        ''' IsDsnResult as their off word, so changing it changes what those flags write and
        ''' recognise.
        ''' </summary>
        Public Const SslType_Off As String = "Off"
        Public Const SslType_SslOnly As String = "SslOnly"
        Public Const SslType_SslBoth As String = "SslBoth"
#End Region

#Region "メンバー変数定義"
        ''' <summary>
        ''' Enable starts as "False", but IsEnable's setter writes "On" or "Off", so this field can
        ''' hold either spelling.
        ''' </summary>
        Private myEnable As String
        Private mySslType As String
        Private myPortNo As String
        Private mySslPortNo As String
        Private myTimeOut As String
        Private myMailReceiveSmtpAuthentication As CMailReceiveSmtpAuthentication
        Private myDomainFilter As CMailReceiveSmtpDomainFilter
        Private myDsnResult As String
        Private myMaxConnectCount As String
#End Region

#Region "To use for XML - Accessors"
        ''' <summary>Enable</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>ssl type</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property SslType() As String
            Get
                Return mySslType
            End Get
            Set(ByVal Value As String)
                mySslType = Value
            End Set
        End Property
        ''' <summary>Port No.</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal Value As String)
                Me.myPortNo = Value
            End Set
        End Property
        ''' <summary>SSL Port No.</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property SslPortNo() As String
            Get
                Return Me.mySslPortNo
            End Get
            Set(ByVal Value As String)
                Me.mySslPortNo = Value
            End Set
        End Property
        ''' <summary>TimeOut.</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property
        ''' <summary>MailReceiveSmtpAuthentication.</summary>
        Public Property MailReceiveSmtpAuthentication() As CMailReceiveSmtpAuthentication
            Get
                Return myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal Value As CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = Value
            End Set
        End Property
        ''' <summary>DomainFilter</summary>
        Public Property DomainFilter() As CMailReceiveSmtpDomainFilter
            Get
                Return myDomainFilter
            End Get
            Set(ByVal Value As CMailReceiveSmtpDomainFilter)
                myDomainFilter = Value
            End Set
        End Property
        ''' <summary>DsnResult</summary>
        Public Property DsnResult() As String
            Get
                Return myDsnResult
            End Get
            Set(ByVal Value As String)
                myDsnResult = Value
            End Set
        End Property
        ''' <summary>MaxConnectCount</summary>
        Public Property MaxConnectCount() As String
            Get
                Return myMaxConnectCount
            End Get
            Set(ByVal Value As String)
                myMaxConnectCount = Value
            End Set
        End Property
#End Region

#Region "Function - Copy"
        ''' <summary>
        ''' The defaults describe a disabled receiver on port 25, with SSL port 465, timeout "300",
        ''' DSN result "On" and MaxConnectCount "1". Both nested objects are created here because
        ''' Copy and Equals dereference them without a Nothing check.
        ''' </summary>
        Public Sub New()
            ' 値を初期化する。
            Me.myEnable = "False"
            Me.mySslType = SslType_Off
            Me.myPortNo = "25"
            Me.mySslPortNo = "465"
            Me.myTimeOut = "300"
            Me.myMailReceiveSmtpAuthentication = New CMailReceiveSmtpAuthentication
            Me.myDomainFilter = New CMailReceiveSmtpDomainFilter
            Me.myDsnResult = "On"
            Me.myMaxConnectCount = "1"
        End Sub
        ''' <summary>Copy</summary>
        ''' <returns>.</returns>
        ''' <remarks>Device.AdminSetting.Network.CMailReceiveSmtp</remarks>
        Public Function Copy() As CMailReceiveSmtp
            ' The member list here matches Equals. A member added to the class has to go into
            ' both, or copies drop it and comparisons ignore it.
            Dim [myClass] As New CMailReceiveSmtp
            With [myClass]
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
            Return [myClass]
        End Function

        ''' <summary>compares object.</summary>
        ''' <returns>.</returns>
        ''' <remarks>Device.AdminSetting.Network.CMailReceiveSmtp</remarks>
        Public Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
            ' Equals compares the raw text, so two objects that both read IsEnable False can still
            ' differ. A new object holds "False", while one switched off through IsEnable holds
            ' "Off", and Equals returns False for that pair. A Nothing objInfo, or a Nothing
            ' member on Me, throws NullReferenceException.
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
#End Region

#Region "Property - Other"
        ''' <summary>
        ''' Unlike the CBool switches in the other records, this reads False only for the exact text
        ''' "Off" or "False". Other stored text reads True. The setter writes "On" or "Off", not "True" or
        ''' "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If Me.myEnable = SslType_Off OrElse Me.myEnable = "False" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myEnable = "On"
                Else
                    Me.myEnable = SslType_Off
                End If
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Get
                ' Only "Off" reads False here. Unlike IsEnable, stored "False" reads True:
                ' DsnResult set to "False" through the string property gives IsDsnResult = True.
                If Me.myDsnResult = SslType_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myDsnResult = "On"
                Else
                    Me.myDsnResult = SslType_Off
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
