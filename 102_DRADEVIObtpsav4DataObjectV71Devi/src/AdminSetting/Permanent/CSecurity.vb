' Holds the security page of the system settings as a data object whose values are mostly strings,
' so each value keeps a plain text form. Most On/Off strings also have a Boolean view marked
' XmlIgnore that converts between True/False and the shared On/Off texts. Several of those getters
' rewrite a Nothing or empty field to Off as a side effect. Copy builds a new instance and copies
' each nested parameter object through its own Copy, while Equals compares the fields one by one
' and stops at the first difference. Because the getters can rewrite stored values, reading a
' Boolean view before Copy or Equals can change their outcome.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
''' <summary>
''' ４．システム環境設定／２．セキュリティー
''' </summary>
Public Class CSecurity

    Private mySecurityLevel As String
    Private myHddPassword As String
    Private myHddOverwriteErase As String
    ''' <summary>
    ''' The nested parameter objects are created eagerly, so Copy and Equals can call into them on a
    ''' new instance without a null check. If any of them is later set to Nothing, both Copy and
    ''' Equals throw NullReferenceException.
    ''' </summary>
    Private myHddTemporaryOverwrite As New Parameter.CHddTemporaryOverwrite
    Private myHddOverwrite As New Parameter.CHddOverwrite
    Private myAdminSettingLevel As String
    Private myPasswordAgreement As String
    Private myMinPasswordLength As String
    Private myHddEncipher As String
    Private myPrivateInfoDisplay As String
    Private myCommunicationHistoryDisplay As String
    Private myInspectLog As New Parameter.CInspectLog
    Private myHoldBoxJob As New Parameter.CHoldBoxJob
    Private mySslCertificate As String
    Private myDeleteTouchAndPrint As New Parameter.CDeleteTouchAndPrint
    Private myDeleteAuthAndPrint As String = ""
    Private myDeleteBoxDocument As New Parameter.CDeleteBoxDocument
    ''' <summary>
    ''' Starts as empty text. The first read of IsBoxCreatePermission turns it into Off, and the
    ''' same happens to the next three fields through their own Boolean views.
    ''' </summary>
    Private myBoxCreatePermission As String = ""
    Private mySecurePrintLimited As String = ""
    Private myCopyGuardEnable As String = ""
    Private myPasswordCopyEnable As String = ""
    ''' <summary>
    ''' Has a non-empty default from its initializer. No constructor line and no Boolean view
    ''' touches it, so it changes only through its property.
    ''' </summary>
    Private myHddLogEncipherPassword As String = "1234567890ABCEFGHIJK"
    ''' <summary>
    ''' Starts at Off through its initializer rather than in the constructor, as do the next three
    ''' fields. Their Boolean views therefore read False on a new instance without rewriting
    ''' anything.
    ''' </summary>
    Private myLogTakingOutPermission As String = COMMON_OFF  ' 2007.06.28 add
    Private myFipsModeEnable As String = COMMON_OFF  ' 2008.05.19 add
    Private mySendOperatorLog As String = COMMON_OFF
    Private myPkiMode As String = COMMON_OFF
    Private myImageLogSendMode As String '2012.02.29 追加
    Private myDeleteGenFormatInterval As String '2016.05.27 Add
    Private mySimpleSecurityEnable As String

#Region " コンストラクタ "
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Every string field that has no initializer is set here. A freshly built instance
        ' therefore holds no Nothing strings, and Equals can call String.Equals on each of them.
        mySecurityLevel = CSecurity.SecurityLevel_None
        myHddPassword = ""
        myHddOverwriteErase = HDDOVERWRITEERASE_MODE1
        myAdminSettingLevel = CSecurity.AdminSettingLevel_None
        ' Assigning the Boolean False to a String field stores the text False through VB's
        ' implicit conversion. IsPasswordAgreement converts it back, so this field must hold text
        ' that converts to Boolean.
        myPasswordAgreement = False
        ' Kept as text; nothing in this class parses it or checks its range.
        myMinPasswordLength = "8"
        ' Stored as the text False, which is the same form the IsHddEncipher setter writes.
        myHddEncipher = False
        '2010.10.26 Add Start ---
        myPrivateInfoDisplay = ""
        myCommunicationHistoryDisplay = ""
        ' Add End -----
        SslCertificate = CSecurity.SslCertificate_OFF

        '2012.02.29 Add Start ---
        myImageLogSendMode = CSecurity.COMMON_OFF
        '2012.02.29 Add End-----
        '2016.05.27 Add Start ---
        myDeleteGenFormatInterval = CSecurity.COMMON_OFF
        '2016.05.27 Add End
        '2019.11.29 Add Start ---
        mySimpleSecurityEnable = CSecurity.COMMON_OFF
        '2019.11.29 Add End-----

    End Sub
#End Region

#Region " プロパティー "
    ''' <summary>
    ''' The property bodies below read or write their backing field with no validation or
    ''' normalization. Any text, including Nothing, is stored as given, and a Nothing on this side
    ''' makes Equals throw.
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
            Return myHddPassword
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

    ''' <summary>
    ''' Replacing a nested object swaps the reference without copying it. A caller that keeps the
    ''' object it passed in can still change this setting through that object.
    ''' </summary>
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

    ''' <summary>
    ''' Holds the text read back by IsPasswordAgreement. Setting anything other than True, False or
    ''' numeric text makes that method throw InvalidCastException.
    ''' </summary>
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

    ''' <summary>
    ''' Shares its backing field with IsHddEncipher, so writing either property changes what the
    ''' other returns.
    ''' </summary>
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
        Set(ByVal Value As Parameter.CHoldBoxJob)
            myHoldBoxJob = Value
        End Set
    End Property

    ''' <summary>
    ''' Shares its field with IsSslCertificate. Only the exact text On reads as True there, and any
    ''' other value is kept as written.
    ''' </summary>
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
        Set(ByVal Value As Parameter.CDeleteBoxDocument)
            myDeleteBoxDocument = Value
        End Set
    End Property

    ''' <summary>
    ''' Backs IsBoxCreatePermission. Writing Nothing or empty here is allowed, but the next Boolean
    ''' read replaces it with Off.
    ''' </summary>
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

    ''' <summary>
    ''' Only the text Type2 makes IsImageLogSendModeType2 return True. There is no Boolean setter,
    ''' so this property is the only way to change the mode.
    ''' </summary>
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

    Public Property SimpleSecurityEnable() As String
        Get
            Return mySimpleSecurityEnable
        End Get
        Set(ByVal Value As String)
            mySimpleSecurityEnable = Value
        End Set
    End Property
#End Region

#Region " Copy関数 "
    ''' <summary>
    ''' String fields are assigned directly; because .NET strings are immutable, later changes to
    ''' the copy cannot reach the source through them. A nested property set to Nothing makes this
    ''' function throw NullReferenceException at its Copy call.
    ''' </summary>
    Public Function Copy() As CSecurity
        ' The object initializer runs after the constructor, so every listed property overwrites
        ' the constructor default. The nested objects are copied.
        Return New CSecurity With {.SecurityLevel = Me.SecurityLevel, _
                                   .HddPassword = Me.HddPassword, _
                                   .HddOverwriteErase = Me.HddOverwriteErase, _
                                   .HddOverwrite = Me.HddOverwrite.Copy, _
                                   .HddTemporaryOverwrite = Me.HddTemporaryOverwrite.Copy, _
                                   .AdminSettingLevel = Me.AdminSettingLevel, _
                                   .PasswordAgreement = Me.PasswordAgreement, _
                                   .MinPasswordLength = Me.MinPasswordLength, _
                                   .HddEncipher = Me.HddEncipher, _
                                   .PrivateInfoDisplay = Me.PrivateInfoDisplay, _
                                   .CommunicationHistoryDisplay = Me.CommunicationHistoryDisplay, _
                                   .InspectLog = Me.InspectLog.Copy, _
                                   .HoldBoxJob = Me.HoldBoxJob.Copy, _
                                   .SslCertificate = Me.SslCertificate, _
                                   .DeleteTouchAndPrint = Me.DeleteTouchAndPrint.Copy, _
                                   .DeleteAuthAndPrint = Me.DeleteAuthAndPrint, _
                                   .DeleteBoxDocument = Me.DeleteBoxDocument.Copy, _
                                   .BoxCreatePermission = Me.BoxCreatePermission, _
                                   .SecurePrintLimited = Me.SecurePrintLimited, _
                                   .CopyGuardEnable = Me.CopyGuardEnable, _
                                   .PasswordCopyEnable = Me.PasswordCopyEnable, _
                                   .HddLogEncipherPassword = Me.HddLogEncipherPassword, _
                                   .LogTakingOutPermission = Me.LogTakingOutPermission, _
                                   .FipsModeEnable = Me.FipsModeEnable, _
                                   .SendOperatorLog = Me.SendOperatorLog, _
                                   .PkiMode = Me.PkiMode, _
                                   .ImageLogSendMode = Me.ImageLogSendMode, _
                                   .DeleteGenFormatInterval = Me.DeleteGenFormatInterval, _
                                   .SimpleSecurityEnable = Me.SimpleSecurityEnable _
                                   }
    End Function
