' Holds the device security settings as string fields plus several nested setting objects. Copy
' and Equals walk every field, and the nested objects go through their own Copy and Equals. The
' XmlIgnore Boolean properties at the end read and write the same backing strings, so XML carries
' only the string form. Several of those Boolean getters rewrite an empty or Nothing field to
' "Off" when read, which changes the string property and its Equals result afterwards.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
''' CSecurityクラス
''' <summary>セキュリティー設定に関する項目をセットする</summary>
<Serializable()> _
Public Class CSecurity
    ''' <summary>
    ''' IsSerurityLevelHigh tests only for SecurityLevel_None. Every other value counts as high, not
    ''' just SecurityLevel_High.
    ''' </summary>
    Public Const SecurityLevel_None As String = "None"
    Public Const SecurityLevel_High As String = "High"
    Public Const AdminSettingLevel_None As String = "None"
    Public Const AdminSettingLevel_Level1 As String = "Level1"
    Public Const AdminSettingLevel_Level12 As String = "Level12"
    ''' <summary>
    ''' IsSslCertificate matches SslCertificate_ON exactly, so "on" or an empty string reads as
    ''' False.
    ''' </summary>
    Public Const SslCertificate_ON As String = "On"
    Public Const SslCertificate_OFF As String = "Off"
    ''' <summary>
    ''' HddOverwriteErase holds one of these mode strings and defaults to Mode1. The class itself
    ''' never checks the value.
    ''' </summary>
    Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"
    Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"
    Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"
    Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"
    Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"
    Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"
    Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"
    Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"
    ''' <summary>
    ''' These are the named values for DeleteAuthAndPrint, but its field starts as an empty string,
    ''' not one of them.
    ''' </summary>
    Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"
    Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"
#Region "Private変数"
    ''' <summary>
    ''' The field initializers give a new instance its whole default state, because the constructor
    ''' does nothing.
    ''' </summary>
    Private mySecurityLevel As String = SecurityLevel_None
    Private myHddPassword As String = ""
    Private myHddOverwriteErase As String = HDDOVERWRITEERASE_MODE1
    ''' <summary>
    ''' Copy and Equals call methods on the nested objects without checking for Nothing, so these
    ''' fields must stay non-Nothing.
    ''' </summary>
    Private myHddTemporaryOverwrite As CHddTemporaryOverwrite = New CHddTemporaryOverwrite()
    Private myAdminSettingLevel As String = AdminSettingLevel_None
    ''' <summary>
    ''' CStr(False) stores the text "False". IsPasswordAgreement parses it back with CBool, so the
    ''' field must hold Boolean or numeric text, or the read throws InvalidCastException.
    ''' </summary>
    Private myPasswordAgreement As String = CStr(False)
    ''' <summary>
    ''' The minimum length is kept as the text "8", and nothing here parses or range-checks it.
    ''' </summary>
    Private myMinPasswordLength As String = "8"
    ''' <summary>
    ''' This uses the same "True"/"False" text scheme as PasswordAgreement. IsHddEncipher reads and
    ''' writes it through CBool and CStr.
    ''' </summary>
    Private myHddEncipher As String = CStr(False)
    ''' <summary>
    ''' These empty defaults are not one of the On/Off constants. The Is* getters for
    ''' BoxCreatePermission, SecurePrintLimited, CopyGuardEnable and PasswordCopyEnable turn an
    ''' empty field into COMMON_OFF the first time they are read.
    ''' </summary>
    Private myPrivateInfoDisplay As String = ""
    Private myCommunicationHistoryDisplay As String = ""
    Private myInspectLog As CInspectLog = New CInspectLog()
    Private myHoldBoxJob As CHoldBoxJob = New CHoldBoxJob()
    Private mySslCertificate As String = SslCertificate_OFF
    Private myDeleteTouchAndPrint As CDeleteTouchAndPrint = New CDeleteTouchAndPrint()
    Private myDeleteAuthAndPrint As String = ""
    Private myDeleteBoxDocument As CDeleteBoxDocument = New CDeleteBoxDocument()
    Private myBoxCreatePermission As String = ""
    Private mySecurePrintLimited As String = ""
    Private myCopyGuardEnable As String = ""
    Private myPasswordCopyEnable As String = ""
    '[ImageLogSendMode]追加対応
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"
    Private myHddLogEncipherPassword As String = "1234567890ABCEFGHIJK"
    Private myLogTakingOutPermission As String = COMMON_OFF
    'V4.0.0.0-208
    Private myFipsModeEnable As String = COMMON_OFF
    'V4.0.0.0-254
    Private mySendOperatorLog As String = COMMON_OFF
    'V4.0.0.0-278
    Private myPkiMode As String = COMMON_OFF
    ''' <summary>
    ''' The field can hold COMMON_OFF, Type1 or Type2. IsImageLogSendModeType2 tests only for Type2,
    ''' so "Off" and "Type1" both read as False.
    ''' </summary>
    Public Const IMAGELOGSENDMODE_TYPE1 As String = "Type1"
    Public Const IMAGELOGSENDMODE_TYPE2 As String = "Type2"
    Private myImageLogSendMode As String = COMMON_OFF
    ''' <summary>
    ''' These are the interval values for myDeleteGenFormatInterval, whose default is COMMON_OFF
    ''' rather than any Day value.
    ''' </summary>
    Public Const DeleteGenFormatInterval_Day1 As String = "Day1"
    Public Const DeleteGenFormatInterval_Day2 As String = "Day2"
    Public Const DeleteGenFormatInterval_Day3 As String = "Day3"
    Public Const DeleteGenFormatInterval_Day7 As String = "Day7"
    Public Const DeleteGenFormatInterval_Day30 As String = "Day30"
    Private myDeleteGenFormatInterval As String = COMMON_OFF
