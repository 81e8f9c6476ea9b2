' Holds a device's permanent security settings, mostly as string fields, with nested setting
' objects for groups such as HDD overwrite, inspection log, hold-box jobs and box documents. New
' gives all 29 fields a starting value: one of the string constants, an empty string, a fixed text
' or a newly built nested object. Copy builds a fresh instance and fills it from this one, taking
' each nested object through its own Copy. Equals compares every field in declaration order and
' stops at the first difference. The XmlIgnore properties at the end give Boolean views of several
' string fields, and most of them map True and False to the "On" and "Off" constants.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Each constant group below lists the strings a matching property is expected to hold. No
    ''' setter checks an assigned value against them, so any string, including Nothing, can be
    ''' stored and is carried unchanged through Copy and Equals.
    ''' </summary>
    Public Class CSecurity
        ''' <summary>
        ''' CSecurity.SecurityLevel定数(None)
        ''' </summary>
        Public Const SecurityLevel_None As String = "None"
        ''' <summary>
        ''' CSecurity.SecurityLevel定数(High)
        ''' </summary>
        Public Const SecurityLevel_High As String = "High"

        ''' <summary>
        ''' CSecurity.AdminSettingLevel定数(None)
        ''' </summary>
        Public Const AdminSettingLevel_None As String = "None"
        ''' <summary>
        ''' CSecurity.AdminSettingLevel定数(Level1)
        ''' </summary>
        Public Const AdminSettingLevel_Level1 As String = "Level1"
        ''' <summary>
        ''' CSecurity.AdminSettingLevel定数(Level12)
        ''' </summary>
        Public Const AdminSettingLevel_Level12 As String = "Level12"

        ''' <summary>
        ''' CSecurity.SslCertificate定数(On)
        ''' </summary>
        Public Const SslCertificate_ON As String = "On"
        ''' <summary>
        ''' CSecurity.SslCertificate定数(Off)
        ''' </summary>
        Public Const SslCertificate_OFF As String = "Off"

        'HddOverwriteEraseのパラメータ
        Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"
        ''' <summary>
        ''' Mode1 to Mode8 are the HddOverwriteErase values; New starts the setting at Mode1, and
        ''' nothing in this class reads the mode back.
        ''' </summary>
        Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"
        Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"
        Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"
        Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"
        Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"
        Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"
        Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"

        ''' <summary>
        ''' CSecurity.DeleteAuthAndPrint定数(Confirm User)
        ''' </summary>
        Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"
        ''' <summary>
        ''' CSecurity.DeleteAuthAndPrint定数(AlwaysDelete)
        ''' </summary>
        Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"

        ''' <summary>
        ''' [共通]ON
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' [共通]OFF
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' CSecurity.ImageLogSendMode定数(Type1)
        ''' </summary>
        Public Const IMAGELOGSENDMODE_TYPE1 As String = "Type1"
        ''' <summary>
        ''' CSecurity.ImageLogSendMode定数(Type2)
        ''' </summary>
        Public Const IMAGELOGSENDMODE_TYPE2 As String = "Type2"