#End Region

#Region " Equals関数 "
    ''' <summary>
    ''' Overloads Object.Equals rather than overriding it, so a call whose argument is typed as
    ''' Object falls back to reference equality. objInfo must not be Nothing, and each field on this
    ''' instance must be non-Nothing, because every check calls Equals on this instance's value.
    ''' String checks are ordinal and case-sensitive, so On and on differ.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CSecurity) As Boolean
        With objInfo
            If Me.SecurityLevel.Equals(.SecurityLevel) = False Then Return False
            If Me.HddPassword.Equals(.HddPassword) = False Then Return False
            If Me.HddOverwriteErase.Equals(.HddOverwriteErase) = False Then Return False
            ' Nested settings are compared by delegating to each object's own Equals.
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
            If Me.SslCertificate.Equals(.SslCertificate) = False Then Return False
            If Me.DeleteTouchAndPrint.Equals(.DeleteTouchAndPrint) = False Then Return False
            If Me.DeleteAuthAndPrint.Equals(.DeleteAuthAndPrint) = False Then Return False
            If Me.DeleteBoxDocument.Equals(.DeleteBoxDocument) = False Then Return False
            ' Example: a Copy of a new instance compares equal at first. If IsBoxCreatePermission
            ' is then read on only one side, that side's empty field becomes Off, and this check
            ' returns False.
            If Me.BoxCreatePermission.Equals(.BoxCreatePermission) = False Then Return False
            If Me.SecurePrintLimited.Equals(.SecurePrintLimited) = False Then Return False
            If Me.CopyGuardEnable.Equals(.CopyGuardEnable) = False Then Return False
            If Me.PasswordCopyEnable.Equals(.PasswordCopyEnable) = False Then Return False
            If Me.HddLogEncipherPassword.Equals(.HddLogEncipherPassword) = False Then Return False
            If Me.LogTakingOutPermission.Equals(.LogTakingOutPermission) = False Then Return False       ' 2007.06.28 add
            If Me.FipsModeEnable.Equals(.FipsModeEnable) = False Then Return False ' 2008.05.19 add
            If Me.SendOperatorLog.Equals(.SendOperatorLog) = False Then Return False
            If Me.PkiMode.Equals(.PkiMode) = False Then Return False
            If Me.ImageLogSendMode.Equals(.ImageLogSendMode) = False Then Return False '2012.02.29 追加
            If Me.DeleteGenFormatInterval.Equals(.DeleteGenFormatInterval) = False Then Return False '2016.05.27 追加
            If Me.SimpleSecurityEnable.Equals(.SimpleSecurityEnable) = False Then Return False
        End With
        ' Reached only when every field and nested object matched.
        Return True
    End Function
#End Region

#Region " XmlIgnore用のプロパティー "

#Region " SecurityLevel "
    ''' <summary>
    ''' None以外はTrue?
    ''' </summary>
    Public Function IsSerurityLevelHigh() As Boolean
        ' Calls Equals on the constant, so a Nothing level does not throw. Nothing, empty, and any
        ' text other than exactly None, such as High or none, all return True.
        If SecurityLevel_None.Equals(mySecurityLevel) Then
            Return False
        Else
            Return True
        End If
    End Function