#End Region
#Region "Public Property"
    ''' <summary>セキュリティレベルのプロパティ</summary>
    Public Property SecurityLevel() As String
        Get
            Return mySecurityLevel
        End Get
        Set(ByVal Value As String)
            mySecurityLevel = Value
        End Set
    End Property

    ''' <summary>ハードディスクパスワードのプロパティ</summary>
    Public Property HddPassword() As String
        Get
            Return myHddPassword
        End Get
        Set(ByVal Value As String)
            myHddPassword = Value
        End Set
    End Property

    ''' <summary>ハードディスク上書き消去のプロパティ</summary>
    Public Property HddOverwriteErase() As String
        Get
            Return myHddOverwriteErase
        End Get
        Set(ByVal Value As String)
            myHddOverwriteErase = Value
        End Set
    End Property

    ''' <summary>電源OFF時HDD初期化のプロパティ</summary>
    Public Property HddTemporaryOverwrite() As CHddTemporaryOverwrite
        Get
            Return myHddTemporaryOverwrite
        End Get
        Set(ByVal Value As CHddTemporaryOverwrite)
            myHddTemporaryOverwrite = Value
        End Set
    End Property

    ''' <summary>管理者設定レベルのプロパティ</summary>
    Public Property AdminSettingLevel() As String
        Get
            Return myAdminSettingLevel
        End Get
        Set(ByVal Value As String)
            myAdminSettingLevel = Value
        End Set
    End Property

    ''' <summary>パスワード運用の設定フラグのプロパティ</summary>
    Public Property PasswordAgreement() As String
        Get
            Return myPasswordAgreement
        End Get
        Set(ByVal Value As String)
            myPasswordAgreement = Value
        End Set
    End Property

    ''' <summary>最小パスワード長のプロパティ</summary>
    Public Property MinPasswordLength() As String
        Get
            Return myMinPasswordLength
        End Get
        Set(ByVal Value As String)
            myMinPasswordLength = Value
        End Set
    End Property

    ''' <summary>HDD暗号化の設定フラグのプロパティ</summary>
    Public Property HddEncipher() As String
        Get
            Return myHddEncipher
        End Get
        Set(ByVal Value As String)
            myHddEncipher = Value
        End Set
    End Property

    Public Property PrivateInfoDisplay() As String
        Get
            Return myPrivateInfoDisplay
        End Get
        Set(ByVal value As String)
            myPrivateInfoDisplay = value
        End Set
    End Property

    Public Property CommunicationHistoryDisplay() As String
        Get
            Return myCommunicationHistoryDisplay
        End Get
        Set(ByVal value As String)
            myCommunicationHistoryDisplay = value
        End Set
    End Property

    Public Property InspectLog() As CInspectLog
        Get
            Return myInspectLog
        End Get
        Set(ByVal value As CInspectLog)
            myInspectLog = value
        End Set
    End Property

    Public Property HoldBoxJob() As CHoldBoxJob
        Get
            Return myHoldBoxJob
        End Get
        Set(ByVal value As CHoldBoxJob)
            myHoldBoxJob = value
        End Set
    End Property

    ''' <summary>
    ''' This holds SslCertificate_ON or SslCertificate_OFF, and IsSslCertificate writes only those
    ''' two values.
    ''' </summary>
    Public Property SslCertificate() As String
        Get
            Return mySslCertificate
        End Get
        Set(ByVal value As String)
            mySslCertificate = value
        End Set
    End Property

    ''[NF]送信・ボックス保存の受信原稿削除
    Public Property DeleteTouchAndPrint() As CDeleteTouchAndPrint
        Get
            Return myDeleteTouchAndPrint
        End Get
        Set(ByVal value As CDeleteTouchAndPrint)
            myDeleteTouchAndPrint = value
        End Set
    End Property

    ''[NF]認証プリントの受信原稿削除
    Public Property DeleteAuthAndPrint() As String
        Get
            Return myDeleteAuthAndPrint
        End Get
        Set(ByVal value As String)
            myDeleteAuthAndPrint = value
        End Set
    End Property

    ''[NF]ボックスの受信原稿削除
    Public Property DeleteBoxDocument() As CDeleteBoxDocument
        Get
            Return myDeleteBoxDocument
        End Get
        Set(ByVal value As CDeleteBoxDocument)
            myDeleteBoxDocument = value
        End Set
    End Property

    ''[BoxCreatePermission]一般ユーザー登録パスワード変更許可設定対応
    Public Property BoxCreatePermission() As String
        Get
            Return myBoxCreatePermission
        End Get
        Set(ByVal value As String)
            myBoxCreatePermission = value
        End Set
    End Property
    ''[NF]安全なプリントの設定制限
    Public Property SecurePrintLimited() As String
        Get
            Return mySecurePrintLimited
        End Get
        Set(ByVal value As String)
            mySecurePrintLimited = value
        End Set
    End Property
    ''[SS]原稿セキュリティー設定
    Public Property CopyGuardEnable() As String
        Get
            Return myCopyGuardEnable
        End Get
        Set(ByVal value As String)
            myCopyGuardEnable = value
        End Set
    End Property
    ''[SS]パスワードセキュリティー設定
    Public Property PasswordCopyEnable() As String
        Get
            Return myPasswordCopyEnable
        End Get
        Set(ByVal value As String)
            myPasswordCopyEnable = value
        End Set
    End Property
    ''[HDDLog]
    Public Property HddLogEncipherPassword() As String
        Get
            Return myHddLogEncipherPassword
        End Get
        Set(ByVal value As String)
            myHddLogEncipherPassword = value
        End Set
    End Property
    ''LogTakingOutPermission
    Public Property LogTakingOutPermission() As String
        Get
            Return myLogTakingOutPermission
        End Get
        Set(ByVal value As String)
            myLogTakingOutPermission = value
        End Set
    End Property
    ''V4.0.0.0-208
    Public Property FipsModeEnable() As String
        Get
            Return myFipsModeEnable
        End Get
        Set(ByVal value As String)
            myFipsModeEnable = value
        End Set
    End Property
    ''V4.0.0.0-254
    Public Property SendOperatorLog() As String
        Get
            Return mySendOperatorLog
        End Get
        Set(ByVal value As String)
            mySendOperatorLog = value
        End Set
    End Property

    ''V4.0.0.0-278
    Public Property PkiMode() As String
        Get
            Return myPkiMode
        End Get
        Set(ByVal value As String)
            myPkiMode = value
        End Set
    End Property
    ''[ImageLogSendMode]追加対応
    Public Property ImageLogSendMode() As String
        Get
            Return myImageLogSendMode
        End Get
        Set(ByVal value As String)
            myImageLogSendMode = value
        End Set
    End Property
    ''' <summary>
    ''' This holds COMMON_OFF or one of the DeleteGenFormatInterval_Day constants, and it has no
    ''' Boolean wrapper.
    ''' </summary>
    Public Property DeleteGenFormatInterval() As String
        Get
            Return myDeleteGenFormatInterval
        End Get
        Set(ByVal value As String)
            myDeleteGenFormatInterval = value
        End Set
    End Property

