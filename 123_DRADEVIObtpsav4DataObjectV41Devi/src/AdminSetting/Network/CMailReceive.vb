' Holds the settings for receiving mail from a server as data for XmlSerializer, written under the
' type name MailReceive. These cover server type and address, ports, login, automatic receive and
' polling, MDN reply and receipt notice, APOP, SSL/TLS use and verification strength, and the time
' window with no automatic receive. Every simple value is stored as text so it serializes as text,
' and XmlIgnore'd Is... properties give Boolean views. IsEnable, IsUserSslTsl, IsApop,
' IsAutoReceive and IsPasswordEnable convert "True"/"False" text with CType, while IsReplayMdn and
' IsMdnResult map to "On"/"Off", so the two groups do not read each other's text the same way.
' Copy and Equals go through all 17 serialized properties in the same order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' MailReceive設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="MailReceive")> _
    Public Class CMailReceive
        ''' <summary>
        ''' Starts as "False" so IsEnable can convert it; empty or non-Boolean, non-numeric text
        ''' would make IsEnable throw InvalidCastException.
        ''' </summary>
        Private myEnable As String = False.ToString
        Private myServerType As String = ""
        Private myServerAddress As String = ""
        Private myPortNo As String = ""
        Private myUser As String = ""
        Private myPassword As String = ""
        ''' <summary>
        ''' Automatic receive is on by default, stored as "True" so IsAutoReceive reads True.
        ''' </summary>
        Private myAutoReceive As String = True.ToString
        ''' <summary>
        ''' Starts at "15" and is kept as text with no range or numeric check, so any string is
        ''' stored as given.
        ''' </summary>
        Private myPollingInterval As String = "15"
        ''' <summary>
        ''' ReplayMdn starts as "Off" while MdnResult starts as "On", so a new instance reads
        ''' IsReplayMdn False and IsMdnResult True.
        ''' </summary>
        Private myReplayMdn As String = ReplayMdn_Off
        ''' <summary>
        ''' TimeOut starts at ReceiveMode_30sec; the ReceiveMode constants are the ten values from
        ''' "30" to "300" in steps of 30, but the TimeOut setter accepts any text.
        ''' </summary>
        Private myTimeOut As String = ReceiveMode_30sec
        Private myApop As String = False.ToString
        Private myUserSslTsl As String = False.ToString
        ''' <summary>
        ''' Empty until set; kept apart from PortNo, and both are copied and compared separately.
        ''' </summary>
        Private mySslTslPortNo As String = ""
        ''' <summary>
        ''' Starts as "False" so IsPasswordEnable can convert it with CType.
        ''' </summary>
        Private myPasswordEnable As String = False.ToString

        ''' <summary>
        ''' 受信モード(30秒)
        ''' </summary>
        Public Const ReceiveMode_30sec As String = "30"
        ''' <summary>
        ''' 受信モード(60秒)
        ''' </summary>
        Public Const ReceiveMode_60sec As String = "60"
        ''' <summary>
        ''' 受信モード(90秒)
        ''' </summary>
        Public Const ReceiveMode_90sec As String = "90"
        ''' <summary>
        ''' 受信モード(120秒)
        ''' </summary>
        Public Const ReceiveMode_120sec As String = "120"
        ''' <summary>
        ''' 受信モード(150秒)
        ''' </summary>
        Public Const ReceiveMode_150sec As String = "150"
        ''' <summary>
        ''' 受信モード(180秒)
        ''' </summary>
        Public Const ReceiveMode_180sec As String = "180"
        ''' <summary>
        ''' 受信モード(210秒)
        ''' </summary>
        Public Const ReceiveMode_210sec As String = "210"
        ''' <summary>
        ''' 受信モード(240秒)
        ''' </summary>
        Public Const ReceiveMode_240sec As String = "240"
        ''' <summary>
        ''' 受信モード(270秒)
        ''' </summary>
        Public Const ReceiveMode_270sec As String = "270"
        ''' <summary>
        ''' 受信モード(300秒)
        ''' </summary>
        Public Const ReceiveMode_300sec As String = "300"

        ''' <summary>
        ''' モードの定義(Reply MDN On/Off)
        ''' </summary>
        Private Const ReplayMdn_On As String = "On"
        ''' <summary>
        ''' Private, so code outside this class gets this On/Off text only through IsReplayMdn or by
        ''' writing the same literal into ReplayMdn.
        ''' </summary>
        Private Const ReplayMdn_Off As String = "Off"

        ''' <summary>
        ''' 受信確認通知 On/Off
        ''' </summary>
        Private Const MdnResult_On As String = "On"
        ''' <summary>
        ''' Same text as the ReplayMdn constants but declared separately, so MdnResult and ReplayMdn
        ''' are read and written by their own constants.
        ''' </summary>
        Private Const MdnResult_Off As String = "Off"

        ''' <summary>
        ''' メール受信設定
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Server Type
        ''' </summary>
        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property
        ''' <summary>
        ''' Server Address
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
        ''' ポート番号
        ''' </summary>
        Public Property PortNo() As String
            Get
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
                ' Kept as plain text and treated like every other value: Copy assigns it and
                ' Equals compares it.
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property
        ''' <summary>
        ''' 自動受信
        ''' </summary>
        Public Property AutoReceive() As String
            Get
                Return myAutoReceive
            End Get
            Set(ByVal value As String)
                myAutoReceive = value
            End Set
        End Property
        ''' <summary>
        ''' ポーリング間隔
        ''' </summary>
        Public Property PollingInterval() As String
            Get
                Return myPollingInterval
            End Get
            Set(ByVal value As String)
                myPollingInterval = value
            End Set
        End Property
        ''' <summary>
        ''' MDN通知
        ''' </summary>
        Public Property ReplayMdn() As String
            Get
                Return myReplayMdn
            End Get
            Set(ByVal value As String)
                myReplayMdn = value
            End Set
        End Property
        ''' <summary>
        ''' 通知タイムアウト
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
        ''' <summary>
        ''' APOP認証
        ''' </summary>
        Public Property Apop() As String
            Get
                Return myApop
            End Get
            Set(ByVal value As String)
                myApop = value
            End Set
        End Property
        ''' <summary>
        ''' User SSL/TSL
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
        ''' 検証強度
        ''' </summary>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As Parameter.CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property
        ''' <summary>
        ''' Created with the instance so VerificationStrength is not Nothing by default; Copy and
        ''' Equals call members on it without checking.
        ''' </summary>
        Dim myVerificationStrength As New Parameter.CVerificationStrength
        ''' <summary>
        ''' SSL/TSLポート番号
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
        ''' Password
        ''' </summary>
        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal value As String)
                myPasswordEnable = value
            End Set
        End Property
        ''' <summary>
        ''' 受信確認通知
        ''' </summary>
        Public Property MdnResult() As String
            Get
                Return myMdnResult
            End Get
            Set(ByVal value As String)
                myMdnResult = value
            End Set
        End Property
        ''' <summary>
        ''' Declared after its property; as a class-level Dim it is a private field starting at
        ''' "On", so a new instance reads IsMdnResult True.
        ''' </summary>
        Dim myMdnResult As String = MdnResult_On
        ''' <summary>
        ''' 自動受信しない時間帯
        ''' </summary>
        Public Property AutoReceiveCheck() As Parameter.CAutoReceiveCheck
            Get
                Return myAutoReceiveCheck
            End Get
            Set(ByVal value As Parameter.CAutoReceiveCheck)
                myAutoReceiveCheck = value
            End Set
        End Property
        ''' <summary>
        ''' Created with the instance so AutoReceiveCheck is not Nothing by default, which Copy and
        ''' Equals need.
        ''' </summary>
        Dim myAutoReceiveCheck As New Parameter.CAutoReceiveCheck

        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMailReceive
            ' Fifteen text properties are assigned directly because strings are immutable;
            ' VerificationStrength and AutoReceiveCheck go through their own Copy so the new
            ' instance does not share those references.
            Dim ret As New CMailReceive()
            With ret
                .Enable = Me.Enable
                .ServerType = Me.ServerType
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .User = Me.User
                .Password = Me.Password
                .AutoReceive = Me.AutoReceive
                .PollingInterval = Me.PollingInterval
                .ReplayMdn = Me.ReplayMdn
                .TimeOut = Me.TimeOut
                .Apop = Me.Apop
                .UserSslTsl = Me.UserSslTsl
                .VerificationStrength = Me.VerificationStrength.Copy
                .SslTslPortNo = Me.SslTslPortNo
                .PasswordEnable = Me.PasswordEnable
                .MdnResult = Me.MdnResult
                .AutoReceiveCheck = Me.AutoReceiveCheck.Copy
            End With
            Return ret
        End Function

        ''' <summary>
        ''' 比較処理の実装。
        ''' </summary>
        ''' <param name="objInfo">比較対象の情報</param>
        ''' <returns>True：同値、False：非同値</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMailReceive) As Boolean
            ' Compares all 17 properties with ordinal, case-sensitive String.Equals, returning
            ' False at the first mismatch. A Nothing objInfo throws NullReferenceException, and so
            ' does a Nothing property on this side. "True" in AutoReceive and "true" in the other
            ' instance compare unequal even though IsAutoReceive reads True for both.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.ServerType.Equals(.ServerType) Then Return False
                If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.User.Equals(.User) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.AutoReceive.Equals(.AutoReceive) Then Return False
                If Not Me.PollingInterval.Equals(.PollingInterval) Then Return False
                If Not Me.ReplayMdn.Equals(.ReplayMdn) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.Apop.Equals(.Apop) Then Return False
                If Not Me.UserSslTsl.Equals(.UserSslTsl) Then Return False
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not Me.SslTslPortNo.Equals(.SslTslPortNo) Then Return False
                If Not Me.PasswordEnable.Equals(.PasswordEnable) Then Return False
                If Not Me.MdnResult.Equals(.MdnResult) Then Return False
                If Not Me.AutoReceiveCheck.Equals(.AutoReceiveCheck) Then Return False
                Return True
            End With
        End Function

        ''' <summary>
        ''' メール受信設定
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' CType reads "True"/"False" in any case and numeric text by zero or non-zero; for
                ' example "0" reads False, while "" throws InvalidCastException. The setter stores
                ' "True" or "False".
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' User SSL/TSL
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' Uses the same CType rules as IsEnable, on the UserSslTsl text.
                Return CType(myUserSslTsl, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myUserSslTsl = value
            End Set
        End Property
        ''' <summary>
        ''' APOP認証
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsApop() As Boolean
            Get
                ' Uses the same CType rules as IsEnable, on the Apop text.
                Return CType(myApop, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myApop = value
            End Set
        End Property
        ''' <summary>
        ''' 自動受信
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsAutoReceive() As Boolean
            Get
                ' Uses the same CType rules, on the AutoReceive text; a new instance reads True.
                Return CType(myAutoReceive, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myAutoReceive = value
            End Set
        End Property
        ''' <summary>
        ''' Password
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' Uses the same CType rules, on the PasswordEnable text.
                Return CType(myPasswordEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myPasswordEnable = value
            End Set
        End Property
        ''' <summary>
        ''' MDN通知
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsReplayMdn() As Boolean
            Get
                ' Unlike the CType-based properties, this never throws: any text other than "On",
                ' such as "True", "Off" or "", reads False.
                If myReplayMdn = ReplayMdn_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the two constants, so a value set here reads back the same; text
                ' such as "True" written straight into ReplayMdn would read back False.
                If value = True Then
                    myReplayMdn = ReplayMdn_On
                Else
                    myReplayMdn = ReplayMdn_Off
                End If
            End Set
        End Property
        ''' <summary>
        ''' 受信確認通知
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsMdnResult() As Boolean
            Get
                ' Works like IsReplayMdn but on MdnResult: only "On" reads True and nothing
                ' throws; for example "True" reads False.
                If myMdnResult = MdnResult_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Stores "On" or "Off" through the MdnResult constants, keeping the text within
                ' the two values the getter checks for.
                If value = True Then
                    myMdnResult = MdnResult_On
                Else
                    myMdnResult = MdnResult_Off
                End If
            End Set
        End Property
    End Class
End Namespace
