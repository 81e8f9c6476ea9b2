' Holds the outgoing mail settings: enable and scan-sending flags, SMTP server and ports, sender
' and reply addresses, encryption type, notification flags and time-out. It also holds nested
' objects for verification strength, MDN, SMTP authentication, server limits and binary division.
' XmlSerializer stores it under the type name MailSend. The flags are strings holding "True" or
' "False", each with a Boolean view marked XmlIgnore that converts through CBool and CStr.
' EnableEncryption is derived from EncryptionSetting rather than stored. Copy and Equals walk the
' same sixteen properties, copying and comparing nested objects through their own Copy and Equals.
Namespace AdminSetting.Network
    ''' <summary> クラス                </summary>
    <System.Xml.Serialization.XmlType(TypeName:="MailSend")> _
    Public Class CMailSend

#Region " 定数宣言 "
        ''' <summary>
        ''' Values named for EncryptionSetting. Only Off is tested inside this class, by
        ''' EnableEncryption.
        ''' </summary>
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
        Public Const ENCRYPTIONTYPE_OFF As String = "Off"

        ''' <summary>
        ''' Ten time-out values from 30 to 300 seconds in steps of 30, stored as text. TimeOut
        ''' starts at the 60-second value.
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
#End Region

#Region " 変数宣言 "
        ''' <summary>機能のオン/オフ設定</summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Reads Enable through CBool, so Enable must hold text such as "True" or "False"; text
        ''' like "On" makes the getter throw InvalidCastException. The setter writes CStr of the
        ''' Boolean, that is "True" or "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = CStr(value)
            End Set
        End Property
        ''' <summary>スキャン送信の宛先としての使用</summary>
        Private myScanSending As String = CStr(False)
        ''' <summary>
        ''' Same conversion as IsEnable, here over ScanSending, which starts as CStr(False), that is
        ''' "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsScanSending() As Boolean
            Get
                Return CBool(Me.myScanSending)
            End Get
            Set(ByVal value As Boolean)
                Me.myScanSending = CStr(value)
            End Set
        End Property
        ''' <summary>サーバーアドレス</summary>
        Private myServerAddress As String = ""
        ''' <summary>ポート番号</summary>
        Private myPortNo As String = ""
        ''' <summary>送信元</summary>
        Private myFrom As String = ""
        ''' <summary>返信アドレス</summary>
        Private myReplyTo As String = ""
        ''' <summary>検証強度</summary>
        Private myVerificationStrength As New Parameter.CVerificationStrength
        ''' <summary>暗号化タイプ</summary>
        Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF
        ''' <summary>
        ''' Derived from EncryptionSetting: any value other than exactly Off reads as True,
        ''' including an empty string or Nothing. Setting False forces Off, while setting True
        ''' changes nothing, so encryption is turned on only by assigning an encryption type to
        ''' EncryptionSetting directly. Unlike the Is... views this property is not marked
        ''' XmlIgnore, so XmlSerializer also treats it as a public read/write member.
        ''' </summary>
        Public Property EnableEncryption() As Boolean
            Get
                If Me.myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If Not value Then
                    Me.myEncryptionSetting = ENCRYPTIONTYPE_OFF
                End If
            End Set
        End Property
        ''' <summary>SSL/TSLポート番号	</summary>
        Private mySslTslPortNo As String = ""
        ''' <summary>送信状況の自動通知</summary>
        Private myStatusNotify As String = CStr(False)
        ''' <summary>
        ''' Same CBool/CStr conversion, here over StatusNotify, which starts as "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsStatusNotify() As Boolean
            Get
                Return CBool(Me.myStatusNotify)
            End Get
            Set(ByVal value As Boolean)
                Me.myStatusNotify = CStr(value)
            End Set
        End Property
        ''' <summary>総カウンタ制限通知</summary>
        Private myTotalCounterNotify As String = CStr(False)
        ''' <summary>
        ''' Same CBool/CStr conversion, here over TotalCounterNotify, which starts as "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsTotalCounterNotify() As Boolean
            Get
                Return CBool(Me.myTotalCounterNotify)
            End Get
            Set(ByVal value As Boolean)
                Me.myTotalCounterNotify = CStr(value)
            End Set
        End Property
        ''' <summary>Mdn</summary>
        Private myMdn As New Parameter.CMdn
        ''' <summary>SMTP認証</summary>
        Private myAuthentication As New Parameter.CMailSendAuthentication
        ''' <summary>SMTPサーバ応答待ち時間</summary>
        Private myTimeOut As String = SendMode_60sec
        ''' <summary>サーバー制限</summary>
        Private myServerLimit As New Parameter.CServerLimit
        ''' <summary>2値分割送信</summary>
        Private myBinaryDivision As New Parameter.CBinaryDivision

#End Region

