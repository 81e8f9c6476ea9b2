' Holds the settings for receiving mail from a server. Switches are kept as "True"/"False" text
' alongside the server address, port, user, password, a receive interval and SSL/TLS settings.
' Three nested objects hold verification strength, automatic receive checks and printing of
' received mail. Text fields and nested objects go to XML, except PasswordEnable, which is marked
' XmlIgnore. The Is* properties give Boolean views: four convert with CBool/CStr, while
' IsMdnResult maps to "On"/"Off". Copy and Equals cover all fifteen stored members, PasswordEnable
' included.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

  <XmlType("MailReceive")> _
  Public Class CMailReceive

#Region "class variable"
    Private myEnable As String = "False"
    Private myServerType As String = ""
    Private myServerAddress As String = ""
    Private myPortNo As String = ""
    Private myUser As String = ""
    Private myPassword As String = ""
    ''' <summary>
    ''' Defaults to ReceiveMode_30sec, "30". The ReceiveMode constants run from "30" to "300" in
    ''' steps of 30, but the setter accepts any text.
    ''' </summary>
    Private myTimeOut As String = ReceiveMode_30sec
    ''' <summary>
    ''' CStr(False) gives "False", the same text the Boolean wrappers write, so CBool can read the
    ''' default.
    ''' </summary>
    Private myApop As String = CStr(False)
    Private myUserSslTsl As String = CStr(False)

    ''' <summary>
    ''' Created at construction like the other nested settings, so Copy and Equals can call into it
    ''' on a new instance.
    ''' </summary>
    Private myVerificationStrength As Parameter.CVerificationStrength = New Parameter.CVerificationStrength()
    Private mySslTslPortNo As String = ""
    ''' <summary>
    ''' Not written to or read from XML because its property is XmlIgnore. A deserialized instance
    ''' therefore keeps this "False" default whatever the source object held. Equals will then
    ''' report it as different from an original that was set to "True".
    ''' </summary>
    Private myPasswordEnable As String = CStr(False)
    ''' <summary>
    ''' Starts as "On", so IsMdnResult is True on a new instance.
    ''' </summary>
    Private myMdnResult As String = MdnResult_On

    ''' <summary>
    ''' Both nested objects are created at construction; Copy and Equals call into them without
    ''' checking for Nothing.
    ''' </summary>
    Private myAutoReceiveCheck As Parameter.CAutoReceiveCheck = New Parameter.CAutoReceiveCheck()
    Private myMailReceivePrint As Parameter.CMailReceivePrint = New Parameter.CMailReceivePrint()

#End Region
#Region "変数"

    ''' <summary> 30分間隔で受信 </summary>
    Public Const ReceiveMode_30sec As String = "30"
    ''' <summary> 60分間隔で受信 </summary>
    Public Const ReceiveMode_60sec As String = "60"
    ''' <summary> 90分間隔で受信 </summary>
    Public Const ReceiveMode_90sec As String = "90"
    ''' <summary> 120分間隔で受信 </summary>
    Public Const ReceiveMode_120sec As String = "120"
    ''' <summary> 150分間隔で受信 </summary>
    Public Const ReceiveMode_150sec As String = "150"
    ''' <summary> 180分間隔で受信 </summary>
    Public Const ReceiveMode_180sec As String = "180"
    ''' <summary> 210分間隔で受信 </summary>
    Public Const ReceiveMode_210sec As String = "210"
    ''' <summary> 240分間隔で受信 </summary>
    Public Const ReceiveMode_240sec As String = "240"
    ''' <summary> 270分間隔で受信 </summary>
    Public Const ReceiveMode_270sec As String = "270"
    ''' <summary> 300分間隔で受信 </summary>
    Public Const ReceiveMode_300sec As String = "300"

    ''' <summary> 温度計応答 有効 </summary>
    Private Const ReplayMdn_On As String = "On"
    ''' <summary> 温度計応答 無効 </summary>
    Private Const ReplayMdn_Off As String = "Off"
    ''' <summary> ｳｪﾌﾞから送信する受信結果通知  有効 </summary>
    Private Const MdnResult_On As String = "On"
    ''' <summary> ｳｪﾌﾞから送信する受信結果通知  無効 </summary>
    Private Const MdnResult_Off As String = "Off"
