' Holds the mail receiving settings that XmlSerializer writes under the type name MailReceive.
' These cover the server type, address and port, account name and password, polling interval, APOP
' and SSL/TLS flags with their own port and certificate check, MDN sending, automatic receive, and
' print options. The constructor gives every field a value, so no string starts as Nothing. The
' flags are stored as text and exposed as Boolean through XmlIgnore Is properties: four of them
' rely on Visual Basic implicit conversion to and from the texts True and False, while IsMdnResult
' maps to On and Off. Copy and Equals cover all fifteen stored members, including PasswordEnable,
' which is not serialized.
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    ''' <summary>
    ''' Network情報・メール受信設定
    ''' </summary>
    ''' <remarks>
    ''' NetworkConfigデータに依存する処理はここに記述する
    ''' </remarks>
    ''' <history>
    ''' [public]	2012/11/12	新規作成
    ''' [public]	2016/01/22	Ifax Fax3.0対応
    ''' </history>
    <XmlType("MailReceive")> _
    Public Class CMailReceive

        ''' <summary>初期値設定</summary>
        ''' <remarks>ヌルだった場合の初期値等変換が必要な場合に記載</remarks>
        Public Sub New()
            ' False.ToString gives the text False, and the Is properties for enable, APOP, SSL/TLS
            ' and password read it as False.
            myEnable = False.ToString
            myServerType = ""
            myServerAddress = ""
            myPortNo = ""
            myUser = ""
            myPassword = ""
            ' The interval defaults to the text 30, the shortest of the ten ReceiveMode values.
            ' The TimeOut setter accepts any text, so those constants are the only place the
            ' choices are listed.
            myTimeOut = ReceiveMode_30sec
            myApop = False.ToString
            myUserSslTsl = False.ToString
            ' Each Parameter member gets a new object here, so Copy and Equals, which call into
            ' them without a null check, work on a freshly built instance.
            myVerificationStrength = New psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CVerificationStrength
            mySslTslPortNo = ""
            myPasswordEnable = False.ToString
            ' MDN sending starts as On, so IsMdnResult reads True on a new object.
            myMdnResult = MdnResult_On
            myAutoReceiveCheck = New Parameter.CAutoReceiveCheck()
            myMailReceivePrint = New Parameter.CMailReceivePrint
        End Sub

        ''' <summary>メール受信 有効化</summary>
        ''' <remarks></remarks>
        Private myEnable As String
        ''' <summary>サーバタイプ</summary>
        ''' <remarks>POP | IMAP</remarks>
        Private myServerType As String
        ''' <summary>サーバアドレス</summary>
        ''' <remarks></remarks>
        Private myServerAddress As String
        ''' <summary>ポート番号</summary>
        ''' <remarks></remarks>
        Private myPortNo As String
        ''' <summary>ユーザ名</summary>
        ''' <remarks></remarks>
        Private myUser As String
        ''' <summary>パスワード</summary>
        ''' <remarks></remarks>
        Private myPassword As String
        ''' <summary>受信間隔</summary>
        ''' <remarks>30 | 60 | 90 | 120 | 150 | 180 | 210 | 240 | 270 | 300</remarks>
        Private myTimeOut As String
        ''' <summary>APOP 有効化</summary>
        ''' <remarks></remarks>
        Private myApop As String
        ''' <summary>SSL/TLU 有効化</summary>
        ''' <remarks></remarks>
        Private myUserSslTsl As String
        ''' <summary>証明書の検証</summary>
        ''' <remarks>証明書の検証 Common検証 Auth検証</remarks>
        Private myVerificationStrength As Parameter.CVerificationStrength
        ''' <summary>SSL/TLU ポート番号</summary>
        ''' <remarks></remarks>
        Private mySslTslPortNo As String

        ''' <summary>パスワード 有効化</summary>
        ''' <remarks>なぜか原本が存在する pas module</remarks>
        Private myPasswordEnable As String

        ''' <summary>メール受信設定(MDN送信)</summary>
        ''' <remarks></remarks>
        Private myMdnResult As String

        ''' <summary>自動受信設定(自動受信)</summary>
        ''' <remarks></remarks>
        Private myAutoReceiveCheck As Parameter.CAutoReceiveCheck

        ''' <summary>メール受信設定(印刷許可/禁止)</summary>
        ''' <remarks></remarks>
        Private myMailReceivePrint As Parameter.CMailReceivePrint

