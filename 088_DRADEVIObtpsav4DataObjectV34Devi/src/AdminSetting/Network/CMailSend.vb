' Holds the device's mail-sending settings as an XML-serializable object. Scalar settings are all
' kept as strings, and nested parameter objects carry the MDN, authentication, server limit and
' binary division settings. Boolean-like settings are stored as "True"/"False" text; the Is*
' properties convert them with CBool and CStr, and XmlIgnore keeps those views out of the XML.
' Copy builds a new instance field by field, calling Copy on each nested object, and Equals
' compares the same fields in the same order, stopping at the first difference. EnableEncryption
' gives an on/off view derived from EncryptionSetting, which holds one of the ENCRYPTIONTYPE
' constants.
Imports System
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    ' DataObjectV34.Device.AdminSetting.Network.CMailSend
    ' 説明 : メール送信
    '       
    ' 備考 : 
    '       
    ' 履歴 : 2009.10.02
    '       
    <XmlType(TypeName:="MailSend")> _
    Public Class CMailSend

#Region "<< Define >>"
        ' メール送信機能を使用する（valueは取得した値をそのまま入れる。）
        Private myEnable As String = Boolean.FalseString
        ' スキャン以外の送信を制限する
        Private myScanSending As String = Boolean.FalseString
        ' サーバーアドレス
        Private myServerAddress As String = ""
        ' ポート番号
        Private myPortNo As String = ""
        ' 送信者のメールアドレス
        Private myFrom As String = ""
        ' 通知先のメールアドレス
        Private myReplyTo As String = ""
        ' 暗号化方式
        Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF
        ' SSL/TLS用ポート番号
        Private mySslTslPortNo As String = ""
        ' セキュリティエラーを通知する
        Private myStatusNotify As String = Boolean.FalseString
        ' 総カウンタを通知する
        Private myTotalCounterNotify As String = Boolean.FalseString

