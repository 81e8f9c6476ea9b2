' Holds the permanent security settings as strings, mostly "On"/"Off" or named modes, so that XML
' serialization writes them as text. Grouped settings are kept as nested Parameter objects. Each
' Boolean Is... property is marked XmlIgnore and is a view over the same backing string: setting
' it writes "On" or "Off", and reading most of them first replaces Nothing or an empty string with
' "Off". Copy builds a new instance field by field and Equals compares field by field, so the two
' must list the same properties; SslCertificate is copied but not compared. Because some getters
' rewrite their field, reading a Boolean view can change what a later Equals sees.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
Public Class CSecurity
    ''' <summary>
    ''' Values for SecurityLevel. IsSerurityLevelHigh tests only for the None text, so any other
    ''' string counts as high.
    ''' </summary>
    Public Const SecurityLevel_None As String = "None"
    Public Const SecurityLevel_High As String = "High"

    ''' <summary>
    ''' Values for AdminSettingLevel. A new instance starts at None, and Level1 and Level12 are the
    ''' other named levels.
    ''' </summary>
    Public Const AdminSettingLevel_None As String = "None"
    Public Const AdminSettingLevel_Level1 As String = "Level1"
    Public Const AdminSettingLevel_Level12 As String = "Level12"

    ''' <summary>
    ''' Text that IsSslCertificate maps to and from True and False.
    ''' </summary>
    Public Const SslCertificate_ON As String = "On"
    Public Const SslCertificate_OFF As String = "Off"

    ''' <summary>
    ''' The On/Off strings that the Boolean views below write and test. The test is an exact,
    ''' case-sensitive Equals, so "on" or "ON" read as False.
    ''' </summary>
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

    ''ドキュメント上に定義されていない項目が追加された場合、このメソッドは必ず更新する必要がある
    Public Function Copy() As CSecurity
        ' Strings are assigned directly because they are immutable. Each Parameter object goes
        ' through its own Copy rather than having its reference assigned to the new instance.
        Dim obj As New CSecurity

        With obj
            .SecurityLevel = Me.SecurityLevel
            .HddPassword = Me.HddPassword
            .HddOverwriteErase = Me.HddOverwriteErase
            ' The nested objects must be non-Nothing here, since Copy is called on them.
            .HddTemporaryOverwrite = Me.HddTemporaryOverwrite.Copy
            .AdminSettingLevel = Me.AdminSettingLevel
            .PasswordAgreement = Me.PasswordAgreement
            .MinPasswordLength = Me.MinPasswordLength
            .HddEncipher = Me.HddEncipher
            .PrivateInfoDisplay = Me.PrivateInfoDisplay
            .CommunicationHistoryDisplay = Me.CommunicationHistoryDisplay
            .InspectLog = Me.InspectLog.Copy
            .HoldBoxJob = Me.HoldBoxJob.Copy
            ' SslCertificate is copied even though Equals skips it. A copy whose SslCertificate is
            ' later changed still compares equal to its source.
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

        Return obj
    End Function
    ''' <summary>
    ''' Compares each property with that type's Equals and returns False at the first difference.
    ''' Strings use String.Equals, which is ordinal and case-sensitive, and nested Parameter objects
    ''' use their own Equals. Example: two instances that differ only in MinPasswordLength, "8"
    ''' against "10", fail at that check, and the remaining fields are not evaluated. Every field of
    ''' this instance must be non-Nothing, because Equals is called on it.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CSecurity) As Boolean
        With objInfo
            If Not Me.SecurityLevel.Equals(.SecurityLevel) Then Return False
            If Not Me.HddPassword.Equals(.HddPassword) Then Return False
            If Not Me.HddOverwriteErase.Equals(.HddOverwriteErase) Then Return False
            If Not Me.HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) Then Return False
            If Not Me.AdminSettingLevel.Equals(.AdminSettingLevel) Then Return False
            If Not Me.PasswordAgreement.Equals(.PasswordAgreement) Then Return False
            If Not Me.MinPasswordLength.Equals(.MinPasswordLength) Then Return False
            If Not Me.HddEncipher.Equals(.HddEncipher) Then Return False
            If Not Me.PrivateInfoDisplay.Equals(.PrivateInfoDisplay) Then Return False
            If Not Me.CommunicationHistoryDisplay.Equals(.CommunicationHistoryDisplay) Then Return False
            If Not Me.InspectLog.Equals(.InspectLog) Then Return False
            If Not Me.HoldBoxJob.Equals(.HoldBoxJob) Then Return False
            'SslCertificateは直接Deviceに設定されるため、比較対象としない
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

        ' Reached only when every compared field matched.
        Return True

    End Function
    ''' <summary>
    ''' Only the exact text "None" gives False. "High", any other text, an empty string and Nothing
    ''' all give True, because Equals is called on the literal and so does not throw when the field
    ''' is Nothing.
    ''' </summary>
    Public Function IsSerurityLevelHigh() As Boolean

        If "None".Equals(mySecurityLevel) Then
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Converts the String field to Boolean through Visual Basic's implicit conversion. The stored
    ''' text must therefore be convertible, such as "True" or "False".
    ''' </summary>
    Public Function IsPasswordAgreement() As Boolean
        Return myPasswordAgreement
    End Function
