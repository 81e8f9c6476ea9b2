' Holds the settings for receiving mail over SMTP as data for XmlSerializer, written under the
' type name MailReceiveSmtp. These cover the enable flag, an SSL mode (Off, SslOnly or SslBoth),
' plain and SSL ports starting at "25" and "465", a timeout starting at "300", a DSN result flag,
' a connection count starting at "1", and authentication and domain filter objects. All simple
' values are text. IsEnable and IsDsnResult write "On"/"Off" and use the SslType_Off constant to
' read it. Copy and Equals handle the same nine properties in the same order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' MailReceiveSMTPクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp
        ''' <summary>
        ''' Starts as "False", but the IsEnable setter writes "On" or "Off". For example, setting
        ''' IsEnable = False on a new instance changes Enable from "False" to "Off", and Equals
        ''' against another new instance then returns False, although both read IsEnable False.
        ''' </summary>
        Private myEnable As String = False.ToString
        ''' <summary>
        ''' Starts at SslType_Off; the setter accepts any text, not only the three SslType
        ''' constants.
        ''' </summary>
        Private mySslType As String = SslType_Off
        Private myPortNo As String = "25"
        Private mySslPortNo As String = "465"
        Private myTimeOut As String = "300"
        ''' <summary>
        ''' Starts as "On"; IsDsnResult reads anything except "Off" as True.
        ''' </summary>
        Private myDsnResult As String = "On"
        ''' <summary>
        ''' Kept as text with no numeric or range check.
        ''' </summary>
        Private myMaxConnectCount As String = "1"

        ''' <summary>
        ''' SSL設定(Off)
        ''' </summary>
        Public Const SslType_Off As String = "Off"
        ''' <summary>
        ''' SSL設定(SSL Only)
        ''' </summary>
        Public Const SslType_SslOnly As String = "SslOnly"
        ''' <summary>
        ''' SSL設定(SSL/TLS Both)
        ''' </summary>
        Public Const SslType_SslBoth As String = "SslBoth"

        ''' <summary>
        ''' SMTP受信設定
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' SSL/TLS設定
        ''' </summary>
        Public Property SslType() As String
            Get
                Return mySslType
            End Get
            Set(ByVal value As String)
                mySslType = value
            End Set
        End Property
        ''' <summary>
        ''' SMTP受信ポート番号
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
        ''' SMTP受信SSL/TLSポート番号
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
        ''' タイムアウト
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
        ''' <summary>
        ''' SMTP認証
        ''' </summary>
        Public Property MailReceiveSmtpAuthentication() As Parameter.CMailReceiveSmtpAuthentication
            Get
                Return myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal value As Parameter.CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = value
            End Set
        End Property
        ''' <summary>
        ''' Created with the instance so this property is not Nothing by default; Copy and Equals
        ''' call members on it without checking.
        ''' </summary>
        Dim myMailReceiveSmtpAuthentication As New Parameter.CMailReceiveSmtpAuthentication
        ''' <summary>
        ''' DomainFilter
        ''' </summary>
        Public Property DomainFilter() As Parameter.CMailReceiveSmtpDomainFilter
            Get
                Return myDomainFilter
            End Get
            Set(ByVal value As Parameter.CMailReceiveSmtpDomainFilter)
                myDomainFilter = value
            End Set
        End Property
        ''' <summary>
        ''' Created with the instance for the same reason, since Copy and Equals use it directly.
        ''' </summary>
        Dim myDomainFilter As New Parameter.CMailReceiveSmtpDomainFilter
        ''' <summary>
        ''' 受信確認通知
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
        ''' 同時接続人数
        ''' </summary>
        Public Property MaxConnectCount() As String
            Get
                Return myMaxConnectCount
            End Get
            Set(ByVal value As String)
                myMaxConnectCount = value
            End Set
        End Property

        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMailReceiveSmtp
            ' The seven text values are assigned directly; the authentication and domain filter
            ' objects go through their own Copy so the new instance does not share those
            ' references.
            Dim ret As New CMailReceiveSmtp()
            With ret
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
            Return ret
        End Function

        ''' <summary>
        ''' 比較処理の実装。
        ''' </summary>
        ''' <param name="objInfo">比較対象の情報</param>
        ''' <returns>True：同値、False：非同値</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
            ' Ordinal, case-sensitive comparison of nine properties that stops at the first
            ' difference; a Nothing objInfo throws NullReferenceException, so "Off" and "False" in
            ' Enable compare unequal even though both read IsEnable False.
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
                Return True
            End With
        End Function

        ''' <summary>
        ''' SMTP受信設定
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only "Off" and "False" read as False; any other value reads as True, and nothing
                ' throws. The match uses SslType_Off, so changing that constant also changes how
                ' Enable is read.
                If myEnable = SslType_Off OrElse myEnable = "False" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    ' Writes "On" rather than "True"; the getter reads any text other than "Off"
                    ' or "False" as True, so this still reads back True.
                    myEnable = "On"
                Else
                    myEnable = SslType_Off
                End If
            End Set
        End Property
        ''' <summary>
        ''' 受信確認通知
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Get
                ' Only "Off" reads False here. Unlike IsEnable, "False" is not checked, so
                ' DsnResult "False" reads True.
                If myDsnResult = SslType_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off", the two values the getter tells apart, so a value set here
                ' reads back unchanged.
                If value = True Then
                    myDsnResult = "On"
                Else
                    myDsnResult = SslType_Off
                End If
            End Set
        End Property
    End Class
End Namespace