#Region "CSecurity.DeleteGenFormatIntervalプロパティのパラメータ"
        'CSecurity.DeleteGenFormatIntervalは文字列でデータを保持する

        ''' <summary>
        ''' [CSecurity.DeleteGenFormatIntervalプロパティのパラメータ]Day1
        ''' </summary>
        Public Const DeleteGenFormatInterval_Day1 As String = "Day1"
        ''' <summary>
        ''' [CSecurity.DeleteGenFormatIntervalプロパティのパラメータ]Day2
        ''' </summary>
        Public Const DeleteGenFormatInterval_Day2 As String = "Day2"
        ''' <summary>
        ''' [CSecurity.DeleteGenFormatIntervalプロパティのパラメータ]Day3
        ''' </summary>
        Public Const DeleteGenFormatInterval_Day3 As String = "Day3"
        ''' <summary>
        ''' [CSecurity.DeleteGenFormatIntervalプロパティのパラメータ]Day7
        ''' </summary>
        Public Const DeleteGenFormatInterval_Day7 As String = "Day7"
        ''' <summary>
        ''' [CSecurity.DeleteGenFormatIntervalプロパティのパラメータ]Day30
        ''' </summary>
        Public Const DeleteGenFormatInterval_Day30 As String = "Day30"
#End Region 'CSecurity.DeleteGenFormatIntervalプロパティのパラメータ

        ''' <summary>
        ''' Every setting sits in a private field behind a plain property. String fields hold text
        ''' such as the constants above rather than typed values, and the XmlIgnore properties at
        ''' the end convert several of them to Boolean.
        ''' </summary>
        Private mySecurityLevel As String
        Private myHddPassword As String
        Private myHddOverwriteErase As String
        ''' <summary>
        ''' Nested setting objects like this one are created in New and replaced wholesale by their
        ''' setters; Copy and Equals hand them to the nested type's own Copy and Equals.
        ''' </summary>
        Private myHddTemporaryOverwrite As CHddTemporaryOverwrite
        Private myHddOverwrite As CHddOverwrite
        Private myAdminSettingLevel As String
        ''' <summary>
        ''' Although typed String, this field receives the Boolean False in New, which Visual
        ''' Basic's implicit conversion stores as the text "False"; IsPasswordAgreement turns it
        ''' back with CBool.
        ''' </summary>
        Private myPasswordAgreement As String
        ''' <summary>
        ''' Kept as text: the default "8" is never parsed here, so a non-numeric value is stored and
        ''' compared like any other string.
        ''' </summary>
        Private myMinPasswordLength As String
        ''' <summary>
        ''' Written both by HddEncipher with any string and by IsHddEncipher with a Boolean, which
        ''' is stored as "True" or "False".
        ''' </summary>
        Private myHddEncipher As String
        Private myPrivateInfoDisplay As String
        Private myCommunicationHistoryDisplay As String
        Private myInspectLog As CInspectLog
        Private myHoldBoxJob As CHoldBoxJob
        Private mySslCertificate As String
        Private myDeleteTouchAndPrint As CDeleteTouchAndPrint
        ''' <summary>
        ''' Meant to hold ConfirmUser or AlwaysDelete, but New sets it to an empty string, which is
        ''' neither.
        ''' </summary>
        Private myDeleteAuthAndPrint As String
        Private myDeleteBoxDocument As CDeleteBoxDocument
        Private myBoxCreatePermission As String
        Private mySecurePrintLimited As String
        Private myCopyGuardEnable As String
        Private myPasswordCopyEnable As String
        ''' <summary>
        ''' Starts as a fixed non-empty string assigned in New, whereas HddPassword starts empty.
        ''' </summary>
        Private myHddLogEncipherPassword As String
        Private myLogTakingOutPermission As String
        Private myFipsModeEnable As String
        Private mySendOperatorLog As String
        Private myPkiMode As String
        ''' <summary>
        ''' New sets this to "Off", which is neither Type1 nor Type2, so IsImageLogSendModeType2
        ''' reads False until one of those values is assigned.
        ''' </summary>
        Private myImageLogSendMode As String
        ''' <summary>
        ''' Holds one of the Day constants as text when set, but New starts it at "Off", which is
        ''' none of them.
        ''' </summary>
        Private myDeleteGenFormatInterval As String
        Private mySimpleSecurityEnable As String

        ''' <summary>
        ''' Read by IsSerurityLevelHigh, which treats every value other than exactly "None" as high.
        ''' </summary>
        Public Property SecurityLevel As String
            Set(ByVal value As String)
                mySecurityLevel = value
            End Set
            Get
                Return mySecurityLevel
            End Get
        End Property
        Public Property HddPassword As String
            Set(ByVal value As String)
                myHddPassword = value
            End Set
            Get
                Return myHddPassword
            End Get
        End Property
        Public Property HddOverwriteErase As String
            Set(ByVal value As String)
                myHddOverwriteErase = value
            End Set
            Get
                Return myHddOverwriteErase
            End Get
        End Property
        Public Property HddTemporaryOverwrite As CHddTemporaryOverwrite
            Set(ByVal value As CHddTemporaryOverwrite)
                myHddTemporaryOverwrite = value
            End Set
            Get
                Return myHddTemporaryOverwrite
            End Get
        End Property
        Public Property HddOverwrite As CHddOverwrite
            Set(ByVal value As CHddOverwrite)
                myHddOverwrite = value
            End Set
            Get
                Return myHddOverwrite
            End Get
        End Property
        Public Property AdminSettingLevel As String
            Set(ByVal value As String)
                myAdminSettingLevel = value
            End Set
            Get
                Return myAdminSettingLevel
            End Get
        End Property
        ''' <summary>
        ''' Must hold text that CBool accepts, such as "True", "False" or a number, before
        ''' IsPasswordAgreement is called.
        ''' </summary>
        Public Property PasswordAgreement As String
            Set(ByVal value As String)
                myPasswordAgreement = value
            End Set
            Get
                Return myPasswordAgreement
            End Get
        End Property
        Public Property MinPasswordLength As String
            Set(ByVal value As String)
                myMinPasswordLength = value
            End Set
            Get
                Return myMinPasswordLength
            End Get
        End Property
        Public Property HddEncipher As String
            Set(ByVal value As String)
                myHddEncipher = value
            End Set
            Get
                Return myHddEncipher
            End Get
        End Property
        Public Property PrivateInfoDisplay As String
            Set(ByVal value As String)
                myPrivateInfoDisplay = value
            End Set
            Get
                Return myPrivateInfoDisplay
            End Get
        End Property
        Public Property CommunicationHistoryDisplay As String
            Set(ByVal value As String)
                myCommunicationHistoryDisplay = value
            End Set
            Get
                Return myCommunicationHistoryDisplay
            End Get
        End Property
        Public Property InspectLog As CInspectLog
            Set(ByVal value As CInspectLog)
                myInspectLog = value
            End Set
            Get
                Return myInspectLog
            End Get
        End Property
        Public Property HoldBoxJob As CHoldBoxJob
            Set(ByVal value As CHoldBoxJob)
                myHoldBoxJob = value
            End Set
            Get
                Return myHoldBoxJob
            End Get
        End Property
        ''' <summary>
        ''' Shares its field with IsSslCertificate, which reads True only when this text equals
        ''' SslCertificate_ON.
        ''' </summary>
        Public Property SslCertificate As String
            Set(ByVal value As String)
                mySslCertificate = value
            End Set
            Get
                Return mySslCertificate
            End Get
        End Property
        Public Property DeleteTouchAndPrint As CDeleteTouchAndPrint
            Set(ByVal value As CDeleteTouchAndPrint)
                myDeleteTouchAndPrint = value
            End Set
            Get
                Return myDeleteTouchAndPrint
            End Get
        End Property
        Public Property DeleteAuthAndPrint As String
            Set(ByVal value As String)
                myDeleteAuthAndPrint = value
            End Set
            Get
                Return myDeleteAuthAndPrint
            End Get
        End Property
        Public Property DeleteBoxDocument As CDeleteBoxDocument
            Set(ByVal value As CDeleteBoxDocument)
                myDeleteBoxDocument = value
            End Set
            Get
                Return myDeleteBoxDocument
            End Get
        End Property
        ''' <summary>
        ''' Starts empty in New; the first read of IsBoxCreatePermission replaces that empty value
        ''' with "Off".
        ''' </summary>
        Public Property BoxCreatePermission As String
            Set(ByVal value As String)
                myBoxCreatePermission = value
            End Set
            Get
                Return myBoxCreatePermission
            End Get
        End Property
        Public Property SecurePrintLimited As String
            Set(ByVal value As String)
                mySecurePrintLimited = value
            End Set
            Get
                Return mySecurePrintLimited
            End Get
        End Property
        Public Property CopyGuardEnable As String
            Set(ByVal value As String)
                myCopyGuardEnable = value
            End Set
            Get
                Return myCopyGuardEnable
            End Get
        End Property
        Public Property PasswordCopyEnable As String
            Set(ByVal value As String)
                myPasswordCopyEnable = value
            End Set
            Get
                Return myPasswordCopyEnable
            End Get
        End Property
        Public Property HddLogEncipherPassword As String
            Set(ByVal value As String)
                myHddLogEncipherPassword = value
            End Set
            Get
                Return myHddLogEncipherPassword
            End Get
        End Property
        Public Property LogTakingOutPermission As String
            Set(ByVal value As String)
                myLogTakingOutPermission = value
            End Set
            Get
                Return myLogTakingOutPermission
            End Get
        End Property
        Public Property FipsModeEnable As String
            Set(ByVal value As String)
                myFipsModeEnable = value
            End Set
            Get
                Return myFipsModeEnable
            End Get
        End Property
        Public Property SendOperatorLog As String
            Set(value As String)
                mySendOperatorLog = value
            End Set
            Get
                Return mySendOperatorLog
            End Get
        End Property
        Public Property PkiMode As String
            Set(value As String)
                myPkiMode = value
            End Set
            Get
                Return myPkiMode
            End Get
        End Property
        ''' <summary>
        ''' This plain text property is the only writer for the field; IsImageLogSendModeType2 reads
        ''' it but has no setter of its own.
        ''' </summary>
        Public Property ImageLogSendMode As String
            Set(value As String)
                myImageLogSendMode = value
            End Set
            Get
                Return myImageLogSendMode
            End Get
        End Property
        ''' <summary>
        ''' No member converts this text, so the Day constants are only a convention for callers.
        ''' </summary>
        Public Property DeleteGenFormatInterval As String
            Set(value As String)
                myDeleteGenFormatInterval = value
            End Set
            Get
                Return myDeleteGenFormatInterval
            End Get
        End Property
        Public Property SimpleSecurityEnable As String
            Set(value As String)
                mySimpleSecurityEnable = value
            End Set
            Get
                Return mySimpleSecurityEnable
            End Get
        End Property

        ''' <summary>
        ''' Gives all 29 fields a starting value so that none is Nothing, which Copy and Equals
        ''' depend on because they call Copy or Equals on each property value.
        ''' </summary>
        Public Sub New()
            mySecurityLevel = SecurityLevel_None
            myHddPassword = ""
            myHddOverwriteErase = HDDOVERWRITEERASE_MODE1
            myHddTemporaryOverwrite = New CHddTemporaryOverwrite()
            myHddOverwrite = New CHddOverwrite()
            myAdminSettingLevel = AdminSettingLevel_None
            ' Boolean False converts implicitly to the string "False" here; the same happens for
            ' myHddEncipher just below.
            myPasswordAgreement = False
            myMinPasswordLength = "8"
            myHddEncipher = False
            myPrivateInfoDisplay = ""
            myCommunicationHistoryDisplay = ""
            myInspectLog = New CInspectLog()
            myHoldBoxJob = New CHoldBoxJob()
            ' Goes through the SslCertificate property rather than the field; the setter only
            ' stores the value, so the effect is the same.
            SslCertificate = SslCertificate_OFF
            myDeleteTouchAndPrint = New CDeleteTouchAndPrint()
            myDeleteAuthAndPrint = ""
            myDeleteBoxDocument = New CDeleteBoxDocument()
            ' These four switch fields start empty rather than "Off"; their Is* getters rewrite
            ' the empty text to "Off" the first time they are read.
            myBoxCreatePermission = ""
            mySecurePrintLimited = ""
            myCopyGuardEnable = ""
            myPasswordCopyEnable = ""
            myHddLogEncipherPassword = "1234567890ABCEFGHIJK"
            ' From here on each field starts at "Off", so wherever an Is* view exists it reads
            ' False for a new instance without rewriting anything.
            myLogTakingOutPermission = COMMON_OFF
            myFipsModeEnable = COMMON_OFF
            mySendOperatorLog = COMMON_OFF
            myPkiMode = COMMON_OFF
            myImageLogSendMode = COMMON_OFF
            myDeleteGenFormatInterval = COMMON_OFF
            mySimpleSecurityEnable = COMMON_OFF
        End Sub

