' Holds a device's permanent security settings as text values, so that XML serialization writes
' each option as a string, while Boolean views marked XmlIgnore sit beside them. The constructor
' gives every field a default. Copy builds a new instance property by property. The Equals
' overload walks the same 29 fields in the same order and stops at the first mismatch. Most On/Off
' options have an Is* property that maps the stored text to a Boolean, and several of those
' getters write "Off" back into an empty field before testing it. A new field therefore has to be
' added to the constructor, Copy and Equals together.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CSecurity

#Region "Constant"
        '''<summary> SecurityLevel </summary>
        Public Const SecurityLevel_None As String = "None"
        Public Const SecurityLevel_High As String = "High"

        '''<summary> AdminSettingLevel </summary>
        Public Const AdminSettingLevel_None As String = "None"
        Public Const AdminSettingLevel_Level1 As String = "Level1"
        Public Const AdminSettingLevel_Level12 As String = "Level12"

        '''<summary> SslCertificate </summary>
        Public Const SslCertificate_ON As String = "On"
        Public Const SslCertificate_OFF As String = "Off"

        '''<summary> HddOverwriterErase </summary>
        Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"
        Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"
        Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"
        Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"
        Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"
        Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"
        Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"
        Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"

        '''<summary> DeleteAuthAndPrint </summary>
        Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"
        Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"

        '''<summary> HddEncipher </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' IsImageLogSendModeType2 tests only for IMAGELOGSENDMODE_TYPE2. The constructor default
        ''' is COMMON_OFF, which is neither type, so a fresh instance reports False.
        ''' </summary>
        Public Const IMAGELOGSENDMODE_TYPE1 As String = "Type1"
        Public Const IMAGELOGSENDMODE_TYPE2 As String = "Type2"

        ''' <summary>
        ''' Interval texts for DeleteGenFormatInterval. The constructor starts that field at
        ''' COMMON_OFF, and this class gives it no Boolean view.
        ''' </summary>
        Public Const DeleteGenFormatInterval_Day1 As String = "Day1"
        Public Const DeleteGenFormatInterval_Day2 As String = "Day2"
        Public Const DeleteGenFormatInterval_Day3 As String = "Day3"
        Public Const DeleteGenFormatInterval_Day7 As String = "Day7"
        Public Const DeleteGenFormatInterval_Day30 As String = "Day30"

#End Region

#Region "Member Variable"
        ''' <summary>
        ''' Each field below sits behind a public read/write property with no validation, so callers
        ''' can store any text or Nothing in it.
        ''' </summary>
        Private mySecurityLevel As String
        Private myHddPassword As String
        Private myHddOverwriteErase As String
        ''' <summary>
        ''' Nested setting objects are created in the constructor and must stay non-null, because
        ''' Copy and Equals call members on them without a null check.
        ''' </summary>
        Private myHddTemporaryOverwrite As CHddTemporaryOverwrite
        Private myHddOverwrite As CHddOverwrite
        Private myAdminSettingLevel As String
        ''' <summary>
        ''' PasswordAgreement and HddEncipher are strings that hold Boolean text. The constructor
        ''' assigns the Boolean False, which the implicit conversion stores as "False", and CBool
        ''' reads it back.
        ''' </summary>
        Private myPasswordAgreement As String
        ''' <summary>
        ''' The minimum password length is kept as text, with a constructor default of "8". No
        ''' numeric check is made here, so a value such as "abc" is stored and compared like any
        ''' other string.
        ''' </summary>
        Private myMinPasswordLength As String
        ''' <summary>
        ''' The IsHddEncipher setter writes "True" or "False" here, because the Boolean is converted
        ''' to text on assignment.
        ''' </summary>
        Private myHddEncipher As String
        Private myPrivateInfoDisplay As String
        Private myCommunicationHistoryDisplay As String
        Private myInspectLog As CInspectLog
        Private myHoldBoxJob As CHoldBoxJob
        Private mySslCertificate As String
        Private myDeleteTouchAndPrint As CDeleteTouchAndPrint
        Private myDeleteAuthAndPrint As String
        'xml新規追加
        Private myDeleteBoxDocument As CDeleteBoxDocument
        ''' <summary>
        ''' These four string settings start empty. They become "On" or "Off" once their Is* getter
        ''' or setter runs, because each getter replaces a null or empty value with "Off".
        ''' </summary>
        Private myBoxCreatePermission As String
        Private mySecurePrintLimited As String
        Private myCopyGuardEnable As String
        Private myPasswordCopyEnable As String

        'V70 ADD START
        Private myHddLogEncipherPassword As String
        Private myLogTakingOutPermission As String
        'V70 ADD END

        'V70 ADD START
        Private myFipsModeEnable As String
        'V70 ADD END

        'V80 ADD START
        Private mySendOperatorLog As String
        'V80 ADD END

        'V80 ADD START
        Private myPkiMode As String
        'V80 ADD END

        'V80 ADD START
        Private myImageLogSendMode As String
        'V80 ADD END

        'V110 ADD START
        Private myDeleteGenFormatInterval As String
        'V110 ADD END

        'V120 ADD START
        Private mySimpleSecurityEnable As String
        'V120 ADD END

