' Holds the mail-receive settings as an XML-serializable object with the element name MailReceive.
' Most values are strings, alongside two nested settings objects. The constructor gives every
' field a default. Copy builds a fresh instance and overwrites every field, taking nested objects
' through their own Copy. Equals walks the same fields and stops at the first difference. Yes/no
' settings are stored as "True"/"False" text behind XmlIgnore'd Boolean wrappers, except the two
' MDN settings, which use "On"/"Off".
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Util
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' CMailReceiveクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="MailReceive")> _
    Public Class CMailReceive

#Region "定数定義"

        ''' <summary>
        ''' Timeout choices in seconds, from 30 to 300 in steps of 30. Within this class only
        ''' ReceiveMode_30sec is referenced, as the TimeOut default.
        ''' </summary>
        Public Const ReceiveMode_30sec As String = "30" 'メール受信間隔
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
        ''' ReplayMdn and MdnResult store these texts rather than "True"/"False". That is why
        ''' IsReplayMdn and IsMdnResult compare against them instead of using CBool. Both pairs use
        ''' identical text.
        ''' </summary>
        Private Const ReplayMdn_On As String = "On"
        Private Const ReplayMdn_Off As String = "Off"
        Private Const MdnResult_On As String = "On"
        Private Const MdnResult_Off As String = "Off"

#End Region

