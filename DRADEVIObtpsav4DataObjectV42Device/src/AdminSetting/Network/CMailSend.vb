' Holds the device's outgoing-mail settings as XML-serializable strings, plus nested setting
' objects for certificate verification, MDN, authentication, server limits and file division. The
' constructor sets defaults for all fields. Copy builds a new instance from them, and Equals
' compares each field in turn, returning False at the first difference. Flags are stored as
' "True"/"False" text, and the XmlIgnore Is* properties convert them to Boolean with CBool and
' CStr. EnableEncryption is a Boolean view over EncryptionSetting that can switch encryption off
' but cannot choose a method.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Util
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' CMailSendクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="MailSend")> _
    Public Class CMailSend

#Region "定数定義"

        ''' <summary>
        ''' Values for EncryptionSetting. Only ENCRYPTIONTYPE_OFF has special meaning inside this
        ''' class, where EnableEncryption tests for it.
        ''' </summary>
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
        Public Const ENCRYPTIONTYPE_OFF As String = "Off"

        ''' <summary>
        ''' Allowed send-interval values for TimeOut, in seconds. There are ten choices, from 30 to
        ''' 300 in steps of 30, and the constructor picks SendMode_60sec.
        ''' </summary>
        Public Const SendMode_30sec As String = "30"        'メール送信間隔
        Public Const SendMode_60sec As String = "60"
        Public Const SendMode_90sec As String = "90"
        Public Const SendMode_120sec As String = "120"
        Public Const SendMode_150sec As String = "150"
        Public Const SendMode_180sec As String = "180"
        Public Const SendMode_210sec As String = "210"
        Public Const SendMode_240sec As String = "240"
        Public Const SendMode_270sec As String = "270"
        Public Const SendMode_300sec As String = "300"

#End Region