#End Region
#Region "Coustructor"
    ''' <summary>デフォルトコンストラクタ</summary>
    Public Sub New()
    End Sub
#End Region
    ''' <summary>オブジェクトのコピー</summary>
    Public Function Copy() As CSecurity
        ' Strings are copied by assignment, which is enough because they are immutable. Each
        ' nested setting object is cloned through its own Copy, so the result shares no mutable
        ' state with this instance. For example, editing copy.InspectLog leaves the original's
        ' InspectLog unchanged.
        Dim objCopy As CSecurity = New CSecurity()
        With objCopy
            .SecurityLevel = Me.SecurityLevel
            .HddPassword = Me.HddPassword
            .HddOverwriteErase = Me.HddOverwriteErase
            '電源OFF時オーバーライトIO時短化対応　電源OFF時オーバーライト用に変更　Athlon追加　↓
            .HddTemporaryOverwrite = Me.HddTemporaryOverwrite.Copy()
            '電源OFF時オーバーライトIO時短化対応　電源OFF時オーバーライト用に変更　Athlon追加　↑
            .AdminSettingLevel = Me.AdminSettingLevel
            .PasswordAgreement = Me.PasswordAgreement
            .MinPasswordLength = Me.MinPasswordLength
            .HddEncipher = Me.HddEncipher
            .PrivateInfoDisplay = Me.PrivateInfoDisplay
            .CommunicationHistoryDisplay = Me.CommunicationHistoryDisplay
            .InspectLog = Me.InspectLog.Copy()
            .HoldBoxJob = Me.HoldBoxJob.Copy()
            .SslCertificate = Me.SslCertificate
            ''[NF]送信・ボックス保存の受信原稿削除
            .DeleteTouchAndPrint = Me.DeleteTouchAndPrint.Copy()
            ''[NF]認証プリントの受信原稿削除
            .DeleteAuthAndPrint = Me.DeleteAuthAndPrint
            ''[NF]ボックスの受信原稿削除
            .DeleteBoxDocument = Me.DeleteBoxDocument.Copy()
            ''[BoxCreatePermission]一般ユーザー登録パスワード変更許可設定対応
            .BoxCreatePermission = Me.BoxCreatePermission
            ''[NF]安全なプリントの設定制限
            .SecurePrintLimited = Me.SecurePrintLimited
            ''SS]原稿セキュリティー設定
            .CopyGuardEnable = Me.CopyGuardEnable
            ''[SS]パスワードセキュリティー設定
            .PasswordCopyEnable = Me.PasswordCopyEnable
            ''[HDDLog]
            .HddLogEncipherPassword = Me.HddLogEncipherPassword
            ''LogTakingOutPermission
            .LogTakingOutPermission = Me.LogTakingOutPermission
            ''V4.0.0.0-208
            .FipsModeEnable = Me.FipsModeEnable
            ''V4.0.0.0-254
            .SendOperatorLog = Me.SendOperatorLog
            ''V4.0.0.0-278
            .PkiMode = Me.PkiMode
            .ImageLogSendMode = Me.ImageLogSendMode
            .DeleteGenFormatInterval = Me.DeleteGenFormatInterval
        End With
        Return objCopy
    End Function

    ' ''' <summary>オブジェクトの比較</summary>
    Public Overloads Function Equals(ByVal objInfo As CSecurity) As Boolean
        ' Declared with Overloads, so only calls whose argument is typed CSecurity reach this
        ' comparison. Each string check uses String.Equals, which is ordinal and case-sensitive,
        ' so "On" and "on" differ. Nested objects use their own Equals.
        With objInfo
            ' The method returns False at the first mismatch and True only after every field has
            ' matched. The field order changes how soon it returns, not the result.
            If Me.SecurityLevel.Equals(.SecurityLevel) = False Then
                Return False
            End If
            If Me.HddPassword.Equals(.HddPassword) = False Then
                Return False
            End If
            If Me.HddOverwriteErase.Equals(.HddOverwriteErase) = False Then
                Return False
            End If
            '電源OFF時オーバーライトIO時短化対応　電源OFF時オーバーライト用に変更　Athlon追加　↓
            If Me.HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) = False Then
                Return False
            End If
            '電源OFF時オーバーライトIO時短化対応　電源OFF時オーバーライト用に変更　Athlon追加　↑
            If Me.AdminSettingLevel.Equals(.AdminSettingLevel) = False Then
                Return False
            End If
            If Me.PasswordAgreement.Equals(.PasswordAgreement) = False Then
                Return False
            End If
            If Me.MinPasswordLength.Equals(.MinPasswordLength) = False Then
                Return False
            End If
            If Me.HddEncipher.Equals(.HddEncipher) = False Then
                Return False
            End If
            If Me.PrivateInfoDisplay.Equals(.PrivateInfoDisplay) = False Then
                Return False
            End If
            If Me.CommunicationHistoryDisplay.Equals(.CommunicationHistoryDisplay) = False Then
                Return False
            End If
            If Me.InspectLog.Equals(.InspectLog) = False Then
                Return False
            End If
            If Me.HoldBoxJob.Equals(.HoldBoxJob) = False Then
                Return False
            End If
            If Me.SslCertificate.Equals(.SslCertificate) = False Then
                Return False
            End If
            ''[NF]送信・ボックス保存の受信原稿削除
            If Me.DeleteTouchAndPrint.Equals(.DeleteTouchAndPrint) = False Then
                Return False
            End If
            ''[NF]認証プリントの受信原稿削除
            If Me.DeleteAuthAndPrint.Equals(.DeleteAuthAndPrint) = False Then
                Return False
            End If
            ''[NF]ボックスの受信原稿削除
            If Me.DeleteBoxDocument.Equals(.DeleteBoxDocument) = False Then
                Return False
            End If
            ''[BoxCreatePermission]一般ユーザー登録パスワード変更許可設定対応
            If Me.BoxCreatePermission.Equals(.BoxCreatePermission) = False Then
                Return False
            End If
            ''[NF]安全なプリントの設定制限
            If Me.SecurePrintLimited.Equals(.SecurePrintLimited) = False Then
                Return False
            End If
            ''[SS]原稿セキュリティー設定
            If Me.CopyGuardEnable.Equals(.CopyGuardEnable) = False Then
                Return False
            End If
            ''[SS]パスワードセキュリティー設定
            If Me.PasswordCopyEnable.Equals(.PasswordCopyEnable) = False Then
                Return False
            End If
            ''[HLLLog]
            If Me.HddLogEncipherPassword.Equals(.HddLogEncipherPassword) = False Then
                Return False
            End If
            ''LogTakingOutPermission
            If Me.LogTakingOutPermission.Equals(.LogTakingOutPermission) = False Then
                Return False
            End If
            ''V4.0.0.0-208
            If Me.FipsModeEnable.Equals(.FipsModeEnable) = False Then
                Return False
            End If
            ''V4.0.0.0-254
            If Me.SendOperatorLog.Equals(.SendOperatorLog) = False Then
                Return False
            End If
            ' This comparison works on the raw string, so "" and "Off" count as different even
            ' though IsPkiMode reads both as False.
            If Me.PkiMode.Equals(.PkiMode) = False Then
                Return False
            End If
            ''[ImageLogSendMode]追加対応
            If Me.ImageLogSendMode.Equals(.ImageLogSendMode) = False Then
                Return False
            End If
            ' This is the last field checked. A new field added to the class must be added both
            ' here and in Copy, or clones and comparisons will ignore it.
            If Me.DeleteGenFormatInterval.Equals(.DeleteGenFormatInterval) = False Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>セキュリティレベルの判定処理（セキュリティレベルの判定を行う）</summary>
    Public Function IsSerurityLevelHigh() As Boolean
        ' The constant is the receiver, so a Nothing field does not throw. For example, "High"
        ' gives True, "" gives True, Nothing gives True, and only exactly "None" gives False.
        If CSecurity.SecurityLevel_None.Equals(Me.mySecurityLevel) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>パスワード運用の設定状態フラグを取得する（パスワード運用の設定状態を判定する）</summary>
    Public Function IsPasswordAgreement() As Boolean
        ' With the default text "False" this returns False. Text such as "True" or "1" returns
        ' True, and non-numeric text other than True/False throws InvalidCastException.
        Return CBool(Me.myPasswordAgreement)
    End Function