#End Region
#Region "プロパティ"
    ''' <summary>
    ''' ・プロパティ：POP によるメール受信を使用する
    ''' </summary>
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal Value As String)
            Me.myEnable = Value
        End Set
    End Property
    ''' <summary>
    ''' ・プロパティ：サーバー種別
    ''' </summary>
    Public Property ServerType() As String
        Get
            Return Me.myServerType
        End Get
        Set(ByVal Value As String)
            Me.myServerType = Value
        End Set
    End Property
    ''' <summary>
    ''' ・プロパティ：サーバーアドレス
    ''' </summary>
    Public Property ServerAddress() As String
        Get
            Return Me.myServerAddress
        End Get
        Set(ByVal Value As String)
            Me.myServerAddress = Value
        End Set
    End Property
    ''' <summary>
    ''' ・プロパティ：ポート番号
    ''' </summary>
    Public Property PortNo() As String
        Get
            Return Me.myPortNo
        End Get
        Set(ByVal Value As String)
            Me.myPortNo = Value
        End Set
    End Property
    ''' <summary>
    ''' ・プロパティ：ユーザー名
    ''' </summary>
    Public Property User() As String
        Get
            Return Me.myUser
        End Get
        Set(ByVal Value As String)
            Me.myUser = Value
        End Set
    End Property
    ''' <summary>
    ''' ・プロパティ：パスワード
    ''' </summary>
    Public Property Password() As String
        Get
            Return Me.myPassword
        End Get
        Set(ByVal Value As String)
            Me.myPassword = Value
        End Set
    End Property
    ''' <summary>
    ''' ・プロパティ：受信モード
    ''' </summary>
    Public Property TimeOut() As String
        Get
            Return Me.myTimeOut
        End Get
        Set(ByVal Value As String)
            Me.myTimeOut = Value
        End Set
    End Property
    ''' <summary>
    ''' ・プロパティ：APOP を使用する
    ''' </summary>
    Public Property Apop() As String
        Get
            Return Me.myApop
        End Get
        Set(ByVal Value As String)
            Me.myApop = Value
        End Set
    End Property
    ''' <summary>
    ''' ・プロパティ：SSL/TLS を使用する
    ''' </summary>
    Public Property UserSslTsl() As String
        Get
            Return Me.myUserSslTsl
        End Get
        Set(ByVal Value As String)
            Me.myUserSslTsl = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：VerificationStrength
    ''' </summary>
    Public Property VerificationStrength() As Parameter.CVerificationStrength
        Get
            Return Me.myVerificationStrength
        End Get
        Set(ByVal Value As Parameter.CVerificationStrength)
            Me.myVerificationStrength = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：サーバポート番号
    ''' </summary>
    Public Property SslTslPortNo() As String
        Get
            Return Me.mySslTslPortNo
        End Get
        Set(ByVal Value As String)
            Me.mySslTslPortNo = Value
        End Set
    End Property
    ''' <summary>
    ''' ・プロパティ：パスワード暗号化
    ''' </summary>
    <XmlIgnore()> _
    Public Property PasswordEnable() As String
        Get
            Return Me.myPasswordEnable
        End Get
        Set(ByVal Value As String)
            Me.myPasswordEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：ウェブから送信する受信結果通知
    ''' </summary>
    Public Property MdnResult() As String
        Get
            Return Me.myMdnResult
        End Get
        Set(ByVal Value As String)
            Me.myMdnResult = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：自動受信チェック
    ''' </summary>
    Public Property AutoReceiveCheck() As Parameter.CAutoReceiveCheck
        Get
            Return Me.myAutoReceiveCheck
        End Get
        Set(ByVal Value As Parameter.CAutoReceiveCheck)
            Me.myAutoReceiveCheck = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：メール受信時の印刷設定
    ''' </summary>
    Public Property MailReceivePrint() As Parameter.CMailReceivePrint
        Get
            Return Me.myMailReceivePrint
        End Get
        Set(ByVal Value As Parameter.CMailReceivePrint)
            Me.myMailReceivePrint = Value
        End Set
    End Property


#End Region
#Region "public メソッド"
    ''' <summary>
    ''' ・機能：オブジェクトの実態をコピーし、新たなインスタンスを返す.
    ''' ・返値：コピーされた新たなインスタンス
    ''' ・機能説明：
    ''' ・備　考：
    ''' </summary>
    Public Function Copy() As CMailReceive
        ' Strings, Password included, are assigned directly since they are immutable. The three
        ' nested objects go through their own Copy.
        Dim objInfo As New CMailReceive()
        With objInfo
            .Enable = Me.Enable
            .ServerType = Me.ServerType
            .ServerAddress = Me.ServerAddress
            .PortNo = Me.PortNo
            .User = Me.User
            .Password = Me.Password
            .TimeOut = Me.TimeOut
            .Apop = Me.Apop
            .UserSslTsl = Me.UserSslTsl
            .VerificationStrength = Me.VerificationStrength.Copy()
            .SslTslPortNo = Me.SslTslPortNo
            .PasswordEnable = Me.PasswordEnable
            .MdnResult = Me.MdnResult
            .AutoReceiveCheck = Me.AutoReceiveCheck.Copy()
            .MailReceivePrint = Me.MailReceivePrint.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' ・機能：全てのプロパティが一致した場合にTrue
    ''' ・返値：一致:True, 不一致:False
    ''' ・機能説明：
    ''' ・備　考：
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CMailReceive) As Boolean
        ' Checks members in declaration order and returns at the first difference, comparing
        ' strings ordinally and case-sensitively. PasswordEnable takes part even though XML does
        ' not carry it. A Nothing argument raises NullReferenceException.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.ServerType.Equals(.ServerType) Then Return False
            If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False
            If Not Me.PortNo.Equals(.PortNo) Then Return False
            If Not Me.User.Equals(.User) Then Return False
            If Not Me.Password.Equals(.Password) Then Return False
            If Not Me.TimeOut.Equals(.TimeOut) Then Return False
            If Not Me.Apop.Equals(.Apop) Then Return False
            If Not Me.UserSslTsl.Equals(.UserSslTsl) Then Return False
            If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False
            If Not Me.SslTslPortNo.Equals(.SslTslPortNo) Then Return False
            If Not Me.PasswordEnable.Equals(.PasswordEnable) Then Return False
            If Not Me.MdnResult.Equals(.MdnResult) Then Return False
            If Not Me.AutoReceiveCheck.Equals(.AutoReceiveCheck) Then Return False
            If Not Me.MailReceivePrint.Equals(.MailReceivePrint) Then Return False
        End With
        Return True
    End Function

