' Holds the persistent security section of the admin settings as a set of mostly string values,
' with nested objects for the overwrite, inspection-log, box-job and delete options. Each string
' property reads and writes one private field directly. Most on/off options are stored as the text
' "On" or "Off", while PasswordAgreement and HddEncipher are stored as Boolean text such as
' "False". The XmlIgnore'd Boolean properties are typed views over those same fields, so
' XmlSerializer skips them and works only with the stored properties. Copy builds a new instance
' through the public setters, and Equals compares the same set of properties one by one.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' CSecurityクラス
    ''' </summary>
    Public Class CSecurity
        ''' <summary>
        ''' The field defaults use constants declared further down the class; VB resolves class
        ''' constants regardless of declaration order, so a new instance starts with SecurityLevel
        ''' "None".
        ''' </summary>
        Private mySecurityLevel As String = SecurityLevel_None
        Private myHddPassword As String = ""
        ''' <summary>
        ''' The default overwrite-erase mode is "Mode1". The setter does not restrict the value to
        ''' the Mode1–Mode8 constants, so any text assigned or deserialized is kept as it is.
        ''' </summary>
        Private myHddOverwriteErase As String = HDDOVERWRITEERASE_MODE1
        Private myHddTemporaryOverwrite As New CHddTemporaryOverwrite
        Private myHddOverwrite As New CHddOverwrite
        Private myAdminSettingLevel As String = AdminSettingLevel_None
        ''' <summary>
        ''' CType(False, String) produces the text "False", so PasswordAgreement and HddEncipher
        ''' start as Boolean text rather than "On"/"Off". IsPasswordAgreement and IsHddEncipher
        ''' depend on that form when they convert back.
        ''' </summary>
        Private myPasswordAgreement As String = CType(False, String)
        ''' <summary>
        ''' The minimum password length is kept as text, with a default of "8". This class never
        ''' converts or range-checks it.
        ''' </summary>
        Private myMinPasswordLength As String = "8"
        Private myHddEncipher As String = CType(False, String)
        ''' <summary>
        ''' PrivateInfoDisplay and CommunicationHistoryDisplay start empty and have no Boolean view,
        ''' so their text passes through unchanged.
        ''' </summary>
        Private myPrivateInfoDisplay As String = ""
        Private myCommunicationHistoryDisplay As String = ""
        Private myInspectLog As New CInspectLog
        Private myHoldBoxJob As New CHoldBoxJob
        Private mySslCertificate As String = SslCertificate_OFF
        Private myDeleteTouchAndPrint As New CDeleteTouchAndPrint
        ''' <summary>
        ''' DeleteAuthAndPrint starts empty rather than as one of the ConfirmUser/AlwaysDelete
        ''' constants, and nothing in this class maps the empty value to either of them.
        ''' </summary>
        Private myDeleteAuthAndPrint As String = ""
        Private myDeleteBoxDocument As New CDeleteBoxDocument
        ''' <summary>
        ''' These four options start empty. Their Is* getters replace Nothing or empty with "Off" on
        ''' first read, so the stored text changes after that read.
        ''' </summary>
        Private myBoxCreatePermission As String = ""
        Private mySecurePrintLimited As String = ""
        Private myCopyGuardEnable As String = ""
        Private myPasswordCopyEnable As String = ""
        Private myHddLogEncipherPassword As String = "1234567890ABCEFGHIJK"
        ''' <summary>
        ''' These flags default to "Off", so on a new instance their Is* getters read false without
        ''' needing the empty-to-"Off" substitution.
        ''' </summary>
        Private myLogTakingOutPermission As String = COMMON_OFF
        Private myFipsModeEnable As String = COMMON_OFF
        Private mySendOperatorLog As String = COMMON_OFF
        Private myPkiMode As String = COMMON_OFF
        ''' <summary>
        ''' ImageLogSendMode starts as "Off", which is neither Type1 nor Type2, so
        ''' IsImageLogSendModeType2 stays false until "Type2" is assigned.
        ''' </summary>
        Private myImageLogSendMode As String = COMMON_OFF
        ''' <summary>
        ''' The delete interval also defaults to "Off" instead of one of the DayN values below, so
        ''' the field holds either "Off" or DayN text.
        ''' </summary>
        Private myDeleteGenFormatInterval As String = COMMON_OFF

        'セキュリティレベル
        Public Const SecurityLevel_None As String = "None"
        ''' <summary>
        ''' IsSerurityLevelHigh tests only for "None", so "High" and any other text are treated
        ''' alike.
        ''' </summary>
        Public Const SecurityLevel_High As String = "High"

        '管理者設定レベル
        Public Const AdminSettingLevel_None As String = "None"
        Public Const AdminSettingLevel_Level1 As String = "Level1"
        Public Const AdminSettingLevel_Level12 As String = "Level12"

        'SSL証明書
        Public Const SslCertificate_ON As String = "On"
        ''' <summary>
        ''' SslCertificate_ON has the same text as COMMON_ON, but IsSslCertificate and its setter
        ''' use these SSL constants.
        ''' </summary>
        Public Const SslCertificate_OFF As String = "Off"

        'HDD上書き消去モード
        Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"
        Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"
        Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"
        Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"
        Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"
        Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"
        Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"
        Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"

        '認証プリント設定
        'ジョブ削除レベル
        Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"
        Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"

        'ON/OFF
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' "Off" serves both as the default for several fields and as the value the Is* getters
        ''' substitute for Nothing or empty.
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

        'イメージログ装置送信方式
        Public Const IMAGELOGSENDMODE_TYPE1 As String = "Type1"
        Public Const IMAGELOGSENDMODE_TYPE2 As String = "Type2"

        '一般書式 削除間隔期間
        Public Const DeleteGenFormatInterval_Day1 As String = "Day1"
        Public Const DeleteGenFormatInterval_Day2 As String = "Day2"
        Public Const DeleteGenFormatInterval_Day3 As String = "Day3"
        Public Const DeleteGenFormatInterval_Day7 As String = "Day7"
        Public Const DeleteGenFormatInterval_Day30 As String = "Day30"

        'セキュリティレベル
        ''' <summary>
        ''' セキュリティレベル
        ''' </summary>
        ''' <value>SecurityLevelプロパティへのセット値</value>
        ''' <returns>SecurityLevelプロパティ</returns>
        Public Property SecurityLevel As String
            Get
                Return mySecurityLevel
            End Get
            Set(ByVal value As String)
                ' The setters in this class store whatever they are given, with no check against
                ' the constants. A Nothing stored in a string property later makes Copy carry it
                ' over and makes Equals throw when this instance is the receiver.
                mySecurityLevel = value
            End Set
        End Property
        '管理者パスワード
        ''' <summary>
        ''' 管理者パスワード
        ''' </summary>
        ''' <value>HddPasswordプロパティへのセット値</value>
        ''' <returns>HddPasswordプロパティ</returns>
        Public Property HddPassword As String
            Get
                Return myHddPassword
            End Get
            Set(ByVal value As String)
                myHddPassword = value
            End Set
        End Property
        '複合機本体のHDD上書き消去を行なう
        ''' <summary>
        ''' 複合機本体のHDD上書き消去を行なう
        ''' </summary>
        ''' <value>HddOverwriteEraseプロパティへのセット値</value>
        ''' <returns>HddOverwriteEraseプロパティ</returns>
        Public Property HddOverwriteErase As String
            Get
                Return myHddOverwriteErase
            End Get
            Set(ByVal value As String)
                myHddOverwriteErase = value
            End Set
        End Property
        '一時データの上書き消去回数
        ''' <summary>
        ''' 一時データの上書き消去回数
        ''' </summary>
        ''' <value>HddTemporaryOverwriteプロパティへのセット値</value>
        ''' <returns>HddTemporaryOverwriteプロパティ</returns>
        Public Property HddTemporaryOverwrite As CHddTemporaryOverwrite
            Get
                ' Setters replace a nested settings object wholesale. Copy and Equals delegate to
                ' that nested type's own Copy and Equals.
                Return myHddTemporaryOverwrite
            End Get
            Set(ByVal value As CHddTemporaryOverwrite)
                myHddTemporaryOverwrite = value
            End Set
        End Property
        '蓄積データの上書き消去回数
        ''' <summary>
        ''' 蓄積データの上書き消去回数
        ''' </summary>
        ''' <value>HddOverwriteプロパティへのセット値</value>
        ''' <returns>HddOverwriteプロパティ</returns>
        Public Property HddOverwrite As CHddOverwrite
            Get
                Return myHddOverwrite
            End Get
            Set(ByVal value As CHddOverwrite)
                myHddOverwrite = value
            End Set
        End Property
        '管理者設定レベル
        ''' <summary>
        ''' 管理者設定レベル
        ''' </summary>
        ''' <value>AdminSettingLevelプロパティへのセット値</value>
        ''' <returns>AdminSettingLevelプロパティ</returns>
        Public Property AdminSettingLevel As String
            Get
                Return myAdminSettingLevel
            End Get
            Set(ByVal value As String)
                myAdminSettingLevel = value
            End Set
        End Property
        'パスワードの規約
        ''' <summary>
        ''' パスワードの規約
        ''' </summary>
        ''' <value>PasswordAgreementプロパティへのセット値</value>
        ''' <returns>PasswordAgreementプロパティ</returns>
        Public Property PasswordAgreement As String
            Get
                Return myPasswordAgreement
            End Get
            Set(ByVal value As String)
                myPasswordAgreement = value
            End Set
        End Property
        '最少パスワード長
        ''' <summary>
        ''' 最少パスワード長
        ''' </summary>
        ''' <value>MinPasswordLengthプロパティへのセット値</value>
        ''' <returns>MinPasswordLengthプロパティ</returns>
        Public Property MinPasswordLength As String
            Get
                Return myMinPasswordLength
            End Get
            Set(ByVal value As String)
                myMinPasswordLength = value
            End Set
        End Property
        'HDD暗号化
        ''' <summary>
        ''' HDDを暗号化する
        ''' </summary>
        ''' <value>HddEncipherプロパティへのセット値</value>
        ''' <returns>HddEncipherプロパティ</returns>
        Public Property HddEncipher As String
            Get
                Return myHddEncipher
            End Get
            Set(ByVal value As String)
                myHddEncipher = value
            End Set
        End Property
        '重要情報表示
        ''' <summary>
        ''' 重要情報表示
        ''' </summary>
        ''' <value>PrivateInfoDisplayプロパティへのセット値</value>
        ''' <returns>PrivateInfoDisplayプロパティ</returns>
        Public Property PrivateInfoDisplay As String
            Get
                Return myPrivateInfoDisplay
            End Get
            Set(ByVal value As String)
                myPrivateInfoDisplay = value
            End Set
        End Property
        '通信履歴表示
        ''' <summary>
        ''' 通信履歴表示
        ''' </summary>
        ''' <value>CommunicationHistoryDisplayプロパティへのセット値</value>
        ''' <returns>CommunicationHistoryDisplayプロパティ</returns>
        Public Property CommunicationHistoryDisplay As String
            Get
                Return myCommunicationHistoryDisplay
            End Get
            Set(ByVal value As String)
                myCommunicationHistoryDisplay = value
            End Set
        End Property
        '装置点検ログ
        ''' <summary>
        ''' 装置点検ログ
        ''' </summary>
        ''' <value>InspectLogプロパティへのセット値</value>
        ''' <returns>InspectLogプロパティ</returns>
        Public Property InspectLog As CInspectLog
            Get
                Return myInspectLog
            End Get
            Set(ByVal value As CInspectLog)
                myInspectLog = value
            End Set
        End Property
        'ボックスジョブの保留
        ''' <summary>
        ''' ボックスジョブの保留
        ''' </summary>
        ''' <value>HoldBoxJobプロパティへのセット値</value>
        ''' <returns>HoldBoxJobプロパティ</returns>
        Public Property HoldBoxJob As CHoldBoxJob
            Get
                Return myHoldBoxJob
            End Get
            Set(ByVal value As CHoldBoxJob)
                myHoldBoxJob = value
            End Set
        End Property
        'SSL証明書
        ''' <summary>
        ''' SSL証明書をONにする
        ''' </summary>
        ''' <value>SslCertificateプロパティへのセット値</value>
        ''' <returns>SslCertificateプロパティ</returns>
        Public Property SslCertificate As String
            Get
                Return mySslCertificate
            End Get
            Set(ByVal value As String)
                mySslCertificate = value
            End Set
        End Property
        '認証プリント設定
        '印刷後ジョブを削除
        ''' <summary>
        ''' 印刷後ジョブを削除
        ''' </summary>
        ''' <value>DeleteTouchAndPrintプロパティへのセット値</value>
        ''' <returns>DeleteTouchAndPrintプロパティ</returns>
        Public Property DeleteTouchAndPrint As CDeleteTouchAndPrint
            Get
                Return myDeleteTouchAndPrint
            End Get
            Set(ByVal value As CDeleteTouchAndPrint)
                myDeleteTouchAndPrint = value
            End Set
        End Property
        'ジョブ削除レベル
        ''' <summary>
        ''' ジョブ削除レベル
        ''' </summary>
        ''' <value>DeleteAuthAndPrintプロパティへのセット値</value>
        ''' <returns>DeleteAuthAndPrintプロパティ</returns>
        Public Property DeleteAuthAndPrint As String
            Get
                Return myDeleteAuthAndPrint
            End Get
            Set(ByVal value As String)
                myDeleteAuthAndPrint = value
            End Set
        End Property
        'ボックス文書の削除
        ''' <summary>
        ''' ボックス文書の削除
        ''' </summary>
        ''' <value>DeleteBoxDocumentプロパティへのセット値</value>
        ''' <returns>DeleteBoxDocumentプロパティ</returns>
        Public Property DeleteBoxDocument As CDeleteBoxDocument
            Get
                Return myDeleteBoxDocument
            End Get
            Set(ByVal value As CDeleteBoxDocument)
                myDeleteBoxDocument = value
            End Set
        End Property
        '機密文書プリント複数作成
        ''' <summary>
        ''' 機密文書プリント複数作成
        ''' </summary>
        ''' <value>BoxCreatePermissionプロパティへのセット値</value>
        ''' <returns>BoxCreatePermissionプロパティ</returns>
        Public Property BoxCreatePermission As String
            Get
                Return myBoxCreatePermission
            End Get
            Set(ByVal value As String)
                myBoxCreatePermission = value
            End Set
        End Property
        '機密文書印字回数制限
        ''' <summary>
        ''' 機密文書印字回数制限
        ''' </summary>
        ''' <value>SecurePrintLimitedプロパティへのセット値</value>
        ''' <returns>SecurePrintLimitedプロパティ</returns>
        Public Property SecurePrintLimited As String
            Get
                Return mySecurePrintLimited
            End Get
            Set(ByVal value As String)
                mySecurePrintLimited = value
            End Set
        End Property
        '複写禁止
        ''' <summary>
        ''' 複写禁止
        ''' </summary>
        ''' <value>CopyGuardEnableプロパティへのセット値</value>
        ''' <returns>CopyGuardEnableプロパティ</returns>
        Public Property CopyGuardEnable As String
            Get
                Return myCopyGuardEnable
            End Get
            Set(ByVal value As String)
                myCopyGuardEnable = value
            End Set
        End Property
        'パスワードコピー
        ''' <summary>
        ''' パスワードコピー
        ''' </summary>
        ''' <value>PasswordCopyEnableプロパティへのセット値</value>
        ''' <returns>PasswordCopyEnableプロパティ</returns>
        Public Property PasswordCopyEnable As String
            Get
                Return myPasswordCopyEnable
            End Get
            Set(ByVal value As String)
                myPasswordCopyEnable = value
            End Set
        End Property
        'パスワードコピー用暗号化パスワード
        ''' <summary>
        ''' パスワードコピー用暗号化パスワード
        ''' </summary>
        ''' <value>HddLogEncipherPasswordプロパティへのセット値</value>
        ''' <returns>HddLogEncipherPasswordプロパティ</returns>
        Public Property HddLogEncipherPassword As String
            Get
                Return myHddLogEncipherPassword
            End Get
            Set(ByVal value As String)
                myHddLogEncipherPassword = value
            End Set
        End Property
        'ログ持ち出し権限
        ''' <summary>
        ''' ログ持ち出し権限
        ''' </summary>
        ''' <value>LogTakingOutPermissionプロパティへのセット値</value>
        ''' <returns>LogTakingOutPermissionプロパティ</returns>
        Public Property LogTakingOutPermission As String
            Get
                Return myLogTakingOutPermission
            End Get
            Set(ByVal value As String)
                myLogTakingOutPermission = value
            End Set
        End Property
        'FIPS140モード
        ''' <summary>
        ''' FIPS140モード
        ''' </summary>
        ''' <value>FipsModeEnableプロパティへのセット値</value>
        ''' <returns>FipsModeEnableプロパティ</returns>
        Public Property FipsModeEnable As String
            Get
                Return myFipsModeEnable
            End Get
            Set(ByVal value As String)
                myFipsModeEnable = value
            End Set
        End Property
        'オペレーションログ送信
        ''' <summary>
        ''' オペレーションログ送信
        ''' </summary>
        ''' <value>SendOperatorLogプロパティへのセット値</value>
        ''' <returns>SendOperatorLogプロパティ</returns>
        Public Property SendOperatorLog As String
            Get
                Return mySendOperatorLog
            End Get
            Set(ByVal value As String)
                mySendOperatorLog = value
            End Set
        End Property
        'PKIモード
        ''' <summary>
        ''' PKIモード
        ''' </summary>
        ''' <value>PkiModeプロパティへのセット値</value>
        ''' <returns>PkiModeプロパティ</returns>
        Public Property PkiMode As String
            Get
                Return myPkiMode
            End Get
            Set(ByVal value As String)
                myPkiMode = value
            End Set
        End Property
        'イメージログ装置送信方式
        ''' <summary>
        ''' イメージログ装置送信方式
        ''' </summary>
        ''' <value>ImageLogSendModeプロパティへのセット値</value>
        ''' <returns>ImageLogSendModeプロパティ</returns>
        Public Property ImageLogSendMode As String
            Get
                Return myImageLogSendMode
            End Get
            Set(ByVal value As String)
                myImageLogSendMode = value
            End Set
        End Property
        '一般書式 削除間隔期間
        ''' <summary>
        ''' 一般書式 削除間隔期間
        ''' </summary>
        ''' <value>DeleteGenFormatIntervalプロパティへのセット値</value>
        ''' <returns>DeleteGenFormatIntervalプロパティ</returns>
        Public Property DeleteGenFormatInterval As String
            Get
                Return myDeleteGenFormatInterval
            End Get
            Set(ByVal value As String)
                myDeleteGenFormatInterval = value
            End Set
        End Property

        ''' <summary>
        '''  インスタンスをコピーする
        ''' </summary>
        Public Function Copy() As CSecurity
            ' Builds the copy through the public setters. String values are assigned directly,
            ' which is enough because .NET strings are immutable. Each nested settings object is
            ' replaced by the result of its own Copy.
            Dim info As New CSecurity
            With info
                .SecurityLevel = Me.SecurityLevel
                .HddPassword = Me.HddPassword
                .HddOverwriteErase = Me.HddOverwriteErase
                ' If a nested property was set to Nothing, calling Copy on it here throws
                ' NullReferenceException.
                .HddOverwrite = Me.HddOverwrite.Copy()
                .HddTemporaryOverwrite = Me.HddTemporaryOverwrite.Copy()
                .AdminSettingLevel = Me.AdminSettingLevel
                .PasswordAgreement = Me.PasswordAgreement
                .MinPasswordLength = Me.MinPasswordLength
                .HddEncipher = Me.HddEncipher
                .PrivateInfoDisplay = Me.PrivateInfoDisplay
                .CommunicationHistoryDisplay = Me.CommunicationHistoryDisplay
                .InspectLog = Me.InspectLog.Copy()
                .HoldBoxJob = Me.HoldBoxJob.Copy()
                .SslCertificate = Me.SslCertificate
                .DeleteTouchAndPrint = Me.DeleteTouchAndPrint.Copy()
                .DeleteAuthAndPrint = Me.DeleteAuthAndPrint
                .DeleteBoxDocument = Me.DeleteBoxDocument.Copy()
                .BoxCreatePermission = Me.BoxCreatePermission
                .SecurePrintLimited = Me.SecurePrintLimited
                .CopyGuardEnable = Me.CopyGuardEnable
                .PasswordCopyEnable = Me.PasswordCopyEnable
                .HddLogEncipherPassword = Me.HddLogEncipherPassword
                .LogTakingOutPermission = Me.LogTakingOutPermission
                ' FIPSModeEnable is the same property as FipsModeEnable, because VB identifiers
                ' are case-insensitive.
                .FIPSModeEnable = Me.FIPSModeEnable
                .SendOperatorLog = Me.SendOperatorLog
                .PkiMode = Me.PkiMode
                .ImageLogSendMode = Me.ImageLogSendMode
                .DeleteGenFormatInterval = Me.DeleteGenFormatInterval
            End With
            Return info
        End Function

        ''' <summary>
        '''  インスタンスが等しいかどうか確認する
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSecurity) As Boolean
            ' Compares the same properties Copy assigns and returns False at the first difference.
            ' String comparison is ordinal and case-sensitive, so "on" differs from "On". A
            ' Nothing argument throws NullReferenceException at the first member access. A Nothing
            ' string property on this instance also throws, while Nothing on the argument's side
            ' just yields False. Because this method is declared Overloads, it is chosen only when
            ' the argument is typed as CSecurity; a call through Object still uses Object.Equals.
            With objInfo
                If Not SecurityLevel.Equals(.SecurityLevel) Then Return False
                If Not HddPassword.Equals(.HddPassword) Then Return False
                If Not HddOverwriteErase.Equals(.HddOverwriteErase) Then Return False
                ' Nested objects are compared by their own Equals, so that type's notion of
                ' equality decides the result here.
                If Not HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) Then Return False
                If Not HddOverwrite.Equals(.HddOverwrite) Then Return False
                If Not AdminSettingLevel.Equals(.AdminSettingLevel) Then Return False
                If Not PasswordAgreement.Equals(.PasswordAgreement) Then Return False
                If Not MinPasswordLength.Equals(.MinPasswordLength) Then Return False
                If Not HddEncipher.Equals(.HddEncipher) Then Return False
                If Not PrivateInfoDisplay.Equals(.PrivateInfoDisplay) Then Return False
                If Not CommunicationHistoryDisplay.Equals(.CommunicationHistoryDisplay) Then Return False
                If Not InspectLog.Equals(.InspectLog) Then Return False
                If Not HoldBoxJob.Equals(.HoldBoxJob) Then Return False
                If Not SslCertificate.Equals(.SslCertificate) Then Return False
                If Not DeleteTouchAndPrint.Equals(.DeleteTouchAndPrint) Then Return False
                If Not DeleteAuthAndPrint.Equals(.DeleteAuthAndPrint) Then Return False
                If Not DeleteBoxDocument.Equals(.DeleteBoxDocument) Then Return False
                ' Reading an Is* property can rewrite an empty field to "Off". For example, two
                ' new instances both holding "" compare equal, but they stop doing so once
                ' IsBoxCreatePermission is read on only one of them.
                If Not BoxCreatePermission.Equals(.BoxCreatePermission) Then Return False
                If Not SecurePrintLimited.Equals(.SecurePrintLimited) Then Return False
                If Not CopyGuardEnable.Equals(.CopyGuardEnable) Then Return False
                If Not PasswordCopyEnable.Equals(.PasswordCopyEnable) Then Return False
                If Not HddLogEncipherPassword.Equals(.HddLogEncipherPassword) Then Return False
                If Not LogTakingOutPermission.Equals(.LogTakingOutPermission) Then Return False
                If Not FIPSModeEnable.Equals(.FIPSModeEnable) Then Return False
                If Not SendOperatorLog.Equals(.SendOperatorLog) Then Return False
                If Not PkiMode.Equals(.PkiMode) Then Return False
                If Not ImageLogSendMode.Equals(.ImageLogSendMode) Then Return False
                If Not DeleteGenFormatInterval.Equals(.DeleteGenFormatInterval) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' セキュリティレベルが高のときtrueを返す
        ''' </summary>
        ''' <returns> セキュリティレベルが高のときtrue </returns>
        Public Function IsSerurityLevelHigh() As Boolean
            ' The comparison starts from the constant, so a Nothing field makes Equals return
            ' False rather than throw, and the method then returns True. As a result "High", ""
            ' and Nothing all count as high, and only "None" returns False.
            If SecurityLevel_None.Equals(mySecurityLevel) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' パスワードの規約がONのときtrueを返す
        ''' </summary>
        ''' <returns> パスワードの規約がONのときtrue </returns>
        Public Function IsPasswordAgreement() As Boolean
            ' CType parses Boolean text: "True" or "False" in any case, or a numeric string, where
            ' "0" gives False. Other text such as "" or "On" throws InvalidCastException.
            Return CType(myPasswordAgreement, Boolean)
        End Function

        ''' <summary>
        ''' HDD暗号化がONのときtrueを返す
        ''' </summary>
        ''' <value>IsHddEncipherプロパティへのセット値</value>
        ''' <returns>IsHddEncipherプロパティ</returns>
        <XmlIgnore()> _
        Public Property IsHddEncipher As Boolean
            Get
                ' Uses the same conversion as IsPasswordAgreement, so the field must hold Boolean
                ' or numeric text. The "On"/"Off" form used by other flags would throw
                ' InvalidCastException here.
                Return CType(myHddEncipher, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", which keeps the field in the form the getter can read
                ' back.
                myHddEncipher = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' SSL証明書がONのときtrueを返す
        ''' </summary>
        ''' <value>IsSslCertificateプロパティへのセット値</value>
        ''' <returns>IsSslCertificateプロパティ</returns>
        <XmlIgnore()> _
        Public Property IsSslCertificate As Boolean
            Get
                ' Any text not equal to "On", including empty, reads as false. Unlike the flags
                ' below, the field is not rewritten on read.
                If mySslCertificate = SslCertificate_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySslCertificate = SslCertificate_ON
                Else
                    mySslCertificate = SslCertificate_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 機密文書プリント複数作成がONのときtrueを返す
        ''' </summary>
        ''' <value>IsBoxCreatePermissionプロパティへのセット値</value>
        ''' <returns>IsBoxCreatePermissionプロパティ</returns>
        <XmlIgnore()> _
        Public Property IsBoxCreatePermission As Boolean
            Get
                ' Nothing or empty is rewritten to "Off" in the field itself before the test.
                ' Merely reading this property therefore changes what BoxCreatePermission returns.
                ' For example, a new instance holding "" reads false and afterwards holds "Off".
                If myBoxCreatePermission Is Nothing OrElse myBoxCreatePermission.Length = 0 Then myBoxCreatePermission = COMMON_OFF
                ' This is an ordinal, case-sensitive match, so "on" reads false.
                If myBoxCreatePermission.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter always normalizes to "On" or "Off", so values set through it pass the
                ' getter's test unchanged.
                If value Then
                    myBoxCreatePermission = COMMON_ON
                Else
                    myBoxCreatePermission = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 機密文書印字回数制限がONのときtrueを返す
        ''' </summary>
        ''' <value>IsSecurePrintLimitedプロパティへのセット値</value>
        ''' <returns>IsSecurePrintLimitedプロパティ</returns>
        <XmlIgnore()> _
        Public Property IsSecurePrintLimited As Boolean
            Get
                ' Applies the same rewrite-on-read of Nothing or empty to "Off" as
                ' IsBoxCreatePermission, this time to SecurePrintLimited.
                If mySecurePrintLimited Is Nothing OrElse mySecurePrintLimited.Length = 0 Then mySecurePrintLimited = COMMON_OFF
                If mySecurePrintLimited.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySecurePrintLimited = COMMON_ON
                Else
                    mySecurePrintLimited = COMMON_OFF
                End If
            End Set
        End Property


        ''' <summary>
        ''' 複写禁止がONのときtrueを返す
        ''' </summary>
        ''' <value>IsCopyGuardEnableプロパティへのセット値</value>
        ''' <returns>IsCopyGuardEnableプロパティ</returns>
        <XmlIgnore()> _
        Public Property IsCopyGuardEnable As Boolean
            Get
                ' Reading rewrites an empty CopyGuardEnable to "Off" in place before comparing it
                ' with "On".
                If myCopyGuardEnable Is Nothing OrElse myCopyGuardEnable.Length = 0 Then myCopyGuardEnable = COMMON_OFF
                If myCopyGuardEnable.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myCopyGuardEnable = COMMON_ON
                Else
                    myCopyGuardEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' パスワードコピーがONのときtrueを返す
        ''' </summary>
        ''' <value>IsPasswordCopyEnableプロパティへのセット値</value>
        ''' <returns>IsPasswordCopyEnableプロパティ</returns>
        <XmlIgnore()> _
        Public Property IsPasswordCopyEnable As Boolean
            Get
                ' Reading rewrites an empty PasswordCopyEnable to "Off" in place, which is visible
                ' afterwards through PasswordCopyEnable and in Equals.
                If myPasswordCopyEnable Is Nothing OrElse myPasswordCopyEnable.Length = 0 Then myPasswordCopyEnable = COMMON_OFF
                If myPasswordCopyEnable.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myPasswordCopyEnable = COMMON_ON
                Else
                    myPasswordCopyEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' ログ持ち出し権限がONのときtrueを返す
        ''' </summary>
        ''' <value>IsLogTakingOutPermissionプロパティへのセット値</value>
        ''' <returns>IsLogTakingOutPermissionプロパティ</returns>
        <XmlIgnore()> _
        Public Property IsLogTakingOutPermission As Boolean
            Get
                ' String.IsNullOrEmpty performs the same Nothing-or-empty test as the explicit
                ' checks above. Because this field defaults to "Off", the rewrite happens only
                ' after LogTakingOutPermission has been set to Nothing or empty.
                If String.IsNullOrEmpty(myLogTakingOutPermission) Then myLogTakingOutPermission = COMMON_OFF
                If myLogTakingOutPermission.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myLogTakingOutPermission = COMMON_ON
                Else
                    myLogTakingOutPermission = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' FIPS140モードがONのときtrueを返す
        ''' </summary>
        ''' <value>IsFipsModeEnableプロパティへのセット値</value>
        ''' <returns>IsFipsModeEnableプロパティ</returns>
        <XmlIgnore()> _
        Public Property IsFipsModeEnable As Boolean
            Get
                ' Applies the same normalization on read as the other flags; only "On" returns
                ' true.
                If String.IsNullOrEmpty(myFipsModeEnable) Then myFipsModeEnable = COMMON_OFF
                If myFipsModeEnable.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myFipsModeEnable = COMMON_ON
                Else
                    myFipsModeEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' オペレーションログ送信がONのときtrueを返す
        ''' </summary>
        ''' <value>IsSendOperatorLogプロパティへのセット値</value>
        ''' <returns>IsSendOperatorLogプロパティ</returns>
        <XmlIgnore()> _
        Public Property IsSendOperatorLog As Boolean
            Get
                ' An empty or Nothing SendOperatorLog becomes "Off" on read, then only "On" reads
                ' true.
                If String.IsNullOrEmpty(mySendOperatorLog) Then mySendOperatorLog = COMMON_OFF
                If mySendOperatorLog.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySendOperatorLog = COMMON_ON
                Else
                    mySendOperatorLog = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' PKIモードがONのときtrueを返す
        ''' </summary>
        ''' <value>IsPkiModeプロパティへのセット値</value>
        ''' <returns>IsPkiModeプロパティ</returns>
        <XmlIgnore()> _
        Public Property IsPkiMode As Boolean
            Get
                ' An empty or Nothing PkiMode becomes "Off" on read, then only "On" reads true.
                If String.IsNullOrEmpty(myPkiMode) Then myPkiMode = COMMON_OFF
                If myPkiMode.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myPkiMode = COMMON_ON
                Else
                    myPkiMode = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' イメージログ装置送信方式がイメージログ送信方式2のときtrueを返す
        ''' </summary>
        ''' <value>IsImageLogSendModeType2プロパティへのセット値</value>
        ''' <returns>IsImageLogSendModeType2プロパティ</returns>
        <XmlIgnore()> _
        Public ReadOnly Property IsImageLogSendModeType2 As Boolean
            Get
                ' Calling Equals on the constant keeps a Nothing field from throwing, so "Type1",
                ' "Off" and Nothing all give false. This property has no setter, so
                ' ImageLogSendMode must be assigned directly.
                If IMAGELOGSENDMODE_TYPE2.Equals(myImageLogSendMode) Then Return True
                Return False
            End Get
        End Property

    End Class

End Namespace
