' Holds the device's security administration settings: mostly string fields, several nested
' Parameter objects, and public constants that list the text values some fields take. The
' constructor gives every field a default. Copy builds a new instance member by member,
' duplicating nested objects through their own Copy. Equals compares the members in the same order
' and stops at the first difference. The Boolean Is... properties are XmlIgnore views that turn
' the stored text into a Boolean and back, so XML carries only the string properties. Several of
' those getters write "Off" back into an empty field, so reading them changes state that Equals
' later compares.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Security
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSecurity

        ' セキュリティレベル
        Private mySecurityLevel As String
        ''' <summary>
        ''' IsSerurityLevelHigh compares against this value alone, so every level other than exactly
        ''' "None" reads as high.
        ''' </summary>
        Public Const SecurityLevel_None As String = "None"
        Public Const SecurityLevel_High As String = "High"

        '' https設定,TLS設定は廃止

        ' HDDパスワード
        Private myHddPassword As String

        ' HDD上書き消去
        Private myHddOverwriteErase As String
        ''' <summary>
        ''' Text values for HddOverwriteErase. The constructor picks Mode1, and nothing in this
        ''' class checks that an assigned value is one of these eight.
        ''' </summary>
        Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"
        Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"
        Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"
        Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"
        Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"
        Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"
        Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"
        Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"

        ' テンポラリーHDD上書き消去
        Private myHddTemporaryOverwrite As Parameter.CHddTemporaryOverwrite

        'HDD全面上書き消去方式の設定
        Private myHddOverwrite As Parameter.CHddOverwrite

        ' 管理者設定ロック
        Private myAdminSettingLevel As String
        ''' <summary>
        ''' Text values for AdminSettingLevel. The default is None, and the setter accepts any
        ''' string without checking it.
        ''' </summary>
        Public Const AdminSettingLevel_None As String = "None"
        Public Const AdminSettingLevel_Level1 As String = "Level1"
        Public Const AdminSettingLevel_Level12 As String = "Level12"

        ' パスワード入力規約
        Private myPasswordAgreement As String

        ''' <summary>
        ''' パスワードの最小文字数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' デフォルト値
        ''' </remarks>
        Private myMinPasswordLength As String

        ' HDD暗号化
        Private myHddEncipher As String

        ' 個人情報表示設定
        Private myPrivateInfoDisplay As String

        ' 通信履歴表示設定
        Private myCommunicationHistoryDisplay As String

        ' 点検ログ
        Private myInspectLog As Parameter.CInspectLog

        ' Holdボックスジョブ
        Private myHoldBoxJob As Parameter.CHoldBoxJob

        ' SSL証明書
        Public Const SslCertificate_ON As String = "On"
        ''' <summary>
        ''' These hold the same text as COMMON_ON and COMMON_OFF. IsSslCertificate reads and writes
        ''' the field through this pair.
        ''' </summary>
        Public Const SslCertificate_OFF As String = "Off"
        Private mySslCertificate As String

        '' タッチアンドプリント削除
        Private myDeleteTouchAndPrint As Parameter.CDeleteTouchAndPrint
        ''' <summary>
        ''' Text values for DeleteAuthAndPrint, a plain string kept apart from the
        ''' CDeleteTouchAndPrint object above. Its constructor default is "", which matches neither
        ''' constant.
        ''' </summary>
        Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"
        Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"
        Private myDeleteAuthAndPrint As String


        ' ボックス文書削除ポリシー
        Private myDeleteBoxDocument As Parameter.CDeleteBoxDocument

        ' Box作成許可
        Private myBoxCreatePermission As String

        ' セキュアプリント印刷制限設定
        Private mySecurePrintLimited As String

        ' コピーガード可否
        Private myCopyGuardEnable As String

        ' とじ込み禁止可否
        Private myPasswordCopyEnable As String

        ' HDDのログデータ暗号化キー
        Private myHddLogEncipherPassword As String

        ' ログ持ちだし許可
        Private myLogTakingOutPermission As String

        ' Fipsモード
        Private myFipsModeEnable As String

        ' 操作ログログ転送設定
        Private mySendOperatorLog As String

        ' PKIモード設定
        Private myPkiMode As String

        ' ジョブログ転送モード設定
        Private myImageLogSendMode As String
        ''' <summary>
        ''' Text values for ImageLogSendMode. The constructor stores "Off", which is neither type,
        ''' so IsImageLogSendModeType2 stays False until "Type2" is assigned.
        ''' </summary>
        Public Const IMAGELOGSENDMODE_TYPE1 As String = "Type1"
        Public Const IMAGELOGSENDMODE_TYPE2 As String = "Type2"

        '''--------------------------------------------------------------
        ''' <summary>
        '''  世代コピー削除間隔
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '''--------------------------------------------------------------
        Private myDeleteGenFormatInterval As String
        ''' <summary>
        ''' Text values for DeleteGenFormatInterval. The constructor stores COMMON_OFF, which is not
        ''' in this list.
        ''' </summary>
        Public Const DeleteGenFormatInterval_Day1 As String = "Day1"
        Public Const DeleteGenFormatInterval_Day2 As String = "Day2"
        Public Const DeleteGenFormatInterval_Day3 As String = "Day3"
        Public Const DeleteGenFormatInterval_Day7 As String = "Day7"
        Public Const DeleteGenFormatInterval_Day30 As String = "Day30"

        ''共通Str定数
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' This pair is used by the Boolean Is... wrappers below. They compare with String.Equals,
        ''' so only the exact casing "On" reads as true, and "on" reads as false.
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

#Region " Public Props"
        ''' <summary>
        ''' Like every setter in this class, it stores the value unchecked, including Nothing. A
        ''' Nothing string field on this instance makes Equals throw a NullReferenceException when
        ''' called on it.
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
        ''' Copy and Equals call Copy and Equals on this nested object without a Nothing check, so
        ''' it must stay non-Nothing. The same holds for the other nested Parameter properties.
        ''' </summary>
        Public Property HddTemporaryOverwrite() As Parameter.CHddTemporaryOverwrite
            Get
                Return myHddTemporaryOverwrite
            End Get
            Set(ByVal value As Parameter.CHddTemporaryOverwrite)
                myHddTemporaryOverwrite = value
            End Set
        End Property

        Public Property HddOverwrite() As Parameter.CHddOverwrite
            Get
                Return myHddOverwrite
            End Get
            Set(ByVal value As Parameter.CHddOverwrite)
                myHddOverwrite = value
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

        ''' <summary>
        ''' The minimum length is kept as text (the default is "8"). No parsing or range check
        ''' happens in this class.
        ''' </summary>
        Public Property MinPasswordLength() As String
            Get
                Return myMinPasswordLength
            End Get
            Set(ByVal value As String)
                myMinPasswordLength = value
            End Set
        End Property

        ''' <summary>
        ''' Raw text behind IsHddEncipher and the input to its CBool conversion. It must stay
        ''' convertible, such as "True" or "False", or reading IsHddEncipher throws.
        ''' </summary>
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

        Public Property InspectLog() As Parameter.CInspectLog
            Get
                Return myInspectLog
            End Get
            Set(ByVal value As Parameter.CInspectLog)
                myInspectLog = value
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

        ''' <summary>
        ''' Raw "On"/"Off" text behind IsSslCertificate. This string is what XML serialization
        ''' writes, because the Boolean view is XmlIgnore.
        ''' </summary>
        Public Property SslCertificate() As String
            Get
                Return mySslCertificate
            End Get
            Set(ByVal value As String)
                mySslCertificate = value
            End Set
        End Property

        Public Property DeleteTouchAndPrint() As Parameter.CDeleteTouchAndPrint
            Get
                Return myDeleteTouchAndPrint
            End Get
            Set(ByVal value As Parameter.CDeleteTouchAndPrint)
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

        Public Property DeleteBoxDocument() As Parameter.CDeleteBoxDocument
            Get
                Return myDeleteBoxDocument
            End Get
            Set(ByVal value As Parameter.CDeleteBoxDocument)
                myDeleteBoxDocument = value
            End Set
        End Property

        ''' <summary>
        ''' The constructor leaves this as "". The first read of IsBoxCreatePermission rewrites an
        ''' empty value to "Off".
        ''' </summary>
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

        Public Property HddLogEncipherPassword() As String
            Get
                Return myHddLogEncipherPassword
            End Get
            Set(ByVal value As String)
                myHddLogEncipherPassword = value
            End Set
        End Property

        Public Property LogTakingOutPermission() As String
            Get
                Return myLogTakingOutPermission
            End Get
            Set(ByVal value As String)
                myLogTakingOutPermission = value
            End Set
        End Property

        Public Property FipsModeEnable() As String
            Get
                Return myFipsModeEnable
            End Get
            Set(ByVal value As String)
                myFipsModeEnable = value
            End Set
        End Property

        Public Property SendOperatorLog() As String
            Get
                Return mySendOperatorLog
            End Get
            Set(ByVal value As String)
                mySendOperatorLog = value
            End Set
        End Property

        Public Property PkiMode() As String
            Get
                Return myPkiMode
            End Get
            Set(ByVal value As String)
                myPkiMode = value
            End Set
        End Property

        ''' <summary>
        ''' IsImageLogSendModeType2 is read-only, so this setter is the only way to change the mode
        ''' through the class.
        ''' </summary>
        Public Property ImageLogSendMode() As String
            Get
                Return myImageLogSendMode
            End Get
            Set(ByVal value As String)
                myImageLogSendMode = value
            End Set
        End Property

        Public Property DeleteGenFormatInterval() As String
            Get
                Return myDeleteGenFormatInterval
            End Get
            Set(ByVal value As String)
                myDeleteGenFormatInterval = value
            End Set
        End Property