#Region "変数定義"

        ''' <summary>
        ''' Boolean flags such as this one hold CStr output ("True" or "False") so that CBool in the
        ''' Is* properties can read them back.
        ''' </summary>
        Private myEnable As String                          'メール送信機能のOnOff
        Private myScanSending As String                     'スキャン時にメール送信する
        Private myServerAddress As String                   'サーバーアドレス
        Private myPortNo As String                          'ポート番号
        Private myFrom As String                            '送信アドレス
        Private myReplyTo As String                         '返信アドレス
        ''' <summary>
        ''' Each nested object is created in the constructor and must stay non-Nothing, because Copy
        ''' and Equals call members on every one of them.
        ''' </summary>
        Private myVerificationStrength As CVerificationStrength     '更新通知 サーバー証明書の検証強度
        Private myEncryptionSetting As String               '暗号方式設定
        ''' <summary>
        ''' Port for the encrypted connection, kept separate from PortNo; both start as empty text.
        ''' </summary>
        Private mySslTslPortNo As String                    'Ssl/Tsl設定のポート番号
        Private myStatusNotify As String                    '通知設定
        Private myTotalCounterNotify As String              'トータルカウンター値通知
        Private myMdn As CMdn                               'MDN要求
        Private myAuthentication As CMailSendAuthentication '認証設定
        ''' <summary>
        ''' Holds the send interval as one of the SendMode_* texts, not a connection timeout.
        ''' </summary>
        Private myTimeOut As String                         '送信間隔
        Private myServerLimit As CServerLimit               'サーバ制限設定
        Private myBinaryDivision As CBinaryDivision         'ファイル分割送信設定

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' メール送信機能のOnOff
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' スキャン時にファイル送信する
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ScanSending() As String
            Get
                Return myScanSending
            End Get
            Set(ByVal Value As String)
                myScanSending = Value
            End Set
        End Property

        ''' <summary>
        ''' サーバーアドレス
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' ポート番号
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' 送信元設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property From() As String
            Get
                Return myFrom
            End Get
            Set(ByVal Value As String)
                myFrom = Value
            End Set
        End Property

        ''' <summary>
        ''' 返信アドレス
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ReplyTo() As String
            Get
                Return myReplyTo
            End Get
            Set(ByVal Value As String)
                myReplyTo = Value
            End Set
        End Property

        ''' <summary>
        ''' 更新通知 サーバー証明書の検証強度
        ''' </summary>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        ''' <summary>
        ''' 暗号方式設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EncryptionSetting() As String
            Get
                Return myEncryptionSetting
            End Get
            Set(ByVal Value As String)
                myEncryptionSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Ssl/Tsl設定のポート番号
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal Value As String)
                mySslTslPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' 通知設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property StatusNotify() As String
            Get
                Return myStatusNotify
            End Get
            Set(ByVal Value As String)
                myStatusNotify = Value
            End Set
        End Property

        ''' <summary>
        ''' カウンター値定期通知
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TotalCounterNotify() As String
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal Value As String)
                myTotalCounterNotify = Value
            End Set
        End Property

        ''' <summary>
        ''' MDN要求
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Mdn() As CMdn
            Get
                Return myMdn
            End Get
            Set(ByVal Value As CMdn)
                myMdn = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証設定
        ''' </summary>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Authentication")> _
        Public Property Authentication() As CMailSendAuthentication
            Get
                Return myAuthentication
            End Get
            Set(ByVal Value As CMailSendAuthentication)
                myAuthentication = Value
            End Set
        End Property

        ''' <summary>
        ''' 送信間隔
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' サーバ制限設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ServerLimit() As CServerLimit
            Get
                Return myServerLimit
            End Get
            Set(ByVal Value As CServerLimit)
                myServerLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' ファイル分割送信設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property BinaryDivision() As CBinaryDivision
            Get
                Return myBinaryDivision
            End Get
            Set(ByVal Value As CBinaryDivision)
                myBinaryDivision = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every string field gets a non-Nothing value because Equals calls String.Equals on
            ' this object's fields and would throw on Nothing. CStr(False) yields "False", the
            ' same text as the literal used for Enable, so all four flags start in a form CBool
            ' accepts.
            myEnable = "False"                              ' メール送信機能のOnOff
            myScanSending = CStr(False)                     ' スキャン時にメール送信する
            myServerAddress = ""                            ' サーバーアドレス
            myPortNo = ""                                   ' ポート番号
            myFrom = ""                                     ' 送信アドレス
            myReplyTo = ""                                  ' 返信アドレス
            myVerificationStrength = New CVerificationStrength          ' サーバー証明書の検証強度
            myEncryptionSetting = ENCRYPTIONTYPE_OFF        ' 暗号強要設定
            mySslTslPortNo = ""                             ' Ssl/Tsl設定のポート番号
            myStatusNotify = CStr(False)                    ' 通知設定
            myTotalCounterNotify = CStr(False)              ' カウンター値定期通知
            myMdn = New CMdn                          ' MDN要求
            myAuthentication = New CMailSendAuthentication  ' 認証設定
            myTimeOut = SendMode_60sec                                 ' 送信間隔
            myServerLimit = New CServerLimit          ' サーバ制限設定
            myBinaryDivision = New CBinaryDivision    ' ファイル分割設定
        End Sub

#End Region

