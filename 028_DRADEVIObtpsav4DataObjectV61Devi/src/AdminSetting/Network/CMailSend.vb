' Holds the e-mail sending settings as a serializable data object. Flags, server, ports,
' addresses, encryption mode and timeout are kept as strings. Verification strength, MDN,
' authentication, server limit and binary division are child objects from the Parameter namespace.
' Copy builds a new instance member by member, taking each child through its own Copy. Equals
' compares the same sixteen members in the same order, so a member added to the class has to be
' added to both methods. The Is* properties and EnableEncryption are Boolean views over the stored
' strings.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports CommonXml = DRADEVIO.bt.psa.v4.DataObjectV61.Common.Util.XmlDataProvider

Namespace AdminSetting.Network
    ''' <summary>
    ''' XmlSerializer uses MailSend as the XML type name. Public read/write properties without
    ''' XmlIgnore are written as elements named after the property, and Authentication is given its
    ''' element name explicitly.
    ''' </summary>
    <XmlType(TypeName:="MailSend")> _
    Public Class CMailSend

        ''' <summary>
        ''' Flags are stored as the text "True" or "False" so they travel through XML as plain
        ''' strings. IsEnable and the other Is* properties convert them with CBool and CStr.
        ''' </summary>
        Private myEnable As String = "False"
        Private myScanSending As String = "False"
        Private myServerAddress As String = ""
        Private myPortNo As String = ""
        Private myFrom As String = ""
        Private myReplyTo As String = ""
        ''' <summary>
        ''' Child objects start as new instances, so the Copy and Equals calls on them do not meet
        ''' Nothing on a freshly constructed object.
        ''' </summary>
        Private myVerificationStrength As New Parameter.CVerificationStrength
        ''' <summary>
        ''' Starts in the Off mode, which makes EnableEncryption read False on a new instance.
        ''' </summary>
        Private myEncryptionSetting As String = CMailSend.ENCRYPTIONTYPE_OFF
        Private mySslTslPortNo As String = ""
        Private myStatusNotify As String = "False"
        Private myTotalCounterNotify As String = "False"
        Private myMdn As New Parameter.CMdn
        Private myAuthentication As New Parameter.CMailSendAuthentication
        ''' <summary>
        ''' Defaults to 60, one of the SendMode_ values from 30 to 300 in 30-second steps. The
        ''' setter does not restrict input to that list.
        ''' </summary>
        Private myTimeOut As String = CMailSend.SendMode_60sec
        Private myServerLimit As New Parameter.CServerLimit
        Private myBinaryDivision As New Parameter.CBinaryDivision

        ''' <summary>
        ''' These are the values EncryptionSetting is compared against. EnableEncryption treats
        ''' anything other than ENCRYPTIONTYPE_OFF as encryption on, so both UserSslTsl and StartTls
        ''' read as True.
        ''' </summary>
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
        Public Const ENCRYPTIONTYPE_OFF As String = "Off"

        ''' <summary>
        ''' タイムアウト時間(秒)<BR/>
        ''' パラメタ<BR/>
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SendMode_30sec As String = "30"
        Public Const SendMode_60sec As String = "60"
        Public Const SendMode_90sec As String = "90"
        Public Const SendMode_120sec As String = "120"
        Public Const SendMode_150sec As String = "150"
        Public Const SendMode_180sec As String = "180"
        Public Const SendMode_210sec As String = "210"
        Public Const SendMode_240sec As String = "240"
        Public Const SendMode_270sec As String = "270"
        Public Const SendMode_300sec As String = "300"

        ''' <summary>
        ''' Eメール送信<BR/>
        ''' 必須
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property ScanSending() As String
            Get
                Return myScanSending
            End Get
            Set(ByVal Value As String)
                myScanSending = Value
            End Set
        End Property

        ''' <summary>
        ''' SMTP送信サーバーアドレス<BR/>
        ''' パラメタ<BR/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' SMTP送信ポート番号<BR/>
        ''' パラメタ<BR/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' 管理者メールアドレス<BR/>
        ''' パラメタ<BR/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' 返信先メールアドレス<BR/>
        ''' パラメタ<BR/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' 検証強度<BR/>
        ''' 必須
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property
        ''' <summary>
        ''' SSL/TLS送信設定<BR/>
        ''' パラメタ<BR/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EncryptionSetting() As String
            Get
                Return myEncryptionSetting
            End Get
            Set(ByVal Value As String)
                myEncryptionSetting = value
            End Set
        End Property

        ''' <summary>
        ''' SSL/TLS送信ポート番号<BR/>
        ''' パラメタ<BR/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal Value As String)
                mySslTslPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' 通知条件 結果通知<BR/>
        ''' 非対応<BR/>
        ''' パラメタ<BR/>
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

        Public Property TotalCounterNotify() As String
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal Value As String)
                myTotalCounterNotify = Value
            End Set
        End Property

        '2008/06/09 追加(↓)
        ''' <summary>
        ''' 初期設定情報通知配信先<BR/>
        ''' 非対応に付き、利用不可<BR/>
        ''' パラメタ<BR/>
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property Mdn() As Parameter.CMdn
            Get
                Return myMdn
            End Get
            Set(ByVal Value As Parameter.CMdn)
                myMdn = Value
            End Set
        End Property

        ''' <summary>
        ''' 送信時のユーザー認証設定<BR/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Authentication")> _
        Public Property Authentication() As Parameter.CMailSendAuthentication
            Get
                Return myAuthentication
            End Get
            Set(ByVal Value As Parameter.CMailSendAuthentication)
                myAuthentication = Value
            End Set
        End Property
        '2008/06/09 追加(↑)

        ''' <summary>
        ''' タイムアウト時間<BR/>
        ''' 必須<BR/>
        ''' IWS:60秒<BR/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' サーバー制限<BR/>
        ''' 非対応<BR/>
        ''' パラメタ<BR/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServerLimit() As Parameter.CServerLimit
            Get
                Return myServerLimit
            End Get
            Set(ByVal Value As Parameter.CServerLimit)
                myServerLimit = Value
            End Set
        End Property
        ''' <summary>
        ''' 2値分割方法<BR/>
        ''' 非対応<BR/>
        ''' パラメタ<BR/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BinaryDivision() As Parameter.CBinaryDivision
            Get
                Return myBinaryDivision
            End Get
            Set(ByVal Value As Parameter.CBinaryDivision)
                myBinaryDivision = Value
            End Set
        End Property

        '===========================================================================
        '== メソッド名   : Copy
        '== 処理概要     : 自クラスのデータを別のインスタンスにコピーする
        '== 返  値       : CMailSend
        '===========================================================================
        Public Function Copy() As CMailSend
            ' String members are assigned directly, which is enough because .NET strings are
            ' immutable. Each child member receives the result of its own Copy rather than this
            ' instance's reference.
            Dim objTarget As New CMailSend

            With objTarget
                '基本設定
                .Enable = Me.Enable
                .ScanSending = Me.ScanSending

                .ServerAddress = Me.ServerAddress

                .PortNo = Me.PortNo
                .From = Me.From
                .ReplyTo = Me.ReplyTo
                ' Copy is called on the child, so a VerificationStrength set to Nothing makes this
                ' line throw NullReferenceException.
                .VerificationStrength = Me.VerificationStrength.Copy

                '暗号化通信設定(SSL/TLS)設定 
                .EncryptionSetting = Me.EncryptionSetting
                .SslTslPortNo = Me.SslTslPortNo

                'IWS非対応
                .StatusNotify = Me.StatusNotify
                '2008/06/02 追加(↓)
                .TotalCounterNotify = Me.TotalCounterNotify
                ' Mdn and every later child follow the same rule: each must be non-Nothing on the
                ' source for Copy to finish.
                .Mdn = Me.Mdn.Copy
                '2008/06/02 追加(↑) --- ここまで

                '送信時のユーザー認証設定 
                .Authentication = Me.Authentication.Copy

                'タイムアウト
                .TimeOut = Me.TimeOut

                'サーバー制限、2値分割方法 2008/05/08 追加
                .ServerLimit = Me.ServerLimit.Copy
                .BinaryDivision = Me.BinaryDivision.Copy
            End With

            Return objTarget
        End Function

        '===========================================================================
        '== メソッド名   : Equals
        '== 処理概要     : 比較する(MyClass 同士)
        '== 引  数       : なし
        '== 返  値       : True:一致 False:不一致
        '== 備  考       : インスタンスがNULL場合、例外を送出する
        '===========================================================================
        Public Overloads Function Equals(ByVal objInfo As CMailSend) As Boolean

            ' The comparison stops at the first differing member. String members use
            ' String.Equals, which is ordinal and case-sensitive, so Enable "True" against "true"
            ' returns False even though CBool reads both as True. This overload is chosen only
            ' when the argument's static type is CMailSend. A call with an Object-typed argument
            ' goes to Object.Equals, which compares references.
            With objInfo

                '基本設定
                If Not (Me.Enable.Equals(.Enable)) = True Then Return False
                If Not (Me.ScanSending.Equals(.ScanSending)) = True Then Return False

                If Not (Me.ServerAddress.Equals(.ServerAddress) = True) Then Return False

                If Not (Me.PortNo.Equals(.PortNo)) = True Then Return False
                If Not (Me.From.Equals(.From)) = True Then Return False
                If Not (Me.ReplyTo.Equals(.ReplyTo)) = True Then Return False
                ' Child members delegate to the Parameter classes' own Equals, so the rules of
                ' those classes decide the result at this step.
                If Not (Me.VerificationStrength.Equals(.VerificationStrength)) = True Then Return False

                '暗号化通信設定(SSL/TLS)設定 
                If Not (Me.EncryptionSetting.Equals(.EncryptionSetting)) = True Then Return False
                If Not (Me.SslTslPortNo.Equals(.SslTslPortNo)) = True Then Return False

                ' Statusの通知(非対応)
                If Not (Me.StatusNotify.Equals(.StatusNotify)) = True Then Return False
                '2008/06/02 追加(↓)
                ' Totalカウンターの通知(非対応)
                If Not (Me.TotalCounterNotify.Equals(.TotalCounterNotify)) = True Then Return False

                ' 初期設定情報通知配信先(非対応)
                If Not (Me.Mdn.Equals(.Mdn)) = True Then Return False
                '2008/06/09 追加(↑) --- ここまで

                '送信時のユーザー認証設定 
                If Not (Me.Authentication.Equals(.Authentication)) = True Then Return False

                'タイムアウト
                If Not (Me.TimeOut.Equals(.TimeOut)) = True Then Return False

                'サーバー制限、2値分割方法 2008/05/08 追加
                If Not (Me.ServerLimit.Equals(.ServerLimit)) = True Then Return False
                If Not (Me.BinaryDivision.Equals(.BinaryDivision)) = True Then Return False
            End With

            ' This is reached only after all sixteen checks have passed.
            Return True
        End Function

        ''' <summary>
        ''' Eメール送信<BR/>
        ''' 必須
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" and "False" in any letter case, and it also accepts numeric
                ' text. An empty string or other text throws InvalidCastException, so storing ""
                ' through Enable breaks this getter.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(True) yields "True", which matches the casing of the defaults. A value such
                ' as "TRUE" stored through the string setter still differs from it in Equals.
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so only the string ScanSending is
        ''' serialized and the data is not written twice.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsScanSending() As Boolean
            Get
                Return CBool(myScanSending)
            End Get
            Set(ByVal Value As Boolean)
                myScanSending = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsStatusNotify() As Boolean
            Get
                Return CBool(myStatusNotify)
            End Get
            Set(ByVal Value As Boolean)
                myStatusNotify = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' This follows the same CBool/CStr rules as IsEnable, applied to TotalCounterNotify.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsTotalCounterNotify() As Boolean
            Get
                Return CBool(myTotalCounterNotify)
            End Get
            Set(ByVal Value As Boolean)
                myTotalCounterNotify = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' There is no XmlIgnore here, so XmlSerializer treats this as a Boolean member alongside
        ''' EncryptionSetting. The getter returns True for any stored value other than "Off",
        ''' including an empty string. Only assigning False changes state. Assigning True keeps the
        ''' current mode, so a caller choosing StartTls or UserSslTsl sets EncryptionSetting
        ''' directly.
        ''' </summary>
        Public Property EnableEncryption() As Boolean
            Get
                '暗号化通信設定
                EnableEncryption = Not (myEncryptionSetting = CMailSend.ENCRYPTIONTYPE_OFF)
            End Get
            Set(ByVal Value As Boolean)
                '暗号化通信(SSL/TLS)利用
                If Value = False Then myEncryptionSetting = CMailSend.ENCRYPTIONTYPE_OFF
            End Set
        End Property

    End Class
End Namespace
