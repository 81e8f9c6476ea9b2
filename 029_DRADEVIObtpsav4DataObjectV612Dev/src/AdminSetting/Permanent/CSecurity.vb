' Holds the Security part of the permanent admin settings, mostly as strings whose named values
' are the public constants declared at the top. It also holds nested Parameter objects for HDD
' overwrite, inspect log, hold-box job, touch-and-print and box-document deletion. The constructor
' gives every field a non-Nothing default, Copy rebuilds an instance property by property, and
' Equals compares the same set of properties in the same order. The XmlIgnore Boolean properties
' near the end are views over the stored strings and are kept out of XML serialization, so only
' the text values are written and read. Several of those getters also rewrite an empty or Nothing
' string to "Off" when read.
Imports System.Xml.Serialization
Imports psPermanent = DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    ''' -----------------------------------------------------------------------------
    ''' Class	 : Device.AdminSetting.Permanent.CSecurity
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Device情報のAdminSetting(Permanent)の
    ''' Sercurityオブジェクト
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Class CSecurity

#Region "クラス内定数(SecurityLevel)"

        ''' <summary>
        ''' <para>$DEVICE/Admin_Setting/Permanent/Security/SecurityLevel/@cmnt</para>
        ''' <para>セキュリティレベル:未設定</para>
        ''' </summary>
        Public Const SecurityLevel_None As String = "None"

        ''' <summary>
        ''' <para>$DEVICE/Admin_Setting/Permanent/Security/SecurityLevel/@cmnt</para>
        ''' <para>セキュリティレベル:高</para>
        ''' </summary>
        Public Const SecurityLevel_High As String = "High"

#End Region

#Region "クラス内定数(AdminSettingLevel)"

        ''' <summary>
        ''' <para>$DEVICE/Admin_Setting/Permanent/Security/AdminSettingLevel/@cmnt</para>
        ''' <para>管理者権限レベル:未設定</para>
        ''' </summary>
        Public Const AdminSettingLevel_None As String = "None"

        ''' <summary>
        ''' <para>$DEVICE/Admin_Setting/Permanent/Security/AdminSettingLevel/@cmnt</para>
        ''' <para>管理者権限レベル:レベル1</para>
        ''' </summary>
        Public Const AdminSettingLevel_Level1 As String = "Level1"

        ''' <summary>
        ''' <para>$DEVICE/Admin_Setting/Permanent/Security/AdminSettingLevel/@cmnt</para>
        ''' <para>管理者権限レベル:レベル1,2</para>
        ''' </summary>
        Public Const AdminSettingLevel_Level12 As String = "Level12"

#End Region

#Region "クラス内定数(SslCertificate)"

        ''' <summary>暗号化通信(SSL/TLS)($DEVICE/Admin_Setting/Permanent/Security/SslCertificate/@cmnt)ON</summary>
        Public Const SslCertificate_ON As String = "On"

        ''' <summary>暗号化通信(SSL/TLS)($DEVICE/Admin_Setting/Permanent/Security/SslCertificate/@cmnt)OFF</summary>
        Public Const SslCertificate_OFF As String = "Off"

#End Region

#Region "HDD Overwrite Erase"
        ''' <summary>
        ''' Named values for HddOverwriteErase. The constructor selects Mode1, and the
        ''' HddOverwriteErase setter stores whatever string it is given, so none of these eight
        ''' values is enforced.
        ''' </summary>
        Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"
        Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"
        Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"
        Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"
        Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"
        Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"
        Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"
        Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"
#End Region

#Region "クラス内定数(Delete auth and print job)"

        ''' <summary>ユーザの確認（$DEVICE/Admin_Setting/Permanent/Security/DeleteAuthAndPrint/@cmnt）:確認する場合("ConfirmUser")</summary>
        Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"

        ''' <summary>ユーザの確認（$DEVICE/Admin_Setting/Permanent/Security/DeleteAuthAndPrint/@cmnt）:常に削除("AlwaysDelete")</summary>
        Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"

