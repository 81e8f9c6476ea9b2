' Holds mail-receive settings for XML serialization under the type name MailReceive: server type,
' address, port, user, password, polling and timeout values, several flags, MDN options and a
' nested auto-receive check object. Every value is kept as a string, and the Boolean
' Is-properties, which XML ignores, share those backing fields. Two flag styles coexist. Enable,
' UserSslTsl, Apop, AutoReceive and PasswordEnable hold "True"/"False" and convert with CBool.
' ReplayMdn and MdnResult hold "On"/"Off" and are compared with private constants. Copy and Equals
' walk the same members in the same order.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' MailReceive 要素
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="MailReceive")> _
    Public Class CMailReceive
        ''' <summary>
        ''' Defaults to "False", which IsEnable converts with CBool.
        ''' </summary>
        Private myEnable As String = Boolean.FalseString
        ''' <summary>
        ''' Mail B[Z[WM@M\Lm
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Private myServerType As String = ""
        ''' <summary>
        ''' T[o[^Cv
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property

        Private myServerAddress As String = ""
        ''' <summary>
        ''' T[oAhX
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        Private myPortNo As String = ""
        ''' <summary>
        ''' |[gԍ
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Private myUser As String = ""
        ''' <summary>
        ''' [UID
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property

        Private myPassword As String = ""
        ''' <summary>
        ''' p XEh
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the other True/False flags, this one starts as "True", so IsAutoReceive reads
        ''' True on a new instance.
        ''' </summary>
        Private myAutoReceive As String = Boolean.TrueString
        ''' <summary>
        ''' |M 
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property AutoReceive() As String
            Get
                Return myAutoReceive
            End Get
            Set(ByVal value As String)
                myAutoReceive = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to the text "15". No constant in this class lists polling values, and the
        ''' setter accepts any string.
        ''' </summary>
        Private myPollingInterval As String = "15"
        ''' <summary>
        ''' OʐM
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property PollingInterval() As String
            Get
                Return myPollingInterval
            End Get
            Set(ByVal value As String)
                myPollingInterval = value
            End Set
        End Property

        ''' <summary>
        ''' Refers to the private constant ReplayMdn_Off declared further down, which VB allows, so
        ''' the initial value is "Off".
        ''' </summary>
        Private myReplayMdn As String = ReplayMdn_Off
        ''' <summary>
        ''' MDN
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property ReplayMdn() As String
            Get
                Return myReplayMdn
            End Get
            Set(ByVal value As String)
                myReplayMdn = value
            End Set
        End Property

        ''' <summary>
        ''' OM üMԑIΉ (30b)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ReceiveMode_30sec As String = "30"
        ''' <summary>
        ''' OM üMԑIΉ (60b)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ReceiveMode_60sec As String = "60"
        ''' <summary>
        ''' OM üMԑIΉ (90b)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ReceiveMode_90sec As String = "90"
        ''' <summary>
        ''' OM üMԑIΉ (120b)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ReceiveMode_120sec As String = "120"
        ''' <summary>
        ''' OM üMԑIΉ (150b)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ReceiveMode_150sec As String = "150"
        ''' <summary>
        ''' OM üMԑIΉ (180b)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ReceiveMode_180sec As String = "180"
        ''' <summary>
        ''' OM üMԑIΉ (210b)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ReceiveMode_210sec As String = "210"
        ''' <summary>
        ''' OM üMԑIΉ (240b)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ReceiveMode_240sec As String = "240"
        ''' <summary>
        ''' OM üMԑIΉ (270b)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ReceiveMode_270sec As String = "270"
        ''' <summary>
        ''' OM üMԑIΉ (300b)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ReceiveMode_300sec As String = "300"

        ''' <summary>
        ''' Starts at ReceiveMode_30sec, "30", the smallest of the ten ReceiveMode constants, which
        ''' step by 30 from "30" to "300". The setter does not limit TimeOut to those values.
        ''' </summary>
        Private myTimeOut As String = ReceiveMode_30sec
        ''' <summary>
        ''' TIMEOUT
        ''' </summary>
        ''' <value></value>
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
        ''' A flag in the "True"/"False" form, read and written through IsApop.
        ''' </summary>
        Private myApop As String = Boolean.FalseString
        ''' <summary>
        ''' APOP
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property Apop() As String
            Get
                Return myApop
            End Get
            Set(ByVal value As String)
                myApop = value
            End Set
        End Property

        ''' <summary>
        ''' Read and written through IsUserSslTsl, using the same CBool and CStr conversion as
        ''' Enable.
        ''' </summary>
        Private myUserSslTsl As String = Boolean.FalseString
        ''' <summary>
        ''' SSL/TSL
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal value As String)
                myUserSslTsl = value
            End Set
        End Property

        ''' <summary>
        ''' Empty by default and kept apart from PortNo. Copy and Equals handle the two ports as
        ''' separate members.
        ''' </summary>
        Private mySslTslPortNo As String = ""
        ''' <summary>
        ''' SSL/TSL|[gԍ
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal value As String)
                mySslTslPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "False" and is read through IsPasswordEnable.
        ''' </summary>
        Private myPasswordEnable As String = Boolean.FalseString
        ''' <summary>
        ''' p XEhEFbZ[WL
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal value As String)
                myPasswordEnable = value
            End Set
        End Property

        ''' <summary>
        ''' MDN\
        ''' On
        ''' </summary>
        ''' <remarks></remarks>
        Private Const ReplayMdn_On As String = "On"
        ''' <summary>
        ''' MDN\
        ''' Off
        ''' </summary>
        ''' <remarks></remarks>
        Private Const ReplayMdn_Off As String = "Off"

        ''' <summary>
        ''' MDNʒm
        ''' On
        ''' </summary>
        ''' <remarks></remarks>
        Private Const MdnResult_On As String = "On"
        ''' <summary>
        ''' MDNʒm
        ''' Off
        ''' </summary>
        ''' <remarks></remarks>
        Private Const MdnResult_Off As String = "Off"

        ''' <summary>
        ''' Starts as MdnResult_On, "On", while myReplayMdn starts as "Off". The two MDN options are
        ''' independent strings.
        ''' </summary>
        Private myMdnResult As String = MdnResult_On
        ''' <summary>
        ''' MDNʒm
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property MdnResult() As String
            Get
                Return myMdnResult
            End Get
            Set(ByVal value As String)
                myMdnResult = value
            End Set
        End Property

        ''' <summary>
        ''' Created eagerly so Copy and Equals can call AutoReceiveCheck without a null check.
        ''' Setting it to Nothing makes both methods throw NullReferenceException.
        ''' </summary>
        Private myAutoReceiveCheck As New CAutoReceiveCheck
        ''' <summary>
        ''' AutoReceiveCheck v f[^
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property AutoReceiveCheck() As CAutoReceiveCheck
            Get
                Return myAutoReceiveCheck
            End Get
            Set(ByVal value As CAutoReceiveCheck)
                myAutoReceiveCheck = value
            End Set
        End Property

        ''' <summary>
        ''' Rs[MɎgpB
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CMailReceive
            ' Each string member is assigned as it is, so the copy keeps non-canonical text such
            ' as "on" or an empty flag exactly. Only AutoReceiveCheck is produced through its own
            ' Copy.
            Dim obj As New CMailReceive()
            With obj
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
                .SslTslPortNo = SslTslPortNo
                .PasswordEnable = PasswordEnable
                .MdnResult = MdnResult
                .AutoReceiveCheck = AutoReceiveCheck.Copy()
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Rs[Ƀf[^r
        ''' </summary>
        ''' <param name="objInfo">URq</param>
        ''' <returns>`True:Rs[     False:Rs[mGȂ</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMailReceive) As Boolean
            ' This is an overload taking CMailReceive, not an override of Object.Equals, so it
            ' runs only for arguments typed as this class. Passing Nothing throws when the first
            ' member is read. String.Equals is ordinal and case-sensitive, so "On" and "on"
            ' differ.
            With objInfo
                ' The checks follow Copy's order, and the first mismatch returns False.
                ' AutoReceiveCheck, compared last, uses its own Equals.
                If Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf ServerType.Equals(.ServerType) = False Then
                    Return False
                ElseIf ServerAddress.Equals(.ServerAddress) = False Then
                    Return False
                ElseIf PortNo.Equals(.PortNo) = False Then
                    Return False
                ElseIf User.Equals(.User) = False Then
                    Return False
                ElseIf Password.Equals(.Password) = False Then
                    Return False
                ElseIf AutoReceive.Equals(.AutoReceive) = False Then
                    Return False
                ElseIf PollingInterval.Equals(.PollingInterval) = False Then
                    Return False
                ElseIf ReplayMdn.Equals(.ReplayMdn) = False Then
                    Return False
                ElseIf TimeOut.Equals(.TimeOut) = False Then
                    Return False
                ElseIf Apop.Equals(.Apop) = False Then
                    Return False
                ElseIf UserSslTsl.Equals(.UserSslTsl) = False Then
                    Return False
                ElseIf SslTslPortNo.Equals(.SslTslPortNo) = False Then
                    Return False
                ElseIf PasswordEnable.Equals(.PasswordEnable) = False Then
                    Return False
                ElseIf MdnResult.Equals(.MdnResult) = False Then
                    Return False
                ElseIf AutoReceiveCheck.Equals(.AutoReceiveCheck) = False Then
                    Return False
                End If

            End With
            ' Reached only when all members, including the nested check object, matched.
            Return True
        End Function

        ''' <summary>
        ''' System.Boolean 
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool throws InvalidCastException when Enable holds text it cannot convert, such
                ' as an empty string. Values written through the setter are always "True" or
                ' "False".
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' System.Boolean 
        ''' UserSslTsl
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' Converts UserSslTsl the same way as IsEnable and fails the same way on text
                ' CBool cannot convert.
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal value As Boolean)
                myUserSslTsl = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' System.Boolean 
        ''' Apop
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsApop() As Boolean
            Get
                ' Applies the same CBool conversion, and the same failure on unconvertible text,
                ' to Apop.
                Return CBool(myApop)
            End Get
            Set(ByVal value As Boolean)
                myApop = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' System.Boolean 
        ''' AutoReceive
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsAutoReceive() As Boolean
            Get
                ' Reads the "True" default on a new instance, and the setter writes back "True" or
                ' "False".
                Return CBool(myAutoReceive)
            End Get
            Set(ByVal value As Boolean)
                myAutoReceive = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' System.Boolean 
        ''' PasswordEnable
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' Applies the same conversion rule to PasswordEnable.
                Return CBool(myPasswordEnable)
            End Get
            Set(ByVal value As Boolean)
                myPasswordEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' System.Boolean 
        ''' ReplayMdn
        ''' </summary>
        ''' <value></value>
        ''' <remarks>True:On FalseOff</remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsReplayMdn() As Boolean
            Get
                ' Only text equal to ReplayMdn_On reads True. Any other text, including an empty
                ' string or "True", reads False rather than throwing as the CBool-based properties
                ' do.
                If myReplayMdn = ReplayMdn_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Normalizes the stored text to "On" or "Off", so ReplayMdn read after this setter
                ' always holds one of the two constants.
                If value = True Then
                    myReplayMdn = ReplayMdn_On
                Else
                    myReplayMdn = ReplayMdn_Off
                End If
            End Set
        End Property

        ''' <summary>
        ''' System.Boolean 
        ''' MdnResult
        ''' </summary>
        ''' <value></value>
        ''' <remarks>True:On FalseOff</remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsMdnResult() As Boolean
            Get
                ' Follows the same rule as IsReplayMdn: only text equal to MdnResult_On reads
                ' True, and anything else reads False.
                If myMdnResult = MdnResult_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" for True and "Off" for False, so a value such as "on" loaded from
                ' XML becomes canonical once this setter runs.
                If value = True Then
                    myMdnResult = MdnResult_On
                Else
                    myMdnResult = MdnResult_Off
                End If
            End Set
        End Property


    End Class
End Namespace