#End Region

#Region " PasswordAgreement "
    ''' <summary>
    '''  TrueだったらTrue
    ''' </summary>
    Public Function IsPasswordAgreement() As Boolean
        ' Relies on VB's String-to-Boolean conversion. The default text False gives False and True
        ' gives True. Numeric text gives True unless it is zero, and any other text, such as On,
        ' throws InvalidCastException.
        Return myPasswordAgreement
    End Function
#End Region

#Region " HddEncipher "
    ''' <summary>
    ''' Reads and writes the same field as HddEncipher through implicit conversion. The setter
    ''' stores True or False as text and the getter converts it back, so text such as On in the
    ''' field makes the getter throw InvalidCastException.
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
#End Region

#Region " SslCertificate "
    ''' <summary>
    ''' ONだったらTrue
    ''' ※Xmlにする場合は、XmlIgnoreしてSslCertificateプロパティーを使用してください
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsSslCertificate() As Boolean
        Get
            ' Uses VB's = comparison and never rewrites the field. Nothing, empty or any other
            ' text reads False and stays stored as it was, so unlike the views below, reading this
            ' has no side effect.
            If Me.mySslCertificate = CSecurity.SslCertificate_ON Then
                Return True
            End If

            Return False
        End Get

        Set(ByVal Value As Boolean)
            ' Writes the SSL On/Off constants, which hold the same text as COMMON_ON and
            ' COMMON_OFF.
            If Value = True Then
                mySslCertificate = CSecurity.SslCertificate_ON
            Else
                mySslCertificate = CSecurity.SslCertificate_OFF
            End If
        End Set
    End Property
