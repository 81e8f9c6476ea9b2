' Holds the settings for receiving mail from a POP3 or IMAP4 server, serialized as MailReceive. It
' covers server address, port, account, a timeout chosen from ten preset values, APOP and SSL/TLS
' flags with their own port, MDN handling, and nested verification, auto-check and print settings.
' Flags are stored as text, and several have XmlIgnore Boolean views over the same fields;
' IsMdnResult maps to "On"/"Off", while the other views use "True"/"False". Copy and Equals cover
' all fifteen stored members in the same order. PasswordEnable is excluded from XML, so only Copy
' and Equals carry it.
Namespace AdminSetting.Network

    ''' <summary>
    ''' CMailReceive
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="MailReceive")> _
    Public Class CMailReceive

        ''' <summary>Enable Receive</summary>
        ''' <remarks>True(ON):On,False(OFF):Off</remarks>
        Private myEnable As String = "False"

        ''' <summary>ServerType</summary>
        ''' <remarks>Pop3, Imap4</remarks>
        Private myServerType As String = ""

        ''' <summary>ServerAddress</summary>
        ''' <remarks>xxxx.xxxx.xxxx(0-128)</remarks>
        Private myServerAddress As String = ""

        ''' <summary>PortNo</summary>
        ''' <remarks>999(0-65535)</remarks>
        Private myPortNo As String = ""

        ''' <summary>User</summary>
        ''' <remarks>xxxx.xxxx.xxxx(0-128)</remarks>
        Private myUser As String = ""

        ''' <summary>Password</summary>
        ''' <remarks>xxxx.xxxx.xxxx(0-128)</remarks>
        Private myPassword As String = ""

        ''' <summary>TimeOut</summary>
        ''' <remarks>TimeOut(ms)(30, 60, 90, 120, 150, 180, 210, 240, 270, 300)</remarks>
        Private myTimeOut As String = ReceiveMode_30sec

        ''' <summary>Apop</summary>
        ''' <remarks>True(ON):On,False(OFF):Off</remarks>
        Private myApop As String = False

        ''' <summary>UserSslTsl</summary>
        ''' <remarks>True(ON):On,False(OFF):Off</remarks>
        Private myUserSslTsl As String = False

        ''' <summary>VerificationStrength(Strong, Middle(off))</summary>
        ''' <remarks>CVerificationStrength</remarks>
        Private myVerificationStrength As New Parameter.CVerificationStrength()

        ''' <summary>SslTslPortNo</summary>
        ''' <remarks>SslTslPortNo(0-65535)</remarks>
        Private mySslTslPortNo As String = ""

        ''' <summary>PasswordEnable</summary>
        ''' <remarks>True(ON):On,False(OFF):Off</remarks>
        Private myPasswordEnable As String = False

        ''' <summary>MdnResult(DeliveryMdnResult)</summary>
        ''' <remarks>On,Off</remarks>
        Private myMdnResult As String = MdnResult_On

        ''' <summary>AutoReceiveCheck</summary>
        ''' <remarks>AutoReceiveCheck</remarks>
        Private myAutoReceiveCheck As New Parameter.CAutoReceiveCheck()

        ''' <summary>MailReceivePrint</summary>
        ''' <remarks>MailReceivePrint</remarks>
        Private myMailReceivePrint As New Parameter.CMailReceivePrint()

        ''' <summary>POP3/IMAP受信間隔の設定列挙体(30秒毎)</summary>
        Public Const ReceiveMode_30sec As String = "30"
        ''' <summary>POP3/IMAP受信間隔の設定列挙体(60秒毎)</summary>
        Public Const ReceiveMode_60sec As String = "60"
        ''' <summary>POP3/IMAP受信間隔の設定列挙体(90秒毎)</summary>
        Public Const ReceiveMode_90sec As String = "90"
        ''' <summary>POP3/IMAP受信間隔の設定列挙体(120秒毎)</summary>
        Public Const ReceiveMode_120sec As String = "120"
        ''' <summary>POP3/IMAP受信間隔の設定列挙体(150秒毎)</summary>
        Public Const ReceiveMode_150sec As String = "150"
        ''' <summary>POP3/IMAP受信間隔の設定列挙体(180秒毎)</summary>
        Public Const ReceiveMode_180sec As String = "180"
        ''' <summary>POP3/IMAP受信間隔の設定列挙体(210秒毎)</summary>
        Public Const ReceiveMode_210sec As String = "210"
        ''' <summary>POP3/IMAP受信間隔の設定列挙体(240秒毎)</summary>
        Public Const ReceiveMode_240sec As String = "240"
        ''' <summary>POP3/IMAP受信間隔の設定列挙体(270秒毎)</summary>
        Public Const ReceiveMode_270sec As String = "270"
        ''' <summary>POP3/IMAP受信間隔の設定列挙体(300秒毎)</summary>
        Public Const ReceiveMode_300sec As String = "300"

        Private Const ReplayMdn_On As String = "On"
        Private Const ReplayMdn_Off As String = "Off"

        ''' <summary>On</summary>
        Private Const MdnResult_On As String = "On"
        ''' <summary>Off</summary>
        Private Const MdnResult_Off As String = "Off"

        ''' <summary>Enable Receive</summary>
        ''' <value>True(ON):On,False(OFF):Off</value>
        ''' <returns>True(ON):On,False(OFF):Off</returns>
        Public Property Enable() As String
            Get
                ' Starts as "False". IsEnable converts this same field to and from Boolean.
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>ServerType</summary>
        ''' <value> Pop3,Imap4</value>
        ''' <returns> Pop3 , Imap4</returns>
        Public Property ServerType() As String
            Get
                ' Starts empty. The remark lists Pop3 and Imap4, but the setter stores any text.
                Return Me.myServerType
            End Get
            Set(ByVal value As String)
                Me.myServerType = value
            End Set
        End Property

        ''' <summary>ServerAddress</summary>
        ''' <value>xxxx.xxxx.xxxx(0-128)</value>
        ''' <returns>xxxx.xxxx.xxxx(0-128)</returns>
        Public Property ServerAddress() As String
            Get
                ' Starts empty. The remark gives 0 to 128 characters, which nothing here enforces.
                Return Me.myServerAddress
            End Get
            Set(ByVal value As String)
                Me.myServerAddress = value
            End Set
        End Property

        ''' <summary>PortNo</summary>
        ''' <value>999(0-65535)</value>
        ''' <returns>999(0-65535)</returns>
        Public Property PortNo() As String
            Get
                ' The port is kept as text and starts empty. The documented range of 0 to 65535 is
                ' not checked here.
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                Me.myPortNo = value
            End Set
        End Property

        ''' <summary>User</summary>
        ''' <value>xxxx.xxxx.xxxx(0-128)</value>
        ''' <returns>xxxx.xxxx.xxxx(0-128)</returns>
        Public Property User() As String
            Get
                Return Me.myUser
            End Get
            Set(ByVal value As String)
                Me.myUser = value
            End Set
        End Property

        ''' <summary>Password</summary>
        ''' <value>xxxx.xxxx.xxxx(0-128)</value>
        ''' <returns>xxxx.xxxx.xxxx(0-128)</returns>
        Public Property Password() As String
            Get
                ' Equals compares this ordinally like the other strings, so two instances that
                ' differ only in password compare unequal.
                Return Me.myPassword
            End Get
            Set(ByVal value As String)
                Me.myPassword = value
            End Set
        End Property

        ''' <summary>TimeOut</summary>
        ''' <value>TimeOut(ms)(30, 60, 90, 120, 150, 180, 210, 240, 270, 300))</value>
        ''' <returns>TimeOut(回)(30, 60, 90, 120, 150, 180, 210, 240, 270, 300) </returns>
        Public Property TimeOut() As String
            Get
                ' Defaults to ReceiveMode_30sec ("30"). The ten ReceiveMode constants run from
                ' "30" to "300" in steps of 30, but the setter accepts any text.
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property

        ''' <summary>Apop</summary>
        ''' <value>True(ON):On,False(OFF):Off</value>
        ''' <returns>True(ON):On,False(OFF):Off</returns>
        Public Property Apop() As String
            Get
                ' myApop was initialised with the Boolean False, which implicit conversion stores
                ' as the string "False". IsApop reads and writes this same field.
                Return Me.myApop
            End Get
            Set(ByVal value As String)
                Me.myApop = value
            End Set
        End Property

        ''' <summary>UserSslTsl</summary>
        ''' <value>True(ON):On,False(OFF):Off</value>
        ''' <returns>True(ON):On,False(OFF):Off</returns>
        Public Property UserSslTsl() As String
            Get
                ' Initialised from the Boolean False, so it holds "False". IsUserSslTsl is the
                ' Boolean view of this field.
                Return Me.myUserSslTsl
            End Get
            Set(ByVal value As String)
                Me.myUserSslTsl = value
            End Set
        End Property

        ''' <summary>VerificationStrength(Strong, Middle(off))</summary>
        ''' <value>CVerificationStrength</value>
        ''' <returns>CVerificationStrength</returns>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                ' Returns the live nested object, so edits through it change this instance. A
                ' Nothing assigned here makes Copy and Equals throw.
                Return Me.myVerificationStrength
            End Get
            Set(ByVal value As Parameter.CVerificationStrength)
                Me.myVerificationStrength = value
            End Set
        End Property

        ''' <summary>SslTslPortNo</summary>
        ''' <value>SslTslPortNo(0-65535)</value>
        ''' <returns>SslTslPortNo(0-65535)</returns>
        Public Property SslTslPortNo() As String
            Get
                ' Starts empty and is held as text, so the 0 to 65535 range is documented but not
                ' checked.
                Return Me.mySslTslPortNo
            End Get
            Set(ByVal value As String)
                Me.mySslTslPortNo = value
            End Set
        End Property

        ''' <summary>PasswordEnable</summary>
        ''' <value>True(ON):On,False(OFF):Off</value>
        ''' <returns>True(ON):On,False(OFF):Off</returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property PasswordEnable() As String
            Get
                ' XmlIgnore keeps this out of XML, so an instance loaded by XmlSerializer keeps
                ' the initial "False" here. Copy and Equals still include it, so two instances
                ' that differ only in this flag compare unequal yet serialize identically.
                Return Me.myPasswordEnable
            End Get
            Set(ByVal value As String)
                Me.myPasswordEnable = value
            End Set
        End Property

        '' 送信履歴の通知設定
        ''' <summary>MdnResult(DeliveryMdnResult)</summary>
        ''' <value> On,Off</value>
        ''' <returns> On,Off</returns>
        Public Property MdnResult() As String
            Get
                ' Defaults to MdnResult_On ("On"). Unlike the other flags, this one uses
                ' "On"/"Off", and IsMdnResult maps those to Boolean.
                Return Me.myMdnResult
            End Get
            Set(ByVal value As String)
                Me.myMdnResult = value
            End Set
        End Property

        ''' <summary>AutoReceiveCheck</summary>
        ''' <value>CAutoReceiveCheck</value>
        ''' <returns>CAutoReceiveCheck</returns>
        Public Property AutoReceiveCheck() As Parameter.CAutoReceiveCheck
            Get
                ' Live nested object. Copy takes its Copy, and Equals uses its Equals.
                Return Me.myAutoReceiveCheck
            End Get
            Set(ByVal value As Parameter.CAutoReceiveCheck)
                Me.myAutoReceiveCheck = value
            End Set
        End Property

        ''' <summary>MailReceivePrint</summary>
        ''' <value>CMailReceivePrint</value>
        ''' <returns>CMailReceivePrint</returns>
        Public Property MailReceivePrint() As Parameter.CMailReceivePrint
            Get
                ' Live nested object, handled by Copy and Equals through its own methods like
                ' AutoReceiveCheck.
                Return Me.myMailReceivePrint
            End Get
            Set(ByVal value As Parameter.CMailReceivePrint)
                Me.myMailReceivePrint = value
            End Set
        End Property

        ''' <summary>
        ''' CMailReceive
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        '''コピーを作成する
        ''' </summary>
        ''' <returns>コピーされた自身</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMailReceive
            ' Each of the fifteen stored members is set through its public setter on a fresh
            ' instance, so no initializer default is left in the copy.
            Dim objNew As New CMailReceive

            objNew.Enable = Me.Enable
            objNew.ServerType = Me.ServerType
            objNew.ServerAddress = Me.ServerAddress
            objNew.PortNo = Me.PortNo
            objNew.User = Me.User
            objNew.Password = Me.Password
            objNew.TimeOut = Me.TimeOut
            objNew.Apop = Me.Apop
            objNew.UserSslTsl = Me.UserSslTsl
            ' Nested objects get the result of their own Copy instead of the shared reference. A
            ' nested member that is Nothing raises NullReferenceException here.
            objNew.VerificationStrength = Me.VerificationStrength.Copy()
            objNew.SslTslPortNo = Me.SslTslPortNo
            ' PasswordEnable is copied even though it is not serialized, so Copy keeps its value
            ' while an XML round trip resets it to "False".
            objNew.PasswordEnable = Me.PasswordEnable
            objNew.MdnResult = Me.MdnResult
            objNew.AutoReceiveCheck = Me.AutoReceiveCheck.Copy
            objNew.MailReceivePrint = Me.MailReceivePrint.Copy
            Return objNew
        End Function

        ''' <summary>
        '''比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>True:等しい False:異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMailReceive) As Boolean

            ' objInfo must not be Nothing. Strings are compared ordinally and case-sensitively, so
            ' "False" and "false" differ, and the first mismatch returns False. Because this is an
            ' overload, calls through an Object reference use reference equality instead.
            With objInfo
                ' メンバ変数ごとに比較する
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.ServerType.Equals(.ServerType) Then Return False
                If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.User.Equals(.User) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.Apop.Equals(.Apop) Then Return False
                If Not Me.UserSslTsl.Equals(.UserSslTsl) Then Return False
                ' Nested settings are judged by their own Equals, so how deep the comparison goes
                ' depends on those types.
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not Me.SslTslPortNo.Equals(.SslTslPortNo) Then Return False
                If Not Me.PasswordEnable.Equals(.PasswordEnable) Then Return False
                If Not Me.MdnResult.Equals(.MdnResult) Then Return False
                If Not Me.AutoReceiveCheck.Equals(.AutoReceiveCheck) Then Return False
                If Not Me.MailReceivePrint.Equals(.MailReceivePrint) Then Return False

            End With

            'すべての判定をパスした場合、等しいと判定する
            Return True

        End Function

        ''' <summary>Is Enable?</summary>
        ''' <value>True(ON):On,False(OFF):Off</value>
        ''' <returns>True(ON):On,False(OFF):Off</returns>
        ''' <remarks>bit</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Implicit String-to-Boolean conversion: "True" and "False" convert, numeric text
                ' converts by zero or nonzero, and other text such as "On" throws
                ' InvalidCastException.
                Return Me.myEnable
            End Get
            Set(ByVal value As Boolean)
                ' A Boolean assigned to the String field becomes "True" or "False", the same text
                ' Enable uses.
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>Is UserSslTsl?</summary>
        ''' <value>使用可否 ON/OFF</value>
        ''' <returns>使用可否 ON/OFF</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
      Public Property IsUserSslTsl() As Boolean
            Get
                ' Same conversion rules as IsEnable, applied to the UserSslTsl field.
                Return Me.myUserSslTsl
            End Get
            Set(ByVal value As Boolean)
                Me.myUserSslTsl = value
            End Set
        End Property

        ''' <summary>Is Apop?</summary>
        ''' <value>使用可否 ON/OFF</value>
        ''' <returns>使用可否 ON/OFF</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsApop() As Boolean
            Get
                ' Reads the Apop field with the same implicit conversion. Setting it stores "True"
                ' or "False".
                Return Me.myApop
            End Get
            Set(ByVal value As Boolean)
                Me.myApop = value
            End Set
        End Property

        ''' <summary>Is PasswordEnable?</summary>
        ''' <value>使用可否 ON/OFF</value>
        ''' <returns>使用可否 ON/OFF</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' Boolean view of a field that is itself excluded from XML, so neither form is
                ' written to XML.
                Return Me.myPasswordEnable
            End Get
            Set(ByVal value As Boolean)
                Me.myPasswordEnable = value
            End Set
        End Property

        ''	Propertyプロシジャ(MDN返信要求 JobflowMailDeliveryHistoryReplay)
        ''' <summary>Is MdnResult?</summary>
        ''' <value>使用可否</value>
        ''' <returns>使用可否</returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMdnResult() As Boolean
            Get
                ' Only the exact text "On" gives True. "Off" and any other text give False, so an
                ' unexpected value reads as off rather than throwing as the "True"/"False" views
                ' do.
                If myMdnResult = MdnResult_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Always writes one of the two constants, so after any set the field holds exactly
                ' "On" or "Off".
                If value Then
                    myMdnResult = MdnResult_On
                Else
                    myMdnResult = MdnResult_Off
                End If
            End Set
        End Property

    End Class

End Namespace
