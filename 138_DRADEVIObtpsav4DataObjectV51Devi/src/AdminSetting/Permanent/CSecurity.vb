' Holds one block of a device's permanent admin security settings as plain strings, in a shape
' that XmlSerializer can read and write. Each setting has a string property that is serialized.
' Many settings also have an XmlIgnore'd Boolean or test member that turns the text into a flag.
' Some of those getters also write "Off" back into an empty field. Copy builds a new instance from
' every property, and Equals compares them one by one, so a setting added to the class must be
' added to both. Nested objects are copied and compared through their own Copy and Equals.
Option Strict On
Option Explicit On 
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CSecurity

        ''' <summary>
        ''' Starts as "None", so IsSerurityLevelHigh is False on a fresh instance.
        ''' </summary>
        Private mySecurityLevel As String = SecurityLevel_None
        ''' <summary>
        ''' Empty by default; Copy and Equals handle it like any other string field.
        ''' </summary>
        Private myHddPassword As String = ""
        ''' <summary>
        ''' Defaults to the first of the eight HDDOVERWRITEERASE mode names declared below.
        ''' </summary>
        Private myHddOverwriteErase As String = HDDOVERWRITEERASE_MODE1
        ''' <summary>
        ''' The nested objects are created by the field initializers, so Copy and Equals, which call
        ''' members on them directly, always find an instance on an object that nobody has changed.
        ''' </summary>
        Private myHddTemporaryOverwrite As CHddTemporaryOverwrite = New CHddTemporaryOverwrite
        Private myAdminSettingLevel As String = AdminSettingLevel_None
        ''' <summary>
        ''' CStr(False) gives the text "False", which is the form that CBool in IsPasswordAgreement
        ''' reads back as False.
        ''' </summary>
        Private myPasswordAgreement As String = CStr(False)
        ''' <summary>
        ''' Kept as text, not as a number; nothing in this class parses or range-checks it.
        ''' </summary>
        Private myMinPasswordLength As String = "8"
        ''' <summary>
        ''' Same "False" text default as PasswordAgreement; IsHddEncipher reads and writes this
        ''' field.
        ''' </summary>
        Private myHddEncipher As String = CStr(False)
        ''' <summary>
        ''' Empty by default and has no Boolean wrapper in this class, so it is stored and compared
        ''' exactly as given.
        ''' </summary>
        Private myPrivateInfoDisplay As String = ""
        Private myCommunicationHistoryDisplay As String = ""
        Private myInspectLog As CInspectLog = New CInspectLog
        Private myHoldBoxJob As CHoldBoxJob = New CHoldBoxJob
        Private mySslCertificate As String = SslCertificate_OFF
        Private myDeleteTouchAndPrint As CDeleteTouchAndPrint = New CDeleteTouchAndPrint
        ''' <summary>
        ''' The class declares the DELETEAUTHANDPRINT constants for this field, but the setter
        ''' stores any text.
        ''' </summary>
        Private myDeleteAuthAndPrint As String = ""
        Private myDeleteBoxDocument As CDeleteBoxDocument = New CDeleteBoxDocument
        ''' <summary>
        ''' The next four fields start empty, and their Is* getters treat empty as "Off". Those
        ''' getters also write "Off" into the field when they run.
        ''' </summary>
        Private myBoxCreatePermission As String = ""
        Private mySecurePrintLimited As String = ""
        Private myCopyGuardEnable As String = ""
        Private myPasswordCopyEnable As String = ""
        ''' <summary>
        ''' Starts with a fixed non-empty literal, and Copy and Equals treat it like the other
        ''' strings.
        ''' </summary>
        Private myHddLogEncipherPassword As String = "1234567890ABCEFGHIJK"
        ''' <summary>
        ''' These five start as "Off", so the empty-text fallback in their Is* getters only matters
        ''' after a caller or deserialization stores empty text or Nothing.
        ''' </summary>
        Private myLogTakingOutPermission As String = COMMON_OFF
        Private myFipsModeEnable As String = COMMON_OFF
        Private mySendOperatorLog As String = COMMON_OFF
        Private myPkiMode As String = COMMON_OFF
        Private myImageLogSendMode As String = COMMON_OFF

        'ZIXCHange No.13-3 Start
        Public Const SecurityLevel_None As String = "None"
        ''' <summary>
        ''' Of these two values, only SecurityLevel_None is tested, in IsSerurityLevelHigh.
        ''' </summary>
        Public Const SecurityLevel_High As String = "High"

        Public Const AdminSettingLevel_None As String = "None"
        ''' <summary>
        ''' Nothing in this class checks AdminSettingLevel against these three values.
        ''' </summary>
        Public Const AdminSettingLevel_Level1 As String = "Level1"
        Public Const AdminSettingLevel_Level12 As String = "Level12"

        ''' <summary>
        ''' These hold the same text as COMMON_ON and COMMON_OFF but are separate constants;
        ''' IsSslCertificate reads and writes them.
        ''' </summary>
        Public Const SslCertificate_ON As String = "On"
        Public Const SslCertificate_OFF As String = "Off"
        'ZIXCHange No.13-3 End
        'TASK No.10-2 Start
        Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"
        ''' <summary>
        ''' The setter does not check HddOverwriteErase against these eight mode names.
        ''' </summary>
        Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"
        Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"
        Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"
        Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"
        Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"
        Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"
        Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"
        'TASK No.10-2 End
        'ImpCHange No.12,13-4 Start
        Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"
        ''' <summary>
        ''' Intended values for DeleteAuthAndPrint; none of them is enforced.
        ''' </summary>
        Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"
        'ImpCHange No.12,13-4 End

        'v5.0 change start
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        'v5.0 change end

        Public Const IMAGELOGSENDMODE_TYPE1 As String = "Type1"
        Public Const IMAGELOGSENDMODE_TYPE2 As String = "Type2"

        ''' <summary>
        ''' Like every string property in the class, it passes the value straight through with no
        ''' validation, so any text or Nothing can be stored and then serialized.
        ''' </summary>
        Public Property SecurityLevel() As String
            Get
                Return mySecurityLevel
            End Get
            Set(ByVal value As String)
                mySecurityLevel = value
            End Set
        End Property
        Public Property HddPassword() As String
            Get
                Return myHddPassword
            End Get
            Set(ByVal value As String)
                myHddPassword = value
            End Set
        End Property
        Public Property HddOverwriteErase() As String
            Get
                Return myHddOverwriteErase
            End Get
            Set(ByVal value As String)
                myHddOverwriteErase = value
            End Set
        End Property
        ''' <summary>
        ''' The setter keeps the reference it is given, so the caller and this object then share the
        ''' same nested instance until Copy is used.
        ''' </summary>
        Public Property HddTemporaryOverwrite() As CHddTemporaryOverwrite
            Get
                Return myHddTemporaryOverwrite
            End Get
            Set(ByVal value As CHddTemporaryOverwrite)
                myHddTemporaryOverwrite = value
            End Set
        End Property
        Public Property AdminSettingLevel() As String
            Get
                Return myAdminSettingLevel
            End Get
            Set(ByVal value As String)
                myAdminSettingLevel = value
            End Set
        End Property
        Public Property PasswordAgreement() As String
            Get
                Return myPasswordAgreement
            End Get
            Set(ByVal value As String)
                myPasswordAgreement = value
            End Set
        End Property
        Public Property MinPasswordLength() As String
            Get
                Return myMinPasswordLength
            End Get
            Set(ByVal value As String)
                myMinPasswordLength = value
            End Set
        End Property
        Public Property HddEncipher() As String
            Get
                Return myHddEncipher
            End Get
            Set(ByVal value As String)
                myHddEncipher = value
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

        ' v1.0–c‚La
        ''' <summary>
        ''' SSL/TLSÝ’è
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SslCertificate() As String
            Get
                ' The serialized text form behind IsSslCertificate; it may hold text other than
                ' the two SslCertificate constants if it is set directly.
                Return mySslCertificate
            End Get
            Set(ByVal value As String)
                mySslCertificate = value
            End Set
        End Property

        Public Property DeleteTouchAndPrint() As CDeleteTouchAndPrint
            Get
                Return myDeleteTouchAndPrint
            End Get
            Set(ByVal value As CDeleteTouchAndPrint)
                myDeleteTouchAndPrint = value
            End Set
        End Property
        Public Property DeleteAuthAndPrint() As String
            Get
                Return myDeleteAuthAndPrint
            End Get
            Set(ByVal value As String)
                myDeleteAuthAndPrint = value
            End Set
        End Property
        Public Property DeleteBoxDocument() As CDeleteBoxDocument
            Get
                Return myDeleteBoxDocument
            End Get
            Set(ByVal value As CDeleteBoxDocument)
                myDeleteBoxDocument = value
            End Set
        End Property
        Public Property BoxCreatePermission() As String
            Get
                Return myBoxCreatePermission
            End Get
            Set(ByVal value As String)
                myBoxCreatePermission = value
            End Set
        End Property
        Public Property SecurePrintLimited() As String
            Get
                Return mySecurePrintLimited
            End Get
            Set(ByVal value As String)
                mySecurePrintLimited = value
            End Set
        End Property
        Public Property CopyGuardEnable() As String
            Get
                Return myCopyGuardEnable
            End Get
            Set(ByVal value As String)
                myCopyGuardEnable = value
            End Set
        End Property
        Public Property PasswordCopyEnable() As String
            Get
                Return myPasswordCopyEnable
            End Get
            Set(ByVal value As String)
                myPasswordCopyEnable = value
            End Set
        End Property

        ''' <summary>
        ''' ƒƒOˆÃ†‰»ƒpƒXƒ[ƒh
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HddLogEncipherPassword() As String
            Get
                Return myHddLogEncipherPassword
            End Get
            Set(ByVal value As String)
                myHddLogEncipherPassword = value
            End Set
        End Property

        ''' <summary>
        ''' ƒƒO‚Ì‚İoŒ ŒÀ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LogTakingOutPermission() As String
            Get
                Return myLogTakingOutPermission
            End Get
            Set(ByVal value As String)
                myLogTakingOutPermission = value
            End Set
        End Property

        ''' <summary>
        ''' FIPS mode Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FipsModeEnable() As String
            Get
                Return myFipsModeEnable
            End Get
            Set(ByVal value As String)
                myFipsModeEnable = value
            End Set
        End Property

        ''' <summary>
        ''' ‰^—pƒƒO‘—M
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SendOperatorLog() As String
            Get
                Return mySendOperatorLog
            End Get
            Set(ByVal value As String)
                mySendOperatorLog = value
            End Set
        End Property

        ''' <summary>
        ''' PKI Mode
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PkiMode() As String
            Get
                Return myPkiMode
            End Get
            Set(ByVal value As String)
                myPkiMode = value
            End Set
        End Property
        ''' <summary>
        ''' ImageLog‘—Mƒ^ƒCƒv
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ImageLogSendMode() As String
            Get
                Return myImageLogSendMode
            End Get
            Set(ByVal value As String)
                myImageLogSendMode = value
            End Set
        End Property

        ''' <summary>
        ''' All defaults come from the field initializers. XmlSerializer needs this public
        ''' parameterless constructor to create the object before it fills in the properties.
        ''' </summary>
        Public Sub New()

        End Sub
        ''' <summary>
        ''' ƒRƒs[”»’è
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSecurity
            ' Strings are assigned directly, which is enough because .NET strings are immutable.
            ' Each nested object is replaced by the result of its own Copy rather than by the
            ' source's reference.
            Dim sec As CSecurity = New CSecurity
            With sec
                .SecurityLevel = Me.SecurityLevel
                .HddPassword = Me.HddPassword
                .HddOverwriteErase = Me.HddOverwriteErase
                ' A nested member that is left out here would keep the fresh default instance
                ' instead of the source's value.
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
            End With
            Return sec
        End Function
        ''' <summary>
        ''' “™ƒIƒuƒWƒFƒNƒg”»’è
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSecurity) As Boolean
            ' Stops at the first field that differs, in declaration order. String.Equals is
            ' ordinal and case-sensitive, so "on" and "On" differ. Empty text and "Off" also
            ' differ here, even though the Is* getters treat them the same.
            With objInfo
                If Not Me.SecurityLevel.Equals(.SecurityLevel) Then Return False
                If Not Me.HddPassword.Equals(.HddPassword) Then Return False
                If Not Me.HddOverwriteErase.Equals(.HddOverwriteErase) Then Return False
                ' Nested settings are compared by the Equals overload of their own class.
                If Not Me.HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) Then Return False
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
            End With
            Return True
        End Function
        ''' <summary>
        ''' ƒZƒLƒ…ƒŠƒeƒBƒŒƒxƒ‹
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSerurityLevelHigh() As Boolean
            ' The constant is on the left, so a field that holds Nothing does not throw. Only the
            ' exact text "None" returns False. For example, "High", empty text and Nothing all
            ' return True.
            If SecurityLevel_None.Equals(mySecurityLevel) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' ƒpƒXƒ[ƒhŒİŠ·
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsPasswordAgreement() As Boolean
            ' CBool on a string accepts "True" or "False" in any case, or numeric text, where "0"
            ' is False and other numbers are True. The default "False" gives False.
            Return CBool(myPasswordAgreement)
        End Function

        ''' <summary>
        ''' Gives a Boolean view of the same field as HddEncipher. The setter stores CStr(value),
        ''' which is "True" or "False". XmlIgnore keeps the serializer from writing the value twice.
        ''' </summary>
        <XmlIgnore()> Public Property IsHddEncipher() As Boolean
            Get
                Return CBool(myHddEncipher)
            End Get
            Set(ByVal value As Boolean)
                myHddEncipher = CStr(value)
            End Set
        End Property

        ' v1.0“ü‚ê‘Ö‚¦
        ''' <summary>
        ''' SSL/TLSÝ’è
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsSslCertificate() As Boolean
            Get
                ' Only the exact text "On" gives True; "Off", empty text or any other value gives
                ' False.
                If mySslCertificate = SslCertificate_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' The setter only ever stores one of the two SslCertificate constants.
                    mySslCertificate = SslCertificate_ON
                Else
                    mySslCertificate = SslCertificate_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Box‚Ìì¬‹–‰Â
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsBoxCreatePermission() As Boolean
            Get
                'v1.0•Ï‚í‚é
                If (myBoxCreatePermission Is Nothing) OrElse (myBoxCreatePermission.Length = 0) Then
                    ' Reading this property changes state. For example, on a fresh instance
                    ' BoxCreatePermission is empty, but after one read it is "Off". Equals against
                    ' another fresh instance then returns False because "Off" is not equal to
                    ' empty text.
                    myBoxCreatePermission = COMMON_OFF
                End If

                ' The comparison is case-sensitive, so a stored "on" reads as False.
                If myBoxCreatePermission.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                'v1.0•Ï‚í‚é
                If value Then
                    ' After any set, the field holds exactly "On" or "Off", never empty text.
                    myBoxCreatePermission = COMMON_ON
                Else
                    myBoxCreatePermission = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' ƒZƒLƒ…ƒAƒvƒŠƒ“gƒ^Œ¸İ’è
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsSecurePrintLimited() As Boolean
            Get
                'v1.0•Ï‚í‚é
                If (mySecurePrintLimited Is Nothing) OrElse (mySecurePrintLimited.Length = 0) Then
                    ' Same rule as IsBoxCreatePermission: reading it turns empty text or Nothing
                    ' into a stored "Off".
                    mySecurePrintLimited = COMMON_OFF
                End If

                ' Only the exact text "On" counts as enabled.
                If mySecurePrintLimited.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                'v1.0•Ï‚í‚é
                If value Then
                    mySecurePrintLimited = COMMON_ON
                Else
                    mySecurePrintLimited = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' ƒRƒs[ƒK[ƒh
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsCopyGuardEnable() As Boolean
            Get
                'v1.0•Ï‚í‚é
                If (myCopyGuardEnable Is Nothing) OrElse (myCopyGuardEnable.Length = 0) Then
                    ' Reading the property normalizes empty text to "Off" in the field, which the
                    ' CopyGuardEnable string property and Equals then see.
                    myCopyGuardEnable = COMMON_OFF
                End If

                If myCopyGuardEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                'v1.0•Ï‚í‚é
                If value Then
                    ' The setter writes one of the two COMMON constants, so the serialized text
                    ' stays in the On/Off form.
                    myCopyGuardEnable = COMMON_ON
                Else
                    myCopyGuardEnable = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' ƒpƒXƒ[ƒhƒRƒs[
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsPasswordCopyEnable() As Boolean
            Get
                'v1.0•Ï‚í‚é
                If (myPasswordCopyEnable Is Nothing) OrElse (myPasswordCopyEnable.Length = 0) Then
                    ' Reading the property writes "Off" back when the field is empty text or
                    ' Nothing.
                    myPasswordCopyEnable = COMMON_OFF
                End If

                If myPasswordCopyEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                'v1.0•Ï‚í‚é
                If value Then
                    ' Only "On" or "Off" is stored by this setter.
                    myPasswordCopyEnable = COMMON_ON
                Else
                    myPasswordCopyEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' ƒƒO‚Ì‚İoŒ ŒÀ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsLogTakingOutPermission() As Boolean
            Get
                ' String.IsNullOrEmpty gives the same empty-or-Nothing test that the earlier
                ' wrappers spell out by hand, and the field is again overwritten with "Off".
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
                If value Then
                    ' The setter writes the COMMON constants that the getter compares against.
                    myLogTakingOutPermission = COMMON_ON
                Else
                    myLogTakingOutPermission = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' FIPS mode Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsFipsModeEnable() As Boolean
            Get
                ' Empty text or Nothing is normalized to "Off" before the case-sensitive
                ' comparison with "On".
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
                If value Then
                    myFipsModeEnable = COMMON_ON
                Else
                    myFipsModeEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' ‰^—pƒƒO‘—M
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsSendOperatorLog() As Boolean
            Get
                ' Reading the property stores "Off" when the field is empty text or Nothing, so
                ' SendOperatorLog then returns "Off".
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
                If value Then
                    mySendOperatorLog = COMMON_ON
                Else
                    mySendOperatorLog = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' PKI Mode
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsPkiMode() As Boolean
            Get
                ' The same read-time normalization to "Off" is used for the PKI mode field.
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
                If value Then
                    ' Stores "On" or "Off" only.
                    myPkiMode = COMMON_ON
                Else
                    myPkiMode = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public ReadOnly Property IsImageLogSendModeType2() As Boolean
            Get
                ' The constant is on the left, so Nothing gives False without throwing. The
                ' default "Off", "Type1" and any other text all read as False. There is no setter,
                ' and the field is left unchanged.
                If IMAGELOGSENDMODE_TYPE2.Equals(myImageLogSendMode) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
    End Class
End Namespace