#Region "Copy"
        ''' <summary>
        ''' CSecurityクラスのディープコピーを作成
        ''' </summary>
        ''' <returns>作成されたクラス</returns>
        Public Function Copy() As CSecurity
            ' New already fills tgt with default nested objects. Each is then replaced by the
            ' result of this instance's nested Copy, while strings are assigned directly, which is
            ' enough because .NET strings cannot be changed in place.
            Dim tgt As New CSecurity()
            With tgt
                .SecurityLevel = Me.SecurityLevel
                .HddPassword = Me.HddPassword
                .HddOverwriteErase = Me.HddOverwriteErase
                ' Calls Copy on the nested value, so a nested property set to Nothing on this
                ' instance stops the copy with a NullReferenceException.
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
                .FipsModeEnable = Me.FipsModeEnable
                .SendOperatorLog = Me.SendOperatorLog
                .PkiMode = Me.PkiMode
                .ImageLogSendMode = Me.ImageLogSendMode
                .DeleteGenFormatInterval = Me.DeleteGenFormatInterval
                .SimpleSecurityEnable = Me.SimpleSecurityEnable
            End With
            Return tgt
        End Function
#End Region ' Copy

#Region "Equals"
        ''' <summary>
        ''' Overloads rather than Overrides, so this runs only when the argument is statically typed
        ''' CSecurity. Object.Equals calls and collections using default equality still compare
        ''' references.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSecurity) As Boolean
            ' objInfo and every property of this instance must be non-Nothing, because members are
            ' read through objInfo and Equals is called on each of Me's values. String fields
            ' compare with String.Equals, which is ordinal and case-sensitive, so "on" and "On"
            ' differ.
            With objInfo
                ' Checks run in field order and return False at the first mismatch; True needs all
                ' 29 to match.
                If Not Me.SecurityLevel.Equals(.SecurityLevel) Then
                    Return False
                End If
                If Not Me.HddPassword.Equals(.HddPassword) Then
                    Return False
                End If
                If Not Me.HddOverwriteErase.Equals(.HddOverwriteErase) Then
                    Return False
                End If
                ' Nested objects are compared with whatever Equals their own type offers for this
                ' argument.
                If Not Me.HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) Then
                    Return False
                End If
                If Not Me.HddOverwrite.Equals(.HddOverwrite) Then
                    Return False
                End If
                If Not Me.AdminSettingLevel.Equals(.AdminSettingLevel) Then
                    Return False
                End If
                If Not Me.PasswordAgreement.Equals(.PasswordAgreement) Then
                    Return False
                End If
                If Not Me.MinPasswordLength.Equals(.MinPasswordLength) Then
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
                If Not Me.HddLogEncipherPassword.Equals(.HddLogEncipherPassword) Then
                    Return False
                End If
                If Not Me.LogTakingOutPermission.Equals(.LogTakingOutPermission) Then
                    Return False
                End If
                If Not Me.FipsModeEnable.Equals(.FipsModeEnable) Then
                    Return False
                End If
                If Not Me.SendOperatorLog.Equals(.SendOperatorLog) Then
                    Return False
                End If
                If Not Me.PkiMode.Equals(.PkiMode) Then
                    Return False
                End If
                If Not Me.ImageLogSendMode.Equals(.ImageLogSendMode) Then
                    Return False
                End If
                If Not Me.DeleteGenFormatInterval.Equals(.DeleteGenFormatInterval) Then
                    Return False
                End If
                If Not Me.SimpleSecurityEnable.Equals(.SimpleSecurityEnable) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region ' Equals

