' Holds the mail-receive settings as text fields plus three nested setting objects, and
' XmlSerializer writes them under the type name MailReceive. Most flag fields keep the literal
' text "True" or "False", and the Is* wrappers convert that text to Boolean and back with CBool
' and CStr. The MDN flag instead keeps "On" or "Off". Copy builds a new instance and calls Copy on
' each nested object, and Equals compares every field. A field added here must be added to both
' methods to be copied and compared.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <Xml.Serialization.XmlType(TypeName:="MailReceive")> _
    Public Class CMailReceive
        ''' <summary>
        ''' Left empty because every field gets its default from its initializer. XmlSerializer
        ''' needs this public parameterless constructor to build an instance before it sets
        ''' properties.
        ''' </summary>
        Public Sub New()
        End Sub

        '外部のパラメーター群

        Private myEnable As String = "False"
        Private myServerType As String = ""
        Private myServerAddress As String = ""
        Private myPortNo As String = ""
        Private myUser As String = ""
        Private myPassword As String = ""
        ''' <summary>
        ''' Defaults to "30", the shortest of the ReceiveMode_ values declared lower in the class;
        ''' VB allows a constant to be used before its declaration line.
        ''' </summary>
        Private myTimeOut As String = ReceiveMode_30sec
        ''' <summary>
        ''' Apop, UserSslTsl and PasswordEnable are String fields initialised from the Boolean
        ''' False. Implicit conversion stores that as the text "False", the same form CStr writes in
        ''' the Is* setters.
        ''' </summary>
        Private myApop As String = False
        Private myUserSslTsl As String = False
        ''' <summary>
        ''' Nested objects start as fresh instances. Copy and Equals call their Copy and Equals
        ''' directly, so if Nothing is assigned to one of these properties, those calls throw
        ''' NullReferenceException.
        ''' </summary>
        Private myVerificationStrength As New CVerificationStrength
        Private mySslTslPortNo As String = ""
        Private myPasswordEnable As String = False
        ''' <summary>
        ''' The MDN setting defaults to "On" through ReplayMdn_On. IsMdnResult compares against
        ''' MdnResult_On, which holds the same text, so a new instance reads as True.
        ''' </summary>
        Private myMdnResult As String = ReplayMdn_On
        Private myAutoReceiveCheck As New CAutoReceiveCheck
        Private myMailReceivePrint As New CMailReceivePrint

        'externalの機能のプロパティ定義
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

        ''' <summary> 証明書の検証設定 </summary>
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

        ''' <summary>
        ''' Marked XmlIgnore, so PasswordEnable is neither written to nor read from XML, yet Copy
        ''' and Equals still include it. After a deserialize it keeps its initializer value "False".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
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
            Set(ByVal Value As String)
                myMdnResult = Value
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

        Public Property MailReceivePrint() As CMailReceivePrint
            Get
                Return myMailReceivePrint
            End Get
            Set(ByVal Value As CMailReceivePrint)
                myMailReceivePrint = Value
            End Set
        End Property

        ''' <summary>
        ''' String fields are assigned directly because strings are immutable. The three nested
        ''' objects are duplicated through their own Copy rather than shared by reference, so
        ''' replacing a nested setting on the copy does not touch this instance.
        ''' </summary>
        Public Function Copy() As CMailReceive
            Dim newObj As New CMailReceive

            With newObj
                .Enable = Me.Enable
                .ServerType = Me.ServerType
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .User = Me.User
                .Password = Me.Password
                .TimeOut = Me.TimeOut
                .Apop = Me.Apop
                .UserSslTsl = Me.UserSslTsl

                .VerificationStrength = Me.VerificationStrength.Copy
                .SslTslPortNo = Me.SslTslPortNo
                .PasswordEnable = Me.PasswordEnable
                .MdnResult = Me.MdnResult
                .AutoReceiveCheck = Me.AutoReceiveCheck.Copy
                .MailReceivePrint = Me.MailReceivePrint.Copy
            End With

            Return newObj
        End Function

        ''' <summary>
        ''' Overloads rather than Overrides: only calls with a CMailReceive-typed argument reach
        ''' this method, while calls through Object go to Object.Equals. Each text field is compared
        ''' with String.Equals, which is ordinal and case-sensitive, and the first mismatch returns
        ''' False. A Nothing argument, or a Nothing field on this instance, raises
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceive) As Boolean
            With objInfo
                If (Me.Enable.Equals(.Enable) = False) Then Return False
                If (Me.ServerType.Equals(.ServerType) = False) Then Return False
                If (Me.ServerAddress.Equals(.ServerAddress) = False) Then Return False
                If (Me.PortNo.Equals(.PortNo) = False) Then Return False
                If (Me.User.Equals(.User) = False) Then Return False
                If (Me.Password.Equals(.Password) = False) Then Return False
                If (Me.TimeOut.Equals(.TimeOut) = False) Then Return False
                If (Me.Apop.Equals(.Apop) = False) Then Return False
                If (Me.UserSslTsl.Equals(.UserSslTsl) = False) Then Return False
                If (Me.VerificationStrength.Equals(.VerificationStrength) = False) Then Return False
                If (Me.SslTslPortNo.Equals(.SslTslPortNo) = False) Then Return False
                If (Me.PasswordEnable.Equals(.PasswordEnable) = False) Then Return False
                If (Me.MdnResult.Equals(.MdnResult) = False) Then Return False
                If (Me.AutoReceiveCheck.Equals(.AutoReceiveCheck) = False) Then Return False
                If (Me.MailReceivePrint.Equals(.MailReceivePrint) = False) Then Return False
            End With
            Return True
        End Function
        ''' <summary>
        ''' Timeout choices in seconds, as text, in steps of 30 from "30" to "300". The TimeOut
        ''' setter stores any text without checking it against this list.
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

        '2006.03.13 ランタイム追加
        Private Const ReplayMdn_On As String = "On"
        Private Const ReplayMdn_Off As String = "Off"


        ''' <summary>
        ''' These hold the same text as ReplayMdn_On and ReplayMdn_Off, so a value written by
        ''' IsMdnResult matches the field default.
        ''' </summary>
        Private Const MdnResult_On As String = "On"
        Private Const MdnResult_Off As String = "Off"

        ''' <summary>
        ''' Converts the stored text with CBool, so "True" reads True and "False" reads False, while
        ''' empty text throws InvalidCastException. The setter writes back CStr of the Boolean,
        ''' "True" or "False".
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
        ''' Same CBool and CStr round trip as IsEnable, applied to the SSL/TLS flag text.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal Value As Boolean)
                myUserSslTsl = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as IsEnable. With the initializer value "False" it reads False until
        ''' something is assigned.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsApop() As Boolean
            Get
                Return CBool(myApop)
            End Get
            Set(ByVal Value As Boolean)
                myApop = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as IsEnable, but this flag is XmlIgnore in both its text and Boolean
        ''' forms, so it never leaves the object through XML.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                Return CBool(myPasswordEnable)
            End Get
            Set(ByVal Value As Boolean)
                myPasswordEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Returns True only for exactly "On", so "Off", "on" or empty text all read as False. The
        ''' setter normalises to "On" or "Off"; for example, a field holding "on" reads False and
        ''' stays "on" until True is assigned here, which stores "On".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsMdnResult() As Boolean
            Get
                If (myMdnResult = MdnResult_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myMdnResult = MdnResult_On
                Else
                    myMdnResult = MdnResult_Off
                End If
            End Set
        End Property
    End Class
End Namespace
