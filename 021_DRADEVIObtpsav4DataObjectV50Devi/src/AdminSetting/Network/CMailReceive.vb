' Holds mail-receive settings as a serializable data object in which nearly every setting is
' stored as text, so the XML keeps the exact strings given. Field initializers supply the
' defaults, and they stay in place for any element missing from deserialized XML because the
' parameterless constructor runs first. Boolean Is… properties are excluded from serialization and
' convert between those strings and Boolean: most flags use True/False text, and the two MDN flags
' use On/Off text. Copy and Equals walk the same members in the same order and hand nested setting
' objects to those objects' own Copy and Equals, so a new member has to be added to both.
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network

    ''' <summary>
    ''' Sets the serialized type name to MailReceive rather than the class name, so the XML name
    ''' does not follow the class name.
    ''' </summary>
    <XmlTypeAttribute(TypeName:="MailReceive")> _
    Public Class CMailReceive
        ''' <summary>Enable</summary>
        Private myEnable As String = "False"
        ''' <summary>サーバタイプ</summary>
        Private myServerType As String = ""
        ''' <summary>サーバアドレス</summary>
        Private myServerAddress As String = ""
        ''' <summary>ポート番号</summary>
        Private myPortNo As String = ""
        ''' <summary>ユーザー名</summary>
        Private myUser As String = ""
        ''' <summary>パスワード</summary>
        Private myPassword As String = ""
        ''' <summary>リモートからの受信</summary>
        Private myAutoReceive As String = CType(True, String)
        ''' <summary>ポーリング間隔</summary>
        Private myPollingInterval As String = "15"
        ''' <summary>受信後自動レスポンス</summary>
        Private myReplayMdn As String = ReplayMdn_Off
        ''' <summary>通信タイムアウト時間</summary>
        Private myTimeOut As String = ReceiveMode_30sec
        ''' <summary>APOP認証</summary>
        Private myApop As String = CType(False, String)
        ''' <summary>SSL証明書が指定されている時のSSLを有効とする</summary>
        Private myUserSslTsl As String = CType(False, String)
        ''' <summary>
        ''' Created up front so it is not null by default; Copy and Equals call methods on it
        ''' directly and would throw if it were set to Nothing.
        ''' </summary>
        Private myVerificationStrength As New CVerificationStrength
        Private mySslTslPortNo As String = ""
        ''' <summary>パスワードを暗号化する</summary>
        Private myPasswordEnable As String = CType(False, String)
        ''' <summary>配信確認(MDN)にて結果を伝える</summary>
        Private myMdnResult As String = MdnResult_On
        ''' <summary>
        ''' Created up front for the same reason as the verification-strength object: Copy and
        ''' Equals call into it without a null check.
        ''' </summary>
        Private myAutoReceiveCheck As New CAutoReceiveCheck


        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal Value As String)
                myServerType = Value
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

        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        Public Property AutoReceive() As String
            Get
                Return myAutoReceive
            End Get
            Set(ByVal Value As String)
                myAutoReceive = Value
            End Set
        End Property

        Public Property PollingInterval() As String
            Get
                Return myPollingInterval
            End Get
            Set(ByVal Value As String)
                myPollingInterval = Value
            End Set
        End Property

        Public Property ReplayMdn() As String
            Get
                Return myReplayMdn
            End Get
            Set(ByVal _value As String)
                myReplayMdn = _value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        Public Property Apop() As String
            Get
                Return myApop
            End Get
            Set(ByVal Value As String)
                myApop = Value
            End Set
        End Property

        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal Value As String)
                myUserSslTsl = Value
            End Set
        End Property

        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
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

        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal Value As String)
                myPasswordEnable = Value
            End Set
        End Property

        Public Property MdnResult() As String
            Get
                Return myMdnResult
            End Get
            Set(ByVal _value As String)
                myMdnResult = _value
            End Set
        End Property

        Public Property AutoReceiveCheck() As CAutoReceiveCheck
            Get
                Return myAutoReceiveCheck
            End Get
            Set(ByVal Value As CAutoReceiveCheck)
                myAutoReceiveCheck = Value
            End Set
        End Property

#Region "定数"

        ''' <summary>
        ''' TimeOut choices run from "30" to "300" in 30-second steps; the text itself is what gets
        ''' stored and serialized, not a number.
        ''' </summary>
        Public Const ReceiveMode_30sec As String = "30"
        Public Const ReceiveMode_60sec As String = "60"
        Public Const ReceiveMode_90sec As String = "90"
        Public Const ReceiveMode_120sec As String = "120"
        Public Const ReceiveMode_150sec As String = "150"
        Public Const ReceiveMode_180sec As String = "180"
        Public Const ReceiveMode_210sec As String = "210"
        Public Const ReceiveMode_240sec As String = "240"
        Public Const ReceiveMode_270sec As String = "270"
        Public Const ReceiveMode_300sec As String = "300"

        ''' <summary>
        ''' These are private, so outside code sets the MDN flags through IsReplayMdn and
        ''' IsMdnResult or by writing the raw On/Off text.
        ''' </summary>
        Private Const ReplayMdn_On As String = "On"
        Private Const ReplayMdn_Off As String = "Off"

        Private Const MdnResult_On As String = "On"
        Private Const MdnResult_Off As String = "Off"

