' Holds network admin settings for IPP, LDAP, LPR, mail receiving and SMTP receiving as
' XML-serializable objects whose values are mostly kept as strings. Each class follows one
' pattern: private fields with defaults, public read/write properties that XmlSerializer writes
' and reads, a Copy that builds a new instance and takes nested settings from their own Copy, and
' an Equals overload that compares field by field and stops at the first difference. Flag-like
' settings are stored as text such as "False" or "On". XmlIgnore'd Is* properties convert that
' text to and from Boolean, so code can treat it as a flag without changing the serialized form.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

#Region "Network"

    ''' <summary>
    ''' XmlType sets the serialized type name to Ipp regardless of the class name. XmlSerializer
    ''' creates the object through the parameterless constructor and then assigns the public
    ''' properties, so any element missing from the XML leaves that field at its initializer value,
    ''' for example IppSslSetting stays "SslOnly".
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Ipp")> _
    Public Class CIpp
        ''' <summary>利用</summary>
        Private myEnable As String = CStr(False)
        ''' <summary>プリンター名</summary>
        Private myPrinterName As String = ""
        ''' <summary>場所/summary>
        Private myLocation As String = ""
        ''' <summary>製造者</summary>
        Private myInfo As String = ""
        ''' <summary>印刷</summary>
        Private myAcceptingJob As String = CStr(False)
        ''' <summary>認証方式</summary>
        Private myIppAuthentication As CIppAuthentication = New CIppAuthentication
        ''' <summary>接頭辞</summary>
        Private myPrinterUriList As CPrinterUriList = New CPrinterUriList
        ''' <summary>
        ''' Like the other nested settings, this starts as a new instance rather than Nothing, so
        ''' Copy and Equals can call into it on a freshly built object. Assigning Nothing through
        ''' the property makes both of them throw NullReferenceException.
        ''' </summary>
        Private myOperationList As COperationList = New COperationList
        ''' <summary>IPPSSL設定</summary>
        Private myIppSslSetting As String = SSL_ONLY
        '----------------------------------------------------------------------
        ' Max数
        '----------------------------------------------------------------------
        ''' <summary>プリンターURI最大数</summary>
        Public Const PrinterUriList_MAX As Integer = 6
        ''' <summary>オペレーション最大数</summary>
        Public Const OperationList_MAX As Integer = 6
        '----------------------------------------------------------------------
        ' 定数定義
        '----------------------------------------------------------------------
        Public Const SSL_OFF As String = "Off"
        ''' <summary>
        ''' These are the texts this class defines for IppSslSetting. The property setter does not
        ''' check against them, so any string assigned is stored and compared as is.
        ''' </summary>
        Public Const SSL_ONLY As String = "SslOnly"
        Public Const SSL_BOTH As String = "SslBoth"
        '----------------------------------------------------------------------
        ' プロパティー定義
        '----------------------------------------------------------------------
        ''' <summary>利用</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                ' Stored exactly as given. IsEnable later reads this with CBool, so only text
                ' CBool can parse, such as "True", "False" or numeric text, keeps IsEnable from
                ' throwing.
                myEnable = value
            End Set
        End Property
        ''' <summary>プリンター名</summary>
        Public Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal value As String)
                myPrinterName = value
            End Set
        End Property
        ''' <summary>場所/summary>
        Public Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal value As String)
                myLocation = value
            End Set
        End Property
        ''' <summary>製造者</summary>
        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal value As String)
                myInfo = value
            End Set
        End Property
        ''' <summary>印刷</summary>
        Public Property AcceptingJob() As String
            Get
                Return myAcceptingJob
            End Get
            Set(ByVal value As String)
                myAcceptingJob = value
            End Set
        End Property
        ''' <summary>認証方式</summary>
        Public Property IppAuthentication() As CIppAuthentication
            Get
                Return myIppAuthentication
            End Get
            Set(ByVal value As CIppAuthentication)
                myIppAuthentication = value
            End Set
        End Property
        ''' <summary>接頭辞</summary>
        Public Property PrinterUriList() As CPrinterUriList
            Get
                Return myPrinterUriList
            End Get
            Set(ByVal value As CPrinterUriList)
                myPrinterUriList = value
            End Set
        End Property
        ''' <summary>
        ''' No XmlArray attributes are applied here or on PrinterUriList, so XmlSerializer uses its
        ''' default element names for these lists, unlike CLdap.ServerList. PrinterUriList_MAX and
        ''' OperationList_MAX are not read anywhere in this class, so list sizes are not limited by
        ''' it.
        ''' </summary>
        Public Property OperationList() As COperationList
            Get
                Return myOperationList
            End Get
            Set(ByVal value As COperationList)
                myOperationList = value
            End Set
        End Property
        ''' <summary>IPPSSL設定</summary>
        Public Property IppSslSetting() As String
            Get
                Return myIppSslSetting
            End Get
            Set(ByVal value As String)
                ' No check against SSL_OFF, SSL_ONLY or SSL_BOTH; a value such as "sslonly" is
                ' kept and later differs from "SslOnly" in Equals.
                myIppSslSetting = value
            End Set
        End Property
        '-------------------------------------------------------------------
        ' コンストラクタ定義
        '-------------------------------------------------------------------
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
        End Sub
        '-------------------------------------------------------------------
        ' インスタンスコピー
        '-------------------------------------------------------------------
        Public Function Copy() As CIpp
            ' Strings are immutable, so plain assignment is enough for them. The three nested
            ' settings are taken from their own Copy instead of being assigned by reference. Every
            ' property is set through its setter, and none of the setters has side effects, so the
            ' order of assignments does not matter.
            Dim objInfo As CIpp = New CIpp
            With objInfo
                .Enable = Enable
                .PrinterName = PrinterName
                .Location = Location
                .Info = Info
                .AcceptingJob = AcceptingJob
                ' A nested setting that is Nothing on the source throws NullReferenceException
                ' here, before the copy is returned.
                .IppAuthentication = IppAuthentication.Copy()
                .PrinterUriList = PrinterUriList.Copy()
                .OperationList = OperationList.Copy()
                .IppSslSetting = IppSslSetting
            End With
            Return objInfo
        End Function
        '-------------------------------------------------------------------
        ' オブジェクト比較
        '-------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CIpp) As Boolean
            ' Compares in field order and returns False at the first mismatch. String.Equals is
            ' ordinal and case-sensitive, so "False" and "false" differ here even though CBool
            ' reads both as False. Passing Nothing throws NullReferenceException at the first
            ' .Enable access. This is an Overloads, not an Overrides, so Object.Equals and
            ' GetHashCode are unchanged, and a call made through an Object-typed reference falls
            ' back to reference equality.
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If PrinterName.Equals(.PrinterName) = False Then Return False
                If Location.Equals(.Location) = False Then Return False
                If Info.Equals(.Info) = False Then Return False
                If AcceptingJob.Equals(.AcceptingJob) = False Then Return False
                ' Nested settings are compared through their own Equals, so how deep this
                ' comparison goes depends on those types.
                If IppAuthentication.Equals(.IppAuthentication) = False Then Return False
                If PrinterUriList.Equals(.PrinterUriList) = False Then Return False
                If OperationList.Equals(.OperationList) = False Then Return False
                ' For example, if every earlier field matches but one side holds "SslOnly" and the
                ' other "SslBoth", the method returns False here.
                If IppSslSetting.Equals(.IppSslSetting) = False Then Return False
            End With
            ' Reached only when all nine comparisons above have matched.
            Return True
        End Function
        'Xmlシリアライズ用(プロパティー追加)
        ''' <summary>利用プロパティー(Xml用)</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool("False") gives False and CBool("True") gives True. Text CBool cannot
                ' parse, such as "On" or an empty string, throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' Assigning a Boolean to the String field converts it implicitly to "True" or
                ' "False", which compiles only with Option Strict Off. After setting, Enable
                ' therefore reads "True" or "False".
                myEnable = value
            End Set
        End Property
        ''' <summary>印刷プロパティー(Xml用)</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAcceptingJob() As Boolean
            Get
                Return CBool(myAcceptingJob)
            End Get
            Set(ByVal value As Boolean)
                ' Same implicit conversion as IsEnable. AcceptingJob becomes "True" or "False".
                myAcceptingJob = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds the LDAP settings: an enable flag, which server number is the default ("1" at start),
    ''' the default display ("Email" at start) and the server list. The server list is serialized
    ''' with one Server element per entry.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Ldap")> _
    Public Class CLdap
        ''' <summary>利用</summary>
        Private myEnable As String = CStr(False)
        ''' <summary>デフォルト宛先</summary>
        Private myDefaultServer As String = LdapServer1
        ''' <summary>デフォルト表示</summary>
        Private myDefaultDisplay As String = DefaultDisplay_Email
        ''' <summary>LDAPサーバーリスト</summary>
        Private myServerList As CLDAPServerList = New CLDAPServerList
        '----------------------------------------------------------------------
        ' Max数
        '----------------------------------------------------------------------
        ''' <summary>LDAPサーバーリスト最大数</summary>
        Public Const LDAPServerList_MAX As Integer = 5
        '----------------------------------------------------------------------
        ' 定数定義
        '----------------------------------------------------------------------
        Public Const LdapServer1 As String = "1"
        ''' <summary>
        ''' LdapServer1 to LdapServer5 are the five server numbers, matching LDAPServerList_MAX.
        ''' DefaultServer is compared as text, so "1" and "01" are different values.
        ''' </summary>
        Public Const LdapServer2 As String = "2"
        Public Const LdapServer3 As String = "3"
        Public Const LdapServer4 As String = "4"
        Public Const LdapServer5 As String = "5"
        ''' <summary>
        ''' The three display choices behind DefaultDisplay. Each one has a matching IsDefaultDisp*
        ''' Boolean view further down.
        ''' </summary>
        Public Const DefaultDisplay_Fax As String = "Fax"
        Public Const DefaultDisplay_Email As String = "Email"
        Public Const DefaultDisplay_Ifax As String = "Ifax"
        '----------------------------------------------------------------------
        ' プロパティー定義
        '----------------------------------------------------------------------
        ''' <summary>利用</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>デフォルト宛先</summary>
        Public Property DefaultServer() As String
            Get
                Return myDefaultServer
            End Get
            Set(ByVal value As String)
                ' Not checked against LdapServer1 to LdapServer5, or against how many entries
                ' ServerList holds.
                myDefaultServer = value
            End Set
        End Property
        ''' <summary>デフォルト表示</summary>
        Public Property DefaultDisplay() As String
            Get
                Return myDefaultDisplay
            End Get
            Set(ByVal value As String)
                myDefaultDisplay = value
            End Set
        End Property
        ''' <summary>LDAPサーバーリスト</summary>
        <System.Xml.Serialization.XmlArrayItem(ElementName:="Server", Type:=GetType(CLdapServer), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        <System.Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ServerList() As CLDAPServerList
            Get
                ' The XmlArray and XmlArrayItem attributes write this list as a ServerList element
                ' containing one unqualified Server element per CLdapServer entry.
                Return myServerList
            End Get
            Set(ByVal value As CLDAPServerList)
                myServerList = value
            End Set
        End Property
        '-------------------------------------------------------------------
        ' コンストラクタ定義
        '-------------------------------------------------------------------
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
        End Sub
        '-------------------------------------------------------------------
        ' インスタンスコピー
        '-------------------------------------------------------------------
        Public Function Copy() As CLdap
            ' Copies the three strings by value and takes ServerList from its own Copy.
            Dim objInfo As CLdap = New CLdap
            With objInfo
                .Enable = Enable
                .DefaultServer = DefaultServer
                .DefaultDisplay = DefaultDisplay
                .ServerList = ServerList.Copy()
            End With
            Return objInfo
        End Function
        '-------------------------------------------------------------------
        ' オブジェクト比較
        '-------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CLdap) As Boolean
            ' Four comparisons in field order, returning at the first mismatch. Nothing as the
            ' argument, or a Nothing field on either side, throws NullReferenceException.
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If DefaultServer.Equals(.DefaultServer) = False Then Return False
                If DefaultDisplay.Equals(.DefaultDisplay) = False Then Return False
                If ServerList.Equals(.ServerList) = False Then Return False
            End With
            Return True
        End Function
        'Xmlシリアライズ用(プロパティー追加)
        ''' <summary>利用プロパティー(Xml用)</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Same CBool rule as CIpp.IsEnable: "True" or "False" read normally, and
                ' unparsable text throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property
        ''' <summary>デフォルト表示(Xml用)</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDefaultDispFax() As Boolean
            Get
                ' Exact ordinal match. When DefaultDisplay holds one of the three constants,
                ' exactly one of the three Is* views reads True. Any other text makes all three
                ' read False.
                Return myDefaultDisplay.Equals(DefaultDisplay_Fax)
            End Get
            Set(ByVal value As Boolean)
                ' Only True changes the field, and False is ignored. For example, with
                ' DefaultDisplay "Email", setting IsDefaultDispFax = False leaves "Email". Setting
                ' IsDefaultDispFax = True stores "Fax", and IsDefaultDispEmail then reads False,
                ' so the three views act like one choice.
                If value = True Then
                    myDefaultDisplay = DefaultDisplay_Fax
                End If

            End Set
        End Property
        ''' <summary>デフォルト表示(Xml用)</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDefaultDispEmail() As Boolean
            Get
                Return myDefaultDisplay.Equals(DefaultDisplay_Email)
            End Get
            Set(ByVal value As Boolean)
                ' False is ignored here as well, so clearing this view alone never changes
                ' DefaultDisplay.
                If value = True Then
                    myDefaultDisplay = DefaultDisplay_Email
                End If
            End Set
        End Property
        ''' <summary>デフォルト表示(Xml用)</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDefaultDispIfax() As Boolean
            Get
                Return myDefaultDisplay.Equals(DefaultDisplay_Ifax)
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myDefaultDisplay = DefaultDisplay_Ifax
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds the LPR enable text, port number and queue list. Unlike the other classes here, it has
    ''' no Boolean Is* view, so Enable exists only as text.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Lpr")> _
    Public Class CLpr
        ''' <summary>利用</summary>
        Private myEnable As String = CStr(False)
        ''' <summary>ポート番号</summary>
        Private myPortNo As String = ""
        ''' <summary>キューリスト</summary>
        Private myQueueList As CLprQueueList = New CLprQueueList
        ''' <summary>
        ''' Enable starts as CStr(False), which is "False", and is stored as given, with no
        ''' conversion.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>ポート番号</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                ' Kept as text, empty by default, and not checked for being numeric or in port
                ' range.
                myPortNo = value
            End Set
        End Property
        ''' <summary>キューリスト</summary>
        Public Property QueueList() As CLprQueueList
            Get
                Return myQueueList
            End Get
            Set(ByVal value As CLprQueueList)
                myQueueList = value
            End Set
        End Property
        '-------------------------------------------------------------------
        ' コンストラクタ定義
        '-------------------------------------------------------------------
        ''' <summary>コンストラクター</summary>
        Public Sub New()
        End Sub
        '-------------------------------------------------------------------
        ' インスタンスコピー
        '-------------------------------------------------------------------
        Public Function Copy() As CLpr
            ' The two strings are assigned directly, and QueueList comes from its own Copy.
            Dim objInfo As CLpr = New CLpr
            With objInfo
                .Enable = Enable
                .PortNo = PortNo
                .QueueList = QueueList.Copy()
            End With
            Return objInfo
        End Function
        '-------------------------------------------------------------------
        ' オブジェクト比較
        '-------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CLpr) As Boolean
            ' Three comparisons in field order. An empty PortNo equals only another empty PortNo,
            ' not Nothing; a Nothing PortNo on this side throws.
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
                If QueueList.Equals(.QueueList) = False Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Holds the mail receive settings: server, account, polling interval, APOP and SSL/TLS flags,
    ''' MDN setting and three nested settings objects. Flag fields start as "False", TimeOut as "30"
    ''' and MdnResult as "On".
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="MailReceive")> _
    Public Class CMailReceive
        ''' <summary>利用</summary>
        Private myEnable As String = CStr(False)
        ''' <summary>サーバ種別</summary>
        Private myServerType As String = ""
        ''' <summary>サーバアドレス</summary>
        Private myServerAddress As String = ""
        ''' <summary>ポート番号</summary>
        Private myPortNo As String = ""
        ''' <summary>ユーザー</summary>
        Private myUser As String = ""
        ''' <summary>パスワード</summary>
        Private myPassword As String = ""
        ''' <summary>受信間隔</summary>
        Private myTimeOut As String = ReceiveMode_30sec
        ''' <summary>APOP</summary>
        Private myApop As String = CStr(False)
        ''' <summary>SSL/TSL利用</summary>
        Private myUserSslTsl As String = CStr(False)
        ''' <summary>証明書検証強度</summary>
        Private myVerificationStrength As CVerificationStrength = New CVerificationStrength
        ''' <summary>ポート番号(SSL/TLS)</summary>
        Private mySslTslPortNo As String = ""
        ''' <summary>パスワード利用</summary>
        Private myPasswordEnable As String = CStr(False)
        ''' <summary>MDN設定</summary>
        Private myMdnResult As String = MdnResult_On
        ''' <summary>メール自動受信チェック</summary>
        Private myAutoReceiveCheck As CAutoReceiveCheck = New CAutoReceiveCheck
        ''' <summary>メール受信時自動印刷</summary>
        Private myMailReceivePrint As CMailReceivePrint = New CMailReceivePrint
        '-------------------------------------------------------------------
        ' 定数定義
        '-------------------------------------------------------------------
        ' 受信間隔
        Public Const ReceiveMode_30sec As String = "30"
        ''' <summary>
        ''' The ten interval texts run from 30 to 300 in steps of 30, named in seconds. TimeOut
        ''' defaults to "30", and the setter accepts any string.
        ''' </summary>
        Public Const ReceiveMode_60sec As String = "60"
        Public Const ReceiveMode_90sec As String = "90"
        Public Const ReceiveMode_120sec As String = "120"
        Public Const ReceiveMode_150sec As String = "150"
        Public Const ReceiveMode_180sec As String = "180"
        Public Const ReceiveMode_210sec As String = "210"
        Public Const ReceiveMode_240sec As String = "240"
        Public Const ReceiveMode_270sec As String = "270"
        Public Const ReceiveMode_300sec As String = "300"
        ' MDN要求を返信
        Private Const ReplayMdn_On As String = "On"
        Private Const ReplayMdn_Off As String = "Off"
        ' MDN設定
        Private Const MdnResult_On As String = "On"
        ''' <summary>
        ''' The MdnResult constants are Private, so code outside this class either assigns literal
        ''' text to MdnResult or uses IsMdnResult, which always writes one of these two values.
        ''' </summary>
        Private Const MdnResult_Off As String = "Off"
        '-------------------------------------------------------------------
        ' プロパティー定義
        '-------------------------------------------------------------------
        ''' <summary>利用</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>サーバ種別</summary>
        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property
        ''' <summary>サーバアドレス</summary>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property
        ''' <summary>ポート番号</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
        ''' <summary>ユーザー</summary>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property
        ''' <summary>パスワード</summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property
        ''' <summary>受信間隔</summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
        ''' <summary>APOP</summary>
        Public Property Apop() As String
            Get
                Return myApop
            End Get
            Set(ByVal value As String)
                myApop = value
            End Set
        End Property
        ''' <summary>SSL/TSL利用</summary>
        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal value As String)
                myUserSslTsl = value
            End Set
        End Property
        ''' <summary>証明書検証強度</summary>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property
        ''' <summary>ポート番号(SSL/TLS)</summary>
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal value As String)
                mySslTslPortNo = value
            End Set
        End Property
        ''' <summary>パスワード利用</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property PasswordEnable() As String
            Get
                ' The XmlIgnore on this property means it is neither written nor read by
                ' XmlSerializer. After deserialization it keeps its initializer "False", yet Copy
                ' and Equals still include it.
                Return myPasswordEnable
            End Get
            Set(ByVal value As String)
                myPasswordEnable = value
            End Set
        End Property
        ''' <summary>MDN</summary>
        Public Property MdnResult() As String
            Get
                Return myMdnResult
            End Get
            Set(ByVal value As String)
                myMdnResult = value
            End Set
        End Property
        ''' <summary>メール自動受信チェック</summary>
        Public Property AutoReceiveCheck() As CAutoReceiveCheck
            Get
                Return myAutoReceiveCheck
            End Get
            Set(ByVal value As CAutoReceiveCheck)
                myAutoReceiveCheck = value
            End Set
        End Property
        ''' <summary>メール受信時自動印刷</summary>
        Public Property MailReceivePrint() As CMailReceivePrint
            Get
                Return myMailReceivePrint
            End Get
            Set(ByVal value As CMailReceivePrint)
                myMailReceivePrint = value
            End Set
        End Property

        '-------------------------------------------------------------------
        ' コンストラクター
        '-------------------------------------------------------------------
        Public Sub New()
        End Sub
        '-------------------------------------------------------------------
        ' インスタンスコピー
        '-------------------------------------------------------------------
        Public Function Copy() As CMailReceive
            ' Copies all fifteen fields. The four flag texts and the other strings are assigned
            ' directly, and VerificationStrength, AutoReceiveCheck and MailReceivePrint come from
            ' their own Copy.
            Dim objInfo As CMailReceive = New CMailReceive
            With objInfo
                .Enable = Enable
                .ServerType = ServerType
                .ServerAddress = ServerAddress
                .PortNo = PortNo
                .User = User
                .Password = Password
                .TimeOut = TimeOut
                .Apop = Apop
                .UserSslTsl = UserSslTsl
                .VerificationStrength = VerificationStrength.Copy()
                .SslTslPortNo = SslTslPortNo
                .PasswordEnable = PasswordEnable
                .MdnResult = MdnResult
                .AutoReceiveCheck = AutoReceiveCheck.Copy()
                .MailReceivePrint = MailReceivePrint.Copy()
            End With
            Return objInfo
        End Function
        '-------------------------------------------------------------------
        ' オブジェクト比較
        '-------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CMailReceive) As Boolean
            ' Fifteen comparisons in the same order as Copy, stopping at the first mismatch. A
            ' Nothing string field on this side, for example an unset Password, throws
            ' NullReferenceException rather than returning False.
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If ServerType.Equals(.ServerType) = False Then Return False
                If ServerAddress.Equals(.ServerAddress) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
                If User.Equals(.User) = False Then Return False
                ' Compared as plain text with ordinal, case-sensitive rules, like every other
                ' string field here.
                If Password.Equals(.Password) = False Then Return False
                If TimeOut.Equals(.TimeOut) = False Then Return False
                If Apop.Equals(.Apop) = False Then Return False
                If UserSslTsl.Equals(.UserSslTsl) = False Then Return False
                If VerificationStrength.Equals(.VerificationStrength) = False Then Return False
                If SslTslPortNo.Equals(.SslTslPortNo) = False Then Return False
                If PasswordEnable.Equals(.PasswordEnable) = False Then Return False
                If MdnResult.Equals(.MdnResult) = False Then Return False
                If AutoReceiveCheck.Equals(.AutoReceiveCheck) = False Then Return False
                If MailReceivePrint.Equals(.MailReceivePrint) = False Then Return False
            End With
            Return True
        End Function
        'Xmlシリアライズ用(プロパティー追加)
        ''' <summary>利用プロパティー(Xml用)</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Each of these Boolean views uses the same CBool rule: "True" and "False"
                ' convert, and other text throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property
        ''' <summary>SSL/TSLプロパティー(Xml用)</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal value As Boolean)
                ' The implicit Boolean-to-String conversion stores "True" or "False" in
                ' UserSslTsl.
                myUserSslTsl = value
            End Set
        End Property
        ''' <summary>APOPプロパティー(Xml用)</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsApop() As Boolean
            Get
                Return CBool(myApop)
            End Get
            Set(ByVal value As Boolean)
                myApop = value
            End Set
        End Property
        ''' <summary>パスワード利用プロパティー(Xml用)</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                Return CBool(myPasswordEnable)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False" into a field that XmlSerializer never persists, because
                ' PasswordEnable is XmlIgnore'd.
                myPasswordEnable = value
            End Set
        End Property
        ''' <summary>MDP設定プロパティー(Xml用)</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMdnResult() As Boolean
            Get
                ' Uses VB string = against "On". Under the default binary comparison, "on", "True"
                ' or an empty string all read False.
                Return (myMdnResult = MdnResult_On)
            End Get
            Set(ByVal value As Boolean)
                ' Unlike the CBool-based views, this setter writes one of the two MDN constants,
                ' "On" or "Off", and never "True" or "False".
                If value = True Then
                    myMdnResult = MdnResult_On
                Else
                    myMdnResult = MdnResult_Off
                End If
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Holds the SMTP receive settings. Defaults are Enable "False", SslType "Off", port "25", SSL
    ''' port "465", timeout "300", DSN "On" and one concurrent connection. Its Boolean views use
    ''' "On"/"Off" text rather than CBool.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp
        ''' <summary>利用</summary>
        Private myEnable As String = CStr(False)
        ''' <summary>SSL/TSL</summary>
        Private mySslType As String = SslType_Off
        ''' <summary>ポート番号</summary>
        Private myPortNo As String = "25"
        ''' <summary>ポート番号(SSL/TLS)</summary>
        Private mySslPortNo As String = "465"
        ''' <summary>タイムアウト</summary>
        Private myTimeOut As String = "300"
        ''' <summary>認証</summary>
        Private myMailReceiveSmtpAuthentication As CMailReceiveSmtpAuthentication = New CMailReceiveSmtpAuthentication
        ''' <summary>ドメインフィルタ</summary>
        Private myDomainFilter As CMailReceiveSmtpDomainFilter = New CMailReceiveSmtpDomainFilter
        ''' <summary>DSN結果を返信</summary>
        Private myDsnResult As String = "On"
        ''' <summary>最大同時接続数</summary>
        Private myMaxConnectCount As String = "1"
        '-------------------------------------------------------------------
        ' 定数定義
        '-------------------------------------------------------------------
        Public Const SslType_Off As String = "Off"
        ' SSL
        Public Const SslType_SslOnly As String = "SslOnly"
        ''' <summary>
        ''' SslType_Off ("Off") also serves as the off text for IsEnable and IsDsnResult below, so
        ''' changing it changes how those flags read and write.
        ''' </summary>
        Public Const SslType_SslBoth As String = "SslBoth"
        '-------------------------------------------------------------------
        ' プロパティ定義
        '-------------------------------------------------------------------
        ''' <summary>利用</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>SSL/TSL</summary>
        Public Property SslType() As String
            Get
                Return mySslType
            End Get
            Set(ByVal value As String)
                ' Not checked against the three SslType constants.
                mySslType = value
            End Set
        End Property
        ''' <summary>ポート番号</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
        ''' <summary>ポート番号(SSL/TLS)</summary>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property
        ''' <summary>タイムアウト</summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
        ''' <summary>
        ''' Starts as a new instance, so Copy and Equals work on a freshly built object. Assigning
        ''' Nothing makes both throw.
        ''' </summary>
        Public Property MailReceiveSmtpAuthentication() As CMailReceiveSmtpAuthentication
            Get
                Return myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal value As CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = value
            End Set
        End Property
        ''' <summary>ドメインフィルタ</summary>
        Public Property DomainFilter() As CMailReceiveSmtpDomainFilter
            Get
                Return myDomainFilter
            End Get
            Set(ByVal value As CMailReceiveSmtpDomainFilter)
                myDomainFilter = value
            End Set
        End Property
        ''' <summary>DSN結果を返信</summary>
        Public Property DsnResult() As String
            Get
                Return myDsnResult
            End Get
            Set(ByVal value As String)
                myDsnResult = value
            End Set
        End Property
        ''' <summary>最大同時接続数</summary>
        Public Property MaxConnectCount() As String
            Get
                Return myMaxConnectCount
            End Get
            Set(ByVal value As String)
                ' Kept as text, "1" by default, and not range-checked.
                myMaxConnectCount = value
            End Set
        End Property
        '-------------------------------------------------------------------
        ' コンストラクタ定義
        '-------------------------------------------------------------------
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
        End Sub
        '-------------------------------------------------------------------
        ' インスタンスコピー
        '-------------------------------------------------------------------
        Public Function Copy() As CMailReceiveSmtp
            ' Copies all nine fields. The authentication and domain filter settings come from
            ' their own Copy, and the rest are strings.
            Dim objInfo As CMailReceiveSmtp = New CMailReceiveSmtp
            With objInfo
                .Enable = Enable
                .SslType = SslType
                .PortNo = PortNo
                .SslPortNo = SslPortNo
                .TimeOut = TimeOut
                .MailReceiveSmtpAuthentication = MailReceiveSmtpAuthentication.Copy()
                .DomainFilter = DomainFilter.Copy()
                .DsnResult = DsnResult
                .MaxConnectCount = MaxConnectCount
            End With
            Return objInfo
        End Function
        '-------------------------------------------------------------------
        ' オブジェクト比較
        '-------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
            ' Nine comparisons in field order. For example, Enable "False" on one side and "Off"
            ' on the other both make IsEnable read False, but this method still returns False at
            ' the first check.
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If SslType.Equals(.SslType) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
                If SslPortNo.Equals(.SslPortNo) = False Then Return False
                If TimeOut.Equals(.TimeOut) = False Then Return False
                If MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) = False Then Return False
                If DomainFilter.Equals(.DomainFilter) = False Then Return False
                If DsnResult.Equals(.DsnResult) = False Then Return False
                If MaxConnectCount.Equals(.MaxConnectCount) = False Then Return False
            End With
            Return True
        End Function
        'Xmlシリアライズ用(プロパティー追加)
        ''' <summary>利用プロパティー(Xml用)</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact texts "Off" and "False" read as False. Other text reads as True.
                If myEnable = SslType_Off OrElse myEnable = "False" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off", never "True" or "False". A new object holds "False", so
                ' setting IsEnable = False changes it to "Off", and Equals against a fresh object
                ' then fails at the Enable check.
                If value = True Then
                    myEnable = "On"
                Else
                    myEnable = SslType_Off
                End If
            End Set
        End Property
        ''' <summary>DSN結果を返信(Xml用)</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Get
                ' Only the exact text "Off" reads False. Unlike IsEnable, a stored "False" reads
                ' True here.
                If myDsnResult = SslType_Off Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off", matching the "On" default of the field.
                If value = True Then
                    myDsnResult = "On"
                Else
                    myDsnResult = SslType_Off
                End If
            End Set
        End Property

    End Class

#End Region

End Namespace