#Region "変数定義"

        ''' <summary>
        ''' None of these fields has an initializer. The constructor assigns every one of them,
        ''' which is what lets Copy and Equals call methods on a newly created instance without
        ''' hitting Nothing.
        ''' </summary>
        Private myEnable As String                          'メール受信機能のOnOff
        Private myServerType As String                      'サーバータイプ
        Private myServerAddress As String                   'サーバーアドレス
        Private myPortNo As String                          'ポート番号
        Private myUser As String                            'POP受信のログインユーザー名
        ''' <summary>
        ''' Held and compared as an ordinary string. Copy passes it across and Equals compares it
        ''' like any other field.
        ''' </summary>
        Private myPassword As String                        'POP受信のログインパスワード
        Private myAutoReceive As String                     '自動受信設定
        Private myPollingInterval As String                 'メールボックスのチェックする間隔
        Private myReplayMdn As String                       'MDN要求を受信した場合にMDNを返信する    
        Private myTimeOut As String                         'TimeOut
        Private myApop As String                            'Apop
        Private myUserSslTsl As String                      'Ssl/Tsl設定
        ''' <summary>
        ''' Copy and Equals both call into this object. It must stay non-Nothing, or they throw
        ''' NullReferenceException.
        ''' </summary>
        Private myVerificationStrength As CVerificationStrength     '更新通知 サーバー証明書の検証強度
        Private mySslTslPortNo As String                    'Ssl/Tsl設定のポート番号
        Private myPasswordEnable As String                  'パスワード暗号化
        Private myMdnResult As String                       'MDNを受信した場合、メール通知する
        ''' <summary>
        ''' Same rule as VerificationStrength: Copy and Equals dereference it without a check.
        ''' </summary>
        Private myAutoReceiveCheck As CAutoReceiveCheck     '自動受信動作設定

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' メール受信機能のOnOff
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property


        ''' <summary>
        ''' サーバータイプ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal Value As String)
                myServerType = Value
            End Set
        End Property

        ''' <summary>
        ''' サーバーアドレス
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' ポート番号
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' POP受信のログインユーザー
        ''' </summary>
        ''' <remarks></remarks>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property

        ''' <summary>
        ''' POP受信のログインパスワード
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' 自動受信設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AutoReceive() As String
            Get
                Return myAutoReceive
            End Get
            Set(ByVal Value As String)
                myAutoReceive = Value
            End Set
        End Property

        ''' <summary>
        ''' メールボックスをチェックする間隔
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PollingInterval() As String
            Get
                Return myPollingInterval
            End Get
            Set(ByVal Value As String)
                myPollingInterval = Value
            End Set
        End Property

        ''' <summary>
        ''' MDN要求を受信した場合、MDNを返信する
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ReplayMdn() As String
            Get
                Return myReplayMdn
            End Get
            Set(ByVal Value As String)
                myReplayMdn = Value
            End Set
        End Property

        ''' <summary>
        ''' TimeOut
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' Apop
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Apop() As String
            Get
                Return myApop
            End Get
            Set(ByVal Value As String)
                myApop = Value
            End Set
        End Property

        ''' <summary>
        ''' Ssl/Tsl設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal Value As String)
                myUserSslTsl = Value
            End Set
        End Property

        ''' <summary>
        ''' 更新通知 サーバー証明書の検証強度
        ''' </summary>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        ''' <summary>
        ''' Ssl/Tsl設定のポート番号
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal Value As String)
                mySslTslPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' パスワード暗号化
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal Value As String)
                myPasswordEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' MDNを受信した場合、メール通知する
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MdnResult() As String
            Get
                Return myMdnResult
            End Get
            Set(ByVal Value As String)
                myMdnResult = Value
            End Set
        End Property


        ''' <summary>
        ''' 自動受信動作設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AutoReceiveCheck() As CAutoReceiveCheck
            Get
                Return myAutoReceiveCheck
            End Get
            Set(ByVal Value As CAutoReceiveCheck)
                myAutoReceiveCheck = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Every Boolean-like default is written in the "True"/"False" form that CBool reads
            ' back. A fresh instance therefore reads IsEnable False, IsAutoReceive True, and
            ' IsApop, IsUserSslTsl and IsPasswordEnable False.
            myEnable = "False"                      'メール受信機能のOnOff
            myServerType = ""                       'サーバータイプ
            myServerAddress = ""                    'サーバーアドレス
            myPortNo = ""                           'ポート番号
            myUser = ""                             'POP受信のログインユーザー名
            myPassword = ""                         'POP受信のログインパスワード
            ' CStr(True) yields "True", so IsAutoReceive reads True on a new object.
            myAutoReceive = CStr(True)              '自動受信設定
            ' "15" is not one of the ReceiveMode constants; those constants only feed TimeOut in
            ' this class.
            myPollingInterval = "15"                'メールボックスのチェックする間隔  (15min:デフォルト)
            myReplayMdn = ReplayMdn_Off             'MDN要求を受信した場合にMDNを返信する    
            ' TimeOut starts at "30", the same text as ReceiveMode_30sec.
            myTimeOut = ReceiveMode_30sec           'TimeOut
            myApop = CStr(False)                    'Apop
            myUserSslTsl = CStr(False)              'Ssl/Tsl設定
            ' Each instance gets its own nested objects, so settings objects never share them by
            ' default.
            myVerificationStrength = New CVerificationStrength           'サーバー証明書の検証強度
            mySslTslPortNo = ""                     'Ssl/Tsl設定のポート番号
            myPasswordEnable = CStr(False)          'パスワード暗号化
            ' The MDN defaults differ: MdnResult starts "On" and ReplayMdn starts "Off". On a new
            ' instance IsMdnResult is True and IsReplayMdn is False.
            myMdnResult = MdnResult_On              'MDNを受信した場合、メール通知する
            myAutoReceiveCheck = New CAutoReceiveCheck '自動受信動作設定

        End Sub

#End Region

#Region "メソッド"

        ''' <summary>
        ''' デバイス情報設定クラスのクローンを作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMailReceive

            ' The new instance first gets the constructor defaults. The assignments below then
            ' replace every one of them with the source's values.
            Dim newInfo As New CMailReceive()

            With newInfo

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
                ' Nested objects are copied through their own Copy, so the clone does not share
                ' these references with the source. If the source's value is Nothing, this line
                ' throws.
                .VerificationStrength = Me.VerificationStrength.Copy
                .SslTslPortNo = Me.SslTslPortNo
                .PasswordEnable = Me.PasswordEnable
                .MdnResult = Me.MdnResult
                .AutoReceiveCheck = Me.AutoReceiveCheck.Copy

            End With

            Return newInfo

        End Function

        ''' <summary>
        ''' メニュー設定値の比較
        ''' </summary>
        ''' <param name="objInfo">CMailReceiveクラス</param>
        ''' <returns>True:一致、False:不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMailReceive) As Boolean

            ' Declared without Overloads, so through a CMailReceive reference this method hides
            ' Object.Equals(Object) by name. When called through an Object reference, the base
            ' Equals applies instead. A Nothing objInfo throws at the first field access.
            With objInfo

                'メール受信機能のOnOff
                If Not (Enable.Equals(.Enable)) Then
                    Return False
                End If

                'サーバータイプ
                If Not (ServerType.Equals(.ServerType)) Then
                    Return False
                End If

                'サーバーアドレス
                If Not (ServerAddress.Equals(.ServerAddress)) Then
                    Return False
                End If

                'ポート番号
                If Not (PortNo.Equals(.PortNo)) Then
                    Return False
                End If

                'POP受信のログインユーザー名
                If Not (User.Equals(.User)) Then
                    Return False
                End If

                'POP受信のログインパスワード
                If Not (Password.Equals(.Password)) Then
                    Return False
                End If

                '自動受信設定
                If Not (AutoReceive.Equals(.AutoReceive)) Then
                    Return False
                End If

                'メールボックスのチェックする間隔 
                If Not (PollingInterval.Equals(.PollingInterval)) Then
                    Return False
                End If

                'MDN要求を受信した場合にMDNを返信する    
                If Not (ReplayMdn.Equals(.ReplayMdn)) Then
                    Return False
                End If

                'TimeOut
                If Not (TimeOut.Equals(.TimeOut)) Then
                    Return False
                End If

                'Apop
                If Not (Apop.Equals(.Apop)) Then
                    Return False
                End If

                'Ssl/Tsl設定
                If Not (UserSslTsl.Equals(.UserSslTsl)) Then
                    Return False
                End If

                '更新通知 サーバー証明書の検証強度
                If Not (VerificationStrength.Equals(.VerificationStrength)) Then
                    Return False
                End If

                'Ssl/Tsl設定のポート番号
                If Not (SslTslPortNo.Equals(.SslTslPortNo)) Then
                    Return False
                End If

                'パスワード暗号化
                If Not (PasswordEnable.Equals(.PasswordEnable)) Then
                    Return False
                End If

                'MDNを受信した場合、メール通知する
                If Not (MdnResult.Equals(.MdnResult)) Then
                    Return False
                End If

                '自動受信動作設定
                If Not (AutoReceiveCheck.Equals(.AutoReceiveCheck)) Then
                    Return False
                End If

            End With

            ' Reached only when all 17 fields have passed their checks above.
            Return True

        End Function

