' Holds the mail-send settings as text fields plus five nested setting objects, serialized under
' the XML type name MailSend. Flag fields store the literal text "True" or "False", and the Is*
' properties convert it with CBool and CStr. Encryption is a three-way text choice, and
' EnableEncryption reads it as on or off. Copy duplicates each nested object through its own Copy,
' and Equals compares all fields in order. A new field must be added to both methods to take part
' in copying and comparison.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <Xml.Serialization.XmlType(TypeName:="MailSend")> _
    Public Class CMailSend

        '外部のパラメーター群
        Private myEnable As String = "False"
        ''' <summary>
        ''' ScanSending, StatusNotify and TotalCounterNotify are String fields initialised from the
        ''' Boolean False. Implicit conversion stores that as "False", the same text CStr writes in
        ''' their Is* setters.
        ''' </summary>
        Private myScanSending As String = False
        Private myServerAddress As String = ""
        Private myPortNo As String = ""
        Private myFrom As String = ""
        Private myReplyTo As String = ""
        Private myVerificationStrength As New CVerificationStrength
        ''' <summary>
        ''' Encryption defaults to "Off" and, further down, the timeout to "60". Both constants are
        ''' declared lower in the class, which VB allows.
        ''' </summary>
        Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF
        Private mySslTslPortNo As String = ""
        Private myStatusNotify As String = False
        Private myTotalCounterNotify As String = False
        Private myMdn As New CMdn
        Private myAuthentication As New CMailSendAuthentication
        Private myTimeOut As String = SendMode_60sec
        Private myServerLimit As New CServerLimit
        Private myBinaryDivision As New CBinaryDivision


        ''' <summary>
        ''' Left empty because all defaults come from the field initializers. XmlSerializer needs
        ''' this public parameterless constructor to create an instance before it sets properties.
        ''' </summary>
        Public Sub New()
        End Sub

        'externalの機能のプロパティ定義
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

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Public Property From() As String
            Get
                Return myFrom
            End Get
            Set(ByVal Value As String)
                myFrom = Value
            End Set
        End Property

        Public Property ReplyTo() As String
            Get
                Return myReplyTo
            End Get
            Set(ByVal Value As String)
                myReplyTo = Value
            End Set
        End Property
        ''' <summary>証明書の検証設定</summary>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        ''' <summary>通信暗号化</summary>
        Public Property EncryptionSetting() As String
            Get
                Return myEncryptionSetting
            End Get
            Set(ByVal Value As String)
                myEncryptionSetting = Value
            End Set
        End Property

        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal Value As String)
                mySslTslPortNo = Value
            End Set
        End Property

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
        ''' <summary>MDN認証設定</summary>
        Public Property Mdn() As CMdn
            Get
                Return myMdn
            End Get
            Set(ByVal Value As CMdn)
                myMdn = Value
            End Set
        End Property
        ''' <summary>SMTP認証設定</summary>
        <Xml.Serialization.XmlElement(ElementName:="Authentication")> _
        Public Property Authentication() As CMailSendAuthentication
            Get
                Return myAuthentication
            End Get
            Set(ByVal Value As CMailSendAuthentication)
                myAuthentication = Value
            End Set
        End Property
        ''' <summary>タイムアウト</summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        Public Property ServerLimit() As CServerLimit
            Get
                Return myServerLimit
            End Get
            Set(ByVal Value As CServerLimit)
                myServerLimit = Value
            End Set
        End Property

        ''' <summary>二原分割設定</summary>
        Public Property BinaryDivision() As CBinaryDivision
            Get
                Return myBinaryDivision
            End Get
            Set(ByVal Value As CBinaryDivision)
                myBinaryDivision = Value
            End Set
        End Property

        ''' <summary>
        ''' Strings are copied by assignment. VerificationStrength, Mdn, Authentication, ServerLimit
        ''' and BinaryDivision are each duplicated through their own Copy, so the result does not
        ''' share them with the source.
        ''' </summary>
        Public Function Copy() As CMailSend
            Dim newObj As New CMailSend

            With newObj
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

            Return newObj
        End Function
        ''' <summary>
        ''' Overloads, so only calls typed with CMailSend reach it. Each text field is compared
        ''' ordinally and case-sensitively, nested objects through their own Equals, and the first
        ''' mismatch returns False. Flags are compared as text, not as the Boolean the Is*
        ''' properties derive from them. A Nothing argument or field throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailSend) As Boolean
            With objInfo
                If (Me.Enable.Equals(.Enable) = False) Then Return False
                If (Me.ScanSending.Equals(.ScanSending) = False) Then Return False
                If (Me.ServerAddress.Equals(.ServerAddress) = False) Then Return False
                If (Me.PortNo.Equals(.PortNo) = False) Then Return False
                If (Me.From.Equals(.From) = False) Then Return False
                If (Me.ReplyTo.Equals(.ReplyTo) = False) Then Return False
                If (Me.VerificationStrength.Equals(.VerificationStrength) = False) Then Return False
                If (Me.EncryptionSetting.Equals(.EncryptionSetting) = False) Then Return False
                If (Me.SslTslPortNo.Equals(.SslTslPortNo) = False) Then Return False
                If (Me.StatusNotify.Equals(.StatusNotify) = False) Then Return False
                If (Me.TotalCounterNotify.Equals(.TotalCounterNotify) = False) Then Return False
                If (Me.Mdn.Equals(.Mdn) = False) Then Return False
                If (Me.Authentication.Equals(.Authentication) = False) Then Return False
                If (Me.TimeOut.Equals(.TimeOut) = False) Then Return False
                If (Me.ServerLimit.Equals(.ServerLimit) = False) Then Return False
                If (Me.BinaryDivision.Equals(.BinaryDivision) = False) Then Return False
            End With
            Return True
        End Function
        ''' <summary>
        ''' The three EncryptionSetting values. EnableEncryption treats any value other than exactly
        ''' "Off" as encryption on.
        ''' </summary>
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
        Public Const ENCRYPTIONTYPE_OFF As String = "Off"

        ''' <summary>
        ''' Timeout choices in seconds as text, from 30 to 300 in steps of 30. The TimeOut setter
        ''' stores any text without checking it against this list.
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

        ''' <summary>
        ''' Applies CBool to the stored text: "True" and "False" convert directly, and empty text
        ''' throws InvalidCastException. The setter stores CStr of the Boolean, "True" or "False".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Same CBool and CStr conversion as IsEnable, over the ScanSending text.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsScanSending() As Boolean
            Get
                Return CBool(myScanSending)
            End Get
            Set(ByVal Value As Boolean)
                myScanSending = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as IsEnable, over the StatusNotify text.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsStatusNotify() As Boolean
            Get
                Return CBool(myStatusNotify)
            End Get
            Set(ByVal Value As Boolean)
                myStatusNotify = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as IsEnable, over the TotalCounterNotify text.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsTotalCounterNotify() As Boolean
            Get
                Return CBool(myTotalCounterNotify)
            End Get
            Set(ByVal Value As Boolean)
                myTotalCounterNotify = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Derived from EncryptionSetting, with no field of its own: True unless the text is
        ''' exactly "Off". Setting False stores "Off", while setting True changes nothing. A caller
        ''' turning encryption on must therefore also set EncryptionSetting to UserSslTsl or
        ''' StartTls; for example, with the default "Off", assigning True still reads back False. It
        ''' has no XmlIgnore, so XmlSerializer writes it as its own element too.
        ''' </summary>
        Public Property EnableEncryption() As Boolean
            Get
                If myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Not Value Then
                    myEncryptionSetting = ENCRYPTIONTYPE_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