#End Region

#Region " BoxCreatePermission "
    '2015.04.06 Add Start
    ''' <summary>
    ''' BoxCreatePermission
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsBoxCreatePermission() As Boolean
        Get
            ' Rewrites a Nothing or empty field to Off before comparing, so a read changes stored
            ' state. A new instance starts with empty text and holds Off after its first read, and
            ' from then on it no longer equals an unread instance in Equals.
            If myBoxCreatePermission Is Nothing OrElse myBoxCreatePermission.Length = 0 Then
                myBoxCreatePermission = CSecurity.COMMON_OFF
            End If
            ' Only the exact ordinal text On is True. Text such as on reads False but is kept
            ' unchanged in the field.
            If myBoxCreatePermission.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' The Boolean setters always write exactly On or Off. After any Boolean write, the
            ' matching string property returns one of those two texts.
            If Value = True Then
                myBoxCreatePermission = CSecurity.COMMON_ON
            Else
                myBoxCreatePermission = CSecurity.COMMON_OFF
            End If
        End Set
    End Property
    '2015.04.06 Add End
#End Region


#Region " SecurePrintLimited "
    <XmlIgnore()> _
    Public Property IsSecurePrintLimited() As Boolean
        Get
            ' Same normalize-then-compare pattern as IsBoxCreatePermission: the empty initial
            ' value becomes Off on the first read.
            If mySecurePrintLimited Is Nothing OrElse mySecurePrintLimited.Length = 0 Then
                mySecurePrintLimited = CSecurity.COMMON_OFF
            End If
            If mySecurePrintLimited.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                mySecurePrintLimited = CSecurity.COMMON_ON
            Else
                mySecurePrintLimited = CSecurity.COMMON_OFF
            End If
        End Set
    End Property
#End Region

#Region " CopyGuardEnable "
    <XmlIgnore()> _
        Public Property IsCopyGuardEnable() As Boolean
        Get
            ' The empty initial text becomes Off on the first read, which changes what Equals and
            ' Copy later see.
            If myCopyGuardEnable Is Nothing OrElse myCopyGuardEnable.Length = 0 Then
                myCopyGuardEnable = CSecurity.COMMON_OFF
            End If
            If myCopyGuardEnable.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myCopyGuardEnable = CSecurity.COMMON_ON
            Else
                myCopyGuardEnable = CSecurity.COMMON_OFF
            End If
        End Set
    End Property
#End Region

#Region " PasswordCopyEnable "
    <XmlIgnore()> _
        Public Property IsPasswordCopyEnable() As Boolean
        Get
            ' Also rewrites the empty initial value to Off on the first read.
            If myPasswordCopyEnable Is Nothing OrElse myPasswordCopyEnable.Length = 0 Then
                myPasswordCopyEnable = CSecurity.COMMON_OFF
            End If
            If myPasswordCopyEnable.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myPasswordCopyEnable = CSecurity.COMMON_ON
            Else
                myPasswordCopyEnable = CSecurity.COMMON_OFF
            End If
        End Set
    End Property
#End Region

