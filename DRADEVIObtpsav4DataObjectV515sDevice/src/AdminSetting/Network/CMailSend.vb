' Holds SMTP mail-sending settings for XML serialization under the type name MailSend, mostly as
' strings plus five nested setting objects. The constructor gives every field a non-Nothing
' default, so a fresh instance can go straight into Copy or Equals. Both methods walk all sixteen
' fields in the same order and hand the nested objects to their own Copy and Equals. The
' Is-prefixed properties are XmlIgnore Boolean views that read and write the same stored text, and
' EnableEncryption derives an on/off state from the encryption-type string.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network

    ''' <summary>
    ''' Mail送信 設定を表すクラス
    ''' </summary>
    <XmlType(TypeName:="MailSend")> _
    Public Class CMailSend
        ''' <summary>
        ''' 暗号通信方式 SSL/TLS固定
        ''' </summary>
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
        ''' <summary>
        ''' 暗号通信方式 StartTLS自動認識
        ''' </summary>
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
        ''' <summary>
        ''' 暗号通信方式 Off
        ''' </summary>
        Public Const ENCRYPTIONTYPE_OFF As String = "Off"

        ''' <summary>
        ''' 【メンバー変数】Mail送信の使用拒否
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' 【メンバー変数】スキャン to Eメール を許可する
        ''' </summary>
        Private myScanSending As String
        ''' <summary>
        ''' 【メンバー変数】SMTPサーバアドレス
        ''' </summary>
        Private myServerAddress As String
        ''' <summary>
        ''' 【メンバー変数】SMTPポート番号
        ''' </summary>
        Private myPortNo As String
        ''' <summary>
        ''' 【メンバー変数】送信元アドレス
        ''' </summary>
        Private myFrom As String
        ''' <summary>
        ''' 【メンバー変数】返信先アドレス
        ''' </summary>
        Private myReplyTo As String
        ''' <summary>
        ''' 【メンバー変数】SMTPサーバ証明書の検証強度
        ''' </summary>
        Private myVerificationStrength As CVerificationStrength
        ''' <summary>
        ''' 【メンバー変数】暗号通信方式
        ''' </summary>
        Private myEncryptionSetting As String
        ''' <summary>
        ''' 【メンバー変数】SSL/TLSポート番号
        ''' </summary>
        Private mySslTslPortNo As String
        ''' <summary>
        ''' 【メンバー変数】ステータス通知
        ''' </summary>
        Private myStatusNotify As String
        ''' <summary>
        ''' 【メンバー変数】総カウンター通知
        ''' </summary>
        Private myTotalCounterNotify As String
        ''' <summary>
        ''' 【メンバー変数】MDN要求先のアドレス情報のリクエスト
        ''' </summary>
        Private myMdn As CMdn
        ''' <summary>
        ''' 【メンバー変数】認証
        ''' </summary>
        Private myAuthentication As CMailSendAuthentication
        ''' <summary>
        ''' 【メンバー変数】Time Out時間
        ''' </summary>
        Private myTimeOut As String
        ''' <summary>
        ''' 【メンバー変数】サーバ制限値
        ''' </summary>
        Private myServerLimit As CServerLimit
        ''' <summary>
        ''' 【メンバー変数】 バイナリ分割
        ''' </summary>
        Private myBinaryDivision As CBinaryDivision
        ''' <summary>
        ''' Time Out時間選択肢リスト 30秒
        ''' </summary>
        Public Const SendMode_30sec As String = "30"
        ''' <summary>
        ''' Time Out時間選択肢リスト 60秒
        ''' </summary>
        Public Const SendMode_60sec As String = "60"
        ''' <summary>
        ''' Time Out時間選択肢リスト 90秒
        ''' </summary>
        Public Const SendMode_90sec As String = "90"
        ''' <summary>
        ''' Time Out時間選択肢リスト 120秒
        ''' </summary>
        Public Const SendMode_120sec As String = "120"
        ''' <summary>
        ''' Time Out時間選択肢リスト 150秒
        ''' </summary>
        Public Const SendMode_150sec As String = "150"
        ''' <summary>
        ''' Time Out時間選択肢リスト 180秒
        ''' </summary>
        Public Const SendMode_180sec As String = "180"
        ''' <summary>
        ''' Time Out時間選択肢リスト 210秒
        ''' </summary>
        Public Const SendMode_210sec As String = "210"
        ''' <summary>
        ''' Time Out時間選択肢リスト 240秒
        ''' </summary>
        Public Const SendMode_240sec As String = "240"
        ''' <summary>
        ''' Time Out時間選択肢リスト 270秒
        ''' </summary>
        Public Const SendMode_270sec As String = "270"
        ''' <summary>
        ''' Time Out時間選択肢リスト 300秒
        ''' </summary>
        Public Const SendMode_300sec As String = "300"

        ''' <summary>
        ''' Mail送信の使用拒否プロパティー
        ''' </summary>
        ''' <value></value>
        ''' <returns>Mail送信の使用拒否</returns>
        ''' <remarks>Mail送信の使用拒否プロパティー</remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                ' Any text is stored. IsEnable later converts it with CBool, so only text CBool
                ' accepts, such as "True", "false" or "1", keeps that view readable.
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' スキャン to Eメール を許可する
        ''' </summary>
        ''' <value></value>
        ''' <returns>スキャン to Eメール を許可する</returns>
        ''' <remarks>スキャン to Eメール を許可する</remarks>
        Public Property ScanSending() As String
            Get
                Return myScanSending
            End Get
            Set(ByVal Value As String)
                myScanSending = Value
            End Set
        End Property

        ''' <summary>
        ''' SMTPサーバアドレス
        ''' </summary>
        ''' <value></value>
        ''' <returns>SMTPサーバアドレス</returns>
        ''' <remarks>SMTPサーバアドレス</remarks>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' SMTPポート番号
        ''' </summary>
        ''' <value></value>
        ''' <returns>SMTPポート番号</returns>
        ''' <remarks>SMTPポート番号</remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' 送信元アドレス
        ''' </summary>
        ''' <value></value>
        ''' <returns>送信元アドレス</returns>
        ''' <remarks>送信元アドレス</remarks>
        Public Property From() As String
            Get
                Return myFrom
            End Get
            Set(ByVal Value As String)
                myFrom = Value
            End Set
        End Property

        ''' <summary>
        ''' 返信先アドレス
        ''' </summary>
        ''' <value></value>
        ''' <returns>返信先アドレス</returns>
        ''' <remarks>返信先アドレス</remarks>
        Public Property ReplyTo() As String
            Get
                Return myReplyTo
            End Get
            Set(ByVal Value As String)
                myReplyTo = Value
            End Set
        End Property

        ''' <summary>
        ''' SMTPサーバ証明書の検証強度
        ''' </summary>
        ''' <value></value>
        ''' <returns>SMTPサーバ証明書の検証強度</returns>
        ''' <remarks>SMTPサーバ証明書の検証強度</remarks>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                ' The reference is stored as given. Copy and Equals call into it, so assigning
                ' Nothing here, or to Mdn, Authentication, ServerLimit or BinaryDivision, makes
                ' both methods throw.
                myVerificationStrength = Value
            End Set
        End Property

        ''' <summary>
        ''' 暗号通信方式
        ''' </summary>
        ''' <value></value>
        ''' <returns>暗号通信方式</returns>
        ''' <remarks>暗号通信方式</remarks>
        Public Property EncryptionSetting() As String
            Get
                Return myEncryptionSetting
            End Get
            Set(ByVal Value As String)
                ' Nothing checks that the value is one of the three ENCRYPTIONTYPE constants.
                ' EnableEncryption treats any text other than ENCRYPTIONTYPE_OFF as encryption on,
                ' so an empty string reads as True.
                myEncryptionSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' SSL/TLSポート番号
        ''' </summary>
        ''' <value></value>
        ''' <returns>SSL/TLSポート番号</returns>
        ''' <remarks>SSL/TLSポート番号</remarks>
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal Value As String)
                mySslTslPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' ステータス通知
        ''' </summary>
        ''' <value></value>
        ''' <returns>ステータス通知</returns>
        ''' <remarks>ステータス通知</remarks>
        Public Property StatusNotify() As String
            Get
                Return myStatusNotify
            End Get
            Set(ByVal Value As String)
                myStatusNotify = Value
            End Set
        End Property

        ''' <summary>
        ''' 総カウンター通知
        ''' </summary>
        ''' <value></value>
        ''' <returns>総カウンター通知</returns>
        ''' <remarks>総カウンター通知</remarks>
        Public Property TotalCounterNotify() As String
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal Value As String)
                myTotalCounterNotify = Value
            End Set
        End Property

        ''' <summary>
        ''' MDN要求先のアドレス情報のリクエスト
        ''' </summary>
        ''' <value></value>
        ''' <returns>MDN要求先のアドレス情報のリクエスト</returns>
        ''' <remarks>MDN要求先のアドレス情報のリクエスト</remarks>
        Public Property Mdn() As CMdn
            Get
                Return myMdn
            End Get
            Set(ByVal Value As CMdn)
                myMdn = Value
            End Set
        End Property


        ''' <summary>
        ''' 認証
        ''' </summary>
        ''' <value></value>
        ''' <returns>認証</returns>
        ''' <remarks>認証</remarks>
        <XmlElement(ElementName:="Authentication")> _
        Public Property Authentication() As CMailSendAuthentication
            Get
                ' The XmlElement attribute fixes the element name to Authentication, whatever the
                ' CMailSendAuthentication type is named.
                Return myAuthentication
            End Get
            Set(ByVal Value As CMailSendAuthentication)
                myAuthentication = Value
            End Set
        End Property

        ''' <summary>
        ''' Time Out時間
        ''' </summary>
        ''' <value></value>
        ''' <returns>Time Out時間</returns>
        ''' <remarks>Time Out時間</remarks>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                ' The value is not limited to the SendMode_ constants; any text is stored and
                ' compared as text in Equals.
                myTimeOut = Value
            End Set
        End Property
        ''' <summary>
        ''' サーバ制限値
        ''' </summary>
        ''' <value></value>
        ''' <returns>サーバ制限値</returns>
        ''' <remarks>サーバ制限値</remarks>
        Public Property ServerLimit() As CServerLimit
            Get
                Return myServerLimit
            End Get
            Set(ByVal Value As CServerLimit)
                myServerLimit = Value
            End Set
        End Property
        ''' <summary>
        ''' バイナリ分割
        ''' </summary>
        ''' <value></value>
        ''' <returns>バイナリ分割</returns>
        ''' <remarks>バイナリ分割</remarks>
        Public Property BinaryDivision() As CBinaryDivision
            Get
                Return myBinaryDivision
            End Get
            Set(ByVal Value As CBinaryDivision)
                myBinaryDivision = Value
            End Set
        End Property

        ''' <summary>
        ''' CMailSend クラスのインスタンスを新しく生成します
        ''' </summary>
        ''' <remarks>CMailSend クラスのインスタンスを新しく生成します</remarks>
        Public Sub New()
            ' Enable starts as the literal "False" and the other flags use CStr(False), which
            ' gives the same text. Each Is- view therefore reads False on a fresh instance instead
            ' of throwing on empty text.
            myEnable = "False"
            myScanSending = CStr(False)
            ' Address, port and reply strings start as empty text, not Nothing, so Equals can call
            ' String.Equals on them.
            myServerAddress = ""
            myPortNo = ""
            myFrom = ""
            myReplyTo = ""
            ' The nested objects are created here so that Copy and Equals can dereference them on
            ' any instance this constructor builds.
            myVerificationStrength = New CVerificationStrength
            ' Encryption defaults to Off, so EnableEncryption reads False until EncryptionSetting
            ' is set to another value.
            myEncryptionSetting = ENCRYPTIONTYPE_OFF
            mySslTslPortNo = ""
            myStatusNotify = CStr(False)
            myTotalCounterNotify = CStr(False)
            myMdn = New CMdn
            myAuthentication = New CMailSendAuthentication
            ' The default time-out is SendMode_60sec, the text "60", not a number.
            myTimeOut = SendMode_60sec
            myServerLimit = New CServerLimit
            myBinaryDivision = New CBinaryDivision
        End Sub

        ''' <summary>
        ''' インスタンス内のプロパティの内容で同じ値を持つ CMailSend の新しいインスタンスを作成します
        ''' </summary>
        ''' <returns>新しいインスタンス</returns>
        ''' <remarks>インスタンス内のプロパティの内容で同じ値を持つ CMailSend の新しいインスタンスを作成します</remarks>
        Public Function Copy() As CMailSend
            ' The new instance's constructor already creates nested objects and defaults. The
            ' assignments below overwrite every one of the sixteen fields, so none of those
            ' defaults survive.
            Dim objMailSend As New CMailSend
            With objMailSend
                ' Strings are immutable, so assigning them directly still leaves the source and
                ' the copy independent.
                .Enable = Enable
                .ScanSending = ScanSending
                .ServerAddress = ServerAddress
                .PortNo = PortNo
                .From = From
                .ReplyTo = ReplyTo
                ' Nested settings go through their own Copy, so the result does not hold this
                ' instance's references for these five objects.
                .VerificationStrength = VerificationStrength.Copy
                .EncryptionSetting = EncryptionSetting
                .SslTslPortNo = SslTslPortNo
                .StatusNotify = StatusNotify
                .TotalCounterNotify = TotalCounterNotify
                .Mdn = Mdn.Copy
                .Authentication = Authentication.Copy()
                .TimeOut = TimeOut
                .ServerLimit = ServerLimit.Copy
                .BinaryDivision = BinaryDivision.Copy
            End With
            Return objMailSend
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:同じインスタンス False:異なるインスタンス</returns>
        ''' <remarks>比較</remarks>
        Public Overloads Function Equals(ByVal objInfo As CMailSend) As Boolean
            ' objInfo must not be Nothing, because .Enable dereferences it. This overload is
            ' chosen only for an argument statically typed CMailSend; through an Object reference,
            ' Object.Equals runs instead, and GetHashCode is left as inherited.
            With objInfo
                ' The checks run in field order and return at the first difference. String.Equals
                ' is ordinal, so Enable "True" against "true" ends the comparison here with False.
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If ScanSending.Equals(.ScanSending) = False Then
                    Return False
                End If
                If ServerAddress.Equals(.ServerAddress) = False Then
                    Return False
                End If
                If PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                If From.Equals(.From) = False Then
                    Return False
                End If
                If ReplyTo.Equals(.ReplyTo) = False Then
                    Return False
                End If
                ' Nested settings are compared through their own Equals, so what counts as equal
                ' for them is decided by those classes.
                If VerificationStrength.Equals(.VerificationStrength) = False Then
                    Return False
                End If
                If EncryptionSetting.Equals(.EncryptionSetting) = False Then
                    Return False
                End If
                If SslTslPortNo.Equals(.SslTslPortNo) = False Then
                    Return False
                End If
                If StatusNotify.Equals(.StatusNotify) = False Then
                    Return False
                End If
                If TotalCounterNotify.Equals(.TotalCounterNotify) = False Then
                    Return False
                End If
                If Mdn.Equals(.Mdn) = False Then
                    Return False
                End If
                If Authentication.Equals(.Authentication) = False Then
                    Return False
                End If
                If TimeOut.Equals(.TimeOut) = False Then
                    Return False
                End If
                If ServerLimit.Equals(.ServerLimit) = False Then
                    Return False
                End If
                If BinaryDivision.Equals(.BinaryDivision) = False Then
                    Return False
                End If
            End With
            ' Reached only when all sixteen fields match.
            Return True
        End Function

#Region " IsHogeプロパティ "

        ''' <summary>
        ''' Mail送信の使用拒否
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean

            Get
                ' CBool on a string accepts True or False in any case, and numeric text such as
                ' "1" (True) or "0" (False). Empty or other text throws InvalidCastException.
                Return CBool(Me.myEnable)
            End Get

            Set(ByVal Value As Boolean)
                ' CStr writes exactly "True" or "False". Setting IsEnable on an instance whose
                ' Enable held "true" therefore changes the stored text, and Equals then sees a
                ' difference.
                Me.myEnable = CStr(Value)
            End Set

        End Property

        ''' <summary>
        ''' スキャン to Eメール を許可する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsScanSending() As Boolean
            Get
                ' Follows the same conversion rules as IsEnable, reading the ScanSending text.
                Return CBool(Me.myScanSending)
            End Get
            Set(ByVal Value As Boolean)
                ' The stored text becomes "True" or "False", the same form the constructor uses.
                Me.myScanSending = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' ステータス通知
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsStatusNotify() As Boolean

            Get
                ' Reads the StatusNotify text and throws on anything CBool rejects.
                Return CBool(Me.myStatusNotify)
            End Get

            Set(ByVal Value As Boolean)
                Me.myStatusNotify = CStr(Value)
            End Set

        End Property

        ''' <summary>
        ''' 総カウンター通知
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsTotalCounterNotify() As Boolean

            Get
                ' Reads the TotalCounterNotify text and throws on anything CBool rejects.
                Return CBool(Me.myTotalCounterNotify)
            End Get

            Set(ByVal Value As Boolean)
                Me.myTotalCounterNotify = CStr(Value)
            End Set

        End Property

#End Region

#Region " 暗号通信方式プロパティ群 "
        ''' <summary>
        ''' 暗号通信が有効であるかの判定
        ''' </summary>
        ''' <value></value>
        ''' <returns>有効：True 無効：false</returns>
        ''' <remarks>暗号通信が有効であるかの判定</remarks>
        Public Property EnableEncryption() As Boolean
            Get
                ' Only text equal to ENCRYPTIONTYPE_OFF gives False. UserSslTsl, StartTls, an
                ' empty string or any other text gives True. The property has no XmlIgnore, so
                ' XmlSerializer also writes it as an element.
                If myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' Only False is acted on, and it forces Off. Setting True leaves EncryptionSetting
                ' unchanged, so on a default instance the getter still returns False afterwards;
                ' encryption is switched on only by assigning UserSslTsl or StartTls to
                ' EncryptionSetting. When the serializer reads a false value, this setter likewise
                ' resets EncryptionSetting to Off.
                If Value = False Then
                    myEncryptionSetting = ENCRYPTIONTYPE_OFF
                End If
            End Set

        End Property
#End Region

    End Class

End Namespace