#End Region

#Region "拡張プロパティ"

        ''' <summary>
        ''' 更新通知
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True"/"False" in any case, and numeric text such as "0" gives
                ' False. Any other text, for example "" assigned through Enable, throws
                ' InvalidCastException here.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(Boolean) writes "True" or "False", the same form the constructor uses, so
                ' the string and Boolean views stay in step.
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Ssl/Tsl設定
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' Same conversion rules as IsEnable: text CBool cannot parse throws, and the
                ' setter always stores "True"/"False".
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal Value As Boolean)
                myUserSslTsl = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Apop
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsApop() As Boolean
            Get
                Return CBool(myApop)
            End Get
            Set(ByVal Value As Boolean)
                myApop = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' 自動受信設定
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAutoReceive() As Boolean
            Get
                ' Reads True by default because the constructor stores CStr(True).
                Return CBool(myAutoReceive)
            End Get
            Set(ByVal Value As Boolean)
                myAutoReceive = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' パスワード暗号化
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                Return CBool(myPasswordEnable)
            End Get
            Set(ByVal Value As Boolean)
                myPasswordEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' MDN要求を受信した場合にMDNを返信する
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsReplayMdn() As Boolean
            Get
                ' Only text equal to "On" under the = operator reads True. "True", "", Nothing or
                ' any other value reads False rather than throwing as the CBool-based properties
                ' do.
                If (myReplayMdn = ReplayMdn_On) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' The setter stores only "On" or "Off", so values written through IsReplayMdn
                ' always read back the same.
                If Value Then
                    myReplayMdn = ReplayMdn_On
                Else
                    myReplayMdn = ReplayMdn_Off
                End If
            End Set
        End Property

        ''' <summary>
        ''' MDNを受信した場合、メール通知する
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsMdnResult() As Boolean
            Get
                ' Mirrors IsReplayMdn: anything other than "On" is False. A new instance reads
                ' True because the constructor stores MdnResult_On.
                If (myMdnResult = MdnResult_On) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only the On/Off texts, keeping MdnResult in the form the getter tests
                ' for.
                If Value Then
                    myMdnResult = MdnResult_On
                Else
                    myMdnResult = MdnResult_Off
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