#End Region

        ''' <summary>
        ''' The nested objects are created at construction, so Copy and Equals can call into them
        ''' without a null check. Assigning Nothing through one of their properties makes those
        ''' calls throw NullReferenceException.
        ''' </summary>
        Private myMdn As New Parameter.CMdn
        ''' <summary>
        ''' Authentication settings are owned by this object like the other nested parts, and Copy
        ''' takes them from their own Copy method.
        ''' </summary>
        Private myAuthentication As New Parameter.CMailSendAuthentication
        ' タイムアウト
        Private myTimeOut As String = SendMode_60sec
        ''' <summary>
        ''' Server limit and binary division settings follow the same pattern: created here,
        ''' duplicated through their own Copy and compared through their own Equals.
        ''' </summary>
        Private myServerLimit As New Parameter.CServerLimit
        Private myBinaryDivision As New Parameter.CBinaryDivision
        ' 暗号化方式
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
        ''' <summary>
        ''' This is the default for EncryptionSetting and the only value EnableEncryption reads as
        ''' False. Any other text, including an empty string or an unknown value, reads as True.
        ''' </summary>
        Public Const ENCRYPTIONTYPE_OFF As String = "Off"
        ' タイムアウト SendMode_30sec
        Public Const SendMode_30sec As String = "30"
        ' タイムアウト SendMode_60sec
        Public Const SendMode_60sec As String = "60"
        ' タイムアウト SendMode_90sec
        Public Const SendMode_90sec As String = "90"
        ' タイムアウト SendMode_120sec
        Public Const SendMode_120sec As String = "120"
        ' タイムアウト SendMode_150sec
        Public Const SendMode_150sec As String = "150"
        ' タイムアウト SendMode_180sec
        Public Const SendMode_180sec As String = "180"
        ' タイムアウト SendMode_210sec
        Public Const SendMode_210sec As String = "210"
        ' タイムアウト SendMode_240sec
        Public Const SendMode_240sec As String = "240"
        ' タイムアウト SendMode_270sec
        Public Const SendMode_270sec As String = "270"
        ' タイムアウト SendMode_300sec
        Public Const SendMode_300sec As String = "300"
        ' メール送信機能を使用する
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                ' The value is stored as given, with no check. IsEnable later parses it with
                ' CBool, so text that is neither a Boolean literal nor a number makes IsEnable
                ' throw InvalidCastException.
                myEnable = Value
            End Set
        End Property
        ' スキャン以外の送信を制限する
        Public Property ScanSending() As String
            Get
                Return myScanSending
            End Get
            Set(ByVal Value As String)
                myScanSending = Value
            End Set
        End Property
        ' サーバーアドレス
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        ' ポート番号
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        ' 送信者のメールアドレス
        Public Property From() As String
            Get
                Return myFrom
            End Get
            Set(ByVal Value As String)
                myFrom = Value
            End Set
        End Property
        ' 通知先のメールアドレス
        Public Property ReplyTo() As String
            Get
                Return myReplyTo
            End Get
            Set(ByVal Value As String)
                myReplyTo = Value
            End Set
        End Property
        ' 暗号化方式
        Public Property EncryptionSetting() As String
            Get
                Return myEncryptionSetting
            End Get
            Set(ByVal Value As String)
                myEncryptionSetting = Value
            End Set
        End Property
        ' SSL/TLS用ポート番号
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal Value As String)
                mySslTslPortNo = Value
            End Set
        End Property
        ' セキュリティエラーを通知する
        Public Property StatusNotify() As String
            Get
                Return myStatusNotify
            End Get
            Set(ByVal Value As String)
                myStatusNotify = Value
            End Set
        End Property
        ' 総カウンタを通知する
        Public Property TotalCounterNotify() As String
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal Value As String)
                myTotalCounterNotify = Value
            End Set
        End Property
        Public Property Mdn() As Parameter.CMdn
            Get
                Return myMdn
            End Get
            Set(ByVal Value As Parameter.CMdn)
                myMdn = Value
            End Set
        End Property
        ''' <summary>
        ''' XmlElement fixes the XML element name to Authentication, whatever the property's type is
        ''' named.
        ''' </summary>
        <XmlElement(ElementName:="Authentication")> _
        Public Property Authentication() As Parameter.CMailSendAuthentication
            Get
                Return myAuthentication
            End Get
            Set(ByVal Value As Parameter.CMailSendAuthentication)
                myAuthentication = Value
            End Set
        End Property
        ' タイムアウト
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                ' Any string is accepted. The SendMode_ constants give ten values from 30 to 300
                ' in steps of 30, and 60 is the default.
                myTimeOut = Value
            End Set
        End Property
        Public Property ServerLimit() As Parameter.CServerLimit
            Get
                Return myServerLimit
            End Get
            Set(ByVal Value As Parameter.CServerLimit)
                myServerLimit = Value
            End Set
        End Property
        Public Property BinaryDivision() As Parameter.CBinaryDivision
            Get
                Return myBinaryDivision
            End Get
            Set(ByVal Value As Parameter.CBinaryDivision)
                myBinaryDivision = Value
            End Set
        End Property
#Region "Function"

        ''' <summary>メール送信情報をコピーします</summary>
        ''' <returns>コピーしたメール送信情報</returns>
        Public Function Copy() As CMailSend

            ' Starts from a fresh instance whose defaults are then overwritten, so every setting
            ' assigned below ends up equal to this object's.
            Dim work As New CMailSend

            With work
                ' String settings are assigned directly; .NET strings are immutable, so sharing
                ' the reference cannot let one object's change show in the other.
                .Enable = Enable
                .ScanSending = ScanSending
                .ServerAddress = ServerAddress
                .PortNo = PortNo
                .From = From
                .ReplyTo = ReplyTo
                .EncryptionSetting = EncryptionSetting
                .SslTslPortNo = SslTslPortNo
                .StatusNotify = StatusNotify
                .TotalCounterNotify = TotalCounterNotify
                ' Nested objects are taken from their own Copy rather than by assigning the
                ' reference. TimeOut, a plain string, sits between them in the same order as the
                ' field list.
                .Mdn = Mdn.Copy()
                .Authentication = Authentication.Copy()
                .TimeOut = TimeOut
                .ServerLimit = ServerLimit.Copy()
                .BinaryDivision = BinaryDivision.Copy()
            End With

            Return work

        End Function
        ''' <summary>
        ''' メール送信情報の比較
        ''' </summary>
        ''' <param name="objInfo">比較するメール送信情報</param>
        ''' <returns>True:一致,False:不一致</returns>
        Public Function [Equals](ByVal objInfo As CMailSend) As Boolean

            ' This is an overload taking CMailSend, so calls typed as Object still use the
            ' inherited Object.Equals. objInfo must not be Nothing, and this object's string
            ' properties must not be Nothing, because each check calls Equals on them; a Nothing
            ' value on objInfo's side simply compares unequal.
            With objInfo
                ' メール送信機能を使用する
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                ' スキャン以外の送信を制限する
                If Not ScanSending.Equals(.ScanSending) Then
                    Return False
                End If
                ' サーバーアドレス
                If Not ServerAddress.Equals(.ServerAddress) Then
                    Return False
                End If
                ' ポート番号
                If Not PortNo.Equals(.PortNo) Then
                    Return False
                End If
                ' 送信者のメールアドレス
                If Not From.Equals(.From) Then
                    Return False
                End If
                ' 通知先のメールアドレス
                If Not ReplyTo.Equals(.ReplyTo) Then
                    Return False
                End If
                ' 暗号化方式
                If Not EncryptionSetting.Equals(.EncryptionSetting) Then
                    Return False
                End If
                ' SSL/TLS用ポート番号
                If Not SslTslPortNo.Equals(.SslTslPortNo) Then
                    Return False
                End If
                ' セキュリティエラーを通知する
                If Not StatusNotify.Equals(.StatusNotify) Then
                    Return False
                End If
                ' 総カウンタを通知する
                If Not TotalCounterNotify.Equals(.TotalCounterNotify) Then
                    Return False
                End If
                ' Nested settings are compared through their own Equals; which overload runs and
                ' what it checks are decided by those classes.
                If Not Mdn.Equals(.Mdn) Then
                    Return False
                End If
                If Not Authentication.Equals(.Authentication) Then
                    Return False
                End If
                ' TimeOut is checked after Mdn and Authentication, matching the order in Copy. The
                ' order only affects which difference is found first, not the result.
                If Not TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                If Not ServerLimit.Equals(.ServerLimit) Then
                    Return False
                End If
                If Not BinaryDivision.Equals(.BinaryDivision) Then
                    Return False
                End If
            End With

            ' This line is reached only when all fifteen checks above have matched.
            Return True

        End Function
#End Region


        '-----------------------------------------------------------------------------------------------------------------
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True"/"False" in any letter case, as well as numeric text. An
                ' empty string or other text throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr on a Boolean gives "True" or "False", the same text as Boolean.TrueString
                ' and FalseString, so a value written here compares equal in Equals to the
                ' default.
                myEnable = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' IsScanSending uses the same pattern as IsEnable, and so do IsStatusNotify and
        ''' IsTotalCounterNotify below. Each is marked XmlIgnore, so only the string form reaches
        ''' the XML.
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
        ''' This property has no field of its own. For example, "StartTls" gives True and "Off"
        ''' gives False. It has no XmlIgnore, so XmlSerializer also writes and reads it as an
        ''' element.
        ''' </summary>
        Public Property EnableEncryption() As Boolean
            Get
                If Me.EncryptionSetting = ENCRYPTIONTYPE_OFF Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                ' Setting False forces EncryptionSetting to Off, but setting True changes nothing.
                ' A caller turning encryption on must also assign EncryptionSetting to UserSslTsl
                ' or StartTls.
                If Not Value Then
                    Me.EncryptionSetting = ENCRYPTIONTYPE_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
