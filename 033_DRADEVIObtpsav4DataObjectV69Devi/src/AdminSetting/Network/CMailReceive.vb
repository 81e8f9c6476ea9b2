' Holds settings for receiving mail as an XML-serializable object. It covers server type and
' address, ports, credentials, polling interval, APOP and SSL/TLS switches, and MDN result
' reporting, plus nested objects for verification strength, automatic receive checks and
' received-mail printing. Most values are text. Four of the XmlIgnore Is* properties convert
' "True"/"False" text with CBool and CStr, and IsMdnResult uses the private "On"/"Off" constants.
' Copy and Equals cover all fifteen stored members in the same order, including PasswordEnable,
' which XmlSerializer skips.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' MailReceiveクラス
    ''' </summary>
    <XmlType(TypeName:="MailReceive")> _
    Public Class CMailReceive

        ''' <summary>
        ''' Enable
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' ServerType
        ''' </summary>
        Private myServerType As String = ""
        ''' <summary>
        ''' ServerAddress
        ''' </summary>
        Private myServerAddress As String = ""
        ''' <summary>
        ''' PortNo
        ''' </summary>
        Private myPortNo As String = ""
        ''' <summary>
        ''' User
        ''' </summary>
        Private myUser As String = ""
        ''' <summary>
        ''' Password
        ''' </summary>
        Private myPassword As String = ""
        ''' <summary>
        ''' TimeOut
        ''' </summary>
        Private myTimeOut As String = ReceiveMode_30sec
        ''' <summary>
        ''' Apop
        ''' </summary>
        Private myApop As String = CStr(False)
        ''' <summary>
        ''' UserSslTsl
        ''' </summary>
        Private myUserSslTsl As String = CStr(False)
        ''' <summary>
        ''' VerificationStrength
        ''' </summary>
        Private myVerificationStrength As CVerificationStrength = New CVerificationStrength
        ''' <summary>
        ''' SslTslPortNo
        ''' </summary>
        Private mySslTslPortNo As String = ""
        ''' <summary>
        ''' PasswordEnable
        ''' </summary>
        Private myPasswordEnable As String = CStr(False)
        ''' <summary>
        ''' MdnResult
        ''' </summary>
        Private myMdnResult As String = MdnResult_On
        ''' <summary>
        ''' AutoReceiveCheck
        ''' </summary>
        Private myAutoReceiveCheck As CAutoReceiveCheck = New CAutoReceiveCheck
        ''' <summary>
        ''' MailReceivePrint
        ''' </summary>
        Private myMailReceivePrint As CMailReceivePrint = New CMailReceivePrint

        ''' <summary>
        ''' 30秒間隔
        ''' </summary>
        Public Const ReceiveMode_30sec As String = "30"
        ''' <summary>
        ''' 60秒間隔
        ''' </summary>
        Public Const ReceiveMode_60sec As String = "60"
        ''' <summary>
        ''' 90秒間隔
        ''' </summary>
        Public Const ReceiveMode_90sec As String = "90"
        ''' <summary>
        ''' 120秒間隔
        ''' </summary>
        Public Const ReceiveMode_120sec As String = "120"
        ''' <summary>
        ''' 150秒間隔
        ''' </summary>
        Public Const ReceiveMode_150sec As String = "150"
        ''' <summary>
        ''' 180秒間隔
        ''' </summary>
        Public Const ReceiveMode_180sec As String = "180"
        ''' <summary>
        ''' 210秒間隔
        ''' </summary>
        Public Const ReceiveMode_210sec As String = "210"
        ''' <summary>
        ''' 240秒間隔
        ''' </summary>
        Public Const ReceiveMode_240sec As String = "240"
        ''' <summary>
        ''' 270秒間隔
        ''' </summary>
        Public Const ReceiveMode_270sec As String = "270"
        ''' <summary>
        ''' 300秒間隔
        ''' </summary>
        Public Const ReceiveMode_300sec As String = "300"

        ''' <summary>
        ''' MDN受信応答 オン
        ''' </summary>
        Private Const ReplayMdn_On As String = "On"
        ''' <summary>
        ''' MDN受信応答 オフ
        ''' </summary>
        Private Const ReplayMdn_Off As String = "Off"

        ''' <summary>
        ''' MDN結果通知有効
        ''' </summary>
        Private Const MdnResult_On As String = "On"
        ''' <summary>
        ''' MDN結果通知無効
        ''' </summary>
        Private Const MdnResult_Off As String = "Off"

        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                ' Returns the text unchanged; the default "False" reads as False through IsEnable,
                ' while text CBool cannot parse makes IsEnable throw.
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' ServerType
        ''' </summary>
        Public Property ServerType() As String
            Get
                ' Default is empty text; any text is stored as given, with no list of allowed
                ' server types in this class.
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property

        ''' <summary>
        ''' ServerAddress
        ''' </summary>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        ''' <summary>
        ''' PortNo
        ''' </summary>
        Public Property PortNo() As String
            Get
                ' PortNo and SslTslPortNo are kept separately and both start empty; nothing in
                ' this class picks one of them based on UserSslTsl.
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' User
        ''' </summary>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property

        ''' <summary>
        ''' Password
        ''' </summary>
        Public Property Password() As String
            Get
                ' Stored and returned as given. It has no XmlIgnore, so it is written to the XML,
                ' and Equals compares it like any other text.
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        ''' <summary>
        ''' TimeOut
        ''' </summary>
        Public Property TimeOut() As String
            Get
                ' Default is ReceiveMode_30sec ("30"). The ReceiveMode_* constants run from "30"
                ' to "300" in steps of 30, but any text is stored unchanged.
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' Apop
        ''' </summary>
        Public Property Apop() As String
            Get
                ' Default is CStr(False), which is "False", so IsApop reads False on a new
                ' instance.
                Return myApop
            End Get
            Set(ByVal value As String)
                myApop = value
            End Set
        End Property

        ''' <summary>
        ''' UserSslTsl
        ''' </summary>
        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal value As String)
                myUserSslTsl = value
            End Set
        End Property

        ''' <summary>
        ''' VerificationStrength
        ''' </summary>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                ' Returns the stored nested object itself; Copy hands out a separate one through
                ' its Copy.
                Return myVerificationStrength
            End Get
            Set(ByVal value As CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property

        ''' <summary>
        ''' SslTslPortNo
        ''' </summary>
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal value As String)
                mySslTslPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' PasswordEnable
        ''' </summary>
        <XmlIgnore()> _
        Public Property PasswordEnable() As String
            Get
                ' XmlIgnore keeps this out of the XML, so an instance built by XmlSerializer holds
                ' the default "False" whatever the source held. Copy and Equals still include it,
                ' so two objects that were equal before an XML round trip can compare unequal
                ' afterwards.
                Return myPasswordEnable
            End Get
            Set(ByVal value As String)
                myPasswordEnable = value
            End Set
        End Property

        ''' <summary>
        ''' MdnResult
        ''' </summary>
        Public Property MdnResult() As String
            Get
                ' Defaults to MdnResult_On ("On"). The On/Off constants are private, so outside
                ' code sets this either with literal text or through IsMdnResult.
                Return myMdnResult
            End Get
            Set(ByVal value As String)
                myMdnResult = value
            End Set
        End Property

        ''' <summary>
        ''' AutoReceiveCheck
        ''' </summary>
        Public Property AutoReceiveCheck() As CAutoReceiveCheck
            Get
                Return myAutoReceiveCheck
            End Get
            Set(ByVal value As CAutoReceiveCheck)
                myAutoReceiveCheck = value
            End Set
        End Property

        ''' <summary>
        ''' MailReceivePrint
        ''' </summary>
        Public Property MailReceivePrint() As CMailReceivePrint
            Get
                Return myMailReceivePrint
            End Get
            Set(ByVal value As CMailReceivePrint)
                myMailReceivePrint = value
            End Set
        End Property

        ''' <summary>
        ''' CMailReceive
        ''' </summary>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' オブジェクトの複製を作成する
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CMailReceive

            ' The new instance starts from the field defaults, and all fifteen members are
            ' overwritten below.
            Dim objNew As New CMailReceive

            With objNew
                .Enable = Me.Enable
                .ServerType = Me.ServerType
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .User = Me.User
                ' Password is copied as plain text, like the other strings.
                .Password = Me.Password
                .TimeOut = Me.TimeOut
                .Apop = Me.Apop
                .UserSslTsl = Me.UserSslTsl
                ' The nested objects come from their own Copy methods; a Nothing nested object
                ' throws NullReferenceException here or on the later nested lines.
                .VerificationStrength = Me.VerificationStrength.Copy()
                .SslTslPortNo = Me.SslTslPortNo
                ' PasswordEnable is copied even though it is not serialized, so a copy keeps it
                ' while an XML round trip resets it.
                .PasswordEnable = Me.PasswordEnable
                .MdnResult = Me.MdnResult
                .AutoReceiveCheck = Me.AutoReceiveCheck.Copy()
                .MailReceivePrint = Me.MailReceivePrint.Copy()
            End With

            Return objNew

        End Function

        ''' <summary>
        ''' このオブジェクトと比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致 False:不一致</returns>
        Public Function Equals(ByVal objInfo As CMailReceive) As Boolean

            ' objInfo and every member of this instance must not be Nothing. String comparisons
            ' are ordinal, so TimeOut "30" and "030" count as different, and the first mismatch
            ' returns False.
            With objInfo

                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.ServerType.Equals(.ServerType) Then
                    Return False
                End If
                If Not Me.ServerAddress.Equals(.ServerAddress) Then
                    Return False
                End If
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If
                If Not Me.User.Equals(.User) Then
                    Return False
                End If
                ' Password takes part in equality as plain text.
                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                If Not Me.Apop.Equals(.Apop) Then
                    Return False
                End If
                If Not Me.UserSslTsl.Equals(.UserSslTsl) Then
                    Return False
                End If
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then
                    Return False
                End If
                If Not Me.SslTslPortNo.Equals(.SslTslPortNo) Then
                    Return False
                End If
                If Not Me.PasswordEnable.Equals(.PasswordEnable) Then
                    Return False
                End If
                If Not Me.MdnResult.Equals(.MdnResult) Then
                    Return False
                End If
                If Not Me.AutoReceiveCheck.Equals(.AutoReceiveCheck) Then
                    Return False
                End If
                If Not Me.MailReceivePrint.Equals(.MailReceivePrint) Then
                    Return False
                End If

            End With

            ' Reached only when all fifteen members matched.
            Return True

        End Function

        ''' <summary>
        ''' Boolean
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, or numeric text; empty or other
                ' text throws InvalidCastException. The setter writes "True" or "False".
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' Same CBool and CStr conversion, applied to UserSslTsl.
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal value As Boolean)
                myUserSslTsl = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsApop() As Boolean
            Get
                ' Same conversion for Apop, whose "False" default reads as False.
                Return CBool(myApop)
            End Get
            Set(ByVal value As Boolean)
                myApop = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' Same conversion for PasswordEnable; a value set here survives Copy but not XML
                ' serialization.
                Return CBool(myPasswordEnable)
            End Get
            Set(ByVal value As Boolean)
                myPasswordEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMdnResult() As Boolean
            Get
                ' Only text equal to "On" gives True. Any other text, including Nothing, which
                ' VB's = treats as empty, gives False, so unlike the CBool-based views this getter
                ' never throws.
                If myMdnResult = MdnResult_On Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes one of the two private constants, so values set here compare
                ' exactly in Equals.
                If value Then
                    myMdnResult = MdnResult_On
                Else
                    myMdnResult = MdnResult_Off
                End If
            End Set
        End Property

    End Class

End Namespace