#Region "真偽プロパティ"
    ''' <summary>
    ''' XmlIgnore keeps this out of serialized XML, so the file stores only HddEncipher. The setter
    ''' writes CStr(Value), which is "True" or "False".
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsHddEncipher() As Boolean
        Get
            Return CBool(Me.myHddEncipher)
        End Get
        Set(ByVal Value As Boolean)
            Me.myHddEncipher = CStr(Value)
        End Set
    End Property
    ''V4.0.0.0-278
    <XmlIgnore()> _
    Public Property IsSslCertificate() As Boolean
        Get
            ' Only the exact text SslCertificate_ON counts as True. "Off", an empty string and any
            ' other spelling read as False.
            If mySslCertificate = SslCertificate_ON Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' The setter always stores one of the two constants, so after any write the field is
            ' never empty or a free-form value.
            If Value = True Then
                mySslCertificate = SslCertificate_ON
            Else
                mySslCertificate = SslCertificate_OFF
            End If
        End Set
    End Property
    ''[BoxCreatePermission]一般ユーザー登録パスワード変更許可設定対応
    <XmlIgnore()> _
    Public Property IsBoxCreatePermission() As Boolean
        Get
            ' The getter has a side effect. Nothing or an empty field is replaced with COMMON_OFF,
            ' so a later BoxCreatePermission read or Equals call sees "Off" where it saw ""
            ' before.
            If (myBoxCreatePermission Is Nothing) OrElse (myBoxCreatePermission.Length = 0) Then
                myBoxCreatePermission = COMMON_OFF
            End If
            If myBoxCreatePermission.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Both branches store a constant, so a value set through this property always compares
            ' equal to the same value set through BoxCreatePermission.
            If value = True Then
                myBoxCreatePermission = COMMON_ON
            Else
                myBoxCreatePermission = COMMON_OFF
            End If
        End Set
    End Property

    ''[NF]安全なプリントの設定制限
    <XmlIgnore()> _
    Public Property IsSecurePrintLimited() As Boolean
        Get
            ' This follows the same rule as IsBoxCreatePermission: an empty or Nothing field is
            ' rewritten to COMMON_OFF, and only COMMON_ON returns True.
            If (mySecurePrintLimited Is Nothing) OrElse (mySecurePrintLimited.Length = 0) Then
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

    ''[SS]原稿セキュリティー設定
    <XmlIgnore()> _
    Public Property IsCopyGuardEnable() As Boolean
        Get
            ' An empty or Nothing value is normalised to COMMON_OFF and stored. Any text other
            ' than exactly COMMON_ON then returns False.
            If (myCopyGuardEnable Is Nothing) OrElse (myCopyGuardEnable.Length = 0) Then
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
    ''[SS]パスワードセキュリティー設定
    <XmlIgnore()> _
    Public Property IsPasswordCopyEnable() As Boolean
        Get
            ' This uses the same read-side normalisation as the other [SS] flag. After the first
            ' read, the field is never empty.
            If (myPasswordCopyEnable Is Nothing) OrElse (myPasswordCopyEnable.Length = 0) Then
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
    ''V4.0.0.0-208
    <XmlIgnore()> _
    Public Property IsLogTakingOutPermission() As Boolean
        Get
            ' String.IsNullOrEmpty covers the same Nothing-or-empty case as the explicit checks
            ' above, and it also writes COMMON_OFF back into the field.
            If String.IsNullOrEmpty(myLogTakingOutPermission) Then
                myLogTakingOutPermission = COMMON_OFF
            End If
            If myLogTakingOutPermission.Equals(COMMON_ON) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myLogTakingOutPermission = COMMON_ON
            Else
                myLogTakingOutPermission = COMMON_OFF
            End If
        End Set
    End Property
    ''V4.0.0.0-208
    <XmlIgnore()> _
    Public Property IsFipsModeEnable() As Boolean
        Get
            ' An empty value becomes COMMON_OFF and is stored. For example, a field holding ""
            ' reads as False and then serializes as "Off".
            If String.IsNullOrEmpty(myFipsModeEnable) Then
                myFipsModeEnable = COMMON_OFF
            End If
            If myFipsModeEnable.Equals(COMMON_ON) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myFipsModeEnable = COMMON_ON
            Else
                myFipsModeEnable = COMMON_OFF
            End If
        End Set
    End Property
    ''V4.0.0.0-254
    <XmlIgnore()> _
    Public Property IsSendOperatorLog() As Boolean
        Get
            ' This follows the same pattern: normalise empty to COMMON_OFF, then return True only
            ' for exactly COMMON_ON.
            If String.IsNullOrEmpty(mySendOperatorLog) Then
                mySendOperatorLog = COMMON_OFF
            End If
            If mySendOperatorLog.Equals(COMMON_ON) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                mySendOperatorLog = COMMON_ON
            Else
                mySendOperatorLog = COMMON_OFF
            End If
        End Set
    End Property
    ''V4.0.0.0-278
    <XmlIgnore()> _
    Public Property IsPkiMode() As Boolean
        Get
            ' The getter also stores COMMON_OFF for an empty field. A PkiMode value set directly
            ' to "" therefore changes to "Off" after this property is read.
            If String.IsNullOrEmpty(myPkiMode) Then
                myPkiMode = COMMON_OFF
            End If
            If myPkiMode.Equals(COMMON_ON) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myPkiMode = COMMON_ON
            Else
                myPkiMode = COMMON_OFF
            End If
        End Set
    End Property
    ''[ImageLogSendMode]追加対応
    <XmlIgnore()> _
    Public ReadOnly Property IsImageLogSendModeType2() As Boolean
        Get
            ' The constant is the receiver, so a Nothing field returns False without throwing. The
            ' property is read-only, so the mode can only be set through the ImageLogSendMode
            ' string.
            If IMAGELOGSENDMODE_TYPE2.Equals(myImageLogSendMode) Then
                Return True
            End If
            Return False
        End Get
    End Property
#End Region
End Class
End Namespace