#Region " LogTakingOutPermission 2007.06.28 Add "
    <XmlIgnore()> _
        Public Property IsLogTakingOutPermission() As Boolean
        Get
            ' String.IsNullOrEmpty performs the same check as the explicit Nothing-or-length test
            ' above. Because this field starts at Off, the rewrite happens only after the string
            ' property has been set to Nothing or empty.
            If String.IsNullOrEmpty(myLogTakingOutPermission) Then
                myLogTakingOutPermission = CSecurity.COMMON_OFF
            End If
            If myLogTakingOutPermission.Equals(CSecurity.COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myLogTakingOutPermission = CSecurity.COMMON_ON
            Else
                myLogTakingOutPermission = CSecurity.COMMON_OFF
            End If
        End Set
    End Property
#End Region

#Region " FipsModeEnable 2008.05.19 Add"
    <XmlIgnore()> _
    Public Property IsFipsModeEnable() As Boolean
        Get
            ' Starts at Off, so this branch runs only after FipsModeEnable has been set to Nothing
            ' or empty.
            If String.IsNullOrEmpty(myFipsModeEnable) Then
                myFipsModeEnable = CSecurity.COMMON_OFF
            End If
            If myFipsModeEnable.Equals(CSecurity.COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myFipsModeEnable = CSecurity.COMMON_ON
            Else
                myFipsModeEnable = CSecurity.COMMON_OFF
            End If
        End Set
    End Property
#End Region

#Region " SendOperatorLog "
    <XmlIgnore()> _
        Public Property IsSendOperatorLog() As Boolean
        Get
            ' Same rewrite as above; a Nothing or empty value is replaced with Off before the
            ' ordinal compare.
            If String.IsNullOrEmpty(mySendOperatorLog) Then
                mySendOperatorLog = CSecurity.COMMON_OFF
            End If
            If mySendOperatorLog.Equals(CSecurity.COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                mySendOperatorLog = CSecurity.COMMON_ON
            Else
                mySendOperatorLog = CSecurity.COMMON_OFF
            End If
        End Set
    End Property
#End Region

#Region " PkiMode "
    <XmlIgnore()> _
        Public Property IsPkiMode() As Boolean
        Get
            ' Same rewrite; any text other than exactly On, including Off, reads False.
            If String.IsNullOrEmpty(myPkiMode) Then
                myPkiMode = CSecurity.COMMON_OFF
            End If
            If myPkiMode.Equals(CSecurity.COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                myPkiMode = CSecurity.COMMON_ON
            Else
                myPkiMode = CSecurity.COMMON_OFF
            End If
        End Set
    End Property
#End Region


#Region " ImageLogSendModeType2 " '2012.02.29 Add
    <XmlIgnore()>
    Public ReadOnly Property IsImageLogSendModeType2() As Boolean
        Get

            ' Compares from the constant side, so a Nothing field reads False without throwing.
            ' The constructor default Off and Type1 both read False.
            If IMAGELOGSENDMODE_TYPE2.Equals(myImageLogSendMode) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
#End Region

#Region " SimpleSecurityEnable "
    <XmlIgnore()> _
           Public Property IsSimpleSecurityEnable() As Boolean
        Get
            ' The constructor sets Off, so this rewrite occurs only once the string property has
            ' been set to Nothing or empty.
            If mySimpleSecurityEnable Is Nothing OrElse mySimpleSecurityEnable.Length = 0 Then
                mySimpleSecurityEnable = CSecurity.COMMON_OFF
            End If
            If mySimpleSecurityEnable.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                mySimpleSecurityEnable = CSecurity.COMMON_ON
            Else
                mySimpleSecurityEnable = CSecurity.COMMON_OFF
            End If
        End Set
    End Property
#End Region

#End Region

#Region " 定数 "
    '2008.05.19 Mod Start
    Public Const SecurityLevel_None As String = "None"
    Public Const SecurityLevel_High As String = "High"

    '2008.05.19 Mod End

    Public Const AdminSettingLevel_None As String = "None"
    Public Const AdminSettingLevel_Level1 As String = "Level1"
    Public Const AdminSettingLevel_Level12 As String = "Level12"

    'SSL Certification ON/OFF
    Public Const SslCertificate_ON As String = "On"
    ''' <summary>
    ''' Holds the same text as COMMON_ON and COMMON_OFF, so values written through either pair
    ''' compare equal.
    ''' </summary>
    Public Const SslCertificate_OFF As String = "Off"

    ''' <summary>
    ''' Default for HddOverwriteErase set by the constructor. The class stores the mode name as text
    ''' and does not check it against this list.
    ''' </summary>
    Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"
    Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"
    Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"
    Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"
    Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"
    Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"
    Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"
    Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"

    'Delete After Prefom Touch-and-Print
    Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"
    Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"

    ''' <summary>
    ''' Shared On/Off texts used by most Boolean views and initializers. All comparisons against
    ''' them are ordinal and case-sensitive.
    ''' </summary>
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

    Public Const IMAGELOGSENDMODE_TYPE1 As String = "Type1"
    ''' <summary>
    ''' IsImageLogSendModeType2 returns True only for this exact value.
    ''' </summary>
    Public Const IMAGELOGSENDMODE_TYPE2 As String = "Type2"

    ''' <summary>
    ''' DeleteGenFormatInterval starts at COMMON_OFF, which is text distinct from these Day values.
    ''' </summary>
    Public Const DeleteGenFormatInterval_Day1 As String = "Day1"
    Public Const DeleteGenFormatInterval_Day2 As String = "Day2"
    Public Const DeleteGenFormatInterval_Day3 As String = "Day3"
    Public Const DeleteGenFormatInterval_Day7 As String = "Day7"
    Public Const DeleteGenFormatInterval_Day30 As String = "Day30"
#End Region

End Class
End Namespace