#Region "プロパティ"
        ''' <summary>
        ''' Raw text behind IsEnable. Writing anything other than a Boolean literal here makes
        ''' IsEnable throw when it is read.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
        Public Property ScanSending() As String
            Get
                Return Me.myScanSending
            End Get
            Set(ByVal Value As String)
                Me.myScanSending = Value
            End Set
        End Property
        Public Property ServerAddress() As String
            Get
                Return Me.myServerAddress
            End Get
            Set(ByVal Value As String)
                Me.myServerAddress = Value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal Value As String)
                Me.myPortNo = Value
            End Set
        End Property
        Public Property From() As String
            Get
                Return Me.myFrom
            End Get
            Set(ByVal Value As String)
                Me.myFrom = Value
            End Set
        End Property
        Public Property ReplyTo() As String
            Get
                Return Me.myReplyTo
            End Get
            Set(ByVal Value As String)
                Me.myReplyTo = Value
            End Set
        End Property
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return Me.myVerificationStrength
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                Me.myVerificationStrength = Value
            End Set
        End Property
        ''' <summary>
        ''' Any text is stored. EnableEncryption treats every value other than Off as encryption on.
        ''' </summary>
        Public Property EncryptionSetting() As String
            Get
                Return Me.myEncryptionSetting
            End Get
            Set(ByVal Value As String)
                Me.myEncryptionSetting = Value
            End Set
        End Property
        Public Property SslTslPortNo() As String
            Get
                Return Me.mySslTslPortNo
            End Get
            Set(ByVal Value As String)
                Me.mySslTslPortNo = Value
            End Set
        End Property
        Public Property StatusNotify() As String
            Get
                Return Me.myStatusNotify
            End Get
            Set(ByVal Value As String)
                Me.myStatusNotify = Value
            End Set
        End Property
        Public Property TotalCounterNotify() As String
            Get
                Return Me.myTotalCounterNotify
            End Get
            Set(ByVal Value As String)
                Me.myTotalCounterNotify = Value
            End Set
        End Property
        Public Property Mdn() As Parameter.CMdn
            Get
                Return Me.myMdn
            End Get
            Set(ByVal Value As Parameter.CMdn)
                Me.myMdn = Value
            End Set
        End Property
        ''' <summary>
        ''' Serialized under the element name Authentication.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("Authentication")> _
        Public Property Authentication() As Parameter.CMailSendAuthentication
            Get
                Return Me.myAuthentication
            End Get
            Set(ByVal Value As Parameter.CMailSendAuthentication)
                Me.myAuthentication = Value
            End Set
        End Property
        ''' <summary>
        ''' No range check: values outside the ten SendMode constants are stored as given.
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property
        Public Property ServerLimit() As Parameter.CServerLimit
            Get
                Return Me.myServerLimit
            End Get
            Set(ByVal Value As Parameter.CServerLimit)
                Me.myServerLimit = Value
            End Set
        End Property
        Public Property BinaryDivision() As Parameter.CBinaryDivision
            Get
                Return Me.myBinaryDivision
            End Get
            Set(ByVal Value As Parameter.CBinaryDivision)
                Me.myBinaryDivision = Value
            End Set
        End Property

#End Region

#Region "メソッド"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()

        End Sub
        Public Function Copy() As CMailSend
            ' Starts from the constructor defaults, which each assignment below replaces.
            Dim newObj As New CMailSend
            With newObj
                .Enable = Me.Enable
                .ScanSending = Me.ScanSending
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .From = Me.From
                .ReplyTo = Me.ReplyTo
                ' Nested objects are taken through their own Copy rather than shared by reference.
                ' The same holds for Mdn, Authentication, ServerLimit and BinaryDivision.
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

            Return newObj
        End Function

        Public Function Equals(ByVal objInfo As CMailSend) As Boolean
            ' Returns False at the first of the sixteen values that differs. Strings compare
            ' ordinally and case-sensitively, and nested objects compare through their own Equals.
            ' objInfo, and every string and nested object on this instance, must be non-null.
            ' EnableEncryption and the Is... views are not compared separately, since they derive
            ' from the stored strings.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.ScanSending.Equals(.ScanSending) Then Return False
                If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.From.Equals(.From) Then Return False
                If Not Me.ReplyTo.Equals(.ReplyTo) Then Return False
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not Me.EncryptionSetting.Equals(.EncryptionSetting) Then Return False
                If Not Me.SslTslPortNo.Equals(.SslTslPortNo) Then Return False
                If Not Me.StatusNotify.Equals(.StatusNotify) Then Return False
                If Not Me.TotalCounterNotify.Equals(.TotalCounterNotify) Then Return False
                If Not Me.Mdn.Equals(.Mdn) Then Return False
                If Not Me.Authentication.Equals(.Authentication) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.ServerLimit.Equals(.ServerLimit) Then Return False
                If Not Me.BinaryDivision.Equals(.BinaryDivision) Then Return False
            End With
            ' Reached only when all sixteen checks pass.
            Return True
        End Function

#End Region


    End Class

End Namespace
