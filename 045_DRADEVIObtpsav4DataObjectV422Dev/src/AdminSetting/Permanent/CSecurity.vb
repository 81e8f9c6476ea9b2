' Holds the device's permanent security settings as text values and child setting objects, laid
' out for XmlSerializer: each setting is a private field behind a public read/write property.
' Boolean views marked XmlIgnore convert the stored "On"/"Off" or "True"/"False" text without
' adding more serialized members. Copy builds a new instance, assigning strings directly and
' calling Copy on each child object. Equals walks the same nineteen members in the same order and
' stops at the first difference. A new setting therefore needs a field, a property, a Copy line
' and an Equals check, or copies will drop it and comparisons will ignore it.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CSecurity
        ' セキュリティレベル 
        ' 0:セキュリティなし 1:セキュリティ強化 
        Dim mySecurityLevel As String = SecurityLevel_None 
        ' HDDパスワード 

        Dim myHddPassword As String = "" 
        ' HDD上書き消去 0:1回 1:2回 2:3回 
        Dim myHddOverwriteErase As String = CSecurity.HDDOVERWRITEERASE_MODE1
        ' HDD一時データ上書き 

        Dim myHddTemporaryOverwrite As New CHddTemporaryOverwrite() 
        ' 管理者設定レベル 0:管理者設定レベルなし 1:管理者設定レベル1 
        Dim myAdminSettingLevel As String = AdminSettingLevel_None 
        ' パスワード入力けたたせる 0:レベル1 1:レベル1-2 
        Dim myPasswordAgreement As String = CStr(False) 
        ' HDD暗号化 

        Dim myHddEncipher As String = CStr(False) 
        '  個人情報表示 情報処理段階用 
        Dim myPrivateInfoDisplay As String = "" 
        '  通信履歴概要表示 
        Dim myCommunicationHistoryDisplay As String = "" 
        ' ログ管理設定 
        Dim myInspectLog As New CInspectLog() 
        ' ホールド/ＢＯ
        ' ＢＯＸジョブ設定 
        Dim myHoldBoxJob As New CHoldBoxJob() 
        ' SSL証明書 
        Dim mySslCertificate As String = CSecurity.SslCertificate_OFF 

        ' タッチ＆プリント操作許可設定 
        Dim myDeleteTouchAndPrint As New CDeleteTouchAndPrint() 
        ' 認証＆プリント書類削除設定

        Dim myDeleteAuthAndPrint As String = "" 
        '無保存データ印刷設定書類削除設定
        Dim myDeleteBoxDocument As New CDeleteBoxDocument()

        ' Boxの作成権限設定
        ' Value = On/Off
        Dim myBoxCreatePermission As String = ""

        ''' <Summary>
        ''' Box外印刷指定を行うことができるプリンタドライバの年式
        ''' Value = 2014 / 2010(2012も含む)
        ''' </Summary>
        Dim mySecurePrintLimited As String = ""
        ''' <Summary>
        ''' コピーガードの設定
        ''' Value = On / Off
        ''' </Summary>
        Dim myCopyGuardEnable As String = ""
        ''' <Summary>
        ''' パスワードコピーの設定
        ''' Value = On / Off
        ''' </Summary>
        Dim myPasswordCopyEnable As String = ""

        ''' <summary>
        ''' Security level texts. IsSerurityLevelHigh only tests against SecurityLevel_None, so
        ''' SecurityLevel_High or any other stored text counts as high. SecurityLevel_None has the
        ''' same text as AdminSettingLevel_None.
        ''' </summary>
        Public CONST SecurityLevel_None as String = "None"
        Public CONST SecurityLevel_High as String = "High"
        ''' <summary>
        ''' Admin setting level texts stored in AdminSettingLevel. The field starts as
        ''' AdminSettingLevel_None, and no member of this class interprets the level.
        ''' </summary>
        Public CONST AdminSettingLevel_None as String = "None"
        Public CONST AdminSettingLevel_Level1 as String = "Level1"
        Public CONST AdminSettingLevel_Level12 as String = "Level12"
        ''' <summary>
        ''' Texts written by the IsSslCertificate setter. Its getter treats only an exact "On" as
        ''' True, so any other stored text, including an empty one, reads as False.
        ''' </summary>
        Public CONST SslCertificate_ON as String = "On"
        Public CONST SslCertificate_OFF as String = "Off"
		''' <summary>
		''' Mode texts for HddOverwriteErase. The field starts as Mode1, and nothing in this class
		''' checks that a stored value is one of these eight.
		''' </summary>
		Public CONST HDDOVERWRITEERASE_MODE1 as String = "Mode1"
		Public CONST HDDOVERWRITEERASE_MODE2 as String = "Mode2"
		Public CONST HDDOVERWRITEERASE_MODE3 as String = "Mode3"
		Public CONST HDDOVERWRITEERASE_MODE4 as String = "Mode4"
		Public CONST HDDOVERWRITEERASE_MODE5 as String = "Mode5"
		Public CONST HDDOVERWRITEERASE_MODE6 as String = "Mode6"
		Public CONST HDDOVERWRITEERASE_MODE7 as String = "Mode7"
		Public CONST HDDOVERWRITEERASE_MODE8 as String = "Mode8"
        ''' <summary>
        ''' Texts meant for DeleteAuthAndPrint. That field starts empty, and no member here converts
        ''' or validates it.
        ''' </summary>
        Public CONST DELETEAUTHANDPRINT_CONFIRMUSER as String = "ConfirmUser"
        Public CONST DELETEAUTHANDPRINT_ALWAYSDELETE as String = "AlwaysDelete"
        ''' <summary>
        ''' On/Off texts used by the four Boolean wrappers at the end of the class. They match
        ''' SslCertificate_ON/OFF character for character, so a value written through one pair is
        ''' recognised through the other.
        ''' </summary>
        Public CONST COMMON_ON as String = "On"
    	Public CONST COMMON_OFF as String = "Off"

        ''' <exclude/>
        Public Property SecurityLevel() As String
            Get
                ' The raw text behind IsSerurityLevelHigh. It starts as "None", so a new instance
                ' reports a level that is not high.
                Return mySecurityLevel
            End Get
            Set(ByVal Value As String)
                mySecurityLevel = Value
            End Set
        End Property
        ''' <exclude/>
        Public Property HddPassword() As String
            Get
                ' The password is held and compared as plain text. Equals treats it like every
                ' other string member, with a case-sensitive comparison.
                Return myHddPassword
            End Get
            Set(ByVal Value As String)
                myHddPassword = Value
            End Set
        End Property
        ''' <exclude/>
        Public Property HddOverwriteErase() As String
            Get
                ' Holds one of the HDDOVERWRITEERASE_MODEn texts when set through those constants.
                ' The setter accepts any text unchanged.
                Return myHddOverwriteErase
            End Get
            Set(ByVal Value As String)
                myHddOverwriteErase = Value
            End Set
        End Property
        ''' <exclude/>
        Public Property HddTemporaryOverwrite() As CHddTemporaryOverwrite
            Get
                ' Returns the live child object, not a copy, so changes made through the returned
                ' reference alter this instance.
                Return myHddTemporaryOverwrite
            End Get
            Set(ByVal Value As CHddTemporaryOverwrite)
                myHddTemporaryOverwrite = Value
            End Set
        End Property
        ''' <exclude/>
        Public Property AdminSettingLevel() As String
            Get
                Return myAdminSettingLevel
            End Get
            Set(ByVal Value As String)
                myAdminSettingLevel = Value
            End Set
        End Property
        ''' <exclude/>
        Public Property PasswordAgreement() As String
            Get
                ' The raw text behind IsPasswordAgreement. It must stay convertible by CBool, such
                ' as the default "False", or that method raises InvalidCastException.
                Return myPasswordAgreement
            End Get
            Set(ByVal Value As String)
                myPasswordAgreement = Value
            End Set
        End Property
        ''' <exclude/>
        Public Property HddEncipher() As String
            Get
                ' The raw text behind IsHddEncipher. The same CBool rule applies: the default
                ' "False" converts, but an empty string does not.
                Return myHddEncipher
            End Get
            Set(ByVal Value As String)
                myHddEncipher = Value
            End Set
        End Property
        ''' <exclude/>
        Public Property PrivateInfoDisplay() As String
            Get
                Return myPrivateInfoDisplay
            End Get
            Set(ByVal Value As String)
                myPrivateInfoDisplay = Value
            End Set
        End Property
        ''' <exclude/>
        Public Property CommunicationHistoryDisplay() As String
            Get
                Return myCommunicationHistoryDisplay
            End Get
            Set(ByVal Value As String)
                myCommunicationHistoryDisplay = Value
            End Set
        End Property
        ''' <exclude/>
        Public Property InspectLog() As CInspectLog
            Get
                ' Returns the live log settings object. Copy and Equals rely on it being
                ' non-Nothing, because they call its own Copy and Equals.
                Return myInspectLog
            End Get
            Set(ByVal Value As CInspectLog)
                myInspectLog = Value
            End Set
        End Property
        ''' <exclude/>
        Public Property HoldBoxJob() As CHoldBoxJob
            Get
                Return myHoldBoxJob
            End Get
            Set(ByVal Value As CHoldBoxJob)
                myHoldBoxJob = Value
            End Set
        End Property
        ''' <exclude/>
        Public Property SslCertificate() As String
            Get
                ' The raw text behind IsSslCertificate. It starts as "Off".
                Return mySslCertificate
            End Get
            Set(ByVal Value As String)
                mySslCertificate = Value
            End Set
        End Property
        ''' <exclude/>
        Public Property DeleteTouchAndPrint() As CDeleteTouchAndPrint
            Get
                Return myDeleteTouchAndPrint
            End Get
            Set(ByVal Value As CDeleteTouchAndPrint)
                myDeleteTouchAndPrint = Value
            End Set
        End Property
        ''' <exclude/>
        Public Property DeleteAuthAndPrint() As String
            Get
                Return myDeleteAuthAndPrint
            End Get
            Set(ByVal Value As String)
                myDeleteAuthAndPrint = Value
            End Set
        End Property
        Public Property DeleteBoxDocument() As CDeleteBoxDocument
            Get
                ' Returns the live child object. Copy duplicates it through
                ' CDeleteBoxDocument.Copy instead of sharing it.
                Return myDeleteBoxDocument
            End Get
            Set(ByVal Value As CDeleteBoxDocument)
                myDeleteBoxDocument = Value
            End Set
        End Property
        ''' <exclude/>
        Public Property BoxCreatePermission() As String
            Get
                ' Reading IsBoxCreatePermission can replace an empty value here with "Off", so
                ' this getter may return "" before that read and "Off" after it.
                Return myBoxCreatePermission
            End Get
            Set(ByVal Value As String)
                myBoxCreatePermission = Value
            End Set
        End Property
        ''' <exclude/>
        Public Property SecurePrintLimited() As String
            Get
                ' Same starting state and normalising behaviour as BoxCreatePermission, through
                ' IsSecurePrintLimited.
                Return mySecurePrintLimited
            End Get
            Set(ByVal Value As String)
                mySecurePrintLimited = Value
            End Set
        End Property
        ''' <exclude/>
        Public Property CopyGuardEnable() As String
            Get
                ' Same starting state and normalising behaviour as BoxCreatePermission, through
                ' IsCopyGuardEnable.
                Return myCopyGuardEnable
            End Get
            Set(ByVal Value As String)
                myCopyGuardEnable = Value
            End Set
        End Property
        ''' <exclude/>
        Public Property PasswordCopyEnable() As String
            Get
                ' Same starting state and normalising behaviour as BoxCreatePermission, through
                ' IsPasswordCopyEnable.
                Return myPasswordCopyEnable
            End Get
            Set(ByVal Value As String)
                myPasswordCopyEnable = Value
            End Set
        End Property


        ''' <exclude/>
        Public Sub New()

        End Sub

        ''' <exclude/>
        Public Function Copy() As CSecurity
            ' Starts from a fresh instance, so any member not assigned below would keep its
            ' initializer default instead of this object's value.
            Dim ret As New CSecurity()
            With ret
                .SecurityLevel = Me.SecurityLevel
                .HddPassword = Me.HddPassword
                .HddOverwriteErase = Me.HddOverwriteErase
                ' Child objects go through their own Copy so the result does not hold this
                ' instance's child references. Strings are assigned directly because .NET strings
                ' are immutable.
                .HddTemporaryOverwrite = Me.HddTemporaryOverwrite.Copy()
                .AdminSettingLevel = Me.AdminSettingLevel
                .PasswordAgreement = Me.PasswordAgreement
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
            End With
            ' Assigning to the function name sets the return value, which has the same effect here
            ' as Return ret.
            Copy = ret
        End Function

        '===========================================================================
        ' Summary   : 内容を比較する。
        '           : 
        ' Parameters: CSecurity
        ' Returns   : 
        '===========================================================================
        Public Overloads Function Equals(ByVal objInfo As CSecurity) As Boolean

            ' Compares members in declaration order and returns False at the first mismatch.
            ' String members use String.Equals, which is ordinal and case-sensitive, so "on" and
            ' "On" differ. objInfo and every member on this side must be non-Nothing, since their
            ' Equals is called. As an overload rather than an override, it is chosen only for an
            ' argument typed CSecurity; a call through Object keeps reference equality.
            With DirectCast(objInfo, CSecurity)
                If Not Me.SecurityLevel.Equals(.SecurityLevel) Then
                    Return False
                End If
                If Not Me.HddPassword.Equals(.HddPassword) Then
                    Return False
                End If
                If Not Me.HddOverwriteErase.Equals(.HddOverwriteErase) Then
                    Return False
                End If
                ' Child objects are compared through their own Equals, so those types decide what
                ' counts as equal for them.
                If Not Me.HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) Then
                    Return False
                End If
                If Not Me.AdminSettingLevel.Equals(.AdminSettingLevel) Then
                    Return False
                End If
                If Not Me.PasswordAgreement.Equals(.PasswordAgreement) Then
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
            End With

            ' Reached only when all nineteen members matched.
            Return True
        End Function

        ''' <summary>セキュリティレベルが「高」であればTrueを返す。</summary>
        Public Function IsSerurityLevelHigh() As Boolean
            ' Anything other than the exact text "None" counts as high. For example, "High" gives
            ' True, and so do "" and a lower-case "none".
            If CSecurity.SecurityLevel_None.Equals(mySecurityLevel) Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>パスワードの入力を徹底ならばTrueを返す。</summary>
        Public Function IsPasswordAgreement() As Boolean
            ' CBool parses the stored text. The default CStr(False) is "False", so a new instance
            ' returns False. Text that CBool cannot convert, such as "", raises
            ' InvalidCastException.
            Return CBool(myPasswordAgreement)
        End Function

        ''' <exclude/>
        <XmlIgnore()> _
        Public Property IsHddEncipher() As Boolean
            Get
                ' Same CBool conversion as IsPasswordAgreement, so the stored text must stay
                ' convertible.
                Return CBool(myHddEncipher)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr always writes "True" or "False", which the getter reads back without error.
                myHddEncipher = CStr(Value)
            End Set
        End Property

        ''' <exclude/>
        <XmlIgnore()> _
        Public Property IsSslCertificate() As Boolean
            Get
                ' Only the exact text "On" reads as True. "Off", "" or any other value reads as
                ' False.
                If mySslCertificate = CSecurity.SslCertificate_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    ' The setter only ever stores "On" or "Off", whatever text was there before.
                    mySslCertificate = CSecurity.SslCertificate_ON
                Else
                    mySslCertificate = CSecurity.SslCertificate_OFF
                End If

            End Set
        End Property
        ''' <exclude/>
        <XmlIgnore()> _
        Public Property IsBoxCreatePermission() As Boolean
            Get
                ' An empty or Nothing field is normalised to "Off" in the field itself. Merely
                ' reading this property therefore changes what BoxCreatePermission returns and
                ' what Equals compares: a fresh instance holding "" holds "Off" after one read.
                If (myBoxCreatePermission Is Nothing) OrElse myBoxCreatePermission.Length = 0 Then
                    myBoxCreatePermission = CSecurity.COMMON_OFF ' デフォルト設定
                End If
                ' Only an exact "On" returns True. "Off" and any unrecognised text return False
                ' and are left as they are.
                If myBoxCreatePermission.Equals(CSecurity.COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' The setter stores only "On" or "Off", so a value set here never triggers the
                    ' empty-field default.
                    myBoxCreatePermission = CSecurity.COMMON_ON
                Else
                    myBoxCreatePermission = CSecurity.COMMON_OFF
                End If
            End Set
        End Property

        ''' <exclude/>
        <XmlIgnore()> _
        Public Property IsSecurePrintLimited() As Boolean
            Get
                ' Same read-time default as IsBoxCreatePermission: an empty field becomes "Off"
                ' before the comparison.
                If (mySecurePrintLimited Is Nothing) OrElse mySecurePrintLimited.Length = 0 Then
                    mySecurePrintLimited = CSecurity.COMMON_OFF ' デフォルト設定
                End If
                If mySecurePrintLimited.Equals(CSecurity.COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    mySecurePrintLimited = CSecurity.COMMON_ON
                Else
                    mySecurePrintLimited = CSecurity.COMMON_OFF
                End If
            End Set
        End Property
        ''' <exclude/>
        <XmlIgnore()> _
        Public Property IsCopyGuardEnable() As Boolean
            Get
                ' Same read-time default: an empty CopyGuardEnable becomes "Off" in the field when
                ' this getter runs.
                If (myCopyGuardEnable Is Nothing) OrElse myCopyGuardEnable.Length = 0 Then
                    myCopyGuardEnable = CSecurity.COMMON_OFF ' デフォルト設定
                End If
                If myCopyGuardEnable.Equals(CSecurity.COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myCopyGuardEnable = CSecurity.COMMON_ON
                Else
                    myCopyGuardEnable = CSecurity.COMMON_OFF
                End If
            End Set
        End Property
        ''' <exclude/>
        <XmlIgnore()> _
        Public Property IsPasswordCopyEnable() As Boolean
            Get
                ' Same read-time default: an empty PasswordCopyEnable becomes "Off" in the field
                ' when this getter runs.
                If (myPasswordCopyEnable Is Nothing) OrElse myPasswordCopyEnable.Length = 0 Then
                    myPasswordCopyEnable = CSecurity.COMMON_OFF ' デフォルト設定
                End If
                If myPasswordCopyEnable.Equals(CSecurity.COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myPasswordCopyEnable = CSecurity.COMMON_ON
                Else
                    myPasswordCopyEnable = CSecurity.COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