#End Region

        ''' <summary>
        ''' Shared "On"/"Off" text used by the Is* Boolean wrappers below and by several constructor
        ''' defaults. They hold the same text as SslCertificate_ON and SslCertificate_OFF.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#Region "プロパティ"
        ''' <summary>機密レベル設定($DEVICE/Admin_Setting/Permanent/Security/SecurityLevel/@cmnt)</summary>
        Private mySecurityLevel As String
        ''' <summary>
        ''' Values for ImageLogSendMode. Only Type2 is tested, by IsImageLogSendModeType2. The
        ''' constructor starts that field at COMMON_OFF, which matches neither constant, so the
        ''' check reads False until a caller stores "Type2".
        ''' </summary>
        Public Const IMAGELOGSENDMODE_TYPE1 As String = "Type1"
        Public Const IMAGELOGSENDMODE_TYPE2 As String = "Type2"

        ''' <summary>機密レベル設定($DEVICE/Admin_Setting/Permanent/Security/SecurityLevel/@cmnt)</summary>
        Public Property SecurityLevel() As String
            Get
                Return Me.mySecurityLevel
            End Get
            Set(ByVal value As String)
                ' Stored as given. IsSerurityLevelHigh treats every value other than exactly
                ' "None" as high, so any new level text counts as high without changes there.
                Me.mySecurityLevel = value
            End Set
        End Property

        ''' <summary>HDDパスワード($DEVICE/Admin_Setting/Permanent/Security/HddPassword/@cmnt)</summary>
        Private myHddPassword As String
        ''' <summary>HDDパスワード($DEVICE/Admin_Setting/Permanent/Security/HddPassword/@cmnt)</summary>
        Public Property HddPassword() As String
            Get
                Return Me.myHddPassword
            End Get
            Set(ByVal value As String)
                ' Starts empty and is copied and compared as plain text like the other string
                ' settings; no method here reads or checks it.
                Me.myHddPassword = value
            End Set
        End Property

        ''' <summary>HDD上書き消し</summary>
        Private myHddOverwriteErase As String

        ''' <summary>HDD上書き消し</summary>
        Public Property HddOverwriteErase() As String
            Get
                Return myHddOverwriteErase
            End Get
            Set(ByVal value As String)
                myHddOverwriteErase = value
            End Set
        End Property

        ''' <summary>本機能を利用する場合の上書き消し（$DEVICE/Admin_Setting/Permanent/Security/HddTemporaryOverwrite）</summary>
        Private myHddTemporaryOverwrite As psPermanent.CHddTemporaryOverwrite

        ''' <summary>本機能を利用する場合の上書き消し（$DEVICE/Admin_Setting/Permanent/Security/HddTemporaryOverwrite）</summary>
        Public Property HddTemporaryOverwrite() As psPermanent.CHddTemporaryOverwrite
            Get
                Return Me.myHddTemporaryOverwrite
            End Get
            Set(ByVal value As psPermanent.CHddTemporaryOverwrite)
                ' The setter accepts Nothing, but Copy and Equals call this object's own methods
                ' without a Nothing check, so it must stay assigned for them to run. The
                ' constructor creates it so that a fresh instance is usable.
                Me.myHddTemporaryOverwrite = value
            End Set
        End Property

        ''' <summary>定期上書き消し（$DEVICE/Admin_Setting/Permanent/Security/HddOverwrite）</summary>
        Private myHddOverwrite As psPermanent.CHddOverwrite

        ''' <summary>定期上書き消し（$DEVICE/Admin_Setting/Permanent/Security/HddOverwrite）</summary>
        Public Property HddOverwrite() As psPermanent.CHddOverwrite
            Get
                Return Me.myHddOverwrite
            End Get
            Set(ByVal value As psPermanent.CHddOverwrite)
                ' Same rule as HddTemporaryOverwrite: the constructor creates it, and Copy and
                ' Equals call into it unchecked.
                Me.myHddOverwrite = value
            End Set
        End Property

        ''' <summary>管理者権限レベル設定($DEVICE/Admin_Setting/Permanent/Security/AdminSettingLevel/@cmnt)</summary>
        Private myAdminSettingLevel As String
        ''' <summary>管理者権限レベル設定($DEVICE/Admin_Setting/Permanent/Security/AdminSettingLevel/@cmnt)</summary>
        Public Property AdminSettingLevel() As String
            Get
                Return Me.myAdminSettingLevel
            End Get
            Set(ByVal value As String)
                ' Starts at AdminSettingLevel_None. Level1 and Level12 are the other named values,
                ' but no method in this class interprets the setting; it is only copied and
                ' compared.
                Me.myAdminSettingLevel = value
            End Set
        End Property

        ''' <summary>パスワード照合設定($DEVICE/Admin_Setting/Permanent/Security/PasswordAgreement/@cmnt）</summary>
        Private myPasswordAgreement As String
        ''' <summary>パスワード照合設定($DEVICE/Admin_Setting/Permanent/Security/PasswordAgreement/@cmnt）</summary>
        Public Property PasswordAgreement() As String
            Get
                ' Holds Boolean text, not "On"/"Off". The constructor assigns the Boolean False,
                ' which VB's implicit conversion stores as "False", and IsPasswordAgreement reads
                ' it back with CBool.
                Return Me.myPasswordAgreement
            End Get
            Set(ByVal value As String)
                Me.myPasswordAgreement = value
            End Set
        End Property

        ''' <summary>パスワード最少文字数設定($DEVICE/Admin_Setting/Permanent/Security/MinPasswordLength/@cmnt）</summary>
        Private myMinPasswordLength As String
        ''' <summary>パスワード最少文字数設定($DEVICE/Admin_Setting/Permanent/Security/MinPasswordLength/@cmnt）</summary>
        Public Property MinPasswordLength() As String
            Get
                ' A number kept as text. The constructor default is "8" and nothing here parses
                ' it, so Equals treats "8" and "08" as different values.
                Return Me.myMinPasswordLength
            End Get
            Set(ByVal value As String)
                Me.myMinPasswordLength = value
            End Set
        End Property

        ''' <summary>HDD暗号化設定($DEVICE/Admin_Setting/Permanent/Security/HddEncipher/@cmnt)</summary>
        Private myHddEncipher As String
        ''' <summary>HDD暗号化設定($DEVICE/Admin_Setting/Permanent/Security/HddEncipher/@cmnt)</summary>
        Public Property HddEncipher() As String
            Get
                ' Like PasswordAgreement, this holds Boolean text. The constructor default becomes
                ' "False", and IsHddEncipher writes CStr of a Boolean, giving "True" or "False",
                ' never "On" or "Off".
                Return Me.myHddEncipher
            End Get
            Set(ByVal value As String)
                Me.myHddEncipher = value
            End Set
        End Property

        ''' <summary>個人情報の表示($DEVICE/Admin_Setting/Permanent/Security/PrivateInfoDisplay/@cmnt)</summary>
        Private myPrivateInfoDisplay As String
        ''' <summary>個人情報の表示($DEVICE/Admin_Setting/Permanent/Security/PrivateInfoDisplay/@cmnt)</summary>
        Public Property PrivateInfoDisplay() As String
            Get
                ' Starts empty like CommunicationHistoryDisplay. Neither has a Boolean wrapper, so
                ' the stored text is copied and compared exactly as set.
                Return Me.myPrivateInfoDisplay
            End Get
            Set(ByVal value As String)
                Me.myPrivateInfoDisplay = value
            End Set
        End Property

        ''' <summary>通信履歴表示($DEVICE/Admin_Setting/Permanent/Security/CommunicationHistoryDisplay/@cmnt)</summary>
        Private myCommunicationHistoryDisplay As String
        ''' <summary>通信履歴表示($DEVICE/Admin_Setting/Permanent/Security/CommunicationHistoryDisplay/@cmnt)</summary>
        Public Property CommunicationHistoryDisplay() As String
            Get
                Return Me.myCommunicationHistoryDisplay
            End Get
            Set(ByVal value As String)
                Me.myCommunicationHistoryDisplay = value
            End Set
        End Property

        ''' <summary>監査ログ(Permanent/Security/InspectLog)</summary>
        Private myInspectLog As psPermanent.CInspectLog
        ''' <summary>監査ログ(Permanent/Security/InspectLog)</summary>
        Public Property InspectLog() As psPermanent.CInspectLog
            Get
                Return Me.myInspectLog
            End Get
            Set(ByVal value As psPermanent.CInspectLog)
                ' Created by the constructor; Copy and Equals call into it unchecked, so it must
                ' not be set to Nothing.
                Me.myInspectLog = value
            End Set
        End Property

        ''' <summary>機密ボックスジョブの消去(Permanent/Security/HoldBoxJob)</summary>
        Private myHoldBoxJob As psPermanent.CHoldBoxJob
        ''' <summary>機密ボックスジョブの消去(Permanent/Security/HoldBoxJob)</summary>
        Public Property HoldBoxJob() As psPermanent.CHoldBoxJob
            Get
                Return Me.myHoldBoxJob
            End Get
            Set(ByVal value As psPermanent.CHoldBoxJob)
                ' Same constructor-created, never-Nothing rule as InspectLog.
                Me.myHoldBoxJob = value
            End Set
        End Property

        ''' <summary>暗号化通信(SSL/TLS)($DEVICE/Admin_Setting/Permanent/Security/SslCertificate/@cmnt)</summary>
        Private mySslCertificate As String

        ''' <summary>暗号化通信(SSL/TLS)($DEVICE/Admin_Setting/Permanent/Security/SslCertificate/@cmnt)</summary>
        Public Property SslCertificate() As String
            Get
                ' IsSslCertificate writes only SslCertificate_ON or SslCertificate_OFF here. The
                ' constructor starts it at "Off" through this same property.
                Return mySslCertificate
            End Get
            Set(ByVal value As String)
                mySslCertificate = value
            End Set
        End Property

        ''' <summary>完了後印刷機能(Permanent/Security/DeleteTouchAndPrint)</summary>
        Private myDeleteTouchAndPrint As psPermanent.CDeleteTouchAndPrint
        ''' <summary>完了後印刷機能(Permanent/Security/DeleteTouchAndPrint)</summary>
        Public Property DeleteTouchAndPrint() As psPermanent.CDeleteTouchAndPrint
            Get
                Return Me.myDeleteTouchAndPrint
            End Get
            Set(ByVal value As psPermanent.CDeleteTouchAndPrint)
                ' Created by the constructor; Copy and Equals depend on it being assigned.
                Me.myDeleteTouchAndPrint = value
            End Set
        End Property

        ''' <summary>ユーザの確認（$DEVICE/Admin_Setting/Permanent/Security/DeleteAuthAndPrint/@cmnt）</summary>
        Private myDeleteAuthAndPrint As String
        ''' <summary>
        ''' ユーザの確認（$DEVICE/Admin_Setting/Permanent/Security/DeleteAuthAndPrint/@cmnt）
        ''' </summary>
        Public Property DeleteAuthAndPrint() As String
            Get
                ' Starts empty. DELETEAUTHANDPRINT_CONFIRMUSER and DELETEAUTHANDPRINT_ALWAYSDELETE
                ' are the named values, but the setter stores any string and no wrapper interprets
                ' it.
                Return Me.myDeleteAuthAndPrint
            End Get
            Set(ByVal value As String)
                Me.myDeleteAuthAndPrint = value
            End Set
        End Property

        ''' <summary>ボックス内文書削除(Permanent/Security/DeleteBoxDocument)</summary>
        Private myDeleteBoxDocument As psPermanent.CDeleteBoxDocument

        ''' <summary>ボックス内文書削除(Permanent/Security/DeleteBoxDocument)</summary>
        Public Property DeleteBoxDocument() As psPermanent.CDeleteBoxDocument
            Get
                Return Me.myDeleteBoxDocument
            End Get
            Set(ByVal value As psPermanent.CDeleteBoxDocument)
                ' Created by the constructor; Copy and Equals depend on it being assigned.
                Me.myDeleteBoxDocument = value
            End Set
        End Property

        ''' <summary>ボックス作成権限($DEVICE/Admin_Setting/Permanent/Security/BoxCreatePermission/@cmnt）</summary>
        Private myBoxCreatePermission As String
        ''' <summary>ボックス作成権限($DEVICE/Admin_Setting/Permanent/Security/BoxCreatePermission/@cmnt）</summary>
        Public Property BoxCreatePermission() As String
            Get
                ' Starts empty. Reading IsBoxCreatePermission rewrites an empty value to "Off", so
                ' this property can change from "" to "Off" without its setter being called.
                Return Me.myBoxCreatePermission
            End Get
            Set(ByVal value As String)
                Me.myBoxCreatePermission = value
            End Set
        End Property

        ''' <summary>機密印刷制限設定($DEVICE/Admin_Setting/Permanent/Security/SecurePrintLimited/@cmnt)</summary>
        Private mySecurePrintLimited As String
        ''' <summary>機密印刷制限設定($DEVICE/Admin_Setting/Permanent/Security/SecurePrintLimited/@cmnt)</summary>
        Public Property SecurePrintLimited() As String
            Get
                ' The same empty-to-"Off" rewrite happens when IsSecurePrintLimited is read.
                Return Me.mySecurePrintLimited
            End Get
            Set(ByVal value As String)
                Me.mySecurePrintLimited = value
            End Set
        End Property

        ''' <summary>コピーガード設定($DEVICE/Admin_Setting/Permanent/Security/CopyGuardEnable/@cmnt)</summary>
        Private myCopyGuardEnable As String
        ''' <summary>コピーガード設定($DEVICE/Admin_Setting/Permanent/Security/CopyGuardEnable/@cmnt)</summary>
        Public Property CopyGuardEnable() As String
            Get
                ' The same empty-to-"Off" rewrite happens when IsCopyGuardEnable is read.
                Return Me.myCopyGuardEnable
            End Get
            Set(ByVal value As String)
                Me.myCopyGuardEnable = value
            End Set
        End Property

        ''' <summary>パスワードコピー設定($DEVICE/Admin_Setting/Permanent/Security/PasswordCopyEnable/@cmnt)</summary>
        Private myPasswordCopyEnable As String
        ''' <summary>パスワードコピー設定($DEVICE/Admin_Setting/Permanent/Security/PasswordCopyEnable/@cmnt)</summary>
        Public Property PasswordCopyEnable() As String
            Get
                ' The same empty-to-"Off" rewrite happens when IsPasswordCopyEnable is read.
                Return Me.myPasswordCopyEnable
            End Get
            Set(ByVal value As String)
                Me.myPasswordCopyEnable = value
            End Set
        End Property
        ''' <summary>ブレンパスワード$DEVICE/Admin_Setting/Permanent/Security/HddLogEncipherPassword</summary>
        Private myHddLogEncipherPassword As String
        ''' <summary>ブレンパスワード$DEVICE/Admin_Setting/Permanent/Security/HddLogEncipherPassword</summary>
        Public Property HddLogEncipherPassword() As String
            Get
                ' The constructor fills this with a fixed non-empty default string. Copy and
                ' Equals treat it like any other string setting.
                Return Me.myHddLogEncipherPassword
            End Get
            Set(ByVal value As String)
                Me.myHddLogEncipherPassword = value
            End Set
        End Property
        ''' <summary>ログ持ち出し権限 $DEVICE/Admin_Setting/Permanent/Security/LogTakingOutPermission/@cmnt</summary>
        Private myLogTakingOutPermission As String
        ''' <summary>ログ持ち出し権限 $DEVICE/Admin_Setting/Permanent/Security/LogTakingOutPermission/@cmnt</summary>
        Public Property LogTakingOutPermission() As String
            Get
                ' Starts as the literal "Off", the same text as COMMON_OFF, which
                ' IsLogTakingOutPermission compares against.
                Return Me.myLogTakingOutPermission
            End Get
            Set(ByVal value As String)
                Me.myLogTakingOutPermission = value
            End Set
        End Property
        ''' <summary>FIPSモード $DEVICE/Admin_Setting/Permanent/Security/FipsModeEnable/@cmnt</summary>
        Private myFipsModeEnable As String
        ''' <summary>FIPSモード $DEVICE/Admin_Setting/Permanent/Security/FipsModeEnable/@cmnt</summary>
        Public Property FipsModeEnable() As String
            Get
                ' Starts as the literal "Off"; IsFipsModeEnable reads and writes it.
                Return Me.myFipsModeEnable
            End Get
            Set(ByVal value As String)
                Me.myFipsModeEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Backing text for IsSendOperatorLog. It starts at COMMON_OFF and is copied and compared
        ''' like the documented string settings.
        ''' </summary>
        Private mySendOperatorLog As String
        Public Property SendOperatorLog() As String
            Get
                Return mySendOperatorLog
            End Get
            Set(ByVal value As String)
                mySendOperatorLog = value
            End Set
        End Property

        ''' <summary>
        ''' PKIモード
        ''' </summary>
        Private myPkiMode As String
        ''' <summary>
        ''' PKIモード
        ''' </summary>
        Public Property PkiMode() As String
            Get
                ' IsPkiMode writes only COMMON_ON or COMMON_OFF here. Any stored text other than
                ' exactly "On" reads as False.
                Return Me.myPkiMode
            End Get
            Set(ByVal value As String)
                Me.myPkiMode = value
            End Set
        End Property


        ''' <summary>
        ''' 設定値 : 2次元バーコードTAI コードの送信モード(Key名：ImageLogSendMode)
        ''' </summary>
        Private myImageLogSendMode As String
        ''' <summary>
        ''' Holds IMAGELOGSENDMODE_TYPE1, IMAGELOGSENDMODE_TYPE2 or the constructor default
        ''' COMMON_OFF. Only IsImageLogSendModeType2 interprets it, and only for Type2.
        ''' </summary>
        Public Property ImageLogSendMode() As String
            Get
                Return myImageLogSendMode
            End Get
            Set(ByVal value As String)
                myImageLogSendMode = value
            End Set
        End Property

        ' 開発段階のため追記
        ''' <summary>
        ''' Next_DELETEGENFORMATINTERVAL
        ''' </summary>
        Public Const DeleteGenFormatInterval_Day1 As String = "Day1"
        ''' <summary>
        ''' The Day constants name interval values for DeleteGenFormatInterval. The constructor
        ''' starts that field at COMMON_OFF, so "Off" also appears as a stored value, and no wrapper
        ''' interprets it.
        ''' </summary>
        Public Const DeleteGenFormatInterval_Day2 As String = "Day2"
        Public Const DeleteGenFormatInterval_Day3 As String = "Day3"
        Public Const DeleteGenFormatInterval_Day7 As String = "Day7"
        Public Const DeleteGenFormatInterval_Day30 As String = "Day30"
        Private myDeleteGenFormatInterval As String
        Public Property DeleteGenFormatInterval() As String
            Get
                Return myDeleteGenFormatInterval
            End Get
            Set(ByVal Value As String)
                myDeleteGenFormatInterval = Value
            End Set
        End Property
        ''' <summary>
        ''' SIMPLESECURITYENABLE
        ''' </summary>
        Private mySimpleSecurityEnable As String
        ''' <summary>
        ''' Backing text for IsSimpleSecurityEnable, started at COMMON_OFF by the constructor.
        ''' </summary>
        Public Property SimpleSecurityEnable() As String
            Get
                Return mySimpleSecurityEnable
            End Get
            Set(ByVal Value As String)
                mySimpleSecurityEnable = Value
            End Set
        End Property
#End Region

#Region "メソッド実装"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Sets every field to a non-Nothing value, because Copy and Equals call methods on
            ' each property without Nothing checks. The nested Parameter objects are created here
            ' rather than by field initializers, so a fresh instance is ready for both methods.
            Me.mySecurityLevel = SecurityLevel_None
            Me.myHddPassword = ""
            Me.myHddOverwriteErase = HDDOVERWRITEERASE_MODE1
            Me.myHddTemporaryOverwrite = New psPermanent.CHddTemporaryOverwrite()
            Me.myHddOverwrite = New psPermanent.CHddOverwrite()
            Me.myAdminSettingLevel = AdminSettingLevel_None
            ' Assigning the Boolean False to a String field converts it to the text "False", which
            ' IsPasswordAgreement later turns back with CBool.
            Me.myPasswordAgreement = False
            Me.myMinPasswordLength = "8"
            ' The same implicit conversion applies here, so HddEncipher starts as "False".
            Me.myHddEncipher = False
            Me.myPrivateInfoDisplay = ""
            Me.myCommunicationHistoryDisplay = ""
            Me.myInspectLog = New psPermanent.CInspectLog()
            Me.myHoldBoxJob = New psPermanent.CHoldBoxJob()
            ' Goes through the SslCertificate property rather than the field. The effect is the
            ' same, because that setter only stores the value.
            Me.SslCertificate = SslCertificate_OFF
            Me.myDeleteTouchAndPrint = New psPermanent.CDeleteTouchAndPrint()
            Me.myDeleteAuthAndPrint = ""
            Me.myDeleteBoxDocument = New psPermanent.CDeleteBoxDocument()
            ' These four start empty. Their Is* getters rewrite empty to "Off" on first read, so a
            ' fresh instance that has been read that way no longer passes Equals against one that
            ' has not.
            Me.myBoxCreatePermission = ""
            Me.mySecurePrintLimited = ""
            Me.myCopyGuardEnable = ""
            Me.myPasswordCopyEnable = ""
            myHddLogEncipherPassword = "1234567890ABCEFGHIJK"
            myLogTakingOutPermission = "Off"
            myFipsModeEnable = "Off"
            ' The remaining flags start at COMMON_OFF, which their Is* getters read as False.
            mySendOperatorLog = COMMON_OFF

            myPkiMode = COMMON_OFF

            myImageLogSendMode = COMMON_OFF

            myDeleteGenFormatInterval = COMMON_OFF
            mySimpleSecurityEnable = COMMON_OFF
        End Sub

        ''' <summary>
        ''' コピーを返します。
        ''' </summary>
        ''' <returns>コピーした自クラスインスタンス</returns>
        Public Function Copy() As CSecurity
            ' Starts from a fresh constructor-initialised instance. Strings are assigned directly.
            ' HddOverwrite, HddTemporaryOverwrite, InspectLog, HoldBoxJob and DeleteTouchAndPrint go
            ' through their own Copy.
            Dim objProperty As New CSecurity()
            With objProperty
                .SecurityLevel = SecurityLevel
                .HddPassword = HddPassword
                .HddOverwriteErase = HddOverwriteErase
                .HddOverwrite = HddOverwrite.Copy()
                .HddTemporaryOverwrite = HddTemporaryOverwrite.Copy()
                .AdminSettingLevel = AdminSettingLevel
                ' PasswordAgreement and HddEncipher are copied as their stored text, so "False"
                ' stays "False" and no CBool conversion happens here.
                .PasswordAgreement = PasswordAgreement
                .MinPasswordLength = MinPasswordLength
                .HddEncipher = HddEncipher
                .PrivateInfoDisplay = PrivateInfoDisplay
                .CommunicationHistoryDisplay = CommunicationHistoryDisplay
                .InspectLog = InspectLog.Copy()
                .HoldBoxJob = HoldBoxJob.Copy()
                .SslCertificate = SslCertificate
                .DeleteTouchAndPrint = DeleteTouchAndPrint.Copy()
                .DeleteAuthAndPrint = DeleteAuthAndPrint
                ' DeleteBoxDocument also goes through its own Copy, so each nested object in the
                ' result comes from a Copy call instead of sharing the source reference.
                .DeleteBoxDocument = DeleteBoxDocument.Copy()
                .BoxCreatePermission = BoxCreatePermission
                .SecurePrintLimited = SecurePrintLimited
                .CopyGuardEnable = CopyGuardEnable
                .PasswordCopyEnable = PasswordCopyEnable
                .HddLogEncipherPassword = HddLogEncipherPassword
                .LogTakingOutPermission = LogTakingOutPermission
                .FipsModeEnable = FipsModeEnable
                .SendOperatorLog = SendOperatorLog
                .PkiMode = PkiMode
                .ImageLogSendMode = ImageLogSendMode
                .DeleteGenFormatInterval = DeleteGenFormatInterval
                .SimpleSecurityEnable = SimpleSecurityEnable
            End With
            Return objProperty
        End Function

        ''' <summary>
        ''' 自クラスと引数のインスタンスの内容が、全て等しいかを返します。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>true:全て等しい false:一つでも異なる</returns>
        ''' <remarks>
        ''' 自クラスまたは引数に null があると例外が発生します。
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As CSecurity) As Boolean
            ' Checks the same properties Copy assigns and stops at the first mismatch. String
            ' checks are ordinal and case-sensitive, so "On" and "on" differ. A Nothing string on
            ' this instance raises NullReferenceException, whereas a Nothing string on the
            ' argument just yields False.
            With objInfo
                If Not Me.SecurityLevel.Equals(.SecurityLevel) Then
                    Return False
                End If
                If Not Me.HddPassword.Equals(.HddPassword) Then
                    Return False
                End If
                If Not Me.HddOverwriteErase.Equals(.HddOverwriteErase) Then
                    Return False
                End If
                ' Nested settings are compared through their own Equals, so their notion of
                ' equality decides the result here.
                If Not Me.HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) Then
                    Return False
                End If
                If Not Me.HddOverwrite.Equals(.HddOverwrite) Then
                    Return False
                End If
                If Not Me.AdminSettingLevel.Equals(.AdminSettingLevel) Then
                    Return False
                End If
                ' PasswordAgreement and HddEncipher are compared as text, so "False" and "false"
                ' count as different even though CBool reads both as False.
                If Not Me.PasswordAgreement.Equals(.PasswordAgreement) Then
                    Return False
                End If
                If Not Me.MinPasswordLength.Equals(.MinPasswordLength) Then
                    Return False
                End If
                If Not Me.HddEncipher.Equals(.HddEncipher) Then
                    Return False
                End If
                If Not Me.PrivateInfoDisplay.Equals(.PrivateInfoDisplay) Then
                    Return False
                End If
                If Not Me.CommunicationHistoryDisplay.Equals(.CommunicationHistoryDisplay) Then
                    Return False
                End If
                If Not Me.InspectLog.Equals(.InspectLog) Then
                    Return False
                End If
                If Not Me.HoldBoxJob.Equals(.HoldBoxJob) Then
                    Return False
                End If
                If Not Me.SslCertificate.Equals(.SslCertificate) Then
                    Return False
                End If
                If Not Me.DeleteTouchAndPrint.Equals(.DeleteTouchAndPrint) Then
                    Return False
                End If
                If Not Me.DeleteAuthAndPrint.Equals(.DeleteAuthAndPrint) Then
                    Return False
                End If
                If Not Me.DeleteBoxDocument.Equals(.DeleteBoxDocument) Then
                    Return False
                End If
                If Not Me.BoxCreatePermission.Equals(.BoxCreatePermission) Then
                    Return False
                End If
                If Not Me.SecurePrintLimited.Equals(.SecurePrintLimited) Then
                    Return False
                End If
                If Not Me.CopyGuardEnable.Equals(.CopyGuardEnable) Then
                    Return False
                End If
                If Not Me.PasswordCopyEnable.Equals(.PasswordCopyEnable) Then
                    Return False
                End If
                If Not Me.HddLogEncipherPassword.Equals(.HddLogEncipherPassword) Then
                    Return False
                End If
                If Not Me.LogTakingOutPermission.Equals(.LogTakingOutPermission) Then
                    Return False
                End If
                If Not Me.FipsModeEnable.Equals(.FipsModeEnable) Then
                    Return False
                End If
                If Not Me.SendOperatorLog.Equals(.SendOperatorLog) Then
                    Return False
                End If
                If Not Me.PkiMode.Equals(.PkiMode) Then
                    Return False
                End If
                If Not Me.ImageLogSendMode.Equals(.ImageLogSendMode) Then
                    Return False
                End If
                If Not Me.DeleteGenFormatInterval.Equals(.DeleteGenFormatInterval) Then
                    Return False
                End If
                If Not Me.SimpleSecurityEnable.Equals(.SimpleSecurityEnable) Then
                    Return False
                End If
            End With
            Return True

        End Function

        ''' <summary>
        ''' 機密レベル設定がチェックされていることをチェック
        ''' </summary>
        Public Function IsSerurityLevelHigh() As Boolean
            ' Only the exact text "None" gives False. Any other value, including "", "High" or
            ' Nothing, gives True, because SecurityLevel_None.Equals(Nothing) is False. After the
            ' constructor the field is "None", so the result is False until a caller sets another
            ' level.
            If SecurityLevel_None.Equals(mySecurityLevel) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' パスワード照合設定がチェックされていることをチェック
        ''' </summary>
        Public Function IsPasswordAgreement() As Boolean
            ' CBool on a String accepts "True" or "False" in any letter case, and numeric text
            ' where "0" gives False and other numbers give True. Text such as "On" or "" raises
            ' InvalidCastException. The constructor default "False" therefore gives False.
            Return CBool(myPasswordAgreement)
        End Function

        ''' <summary>HDD暗号化設定がチェックされていることをチェック</summary>
        <XmlIgnore()>
        Public Property IsHddEncipher() As Boolean
            Get
                ' Reads the stored text with the same CBool rules as IsPasswordAgreement: "True"
                ' gives True, and a value that is neither Boolean text nor a number throws
                ' InvalidCastException.
                Return CBool(myHddEncipher)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean yields "True" or "False", so after any set the field holds one
                ' of those two strings, which this getter can always convert.
                myHddEncipher = CStr(value)
            End Set
        End Property

        ''' <summary>暗号化通信(SSL/TLS)がONであるか(読込時)</summary>
        <XmlIgnore()>
        Public Property IsSslCertificate() As Boolean
            Get
                Dim result As Boolean = False

                ' VB's = on strings treats Nothing like an empty string, so Nothing, "", "Off" or
                ' any text other than exactly "On" gives False. Unlike the wrappers below, this
                ' getter leaves the field unchanged.
                If mySslCertificate = SslCertificate_ON Then
                    result = True
                End If

                Return result
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    mySslCertificate = SslCertificate_ON
                Else
                    mySslCertificate = SslCertificate_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' ボックス作成権限（$DEVICE/Admin_Setting/Permanent/Security/BoxCreatePermission/@cmnt="On"）
        ''' Onである場合、trueを返す。
        ''' </summary>
        <XmlIgnore()>
        Public Property IsBoxCreatePermission As Boolean
            Get
                ' Reading has a side effect: Nothing or "" in the backing field is replaced with
                ' "Off" before the comparison, so BoxCreatePermission and Equals see "Off"
                ' afterwards. A fresh instance holds "", so reading this returns False and leaves
                ' "Off" stored.
                If myBoxCreatePermission Is Nothing OrElse myBoxCreatePermission.Length = 0 Then
                    myBoxCreatePermission = COMMON_OFF
                End If
                ' Only the exact text "On" gives True. A value such as "on" or "Yes" returns False
                ' and stays stored unchanged.
                If myBoxCreatePermission.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only one of the two COMMON constants, so after any set the
                ' getter's normalization has nothing to do.
                If value = True Then
                    myBoxCreatePermission = COMMON_ON
                Else
                    myBoxCreatePermission = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 機密印刷制限設定($DEVICE/Admin_Setting/Permanent/Security/SecurePrintLimited/@cmnt="On"）
        ''' Onである場合、trueを返す。
        ''' </summary>
        <XmlIgnore()>
        Public Property IsSecurePrintLimited As Boolean
            Get
                ' Performs the same read-time rewrite of Nothing or "" to "Off" as
                ' IsBoxCreatePermission, applied to SecurePrintLimited.
                If mySecurePrintLimited Is Nothing OrElse mySecurePrintLimited.Length = 0 Then
                    mySecurePrintLimited = COMMON_OFF
                End If
                If mySecurePrintLimited.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    mySecurePrintLimited = COMMON_ON
                Else
                    mySecurePrintLimited = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' コピーガード設定($DEVICE/Admin_Setting/Permanent/Security/CopyGuardEnable/@cmnt="On"）
        ''' Onである場合、trueを返す。
        ''' </summary>
        <XmlIgnore()>
        Public Property IsCopyGuardEnable As Boolean
            Get
                ' Performs the same read-time rewrite, applied to CopyGuardEnable.
                If myCopyGuardEnable Is Nothing OrElse myCopyGuardEnable.Length = 0 Then
                    myCopyGuardEnable = COMMON_OFF
                End If
                If myCopyGuardEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myCopyGuardEnable = COMMON_ON
                Else
                    myCopyGuardEnable = COMMON_OFF
                End If
            End Set
        End Property


        ''' <summary>
        ''' パスワードコピー設定($DEVICE/Admin_Setting/Permanent/Security/PasswordCopyEnable/@cmnt="On"）
        ''' Onである場合、trueを返す。
        ''' </summary>
        <XmlIgnore()>
        Public Property IsPasswordCopyEnable As Boolean
            Get
                ' Performs the same read-time rewrite, applied to PasswordCopyEnable.
                If myPasswordCopyEnable Is Nothing OrElse myPasswordCopyEnable.Length = 0 Then
                    myPasswordCopyEnable = COMMON_OFF
                End If
                If myPasswordCopyEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myPasswordCopyEnable = COMMON_ON
                Else
                    myPasswordCopyEnable = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' LogTakingOutPermission
        ''' Onである場合、trueを返す。
        ''' </summary>
        <XmlIgnore()>
        Public Property IsLogTakingOutPermission As Boolean
            Get
                ' String.IsNullOrEmpty covers the same Nothing-or-empty case as the explicit
                ' checks above. The constructor already stores "Off", so the rewrite only matters
                ' after a caller sets Nothing or "".
                If String.IsNullOrEmpty(myLogTakingOutPermission) Then
                    myLogTakingOutPermission = COMMON_OFF
                End If
                If myLogTakingOutPermission.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    myLogTakingOutPermission = COMMON_ON
                Else
                    myLogTakingOutPermission = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' FIPSモード
        ''' Onである場合、trueを返す。
        ''' </summary>
        <XmlIgnore()>
        Public Property IsFipsModeEnable As Boolean
            Get

                ' Follows the same pattern for FipsModeEnable: an empty or Nothing value becomes
                ' "Off" on read, and only the exact text "On" is True.
                If String.IsNullOrEmpty(myFipsModeEnable) Then
                    myFipsModeEnable = COMMON_OFF
                End If
                If myFipsModeEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    myFipsModeEnable = COMMON_ON
                Else
                    myFipsModeEnable = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Boolean view over SendOperatorLog, kept out of XML serialization like the other Is*
        ''' wrappers. Its getter rewrites Nothing or "" to "Off", and only "On" reads as True.
        ''' </summary>
        <XmlIgnore()>
        Public Property IsSendOperatorLog As Boolean
            Get

                If String.IsNullOrEmpty(mySendOperatorLog) Then
                    mySendOperatorLog = COMMON_OFF
                End If
                If mySendOperatorLog.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    mySendOperatorLog = COMMON_ON
                Else
                    mySendOperatorLog = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' PKIモード
        ''' ONである場合、trueを返す。
        ''' </summary>
        <XmlIgnore()>
        Public Property IsPkiMode As Boolean
            Get

                ' Also normalizes Nothing or "" to "Off". The comparison uses COMMON_ON, so only
                ' the exact text "On" counts, and a stored "ON" reads as False.
                If String.IsNullOrEmpty(myPkiMode) Then
                    myPkiMode = COMMON_OFF
                End If
                If myPkiMode.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                If value = True Then
                    myPkiMode = COMMON_ON
                Else
                    myPkiMode = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 設定値が Type2 の場合 True を返す
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property IsImageLogSendModeType2 As Boolean
            Get
                ' Read-only and free of side effects. IMAGELOGSENDMODE_TYPE2.Equals(Nothing) is
                ' False, so Nothing, "Type1" and the constructor default "Off" all give False.
                If IMAGELOGSENDMODE_TYPE2.Equals(myImageLogSendMode) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ' 開発段階のため追記
        ''' <summary>
        ''' Simpleセキュリティー設定
        ''' </summary>
        <XmlIgnore()>
        Public Property IsSimpleSecurityEnable As Boolean
            Get
                ' Applies the same Nothing-or-empty rewrite to "Off" as the other wrappers, to
                ' SimpleSecurityEnable, before the exact "On" comparison.
                If mySimpleSecurityEnable Is Nothing OrElse mySimpleSecurityEnable.Length = 0 Then
                    mySimpleSecurityEnable = COMMON_OFF
                End If
                If mySimpleSecurityEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    mySimpleSecurityEnable = COMMON_ON
                Else
                    mySimpleSecurityEnable = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