#Region "メソッド"

        ''' <summary>
        ''' デバイス情報設定クラスのクローンを作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMailSend

            Dim newInfo As New CMailSend()

            With newInfo

                ' Strings are assigned as references, which is enough since .NET strings are
                ' immutable. Each nested object is produced by its own Copy method, so none of
                ' them may be Nothing here.
                .Enable = Me.Enable
                .ScanSending = Me.ScanSending
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .From = Me.From
                .ReplyTo = Me.ReplyTo
                .VerificationStrength = Me.VerificationStrength.Copy
                .EncryptionSetting = Me.EncryptionSetting
                .SslTslPortNo = Me.SslTslPortNo
                .StatusNotify = Me.StatusNotify
                .TotalCounterNotify = Me.TotalCounterNotify
                .Mdn = Me.Mdn.Copy
                .Authentication = Me.Authentication.Copy
                .TimeOut = Me.TimeOut
                .ServerLimit = Me.ServerLimit.Copy
                .BinaryDivision = Me.BinaryDivision.Copy

            End With

            Return newInfo

        End Function

        ''' <summary>
        ''' メニュー設定値の比較
        ''' </summary>
        ''' <param name="objInfo">CMailSendクラス</param>
        ''' <returns>True:一致、False:不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMailSend) As Boolean

            ' objInfo must not be Nothing, since its members are read directly. String fields
            ' compare ordinally and case-sensitively, so "True" and "true" count as different here
            ' even though CBool reads both as True.
            With objInfo

                ' メール送信機能のOnOff
                If Not (Enable.Equals(.Enable)) Then
                    Return False
                End If

                ' スキャン時にメール送信する
                If Not (ScanSending.Equals(.ScanSending)) Then
                    Return False
                End If

                ' サーバーアドレス
                If Not (ServerAddress.Equals(.ServerAddress)) Then
                    Return False
                End If

                ' ポート番号
                If Not (PortNo.Equals(.PortNo)) Then
                    Return False
                End If

                ' 送信アドレス
                If Not (From.Equals(.From)) Then
                    Return False
                End If

                ' 返信アドレス
                If Not (ReplyTo.Equals(.ReplyTo)) Then
                    Return False
                End If

                ' サーバー証明書の検証強度
                If Not (VerificationStrength.Equals(.VerificationStrength)) Then
                    Return False
                End If

                ' 暗号強要設定
                If Not (EncryptionSetting.Equals(.EncryptionSetting)) Then
                    Return False
                End If

                ' Ssl/Tsl設定のポート番号
                If Not (SslTslPortNo.Equals(.SslTslPortNo)) Then
                    Return False
                End If

                ' 通知設定
                If Not (StatusNotify.Equals(.StatusNotify)) Then
                    Return False
                End If

                ' カウンター値定期通知
                If Not (TotalCounterNotify.Equals(.TotalCounterNotify)) Then
                    Return False
                End If

                ' MDN要求
                If Not (Mdn.Equals(.Mdn)) Then
                    Return False
                End If

                ' 認証設定
                If Not (Authentication.Equals(.Authentication)) Then
                    Return False
                End If

                ' 送信間隔
                If Not (TimeOut.Equals(.TimeOut)) Then
                    Return False
                End If

                ' サーバ制限設定
                If Not (ServerLimit.Equals(.ServerLimit)) Then
                    Return False
                End If

                ' ファイル分割設定
                If Not (BinaryDivision.Equals(.BinaryDivision)) Then
                    Return False
                End If

            End With

            Return True

        End Function

#End Region

#Region "拡張プロパティ"

        ''' <summary>
        ''' メール送信機能の有効無効
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool on a string accepts "True" or "False" in any case, and numeric text where
                ' zero is False and any other number True. "On", "" or other text throws
                ' InvalidCastException, so Enable must hold such text before this getter runs.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean writes "True" or "False", which keeps the field readable by
                ' the getter and matches the constructor's default form.
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' スキャン時ファイル送信
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsScanSending() As Boolean
            Get
                ' Same conversion as IsEnable: ScanSending must hold Boolean or numeric text, or
                ' CBool throws.
                Return CBool(myScanSending)
            End Get
            Set(ByVal Value As Boolean)
                myScanSending = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' 通知設定
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsStatusNotify() As Boolean
            Get
                ' Same CBool rule: the default "False" reads False, while text such as "Off" would
                ' throw.
                Return CBool(myStatusNotify)
            End Get
            Set(ByVal Value As Boolean)
                myStatusNotify = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' カウンター値定期通知
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsTotalCounterNotify() As Boolean
            Get
                ' Same CBool and CStr round trip as the other flags; the constructor's CStr(False)
                ' makes a new object read False.
                Return CBool(myTotalCounterNotify)
            End Get
            Set(ByVal Value As Boolean)
                myTotalCounterNotify = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' 暗号方式 (UserSslTsl, StartTls) の有効・無効
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EnableEncryption() As Boolean
            Get
                ' Any value other than exactly "Off" counts as encrypted, so "StartTls" and
                ' "UserSslTsl" give True, and so would "" or Nothing. There is no XmlIgnore here,
                ' so as a public read/write property it is serialized alongside EncryptionSetting.
                If myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Only False is acted on, forcing EncryptionSetting to "Off". True leaves the
                ' current setting as it was, so a method must be chosen through EncryptionSetting.
                ' Example: with "Off" stored, setting EnableEncryption = True still reads back
                ' False.
                If Not (Value) Then
                    myEncryptionSetting = ENCRYPTIONTYPE_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