#Region " ####CONST#### "
        ''' <summary>設定を受信するタイミングの設定 30sec</summary>
        ''' <remarks></remarks>
        Public Const ReceiveMode_30sec As String = "30"
        ''' <summary>設定を受信するタイミングの設定 60sec</summary>
        ''' <remarks></remarks>
        Public Const ReceiveMode_60sec As String = "60"
        ''' <summary>設定を受信するタイミングの設定 90sec</summary>
        ''' <remarks></remarks>
        Public Const ReceiveMode_90sec As String = "90"
        ''' <summary>設定を受信するタイミングの設定 120sec</summary>
        ''' <remarks></remarks>
        Public Const ReceiveMode_120sec As String = "120"
        ''' <summary>設定を受信するタイミングの設定 150sec</summary>
        ''' <remarks></remarks>
        Public Const ReceiveMode_150sec As String = "150"
        ''' <summary>設定を受信するタイミングの設定 180sec</summary>
        ''' <remarks></remarks>
        Public Const ReceiveMode_180sec As String = "180"
        ''' <summary>設定を受信するタイミングの設定 210sec</summary>
        ''' <remarks></remarks>
        Public Const ReceiveMode_210sec As String = "210"
        ''' <summary>設定を受信するタイミングの設定 240sec</summary>
        ''' <remarks></remarks>
        Public Const ReceiveMode_240sec As String = "240"
        ''' <summary>設定を受信するタイミングの設定 270sec</summary>
        ''' <remarks></remarks>
        Public Const ReceiveMode_270sec As String = "270"
        ''' <summary>設定を受信するタイミングの設定 300sec</summary>
        ''' <remarks></remarks>
        Public Const ReceiveMode_300sec As String = "300"

        ''' <summary>メール受信設定(MDN送信)値 On</summary>
        Private Const ReplayMdn_On As String = "On"
        ''' <summary>メール受信設定(MDN送信)値 Off</summary>
        Private Const ReplayMdn_Off As String = "Off"


        ''' <summary>MDN受信の可否 設定値 On</summary>
        ''' <remarks>ON</remarks>
        Private Const MdnResult_On As String = "On"
        ''' <summary>MDN受信の可否 設定値 Off</summary>
        ''' <remarks>OFF</remarks>
        Private Const MdnResult_Off As String = "Off"

#End Region

#Region " ####PROPERTY#### "
        ''' <summary>メール受信 有効化</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Set(ByVal value As String)
                ' Any text is accepted, but IsEnable can only read texts that convert to Boolean,
                ' such as True or False.
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property
        ''' <summary>サーバタイプ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>POP | IMAP</remarks>
        Public Property ServerType() As String
            Set(ByVal value As String)
                ' ServerType is free text; the POP or IMAP choice is not checked in this class.
                myServerType = value
            End Set
            Get
                Return myServerType
            End Get
        End Property
        ''' <summary>サーバアドレス</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ServerAddress() As String
            Set(ByVal value As String)
                myServerAddress = value
            End Set
            Get
                Return myServerAddress
            End Get
        End Property
        ''' <summary>ポート番号</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Set(ByVal value As String)
                ' PortNo and SslTslPortNo are separate text fields; both start empty, and neither
                ' is checked as a number here.
                myPortNo = value
            End Set
            Get
                Return myPortNo
            End Get
        End Property
        ''' <summary>ユーザ名</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property User() As String
            Set(ByVal value As String)
                myUser = value
            End Set
            Get
                Return myUser
            End Get
        End Property
        ''' <summary>パスワード</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Set(ByVal value As String)
                ' The password is held and returned as plain text, and Copy and Equals treat it
                ' like any other string.
                myPassword = value
            End Set
            Get
                Return myPassword
            End Get
        End Property
        ''' <summary>受信間隔</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>30 | 60 | 90 | 120 | 150 | 180 | 210 | 240 | 270 | 300</remarks>
        Public Property TimeOut() As String
            Set(ByVal value As String)
                myTimeOut = value
            End Set
            Get
                Return myTimeOut
            End Get
        End Property
        ''' <summary>APOP 有効化</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Apop() As String
            Set(ByVal value As String)
                myApop = value
            End Set
            Get
                Return myApop
            End Get
        End Property
        ''' <summary>SSL/TLU 有効化</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserSslTsl() As String
            Set(ByVal value As String)
                myUserSslTsl = value
            End Set
            Get
                Return myUserSslTsl
            End Get
        End Property
        ''' <summary>証明書の検証</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Set(ByVal value As Parameter.CVerificationStrength)
                ' The setter keeps the given verification object itself rather than a copy.
                myVerificationStrength = value
            End Set
            Get
                Return myVerificationStrength
            End Get
        End Property
        ''' <summary>SSL/TLU ポート番号</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SslTslPortNo() As String
            Set(ByVal value As String)
                mySslTslPortNo = value
            End Set
            Get
                Return mySslTslPortNo
            End Get
        End Property

        ''' <summary>パスワード 有効化</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>なぜか原本が存在する pas module</remarks>
        <XmlIgnore()> _
        Public Property PasswordEnable() As String
            Set(ByVal value As String)
                ' This property is XmlIgnore, so XmlSerializer neither writes it nor reads it. A
                ' deserialized object keeps the constructor's False, while Copy and Equals still
                ' carry and compare the value.
                myPasswordEnable = value
            End Set
            Get
                Return myPasswordEnable
            End Get
        End Property

        ''' <summary>メール受信設定(MDN送信)</summary>
        ''' <value>文字列</value>
        ''' <returns></returns>
        ''' <remarks>On|Off</remarks>
        Public Property MdnResult() As String
            Set(ByVal value As String)
                ' Any text is stored, and IsMdnResult treats only the text On as enabled.
                myMdnResult = value
            End Set
            Get
                Return myMdnResult
            End Get
        End Property

        ''' <summary>自動受信設定(自動受信)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutoReceiveCheck() As Parameter.CAutoReceiveCheck
            Set(ByVal value As Parameter.CAutoReceiveCheck)
                ' The setter stores the given object itself, as with the other Parameter members.
                ' Copy and Equals call into it, so it must not be Nothing.
                myAutoReceiveCheck = value
            End Set
            Get
                Return myAutoReceiveCheck
            End Get
        End Property

        ''' <summary>メール受信設定(印刷許可/禁止)</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MailReceivePrint() As Parameter.CMailReceivePrint
            Set(ByVal value As Parameter.CMailReceivePrint)
                ' The print settings object is stored as given, and Copy replaces it with a copy
                ' in the new instance.
                myMailReceivePrint = value
            End Set
            Get
                Return myMailReceivePrint
            End Get
        End Property