#End Region

        ''' <summary>
        ''' Builds a new instance and assigns each member. Strings are immutable, so sharing them
        ''' cannot link the two instances. The two nested setting objects are duplicated with their
        ''' own Copy, so later edits to the copy's nested objects do not reach the original.
        ''' </summary>
        Public Function Copy() As CMailReceive

            Dim copyInstance As CMailReceive = New CMailReceive()
            With copyInstance
                .Enable = Enable
                .ServerType = ServerType
                .ServerAddress = ServerAddress
                .PortNo = PortNo
                .User = User
                .Password = Password
                .AutoReceive = AutoReceive
                .PollingInterval = PollingInterval
                .ReplayMdn = ReplayMdn
                .TimeOut = TimeOut
                .Apop = Apop
                .UserSslTsl = UserSslTsl
                .VerificationStrength = VerificationStrength.Copy()
                .SslTslPortNo = SslTslPortNo
                .PasswordEnable = PasswordEnable
                .MdnResult = MdnResult
                .AutoReceiveCheck = AutoReceiveCheck.Copy
            End With
            Return copyInstance

        End Function

        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so it is chosen only when the argument is
        ''' typed as CMailReceive. A Nothing argument throws NullReferenceException at the first
        ''' member access. It returns False at the first differing member and True only when all
        ''' seventeen members match.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailReceive) As Boolean

            With objInfo

                ' String.Equals compares ordinally and case-sensitively, so "true" and "True"
                ' count as different here even though IsEnable reads both as true.
                If Enable.Equals(.Enable) = False Then Return False
                If ServerType.Equals(.ServerType) = False Then Return False
                If ServerAddress.Equals(.ServerAddress) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
                If User.Equals(.User) = False Then Return False
                If Password.Equals(.Password) = False Then Return False
                If AutoReceive.Equals(.AutoReceive) = False Then Return False
                If PollingInterval.Equals(.PollingInterval) = False Then Return False
                If ReplayMdn.Equals(.ReplayMdn) = False Then Return False
                If TimeOut.Equals(.TimeOut) = False Then Return False
                If Apop.Equals(.Apop) = False Then Return False
                If UserSslTsl.Equals(.UserSslTsl) = False Then Return False
                ' Nested objects are compared by their own Equals, so what counts as equal there
                ' depends on that type.
                If VerificationStrength.Equals(.VerificationStrength) = False Then Return False
                If SslTslPortNo.Equals(.SslTslPortNo) = False Then Return False
                If PasswordEnable.Equals(.PasswordEnable) = False Then Return False
                If MdnResult.Equals(.MdnResult) = False Then Return False
                If AutoReceiveCheck.Equals(.AutoReceiveCheck) = False Then Return False
            End With

            Return True

        End Function

        ''' <summary>
        ''' CType from String to Boolean accepts True/False text in any letter case, or a number
        ''' where zero is false. Any other text throws InvalidCastException.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal _value As Boolean)
                ' Writes "True" or "False", the text CType produces for a Boolean, which the
                ' getter reads back unchanged.
                myEnable = CType(_value, String)
            End Set
        End Property

        <XmlIgnore()> Public Property IsUserSslTsl() As Boolean
            Get
                Return CType(myUserSslTsl, Boolean)
            End Get
            Set(ByVal _value As Boolean)
                myUserSslTsl = CType(_value, String)
            End Set
        End Property

        <XmlIgnore()> Public Property IsApop() As Boolean
            Get
                Return CType(myApop, Boolean)
            End Get
            Set(ByVal _value As Boolean)
                myApop = CType(_value, String)
            End Set
        End Property

        <XmlIgnore()> Public Property IsAutoReceive() As Boolean
            Get
                Return CType(myAutoReceive, Boolean)
            End Get
            Set(ByVal _value As Boolean)
                myAutoReceive = CType(_value, String)
            End Set
        End Property

        <XmlIgnore()> Public Property IsPasswordEnable() As Boolean
            Get
                Return CType(myPasswordEnable, Boolean)
            End Get
            Set(ByVal _value As Boolean)
                myPasswordEnable = CType(_value, String)
            End Set
        End Property

        <XmlIgnore()> Public Property IsReplayMdn() As Boolean '// ■Issue No.0001408 10.12.06 add
            Get
                ' Compares against the On text, so "Off" or any other value, including True/False
                ' text, reads false.
                If (myReplayMdn = ReplayMdn_On) Then Return True Else Return False
            End Get
            Set(ByVal _value As Boolean)
                ' Writes On/Off text, which keeps the stored value in the same form as the field's
                ' default.
                If (_value) Then myReplayMdn = ReplayMdn_On Else myReplayMdn = ReplayMdn_Off
            End Set
        End Property
        ''' <summary>
        ''' Works like IsReplayMdn but on the delivery-result field, whose default "On" reads true.
        ''' </summary>
        <XmlIgnore()> Public Property IsMdnResult() As Boolean '// ■Issue No.0001408 10.12.06 add
            Get
                If (myMdnResult = MdnResult_On) Then Return True Else Return False
            End Get
            Set(ByVal _value As Boolean)
                If (_value) Then myMdnResult = MdnResult_On Else myMdnResult = MdnResult_Off
            End Set
        End Property


    End Class


End Namespace
