' Holds a device's outgoing-mail configuration as a plain object that XmlSerializer reads and
' writes under the type name MailSend. The configuration covers the server, ports, sender
' addresses, encryption mode, timeout and load-reduction mode, plus five nested parameter objects.
' Every scalar is kept as a String, so the XML carries the exact text. On/off flags hold "True" or
' "False", and enumerated settings hold one of the public constant strings; no setter validates
' its value. The XmlIgnore Is* properties and EnableEncryption give Boolean views over those same
' fields. Copy and Equals walk the same seventeen properties, so a new setting must be added to
' both lists.
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' メール送信
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="MailSend")> _
Public Class CMailSend

        'Enable
        Private myEnable As String = CType(False, String)

        'スキャン受信
        Private myScanSending As String = CType(False, String)

        'サーバーアドレス
        Private myServerAddress As String = ""

        'ポート番号
        Private myPortNo As String = ""

        'From
        Private myFrom As String = ""

        'Reply To
        Private myReplyTo As String = ""


        '検証強度設定
        Private myVerificationStrength As New Parameter.CVerificationStrength()

        '暗号化設定
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
        Public Const ENCRYPTIONTYPE_OFF As String = "Off"
        ''' <summary>
        ''' Holds one of the three ENCRYPTIONTYPE_* strings and starts at Off. The EncryptionSetting
        ''' setter and XML reading store any text unchanged, and EnableEncryption treats every value
        ''' except Off as encrypted.
        ''' </summary>
        Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF

        '暗号化時のポート番号
        Private mySslTslPortNo As String = ""

        'ステータス通知
        Private myStatusNotify As String = CType(False, String)

        'トータルカウンタ通知
        Private myTotalCounterNotify As String = CType(False, String)

        'MDN
        Private myMdn As New Parameter.CMdn()

        '認証設定
        Private myAuthentication As New Parameter.CMailSendAuthentication()

        'Time Out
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
        ''' Timeout in seconds, stored as text. The SendMode_* constants run from "30" to "300" in
        ''' steps of 30, and "60" is the default. The setter does not restrict the value to those
        ''' ten strings.
        ''' </summary>
        Private myTimeOut As String = SendMode_60sec

        'SMTPサーバ負荷軽減
        Public Const SMTPServerLoadReductionSetting_ServerSendAfterBinaryDivision As String = "ServerSendAfterBinaryDivision"
        Public Const SMTPServerLoadReductionSetting_ServerCapacityLimitSendStop As String = "ServerCapacityLimitSendStop"
        Public Const SMTPServerLoadReductionSetting_ServerCapacityLimitDownURL As String = "ServerCapacityLimitDownURL"
        Public Const SMTPServerLoadReductionSetting_ServerAlwaysSendDownURL As String = "ServerAlwaysSendDownURL"
        Public Const SMTPServerLoadReductionSetting_ServerLoadReductionUseNone As String = "ServerLoadReductionUseNone"
        ''' <summary>
        ''' One of the five SMTPServerLoadReductionSetting_* strings, starting at
        ''' ServerSendAfterBinaryDivision. ServerLimit and BinaryDivision are stored, copied and
        ''' compared whatever mode is chosen here.
        ''' </summary>
        Private mySMTPServerLoadReductionSetting As String = SMTPServerLoadReductionSetting_ServerSendAfterBinaryDivision

        'サーバー負荷軽減設定
        Private myServerLimit As New Parameter.CServerLimit()

        '2値分割設定
        Private myBinaryDivision As New Parameter.CBinaryDivision()

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                ' Returns the raw flag text, which is "False" by default because CType(False,
                ' String) yields that string. IsEnable parses the same field.
                Return myEnable
            End Get
            Set(ByVal value As String)
                ' Stores the text unchecked. If the value is something VB cannot convert to
                ' Boolean, such as "" or "Yes", IsEnable throws InvalidCastException when it is
                ' next read.
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' スキャン受信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScanSending() As String
            Get
                Return myScanSending
            End Get
            Set(ByVal value As String)
                myScanSending = value
            End Set
        End Property

        ''' <summary>
        ''' サーバーアドレス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        ''' <summary>
        ''' ポート番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' From
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property From() As String
            Get
                Return myFrom
            End Get
            Set(ByVal value As String)
                myFrom = value
            End Set
        End Property

        ''' <summary>
        ''' Reply To
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReplyTo() As String
            Get
                Return myReplyTo
            End Get
            Set(ByVal value As String)
                myReplyTo = value
            End Set
        End Property

        ''' <summary>
        '''検証強度設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                ' Returns the held instance itself, so a caller that edits the result changes this
                ' object and everything that shares it.
                Return myVerificationStrength
            End Get
            Set(ByVal value As Parameter.CVerificationStrength)
                ' Replaces the reference outright. If Nothing is assigned here, Copy and Equals
                ' throw NullReferenceException when they call members on it.
                myVerificationStrength = value
            End Set
        End Property

        ''' <summary>
        ''' 暗号化設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EncryptionSetting() As String
            Get
                Return myEncryptionSetting
            End Get
            Set(ByVal value As String)
                ' Accepts any string. Only the exact ENCRYPTIONTYPE_* values are meaningful to
                ' EnableEncryption's comparison with Off.
                myEncryptionSetting = value
            End Set
        End Property

        ''' <summary>
        ''' SSL/TSLポート番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal value As String)
                ' Kept separately from PortNo. Both ports are copied and compared, whichever
                ' encryption mode is active.
                mySslTslPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' ステータス通知
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property StatusNotify() As String
            Get
                Return myStatusNotify
            End Get
            Set(ByVal value As String)
                myStatusNotify = value
            End Set
        End Property

        ''' <summary>
        ''' トータルカウンタ通知
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TotalCounterNotify() As String
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal value As String)
                myTotalCounterNotify = value
            End Set
        End Property

        ''' <summary>
        ''' MDN
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Mdn() As Parameter.CMdn
            Get
                Return myMdn
            End Get
            Set(ByVal value As Parameter.CMdn)
                myMdn = value
            End Set
        End Property

        ''' <summary>
        ''' 認証設定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Authentication")> _
        Public Property Authentication() As Parameter.CMailSendAuthentication
            Get
                Return myAuthentication
            End Get
            Set(ByVal value As Parameter.CMailSendAuthentication)
                myAuthentication = value
            End Set
        End Property

        ''' <summary>
        ''' Time Out
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' SMTPサーバ負荷軽減
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SMTPServerLoadReductionSetting() As String
            Get
                Return mySMTPServerLoadReductionSetting
            End Get
            Set(ByVal value As String)
                mySMTPServerLoadReductionSetting = value
            End Set
        End Property

        ''' <summary>
        ''' サーバー負荷軽減設定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServerLimit() As Parameter.CServerLimit
            Get
                Return myServerLimit
            End Get
            Set(ByVal value As Parameter.CServerLimit)
                myServerLimit = value
            End Set
        End Property

        ''' <summary>
        ''' 2値分割設定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BinaryDivision() As Parameter.CBinaryDivision
            Get
                Return myBinaryDivision
            End Get
            Set(ByVal value As Parameter.CBinaryDivision)
                myBinaryDivision = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        '''<summary>
        '''  Create a copy of self.
        '''</summary>
        Public Function Copy() As CMailSend
            ' Builds a fresh instance and fills it through the public setters. Strings are
            ' immutable, so assigning them is enough. Each nested parameter object is passed
            ' through its own Copy instead of having its reference assigned. A nested property
            ' that is Nothing makes this throw NullReferenceException.
            Dim objInfo As CMailSend = New CMailSend()
            With objInfo
                .Enable = Enable
                .ScanSending = ScanSending
                .ServerAddress = ServerAddress
                .PortNo = PortNo
                .From = From
                .ReplyTo = ReplyTo
                .VerificationStrength = VerificationStrength.Copy()
                .EncryptionSetting = EncryptionSetting
                .SslTslPortNo = SslTslPortNo
                .StatusNotify = StatusNotify
                .TotalCounterNotify = TotalCounterNotify
                .Mdn = Mdn.Copy()
                .Authentication = Authentication.Copy()
                .TimeOut = TimeOut
                .SMTPServerLoadReductionSetting = SMTPServerLoadReductionSetting
                .ServerLimit = ServerLimit.Copy()
                .BinaryDivision = BinaryDivision.Copy()
            End With
            ' Returns the new instance; nothing on the source is modified.
            Return objInfo
        End Function

        '''<summary>
        '''  Determines whether the specified CMailSend instances are considered equal.
        '''</summary>
        Public Overloads Function Equals(ByVal objInfo As CMailSend) As Boolean
            ' Compares field by field and returns False at the first mismatch. Strings use
            ' String.Equals, which is ordinal and case-sensitive, so "false" and "False" differ
            ' even though IsEnable reads both as False. Nested objects defer to their own Equals.
            ' A Nothing argument, or a Nothing field on this side, throws NullReferenceException
            ' instead of returning False. This is an Overloads with a CMailSend parameter, so
            ' calls typed as Object still reach Object.Equals.
            With objInfo
                If Not (Enable.Equals(.Enable)) Then Return False
                If Not (ScanSending.Equals(.ScanSending)) Then Return False
                If Not (ServerAddress.Equals(.ServerAddress)) Then Return False
                If Not (PortNo.Equals(.PortNo)) Then Return False
                If Not (From.Equals(.From)) Then Return False
                If Not (ReplyTo.Equals(.ReplyTo)) Then Return False
                If Not (VerificationStrength.Equals(.VerificationStrength)) Then Return False
                If Not (EncryptionSetting.Equals(.EncryptionSetting)) Then Return False
                If Not (SslTslPortNo.Equals(.SslTslPortNo)) Then Return False
                If Not (StatusNotify.Equals(.StatusNotify)) Then Return False
                If Not (TotalCounterNotify.Equals(.TotalCounterNotify)) Then Return False
                If Not (Mdn.Equals(.Mdn)) Then Return False
                If Not (Authentication.Equals(.Authentication)) Then Return False
                If Not (TimeOut.Equals(.TimeOut)) Then Return False
                If Not (SMTPServerLoadReductionSetting.Equals(.SMTPServerLoadReductionSetting)) Then Return False
                If Not (ServerLimit.Equals(.ServerLimit)) Then Return False
                If Not (BinaryDivision.Equals(.BinaryDivision)) Then Return False
            End With
            ' Reached only when all seventeen comparisons match.
            Return True
        End Function

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CType from String uses VB's Boolean conversion. "True" or "False" in any letter
                ' case converts, and numeric text converts too, with 0 giving False and any other
                ' number giving True. An empty string or other text throws InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' CType(Boolean, String) writes "True" or "False", so a value set here reads back
                ' unchanged through both Enable and IsEnable.
                myEnable = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' スキャン受信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsScanSending() As Boolean
            Get
                ' Same conversion as IsEnable, applied to the scan flag, whose default is "False".
                Return CType(myScanSending, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", which keeps ScanSending parseable.
                myScanSending = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' ステータス通知
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsStatusNotify() As Boolean
            Get
                ' Same conversion as IsEnable. Text that cannot convert makes this getter throw.
                Return CType(myStatusNotify, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False" into the status-notify field.
                myStatusNotify = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' トータルカウンタ通知
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsTotalCounterNotify() As Boolean
            Get
                ' Same conversion as IsEnable, applied to the total-counter flag.
                Return CType(myTotalCounterNotify, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", so TotalCounterNotify and this property stay
                ' consistent.
                myTotalCounterNotify = CType(value, String)
            End Set
        End Property
        ''' <summary>
        ''' A Boolean view of the encryption mode that can only force it to Off. It carries no
        ''' XmlIgnore, unlike the Is* properties, so XmlSerializer writes it as an element too and
        ''' calls its setter when reading.
        ''' </summary>
        Public Property EnableEncryption() As Boolean
            Get
                ' Only a value equal to Off reads as False. Nothing and "" are equal to each other
                ' under VB string comparison but not to Off, so both read as encrypted.
                If myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' True leaves the stored mode untouched. For example, "StartTls" stays StartTls,
                ' while "Off" stays Off and the getter still returns False. To turn encryption on,
                ' assign UserSslTsl or StartTls through EncryptionSetting.
                If Not value Then
                    ' False always overwrites whatever mode was stored, so the previous type is
                    ' lost.
                    myEncryptionSetting = ENCRYPTIONTYPE_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