#End Region
        '' コンストラクタ
        Public Sub New()
            ' Every string field gets a non-Nothing value and every nested object is created here.
            ' That is what lets Copy and Equals dereference all of them on a fresh instance.
            mySecurityLevel = SecurityLevel_None
            myHddPassword = ""
            myHddOverwriteErase = HDDOVERWRITEERASE_MODE1
            myHddTemporaryOverwrite = New Parameter.CHddTemporaryOverwrite
            myHddOverwrite = New Parameter.CHddOverwrite
            myAdminSettingLevel = AdminSettingLevel_None
            ' CStr(False) stores the text "False". IsPasswordAgreement converts it back with
            ' CBool.
            myPasswordAgreement = CStr(False)
            myMinPasswordLength = "8"
            myHddEncipher = CStr(False)
            myPrivateInfoDisplay = ""
            myCommunicationHistoryDisplay = ""
            myInspectLog = New Parameter.CInspectLog
            myHoldBoxJob = New Parameter.CHoldBoxJob
            ' This assignment goes through the property rather than the field. The effect is the
            ' same, because the setter only assigns.
            SslCertificate = SslCertificate_OFF
            myDeleteTouchAndPrint = New Parameter.CDeleteTouchAndPrint
            myDeleteAuthAndPrint = ""
            myDeleteBoxDocument = New Parameter.CDeleteBoxDocument
            ' BoxCreatePermission, SecurePrintLimited, CopyGuardEnable and PasswordCopyEnable
            ' start empty, and their Is... getters turn "" into "Off" on first read. After such a
            ' read, Equals reports a difference against a fresh instance whose wrappers were never
            ' read.
            myBoxCreatePermission = ""
            mySecurePrintLimited = ""
            myCopyGuardEnable = ""
            myPasswordCopyEnable = ""
            ' A fixed non-empty default. Copy and Equals treat it as ordinary text.
            myHddLogEncipherPassword = "1234567890ABCEFGHIJK"
            ' These three start as literal "Off", the same text as COMMON_OFF. Their getters
            ' therefore have nothing to normalise on a fresh instance.
            myLogTakingOutPermission = "Off"
            myFipsModeEnable = "Off"
            mySendOperatorLog = "Off"
            myPkiMode = COMMON_OFF
            myImageLogSendMode = COMMON_OFF
            ' COMMON_OFF is outside both the DeleteGenFormatInterval Day constants and the
            ' ImageLogSendMode Type constants.
            myDeleteGenFormatInterval = COMMON_OFF
        End Sub

        ''--------------------------------------------------------------    
        '' <summary>
        '' コピーを返す
        '' </summary>
        '' <returns>CSecurity</returns>
        '' <remarks></remarks>
        ''--------------------------------------------------------------    
        Public Function Copy() As CSecurity
            ' The new instance first receives all constructor defaults, then each listed property
            ' is overwritten. A member left off this list keeps its default in the copy rather
            ' than the source's value.
            Dim objNewInfo As New CSecurity
            With objNewInfo
                ' Strings are immutable in .NET, so assigning them leaves nothing mutable shared
                ' between source and copy.
                .SecurityLevel = Me.SecurityLevel
                .HddPassword = Me.HddPassword
                .HddOverwriteErase = Me.HddOverwriteErase
                ' Nested objects are duplicated through their own Copy. A Nothing nested value on
                ' the source raises a NullReferenceException here.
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
            Return objNewInfo
        End Function
        ''--------------------------------------------------------------    
        '' <summary>
        '' 比較
        '' </summary>
        '' <param name="objInfo">比較オブジェクト</param>
        '' <remarks>true:同一 false:異なる</remarks>
        ''--------------------------------------------------------------    
        Public Function Equals(ByVal objInfo As CSecurity) As Boolean
            ' Compares with ordinal, case-sensitive String.Equals and returns False at the first
            ' mismatch. objInfo must not be Nothing. A Nothing field on this instance throws,
            ' while a Nothing field only on objInfo just yields False. For example, SslCertificate
            ' "On" against "on" returns False.
            With objInfo
                If Not Me.SecurityLevel.Equals(.SecurityLevel) Then Return False
                If Not Me.HddPassword.Equals(.HddPassword) Then Return False
                If Not Me.HddOverwriteErase.Equals(.HddOverwriteErase) Then Return False
                ' Nested settings are compared with their own Equals, so how deep the comparison
                ' goes depends on those classes.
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
                If Not Me.DeleteGenFormatInterval.Equals(.DeleteGenFormatInterval) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Returns False only when the level is exactly "None". "High", "", Nothing or any other
        ''' text return True, because "None".Equals(Nothing) is False.
        ''' </summary>
        Public Function IsSerurityLevelHigh() As Boolean
            If SecurityLevel_None.Equals(mySecurityLevel) Then Return False
            Return True
        End Function

        Public Function IsPasswordAgreement() As Boolean
            ' CBool parses the stored text. "False" (the constructor default) gives False and
            ' "True" gives True. Numeric text is true when non-zero. Other text such as "On" or ""
            ' throws an InvalidCastException.
            Return CBool(myPasswordAgreement)
        End Function

        ''' <summary>
        ''' The setter writes CType(Value, String), which is "True" or "False", and the getter's
        ''' CBool reads that back. A round trip through the Boolean always works.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsHddEncipher() As Boolean
            Get
                Return CBool(myHddEncipher)
            End Get
            Set(ByVal Value As Boolean)
                myHddEncipher = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        ''' Any stored text other than exactly "On", including "" or Nothing, reads as False. The
        ''' setter writes only "On" or "Off".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsSslCertificate() As Boolean
            Get
                If (Me.mySslCertificate = SslCertificate_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    Me.mySslCertificate = SslCertificate_ON
                Else
                    Me.mySslCertificate = SslCertificate_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Unlike IsSslCertificate, this getter first replaces Nothing or "" with "Off" in the
        ''' field, so a read changes what Copy and Equals see. The same normalise-then-compare
        ''' pattern repeats in the Is... properties that follow.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsBoxCreatePermission() As Boolean
            Get
                If Me.myBoxCreatePermission Is Nothing OrElse Me.myBoxCreatePermission.Length = 0 Then
                    Me.myBoxCreatePermission = COMMON_OFF
                End If
                If myBoxCreatePermission.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myBoxCreatePermission = COMMON_ON
                Else
                    Me.myBoxCreatePermission = COMMON_OFF
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> Public Property IsSecurePrintLimited() As Boolean
            Get
                If Me.mySecurePrintLimited Is Nothing OrElse Me.mySecurePrintLimited.Length = 0 Then
                    Me.mySecurePrintLimited = COMMON_OFF
                End If
                If Me.mySecurePrintLimited.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.mySecurePrintLimited = COMMON_ON
                Else
                    Me.mySecurePrintLimited = COMMON_OFF
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> Public Property IsCopyGuardEnable() As Boolean
            Get
                If Me.myCopyGuardEnable Is Nothing OrElse Me.myCopyGuardEnable.Length = 0 Then
                    Me.myCopyGuardEnable = COMMON_OFF
                End If
                If Me.myCopyGuardEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myCopyGuardEnable = COMMON_ON
                Else
                    Me.myCopyGuardEnable = COMMON_OFF
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> Public Property IsPasswordCopyEnable() As Boolean
            Get
                If Me.myPasswordCopyEnable Is Nothing OrElse Me.myPasswordCopyEnable.Length = 0 Then
                    Me.myPasswordCopyEnable = COMMON_OFF
                End If
                If Me.myPasswordCopyEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myPasswordCopyEnable = COMMON_ON
                Else
                    Me.myPasswordCopyEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same pattern, written with String.IsNullOrEmpty. The field starts as "Off", so
        ''' normalisation happens only after Nothing or "" has been assigned.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsLogTakingOutPermission() As Boolean
            Get
                If String.IsNullOrEmpty(Me.myLogTakingOutPermission) Then
                    Me.myLogTakingOutPermission = COMMON_OFF
                End If
                If Me.myLogTakingOutPermission.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myLogTakingOutPermission = COMMON_ON
                Else
                    Me.myLogTakingOutPermission = COMMON_OFF
                End If
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> Public Property IsFipsModeEnable() As Boolean
            Get
                If String.IsNullOrEmpty(Me.myFipsModeEnable) Then
                    Me.myFipsModeEnable = COMMON_OFF
                End If
                If Me.myFipsModeEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myFipsModeEnable = COMMON_ON
                Else
                    Me.myFipsModeEnable = COMMON_OFF
                End If
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> Public Property IsSendOperatorLog() As Boolean
            Get
                If String.IsNullOrEmpty(Me.mySendOperatorLog) Then
                    Me.mySendOperatorLog = COMMON_OFF
                End If
                If Me.mySendOperatorLog.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.mySendOperatorLog = COMMON_ON
                Else
                    Me.mySendOperatorLog = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' The constructor stores COMMON_OFF, so this reads as False on a new instance.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsPkiMode() As Boolean
            Get
                If String.IsNullOrEmpty(Me.myPkiMode) Then
                    Me.myPkiMode = COMMON_OFF
                End If
                If Me.myPkiMode.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myPkiMode = COMMON_ON
                Else
                    Me.myPkiMode = COMMON_OFF
                End If
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> Public ReadOnly Property IsImageLogSendModeType2() As Boolean
            Get
                ' True only for exactly "Type2"; "Type1", "Off", "" and Nothing all give False.
                ' Equals is called on the constant, so a Nothing field does not throw here.
                If IMAGELOGSENDMODE_TYPE2.Equals(Me.myImageLogSendMode) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
    End Class
End Namespace
