' Holds the persistent security settings as text properties plus a few nested Parameter objects,
' so that XmlSerializer can write and read them. The constructor gives each of the 28 fields a
' non-Nothing default. Equals relies on that because it calls a method on every property, and Copy
' relies on it because it calls Copy on every nested object. Copy builds a fresh instance and
' moves every value across, and Equals walks the same properties in the same order. The XmlIgnore
' Boolean properties at the end turn On/Off or True/False text into Boolean, and eight of their
' getters rewrite an empty field to Off as they read it.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    Public Class CSecurity

#Region " 定数定義 "
        ' セキュリティレベル
        Public Const SecurityLevel_None As String = "None"
        Public Const SecurityLevel_High As String = "High"

        ' システム管理者設定レベル ※ V5.2 で追加
        Public Const AdminSettingLevel_None As String = "None"
        ''' <summary>
        ''' The constructor starts AdminSettingLevel at AdminSettingLevel_None, and nothing in this
        ''' class checks that a stored value is one of these three.
        ''' </summary>
        Public Const AdminSettingLevel_Level1 As String = "Level1"
        Public Const AdminSettingLevel_Level12 As String = "Level12"

        ' SSLサーバー証明書の発行
        Public Const SslCertificate_ON As String = "On"
        Public Const SslCertificate_OFF As String = "Off"

        'HDDの上書き消去回数
        Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"
        Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"
        Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"
        Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"
        Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"
        Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"
        Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"
        Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"

        'DeleteAuthAndPrint：利用者選択タブの「認証後印刷(保存)を全て実行したら削除する」
        '認証済みユーザー情報削除のタイミングの設定
        Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"
        Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"

        'FIPS140準拠モード・操作画面のログをサーバーへ送信・PKI設定・
        'DeleteGenFormatInterval無効
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        '画像ログの送信タイプ
        Public Const IMAGELOGSENDMODE_TYPE1 As String = "Type1"
        Public Const IMAGELOGSENDMODE_TYPE2 As String = "Type2"

        'バックアップ世代更新機能の更新頻度
        Public Const DeleteGenFormatInterval_Day1 As String = "Day1"
        Public Const DeleteGenFormatInterval_Day2 As String = "Day2"
        Public Const DeleteGenFormatInterval_Day3 As String = "Day3"
        Public Const DeleteGenFormatInterval_Day7 As String = "Day7"
        Public Const DeleteGenFormatInterval_Day30 As String = "Day30"

#End Region

#Region " メンバー "
        ''' <summary>
        ''' Every field is either a string or a Parameter object. Equals calls a method on each one
        ''' and Copy calls Copy on each object, so none of them may be Nothing when those run.
        ''' </summary>
        Private mySecurityLevel As String
        Private myHddPassword As String
        Private myHddOverwriteErase As String
        Private myHddTemporaryOverwrite As Parameter.CHddTemporaryOverwrite
        Private myHddOverwrite As Parameter.CHddOverwrite
        Private myAdminSettingLevel As String
        ''' <summary>
        ''' PasswordAgreement and HddEncipher hold the text form of a Boolean ("True"/"False"), not
        ''' On/Off, because IsPasswordAgreement and IsHddEncipher convert them with CType.
        ''' </summary>
        Private myPasswordAgreement As String
        ''' <summary>
        ''' The length is kept as text, default "8", and Equals compares it as text, so "08" and "8"
        ''' count as different settings.
        ''' </summary>
        Private myMinPasswordLength As String
        Private myHddEncipher As String
        Private myPrivateInfoDisplay As String
        Private myCommunicationHistoryDisplay As String
        Private myInspectLog As Parameter.CInspectLog
        Private myHoldBoxJob As Parameter.CHoldBoxJob
        Private mySslCertificate As String
        Private myDeleteTouchAndPrint As Parameter.CDeleteTouchAndPrint
        Private myDeleteAuthAndPrint As String
        Private myDeleteBoxDocument As Parameter.CDeleteBoxDocument
        Private myBoxCreatePermission As String
        Private mySecurePrintLimited As String
        Private myCopyGuardEnable As String
        Private myPasswordCopyEnable As String
        Private myHddLogEncipherPassword As String
        Private myLogTakingOutPermission As String
        Private myFipsModeEnable As String
        Private mySendOperatorLog As String
        Private myPkiMode As String
        Private myImageLogSendMode As String
        Private myDeleteGenFormatInterval As String