#Region " 個別プロパティ "
    ''' <summary>
    ''' Starts at None, so a new instance reports not high until SecurityLevel is set to something
    ''' else.
    ''' </summary>
    Private mySecurityLevel As String = SecurityLevel_None '      セキュリティレベル
    Public Property SecurityLevel() As String
        Get
            Return mySecurityLevel
        End Get
        Set(ByVal Value As String)
            mySecurityLevel = Value
        End Set
    End Property
    Private myHddPassword As String = "" '      HDDパスワード 
    Public Property HddPassword() As String
        Get
            Return myHddPassword
        End Get
        Set(ByVal Value As String)
            myHddPassword = Value
        End Set
    End Property

    ''' <summary>
    ''' The field can refer to the Mode constants declared after it because constants are resolved
    ''' at compile time. Mode1 is the default of the eight modes.
    ''' </summary>
    Private myHddOverwriteErase As String = HDDOVERWRITEERASE_MODE1 '      HDD完全消去方式1 
    Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"
    Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"
    Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"
    Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"
    Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"
    Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"
    Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"
    Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"
    Public Property HddOverwriteErase() As String
        Get
            Return myHddOverwriteErase
        End Get
        Set(ByVal Value As String)
            myHddOverwriteErase = Value
        End Set
    End Property
    ''' <summary>
    ''' Created with the instance so that Copy and Equals can call into it on a fresh object. It
    ''' must stay non-Nothing for both of them.
    ''' </summary>
    Private myHddTemporaryOverwrite As New Parameter.CHddTemporaryOverwrite() '      HDD一時領域上書き消去設定 
    Public Property HddTemporaryOverwrite() As Parameter.CHddTemporaryOverwrite
        Get
            Return myHddTemporaryOverwrite
        End Get
        Set(ByVal Value As Parameter.CHddTemporaryOverwrite)
            myHddTemporaryOverwrite = Value
        End Set
    End Property
    Private myAdminSettingLevel As String = AdminSettingLevel_None
    Public Property AdminSettingLevel() As String
        Get
            Return myAdminSettingLevel
        End Get
        Set(ByVal Value As String)
            myAdminSettingLevel = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning Boolean False to a String stores the text "False", and IsPasswordAgreement
    ''' converts that text back.
    ''' </summary>
    Private myPasswordAgreement As String = False
    Public Property PasswordAgreement() As String
        Get
            Return myPasswordAgreement
        End Get
        Set(ByVal Value As String)
            myPasswordAgreement = Value
        End Set
    End Property

    ''' <summary>
    ''' Kept as text with "8" as the default. Equals compares it as a string, so "08" and "8" count
    ''' as different.
    ''' </summary>
    Private myMinPasswordLength As String = "8"
    Public Property MinPasswordLength() As String
        Get
            Return myMinPasswordLength
        End Get
        Set(ByVal Value As String)
            myMinPasswordLength = Value
        End Set
    End Property

    ''' <summary>
    ''' Shares storage with IsHddEncipher. The initializer stores the text "False".
    ''' </summary>
    Private myHddEncipher As String = False   '      HDD暗号化 
    Public Property HddEncipher() As String
        Get
            Return myHddEncipher
        End Get
        Set(ByVal Value As String)
            myHddEncipher = Value
        End Set
    End Property
    ''' <summary>
    ''' XmlIgnore keeps this out of the XML, so only HddEncipher's text is written. The getter
    ''' converts the string to Boolean. The setter stores the text "True" or "False", not the On/Off
    ''' text that the other views use.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsHddEncipher() As Boolean
        Get
            Return myHddEncipher
        End Get
        Set(ByVal Value As Boolean)
            myHddEncipher = Value
        End Set
    End Property
    ''' <summary>
    ''' Empty by default. No constant or Boolean view here defines its values.
    ''' </summary>
    Private myPrivateInfoDisplay As String = ""
    Public Property PrivateInfoDisplay() As String
        Get
            Return myPrivateInfoDisplay
        End Get
        Set(ByVal Value As String)
            myPrivateInfoDisplay = Value
        End Set
    End Property

    Private myCommunicationHistoryDisplay As String = ""
    Public Property CommunicationHistoryDisplay() As String
        Get
            Return myCommunicationHistoryDisplay
        End Get
        Set(ByVal Value As String)
            myCommunicationHistoryDisplay = Value
        End Set
    End Property
    ''' <summary>
    ''' Created with the instance for the same reason as HddTemporaryOverwrite: Copy and Equals call
    ''' into it.
    ''' </summary>
    Private myInspectLog As New Parameter.CInspectLog
    Public Property InspectLog() As Parameter.CInspectLog
        Get
            Return myInspectLog
        End Get
        Set(ByVal Value As Parameter.CInspectLog)
            myInspectLog = Value
        End Set
    End Property
    Private myHoldBoxJob As New Parameter.CHoldBoxJob
    Public Property HoldBoxJob() As Parameter.CHoldBoxJob
        Get
            Return myHoldBoxJob
        End Get
        Set(ByVal Value As Parameter.CHoldBoxJob)
            myHoldBoxJob = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to Off. IsSslCertificate is the only Boolean view over it.
    ''' </summary>
    Private mySslCertificate As String = SslCertificate_OFF
    Public Property SslCertificate() As String
        Get
            Return mySslCertificate
        End Get
        Set(ByVal Value As String)
            mySslCertificate = Value
        End Set
    End Property
    ''' <summary>
    ''' This view does no normalisation. An empty or Nothing value reads as False without being
    ''' rewritten, and the test uses the = operator rather than Equals.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSslCertificate() As Boolean
        Get
            If mySslCertificate = SslCertificate_ON Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                mySslCertificate = SslCertificate_ON
            Else
                mySslCertificate = SslCertificate_OFF
            End If
        End Set
    End Property
    Private myDeleteTouchAndPrint As New Parameter.CDeleteTouchAndPrint
    Public Property DeleteTouchAndPrint() As Parameter.CDeleteTouchAndPrint
        Get
            Return myDeleteTouchAndPrint
        End Get
        Set(ByVal Value As Parameter.CDeleteTouchAndPrint)
            myDeleteTouchAndPrint = Value
        End Set
    End Property
    ''' <summary>
    ''' Named values for DeleteAuthAndPrint. The field starts empty, which matches neither of them.
    ''' </summary>
    Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"
    Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"

    Private myDeleteAuthAndPrint As String = ""
    Public Property DeleteAuthAndPrint() As String
        Get
            Return myDeleteAuthAndPrint
        End Get
        Set(ByVal Value As String)
            myDeleteAuthAndPrint = Value
        End Set
    End Property
    Private myDeleteBoxDocument As New Parameter.CDeleteBoxDocument
    Public Property DeleteBoxDocument() As Parameter.CDeleteBoxDocument
        Get
            Return myDeleteBoxDocument
        End Get
        Set(ByVal Value As Parameter.CDeleteBoxDocument)
            myDeleteBoxDocument = Value
        End Set
    End Property


    ''' <summary>
    ''' Starts empty. The Boolean view turns that into Off the first time it is read.
    ''' </summary>
    Private myBoxCreatePermission As String = ""
    Public Property BoxCreatePermission() As String
        Get
            Return myBoxCreatePermission
        End Get
        Set(ByVal Value As String)
            myBoxCreatePermission = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter first rewrites Nothing or empty to Off, then returns True only for the exact On
    ''' text. Example: a new instance holds "". Reading this returns False and leaves
    ''' BoxCreatePermission as "Off", so Equals against an untouched instance that still holds ""
    ''' now returns False.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsBoxCreatePermission() As Boolean
        Get
            If (myBoxCreatePermission Is Nothing OrElse myBoxCreatePermission.Length = 0) Then
                myBoxCreatePermission = COMMON_OFF
            End If
            If myBoxCreatePermission.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myBoxCreatePermission = COMMON_ON
            Else
                myBoxCreatePermission = COMMON_OFF
            End If
        End Set
    End Property
    Private mySecurePrintLimited As String = ""
    Public Property SecurePrintLimited() As String
        Get
            Return mySecurePrintLimited
        End Get
        Set(ByVal Value As String)
            mySecurePrintLimited = Value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same normalise-then-test pattern as IsBoxCreatePermission. The setter never
    ''' stores an empty string, so after any set only On or Off remains.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSecurePrintLimited() As Boolean
        Get
            If (mySecurePrintLimited Is Nothing OrElse mySecurePrintLimited.Length = 0) Then
                mySecurePrintLimited = COMMON_OFF
            End If
            If mySecurePrintLimited.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                mySecurePrintLimited = COMMON_ON
            Else
                mySecurePrintLimited = COMMON_OFF
            End If
        End Set
    End Property

    Private myCopyGuardEnable As String = ""
    Public Property CopyGuardEnable() As String
        Get
            Return myCopyGuardEnable
        End Get
        Set(ByVal Value As String)
            myCopyGuardEnable = Value
        End Set
    End Property
    ''' <summary>
    ''' Follows the same pattern: reading it turns an empty or Nothing CopyGuardEnable into Off
    ''' before the test.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsCopyGuardEnable() As Boolean
        Get
            If (myCopyGuardEnable Is Nothing OrElse myCopyGuardEnable.Length = 0) Then
                myCopyGuardEnable = COMMON_OFF
            End If
            If myCopyGuardEnable.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myCopyGuardEnable = COMMON_ON
            Else
                myCopyGuardEnable = COMMON_OFF
            End If
        End Set
    End Property

    Private myPasswordCopyEnable As String = ""
    Public Property PasswordCopyEnable() As String
        Get
            Return myPasswordCopyEnable
        End Get
        Set(ByVal Value As String)
            myPasswordCopyEnable = Value
        End Set
    End Property
    ''' <summary>
    ''' Follows the same pattern. Only the exact On text reads as True.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsPasswordCopyEnable() As Boolean
        Get
            If (myPasswordCopyEnable Is Nothing OrElse myPasswordCopyEnable.Length = 0) Then
                myPasswordCopyEnable = COMMON_OFF
            End If
            If myPasswordCopyEnable.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myPasswordCopyEnable = COMMON_ON
            Else
                myPasswordCopyEnable = COMMON_OFF
            End If
        End Set
    End Property

    Private myHddLogEncipherPassword As String = "1234567890ABCEFGHIJK" '      ログ暗号化パスワード 
    Public Property HddLogEncipherPassword() As String
        Get
            Return myHddLogEncipherPassword
        End Get
        Set(ByVal Value As String)
            myHddLogEncipherPassword = Value
        End Set
    End Property
    ''' <summary>
    ''' Starts at Off, unlike the fields above that start empty, so the Boolean view has nothing to
    ''' rewrite on a new instance.
    ''' </summary>
    Private myLogTakingOutPermission As String = COMMON_OFF '      ログ持ち出し許可 
    Public Property LogTakingOutPermission() As String
        Get
            Return myLogTakingOutPermission
        End Get
        Set(ByVal Value As String)
            myLogTakingOutPermission = Value
        End Set
    End Property
    ''' <summary>
    ''' String.IsNullOrEmpty makes the same Nothing-or-empty test as the explicit checks in the
    ''' views above.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsLogTakingOutPermission() As Boolean
        Get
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
    ''' Defaults to Off. The view below still normalises an empty value, in case one is assigned
    ''' through the String property or read from XML.
    ''' </summary>
    Private myFipsModeEnable As String = COMMON_OFF '      FIPSモードアクティベート 
    Public Property FipsModeEnable() As String
        Get
            Return myFipsModeEnable
        End Get
        Set(ByVal Value As String)
            myFipsModeEnable = Value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property IsFipsModeEnable() As Boolean
        Get
            If String.IsNullOrEmpty(myFipsModeEnable) Then
                myFipsModeEnable = COMMON_OFF
            End If
            If myFipsModeEnable.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myFipsModeEnable = COMMON_ON
            Else
                myFipsModeEnable = COMMON_OFF
            End If
        End Set
    End Property
    Private mySendOperatorLog As String = COMMON_OFF '      オペレーションログ送信 
    Public Property SendOperatorLog() As String
        Get
            Return mySendOperatorLog
        End Get
        Set(ByVal Value As String)
            mySendOperatorLog = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter tests Value directly, which behaves the same as comparing it with True.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSendOperatorLog() As Boolean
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
        Set(ByVal Value As Boolean)
            If Value Then
                mySendOperatorLog = COMMON_ON
            Else
                mySendOperatorLog = COMMON_OFF
            End If
        End Set
    End Property
    Private myPkiMode As String = COMMON_OFF '      PKI設定 
    Public Property PkiMode() As String
        Get
            Return myPkiMode
        End Get
        Set(ByVal Value As String)
            myPkiMode = Value
        End Set
    End Property
    ''' <summary>
    ''' Reading this can rewrite PkiMode from empty to Off, which affects a later Equals.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsPkiMode() As Boolean
        Get
            If String.IsNullOrEmpty(myPkiMode) Then
                myPkiMode = COMMON_OFF
            End If
            If myPkiMode.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myPkiMode = COMMON_ON
            Else
                myPkiMode = COMMON_OFF
            End If
        End Set
    End Property


    ''' <summary>
    ''' Defaults to Off, which is neither Type1 nor Type2. IsImageLogSendModeType2 therefore reads
    ''' False until a mode is set.
    ''' </summary>
    Private myImageLogSendMode As String = COMMON_OFF '      イメージログ送信方式 
    Public Const IMAGELOGSENDMODE_TYPE1 As String = "Type1"
    Public Const IMAGELOGSENDMODE_TYPE2 As String = "Type2"

    Public Property ImageLogSendMode() As String
        Get
            Return myImageLogSendMode
        End Get
        Set(ByVal Value As String)
            myImageLogSendMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Read-only. Unlike most views it does not rewrite the field, and calling Equals on the
    ''' constant makes a Nothing field read as False.
    ''' </summary>
    <XmlIgnore()> _
    Public ReadOnly Property IsImageLogSendModeType2() As Boolean
        Get
            If IMAGELOGSENDMODE_TYPE2.Equals(myImageLogSendMode) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
#End Region
End Class
End Namespace
