' Holds SMTP mail-sending settings as strings so XmlSerializer writes them as text, with nested
' parameter objects for certificate verification, MDN, authentication, server capacity limit and
' binary division. The Boolean views (IsEnable and the other Is properties) read and write the
' same fields as the string properties, so both views always show one value. Defaults for the
' encryption, timeout and load-reduction fields come from the public constants, but the setters
' accept any text. Copy builds a new instance field by field and calls Copy on each nested object.
' Equals compares the fields in turn and returns False at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' データクラス SMTP Xml.保存と同じにすると解析不可のため作成。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' Declared    2006/05/18
    ''' </history>
    ''' ----------------------------------------------------------------------------

    <XmlType(TypeName:="MailSend")> _
    Public Class CMailSend

        Public Sub New()
        End Sub

        ''' <summary>暗号化方法</summary>
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"

        ''' <summary>暗号化方法</summary>
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"

        ''' <summary>暗号化方法</summary>
        Public Const ENCRYPTIONTYPE_OFF As String = "Off"

#Region " Member Variables "
        ''' <summary>
        ''' Kept as text. IsEnable converts it with CBool and CStr, so the default "False" reads as
        ''' False, and setting True stores "True".
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' A Boolean value assigned to a String field is converted, so this starts as the text
        ''' "False", like the other flag fields.
        ''' </summary>
        Private myScanSending As String = False
        Private myServerAddress As String = ""
        Private myPortNo As String = ""
        Private myFrom As String = ""
        Private myReplyTo As String = ""
        ''' <summary>
        ''' The nested objects are created with the instance. Copy and Equals can therefore call
        ''' their members unless a setter later assigns Nothing.
        ''' </summary>
        Private myVerificationStrength As New Parameter.CVerificationStrength
        ''' <summary>
        ''' Starts at Off, so EnableEncryption reads False until EncryptionSetting is given another
        ''' value.
        ''' </summary>
        Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF
        Private mySslTslPortNo As String = ""
        Private myStatusNotify As String = False
        Private myTotalCounterNotify As String = False
        Private myMdn As New Parameter.CMdn
        Private myAuthentication As New Parameter.CMailSendAuthentication
        ''' <summary>
        ''' The default timeout is the 60-second constant, the text "60".
        ''' </summary>
        Private myTimeOut As String = SendMode_60sec
        ''' <summary>
        ''' The default load-reduction mode is the binary-division one. The five
        ''' SMTPServerLoadReductionSetting constants are the defined choices.
        ''' </summary>
        Private mySMTPServerLoadReductionSetting As String = SMTPServerLoadReductionSetting_ServerSendAfterBinaryDivision
#End Region

        ''' <summary>
        ''' Each SendMode value is a timeout in seconds written as text, from "30" to "300" in steps
        ''' of 30. TimeOut holds this text.
        ''' </summary>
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

        ''' <summary>SMTP SMTPサーバー負荷軽減設定</summary>
        Public Const SMTPServerLoadReductionSetting_ServerSendAfterBinaryDivision As String = "ServerSendAfterBinaryDivision"
        Public Const SMTPServerLoadReductionSetting_ServerCapacityLimitSendStop As String = "ServerCapacityLimitSendStop"
        Public Const SMTPServerLoadReductionSetting_ServerCapacityLimitDownURL As String = "ServerCapacityLimitDownURL"
        Public Const SMTPServerLoadReductionSetting_ServerAlwaysSendDownURL As String = "ServerAlwaysSendDownURL"
        Public Const SMTPServerLoadReductionSetting_ServerLoadReductionUseNone As String = "ServerLoadReductionUseNone"

        ''' Class名      : CMailSend
        ''' <summary>
        ''' ユーザー環境設定項目のプロパティ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>  
        ''' </history> 
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the stored text, so "False" gives False and "True" gives True. Text
                ' that CBool cannot convert, such as an empty string set through Enable, throws
                ' InvalidCastException here.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean gives "True" or "False". After this setter, Enable therefore
                ' returns one of those two strings.
                myEnable = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' This view and the two below are marked XmlIgnore, like IsEnable, so XmlSerializer writes
        ''' each flag only once, through its string property. They follow the same CBool and CStr
        ''' rules.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsScanSending() As Boolean
            Get
                Return CBool(myScanSending)
            End Get
            Set(ByVal value As Boolean)
                myScanSending = CStr(value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsStatusNotify() As Boolean
            Get
                Return CBool(myStatusNotify)
            End Get
            Set(ByVal value As Boolean)
                myStatusNotify = CStr(value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsTotalCounterNotify() As Boolean
            Get
                Return CBool(myTotalCounterNotify)
            End Get
            Set(ByVal value As Boolean)
                myTotalCounterNotify = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' This is the Boolean view of the encryption method. It is True whenever EncryptionSetting
        ''' holds anything other than ENCRYPTIONTYPE_OFF, for example StartTls or UserSslTsl.
        ''' </summary>
        Public Property EnableEncryption() As Boolean
            Get
                If myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Only False has an effect: it forces the method to Off. Setting True leaves
                ' EncryptionSetting as it is, so the actual method has to be chosen through
                ' EncryptionSetting.
                If Not value Then
                    myEncryptionSetting = ENCRYPTIONTYPE_OFF
                End If
            End Set
        End Property

        ''' <summary>有効・無効属性</summary>
        Public Property Enable() As String
            Get
                ' Returns the raw text. This is the value XmlSerializer writes and the value Copy
                ' and Equals use; IsEnable is the Boolean view of the same field.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>有効・無効属性</summary>
        Public Property ScanSending() As String
            Get
                Return myScanSending
            End Get
            Set(ByVal Value As String)
                myScanSending = Value
            End Set
        End Property

        ''' <summary>SMTPサーバーアドレス</summary>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        ''' <summary>ポート番号属性</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>メールアドレス（管理者設定）</summary>
        Public Property From() As String
            Get
                Return myFrom
            End Get
            Set(ByVal Value As String)
                myFrom = Value
            End Set
        End Property

        ''' <summary>返信用メールアドレス</summary>
        Public Property ReplyTo() As String
            Get
                Return myReplyTo
            End Get
            Set(ByVal Value As String)
                myReplyTo = Value
            End Set
        End Property

        ''' <summary>証明書検証レベル設定</summary>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        ''' <summary>暗号化方法設定</summary>
        Public Property EncryptionSetting() As String
            Get
                ' Any text is accepted. EnableEncryption treats every value except
                ' ENCRYPTIONTYPE_OFF as encryption on.
                Return myEncryptionSetting
            End Get
            Set(ByVal Value As String)
                myEncryptionSetting = Value
            End Set
        End Property

        ''' <summary>使用するポート番号暗号使用時</summary>
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal Value As String)
                mySslTslPortNo = Value
            End Set
        End Property

        ''' <summary>ステータス通知属性</summary>
        Public Property StatusNotify() As String
            Get
                Return myStatusNotify
            End Get
            Set(ByVal Value As String)
                myStatusNotify = Value
            End Set
        End Property

        ''' <summary>総カウンタ通知属性</summary>
        Public Property TotalCounterNotify() As String
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal Value As String)
                myTotalCounterNotify = Value
            End Set
        End Property

        ''' <summary>MDN</summary>
        Public Property Mdn() As Parameter.CMdn
            Get
                Return myMdn
            End Get
            Set(ByVal Value As Parameter.CMdn)
                myMdn = Value
            End Set
        End Property

        ''' <summary>SMTP認証情報</summary>
        <XmlElement(ElementName:="Authentication")> _
        Public Property Authentication() As Parameter.CMailSendAuthentication
            Get
                Return myAuthentication
            End Get
            Set(ByVal Value As Parameter.CMailSendAuthentication)
                myAuthentication = Value
            End Set
        End Property

        ''' <summary>通信タイムアウト</summary>
        Public Property TimeOut() As String
            Get
                ' Holds seconds as text, "60" by default.
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>SMTPサーバー負荷軽減設定</summary>
        Public Property SMTPServerLoadReductionSetting() As String
            Get
                ' Any text is accepted. The five constants above are the defined modes.
                Return mySMTPServerLoadReductionSetting
            End Get
            Set(ByVal Value As String)
                mySMTPServerLoadReductionSetting = Value
            End Set
        End Property

        ''' <summary>サーバー容量制限設定</summary>
        Public Property ServerLimit() As Parameter.CServerLimit
            Get
                ' The backing field is declared after the properties, but its New initializer
                ' still runs at construction, so this is not Nothing on a fresh object.
                Return myServerLimit
            End Get
            Set(ByVal Value As Parameter.CServerLimit)
                myServerLimit = Value
            End Set
        End Property

        ''' <summary>2値分割設定</summary>
        Public Property BinaryDivision() As Parameter.CBinaryDivision
            Get
                Return myBinaryDivision
            End Get
            Set(ByVal Value As Parameter.CBinaryDivision)
                myBinaryDivision = Value
            End Set
        End Property

#Region " Member Variables "
        Private myServerLimit As New Parameter.CServerLimit
        Private myBinaryDivision As New Parameter.CBinaryDivision
#End Region

#Region " 公開メソッド "

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' 複製処理。
        ''' </summary>
        ''' <returns>コピーした新しいオブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' Declared    2006/05/18
        ''' </history>
        ''' ----------------------------------------------------------------------------
        Public Function Copy() As CMailSend
            ' The new instance starts with its own defaults, and every field is then overwritten,
            ' so no default survives into the copy.
            Dim objClone As New CMailSend
            ' Strings are immutable, so sharing one string with the original cannot let a change
            ' to either object reach the other.
            objClone.Enable = Enable
            objClone.ScanSending = ScanSending
            objClone.ServerAddress = ServerAddress
            objClone.PortNo = PortNo
            objClone.From = From
            objClone.ReplyTo = ReplyTo
            ' Calls Copy on the nested object instead of assigning it, so the clone does not hold
            ' the original's VerificationStrength reference. If the property was set to Nothing,
            ' this line throws.
            objClone.VerificationStrength = VerificationStrength.Copy()
            objClone.EncryptionSetting = EncryptionSetting
            objClone.SslTslPortNo = SslTslPortNo
            objClone.StatusNotify = StatusNotify
            objClone.TotalCounterNotify = TotalCounterNotify
            objClone.Mdn = Mdn.Copy()
            objClone.Authentication = Authentication.Copy()
            objClone.TimeOut = TimeOut
            objClone.SMTPServerLoadReductionSetting = SMTPServerLoadReductionSetting
            ' ServerLimit and BinaryDivision are copied the same way, through their own Copy.
            objClone.ServerLimit = ServerLimit.Copy()
            objClone.BinaryDivision = BinaryDivision.Copy()
            Return objClone
        End Function

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' 比較処理。
        ''' </summary>
        ''' <returns>True：等しい False:等しくない</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' Declared    2006/05/18
        ''' </history>
        ''' ----------------------------------------------------------------------------
        ''' <param name="objInfo">比較対象</param>
        Public Function Equals(ByVal objInfo As CMailSend) As Boolean
            ' A Nothing argument throws NullReferenceException at the first member access below,
            ' because With does not check for Nothing.
            With objInfo
                ' String.Equals is ordinal. "True" and "true" therefore differ here, even though
                ' IsEnable reads both as True.
                If Not Enable.Equals(.Enable) Then Return False
                If Not ScanSending.Equals(.ScanSending) Then Return False
                If Not ServerAddress.Equals(.ServerAddress) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                If Not From.Equals(.From) Then Return False
                If Not ReplyTo.Equals(.ReplyTo) Then Return False
                ' Each nested object is compared through its own Equals method.
                If Not VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not EncryptionSetting.Equals(.EncryptionSetting) Then Return False
                If Not SslTslPortNo.Equals(.SslTslPortNo) Then Return False
                If Not StatusNotify.Equals(.StatusNotify) Then Return False
                If Not TotalCounterNotify.Equals(.TotalCounterNotify) Then Return False
                If Not Mdn.Equals(.Mdn) Then Return False
                If Not Authentication.Equals(.Authentication) Then Return False
                If Not TimeOut.Equals(.TimeOut) Then Return False
                If Not SMTPServerLoadReductionSetting.Equals(.SMTPServerLoadReductionSetting) Then Return False
                If Not ServerLimit.Equals(.ServerLimit) Then Return False
                If Not BinaryDivision.Equals(.BinaryDivision) Then Return False
            End With
            ' Reached only when all seventeen compared fields match.
            Return True
        End Function

#End Region

    End Class
End Namespace
