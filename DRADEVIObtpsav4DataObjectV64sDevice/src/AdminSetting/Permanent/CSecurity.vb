' Stores the permanent security settings as strings and child setting objects, all initialised in
' their declarations, so the constructor is empty. Many options are kept as text such as
' "On"/"Off", "True"/"False" or named levels, and XmlIgnore Boolean properties convert between
' that text and Boolean. Several of those getters also rewrite an empty value to "Off". Copy and
' Equals cover the same twenty-eight members, so a new member needs a field, a property and
' entries in both. Option Strict On forbids implicit narrowing, hence the explicit CStr and CBool.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter


Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 【AdminSetting / Permanent】セキュリティ設定
    ''' </summary>
    Public Class CSecurity

#Region "Constants declaration"

        ''' <summary> セキュリティレベル: 未設定 </summary>
        Public Const SecurityLevel_None As String = "None"
        ''' <summary> セキュリティレベル: High </summary>
        Public Const SecurityLevel_High As String = "High"

        ''' <summary> Admin. setting level: 未設定 </summary>
        Public Const AdminSettingLevel_None As String = "None"

        ''' <summary> Admin. setting level: Level 1 </summary>
        Public Const AdminSettingLevel_Level1 As String = "Level1"

        ''' <summary> Admin. setting level: Level 1・2 </summary>
        Public Const AdminSettingLevel_Level12 As String = "Level12"

        ''' <summary> SSLサーバー証明書設定はオン</summary>
        Public Const SslCertificate_ON As String = "On"

        ''' <summary> SSLサーバー証明書設定はオフ</summary>
        Public Const SslCertificate_OFF As String = "Off"

        ''' <summary> HDD上書き消去: 1回モード</summary>
        Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"

        ''' <summary> HDD上書き消去: 3回モード</summary>
        Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"

        ''' <summary> HDD上書き消去: 7回モード</summary>
        Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"

        ''' <summary> HDD上書き消去: NSA 3回モード</summary>
        Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"

        ''' <summary> HDD上書き消去: DoD 3回モード</summary>
        Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"

        ''' <summary> HDD上書き消去: DoD 7回モード</summary>
        Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"

        ''' <summary> HDD上書き消去: HDDフォーマットモード</summary>
        Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"

        ''' <summary> HDD上書き消去: なし</summary>
        Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"

        ''' <summary> Delete Auth. and Print: Confirm User</summary>
        Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"

        ''' <summary> Delete Auth. and Print: Always Delete</summary>
        Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"

        ''' <summary> On</summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary> Off</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary> Gen. format deletion period: Type1 </summary>
        Public Const IMAGELOGSENDMODE_TYPE1 As String = "Type1"

        ''' <summary> Gen. format deletion period: Type2 </summary>
        Public Const IMAGELOGSENDMODE_TYPE2 As String = "Type2"

        ''' <summary> Image log deletion period: 1 day </summary>
        Public Const DeleteGenFormatInterval_Day1 As String = "Day1"

        ''' <summary> Image log deletion period: 2 day </summary>
        Public Const DeleteGenFormatInterval_Day2 As String = "Day2"

        ''' <summary> Image log deletion period: 3 day </summary>
        Public Const DeleteGenFormatInterval_Day3 As String = "Day3"

        ''' <summary> Image log deletion period: 7 day </summary>
        Public Const DeleteGenFormatInterval_Day7 As String = "Day7"

        ''' <summary> Image log deletion period: 30 day </summary>
        Public Const DeleteGenFormatInterval_Day30 As String = "Day30"

#End Region

#Region "Variable declaration"

        ''' <summary>
        ''' These initialisers give every member a non-Nothing value. Copy and Equals depend on that
        ''' because they call methods on each field directly.
        ''' </summary>
        Private mySecurityLevel As String = SecurityLevel_None
        Private myHddPassword As String = ""
        ''' <summary>
        ''' Defaults to HDDOVERWRITEERASE_MODE1; the setter accepts any text.
        ''' </summary>
        Private myHddOverwriteErase As String = HDDOVERWRITEERASE_MODE1
        Private myHddTemporaryOverwrite As CHddTemporaryOverwrite = New CHddTemporaryOverwrite
        Private myHddOverwrite As CHddOverwrite = New CHddOverwrite

        Private myAdminSettingLevel As String = AdminSettingLevel_None
        ''' <summary>
        ''' Held as the text produced by CStr(False), so IsPasswordAgreement can turn it back with
        ''' CBool. Under Option Strict On that conversion has to be written out.
        ''' </summary>
        Private myPasswordAgreement As String = CStr(False)
        ''' <summary>
        ''' A number kept as text; nothing in this class parses or range-checks it.
        ''' </summary>
        Private myMinPasswordLength As String = "8"
        ''' <summary>
        ''' Uses the same "True"/"False" text form as PasswordAgreement, and is read and written
        ''' through IsHddEncipher.
        ''' </summary>
        Private myHddEncipher As String = CStr(False)
        ''' <summary>
        ''' These two display options start empty and have no Boolean view or constants in this
        ''' class.
        ''' </summary>
        Private myPrivateInfoDisplay As String = ""
        Private myCommunicationHistoryDisplay As String = ""
        Private myInspectLog As CInspectLog = New CInspectLog
        Private myHoldBoxJob As CHoldBoxJob = New CHoldBoxJob

        ''' <summary>
        ''' Read through IsSslCertificate, which recognises only the exact text "On".
        ''' </summary>
        Private mySslCertificate As String = SslCertificate_OFF
        Private myDeleteTouchAndPrint As CDeleteTouchAndPrint = New CDeleteTouchAndPrint
        ''' <summary>
        ''' The DELETEAUTHANDPRINT constants name its values; the empty default matches neither of
        ''' them.
        ''' </summary>
        Private myDeleteAuthAndPrint As String = ""
        Private myDeleteBoxDocument As CDeleteBoxDocument = New CDeleteBoxDocument
        ''' <summary>
        ''' These four start empty. Their Is... properties treat empty as Off and write "Off" back
        ''' into the field on the first read.
        ''' </summary>
        Private myBoxCreatePermission As String = ""
        Private mySecurePrintLimited As String = ""
        Private myCopyGuardEnable As String = ""
        Private myPasswordCopyEnable As String = ""
        Private myHddLogEncipherPassword As String = "1234567890ABCEFGHIJK"
        ''' <summary>
        ''' These flags already start as "Off", so the empty-value repair in their Is... getters
        ''' only applies after Nothing or empty text has been stored.
        ''' </summary>
        Private myLogTakingOutPermission As String = COMMON_OFF
        Private myFipsModeEnable As String = COMMON_OFF
        Private mySendOperatorLog As String = COMMON_OFF
        Private myPkiMode As String = COMMON_OFF
        ''' <summary>
        ''' Starts as "Off", which is neither IMAGELOGSENDMODE_TYPE1 nor IMAGELOGSENDMODE_TYPE2, so
        ''' IsImageLogSendModeType2 reads it as False.
        ''' </summary>
        Private myImageLogSendMode As String = COMMON_OFF
        ''' <summary>
        ''' Also starts as "Off", which matches none of the DeleteGenFormatInterval_Day constants.
        ''' </summary>
        Private myDeleteGenFormatInterval As String = COMMON_OFF

#End Region

#Region "Property"

        ''' <summary>
        ''' Security Setting
        ''' </summary>
        Public Property SecurityLevel() As String
            Get
                Return Me.mySecurityLevel
            End Get
            Set(ByVal value As String)
                Me.mySecurityLevel = value
            End Set
        End Property
      
        ''' <summary>
        ''' Hddパスワード
        ''' </summary>
        Public Property HddPassword() As String
            Get
                Return Me.myHddPassword
            End Get
            Set(ByVal value As String)
                Me.myHddPassword = value
            End Set
        End Property

        ''' <summary>
        ''' HDD上書消去
        ''' </summary>
        Public Property HddOverwriteErase() As String
            Get
                Return Me.myHddOverwriteErase
            End Get
            Set(ByVal value As String)
                Me.myHddOverwriteErase = value
            End Set
        End Property

        ''' <summary>
        ''' HddTemporaryOverwrite
        ''' </summary>
        Public Property HddTemporaryOverwrite() As CHddTemporaryOverwrite
            Get
                Return Me.myHddTemporaryOverwrite
            End Get
            Set(ByVal value As CHddTemporaryOverwrite)
                Me.myHddTemporaryOverwrite = value
            End Set
        End Property

        ''' <summary>
        ''' HddOverwrite
        ''' </summary>
        Public Property HddOverwrite() As CHddOverwrite
            Get
                Return Me.myHddOverwrite
            End Get
            Set(ByVal value As CHddOverwrite)
                Me.myHddOverwrite = value
            End Set
        End Property

        ''' <summary>
        ''' Admin. setting level
        ''' </summary>
        Public Property AdminSettingLevel() As String
            Get
                Return Me.myAdminSettingLevel
            End Get
            Set(ByVal value As String)
                Me.myAdminSettingLevel = value
            End Set
        End Property

        ''' <summary>
        ''' PasswordAgreement
        ''' </summary>
        Public Property PasswordAgreement() As String
            Get
                Return Me.myPasswordAgreement
            End Get
            Set(ByVal value As String)
                Me.myPasswordAgreement = value
            End Set
        End Property

        ''' <summary>
        ''' MinPasswordLength
        ''' </summary>
        Public Property MinPasswordLength() As String
            Get
                Return Me.myMinPasswordLength
            End Get
            Set(ByVal value As String)
                Me.myMinPasswordLength = value
            End Set
        End Property

        ''' <summary>
        ''' Hdd Encipher
        ''' </summary>
        Public Property HddEncipher() As String
            Get
                Return Me.myHddEncipher
            End Get
            Set(ByVal Value As String)
                Me.myHddEncipher = Value
            End Set
        End Property

        ''' <summary>
        ''' Private Information Display Configuration
        ''' </summary>
        Public Property PrivateInfoDisplay() As String
            Get
                Return Me.myPrivateInfoDisplay
            End Get
            Set(ByVal Value As String)
                Me.myPrivateInfoDisplay = Value
            End Set
        End Property

        ''' <summary>
        ''' Communication History Display Configuration
        ''' </summary>
        Public Property CommunicationHistoryDisplay() As String
            Get
                Return Me.myCommunicationHistoryDisplay
            End Get
            Set(ByVal Value As String)
                Me.myCommunicationHistoryDisplay = Value
            End Set
        End Property

        ''' <summary>
        ''' Inspect and Delete History Log
        ''' </summary>
        Public Property InspectLog() As CInspectLog
            Get
                Return Me.myInspectLog
            End Get
            Set(ByVal Value As CInspectLog)
                Me.myInspectLog = Value
            End Set
        End Property

        ''' <summary>
        ''' HoldBoxJob
        ''' </summary>
        ''' <vesrion>2.0.0</vesrion>
        Public Property HoldBoxJob() As CHoldBoxJob
            Get
                Return Me.myHoldBoxJob
            End Get
            Set(ByVal value As CHoldBoxJob)
                Me.myHoldBoxJob = value
            End Set
        End Property

        ''' <summary>
        ''' Sslサーバー証明書設定
        ''' </summary>
        Public Property SslCertificate() As String
            Get
                Return mySslCertificate
            End Get
            Set(value As String)
                mySslCertificate = value
            End Set
        End Property

        ''' <summary>
        ''' DeleteTouchAndPrint
        ''' </summary>
        ''' <vesrion>2.0.0</vesrion>
        Public Property DeleteTouchAndPrint() As CDeleteTouchAndPrint
            Get
                Return myDeleteTouchAndPrint
            End Get
            Set(ByVal value As CDeleteTouchAndPrint)
                myDeleteTouchAndPrint = value
            End Set
        End Property

        ''' <summary>
        ''' DeleteAuthAndPrint
        ''' </summary>
        ''' <vesrion>4.0.0</vesrion>
        Public Property DeleteAuthAndPrint() As String
            Get
                Return myDeleteAuthAndPrint
            End Get
            Set(ByVal value As String)
                myDeleteAuthAndPrint = value
            End Set
        End Property

        ''' <summary>
        ''' DeleteBoxDocument
        ''' </summary>
        ''' <vesrion>2.0.0</vesrion>
        Public Property DeleteBoxDocument() As CDeleteBoxDocument
            Get
                Return myDeleteBoxDocument
            End Get
            Set(ByVal value As CDeleteBoxDocument)
                myDeleteBoxDocument = value
            End Set
        End Property

        ''' <summary>
        ''' Box Create Permission
        ''' </summary>
        Public Property BoxCreatePermission() As String
            Get
                Return Me.myBoxCreatePermission
            End Get
            Set(ByVal value As String)
                Me.myBoxCreatePermission = value
            End Set
        End Property

        ''' <summary>
        ''' Secure Print Limited
        ''' </summary>
        Public Property SecurePrintLimited() As String
            Get
                Return Me.mySecurePrintLimited
            End Get
            Set(ByVal value As String)
                Me.mySecurePrintLimited = value
            End Set
        End Property

        ''' <summary>
        ''' Copy Guard Enable
        ''' </summary>
        Public Property CopyGuardEnable() As String
            Get
                Return Me.myCopyGuardEnable
            End Get
            Set(ByVal value As String)
                Me.myCopyGuardEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Password Copy Enable
        ''' </summary>
        Public Property PasswordCopyEnable() As String
            Get
                Return Me.myPasswordCopyEnable
            End Get
            Set(ByVal value As String)
                Me.myPasswordCopyEnable = value
            End Set
        End Property

        ''' <summary>
        ''' HddLogEncipherPassword
        ''' </summary>
        ''' <vesrion>2.1.0</vesrion>
        Public Property HddLogEncipherPassword() As String
            Get
                Return Me.myHddLogEncipherPassword
            End Get
            Set(ByVal value As String)
                Me.myHddLogEncipherPassword = value
            End Set
        End Property

        ''' <summary>
        ''' LogTakingOutPermission
        ''' </summary>
        ''' <vesrion>3.2.0</vesrion>
        Public Property LogTakingOutPermission() As String
            Get
                Return Me.myLogTakingOutPermission
            End Get
            Set(ByVal value As String)
                Me.myLogTakingOutPermission = value
            End Set
        End Property

        ''' <summary>
        ''' Fips Mode
        ''' </summary>
        ''' <vesrion>3.3.0</vesrion>
        Public Property FipsModeEnable() As String
            Get
                Return Me.myFipsModeEnable
            End Get
            Set(ByVal value As String)
                Me.myFipsModeEnable = value
            End Set
        End Property


        ''' <summary>
        ''' Send Operator Log
        ''' </summary>
        ''' <vesrion>4.1.0</vesrion>
        Public Property SendOperatorLog() As String
            Get
                Return Me.mySendOperatorLog
            End Get
            Set(ByVal value As String)
                Me.mySendOperatorLog = value
            End Set
        End Property

        ''' <summary>
        ''' Pki Mode
        ''' </summary>
        ''' <vesrion>4.1.0</vesrion>
        Public Property PkiMode() As String
            Get
                Return Me.myPkiMode
            End Get
            Set(ByVal value As String)
                Me.myPkiMode = value
            End Set
        End Property

        ''' <summary>
        ''' Gen. format history sending setting
        ''' </summary>
        ''' <vesrion>4.2.0</vesrion>
        Public Property ImageLogSendMode() As String
            Get
                Return Me.myImageLogSendMode
            End Get
            Set(ByVal value As String)
                Me.myImageLogSendMode = value
            End Set
        End Property

        ''' <summary>
        ''' DeleteGenFormatInterval
        ''' </summary>
        ''' <vesrion>4.1.51100.0</vesrion>
        Public Property DeleteGenFormatInterval() As String
            Get
                Return Me.myDeleteGenFormatInterval
            End Get
            Set(ByVal value As String)
                Me.myDeleteGenFormatInterval = value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Left empty because every field is initialised where it is declared, and those
        ''' initialisers run before this body.
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' clone
        ''' </summary>
        Public Function Copy() As CSecurity
            ' Builds a deep copy through the public properties. The six child objects
            ' (HddOverwrite, HddTemporaryOverwrite, InspectLog, HoldBoxJob, DeleteTouchAndPrint
            ' and DeleteBoxDocument) are duplicated through their own Copy, and the strings are
            ' assigned as immutable values. Reading through properties gives the same values as
            ' the fields, because every getter used here returns its field unchanged. A child set
            ' to Nothing makes Copy throw NullReferenceException.
            Dim objInfo As New CSecurity
            With objInfo
                .SecurityLevel = Me.SecurityLevel
                .HddPassword = Me.HddPassword
                .HddOverwriteErase = Me.HddOverwriteErase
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

            Return objInfo
        End Function


        ''' <summary>
        ''' equals
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSecurity) As Boolean
            ' Compares the twenty-eight members in turn and returns False at the first mismatch.
            ' objInfo and all of this instance's members must be non-Nothing. Because some Is...
            ' getters rewrite empty text to "Off", reading one on only one of two equal objects
            ' makes them unequal. Example: two fresh instances are equal until IsCopyGuardEnable
            ' is read on one, which changes its CopyGuardEnable from "" to "Off".
            With objInfo
                If Not Me.SecurityLevel.Equals(.SecurityLevel) Then Return False
                If Not Me.HddPassword.Equals(.HddPassword) Then Return False
                If Not Me.HddOverwriteErase.Equals(.HddOverwriteErase) Then Return False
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
                If Not Me.CopyGuardEnable.Equals(.CopyGuardEnable) Then Return False
                If Not Me.PasswordCopyEnable.Equals(.PasswordCopyEnable) Then Return False
                If Not Me.HddLogEncipherPassword.Equals(.HddLogEncipherPassword) Then Return False
                If Not Me.LogTakingOutPermission.Equals(.LogTakingOutPermission) Then Return False
                If Not Me.FipsModeEnable.Equals(.FipsModeEnable) Then Return False
                If Not Me.SendOperatorLog.Equals(.SendOperatorLog) Then Return False
                If Not Me.PkiMode.Equals(.PkiMode) Then Return False
                If Not Me.ImageLogSendMode.Equals(.ImageLogSendMode) Then Return False
                If Not DeleteGenFormatInterval.Equals(.DeleteGenFormatInterval) Then Return False
                Return True
            End With
        End Function


        ''' <summary>
        ''' Check if HDD Encipher is available
        ''' </summary>
        ''' <returns>True if the setting is HDD Encipher can be set</returns>
        Public Function IsSerurityLevelHigh() As Boolean
            ' Only the exact text "None" gives False. "High", empty text and even Nothing give
            ' True, because SecurityLevel_None.Equals(Nothing) is False. Calling Equals on the
            ' constant means a Nothing field cannot throw here.
            If SecurityLevel_None.Equals(Me.mySecurityLevel) = True Then
                Return False
            Else
                Return True
            End If
        End Function


        ''' <summary>
        ''' Password Agreement
        ''' </summary>
        Public Function IsPasswordAgreement() As Boolean
            ' CBool on a string accepts "True" or "False" regardless of case, or a numeric string,
            ' where nonzero is True. Any other text, including empty, throws InvalidCastException.
            ' The default "False" gives False.
            Return CBool(Me.myPasswordAgreement)
        End Function

        ''' <summary>
        ''' Hdd Encipher
        ''' </summary>
        <XmlIgnore()>
        Public Property IsHddEncipher() As Boolean
            Get
                ' Follows the same CBool rule as IsPasswordAgreement: the stored text must be
                ' True/False or numeric, or the getter throws.
                Return CBool(Me.myHddEncipher)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean writes "True" or "False", which CBool reads back unchanged.
                Me.myHddEncipher = CStr(Value)
            End Set
        End Property


        ''' <summary>
        ''' Sslサーバー証明書設定がオンかオフに設定されているか
        ''' </summary>
        <XmlIgnore>
        Public Property IsSslCertificate As Boolean
            Get
                ' An exact match on "On" only, with no repair of empty text. The default "Off",
                ' empty text and Nothing all read as False without throwing, because the =
                ' operator treats Nothing as an empty string.
                If mySslCertificate = "On" Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' These literals equal SslCertificate_ON and SslCertificate_OFF, so the stored
                    ' value always matches one of those constants.
                    mySslCertificate = "On"
                Else
                    mySslCertificate = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Box Create Permission
        ''' </summary>
        <XmlIgnore>
        Public Property IsBoxCreatePermission As Boolean
            Get
                ' Normalises Nothing or empty to "Off" in the field before testing, so the Equals
                ' call below cannot throw and a later Copy or Equals sees "Off". Example: on a
                ' fresh instance the field is "", the getter stores "Off" and returns False.
                If myBoxCreatePermission Is Nothing OrElse myBoxCreatePermission.Length = 0 Then
                    myBoxCreatePermission = COMMON_OFF
                End If

                ' Only the exact text "On" is True; any other non-empty text, such as "on",
                ' returns False and is left unchanged.
                If myBoxCreatePermission.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' Writes COMMON_ON or COMMON_OFF, so after a set the field always holds a
                ' recognised value.
                If value = True Then
                    myBoxCreatePermission = COMMON_ON
                Else
                    myBoxCreatePermission = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Secure Print Limited
        ''' </summary>
        <XmlIgnore>
        Public Property IsSecurePrintLimited As Boolean
            Get
                ' Same rule as IsBoxCreatePermission: Nothing or empty becomes "Off" in the field,
                ' and only the exact text "On" reads as True.
                If mySecurePrintLimited Is Nothing OrElse mySecurePrintLimited.Length = 0 Then
                    mySecurePrintLimited = COMMON_OFF
                End If

                If mySecurePrintLimited.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value = True Then
                    mySecurePrintLimited = COMMON_ON
                Else
                    mySecurePrintLimited = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Copy Guard Enable
        ''' </summary>
        <XmlIgnore>
        Public Property IsCopyGuardEnable As Boolean
            Get
                ' Follows the repair-then-test pattern, so the first read of a fresh instance
                ' changes CopyGuardEnable from "" to "Off".
                If myCopyGuardEnable Is Nothing OrElse myCopyGuardEnable.Length = 0 Then
                    myCopyGuardEnable = COMMON_OFF
                End If

                If myCopyGuardEnable.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value = True Then
                    myCopyGuardEnable = COMMON_ON
                Else
                    myCopyGuardEnable = COMMON_OFF
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Password Copy Enable
        ''' </summary>
        <XmlIgnore>
        Public Property IsPasswordCopyEnable As Boolean
            Get
                ' Same pattern again: on the first read, an empty PasswordCopyEnable is stored as
                ' "Off" before the comparison with COMMON_ON.
                If myPasswordCopyEnable Is Nothing OrElse myPasswordCopyEnable.Length = 0 Then
                    myPasswordCopyEnable = COMMON_OFF
                End If

                If myPasswordCopyEnable.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value = True Then
                    myPasswordCopyEnable = COMMON_ON
                Else
                    myPasswordCopyEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' LogTakingOutPermission
        ''' </summary>
        ''' <vesrion>3.2.0</vesrion>
        <XmlIgnore>
        Public Property IsLogTakingOutPermission As Boolean
            Get
                ' String.IsNullOrEmpty performs the same Nothing-or-empty test as the explicit
                ' checks above. This field defaults to "Off", so the repair only applies after
                ' Nothing or empty text has been stored.
                If String.IsNullOrEmpty(myLogTakingOutPermission) Then
                    myLogTakingOutPermission = COMMON_OFF
                End If

                If myLogTakingOutPermission.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value = True Then
                    myLogTakingOutPermission = COMMON_ON
                Else
                    myLogTakingOutPermission = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Fips Mode
        ''' </summary>
        ''' <vesrion>3.3.0</vesrion>
        <XmlIgnore>
        Public Property IsFipsModeEnable As Boolean
            Get
                ' Same repair and exact "On" test as IsLogTakingOutPermission.
                If String.IsNullOrEmpty(myFipsModeEnable) Then
                    myFipsModeEnable = COMMON_OFF
                End If

                If myFipsModeEnable.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value = True Then
                    myFipsModeEnable = COMMON_ON
                Else
                    myFipsModeEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Send Operator Log
        ''' </summary>
        ''' <vesrion>4.1.0</vesrion>
        <XmlIgnore>
        Public Property IsSendOperatorLog As Boolean
            Get
                ' Same repair and exact "On" test; the default "Off" reads as False.
                If String.IsNullOrEmpty(mySendOperatorLog) Then
                    mySendOperatorLog = COMMON_OFF
                End If

                If mySendOperatorLog.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value = True Then
                    mySendOperatorLog = COMMON_ON
                Else
                    mySendOperatorLog = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Pki Mode
        ''' </summary>
        ''' <vesrion>4.1.0</vesrion>
        <XmlIgnore>
        Public Property IsPkiMode As Boolean
            Get
                ' Same repair and exact "On" test; any text other than "On" reads as False.
                If String.IsNullOrEmpty(myPkiMode) Then
                    myPkiMode = COMMON_OFF
                End If

                If myPkiMode.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value = True Then
                    myPkiMode = COMMON_ON
                Else
                    myPkiMode = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Gen. format history sending setting
        ''' </summary>
        ''' <vesrion>4.2.0</vesrion>
        <XmlIgnore>
        Public ReadOnly Property IsImageLogSendModeType2 As Boolean
            Get
                ' Read-only, and True only for the exact text "Type2". The constant is the
                ' receiver, so a Nothing field returns False instead of throwing; the default
                ' "Off" and "Type1" both give False.
                If IMAGELOGSENDMODE_TYPE2.Equals(Me.myImageLogSendMode) Then
                    Return True
                End If

                Return False
            End Get
        End Property

#End Region

    End Class

End Namespace
