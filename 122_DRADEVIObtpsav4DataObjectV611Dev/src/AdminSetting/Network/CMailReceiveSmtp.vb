' Holds the settings for receiving mail over SMTP, which XmlSerializer writes under the type name
' MailReceiveSmtp. These are the enable flag, SSL mode and SSL port, plain port, timeout,
' authentication, domain filter, DSN sending, and the connection limit. The constructor sets port
' 25, SSL port 465, 300 seconds, DSN On and one connection, with SSL Off and the service disabled.
' IsEnable and IsDsnResult map Boolean values to the texts On and Off by hand, reusing SslType_Off
' as the off text, rather than using implicit conversion. Copy and Equals cover the nine
' serialized members.
Option Strict On

Imports System.Xml.Serialization
Namespace AdminSetting.Network
    ''' <summary>
    ''' Network情報・メール受信(SMTP)設定
    ''' </summary>
    ''' <remarks>
    ''' NetworkConfigデータに依存する処理はここに記述する
    ''' </remarks>
    ''' <history>
    ''' [public]	2012/11/12	新規作成
    ''' </history>
    <XmlType("MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp

        ''' <summary>初期値設定</summary>
        ''' <remarks>ヌルだった場合の初期値等変換が必要な場合に記載</remarks>
        Public Sub New()
            ' The flag starts as the text False, not Off. IsEnable reads both as False, but once
            ' IsEnable is set, the field holds On or Off.
            myEnable = False.ToString
            ' SslType starts as SslType_Off; the other two constants name the SSL modes, and the
            ' setter accepts any text.
            mySslType = SslType_Off

            ' The ports and the timeout are text with defaults of 25, 465 and 300 seconds, and
            ' nothing here parses or range-checks them.
            myPortNo = "25"
            mySslPortNo = "465"
            myTimeOut = "300"

            myMailReceiveSmtpAuthentication = New Parameter.CMailReceiveSmtpAuthentication
            myDomainFilter = New Parameter.CMailReceiveSmtpDomainFilter
            ' DSN sending starts as On, so IsDsnResult reads True; the connection limit starts at
            ' 1.
            myDsnResult = "On"
            myMaxConnectCount = "1"

        End Sub

        ''' <summary>メール受信(SMTP) 有効化</summary>
        ''' <remarks></remarks>
        Private myEnable As String
        ''' <summary>SSLタイプ</summary>
        ''' <remarks>Off | SslOnly | SslBoth</remarks>
        Private mySslType As String
        ''' <summary>ポート番号</summary>
        ''' <remarks></remarks>
        Private myPortNo As String
        ''' <summary>SSLポート番号</summary>
        ''' <remarks></remarks>
        Private mySslPortNo As String
        ''' <summary>タイムアウト時間[s]</summary>
        ''' <remarks></remarks>
        Private myTimeOut As String
        ''' <summary>認証設定</summary>
        ''' <remarks></remarks>
        Private myMailReceiveSmtpAuthentication As Parameter.CMailReceiveSmtpAuthentication
        ''' <summary>ドメインフィルタ</summary>
        ''' <remarks></remarks>
        Private myDomainFilter As Parameter.CMailReceiveSmtpDomainFilter
        ''' <summary>DSN送信</summary>
        ''' <remarks>Off | On</remarks>
        Private myDsnResult As String
        ''' <summary>同時接続数</summary>
        ''' <remarks></remarks>
        Private myMaxConnectCount As String

#Region " ####CONST#### "
        ''' <summary>SSLタイプ Off</summary>
        ''' <remarks></remarks>
        Public Const SslType_Off As String = "Off"
        ''' <summary>SSLタイプ SslOnly</summary>
        ''' <remarks></remarks>
        Public Const SslType_SslOnly As String = "SslOnly"
        ''' <summary>SSLタイプ SslBoth</summary>
        ''' <remarks></remarks>
        Public Const SslType_SslBoth As String = "SslBoth"

#End Region

#Region " ####PROPERTY#### "
        ''' <summary>メール受信(SMTP) 有効化</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property
        ''' <summary>SSLタイプ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Off | SslOnly | SslBoth</remarks>
        Public Property SslType() As String
            Set(ByVal value As String)
                mySslType = value
            End Set
            Get
                Return mySslType
            End Get
        End Property
        ''' <summary>ポート番号</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Set(ByVal value As String)
                myPortNo = value
            End Set
            Get
                Return myPortNo
            End Get
        End Property
        ''' <summary>SSLポート番号</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SslPortNo() As String
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
            Get
                Return mySslPortNo
            End Get
        End Property
        ''' <summary>タイムアウト時間[s]</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TimeOut() As String
            Set(ByVal value As String)
                myTimeOut = value
            End Set
            Get
                Return myTimeOut
            End Get
        End Property
        ''' <summary>認証設定</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MailReceiveSmtpAuthentication() As Parameter.CMailReceiveSmtpAuthentication
            Set(ByVal value As Parameter.CMailReceiveSmtpAuthentication)
                ' The setter stores the given authentication object itself. Copy and Equals call
                ' into it and into DomainFilter, so neither may be Nothing.
                myMailReceiveSmtpAuthentication = value
            End Set
            Get
                Return myMailReceiveSmtpAuthentication
            End Get
        End Property
        ''' <summary>ドメインフィルタ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DomainFilter() As Parameter.CMailReceiveSmtpDomainFilter
            Set(ByVal value As Parameter.CMailReceiveSmtpDomainFilter)
                myDomainFilter = value
            End Set
            Get
                Return myDomainFilter
            End Get
        End Property
        ''' <summary>DSN送信</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Off | On</remarks>
        Public Property DsnResult() As String
            Set(ByVal value As String)
                myDsnResult = value
            End Set
            Get
                Return myDsnResult
            End Get
        End Property
        ''' <summary>同時接続数</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MaxConnectCount() As String
            Set(ByVal value As String)
                ' The connection count is text, so a value such as 02 is kept as it is and differs
                ' from 2 under Equals.
                myMaxConnectCount = value
            End Set
            Get
                Return myMaxConnectCount
            End Get
        End Property
