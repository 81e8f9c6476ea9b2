' Holds settings for receiving mail over SMTP as an XML-serializable object: an enable switch, SSL
' mode, plain and SSL port numbers, timeout, DSN result switch, connection limit, and nested
' authentication and domain filter objects. The defaults use the well-known SMTP port 25 and
' SMTP-over-SSL port 465. The XmlIgnore views IsEnable and IsDsnResult read the text loosely and
' write "On" or "Off", so once IsEnable is set, Enable no longer holds its "False" default form.
' Copy and Equals cover the nine stored members in the same order.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' MailReceiveSmtpクラス
    ''' </summary>
    <XmlType(TypeName:="MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp

        ''' <summary>
        ''' Enable
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' SslType
        ''' </summary>
        Private mySslType As String = SslType_Off
        ''' <summary>
        ''' PortNo
        ''' </summary>
        Private myPortNo As String = "25"
        ''' <summary>
        ''' SslPortNo
        ''' </summary>
        Private mySslPortNo As String = "465"
        ''' <summary>
        ''' TimeOut
        ''' </summary>
        Private myTimeOut As String = "300"
        ''' <summary>
        ''' MailReceiveSmtpAuthentication
        ''' </summary>
        Private myMailReceiveSmtpAuthentication As CMailReceiveSmtpAuthentication = New CMailReceiveSmtpAuthentication
        ''' <summary>
        ''' DomainFilter
        ''' </summary>
        Private myDomainFilter As CMailReceiveSmtpDomainFilter = New CMailReceiveSmtpDomainFilter
        ''' <summary>
        ''' DsnResult
        ''' </summary>
        Private myDsnResult As String = "On"
        ''' <summary>
        ''' MaxConnectCount
        ''' </summary>
        Private myMaxConnectCount As String = "1"

        ''' <summary>
        ''' ssl unuse
        ''' </summary>
        Public Const SslType_Off As String = "Off"
        ''' <summary>
        ''' only ssl
        ''' </summary>
        Public Const SslType_SslOnly As String = "SslOnly"
        ''' <summary>
        ''' both ssl
        ''' </summary>
        Public Const SslType_SslBoth As String = "SslBoth"

        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                ' Returns the text unchanged; it may be "False", "On" or "Off" depending on
                ' whether it was last set directly or through IsEnable.
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' SslType
        ''' </summary>
        Public Property SslType() As String
            Get
                ' Default is SslType_Off. The SslType_* constants give the values this class uses,
                ' but any text is stored as given.
                Return mySslType
            End Get
            Set(ByVal value As String)
                mySslType = value
            End Set
        End Property

        ''' <summary>
        ''' PortNo
        ''' </summary>
        Public Property PortNo() As String
            Get
                ' The plain port ("25" by default) and the SSL port ("465" by default) are both
                ' kept regardless of SslType.
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' SslPortNo
        ''' </summary>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' TimeOut
        ''' </summary>
        Public Property TimeOut() As String
            Get
                ' Default "300"; stored as text with no numeric check.
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' MailReceiveSmtpAuthentication
        ''' </summary>
        Public Property MailReceiveSmtpAuthentication() As CMailReceiveSmtpAuthentication
            Get
                Return myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal value As CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = value
            End Set
        End Property

        ''' <summary>
        ''' DomainFilter
        ''' </summary>
        Public Property DomainFilter() As CMailReceiveSmtpDomainFilter
            Get
                Return myDomainFilter
            End Get
            Set(ByVal value As CMailReceiveSmtpDomainFilter)
                myDomainFilter = value
            End Set
        End Property

        ''' <summary>
        ''' DsnResult
        ''' </summary>
        Public Property DsnResult() As String
            Get
                Return myDsnResult
            End Get
            Set(ByVal value As String)
                myDsnResult = value
            End Set
        End Property

        ''' <summary>
        ''' MaxConnectCount
        ''' </summary>
        Public Property MaxConnectCount() As String
            Get
                ' Default "1"; stored as text, with no range check in this class.
                Return myMaxConnectCount
            End Get
            Set(ByVal value As String)
                myMaxConnectCount = value
            End Set
        End Property

        ''' <summary>
        ''' CMailReceiveSmtp
        ''' </summary>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' オブジェクトの複製を作成する
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CMailReceiveSmtp

            ' The new instance starts from the field defaults, and all nine members are
            ' overwritten below.
            Dim objNew As New CMailReceiveSmtp

            With objNew
                .Enable = Me.Enable
                .SslType = Me.SslType
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .TimeOut = Me.TimeOut
                ' The nested objects come from their own Copy methods; a Nothing one throws
                ' NullReferenceException here.
                .MailReceiveSmtpAuthentication = Me.MailReceiveSmtpAuthentication.Copy()
                .DomainFilter = Me.DomainFilter.Copy()
                .DsnResult = Me.DsnResult
                .MaxConnectCount = Me.MaxConnectCount
            End With

            Return objNew

        End Function

        ''' <summary>
        ''' このオブジェクトと比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致 False:不一致</returns>
        Public Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean

            ' objInfo and this instance's members must not be Nothing. Comparison is ordinal, so
            ' Enable "False" and "Off" differ here even though IsEnable reads both as False.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.SslType.Equals(.SslType) Then
                    Return False
                End If
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If
                If Not Me.SslPortNo.Equals(.SslPortNo) Then
                    Return False
                End If
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                If Not Me.MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) Then
                    Return False
                End If
                If Not Me.DomainFilter.Equals(.DomainFilter) Then
                    Return False
                End If
                If Not Me.DsnResult.Equals(.DsnResult) Then
                    Return False
                End If
                If Not Me.MaxConnectCount.Equals(.MaxConnectCount) Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' Enableの有無
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only "Off" (the value of SslType_Off) and "False" read as False. Any other
                ' text, including Nothing or empty, reads as True.
                If myEnable = SslType_Off OrElse myEnable = "False" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes "On" or SslType_Off's text "Off", never "True" or "False".
                ' Starting from the default "False", setting False changes the text to "Off", and
                ' Equals then sees a difference from an untouched instance.
                If value Then
                    myEnable = "On"
                Else
                    myEnable = SslType_Off
                End If
            End Set
        End Property


        ''' <summary>
        ''' Dsnの有無
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Get
                ' Only the exact text "Off" reads False. "False", empty text or Nothing (which
                ' VB's = treats as empty) all read True, unlike IsEnable, which also treats
                ' "False" as off. The default "On" reads True.
                If myDsnResult = SslType_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes "On" or "Off", so a value set here reads back the same way
                ' through IsDsnResult.
                If value Then
                    myDsnResult = "On"
                Else
                    myDsnResult = SslType_Off
                End If
            End Set
        End Property

    End Class

End Namespace
