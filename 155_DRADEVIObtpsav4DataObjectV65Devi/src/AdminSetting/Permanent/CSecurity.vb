' Holds the device security settings, mostly as string fields plus several nested setting objects,
' in a form suited to XML serialization. The constructor gives every field a starting value. Copy
' rebuilds a new instance with each nested object copied through its own Copy, and Equals walks
' the fields in the same order and stops at the first mismatch. The Boolean Is members are views
' over the text fields and are marked so XML serialization skips them. Several of their getters
' write Off back when the text is empty, so reading them can change what Equals and serialization
' later see.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Security
    ''' </summary>
    Public Class CSecurity

        ''' --------------------------------------------------
        ''' Declare instance member variable
        ''' --------------------------------------------------
        ' Security Level
        Private mySecurityLevel As String
        ' HDD Pass Word
        Private myHddPassword As String
        ' HDD Overwrite Erase
        Private myHddOverwriteErase As String
        ' HDD Temporary Overwrite
        Private myHddTemporaryOverwrite As CHddTemporaryOverwrite
        ' HDD Overwrite
        Private myHddOverwrite As CHddOverwrite
        ' Admin Setting Level
        Private myAdminSettingLevel As String
        ' Pass Word Agreement
        Private myPasswordAgreement As String
        ' Min Password Length
        Private myMinPasswordLength As String
        ' HDD Encipher
        Private myHddEncipher As String
        ' Private Info. Display
        Private myPrivateInfoDisplay As String
        ' Communication History Display
        Private myCommunicationHistoryDisplay As String
        ' InspectLog
        Private myInspectLog As CInspectLog
        ' Hold Box Job
        Private myHoldBoxJob As CHoldBoxJob
        ' Ssl Certificate
        Private mySslCertificate As String
        ' DeleteTouchAndPrint
        Private myDeleteTouchAndPrint As CDeleteTouchAndPrint
        'DeleteAuthAndPrint
        Private myDeleteAuthAndPrint As String
        'DeleteBoxDocument
        Private myDeleteBoxDocument As CDeleteBoxDocument
        'BoxCreatePermission
        Private myBoxCreatePermission As String
        'SecurePrintLimited
        Private mySecurePrintLimited As String
        'CopyGuardEnable
        Private myCopyGuardEnable As String
        'PasswordCopyEnable
        Private myPasswordCopyEnable As String
        'HddLogEncipherPassword
        Private myHddLogEncipherPassword As String
        'LogTakingOutPermission
        Private myLogTakingOutPermission As String
        'FipsModeEnable
        Private myFipsModeEnable As String
        ' 統合サーバへの操作ログ収集
        Private mySendOperatorLog As String
        'PkiMode
        Private myPkiMode As String
        'ImageLogSendMode
        Private myImageLogSendMode As String
        ' 世代管理ファイルの削除間隔 
        Private myDeleteGenFormatInterval As String

        ' for Check value
        Public Const SecurityLevel_None As String = "None"
        ''' <summary>
        ''' SecurityLevel is plain text. IsSerurityLevelHigh treats every value except exactly None
        ''' as high, so High is not the only text that reads as high.
        ''' </summary>
        Public Const SecurityLevel_High As String = "High"
        Public Const AdminSettingLevel_None As String = "None"
        Public Const AdminSettingLevel_Level1 As String = "Level1"
        Public Const AdminSettingLevel_Level12 As String = "Level12"
        ''' <summary>
        ''' SslCertificate has its own On and Off constants, with the same texts as COMMON_ON and
        ''' COMMON_OFF; IsSslCertificate uses these.
        ''' </summary>
        Public Const SslCertificate_ON As String = "On"
        Public Const SslCertificate_OFF As String = "Off"

        ' HDD 消去方式 START
        Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"            ' (0x00)　１回上書き
        Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"            ' (0x00-0xFF-0x00)　３回上書き
        Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"            ' RCMP(0x00-0xFF-0xAA-1回-verify)　７回上書き
        Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"            ' US Army AR380-19(0xF6-0x00-0xFF-verify)　３回上書き
        Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"            ' NSA(0xF6-0x00-0xFF-0x00-RND-verify)　７回上書き
        Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"            ' Canadian RCMP-TSSIT OPS-II 15 366(0x00-0x00-0x00-0x00-0xFF-0x00-0xFF)　７回上書き
        Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"            ' (RND)　１回上書き
        Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"            ' (0x00)　１回上書き(Verify)
        ' HDD 消去方式　END
        Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"
        Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"
        ' Common Constant
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        'ImageLogSendMode 
        Public Const IMAGELOGSENDMODE_TYPE1 As String = "Type1"
        Public Const IMAGELOGSENDMODE_TYPE2 As String = "Type2"
        ' 世代管理ファイルの削除間隔 
        Public Const DeleteGenFormatInterval_Day1 As String = "Day1"
        Public Const DeleteGenFormatInterval_Day2 As String = "Day2"
        Public Const DeleteGenFormatInterval_Day3 As String = "Day3"
        Public Const DeleteGenFormatInterval_Day7 As String = "Day7"
        Public Const DeleteGenFormatInterval_Day30 As String = "Day30"

        ''' <summary>
        ''' Security Level(None | High)
        ''' </summary>
        Public Property SecurityLevel() As String
            Set(ByVal value As String)
                Me.mySecurityLevel = value
            End Set
            Get
                Return Me.mySecurityLevel
            End Get
        End Property
        ''' <summary>
        ''' HddPassword is held and copied as plain text, and Equals compares it like any other
        ''' field, so changing it alone makes two settings unequal.
        ''' </summary>
        Public Property HddPassword() As String
            Set(ByVal value As String)
                Me.myHddPassword = value
            End Set
            Get
                Return Me.myHddPassword
            End Get
        End Property
        ''' <summary>
        ''' HDD Erase Overwrite (Mode1 - Mode8)
        ''' </summary>
        Public Property HddOverwriteErase() As String
            Set(ByVal value As String)
                Me.myHddOverwriteErase = value
            End Set
            Get
                Return Me.myHddOverwriteErase
            End Get
        End Property
        ''' <summary>
        ''' HDD Temporary Overwrite
        ''' </summary>
        Public Property HddTemporaryOverwrite() As CHddTemporaryOverwrite
            Set(ByVal value As CHddTemporaryOverwrite)
                Me.myHddTemporaryOverwrite = value
            End Set
            Get
                Return Me.myHddTemporaryOverwrite
            End Get
        End Property

        ''' <summary>
        ''' HDD Overwrite
        ''' </summary>
        Public Property HddOverwrite() As CHddOverwrite
            Set(ByVal value As CHddOverwrite)
                Me.myHddOverwrite = value
            End Set
            Get
                Return Me.myHddOverwrite
            End Get
        End Property
        ''' <summary>
        ''' Admin Setting Level (None | Level 1 | Level 1 and 2 )
        ''' </summary>
        Public Property AdminSettingLevel() As String
            Set(ByVal value As String)
                Me.myAdminSettingLevel = value
            End Set
            Get
                Return Me.myAdminSettingLevel
            End Get
        End Property

        ''' <summary>
        ''' 認証なしユーザをパスワードを持つユーザに一括変更する
        ''' </summary>
        Public Property PasswordAgreement() As String
            Set(ByVal value As String)
                Me.myPasswordAgreement = value
            End Set
            Get
                Return Me.myPasswordAgreement
            End Get
        End Property
        ''' <summary>
        ''' Min Password Length
        ''' </summary>
        Public Property MinPasswordLength() As String
            Set(ByVal value As String)
                Me.myMinPasswordLength = value
            End Set
            Get
                Return Me.myMinPasswordLength
            End Get
        End Property
        ''' <summary>
        ''' HddEncipher is a String, but the constructor and IsHddEncipher assign Boolean values to
        ''' it. VB converts those to the text True or False, so it normally holds that text rather
        ''' than On or Off.
        ''' </summary>
        Public Property HddEncipher() As String
            Set(ByVal value As String)
                Me.myHddEncipher = value
            End Set
            Get
                Return Me.myHddEncipher
            End Get
        End Property
        ''' <summary>
        ''' Private info Display
        ''' </summary>
        Public Property PrivateInfoDisplay() As String
            Set(ByVal value As String)
                Me.myPrivateInfoDisplay = value
            End Set
            Get
                Return Me.myPrivateInfoDisplay
            End Get
        End Property
        ''' <summary>
        ''' Communication History Display
        ''' </summary>
        Public Property CommunicationHistoryDisplay() As String
            Set(ByVal value As String)
                Me.myCommunicationHistoryDisplay = value
            End Set
            Get
                Return Me.myCommunicationHistoryDisplay
            End Get
        End Property

        ''' <summary>
        ''' Inspect Log 
        ''' </summary>
        Public Property InspectLog() As CInspectLog
            Set(ByVal value As CInspectLog)
                Me.myInspectLog = value
            End Set
            Get
                Return Me.myInspectLog
            End Get
        End Property
        ''' <summary>
        ''' Hold Box Job
        ''' </summary>
        Public Property HoldBoxJob() As CHoldBoxJob
            Set(ByVal value As CHoldBoxJob)
                Me.myHoldBoxJob = value
            End Set
            Get
                Return Me.myHoldBoxJob
            End Get
        End Property

        ''' <summary>
        ''' This is the text behind IsSslCertificate, normally On or Off.
        ''' </summary>
        Public Property SslCertificate() As String
            Set(ByVal value As String)
                Me.mySslCertificate = value
            End Set
            Get
                Return Me.mySslCertificate
            End Get
        End Property

        Public Property DeleteTouchAndPrint() As CDeleteTouchAndPrint
            Set(ByVal value As CDeleteTouchAndPrint)
                Me.myDeleteTouchAndPrint = value
            End Set
            Get
                Return Me.myDeleteTouchAndPrint
            End Get
        End Property
        ''' <summary>
        ''' Delete Auth And Print
        ''' </summary>
        Public Property DeleteAuthAndPrint() As String
            Set(ByVal value As String)
                Me.myDeleteAuthAndPrint = value
            End Set
            Get
                Return Me.myDeleteAuthAndPrint
            End Get
        End Property

        Public Property DeleteBoxDocument() As CDeleteBoxDocument
            Set(ByVal value As CDeleteBoxDocument)
                Me.myDeleteBoxDocument = value
            End Set
            Get
                Return Me.myDeleteBoxDocument
            End Get
        End Property
        ''' <summary>
        ''' Box Create Permission
        ''' </summary>
        Public Property BoxCreatePermission() As String
            Set(ByVal value As String)
                Me.myBoxCreatePermission = value
            End Set
            Get
                Return Me.myBoxCreatePermission
            End Get
        End Property

        ''' <summary>
        ''' SecurePrintLimited, CopyGuardEnable and PasswordCopyEnable normally hold On or Off. Each
        ''' is read through its Is property below, which turns an empty value into Off.
        ''' </summary>
        Public Property SecurePrintLimited() As String
            Set(ByVal value As String)
                Me.mySecurePrintLimited = value
            End Set
            Get
                Return Me.mySecurePrintLimited
            End Get
        End Property
        Public Property CopyGuardEnable() As String
            Set(ByVal value As String)
                Me.myCopyGuardEnable = value
            End Set
            Get
                Return Me.myCopyGuardEnable
            End Get
        End Property
        Public Property PasswordCopyEnable() As String
            Set(ByVal value As String)
                Me.myPasswordCopyEnable = value
            End Set
            Get
                Return Me.myPasswordCopyEnable
            End Get
        End Property
        'HddLogEncipherPassword
        Public Property HddLogEncipherPassword() As String
            Set(ByVal value As String)
                Me.myHddLogEncipherPassword = value
            End Set
            Get
                Return Me.myHddLogEncipherPassword
            End Get
        End Property
        'LogTakingOutPermission
        Public Property LogTakingOutPermission() As String
            Set(ByVal value As String)
                Me.myLogTakingOutPermission = value
            End Set
            Get
                Return Me.myLogTakingOutPermission
            End Get
        End Property
        'FipsModeEnable
        Public Property FipsModeEnable() As String
            Set(ByVal value As String)
                Me.myFipsModeEnable = value
            End Set
            Get
                Return Me.myFipsModeEnable
            End Get
        End Property
        ' 統合サーバへの操作ログ収集
        Public Property SendOperatorLog() As String
            Set(ByVal value As String)
                Me.mySendOperatorLog = value
            End Set
            Get
                Return Me.mySendOperatorLog
            End Get
        End Property
        'PkiMode
        Public Property PkiMode() As String
            Set(ByVal value As String)
                Me.myPkiMode = value
            End Set
            Get
                Return Me.myPkiMode
            End Get
        End Property
        'ImageLogSendMode
        Public Property ImageLogSendMode() As String
            Set(ByVal value As String)
                Me.myImageLogSendMode = value
            End Set
            Get
                Return Me.myImageLogSendMode
            End Get
        End Property
        ' 世代管理ファイルの削除間隔 
        Public Property DeleteGenFormatInterval() As String
            Set(ByVal value As String)
                Me.myDeleteGenFormatInterval = value
            End Set
            Get
                Return Me.myDeleteGenFormatInterval
            End Get
        End Property

        ''' <summary>
        '''   Constructer
        ''' </summary>
        Public Sub New()
            ' Every field gets a value here, so a new instance has no field left as Nothing; Copy
            ' and Equals call methods on each field.
            Me.mySecurityLevel = SecurityLevel_None
            Me.myHddPassword = ""
            ' HDD erase starts at Mode1. Later assignments are not checked against the Mode
            ' constants.
            Me.myHddOverwriteErase = HDDOVERWRITEERASE_MODE1
            Me.myHddTemporaryOverwrite = New CHddTemporaryOverwrite
            Me.myHddOverwrite = New CHddOverwrite
            Me.myAdminSettingLevel = AdminSettingLevel_None
            ' Assigning the Boolean False to a String field stores the text False, which
            ' IsPasswordAgreement later converts back to a Boolean.
            Me.myPasswordAgreement = False
            ' The minimum password length is text starting at 8; nothing in this class parses or
            ' range-checks it.
            Me.myMinPasswordLength = "8"
            ' Like PasswordAgreement, HddEncipher starts as the text False, which IsHddEncipher
            ' reads as false.
            Me.myHddEncipher = False
            Me.myPrivateInfoDisplay = ""
            Me.myCommunicationHistoryDisplay = ""
            Me.myInspectLog = New CInspectLog
            Me.myHoldBoxJob = New CHoldBoxJob
            ' This goes through the SslCertificate setter, which only stores the value, so the
            ' result is the same as a direct field assignment.
            Me.SslCertificate = SslCertificate_OFF
            Me.myDeleteTouchAndPrint = New CDeleteTouchAndPrint
            ' DeleteAuthAndPrint starts empty, which is neither ConfirmUser nor AlwaysDelete.
            Me.myDeleteAuthAndPrint = ""
            Me.myDeleteBoxDocument = New CDeleteBoxDocument
            ' These four flags start empty, and the first read of the matching Is property
            ' rewrites each one to Off. So a fresh instance and one whose flags have been read
            ' differ in Equals, although both report false: for example, the empty string against
            ' Off.
            Me.myBoxCreatePermission = ""
            Me.mySecurePrintLimited = ""
            Me.myCopyGuardEnable = ""
            Me.myPasswordCopyEnable = ""
            Me.myHddLogEncipherPassword = "1234567890ABCEFGHIJK" ' 初期値
            ' These On/Off flags start as Off, so their Is properties read false on a new instance
            ' without any write-back.
            Me.myLogTakingOutPermission = COMMON_OFF
            Me.myFipsModeEnable = COMMON_OFF
            Me.mySendOperatorLog = COMMON_OFF
            Me.myPkiMode = COMMON_OFF
            ' ImageLogSendMode starts as Off, which is neither Type1 nor Type2, so
            ' IsImageLogSendModeType2 reads false. DeleteGenFormatInterval, set next, also starts
            ' as Off rather than one of the Day constants.
            Me.myImageLogSendMode = COMMON_OFF
            ' 世代管理ファイルの削除間隔 
            Me.myDeleteGenFormatInterval = COMMON_OFF
        End Sub
        ''' <summary>
        ''' deep copy
        ''' </summary>
        Public Function Copy() As CSecurity
            ' New fills in the defaults, and every field is then overwritten below, so no default
            ' survives into the copy.
            Dim bufCSecurity As New CSecurity
            With bufCSecurity
                .SecurityLevel = Me.SecurityLevel
                .HddPassword = Me.HddPassword
                .HddOverwriteErase = Me.HddOverwriteErase
                ' Nested settings are copied through their own Copy, so the new instance shares no
                ' nested object with this one. Strings are assigned directly and need no copy,
                ' because .NET strings are immutable.
                .HddOverwrite = Me.HddOverwrite.Copy
                .HddTemporaryOverwrite = Me.HddTemporaryOverwrite.Copy
                .AdminSettingLevel = Me.AdminSettingLevel
                ' The raw text is copied, not IsPasswordAgreement, so any stored text is carried
                ' over as it stands, even one that is not True or False.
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
                ' 世代管理ファイルの削除間隔 
                .DeleteGenFormatInterval = Me.DeleteGenFormatInterval

            End With
            Return bufCSecurity
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSecurity) As Boolean
            ' Fields are checked in declaration order, and the first mismatch returns False;
            ' nested objects decide through their own Equals.
            With objInfo
                ' String Equals is ordinal and case-sensitive, so High and high count as
                ' different.
                If Me.SecurityLevel.Equals(.SecurityLevel) = False Then Return False
                If Me.HddPassword.Equals(.HddPassword) = False Then Return False
                If Me.HddOverwriteErase.Equals(.HddOverwriteErase) = False Then Return False
                If Me.HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) = False Then Return False
                If Me.HddOverwrite.Equals(.HddOverwrite) = False Then Return False
                If Me.AdminSettingLevel.Equals(.AdminSettingLevel) = False Then Return False
                If Me.PasswordAgreement.Equals(.PasswordAgreement) = False Then Return False
                If Me.MinPasswordLength.Equals(.MinPasswordLength) = False Then Return False
                If Me.HddEncipher.Equals(.HddEncipher) = False Then Return False
                If Me.PrivateInfoDisplay.Equals(.PrivateInfoDisplay) = False Then Return False
                If Me.CommunicationHistoryDisplay.Equals(.CommunicationHistoryDisplay) = False Then Return False
                If Me.InspectLog.Equals(.InspectLog) = False Then Return False
                If Me.HoldBoxJob.Equals(.HoldBoxJob) = False Then Return False
                ' SslCertificate is compared as text, so empty on one side and Off on the other
                ' count as different, even though IsSslCertificate reads both as false.
                If Me.SslCertificate.Equals(.SslCertificate) = False Then Return False
                If Me.DeleteTouchAndPrint.Equals(.DeleteTouchAndPrint) = False Then Return False
                If Me.DeleteAuthAndPrint.Equals(.DeleteAuthAndPrint) = False Then Return False
                If Me.DeleteBoxDocument.Equals(.DeleteBoxDocument) = False Then Return False
                If Me.BoxCreatePermission.Equals(.BoxCreatePermission) = False Then Return False
                If Me.SecurePrintLimited.Equals(.SecurePrintLimited) = False Then Return False
                If Me.CopyGuardEnable.Equals(.CopyGuardEnable) = False Then Return False
                If Me.PasswordCopyEnable.Equals(.PasswordCopyEnable) = False Then Return False
                If Me.HddLogEncipherPassword.Equals(.HddLogEncipherPassword) = False Then Return False
                If Me.LogTakingOutPermission.Equals(.LogTakingOutPermission) = False Then Return False
                If Me.FipsModeEnable.Equals(.FipsModeEnable) = False Then Return False
                If Me.SendOperatorLog.Equals(.SendOperatorLog) = False Then Return False
                If Me.PkiMode.Equals(.PkiMode) = False Then Return False
                If Me.ImageLogSendMode.Equals(.ImageLogSendMode) = False Then Return False
                ' 世代管理ファイルの削除間隔 
                If Me.DeleteGenFormatInterval.Equals(.DeleteGenFormatInterval) = False Then Return False
            End With
            Return True
        End Function
        ''' <summary>
        ''' Check Security Level High
        ''' </summary>
        Public Function IsSerurityLevelHigh() As Boolean
            ' Equals is called on the constant, so a Nothing field gives False rather than an
            ' exception and the function returns True. Any text other than exactly None returns
            ' True, including High, empty and none in lower case.
            If SecurityLevel_None.Equals(Me.mySecurityLevel) = True Then Return False
            Return True
        End Function

        ''' <summary>
        ''' 認証なしユーザをパスワードを持つユーザに一括変更す
        ''' </summary>
        Public Function IsPasswordAgreement() As Boolean
            ' The String field is converted to Boolean on return. The text True or False gives
            ' that value; text such as On, or an empty string, cannot be converted and throws
            ' InvalidCastException.
            Return Me.myPasswordAgreement
        End Function
        ''' <summary>
        ''' HDDの暗号化をおこなうフラグ
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsHddEncipher() As Boolean
            Get
                ' The stored text is converted back to Boolean with the same rules as
                ' IsPasswordAgreement.
                Return Me.myHddEncipher
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as the text True or False, not On or Off.
                Me.myHddEncipher = value
            End Set
        End Property

        ''' <summary>
        ''' Ssl Certificate Flg.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSslCertificate() As Boolean
            Set(ByVal value As Boolean)
                ' The setter writes only the SslCertificate constants On or Off.
                If value = True Then
                    Me.mySslCertificate = SslCertificate_ON
                Else
                    Me.mySslCertificate = SslCertificate_OFF
                End If
            End Set
            Get
                ' VB's = treats Nothing like an empty string, so a missing value reads false
                ' without an exception. Unlike the getters below, this one does not rewrite it.
                If Me.mySslCertificate = SslCertificate_ON Then Return True
                Return False
            End Get
        End Property

        ''' <summary>
        ''' This Boolean view over BoxCreatePermission is skipped by XML, so only the text is
        ''' serialized. The getter returns true only for exactly On and writes Off back when the
        ''' text is Nothing or empty.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsBoxCreatePermission() As Boolean
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.myBoxCreatePermission = COMMON_ON
                Else
                    Me.myBoxCreatePermission = COMMON_OFF
                End If
            End Set
            Get
                If Not Me.myBoxCreatePermission Is Nothing AndAlso Me.myBoxCreatePermission.Length <> 0 Then
                    If Me.myBoxCreatePermission.Equals(COMMON_ON) Then
                        Return True
                    End If
                Else
                    ' This write-back means a read can change the object: empty becomes Off, which
                    ' later alters Equals and the serialized text.
                    Me.myBoxCreatePermission = COMMON_OFF
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' SecurePrintLimited follows the same pattern: any text other than On reads false, and
        ''' Nothing or empty is replaced by Off when read.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
         Public Property IsSecurePrintLimited() As Boolean
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.mySecurePrintLimited = COMMON_ON
                Else
                    Me.mySecurePrintLimited = COMMON_OFF
                End If
            End Set
            Get
                If Not Me.mySecurePrintLimited Is Nothing AndAlso Me.mySecurePrintLimited.Length <> 0 Then
                    If Me.mySecurePrintLimited.Equals(COMMON_ON) Then
                        Return True
                    End If
                Else
                    Me.mySecurePrintLimited = COMMON_OFF
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' CopyGuardEnable follows the same rule. For example, a stored on in lower case reads
        ''' false and is left unchanged, because only a missing or empty value is rewritten.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsCopyGuardEnable() As Boolean
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.myCopyGuardEnable = COMMON_ON
                Else
                    Me.myCopyGuardEnable = COMMON_OFF
                End If
            End Set
            Get
                If Not Me.myCopyGuardEnable Is Nothing AndAlso Me.myCopyGuardEnable.Length <> 0 Then
                    If Me.myCopyGuardEnable.Equals(COMMON_ON) Then
                        Return True
                    End If
                Else
                    Me.myCopyGuardEnable = COMMON_OFF
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' PasswordCopyEnable uses the same On-only rule, with the same write-back of Off for a
        ''' missing or empty value.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsPasswordCopyEnable() As Boolean
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.myPasswordCopyEnable = COMMON_ON
                Else
                    Me.myPasswordCopyEnable = COMMON_OFF
                End If
            End Set
            Get
                If Not Me.myPasswordCopyEnable Is Nothing AndAlso Me.myPasswordCopyEnable.Length <> 0 Then
                    If Me.myPasswordCopyEnable.Equals(COMMON_ON) Then
                        Return True
                    End If
                Else
                    Me.myPasswordCopyEnable = COMMON_OFF
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' LogTakingOutPermission makes the same check with String.IsNullOrEmpty and gets the same
        ''' result: On reads true, other text reads false, and empty or Nothing becomes Off.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
          Public Property IsLogTakingOutPermission() As Boolean
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.myLogTakingOutPermission = COMMON_ON
                Else
                    Me.myLogTakingOutPermission = COMMON_OFF
                End If
            End Set
            Get
                If String.IsNullOrEmpty(Me.myLogTakingOutPermission) = False Then
                    If Me.myLogTakingOutPermission.Equals(COMMON_ON) = True Then Return True
                Else
                    Me.myLogTakingOutPermission = COMMON_OFF
                End If
                Return False
            End Get
        End Property
        ''' <summary>
        ''' The FIPS mode flag follows the same rule: true only for exactly On, and Off is written
        ''' back for a missing or empty value.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
         Public Property IsFipsModeEnable() As Boolean
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.myFipsModeEnable = COMMON_ON
                Else
                    Me.myFipsModeEnable = COMMON_OFF
                End If
            End Set
            Get
                If String.IsNullOrEmpty(Me.myFipsModeEnable) = False Then
                    If Me.myFipsModeEnable.Equals(COMMON_ON) = True Then Return True
                Else
                    Me.myFipsModeEnable = COMMON_OFF
                End If
                Return False
            End Get
        End Property
        ' 統合サーバへの操作ログ収集
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsSendOperatorLog() As Boolean
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.mySendOperatorLog = COMMON_ON
                Else
                    Me.mySendOperatorLog = COMMON_OFF
                End If
            End Set
            Get
                ' Only On is true, and a missing or empty value is stored as Off when read.
                If String.IsNullOrEmpty(Me.mySendOperatorLog) = False Then
                    If Me.mySendOperatorLog.Equals(COMMON_ON) = True Then Return True
                Else
                    Me.mySendOperatorLog = COMMON_OFF
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' PkiMode follows the same pattern: true only for On, with Off written back for a missing
        ''' or empty text.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsPkiMode() As Boolean
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.myPkiMode = COMMON_ON
                Else
                    Me.myPkiMode = COMMON_OFF
                End If
            End Set
            Get
                If String.IsNullOrEmpty(Me.myPkiMode) = False Then
                    If Me.myPkiMode.Equals(COMMON_ON) = True Then Return True
                Else
                    Me.myPkiMode = COMMON_OFF
                End If
                Return False
            End Get
        End Property
        ''' <summary>
        ''' タイプ1かタイプ2か
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property IsImageLogSendModeType2() As Boolean
            Get
                ' Equals is called on the constant, so a Nothing field does not throw. Only
                ' exactly Type2 gives true; Type1, the default Off and empty all read false. There
                ' is no setter, so the mode must be set as text.
                If IMAGELOGSENDMODE_TYPE2.Equals(Me.myImageLogSendMode) = True Then Return True
                Return False
            End Get
        End Property

    End Class
End Namespace