#End Region

#Region "Property"
        ''' <summary>
        ''' The plain properties store and return their fields unchanged, so any normalisation
        ''' happens only in the Is* views further down.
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
        Public Property HddTemporaryOverwrite() As CHddTemporaryOverwrite
            Get
                Return myHddTemporaryOverwrite
            End Get
            Set(ByVal value As CHddTemporaryOverwrite)
                myHddTemporaryOverwrite = value
            End Set
        End Property
        Public Property HddOverwrite() As CHddOverwrite
            Get
                Return myHddOverwrite
            End Get
            Set(ByVal value As CHddOverwrite)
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
        ''' <summary>
        ''' SslCertificate and IsSslCertificate share mySslCertificate. Setting either one changes
        ''' what the other returns.
        ''' </summary>
        Public Property SslCertificate() As String
            Get
                Return mySslCertificate
            End Get
            Set(ByVal value As String)
                mySslCertificate = value
            End Set
        End Property
        ''' <summary>
        '''マシンから設定されたCreatorロックを解除するか否か
        ''' </summary>
        Public Property DeleteTouchAndPrint() As CDeleteTouchAndPrint
            Get
                Return myDeleteTouchAndPrint
            End Get
            Set(ByVal value As CDeleteTouchAndPrint)
                myDeleteTouchAndPrint = value
            End Set
        End Property
        ''' <summary>
        ''' Creatorが設定する、具体的な選択項目については本docを参照せよ
        ''' </summary>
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
            Set(value As String)
                myCopyGuardEnable = value
            End Set
        End Property
        Public Property PasswordCopyEnable() As String
            Get
                Return myPasswordCopyEnable
            End Get
            Set(value As String)
                myPasswordCopyEnable = value
            End Set
        End Property

        'V70 ADD START
        Public Property HddLogEncipherPassword() As String
            Get
                Return myHddLogEncipherPassword
            End Get
            Set(value As String)
                myHddLogEncipherPassword = value
            End Set
        End Property
        Public Property LogTakingOutPermission() As String
            Get
                Return myLogTakingOutPermission
            End Get
            Set(value As String)
                myLogTakingOutPermission = value
            End Set
        End Property
        'V70 ADD END

        'V70 ADD START
        Public Property FipsModeEnable() As String
            Get
                Return myFipsModeEnable
            End Get
            Set(value As String)
                myFipsModeEnable = value
            End Set
        End Property
        'V70 ADD END

        'V80 ADD START
        Public Property SendOperatorLog() As String
            Get
                Return mySendOperatorLog
            End Get
            Set(value As String)
                mySendOperatorLog = value
            End Set
        End Property
        'V80 ADD END

        'V80 ADD START
        Public Property PkiMode() As String
            Get
                Return myPkiMode
            End Get
            Set(value As String)
                myPkiMode = value
            End Set
        End Property
        'V80 ADD END

        'V80 ADD START
        Public Property ImageLogSendMode() As String
            Get
                Return myImageLogSendMode
            End Get
            Set(value As String)
                myImageLogSendMode = value
            End Set
        End Property
        'V80 ADD END

        'V110 ADD START
        Public Property DeleteGenFormatInterval() As String
            Get
                Return myDeleteGenFormatInterval
            End Get
            Set(value As String)
                myDeleteGenFormatInterval = value
            End Set
        End Property
        'V110 ADD END

        'V120 ADD START
        Public Property SimpleSecurityEnable() As String
            Get
                Return mySimpleSecurityEnable
            End Get
            Set(value As String)
                mySimpleSecurityEnable = value
            End Set
        End Property
        'V120 ADD END

#End Region

        ''' <summary>
        ''' Gives each field a non-null starting value, so that Copy and Equals, which call methods
        ''' on every member of this instance, work on a freshly built object.
        ''' </summary>
        Public Sub New()
            mySecurityLevel = "None"
            myHddPassword = ""
            myHddOverwriteErase = HDDOVERWRITEERASE_MODE1
            myHddTemporaryOverwrite = New CHddTemporaryOverwrite
            myHddOverwrite = New CHddOverwrite
            myAdminSettingLevel = "None"
            ' The Boolean False becomes the text "False" here, which IsPasswordAgreement can parse
            ' with CBool.
            myPasswordAgreement = False
            myMinPasswordLength = "8"
            myHddEncipher = False
            myPrivateInfoDisplay = ""
            myCommunicationHistoryDisplay = ""
            myInspectLog = New CInspectLog
            myHoldBoxJob = New CHoldBoxJob
            ' This assignment goes through the property rather than the field. The property only
            ' stores the value, so the effect is the same as assigning mySslCertificate.
            SslCertificate = CSecurity.SslCertificate_OFF
            myDeleteTouchAndPrint = New CDeleteTouchAndPrint
            myDeleteAuthAndPrint = ""
            myDeleteBoxDocument = New CDeleteBoxDocument
            myBoxCreatePermission = ""
            mySecurePrintLimited = ""
            myCopyGuardEnable = ""
            myPasswordCopyEnable = ""
            myHddLogEncipherPassword = "1234567890ABCEFGHIJK"
            myLogTakingOutPermission = COMMON_OFF
            myFipsModeEnable = CSecurity.COMMON_OFF
            mySendOperatorLog = CSecurity.COMMON_OFF
            myPkiMode = CSecurity.COMMON_OFF
            myImageLogSendMode = CSecurity.COMMON_OFF
            myDeleteGenFormatInterval = CSecurity.COMMON_OFF
            mySimpleSecurityEnable = CSecurity.COMMON_OFF
        End Sub

        ''' <summary>
        ''' Nested objects are passed through their own Copy, so the copy is independent of this
        ''' instance.
        ''' </summary>
        Public Function Copy() As CSecurity
            ' The New call runs the constructor first, so its defaults exist briefly before each
            ' initializer overwrites them. String values are shared by reference, which causes no
            ' coupling because .NET strings are immutable. Copy throws NullReferenceException if
            ' any nested object has been set to Nothing.
            Dim objResult As New CSecurity With {
                .SecurityLevel = Me.SecurityLevel,
                .HddPassword = Me.HddPassword,
                .HddOverwriteErase = Me.HddOverwriteErase,
                .HddOverwrite = Me.HddOverwrite.Copy(),
                .HddTemporaryOverwrite = Me.HddTemporaryOverwrite.Copy(),
                .AdminSettingLevel = Me.AdminSettingLevel,
                .PasswordAgreement = Me.PasswordAgreement,
                .MinPasswordLength = Me.MinPasswordLength,
                .HddEncipher = Me.HddEncipher,
                .PrivateInfoDisplay = Me.PrivateInfoDisplay,
                .CommunicationHistoryDisplay = Me.CommunicationHistoryDisplay,
                .InspectLog = Me.InspectLog.Copy(),
                .HoldBoxJob = Me.HoldBoxJob.Copy(),
                .SslCertificate = Me.SslCertificate,
                .DeleteTouchAndPrint = Me.DeleteTouchAndPrint.Copy(),
                .DeleteAuthAndPrint = Me.DeleteAuthAndPrint,
                .DeleteBoxDocument = Me.DeleteBoxDocument.Copy(),
                .BoxCreatePermission = Me.BoxCreatePermission,
                .SecurePrintLimited = Me.SecurePrintLimited,
                .CopyGuardEnable = Me.CopyGuardEnable,
                .PasswordCopyEnable = Me.PasswordCopyEnable,
                .HddLogEncipherPassword = Me.HddLogEncipherPassword,
                .LogTakingOutPermission = Me.LogTakingOutPermission,
                .FipsModeEnable = Me.FipsModeEnable,
                .SendOperatorLog = Me.SendOperatorLog,
                .PkiMode = Me.PkiMode,
                .ImageLogSendMode = Me.ImageLogSendMode,
                .DeleteGenFormatInterval = Me.DeleteGenFormatInterval,
                .SimpleSecurityEnable = Me.SimpleSecurityEnable
            }
            Return objResult
        End Function

        ''' <summary>
        ''' String fields are compared with String.Equals, which is ordinal and case-sensitive, so
        ''' "on" and "On" differ, and nested objects are compared with their own Equals. objInfo
        ''' must not be Nothing, and none of this instance's string fields may be Nothing, because
        ''' Equals is called on them. This is an Overloads, not an Overrides, so a comparison
        ''' through an Object reference still uses Object.Equals, and GetHashCode is unchanged.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSecurity) As Boolean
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
                If Not Me.DeleteGenFormatInterval.Equals(.DeleteGenFormatInterval) Then Return False
                If Not Me.SimpleSecurityEnable.Equals(.SimpleSecurityEnable) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Any value other than the exact text "None" counts as high. That includes Nothing, "none"
        ''' in lower case and unknown text. Equals is called on the constant, so a null field does
        ''' not throw.
        ''' </summary>
        Public Function IsSerurityLevelHigh() As Boolean
            If CSecurity.SecurityLevel_None.Equals(mySecurityLevel) Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' CBool parses the stored text. It accepts "True" or "False" in any case, and numeric
        ''' text, where non-zero gives True. Any other text, such as "Off", raises
        ''' InvalidCastException.
        ''' </summary>
        Public Function IsPasswordAgreement() As Boolean
            Return CBool(myPasswordAgreement)
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of XML serialization, so only HddEncipher is
        ''' written. The getter accepts the same texts as IsPasswordAgreement, and the setter stores
        ''' "True" or "False".
        ''' </summary>
        <XmlIgnore()>
        Public Property IsHddEncipher() As Boolean
            Get
                Return CBool(myHddEncipher)
            End Get
            Set(ByVal value As Boolean)
                myHddEncipher = value
            End Set
        End Property

        ''' <summary>
        ''' Only the exact text "On" reads True, and null or any other text reads False without
        ''' changing the field. The VB = operator treats Nothing as an empty string, so no null
        ''' check is needed here.
        ''' </summary>
        <XmlIgnore()>
        Public Property IsSslCertificate() As Boolean
            Get
                If mySslCertificate = SslCertificate_ON Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    mySslCertificate = SslCertificate_ON
                Else
                    mySslCertificate = SslCertificate_OFF
                End If
            End Set
        End Property

        <XmlIgnore()>
        Public Property IsBoxCreatePermission() As Boolean
            Get
                ' Reading this getter changes the stored text. A fresh instance holds "", and
                ' after one read it holds "Off", so Equals against another fresh instance then
                ' returns False.
                If myBoxCreatePermission Is Nothing OrElse myBoxCreatePermission.Length = 0 Then
                    myBoxCreatePermission = "Off"
                End If
                ' The comparison is case-sensitive, so "ON" or "on" reads False but is kept as is.
                ' Only an empty or null value is rewritten.
                If myBoxCreatePermission.Equals("On") Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always stores one of exactly two texts, which the getter maps back to
                ' the same Boolean.
                If Value = True Then
                    myBoxCreatePermission = "On"
                Else
                    myBoxCreatePermission = "Off"
                End If
            End Set
        End Property

        <XmlIgnore()>
        Public Property IsSecurePrintLimited() As Boolean
            Get
                ' Same normalise-then-test step as IsBoxCreatePermission, applied to
                ' SecurePrintLimited: an empty value becomes "Off" on read, and only "On" reads
                ' True.
                If mySecurePrintLimited Is Nothing OrElse mySecurePrintLimited.Length = 0 Then
                    mySecurePrintLimited = "Off"
                End If
                If mySecurePrintLimited.Equals("On") Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    mySecurePrintLimited = "On"
                Else
                    mySecurePrintLimited = "Off"
                End If
            End Set
        End Property

        <XmlIgnore()>
        Public Property IsCopyGuardEnable() As Boolean
            Get
                ' Same normalise-then-test step, applied to CopyGuardEnable, which the constructor
                ' starts empty, so the first read stores "Off".
                If myCopyGuardEnable Is Nothing OrElse myCopyGuardEnable.Length = 0 Then
                    myCopyGuardEnable = "Off"
                End If
                If myCopyGuardEnable.Equals("On") Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myCopyGuardEnable = "On"
                Else
                    myCopyGuardEnable = "Off"
                End If
            End Set
        End Property

        <XmlIgnore()>
        Public Property IsPasswordCopyEnable() As Boolean
            Get
                ' Same normalise-then-test step, applied to PasswordCopyEnable. Because the getter
                ' writes to the field, reading it can change the result of a later Equals.
                If myPasswordCopyEnable Is Nothing OrElse myPasswordCopyEnable.Length = 0 Then
                    myPasswordCopyEnable = "Off"
                End If
                If myPasswordCopyEnable.Equals("On") Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myPasswordCopyEnable = "On"
                Else
                    myPasswordCopyEnable = "Off"
                End If
            End Set
        End Property

        'V70 ADD START
        <XmlIgnore()>
        Public Property IsLogTakingOutPermission() As Boolean
            Get
                ' String.IsNullOrEmpty gives the same null-or-empty test as the Length checks
                ' above. COMMON_OFF is the text "Off", so the field is still rewritten on read.
                If String.IsNullOrEmpty(myLogTakingOutPermission) Then
                    myLogTakingOutPermission = COMMON_OFF
                End If
                If myLogTakingOutPermission.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myLogTakingOutPermission = COMMON_ON
                Else
                    myLogTakingOutPermission = COMMON_OFF
                End If
            End Set
        End Property
        'V70 ADD END

        'V70 ADD START
        <XmlIgnore()>
        Public Property IsFipsModeEnable() As Boolean
            Get
                ' Applied to FipsModeEnable. The test against COMMON_ON is case-sensitive, so a
                ' stored "ON" reads False and is left as is.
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
        'V70 ADD END

        'V80 ADD START
        <XmlIgnore()>
        Public Property IsSendOperatorLog() As Boolean
            Get
                ' Applied to SendOperatorLog, which the constructor already sets to COMMON_OFF.
                ' The rewrite therefore only matters after a caller stores Nothing or "".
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
                If Value = True Then
                    mySendOperatorLog = COMMON_ON
                Else
                    mySendOperatorLog = COMMON_OFF
                End If
            End Set
        End Property
        'V80 ADD END

        'V80 ADD START
        <XmlIgnore()>
        Public Property IsPkiMode() As Boolean
            Get
                ' Applied to PkiMode. For example, a PkiMode of "" becomes "Off" and reads False,
                ' while "On" reads True.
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
                If Value = True Then
                    myPkiMode = COMMON_ON
                Else
                    myPkiMode = COMMON_OFF
                End If
            End Set
        End Property
        'V80 ADD END

        'V80 ADD START
        <XmlIgnore()>
        Public ReadOnly Property IsImageLogSendModeType2() As Boolean
            Get
                ' Calling Equals on the constant makes a null field read as False instead of
                ' throwing. Unlike the other views, this one has no setter and does not rewrite
                ' the field.
                If (CSecurity.IMAGELOGSENDMODE_TYPE2.Equals(myImageLogSendMode)) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
        'V80 ADD END

        'V120 ADD START
        <XmlIgnore()>
        Public Property IsSimpleSecurityEnable() As Boolean
            Get
                ' This getter uses the literals "On" and "Off" rather than COMMON_ON and
                ' COMMON_OFF, but they are the same texts, so the constructor's COMMON_OFF default
                ' reads as False.
                If mySimpleSecurityEnable Is Nothing OrElse mySimpleSecurityEnable.Length = 0 Then
                    mySimpleSecurityEnable = "Off"
                End If
                If mySimpleSecurityEnable.Equals("On") Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    mySimpleSecurityEnable = "On"
                Else
                    mySimpleSecurityEnable = "Off"
                End If
            End Set
        End Property
        'V120 ADD END

    End Class
End Namespace