#End Region

#Region " ####METHOD#### "
        ''' <summary>
        ''' コピーメソッド
        ''' Deep Copy に使用する
        ''' </summary>
        ''' <returns>コピーした値タイプオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMailReceive
            ' New CMailReceive runs the constructor, and each Parameter object it made is replaced
            ' by a copy of this instance's member, so the two objects share none of them. Strings,
            ' the password included, are assigned directly because they are immutable.
            ' AutoReceiveCheck.Copy is called without parentheses, which Visual Basic allows for a
            ' method call.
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
                .AutoReceiveCheck = Me.AutoReceiveCheck.Copy
                .MailReceivePrint = Me.MailReceivePrint.Copy()

            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' 同一性の確認
        ''' 値タイプの場合はこのメソッドを実装し、内容物で比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:内容物が等しい／False:内容物が異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMailReceive) As Boolean
            ' Compares the fifteen members in the same order as Copy and stops at the first
            ' difference. Text is compared by ordinal value, so False and false differ, although
            ' the Is properties read both as False. A Nothing argument, or a Nothing member on
            ' this side, throws NullReferenceException.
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

#Region " ####PROPERTY##### "
        ''' <summary>メール受信 有効化</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>bool型</remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal value As Boolean)
                ' The Boolean is converted implicitly to the text True or False, which is what
                ' Enable and the XML then hold.
                myEnable = value
            End Set
            Get
                ' The text is converted implicitly to Boolean. True and False in any letter case
                ' convert, and text such as On throws InvalidCastException.
                Return myEnable
            End Get
        End Property
        ''' <summary>SSL/TLU 有効化</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>bool型</remarks>
        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Set(ByVal value As Boolean)
                ' Uses the same implicit conversion as IsEnable and writes True or False into
                ' UserSslTsl.
                myUserSslTsl = value
            End Set
            Get
                ' Reads UserSslTsl the same way, so a value set through the string property must
                ' be a Boolean word.
                Return myUserSslTsl
            End Get
        End Property
        ''' <summary>APOP 有効化</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>bool型</remarks>
        <XmlIgnore()> _
        Public Property IsApop() As Boolean
            Set(ByVal value As Boolean)
                ' Uses the same conversion for the APOP flag.
                myApop = value
            End Set
            Get
                ' Reads the flag back the same way, with InvalidCastException for text that is not
                ' a Boolean word.
                Return myApop
            End Get
        End Property

        ''' <summary>パスワード 有効化</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>bool型</remarks>
        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Set(ByVal value As Boolean)
                ' Writes True or False into PasswordEnable. Since that property is not serialized,
                ' the change lives only in memory and in copies.
                myPasswordEnable = value
            End Set
            Get
                ' Reads PasswordEnable with the same implicit conversion.
                Return myPasswordEnable
            End Get
        End Property

        ''' <summary>MDN受信の可否</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>ブール型値として取得。On=true,OnでないもののすべてがFalse。</remarks>
        <XmlIgnore()> _
        Public Property IsMdnResult() As Boolean
            Get
                ' The Visual Basic = operator on strings does not throw for Nothing, so a Nothing
                ' field reads False here.
                If Me.myMdnResult = MdnResult_On Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes MdnResult_On or MdnResult_Off, so after any set, MdnResult holds On or
                ' Off; for example, setting False and then reading gives False, and the XML holds
                ' Off.
                If value Then
                    Me.myMdnResult = MdnResult_On
                Else
                    Me.myMdnResult = MdnResult_Off
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