#End Region

#Region " ####METHOD#### "
        ''' <summary>
        ''' コピーメソッド
        ''' Deep Copy に使用する
        ''' </summary>
        ''' <returns>コピーした値タイプオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMailReceiveSmtp
            ' All of the constructor's defaults in the new object are overwritten. The
            ' authentication and domain filter objects are replaced by their copies, so the result
            ' shares neither with the source.
            Dim objInfo As New CMailReceiveSmtp()
            With objInfo
                .Enable = Me.Enable
                .SslType = Me.SslType
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .TimeOut = Me.TimeOut
                .MailReceiveSmtpAuthentication = Me.MailReceiveSmtpAuthentication.Copy()
                .DomainFilter = Me.DomainFilter.Copy()
                .DsnResult = Me.DsnResult
                .MaxConnectCount = Me.MaxConnectCount
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' 同一性の確認
        ''' 値タイプの場合はこのメソッドを実装し、内容物で比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:内容物が等しい／False:内容物が異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
            ' Stops at the first difference. The raw text is compared, so an Enable of False and
            ' one of Off count as different, even though IsEnable reads both as False. A Nothing
            ' argument or member throws NullReferenceException.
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
#End Region

#Region " ####PROPERTY##### "
        ''' <summary>SMTP 利用することができるかのフラグ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' SslType_Off gives the text "Off"; it and "False" read False. Any other value, Nothing
                ' included, reads as True.
                If Me.myEnable = SslType_Off OrElse Me.myEnable = "False" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                ' True stores the literal On, and False stores SslType_Off, whose text is Off. For
                ' example, setting True and then False leaves Enable as Off, not the constructor's
                ' False.
                If value Then
                    Me.myEnable = "On"
                Else
                    Me.myEnable = SslType_Off
                End If
            End Set
        End Property

        ''' <summary>DSN送信</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>bool型</remarks>
        <XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Get
                ' Only the text Off reads False; On, False and Nothing all read True, so a stored
                ' False here means DSN sending is on as far as this property is concerned.
                If Me.myDsnResult = SslType_Off Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                ' Writes On or SslType_Off, so after a set, DsnResult holds On or Off, and the
                ' getter returns the value just set.
                If value Then
                    Me.myDsnResult = "On"
                Else
                    Me.myDsnResult = SslType_Off
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