#Region "独自関数"
        ''' <summary>
        ''' セキュリティレベルが高いかを返す
        ''' </summary>
        ''' <returns>True:セキュリティレベルが高い場合</returns>
        Public Function IsSerurityLevelHigh() As Boolean
            ' The constant is the receiver, so a Nothing field does not throw. Nothing, "High" or
            ' any other text gives True, and only exactly "None" gives False.
            If SecurityLevel_None.Equals(mySecurityLevel) Then
                Return False
            End If
            Return True
        End Function
        ''' <summary>
        ''' パスワード欄の一致しない場合ログイン不可オプションが有効かを返す
        ''' </summary>
        ''' <returns>True:有効 False:無効</returns>
        Public Function IsPasswordAgreement() As Boolean
            ' CBool on a string accepts "True" or "False" in any letter case and numeric text,
            ' where nonzero is True. Any other text, including an empty string, throws
            ' InvalidCastException; the New default "False" gives False.
            Return CBool(myPasswordAgreement)
        End Function
#End Region '独自関数

#Region "プロパティ型変換（XMLシリアライズ除外）"
        ''' <summary>
        ''' XmlIgnore keeps XmlSerializer from writing this Boolean view, so only HddEncipher itself
        ''' appears in the XML; the same holds for every Is* property below.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsHddEncipher() As Boolean
            Set(ByVal value As Boolean)
                ' The Boolean is stored through implicit conversion as "True" or "False", not as
                ' "On" or "Off".
                myHddEncipher = value
            End Set
            Get
                ' Reads back with CBool, so a value set through HddEncipher must be text CBool
                ' accepts, otherwise this getter throws InvalidCastException.
                Return CBool(myHddEncipher)
            End Get
        End Property
        <XmlIgnore()> _
        Public Property IsSslCertificate() As Boolean
            Set(ByVal value As Boolean)
                ' True stores SslCertificate_ON and False stores SslCertificate_OFF, so this path
                ' always leaves one of the two constants in the string property.
                If value Then
                    mySslCertificate = SslCertificate_ON
                Else
                    mySslCertificate = SslCertificate_OFF
                End If
            End Set
            Get
                ' Unlike the switch getters below, this one does not normalise the field: Nothing
                ' or empty text simply reads False, and the field is left as it was.
                If mySslCertificate = SslCertificate_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        <XmlIgnore()> _
        Public Property IsBoxCreatePermission() As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    myBoxCreatePermission = CSecurity.COMMON_ON
                Else
                    myBoxCreatePermission = CSecurity.COMMON_OFF
                End If
            End Set
            Get
                ' Reading this property has a side effect: Nothing or empty text is overwritten
                ' with "Off" before the comparison. An instance whose BoxCreatePermission was ""
                ' reports "Off" afterwards and no longer Equals an untouched copy.
                If myBoxCreatePermission Is Nothing OrElse myBoxCreatePermission.Length = 0 Then
                    myBoxCreatePermission = CSecurity.COMMON_OFF
                End If
                ' Only exactly "On" gives True; "Off" and any other text give False.
                If myBoxCreatePermission.Equals(CSecurity.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
        <XmlIgnore()> _
        Public Property IsSecurePrintLimited() As Boolean
            Set(ByVal value As Boolean)
                ' Setters of these switch properties store only the two COMMON constants.
                If value Then
                    mySecurePrintLimited = CSecurity.COMMON_ON
                Else
                    mySecurePrintLimited = CSecurity.COMMON_OFF
                End If
            End Set
            Get
                ' Same rewrite-on-read as IsBoxCreatePermission: an empty or Nothing field becomes
                ' "Off" when this getter runs.
                If mySecurePrintLimited Is Nothing OrElse mySecurePrintLimited.Length = 0 Then
                    mySecurePrintLimited = CSecurity.COMMON_OFF
                End If
                If mySecurePrintLimited.Equals(CSecurity.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
        <XmlIgnore()> _
        Public Property IsCopyGuardEnable() As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    myCopyGuardEnable = CSecurity.COMMON_ON
                Else
                    myCopyGuardEnable = CSecurity.COMMON_OFF
                End If
            End Set
            Get
                ' Empty or Nothing becomes "Off" on read; New leaves this field empty, so the
                ' first read changes it.
                If myCopyGuardEnable Is Nothing OrElse myCopyGuardEnable.Length = 0 Then
                    myCopyGuardEnable = CSecurity.COMMON_OFF
                End If
                If myCopyGuardEnable.Equals(CSecurity.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
        <XmlIgnore()> _
        Public Property IsPasswordCopyEnable() As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    myPasswordCopyEnable = CSecurity.COMMON_ON
                Else
                    myPasswordCopyEnable = CSecurity.COMMON_OFF
                End If
            End Set
            Get
                ' Empty or Nothing becomes "Off" on read, as with the other switches New leaves
                ' empty.
                If myPasswordCopyEnable Is Nothing OrElse myPasswordCopyEnable.Length = 0 Then
                    myPasswordCopyEnable = CSecurity.COMMON_OFF
                End If
                If myPasswordCopyEnable.Equals(CSecurity.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
        <XmlIgnore()> _
        Public Property IsLogTakingOutPermission() As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    myLogTakingOutPermission = CSecurity.COMMON_ON
                Else
                    myLogTakingOutPermission = CSecurity.COMMON_OFF
                End If
            End Set
            Get
                ' String.IsNullOrEmpty is the same test as the explicit Nothing-or-zero-length
                ' check used above.
                If String.IsNullOrEmpty(myLogTakingOutPermission) Then
                    myLogTakingOutPermission = CSecurity.COMMON_OFF
                End If
                If myLogTakingOutPermission.Equals(CSecurity.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
        <XmlIgnore()> _
        Public Property IsFipsModeEnable() As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    myFipsModeEnable = CSecurity.COMMON_ON
                Else
                    myFipsModeEnable = CSecurity.COMMON_OFF
                End If
            End Set
            Get
                If String.IsNullOrEmpty(myFipsModeEnable) Then
                    myFipsModeEnable = CSecurity.COMMON_OFF
                End If
                If myFipsModeEnable.Equals(CSecurity.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
        ''' <summary>
        ''' Same switch pattern: the setter stores "On" or "Off", and the getter rewrites empty text
        ''' to "Off" before comparing.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSendOperatorLog() As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    mySendOperatorLog = CSecurity.COMMON_ON
                Else
                    mySendOperatorLog = CSecurity.COMMON_OFF
                End If
            End Set
            Get
                If String.IsNullOrEmpty(mySendOperatorLog) Then
                    mySendOperatorLog = CSecurity.COMMON_OFF
                End If
                If mySendOperatorLog.Equals(CSecurity.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
        <XmlIgnore()> _
        Public Property IsPkiMode() As Boolean
            Set(value As Boolean)
                If value Then
                    myPkiMode = CSecurity.COMMON_ON
                Else
                    myPkiMode = CSecurity.COMMON_OFF
                End If
            End Set
            Get
                If String.IsNullOrEmpty(myPkiMode) Then
                    myPkiMode = CSecurity.COMMON_OFF
                End If
                If myPkiMode.Equals(CSecurity.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
        <XmlIgnore()> _
        Public ReadOnly Property IsImageLogSendModeType2() As Boolean
            Get
                ' The constant is the receiver, so Nothing reads False without throwing; Type1,
                ' "Off" and any other text also read False. There is no setter, so
                ' ImageLogSendMode must be assigned as text.
                If CSecurity.IMAGELOGSENDMODE_TYPE2.Equals(myImageLogSendMode) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
        <XmlIgnore()> _
        Public Property IsSimpleSecurityEnable() As Boolean
            Set(value As Boolean)
                If value Then
                    mySimpleSecurityEnable = CSecurity.COMMON_ON
                Else
                    mySimpleSecurityEnable = CSecurity.COMMON_OFF
                End If
            End Set
            Get
                ' Nothing or empty becomes "Off" on read, though New already starts this field at
                ' "Off".
                If mySimpleSecurityEnable Is Nothing OrElse mySimpleSecurityEnable.Length = 0 Then
                    mySimpleSecurityEnable = CSecurity.COMMON_OFF
                End If
                If mySimpleSecurityEnable.Equals(CSecurity.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
#End Region
    End Class


End Namespace
