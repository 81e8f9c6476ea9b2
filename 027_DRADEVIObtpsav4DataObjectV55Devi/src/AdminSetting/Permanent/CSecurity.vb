' Holds the permanent security settings as mostly string-valued properties plus a few nested
' parameter objects, laid out so XmlSerializer writes each string property and skips the Boolean
' views marked XmlIgnore. Most switches are stored as text ("On"/"Off", "True"/"False", mode
' names) and read through Is* properties that translate to and from Boolean. Several of those
' getters rewrite a Nothing or zero-length field to COMMON_OFF, so just reading them changes what
' Equals and later serialization see. Copy builds an independent instance by copying the strings
' and calling Copy on each nested object, and Equals compares every field in turn, so a field
' added to the class has to be added to both.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
''' <summary>
''' Every nested parameter object is created at construction, and Copy and Equals call members on
''' them without Nothing checks.
''' </summary>
Public Class CSecurity

    ''' <summary>
    ''' IsSerurityLevelHigh tests only against SecurityLevel_None, so any other stored text, High or
    ''' not, reads as high.
    ''' </summary>
    Public Const SecurityLevel_None As String = "None"
    Public Const SecurityLevel_High As String = "High"

    Public Const AdminSettingLevel_None As String = "None"
    Public Const AdminSettingLevel_Level1 As String = "Level1"
    Public Const AdminSettingLevel_Level12 As String = "Level12"

    Public Const SslCertificate_ON As String = "On"
    Public Const SslCertificate_OFF As String = "Off"

    ''' <summary>
    ''' Mode names paired with HddOverwriteErase; the field starts at Mode1 and nothing in this
    ''' class checks what is assigned.
    ''' </summary>
    Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"
    Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"
    Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"
    Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"
    Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"
    Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"
    Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"
    Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"

    Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"
    Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"

    'ボタン押下時はON/OFFで表示
    Public Const COMMON_ON As String = "On"
    ''' <summary>
    ''' COMMON_ON and COMMON_OFF are the only values the Is* setters below write; the getters
    ''' compare with String.Equals, which is ordinal and case-sensitive, so stored text such as "on"
    ''' reads as False.
    ''' </summary>
    Public Const COMMON_OFF As String = "Off"

    'ボタン押下時はType1/Type2で表示
    Public Const IMAGELOGSENDMODE_TYPE1 As String = "Type1"
    ''' <summary>
    ''' Only TYPE2 is tested, by IsImageLogSendModeType2; TYPE1, COMMON_OFF (the field's default) or
    ''' any other text reads as not Type2.
    ''' </summary>
    Public Const IMAGELOGSENDMODE_TYPE2 As String = "Type2"

    Public Const DeleteGenFormatInterval_Day1 As String = "Day1"
    Public Const DeleteGenFormatInterval_Day2 As String = "Day2"
    Public Const DeleteGenFormatInterval_Day3 As String = "Day3"
    Public Const DeleteGenFormatInterval_Day7 As String = "Day7"
    Public Const DeleteGenFormatInterval_Day30 As String = "Day30"

    ''' <summary>
    ''' Stored as text; IsSerurityLevelHigh gives its Boolean view.
    ''' </summary>
    Private mySecurityLevel As String = SecurityLevel_None
    Public Property SecurityLevel() As String
        Get
            Return mySecurityLevel
        End Get
        Set(ByVal value As String)
            mySecurityLevel = value
        End Set
    End Property

    ''' <summary>
    ''' Public, read/write and not marked XmlIgnore, so it is included whenever XmlSerializer writes
    ''' this class, like the other string properties.
    ''' </summary>
    Private myHddPassword As String = ""
    Public Property HddPassword() As String
        Get
            Return myHddPassword
        End Get
        Set(ByVal value As String)
            myHddPassword = value
        End Set
    End Property

    Private myHddOverwriteErase As String = HDDOVERWRITEERASE_MODE1
    Public Property HddOverwriteErase() As String
        Get
            Return myHddOverwriteErase
        End Get
        Set(ByVal value As String)
            myHddOverwriteErase = value
        End Set
    End Property

    ''' <summary>
    ''' Created eagerly so Copy and Equals can call into it; assigning Nothing through the setter
    ''' makes those calls throw NullReferenceException.
    ''' </summary>
    Private myHddTemporaryOverwrite As New Parameter.CHddTemporaryOverwrite
    Public Property HddTemporaryOverwrite() As Parameter.CHddTemporaryOverwrite
        Get
            Return myHddTemporaryOverwrite
        End Get
        Set(ByVal value As Parameter.CHddTemporaryOverwrite)
            myHddTemporaryOverwrite = value
        End Set
    End Property

    Private myHddOverwrite As New Parameter.CHddOverwrite
    Public Property HddOverwrite() As Parameter.CHddOverwrite
        Get
            Return myHddOverwrite
        End Get
        Set(ByVal value As Parameter.CHddOverwrite)
            myHddOverwrite = value
        End Set
    End Property

    Private myAdminSettingLevel As String = AdminSettingLevel_None
    Public Property AdminSettingLevel() As String
        Get
            Return myAdminSettingLevel
        End Get
        Set(ByVal value As String)
            myAdminSettingLevel = value
        End Set
    End Property

    ''' <summary>
    ''' Holds CStr(False), i.e. "False". IsPasswordAgreement parses it with CBool, so it must hold
    ''' text CBool accepts, such as the output of CStr on a Boolean.
    ''' </summary>
    Private myPasswordAgreement As String = CStr(False)
    Public Property PasswordAgreement() As String
        Get
            Return myPasswordAgreement
        End Get
        Set(ByVal value As String)
            myPasswordAgreement = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as text, not a number; Equals compares it as a string, so "8" and "08" count as
    ''' different.
    ''' </summary>
    Private myMinPasswordLength As String = "8"
    Public Property MinPasswordLength() As String
        Get
            Return myMinPasswordLength
        End Get
        Set(ByVal value As String)
            myMinPasswordLength = value
        End Set
    End Property

    ''' <summary>
    ''' Backing text for IsHddEncipher, which parses it with CBool and writes it back with CStr.
    ''' </summary>
    Private myHddEncipher As String = CStr(False)
    Public Property HddEncipher() As String
        Get
            Return myHddEncipher
        End Get
        Set(ByVal value As String)
            myHddEncipher = value
        End Set
    End Property

    Private myPrivateInfoDisplay As String = ""
    Public Property PrivateInfoDisplay() As String
        Get
            Return myPrivateInfoDisplay
        End Get
        Set(ByVal value As String)
            myPrivateInfoDisplay = value
        End Set
    End Property

    Private myCommunicationHistoryDisplay As String = ""
    Public Property CommunicationHistoryDisplay() As String
        Get
            Return myCommunicationHistoryDisplay
        End Get
        Set(ByVal value As String)
            myCommunicationHistoryDisplay = value
        End Set
    End Property

    Private myInspectLog As New Parameter.CInspectLog
    Public Property InspectLog() As Parameter.CInspectLog
        Get
            Return myInspectLog
        End Get
        Set(ByVal value As Parameter.CInspectLog)
            myInspectLog = value
        End Set
    End Property

    Private myHoldBoxJob As New Parameter.CHoldBoxJob
    Public Property HoldBoxJob() As Parameter.CHoldBoxJob
        Get
            Return myHoldBoxJob
        End Get
        Set(ByVal value As Parameter.CHoldBoxJob)
            myHoldBoxJob = value
        End Set
    End Property

    ''' <summary>
    ''' Backing text for IsSslCertificate; only SslCertificate_ON reads as True.
    ''' </summary>
    Private mySslCertificate As String = SslCertificate_OFF
    Public Property SslCertificate() As String
        Get
            Return mySslCertificate
        End Get
        Set(ByVal value As String)
            mySslCertificate = value
        End Set
    End Property

    Private myDeleteTouchAndPrint As New Parameter.CDeleteTouchAndPrint
    Public Property DeleteTouchAndPrint() As Parameter.CDeleteTouchAndPrint
        Get
            Return myDeleteTouchAndPrint
        End Get
        Set(ByVal value As Parameter.CDeleteTouchAndPrint)
            myDeleteTouchAndPrint = value
        End Set
    End Property

    ''' <summary>
    ''' Paired with the DELETEAUTHANDPRINT_ constants; no accessor in this class converts or checks
    ''' it.
    ''' </summary>
    Private myDeleteAuthAndPrint As String = ""
    Public Property DeleteAuthAndPrint() As String
        Get
            Return myDeleteAuthAndPrint
        End Get
        Set(ByVal value As String)
            myDeleteAuthAndPrint = value
        End Set
    End Property

    Private myDeleteBoxDocument As New Parameter.CDeleteBoxDocument
    Public Property DeleteBoxDocument() As Parameter.CDeleteBoxDocument
        Get
            Return myDeleteBoxDocument
        End Get
        Set(ByVal value As Parameter.CDeleteBoxDocument)
            myDeleteBoxDocument = value
        End Set
    End Property

    ''' <summary>
    ''' This field and the next three start zero-length; their Is* getters replace that with
    ''' COMMON_OFF the first time they are read.
    ''' </summary>
    Private myBoxCreatePermission As String = ""
    Public Property BoxCreatePermission() As String
        Get
            Return myBoxCreatePermission
        End Get
        Set(ByVal value As String)
            myBoxCreatePermission = value
        End Set
    End Property

    Private mySecurePrintLimited As String = ""
    Public Property SecurePrintLimited() As String
        Get
            Return mySecurePrintLimited
        End Get
        Set(ByVal value As String)
            mySecurePrintLimited = value
        End Set
    End Property

    Private myCopyGuardEnable As String = ""
    Public Property CopyGuardEnable() As String
        Get
            Return myCopyGuardEnable
        End Get
        Set(ByVal value As String)
            myCopyGuardEnable = value
        End Set
    End Property

    Private myPasswordCopyEnable As String = ""
    Public Property PasswordCopyEnable() As String
        Get
            Return myPasswordCopyEnable
        End Get
        Set(ByVal value As String)
            myPasswordCopyEnable = value
        End Set
    End Property

    ''' <summary>
    ''' Initialised from a literal in code; Copy and Equals treat it as ordinary text.
    ''' </summary>
    Private myHddLogEncipherPassword As String = "1234567890ABCEFGHIJK"
    Public Property HddLogEncipherPassword() As String
        Get
            Return myHddLogEncipherPassword
        End Get
        Set(ByVal value As String)
            myHddLogEncipherPassword = value
        End Set
    End Property

    ''' <summary>
    ''' This field and the next three start at COMMON_OFF, so their getters' IsNullOrEmpty check
    ''' only matters after Nothing or zero-length text is assigned through the string property.
    ''' </summary>
    Private myLogTakingOutPermission As String = COMMON_OFF
    Public Property LogTakingOutPermission() As String
        Get
            Return myLogTakingOutPermission
        End Get
        Set(ByVal value As String)
            myLogTakingOutPermission = value
        End Set
    End Property

    Private myFipsModeEnable As String = COMMON_OFF
    Public Property FipsModeEnable() As String
        Get
            Return myFipsModeEnable
        End Get
        Set(ByVal value As String)
            myFipsModeEnable = value
        End Set
    End Property

    Private mySendOperatorLog As String = COMMON_OFF
    Public Property SendOperatorLog() As String
        Get
            Return mySendOperatorLog
        End Get
        Set(ByVal value As String)
            mySendOperatorLog = value
        End Set
    End Property

    Private myPkiMode As String = COMMON_OFF
    Public Property PkiMode() As String
        Get
            Return myPkiMode
        End Get
        Set(ByVal value As String)
            myPkiMode = value
        End Set
    End Property

    ''' <summary>
    ''' Starts at COMMON_OFF, which is neither IMAGELOGSENDMODE value, so a new instance reads as
    ''' not Type2.
    ''' </summary>
    Private myImageLogSendMode As String = COMMON_OFF

    Public Property ImageLogSendMode() As String
        Get
            Return myImageLogSendMode
        End Get
        Set(ByVal value As String)
            myImageLogSendMode = value
        End Set
    End Property

    ''' <summary>
    ''' Starts at COMMON_OFF rather than one of the DeleteGenFormatInterval_ constants; no accessor
    ''' in this class interprets it.
    ''' </summary>
    Private myDeleteGenFormatInterval As String = COMMON_OFF
    Public Property DeleteGenFormatInterval() As String
        Get
            Return myDeleteGenFormatInterval
        End Get
        Set(ByVal value As String)
            myDeleteGenFormatInterval = value
        End Set
    End Property

    ''' <summary>
    ''' Strings are immutable, so assigning them is enough, while each nested parameter object is
    ''' replaced by the object its own Copy returns. Editing those nested objects on the result then
    ''' leaves this instance alone. Every nested member must be non-Nothing, since Copy is called on
    ''' each one.
    ''' </summary>
    Public Function Copy() As CSecurity
        Dim retObj As New CSecurity
        With retObj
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
        Return retObj
    End Function

    ''' <summary>
    ''' Overloads rather than overrides Object.Equals, so it runs only when the argument is typed as
    ''' CSecurity; calls through Object, including those made by collections, fall back to reference
    ''' equality. objInfo and this instance's string fields must be non-Nothing, since Equals is
    ''' called on them directly.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CSecurity) As Boolean
        With objInfo
            ' Returns False at the first mismatch; String.Equals is ordinal and case-sensitive, so
            ' "On" against "on" fails here.
            If Not Me.SecurityLevel.Equals(.SecurityLevel) Then Return False
            If Not Me.HddPassword.Equals(.HddPassword) Then Return False
            If Not Me.HddOverwriteErase.Equals(.HddOverwriteErase) Then Return False
            ' Nested objects are compared through their own Equals, so what counts as equal for
            ' them is decided by those classes.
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

            ' Reached only when all 28 checked fields match.
            Return True
        End With
    End Function

    Public Function IsSerurityLevelHigh() As Boolean
        ' Calling Equals on the constant avoids a NullReferenceException on a Nothing field.
        ' Example: "None" gives False, "High" gives True, and a Nothing, zero-length or unknown
        ' value also gives True.
        If SecurityLevel_None.Equals(mySecurityLevel) Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Function IsPasswordAgreement() As Boolean
        ' CBool parses the text: "False" (the default) gives False and "True" gives True, while
        ' text CBool cannot convert raises InvalidCastException.
        Return CBool(Me.myPasswordAgreement)
    End Function

    ''' <summary>
    ''' Boolean view over HddEncipher, excluded from XML so only the text form is written. The
    ''' getter parses with CBool and the setter stores CStr(value), so assigning through this
    ''' property always leaves "True" or "False".
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsHddEncipher() As Boolean
        Get
            Return CBool(Me.myHddEncipher)
        End Get
        Set(ByVal value As Boolean)
            Me.myHddEncipher = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Compared with the VB '=' operator, which treats a Nothing field as empty, so the getter
    ''' returns False instead of throwing. The setter maps True/False to SslCertificate_ON/OFF.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSslCertificate() As Boolean
        Get
            If Me.mySslCertificate = SslCertificate_ON Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                Me.mySslCertificate = SslCertificate_ON
            Else
                Me.mySslCertificate = SslCertificate_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter first rewrites a Nothing or zero-length field to COMMON_OFF, so reading it has a
    ''' side effect: an instance whose field was zero-length stops being Equals to an unread copy
    ''' once this getter runs. After that, only exact COMMON_ON reads as True, and the setter writes
    ''' COMMON_ON or COMMON_OFF.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsBoxCreatePermission() As Boolean
        Get
            If myBoxCreatePermission Is Nothing OrElse myBoxCreatePermission.Length = 0 Then
                myBoxCreatePermission = COMMON_OFF
            End If

            If myBoxCreatePermission.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get

        Set(ByVal value As Boolean)
            If value Then
                myBoxCreatePermission = COMMON_ON
            Else
                myBoxCreatePermission = COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same normalise-then-compare pattern as IsBoxCreatePermission, over SecurePrintLimited.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSecurePrintLimited() As Boolean
        Get
            If mySecurePrintLimited Is Nothing OrElse mySecurePrintLimited.Length = 0 Then
                mySecurePrintLimited = COMMON_OFF
            End If

            If mySecurePrintLimited.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get

        Set(ByVal value As Boolean)
            If value Then
                mySecurePrintLimited = COMMON_ON
            Else
                mySecurePrintLimited = COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern again, over CopyGuardEnable, including the write of COMMON_OFF on a read.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsCopyGuardEnable() As Boolean
        Get
            If myCopyGuardEnable Is Nothing OrElse myCopyGuardEnable.Length = 0 Then
                myCopyGuardEnable = COMMON_OFF
            End If

            If myCopyGuardEnable.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get

        Set(ByVal value As Boolean)
            If value Then
                myCopyGuardEnable = COMMON_ON
            Else
                myCopyGuardEnable = COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern, over PasswordCopyEnable.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsPasswordCopyEnable() As Boolean
        Get
            If myPasswordCopyEnable Is Nothing OrElse myPasswordCopyEnable.Length = 0 Then
                myPasswordCopyEnable = COMMON_OFF
            End If

            If myPasswordCopyEnable.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get

        Set(ByVal value As Boolean)
            If value Then
                myPasswordCopyEnable = COMMON_ON
            Else
                myPasswordCopyEnable = COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern, written with String.IsNullOrEmpty; the getter still stores COMMON_OFF when it
    ''' finds Nothing or zero-length text.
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
            If value Then
                myLogTakingOutPermission = COMMON_ON
            Else
                myLogTakingOutPermission = COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern, over FipsModeEnable.
    ''' </summary>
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

        Set(ByVal value As Boolean)
            If value Then
                myFipsModeEnable = COMMON_ON
            Else
                myFipsModeEnable = COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern, over SendOperatorLog.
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

        Set(ByVal value As Boolean)
            If value Then
                mySendOperatorLog = COMMON_ON
            Else
                mySendOperatorLog = COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern, over PkiMode.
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

        Set(ByVal value As Boolean)
            If value Then
                myPkiMode = COMMON_ON
            Else
                myPkiMode = COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Read-only, so the mode changes only through ImageLogSendMode. Calling Equals on the constant
    ''' means a Nothing field gives False rather than throwing.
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

End Class
End Namespace