#End Region

#Region " プロパティ "
        ''' <summary>
        ''' XmlSerializer writes public read-write properties such as these. The Is* Boolean views
        ''' below carry XmlIgnore, so each setting appears in the XML only once, as text.
        ''' </summary>
        Public Property SecurityLevel() As String
            Get
                Return mySecurityLevel
            End Get
            Set(ByVal Value As String)
                mySecurityLevel = Value
            End Set
        End Property
        Public Property HddPassword() As String
            Get
                ' Visual Basic identifiers are case-insensitive, so this reads the same field
                ' myHddPassword.
                Return myhddpassword
            End Get
            Set(ByVal Value As String)
                myHddPassword = Value
            End Set
        End Property

        Public Property HddOverwriteErase() As String
            Get
                Return myHddOverwriteErase
            End Get
            Set(ByVal Value As String)
                myHddOverwriteErase = Value
            End Set
        End Property

        Public Property HddTemporaryOverwrite() As Parameter.CHddTemporaryOverwrite
            Get
                Return myHddTemporaryOverwrite
            End Get
            Set(ByVal Value As Parameter.CHddTemporaryOverwrite)
                myHddTemporaryOverwrite = Value
            End Set
        End Property

        Public Property HddOverwrite() As Parameter.CHddOverwrite
            Get
                Return myHddOverwrite
            End Get
            Set(ByVal Value As Parameter.CHddOverwrite)
                myHddOverwrite = Value
            End Set
        End Property

        Public Property AdminSettingLevel() As String
            Get
                Return myAdminSettingLevel
            End Get
            Set(ByVal Value As String)
                myAdminSettingLevel = Value
            End Set
        End Property

        Public Property PasswordAgreement() As String
            Get
                Return myPasswordAgreement
            End Get
            Set(ByVal Value As String)
                myPasswordAgreement = Value
            End Set
        End Property
        Public Property MinPasswordLength() As String
            Get
                Return myMinPasswordLength
            End Get
            Set(ByVal Value As String)
                myMinPasswordLength = Value
            End Set
        End Property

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
            Set(ByVal Value As String)
                myPrivateInfoDisplay = Value
            End Set
        End Property

        Public Property CommunicationHistoryDisplay() As String
            Get
                Return myCommunicationHistoryDisplay
            End Get
            Set(ByVal Value As String)
                myCommunicationHistoryDisplay = Value
            End Set
        End Property

        Public Property InspectLog() As Parameter.CInspectLog
            Get
                Return myInspectLog
            End Get
            Set(ByVal Value As Parameter.CInspectLog)
                myInspectLog = Value
            End Set
        End Property

        Public Property HoldBoxJob() As Parameter.CHoldBoxJob
            Get
                Return myHoldBoxJob
            End Get
            Set(ByVal value As Parameter.CHoldBoxJob)
                myHoldBoxJob = value
            End Set
        End Property
        Public Property SslCertificate() As String
            Get
                Return mySslCertificate
            End Get
            Set(ByVal Value As String)
                mySslCertificate = Value
            End Set
        End Property

        Public Property DeleteTouchAndPrint() As Parameter.CDeleteTouchAndPrint
            Get
                Return myDeleteTouchAndPrint
            End Get
            Set(ByVal Value As Parameter.CDeleteTouchAndPrint)
                myDeleteTouchAndPrint = Value
            End Set
        End Property

        Public Property DeleteAuthAndPrint() As String
            Get
                Return myDeleteAuthAndPrint
            End Get
            Set(ByVal Value As String)
                myDeleteAuthAndPrint = Value
            End Set
        End Property

        Public Property DeleteBoxDocument() As Parameter.CDeleteBoxDocument
            Get
                Return myDeleteBoxDocument
            End Get
            Set(ByVal value As Parameter.CDeleteBoxDocument)
                myDeleteBoxDocument = value
            End Set
        End Property

        Public Property BoxCreatePermission() As String
            Get
                Return myBoxCreatePermission
            End Get
            Set(ByVal Value As String)
                myBoxCreatePermission = Value
            End Set
        End Property

        Public Property SecurePrintLimited() As String
            Get
                Return mySecurePrintLimited
            End Get
            Set(ByVal Value As String)
                mySecurePrintLimited = Value
            End Set
        End Property

        Public Property CopyGuardEnable() As String
            Get
                Return myCopyGuardEnable
            End Get
            Set(ByVal Value As String)
                myCopyGuardEnable = Value
            End Set
        End Property

        Public Property PasswordCopyEnable() As String
            Get
                Return myPasswordCopyEnable
            End Get
            Set(ByVal Value As String)
                myPasswordCopyEnable = Value
            End Set
        End Property
        Public Property HddLogEncipherPassword() As String
            Get
                Return myHddLogEncipherPassword
            End Get
            Set(ByVal Value As String)
                myHddLogEncipherPassword = Value
            End Set
        End Property
        Public Property LogTakingOutPermission() As String
            Get
                Return myLogTakingOutPermission
            End Get
            Set(ByVal Value As String)
                myLogTakingOutPermission = Value
            End Set
        End Property
        Public Property FipsModeEnable() As String
            Get
                Return myFipsModeEnable
            End Get
            Set(ByVal Value As String)
                myFipsModeEnable = Value
            End Set
        End Property

        Public Property SendOperatorLog() As String
            Get
                Return mySendOperatorLog
            End Get
            Set(ByVal Value As String)
                mySendOperatorLog = Value
            End Set
        End Property

        Public Property PkiMode() As String
            Get
                Return myPkiMode
            End Get
            Set(ByVal Value As String)
                myPkiMode = Value
            End Set
        End Property

        Public Property ImageLogSendMode() As String
            Get
                Return myImageLogSendMode
            End Get
            Set(ByVal Value As String)
                myImageLogSendMode = Value
            End Set
        End Property

        Public Property DeleteGenFormatInterval() As String
            Get
                Return myDeleteGenFormatInterval
            End Get
            Set(ByVal Value As String)
                myDeleteGenFormatInterval = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Starts every field at a non-Nothing value, which Copy and Equals need. The On/Off flags
        ''' start at Off, and four of the older flags start empty; their getters later turn the
        ''' empty text into Off.
        ''' </summary>
        Sub New()
            Me.SecurityLevel = SecurityLevel_None
            Me.myHddPassword = ""
            Me.myHddOverwriteErase = HDDOVERWRITEERASE_MODE1
            Me.myHddTemporaryOverwrite = New Parameter.CHddTemporaryOverwrite
            Me.myHddOverwrite = New Parameter.CHddOverwrite
            Me.AdminSettingLevel = AdminSettingLevel_None
            ' The Boolean False is converted implicitly to the string "False", which is the form
            ' IsPasswordAgreement converts back with CType. HddEncipher below gets the same
            ' treatment.
            Me.PasswordAgreement = False
            Me.MinPasswordLength = "8"
            Me.HddEncipher = False
            Me.PrivateInfoDisplay = ""
            Me.CommunicationHistoryDisplay = ""
            Me.InspectLog = New Parameter.CInspectLog
            Me.HoldBoxJob = New Parameter.CHoldBoxJob
            Me.SslCertificate = SslCertificate_OFF
            Me.DeleteTouchAndPrint = New Parameter.CDeleteTouchAndPrint
            ' Assigning the field directly has the same effect as going through the property,
            ' because the setter only stores the value.
            Me.myDeleteAuthAndPrint = ""
            Me.myDeleteBoxDocument = New Parameter.CDeleteBoxDocument
            ' These four start empty rather than at Off. The first read of each Is* property
            ' writes COMMON_OFF into its field.
            Me.BoxCreatePermission = ""
            Me.SecurePrintLimited = ""
            Me.CopyGuardEnable = ""
            Me.PasswordCopyEnable = ""
            Me.HddLogEncipherPassword = "1234567890ABCEFGHIJK"
            Me.LogTakingOutPermission = COMMON_OFF
            Me.FipsModeEnable = COMMON_OFF
            Me.SendOperatorLog = COMMON_OFF
            Me.PkiMode = COMMON_OFF
            ' COMMON_OFF is neither Type1 nor Type2, so IsImageLogSendModeType2 returns False for
            ' a new instance.
            Me.ImageLogSendMode = COMMON_OFF
            Me.DeleteGenFormatInterval = COMMON_OFF
        End Sub

        ''' <summary>
        ''' The new instance is built by the constructor first, then every one of the 28 properties
        ''' is overwritten. Strings are assigned as they are, and each nested Parameter object is
        ''' replaced by the result of its own Copy rather than sharing this instance's reference. A
        ''' nested object that is Nothing here raises NullReferenceException.
        ''' </summary>
        Function Copy() As CSecurity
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
        ''' Compares the properties in the same order as Copy and returns False at the first
        ''' mismatch. String properties use String.Equals, which is ordinal and case-sensitive, so
        ''' "On" against "on" returns False. Nested objects use their own Equals. A Nothing
        ''' argument, or a Nothing property on this side, raises NullReferenceException, while a
        ''' Nothing property on the other side only compares unequal.
        ''' </summary>
        Function Equals(ByVal objInfo As CSecurity) As Boolean
            With objInfo

                If Not Me.SecurityLevel.Equals(.SecurityLevel) Then
                    Return (False)
                End If
                If Not Me.HddPassword.Equals(.HddPassword) Then
                    Return (False)
                End If
                If Not Me.HddOverwriteErase.Equals(.HddOverwriteErase) Then
                    Return (False)
                End If
                If Not Me.HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) Then
                    Return (False)
                End If
                If Not Me.HddOverwrite.Equals(.HddOverwrite) Then
                    Return (False)
                End If
                If Not Me.AdminSettingLevel.Equals(.AdminSettingLevel) Then
                    Return (False)
                End If
                If Not Me.PasswordAgreement.Equals(.PasswordAgreement) Then
                    Return (False)
                End If
                If Not Me.MinPasswordLength.Equals(.MinPasswordLength) Then
                    Return (False)
                End If
                If Not Me.HddEncipher.Equals(.HddEncipher) Then
                    Return (False)
                End If
                If Not Me.PrivateInfoDisplay.Equals(.PrivateInfoDisplay) Then
                    Return (False)
                End If
                If Not Me.CommunicationHistoryDisplay.Equals(.CommunicationHistoryDisplay) Then
                    Return (False)
                End If
                If Not Me.InspectLog.Equals(.InspectLog) Then
                    Return (False)
                End If
                If Not Me.HoldBoxJob.Equals(.HoldBoxJob) Then
                    Return (False)
                End If
                If Not Me.SslCertificate.Equals(.SslCertificate) Then
                    Return (False)
                End If
                If Not Me.DeleteTouchAndPrint.Equals(.DeleteTouchAndPrint) Then
                    Return (False)
                End If
                If Not Me.DeleteAuthAndPrint.Equals(.DeleteAuthAndPrint) Then
                    Return (False)
                End If
                If Not Me.DeleteBoxDocument.Equals(.DeleteBoxDocument) Then
                    Return (False)
                End If

                If Not Me.BoxCreatePermission.Equals(.BoxCreatePermission) Then
                    Return (False)
                End If
                If Not Me.SecurePrintLimited.Equals(.SecurePrintLimited) Then
                    Return (False)
                End If
                If Not Me.CopyGuardEnable.Equals(.CopyGuardEnable) Then
                    Return (False)
                End If
                If Not Me.PasswordCopyEnable.Equals(.PasswordCopyEnable) Then
                    Return (False)
                End If
                If Not Me.HddLogEncipherPassword.Equals(.HddLogEncipherPassword) Then
                    Return (False)
                End If
                If Not Me.LogTakingOutPermission.Equals(.LogTakingOutPermission) Then
                    Return (False)
                End If
                If Not Me.FipsModeEnable.Equals(.FipsModeEnable) Then
                    Return (False)
                End If
                If Not Me.SendOperatorLog.Equals(.SendOperatorLog) Then
                    Return (False)
                End If
                If Not Me.PkiMode.Equals(.PkiMode) Then
                    Return (False)
                End If
                If Not Me.ImageLogSendMode.Equals(.ImageLogSendMode) Then
                    Return (False)
                End If
                If Not Me.DeleteGenFormatInterval.Equals(.DeleteGenFormatInterval) Then
                    Return (False)
                End If
            End With
            ' Reached only when all 28 comparisons above have matched.
            Return (True)

        End Function

        ''' <summary>
        ''' For example, "None" gives False, while "High", "" and Nothing all give True. With
        ''' Nothing, "None".Equals(Nothing) is False, so the Else branch runs.
        ''' </summary>
        Public Function IsSerurityLevelHigh() As Boolean
            If Me.SecurityLevel_None.Equals(Me.mySecurityLevel) Then
                Return (False)
            Else
                Return (True)
            End If
        End Function

        ''' <summary>
        ''' CType from String to Boolean accepts "True"/"False" in any case, and numeric text, where
        ''' any non-zero number is True. Other text, including "On" or "", raises
        ''' InvalidCastException. This is a function rather than a property, so XmlSerializer does
        ''' not see it.
        ''' </summary>
        Public Function IsPasswordAgreement() As Boolean
            Return CType(Me.PasswordAgreement, Boolean)
        End Function
        ''' <summary>
        ''' The getter uses the same String-to-Boolean conversion as IsPasswordAgreement. The setter
        ''' writes "True" or "False", so a value set here reads back unchanged.
        ''' </summary>
        <XmlIgnore()> Public Property IsHddEncipher() As Boolean
            Get
                Return CType(Me.HddEncipher, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.HddEncipher = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        ''' This getter does not normalise the field: Nothing, empty or "on" all read as False, and
        ''' the field is left as it was.
        ''' </summary>
        <XmlIgnore()> Public Property IsSslCertificate() As Boolean
            Get
                If (Me.mySslCertificate = SslCertificate_ON) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal Value As Boolean)
                If (Value = True) Then
                    Me.mySslCertificate = SslCertificate_ON
                Else
                    Me.mySslCertificate = SslCertificate_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' The getter writes COMMON_OFF into the field when it is Nothing or empty, so reading
        ''' changes state. For example, a fresh instance holds "", and after one read it holds
        ''' "Off". Equals against another fresh instance then returns False. Any other text that is
        ''' not exactly "On" reads as False and is left in place.
        ''' </summary>
        <XmlIgnore()> Public Property IsBoxCreatePermission() As Boolean
            Get
                If (Me.myBoxCreatePermission Is Nothing _
                        OrElse Me.myBoxCreatePermission.Length = 0) Then
                    Me.myBoxCreatePermission = COMMON_OFF
                End If

                If (Me.myBoxCreatePermission.Equals(COMMON_ON)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal Value As Boolean)
                If (Value = True) Then
                    Me.myBoxCreatePermission = COMMON_ON
                Else
                    Me.myBoxCreatePermission = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Uses the same read-time rewrite of an empty field to Off as IsBoxCreatePermission.
        ''' </summary>
        <XmlIgnore()> Public Property IsSecurePrintLimited() As Boolean
            Get
                If (Me.mySecurePrintLimited Is Nothing _
                        OrElse Me.mySecurePrintLimited.Length = 0) Then
                    Me.mySecurePrintLimited = COMMON_OFF
                End If

                If (Me.mySecurePrintLimited.Equals(COMMON_ON)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal Value As Boolean)
                If (Value = True) Then
                    Me.mySecurePrintLimited = COMMON_ON
                Else
                    Me.mySecurePrintLimited = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Uses the same read-time rewrite of an empty field to Off as IsBoxCreatePermission.
        ''' </summary>
        <XmlIgnore()> Public Property IsCopyGuardEnable() As Boolean
            Get
                If (Me.myCopyGuardEnable Is Nothing _
                        OrElse Me.myCopyGuardEnable.Length = 0) Then
                    Me.myCopyGuardEnable = COMMON_OFF
                End If

                If (Me.myCopyGuardEnable.Equals(COMMON_ON)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal Value As Boolean)
                If (Value = True) Then
                    Me.myCopyGuardEnable = COMMON_ON
                Else
                    Me.myCopyGuardEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Uses the same read-time rewrite of an empty field to Off as IsBoxCreatePermission.
        ''' </summary>
        <XmlIgnore()> Public Property IsPasswordCopyEnable() As Boolean
            Get
                If (Me.myPasswordCopyEnable Is Nothing _
                        OrElse Me.myPasswordCopyEnable.Length = 0) Then
                    Me.myPasswordCopyEnable = COMMON_OFF
                End If

                If (Me.myPasswordCopyEnable.Equals(COMMON_ON)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal Value As Boolean)
                If (Value = True) Then
                    Me.myPasswordCopyEnable = COMMON_ON
                Else
                    Me.myPasswordCopyEnable = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' String.IsNullOrEmpty is the same Nothing-or-empty test as above. The constructor already
        ''' stores Off here, so the rewrite only applies after the field is set to Nothing or "".
        ''' </summary>
        <XmlIgnore()> Public Property IsLogTakingOutPermission() As Boolean
            Get
                If (String.IsNullOrEmpty(Me.myLogTakingOutPermission)) Then
                    Me.myLogTakingOutPermission = COMMON_OFF
                End If

                If (Me.myLogTakingOutPermission.Equals(COMMON_ON)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal Value As Boolean)
                If (Value = True) Then
                    Me.myLogTakingOutPermission = COMMON_ON
                Else
                    Me.myLogTakingOutPermission = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Uses the same read-time rewrite of an empty field to Off as IsLogTakingOutPermission.
        ''' </summary>
        <XmlIgnore()> Public Property IsFipsModeEnable() As Boolean
            Get
                If (String.IsNullOrEmpty(Me.myFipsModeEnable)) Then
                    Me.myFipsModeEnable = COMMON_OFF
                End If

                If (Me.myFipsModeEnable.Equals(COMMON_ON)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal Value As Boolean)
                If (Value = True) Then
                    Me.myFipsModeEnable = COMMON_ON
                Else
                    Me.myFipsModeEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Uses the same read-time rewrite of an empty field to Off as IsLogTakingOutPermission.
        ''' </summary>
        <XmlIgnore()> Public Property IsSendOperatorLog() As Boolean
            Get
                If (String.IsNullOrEmpty(Me.mySendOperatorLog)) Then
                    Me.mySendOperatorLog = COMMON_OFF
                End If

                If (Me.mySendOperatorLog.Equals(COMMON_ON)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal Value As Boolean)
                If (Value = True) Then
                    Me.mySendOperatorLog = COMMON_ON
                Else
                    Me.mySendOperatorLog = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Uses the same read-time rewrite of an empty field to Off as IsLogTakingOutPermission.
        ''' </summary>
        <XmlIgnore()> Public Property IsPkiMode() As Boolean
            Get
                If (String.IsNullOrEmpty(Me.myPkiMode)) Then
                    Me.myPkiMode = COMMON_OFF
                End If

                If (Me.myPkiMode.Equals(COMMON_ON)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal Value As Boolean)
                If (Value = True) Then
                    Me.myPkiMode = COMMON_ON
                Else
                    Me.myPkiMode = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> Public ReadOnly Property IsImageLogSendModeType2() As Boolean
            Get
                ' The constant is on the left, so a Nothing field gives False instead of an
                ' exception. Type1, Off and "" also give False.
                If (Me.IMAGELOGSENDMODE_TYPE2.Equals(Me.myImageLogSendMode)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
        End Property

    End Class
End Namespace