#End Region

#Region "別アクセスプロパティ"
    ''' <summary>
    ''' ・プロパティ：(bool)POP によるメール受信を使用する
    ''' ・備　考：xml書込時は無視される
    ''' </summary>
    <XmlIgnoreAttribute()> _
    Public Property IsEnable() As Boolean
        Get
            ' CBool reads "True"/"False" in any letter case, and numeric text with "0" giving
            ' False. Empty or other text throws InvalidCastException.
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            ' CStr(Value) stores "True" or "False", matching the field defaults.
            myEnable = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：(bool)SSL/TLS を使用する
    ''' ・備　考：xml書込時は無視される
    ''' </summary>
    <XmlIgnoreAttribute()> _
    Public Property IsUserSslTsl() As Boolean
        Get
            ' Uses the same CBool/CStr conversion as IsEnable, over the SSL/TLS switch.
            Return CBool(myUserSslTsl)
        End Get
        Set(ByVal Value As Boolean)
            myUserSslTsl = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：(bool)APOP を使用する
    ''' ・備　考：xml書込時は無視される
    ''' </summary>
    <XmlIgnoreAttribute()> _
    Public Property IsApop() As Boolean
        Get
            ' Uses the same conversion again. The "False" default from CStr(False) means a new
            ' instance reads False here.
            Return CBool(myApop)
        End Get
        Set(ByVal Value As Boolean)
            myApop = CStr(Value)
        End Set
    End Property
    ''' <summary>
    ''' ・プロパティ：(bool)パスワード暗号化
    ''' ・備　考：xml書込時は無視される
    ''' </summary>
    <XmlIgnoreAttribute()> _
    Public Property IsPasswordEnable() As Boolean
        Get
            ' Works on the XmlIgnore field, so a value set here is lost in an XML round trip.
            Return CBool(myPasswordEnable)
        End Get
        Set(ByVal Value As Boolean)
            myPasswordEnable = CStr(Value)
        End Set
    End Property
    ''' <summary>
    ''' ・プロパティ：(bool)ウェブから送信する受信結果通知
    ''' ・備　考：xml書込時は無視される
    ''' </summary>
    <XmlIgnoreAttribute()> _
    Public Property IsMdnResult() As Boolean
        Get
            ' Only the exact text "On" reads as True. "Off", an empty string and "True" all read
            ' as False.
            If Me.myMdnResult = MdnResult_On Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Writes "On" or "Off", not the "True"/"False" text that the CBool-based wrappers
            ' above use.
            If Value = True Then
                Me.myMdnResult = MdnResult_On
            Else
                Me.myMdnResult = MdnResult_Off
            End If
        End Set
    End Property

#End Region

End Class
End Namespace
