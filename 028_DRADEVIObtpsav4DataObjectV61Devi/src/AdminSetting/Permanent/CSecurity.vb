' Holds a device's permanent security settings as text values and nested setting objects, each
' behind a plain read/write property. The constructor gives every field a non-Nothing default.
' Copy builds a new instance and carries each value across, calling Copy on the nested objects.
' Equals compares the same members one by one with case-sensitive string equality. The Boolean
' views near the end translate the text forms ("On"/"Off", or "True"/"False" for the disk
' encryption flag) and carry XmlIgnore, so an XmlSerializer writes only the string properties.
' Several of those getters write "Off" back into an empty field, which changes what Equals later
' sees.
Option Strict On
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary> Security情報管理クラス </summary>
  Public Class CSecurity

#Region "Constants"

    ''' <summary>セキュリティレベル：なし</summary>
    Public Const SecurityLevel_None As String = "None"
    ''' <summary>セキュリティレベル：On</summary>
    Public Const SecurityLevel_High As String = "High"

    ''' <summary>管理者設定レベル：なし</summary>
    Public Const AdminSettingLevel_None As String = "None"
    ''' <summary>管理者設定レベル：レベル１</summary>
    Public Const AdminSettingLevel_Level1 As String = "Level1"
    ''' <summary>管理者設定レベル：レベル12</summary>
    Public Const AdminSettingLevel_Level12 As String = "Level12"

    ''' <summary>SSL証明書：ON</summary>
    Public Const SslCertificate_ON As String = "On"
    ''' <summary>SSL証明書：OFF</summary>
    Public Const SslCertificate_OFF As String = "Off"

    ''' <summary>データ抹消方式ON</summary>
    Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"    'ON
    ''' <summary>データ抹消方式ON</summary>
    Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"    'ON
    ''' <summary>データ抹消方式ON</summary>
    Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"    'ON
    ''' <summary>データ抹消方式ON</summary>
    Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"    'ON
    ''' <summary>データ抹消方式ON</summary>
    Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"    'ON
    ''' <summary>データ抹消方式ON</summary>
    Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"    'ON
    ''' <summary>データ抹消方式ON</summary>
    Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"    'ON
    ''' <summary>データ抹消方式ON</summary>
    Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"    'ON

    ''' <summary>
    ''' Text values for DeleteAuthAndPrint; the constructor starts that field at "", which matches
    ''' neither of them.
    ''' </summary>
    Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"
    Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"

    ''' <summary>ON</summary>
    Public Const COMMON_ON As String = "On"
    ''' <summary>OFF</summary>
    Public Const COMMON_OFF As String = "Off"

    ''' <summary>
    ''' Text values for ImageLogSendMode; only IMAGELOGSENDMODE_TYPE2 is tested, by
    ''' IsImageLogSendModeType2, and the constructor default "Off" matches neither value.
    ''' </summary>
    Public Const IMAGELOGSENDMODE_TYPE1 As String = "Type1"
    Public Const IMAGELOGSENDMODE_TYPE2 As String = "Type2"

#End Region

#Region "Field"
    ''' <summary>セキュリティレベル</summary>
    Private mySecurityLevel As String
    ''' <summary>ハードディスクロック解除パスワード</summary>
    Private myHddPassword As String
    ''' <summary>データ抹消方式／指定</summary>
    Private myHddOverwriteErase As String
    ''' <summary>一時上書き消去</summary>
    Private myHddTemporaryOverwrite As CHddTemporaryOverwrite
    ''' <summary>完全上書き消去</summary>
    Private myHddOverwrite As CHddOverwrite
    ''' <summary>管理者設定レベル</summary>
    Private myAdminSettingLevel As String
    ''' <summary>パスワード不一致許可</summary>
    Private myPasswordAgreement As String
    ''' <summary>最小パスワード文字数</summary>
    Private myMinPasswordLength As String
    ''' <summary>ハードディスク暗号化</summary>
    Private myHddEncipher As String
    ''' <summary>操作画面での通信機関及び通信内容の情報表示</summary>
    Private myPrivateInfoDisplay As String
    ''' <summary>通信機器におけるログ項目の表示</summary>
    Private myCommunicationHistoryDisplay As String
    ''' <summary>点検桁</summary>
    Private myInspectLog As CInspectLog
    ''' <summary>保留ボックスジョブ</summary>
    Private myHoldBoxJob As CHoldBoxJob
    ''' <summary>SSL証明書</summary>
    Private mySslCertificate As String
    ''' <summary>印刷後削除</summary>
    Private myDeleteTouchAndPrint As CDeleteTouchAndPrint
    ''' <summary>認証保証印刷ジョブ消去設定</summary>
    Private myDeleteAuthAndPrint As String
    ''' <summary>文書消去設定</summary>
    Private myDeleteBoxDocument As CDeleteBoxDocument
    ''' <summary>ボックスの新規作成許可</summary>
    Private myBoxCreatePermission As String
    ''' <summary>セキュアプリントの制限</summary>
    Private mySecurePrintLimited As String
    ''' <summary>コピーガード設定</summary>
    Private myCopyGuardEnable As String
    ''' <summary>パスワード付コピー使用設定</summary>
    Private myPasswordCopyEnable As String
    ''' <summary>ハードディスクのログ暗号キー</summary>
    Private myHddLogEncipherPassword As String
    ''' <summary>管理機関情報の外部持ち出し設定時にパスワード変換を行う</summary>
    Private myLogTakingOutPermission As String
    ''' <summary>FIPS140-2に準拠した暗号化モジュールを利用する</summary>
    Private myFipsModeEnable As String
    ''' <summary>オペレーターログを送信する</summary>
    Private mySendOperatorLog As String
    ''' <summary>PKI-SSL利用時の認証局証明書エラーを無視する</summary>
    Private myPkiMode As String
    ''' <summary>イメージログ転送処理設定</summary>
    Private myImageLogSendMode As String
    ''' <summary>生成物削除 間隔</summary>
    Private myDeleteGenFormatInterval As String
#End Region

#Region "Constants"

    ''' <summary>
    ''' Text values for DeleteGenFormatInterval; the constructor default is "Off", which is none of
    ''' these Day values.
    ''' </summary>
    Public Const DeleteGenFormatInterval_Day1 As String = "Day1"

    Public Const DeleteGenFormatInterval_Day2 As String = "Day2"

    Public Const DeleteGenFormatInterval_Day3 As String = "Day3"

    Public Const DeleteGenFormatInterval_Day7 As String = "Day7"

    Public Const DeleteGenFormatInterval_Day30 As String = "Day30"

#End Region

#Region "Property"

    ''' <summary>セキュリティレベル</summary>
    Public Property SecurityLevel() As String
        Get
            Return mySecurityLevel
        End Get
        Set(ByVal Value As String)
            ' Any text is accepted; IsSerurityLevelHigh treats every value except the exact text
            ' "None" as high.
            mySecurityLevel = Value
        End Set
    End Property

    ''' <summary>ハードディスクロック解除パスワード</summary>
    Public Property HddPassword() As String
        Get
            Return myHddPassword
        End Get
        Set(ByVal Value As String)
            myHddPassword = Value
        End Set
    End Property

    ''' <summary>データ抹消方式／指定</summary>
    Public Property HddOverwriteErase() As String
        Get
            Return myHddOverwriteErase
        End Get
        Set(ByVal Value As String)
            myHddOverwriteErase = Value
        End Set
    End Property

    ''' <summary>一時上書き消去</summary>
    Public Property HddTemporaryOverwrite() As CHddTemporaryOverwrite
        Get
            Return myHddTemporaryOverwrite
        End Get
        Set(ByVal Value As CHddTemporaryOverwrite)
            ' Assigning Nothing to this or any other nested-object property makes Copy and Equals
            ' throw NullReferenceException, because both call members on the nested object.
            myHddTemporaryOverwrite = Value
        End Set
    End Property

    ''' <summary>完全上書き消去</summary>
    Public Property HddOverwrite() As CHddOverwrite
        Get
            Return myHddOverwrite
        End Get
        Set(ByVal Value As CHddOverwrite)
            myHddOverwrite = Value
        End Set
    End Property

    ''' <summary>管理者設定レベル</summary>
    Public Property AdminSettingLevel() As String
        Get
            Return myAdminSettingLevel
        End Get
        Set(ByVal Value As String)
            myAdminSettingLevel = Value
        End Set
    End Property

    ''' <summary>パスワード不一致許可</summary>
    Public Property PasswordAgreement() As String
        Get
            Return myPasswordAgreement
        End Get
        Set(ByVal Value As String)
            ' IsPasswordAgreement runs this text through CBool, so it must be text CBool accepts,
            ' such as "True", "False" or a number; "On" would throw InvalidCastException there.
            myPasswordAgreement = Value
        End Set
    End Property

    ''' <summary>最小パスワード文字数</summary>
    Public Property MinPasswordLength() As String
        Get
            Return myMinPasswordLength
        End Get
        Set(ByVal Value As String)
            ' Kept as text with no range check; the default is "8".
            myMinPasswordLength = Value
        End Set
    End Property

    ''' <summary>ハードディスク暗号化</summary>
    Public Property HddEncipher() As String
        Get
            Return myHddEncipher
        End Get
        Set(ByVal Value As String)
            ' Read back through IsHddEncipher with CType(..., Boolean), so the same CBool text
            ' rules apply; IsHddEncipher's setter always stores "True" or "False".
            myHddEncipher = Value
        End Set
    End Property

    ''' <summary>操作画面での通信機関及び通信内容の情報表示</summary>
    Public Property PrivateInfoDisplay() As String
        Get
            Return myPrivateInfoDisplay
        End Get
        Set(ByVal Value As String)
            myPrivateInfoDisplay = Value
        End Set
    End Property

    ''' <summary>通信機器におけるログ項目の表示</summary>
    Public Property CommunicationHistoryDisplay() As String
        Get
            Return myCommunicationHistoryDisplay
        End Get
        Set(ByVal Value As String)
            myCommunicationHistoryDisplay = Value
        End Set
    End Property

    ''' <summary>点検桁</summary>
    Public Property InspectLog() As CInspectLog
        Get
            Return myInspectLog
        End Get
        Set(ByVal Value As CInspectLog)
            myInspectLog = Value
        End Set
    End Property

    ''' <summary>保留ボックスジョブ</summary>
    Public Property HoldBoxJob() As CHoldBoxJob
        Get
            Return myHoldBoxJob
        End Get
        Set(ByVal Value As CHoldBoxJob)
            myHoldBoxJob = Value
        End Set
    End Property

    ''' <summary>SSL証明書</summary>
    Public Property SslCertificate() As String
        Get
            Return mySslCertificate
        End Get
        Set(ByVal Value As String)
            ' Any text is stored; IsSslCertificate reads only the exact text "On" as True, so "ON"
            ' or "on" count as off.
            mySslCertificate = Value
        End Set
    End Property

    ''' <summary>印刷後削除</summary>
    Public Property DeleteTouchAndPrint() As CDeleteTouchAndPrint
        Get
            Return myDeleteTouchAndPrint
        End Get
        Set(ByVal Value As CDeleteTouchAndPrint)
            myDeleteTouchAndPrint = Value
        End Set
    End Property

    ''' <summary>認証保証印刷ジョブ消去設定</summary>
    Public Property DeleteAuthAndPrint() As String
        Get
            Return myDeleteAuthAndPrint
        End Get
        Set(ByVal Value As String)
            myDeleteAuthAndPrint = Value
        End Set
    End Property

    ''' <summary>文書消去設定</summary>
    Public Property DeleteBoxDocument() As CDeleteBoxDocument
        Get
            Return myDeleteBoxDocument
        End Get
        Set(ByVal Value As CDeleteBoxDocument)
            myDeleteBoxDocument = Value
        End Set
    End Property

    ''' <summary>ボックスの新規作成許可</summary>
    Public Property BoxCreatePermission() As String
        Get
            Return myBoxCreatePermission
        End Get
        Set(ByVal Value As String)
            ' The Boolean view IsBoxCreatePermission replaces an empty value here with "Off" when
            ' it is read.
            myBoxCreatePermission = Value
        End Set
    End Property

    ''' <summary>セキュアプリントの制限</summary>
    Public Property SecurePrintLimited() As String
        Get
            Return mySecurePrintLimited
        End Get
        Set(ByVal Value As String)
            mySecurePrintLimited = Value
        End Set
    End Property

    ''' <summary>コピーガード設定</summary>
    Public Property CopyGuardEnable() As String
        Get
            Return myCopyGuardEnable
        End Get
        Set(ByVal Value As String)
            myCopyGuardEnable = Value
        End Set
    End Property

    ''' <summary>パスワード付コピー使用設定</summary>
    Public Property PasswordCopyEnable() As String
        Get
            Return myPasswordCopyEnable
        End Get
        Set(ByVal Value As String)
            myPasswordCopyEnable = Value
        End Set
    End Property

    ''' <summary>ハードディスクのログ暗号キー</summary>
    Public Property HddLogEncipherPassword() As String
        Get
            Return myHddLogEncipherPassword
        End Get
        Set(ByVal Value As String)
            myHddLogEncipherPassword = Value
        End Set
    End Property

    ''' <summary>管理機関情報の外部持ち出し設定時にパスワード変換を行う</summary>
    Public Property LogTakingOutPermission() As String
        Get
            Return myLogTakingOutPermission
        End Get
        Set(ByVal Value As String)
            myLogTakingOutPermission = Value
        End Set
    End Property

    ''' <summary>FIPS140-2に準拠した暗号化モジュールを利用する</summary>
    Public Property FipsModeEnable() As String
        Get
            Return myFipsModeEnable
        End Get
        Set(ByVal Value As String)
            myFipsModeEnable = Value
        End Set
    End Property

    ''' <summary>オペレーターログを送信する</summary>
    Public Property SendOperatorLog() As String
        Get
            Return mySendOperatorLog
        End Get
        Set(ByVal Value As String)
            mySendOperatorLog = Value
        End Set
    End Property

    ''' <summary>PKI-SSL利用時の認証局証明書エラーを無視する</summary>
    Public Property PkiMode() As String
        Get
            Return myPkiMode
        End Get
        Set(ByVal Value As String)
            myPkiMode = Value
        End Set
    End Property

    ''' <summary>イメージログ転送処理設定</summary>
    Public Property ImageLogSendMode() As String
        Get
            Return myImageLogSendMode
        End Get
        Set(ByVal Value As String)
            myImageLogSendMode = Value
        End Set
    End Property

    ''' <summary>生成物削除 間隔</summary>
    Public Property DeleteGenFormatInterval() As String
        Get
            Return myDeleteGenFormatInterval
        End Get
        Set(ByVal Value As String)
            myDeleteGenFormatInterval = Value
        End Set
    End Property

#End Region

#Region "Constructor"

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' Fieldの初期化 
        mySecurityLevel = SecurityLevel_None
        myHddPassword = ""
        myHddOverwriteErase = HDDOVERWRITEERASE_MODE1
        myHddTemporaryOverwrite = New CHddTemporaryOverwrite
        myHddOverwrite = New CHddOverwrite
        myAdminSettingLevel = AdminSettingLevel_None
        ' CStr(False) yields "False", which CBool in IsPasswordAgreement turns back into False.
        myPasswordAgreement = CStr(False)
        myMinPasswordLength = "8"
        ' Stored as "False" so IsHddEncipher reads it as False without a conversion error.
        myHddEncipher = CStr(False)
        myPrivateInfoDisplay = ""
        myCommunicationHistoryDisplay = ""
        myInspectLog = New CInspectLog
        myHoldBoxJob = New CHoldBoxJob
        ' Goes through the property setter rather than the field; the setter only stores the
        ' value, so the effect is the same.
        SslCertificate = SslCertificate_OFF
        myDeleteTouchAndPrint = New CDeleteTouchAndPrint
        myDeleteAuthAndPrint = ""
        myDeleteBoxDocument = New CDeleteBoxDocument
        ' These four start as empty text; their Boolean getters later normalize empty to "Off", so
        ' until read they differ from an instance whose getters have already run.
        myBoxCreatePermission = ""
        mySecurePrintLimited = ""
        myCopyGuardEnable = ""
        myPasswordCopyEnable = ""
        myHddLogEncipherPassword = "1234567890ABCEFGHIJK"
        myLogTakingOutPermission = "Off"
        ' The remaining flags start as "Off", which their Boolean getters read as False without
        ' needing normalization.
        myFipsModeEnable = "Off"

        mySendOperatorLog = "Off"

        myPkiMode = "Off"
        myImageLogSendMode = "Off"

        myDeleteGenFormatInterval = "Off"

    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Returns a new CSecurity filled from this one. Strings are immutable, so sharing them is
    ''' enough, while the nested objects are duplicated through their own Copy so that later edits
    ''' to the copy do not reach this instance.
    ''' </summary>
    Public Function Copy() As CSecurity

        Dim obj As New CSecurity
        With obj
            .SecurityLevel = Me.SecurityLevel
            .HddPassword = Me.HddPassword
            .HddOverwriteErase = Me.HddOverwriteErase
            ' Each nested Copy call needs a non-Nothing nested object; the order of these
            ' assignments does not matter because the setters are independent.
            .HddOverwrite = Me.HddOverwrite.Copy
            .HddTemporaryOverwrite = Me.HddTemporaryOverwrite.Copy
            .AdminSettingLevel = Me.AdminSettingLevel
            .PasswordAgreement = Me.PasswordAgreement
            .MinPasswordLength = Me.MinPasswordLength
            .HddEncipher = Me.HddEncipher
            .PrivateInfoDisplay = Me.PrivateInfoDisplay
            .CommunicationHistoryDisplay = Me.CommunicationHistoryDisplay
            .InspectLog = Me.InspectLog.Copy
            .HoldBoxJob = Me.HoldBoxJob.Copy
            .SslCertificate = Me.SslCertificate
            .DeleteTouchAndPrint = Me.DeleteTouchAndPrint.Copy
            .DeleteAuthAndPrint = Me.DeleteAuthAndPrint
            .DeleteBoxDocument = Me.DeleteBoxDocument.Copy
            .BoxCreatePermission = Me.BoxCreatePermission
            .SecurePrintLimited = Me.SecurePrintLimited
            .CopyGuardEnable = Me.CopyGuardEnable
            .PasswordCopyEnable = Me.PasswordCopyEnable
            .HddLogEncipherPassword = Me.HddLogEncipherPassword
            .LogTakingOutPermission = Me.LogTakingOutPermission
            .FipsModeEnable = Me.FipsModeEnable
            .SendOperatorLog = Me.SendOperatorLog
            .PkiMode = Me.PkiMode

            .ImageLogSendMode = Me.ImageLogSendMode
            .DeleteGenFormatInterval = Me.DeleteGenFormatInterval

        End With

        Return obj

    End Function

    ''' <summary>
    ''' 同値判定を実施します。
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns> 同じ内容を保持している場合にTrueを返します。</returns>
    '''<remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CSecurity) As Boolean

        ' Member-wise comparison reached only through a CSecurity-typed argument; a call through
        ' an Object reference gets Object.Equals instead. A Nothing argument, or a Nothing string
        ' on this side, throws NullReferenceException at the first member read.
        With objInfo
            'Default
            If Not Me.SecurityLevel.Equals(.SecurityLevel) Then Return False
            ' String.Equals is ordinal and case-sensitive, so "On" against "on" returns False
            ' here. The checks stop at the first difference.
            If Not Me.HddPassword.Equals(.HddPassword) Then Return False
            If Not Me.HddOverwriteErase.Equals(.HddOverwriteErase) Then Return False
            ' Nested objects are compared by their own Equals, so what counts as equal for them
            ' depends on those types.
            If Not Me.HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) Then Return False
            If Not Me.HddOverwrite.Equals(.HddOverwrite) Then Return False
            If Not Me.AdminSettingLevel.Equals(.AdminSettingLevel) Then Return False
            If Not Me.PasswordAgreement.Equals(.PasswordAgreement) Then Return False
            If Not Me.MinPasswordLength.Equals(.MinPasswordLength) Then Return False
            If Not Me.HddEncipher.Equals(.HddEncipher) Then Return False
            If Not Me.PrivateInfoDisplay.Equals(.PrivateInfoDisplay) Then Return False
            If Not Me.CommunicationHistoryDisplay.Equals(.CommunicationHistoryDisplay) Then Return False
            If Not Me.InspectLog.Equals(.InspectLog) Then Return False
            If Not Me.HoldBoxJob.Equals(.HoldBoxJob) Then Return False
            If Not Me.SslCertificate.Equals(.SslCertificate) Then Return False
            If Not Me.DeleteTouchAndPrint.Equals(.DeleteTouchAndPrint) Then Return False
            If Not Me.DeleteAuthAndPrint.Equals(.DeleteAuthAndPrint) Then Return False
            If Not Me.DeleteBoxDocument.Equals(.DeleteBoxDocument) Then Return False
            If Not Me.BoxCreatePermission.Equals(.BoxCreatePermission) Then Return False
            If Not Me.SecurePrintLimited.Equals(.SecurePrintLimited) Then Return False
            ' A field normalized from "" to "Off" by its Boolean getter no longer equals the
            ' untouched "" of a fresh instance. For example, reading IsCopyGuardEnable on one of
            ' two new instances makes this line return False.
            If Not Me.CopyGuardEnable.Equals(.CopyGuardEnable) Then Return False
            If Not Me.PasswordCopyEnable.Equals(.PasswordCopyEnable) Then Return False
            If Not Me.HddLogEncipherPassword.Equals(.HddLogEncipherPassword) Then Return False
            If Not Me.LogTakingOutPermission.Equals(.LogTakingOutPermission) Then Return False
            If Not Me.FipsModeEnable.Equals(.FipsModeEnable) Then Return False
            If Not Me.SendOperatorLog.Equals(.SendOperatorLog) Then Return False

            If Not Me.PkiMode.Equals(.PkiMode) Then Return False

            If Not Me.ImageLogSendMode.Equals(.ImageLogSendMode) Then Return False
            If Not Me.DeleteGenFormatInterval.Equals(.DeleteGenFormatInterval) Then Return False

        End With
        ' Reached only when every compared member matched.
        Return True
    End Function

    ''' <summary>
    ''' セキュリティレベル　非Noneの判定
    ''' </summary>
    ''' <returns>None以外はTrue</returns>
    ''' <remarks></remarks>
    Public Function IsSerurityLevelHigh() As Boolean
        ' True for any value other than the exact text "None", including "High", "", Nothing and
        ' "none" with different case; the check is written on the constant so a Nothing field does
        ' not throw.
        Dim BoolRet As Boolean = False
        If SecurityLevel_None.Equals(mySecurityLevel) Then
        Else
            BoolRet = True
        End If
        Return BoolRet
    End Function

    ''' <summary>
    ''' パスワードが一致したかを返す
    ''' </summary>
    ''' <returns>Onの場合True</returns>
    ''' <remarks></remarks>
    Public Function IsPasswordAgreement() As Boolean
        ' CBool accepts "True"/"False" in any case and numeric text, where "0" is False and other
        ' numbers are True; any other text, such as "On", throws InvalidCastException.
        Return CBool(myPasswordAgreement)
    End Function

#End Region

#Region "Property"

    'hdd暗号(Bool)
    <XmlIgnore()> _
    Public Property IsHddEncipher() As Boolean
        Get
            Dim tmp As Boolean
            ' Same conversion as CBool: "False" from the constructor gives False, and
            ' unconvertible text throws InvalidCastException.
            tmp = CType(myHddEncipher, Boolean)
            Return tmp
        End Get
        Set(ByVal Value As Boolean)
            ' CStr(Boolean) writes "True" or "False", keeping the field readable by the getter
            ' above.
            myHddEncipher = CStr(Value)
        End Set
    End Property


    ''' <summary>SSL証明書 On/Off</summary>
    <XmlIgnore()> _
    Public Property IsSslCertificate() As Boolean
        Get
            ' VB string comparison treats a Nothing field as "", so this returns False rather than
            ' throwing.
            If mySslCertificate = SslCertificate_ON Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                ' The setter writes only the two constants, so values set through here always read
                ' back the same.
                mySslCertificate = SslCertificate_ON
            Else
                mySslCertificate = SslCertificate_OFF
            End If
        End Set
    End Property

    ''' <summary>ボックスの新規作成許可（Bool）</summary>
    <XmlIgnore()> _
    Public Property IsBoxCreatePermission() As Boolean
        Get
            ' The getter has a side effect: an empty or Nothing field is rewritten to "Off" before
            ' the test. Only the exact text "On" gives True.
            If myBoxCreatePermission Is Nothing OrElse myBoxCreatePermission.Length = 0 Then
                myBoxCreatePermission = "Off"
            End If
            Return myBoxCreatePermission.Equals("On")
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myBoxCreatePermission = "On"
            Else
                myBoxCreatePermission = "Off"
            End If
        End Set
    End Property


    ''' <summary>セキュアプリントの制限（Bool）</summary>
    <XmlIgnore()> _
    Public Property IsSecurePrintLimited() As Boolean
        Get
            ' Same normalize-then-test pattern as IsBoxCreatePermission; "On" is the only True
            ' value.
            If mySecurePrintLimited Is Nothing OrElse mySecurePrintLimited.Length = 0 Then
                mySecurePrintLimited = "Off"
            End If
            Return mySecurePrintLimited.Equals("On")
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                mySecurePrintLimited = "On"
            Else
                mySecurePrintLimited = "Off"
            End If
        End Set
    End Property


    ''' <summary>コピーガード設定（Bool）</summary>
    <XmlIgnore()> _
    Public Property IsCopyGuardEnable() As Boolean
        Get
            ' Same pattern; any text other than "On", for example "True", reads as False.
            If myCopyGuardEnable Is Nothing OrElse myCopyGuardEnable.Length = 0 Then
                myCopyGuardEnable = "Off"
            End If
            Return myCopyGuardEnable.Equals("On")
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myCopyGuardEnable = "On"
            Else
                myCopyGuardEnable = "Off"
            End If
        End Set
    End Property


    ''' <summary>パスワード付コピー使用設定（Bool）</summary>
    <XmlIgnore()> _
    Public Property IsPasswordCopyEnable() As Boolean
        Get
            ' Same pattern; the constructor's "" becomes "Off" on the first read.
            If myPasswordCopyEnable Is Nothing OrElse myPasswordCopyEnable.Length = 0 Then
                myPasswordCopyEnable = "Off"
            End If
            Return myPasswordCopyEnable.Equals("On")
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myPasswordCopyEnable = "On"
            Else
                myPasswordCopyEnable = "Off"
            End If
        End Set
    End Property


    ''' <summary>管理機関情報の外部持ち出し設定時にパスワード変換を行う（Bool）</summary>
    <XmlIgnore()> _
    Public Property IsLogTakingOutPermission() As Boolean
        Get
            ' String.IsNullOrEmpty gives the same empty-or-Nothing test as the explicit checks
            ' above, again writing "Off" back.
            If String.IsNullOrEmpty(myLogTakingOutPermission) Then
                myLogTakingOutPermission = "Off"
            End If
            Return myLogTakingOutPermission.Equals("On")
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myLogTakingOutPermission = "On"
            Else
                myLogTakingOutPermission = "Off"
            End If
        End Set
    End Property


    ''' <summary>FIPS140-2に準拠した暗号化モジュールを利用する（Bool）</summary>
    <XmlIgnore()> _
    Public Property IsFipsModeEnable() As Boolean
        Get
            ' Same pattern, with the same side effect on the field that Equals compares.
            If String.IsNullOrEmpty(myFipsModeEnable) Then
                myFipsModeEnable = "Off"
            End If
            Return myFipsModeEnable.Equals("On")
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myFipsModeEnable = "On"
            Else
                myFipsModeEnable = "Off"
            End If
        End Set
    End Property


    ''' <summary>オペレーターログを送信する（Bool）</summary>
    <XmlIgnore()> _
    Public Property IsSendOperatorLog() As Boolean
        Get
            ' Same pattern for the operator log flag.
            If String.IsNullOrEmpty(mySendOperatorLog) Then
                mySendOperatorLog = "Off"
            End If
            Return mySendOperatorLog.Equals("On")
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                mySendOperatorLog = "On"
            Else
                mySendOperatorLog = "Off"
            End If
        End Set
    End Property

    ''' <summary>PKI-SSL利用時の認証局証明書エラーを無視する（Bool）</summary>
    <XmlIgnore()> Public Property IsPkiMode() As Boolean
        Get
            ' Same pattern; the constructor's "Off" needs no rewrite.
            If String.IsNullOrEmpty(myPkiMode) Then
                myPkiMode = "Off"
            End If
            Return myPkiMode.Equals("On")
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myPkiMode = "On"
            Else
                myPkiMode = "Off"
            End If
        End Set
    End Property

    ''' <summary>イメージログをデバイス外部サーバーに送信する場合に、何を送信するかを設定します(Bool)。</summary>
    <XmlIgnore()> Public ReadOnly Property IsImageLogSendModeType2() As Boolean
        Get
            ' No setter; the value comes only from ImageLogSendMode. The constant is the receiver,
            ' so a Nothing field gives False instead of an exception, and the default "Off" gives
            ' False.
            If CSecurity.IMAGELOGSENDMODE_TYPE2.Equals(Me.myImageLogSendMode) Then
                Return True
            End If

            Return (False)
        End Get
    End Property

#End Region


End Class
End Namespace
