' Holds one device's security-related administrator settings, mostly as text fields, plus nested
' setting objects for HDD temporary overwrite, inspect log, hold-box job, touch-and-print deletion
' and box-document deletion. The constructor gives every field a non-Nothing default. Copy and
' Equals rely on that, because both dereference each property without a null check. Copy builds a
' fresh instance and calls Copy on each nested object, while Equals walks the same fields in the
' same order and stops at the first mismatch. The XmlIgnore Boolean properties are views over the
' text fields, so XmlSerializer sees only the "On"/"Off" or "True"/"False" texts.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    '************************************************************
    '* Project Name   : System/DataObject
    '*
    '* Class Name     : CSecurity
    '* 
    '* Create Date    : 2011/08/22
    '* 
    '* Desctiption    : ŠÇ–ÊÝ’è‚ð•\‚·N[ƒX
    '************************************************************
    Public Class CSecurity

#Region "Constant"
        ''' <summary>
        ''' B“IƒZƒLƒ…ƒŠƒeƒBƒŒƒxƒ‹Š_’è’l
        ''' </summary>
        Public Const SecurityLevel_None As String = "None"

        ''' <summary>
        ''' B“IƒZƒLƒ…ƒŠƒeƒBƒŒƒxƒ‹L³’è’l
        ''' </summary>
        Public Const SecurityLevel_High As String = "High"

        ''' <summary>
        ''' Šǧ‹@”\İ’èƒŒƒxƒ‹ŒˆÏ’l
        ''' </summary>
        Public Const AdminSettingLevel_None As String = "None"

        ''' <summary>
        ''' Šǧ‹@”\İ’èƒŒƒxƒ‹LOVÁL-1'
        ''' </summary>
        Public Const AdminSettingLevel_Level1 As String = "Level1"

        ''' <summary>
        ''' Šǧ‹@”\İ’èƒŒƒxƒ‹LOVÁL-1+2'
        ''' </summary>
        Public Const AdminSettingLevel_Level12 As String = "Level12"

        ''' <summary>
        ''' SSL/TLSİ’è’l ON
        ''' </summary>
        Public Const SslCertificate_ON As String = "On"

        ''' <summary>
        ''' SSL/TLSİ’è’l OFF
        ''' </summary>
        Public Const SslCertificate_OFF As String = "Off"

        ''' <summary>
        ''' Hard Disk Overwrite Erase ŒˆÏ’l ƒ‚[ƒh1
        ''' </summary>
        Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"

        ''' <summary>
        ''' Hard Disk Overwrite Erase ŒˆÏ’l ƒ‚[ƒh2
        ''' </summary>
        Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"

        ''' <summary>
        ''' Hard Disk Overwrite Erase ŒˆÏ’l ƒ‚[ƒh3
        ''' </summary>
        Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"

        ''' <summary>
        ''' Hard Disk Overwrite Erase ŒˆÏ’l ƒ‚[ƒh4
        ''' </summary>
        Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"

        ''' <summary>
        ''' Hard Disk Overwrite Erase ŒˆÏ’l ƒ‚[ƒh5
        ''' </summary>
        Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"

        ''' <summary>
        ''' Hard Disk Overwrite Erase ŒˆÏ’l ƒ‚[ƒh6
        ''' </summary>
        Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"

        ''' <summary>
        ''' Hard Disk Overwrite Erase ŒˆÏ’l ƒ‚[ƒh7
        ''' </summary>
        Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"

        ''' <summary>
        ''' Hard Disk Overwrite Erase ŒˆÏ’l ƒ‚[ƒh8
        ''' </summary>
        Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"

        ''' <summary>
        ''' Delete Auth And Print ŒˆÏ’l Confirm User
        ''' </summary>
        Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"

        ''' <summary>
        ''' Delete Auth And Print ŒˆÏ’l Always Delete
        ''' </summary>
        Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"

        ''' <summary>
        ''' C“I‚ÌİŒvİ’èƒIƒ“
        ''' </summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary>
        ''' C“I‚ÌİŒvİ’èƒIƒt
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' ‘—M—š—ğî•ñ‘—MEŠl‚İİ’èŒˆÏ’l ƒ^ƒCƒv1
        ''' </summary>
        Public Const IMAGELOGSENDMODE_TYPE1 As String = "Type1"

        ''' <summary>
        ''' ‘—M—š—ğî•ñ‘—MEŠl‚İİ’èŒˆÏ’l ƒ^ƒCƒv2
        ''' </summary>
        Public Const IMAGELOGSENDMODE_TYPE2 As String = "Type2"

        ''' <summary>
        ''' ó‘Ô”»’èƒƒOw’è
        ''' </summary>
        Public Const DeleteGenFormatInterval_Day1 As String = "Day1"
        ''' <summary>
        ''' The DeleteGenFormatInterval_Day values are plain texts. Nothing in this class turns them
        ''' into numbers, and the field's constructor default is "Off", which is none of them.
        ''' </summary>
        Public Const DeleteGenFormatInterval_Day2 As String = "Day2"
        Public Const DeleteGenFormatInterval_Day3 As String = "Day3"
        Public Const DeleteGenFormatInterval_Day7 As String = "Day7"
        Public Const DeleteGenFormatInterval_Day30 As String = "Day30"
#End Region

#Region "Variable"
        ''' <summary>
        ''' B“IƒZƒLƒ…ƒŠƒeƒBƒŒƒxƒ‹
        ''' </summary>
        Private mySecurityLevel As String

        ''' <summary>
        ''' HDDƒpƒXƒ[ƒh
        ''' </summary>
        Private myHddPassword As String

        ''' <summary>
        ''' HDDã‘‚«Á‹Ì
        ''' </summary>
        Private myHddOverwriteErase As String

        ''' <summary>
        ''' HDDˆêŠx‚«‚Ìã‘‚«İŒv
        ''' </summary>
        Private myHddTemporaryOverwrite As CHddTemporaryOverwrite

        ''' <summary>
        ''' Šǧ‹@”\İ’èƒŒƒxƒ‹
        ''' </summary>
        Private myAdminSettingLevel As String

        ''' <summary>
        ''' ŠÇ—ÒŒ ŒÀ‚Ìğ‹à“¯ˆÓ
        ''' </summary>
        Private myPasswordAgreement As String

        ''' <summary>
        ''' Å’áƒpƒXƒ[ƒh’·
        ''' </summary>
        Private myMinPasswordLength As String

        ''' <summary>
        ''' HDDˆÃ†‰»İ’è
        ''' </summary>
        Private myHddEncipher As String

        ''' <summary>
        ''' Œöˆ«î•ñ•\¦
        ''' </summary>
        Private myPrivateInfoDisplay As String

        ''' <summary>
        ''' Œğµ—š—ğ•\¦İ’è
        ''' </summary>
        Private myCommunicationHistoryDisplay As String

        ''' <summary>
        ''' Œ^Œ©ŒíOİŒv
        ''' </summary>
        Private myInspectLog As CInspectLog

        ''' <summary>
        ''' ƒzƒ‹ƒhƒ{ƒbƒNƒXƒWƒ‡ƒu
        ''' </summary>
        Private myHoldBoxJob As CHoldBoxJob

        ''' <summary>
        ''' SSL/TLSİ’è
        ''' </summary>
        Private mySslCertificate As String

        ''' <summary>
        ''' —£”ÛT&Pİ’è
        ''' </summary>
        Private myDeleteTouchAndPrint As CDeleteTouchAndPrint

        ''' <summary>
        ''' Delete Auth And Print ŒˆÏ’l
        ''' </summary>
        Private myDeleteAuthAndPrint As String

        ''' <summary>
        ''' ‹­§ˆø‚«æƒ{ƒbƒNƒXEƒƒ‚‚ğíœ
        ''' </summary>
        Private myDeleteBoxDocument As CDeleteBoxDocument

        ''' <summary>
        ''' ‹¤—L–¼‘OÛ‘¶FƒZƒLƒ…ƒŠƒeƒBİ’èD{ƒ{ƒbƒNƒX‘€ì§ŒÀw’è
        ''' </summary>
        Private myBoxCreatePermission As String

        ''' <summary>
        ''' ‹¤—L–¼‘OÛ‘¶Fƒ_ƒCƒŒƒNƒg‘—M§ŒÀÚ×İ’è
        ''' </summary>
        Private mySecurePrintLimited As String

        ''' <summary>
        ''' ƒRƒs[•›§ƒLƒƒƒ“ƒZƒ‹ˆ—İ’è
        ''' </summary>
        Private myCopyGuardEnable As String

        ''' <summary>
        ''' ƒpƒXƒ[ƒhƒRƒs[’˜ó‚«ŞİCˆ—İ’è
        ''' </summary>
        Private myPasswordCopyEnable As String

        ''' <summary>
        ''' HDD log encipher password
        ''' </summary>
        Private myHddLogEncipherPassword As String

        ''' <summary>
        ''' Log taking out permission
        ''' </summary>
        Private myLogTakingOutPermission As String

        ''' <summary>
        ''' FIPSIvİ’è
        ''' </summary>
        Private myFipsModeEnable As String

        ''' <summary>
        ''' ‘—M‘¤—š—ğî•ñ‘—M½
        ''' </summary>
        Private mySendOperatorLog As String

        ''' <summary>
        ''' PKI mode
        ''' </summary>
        Private myPkiMode As String

        ''' <summary>
        ''' —š—ğî•ñ‘—M‘Î‰eğİ’è
        ''' </summary>
        Private myImageLogSendMode As String
        ''' <summary>
        ''' 時限付き削除設定
        ''' </summary>
        Private myDeleteGenFormatInterval As String
#End Region

#Region "Property"
        ''' <summary>
        ''' B“IƒZƒLƒ…ƒŠƒeƒBƒŒƒxƒ‹
        ''' </summary>
        Public Property SecurityLevel() As String
            Get
                Return mySecurityLevel
            End Get
            Set(ByVal value As String)
                mySecurityLevel = value
            End Set
        End Property

        ''' <summary>
        ''' HDDƒpƒXƒ[ƒh
        ''' </summary>
        Public Property HddPassword() As String
            Get
                Return myHddPassword
            End Get
            Set(ByVal value As String)
                myHddPassword = value
            End Set
        End Property

        ''' <summary>
        ''' HDDã‘‚«Á‹Ì
        ''' </summary>
        Public Property HddOverwriteErase() As String
            Get
                Return myHddOverwriteErase
            End Get
            Set(ByVal value As String)
                myHddOverwriteErase = value
            End Set
        End Property

        ''' <summary>
        ''' HDDˆêŠx‚«‚Ìã‘‚«İŒv
        ''' </summary>
        Public Property HddTemporaryOverwrite() As CHddTemporaryOverwrite
            Get
                Return myHddTemporaryOverwrite
            End Get
            Set(ByVal value As CHddTemporaryOverwrite)
                ' Assigning Nothing here makes later Copy and Equals calls throw
                ' NullReferenceException, because both call into this object directly. The same
                ' holds for InspectLog, HoldBoxJob, DeleteTouchAndPrint and DeleteBoxDocument.
                myHddTemporaryOverwrite = value
            End Set
        End Property

        ''' <summary>
        ''' Šǧ‹@”\İ’èƒŒƒxƒ‹
        ''' </summary>
        Public Property AdminSettingLevel() As String
            Get
                Return myAdminSettingLevel
            End Get
            Set(ByVal value As String)
                myAdminSettingLevel = value
            End Set
        End Property

        ''' <summary>
        ''' ŠÇ—ÒŒ ŒÀ‚Ìğ‹à“¯ˆÓ
        ''' </summary>
        Public Property PasswordAgreement() As String
            Get
                Return myPasswordAgreement
            End Get
            Set(ByVal value As String)
                ' IsPasswordAgreement converts this text with CType to Boolean. Only Boolean or
                ' numeric text, such as the constructor's "False", reads back without an
                ' InvalidCastException.
                myPasswordAgreement = value
            End Set
        End Property

        ''' <summary>
        ''' Å’áƒpƒXƒ[ƒh’·
        ''' </summary>
        Public Property MinPasswordLength() As String
            Get
                Return myMinPasswordLength
            End Get
            Set(ByVal value As String)
                ' Stored as text with no range or format check. The default is "8", and any caller
                ' needing a number must parse it.
                myMinPasswordLength = value
            End Set
        End Property

        ''' <summary>
        ''' HDDˆÃ†‰»İ’è
        ''' </summary>
        Public Property HddEncipher() As String
            Get
                Return myHddEncipher
            End Get
            Set(ByVal value As String)
                ' IsHddEncipher reads this text through CType to Boolean. Text that is neither
                ' Boolean nor numeric makes that getter throw, while values written through
                ' IsHddEncipher are always "True" or "False".
                myHddEncipher = value
            End Set
        End Property

        ''' <summary>
        ''' Œöˆ«î•ñ•\¦
        ''' </summary>
        Public Property PrivateInfoDisplay() As String
            Get
                Return myPrivateInfoDisplay
            End Get
            Set(ByVal value As String)
                myPrivateInfoDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' Œğµ—š—ğ•\¦İ’è
        ''' </summary>
        Public Property CommunicationHistoryDisplay() As String
            Get
                Return myCommunicationHistoryDisplay
            End Get
            Set(ByVal value As String)
                myCommunicationHistoryDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' Œ^Œ©ŒíOİŒv
        ''' </summary>
        Public Property InspectLog() As CInspectLog
            Get
                Return myInspectLog
            End Get
            Set(ByVal value As CInspectLog)
                myInspectLog = value
            End Set
        End Property

        ''' <summary>
        ''' ƒzƒ‹ƒhƒ{ƒbƒNƒXƒWƒ‡ƒu
        ''' </summary>
        Public Property HoldBoxJob() As CHoldBoxJob
            Get
                Return myHoldBoxJob
            End Get
            Set(ByVal value As CHoldBoxJob)
                myHoldBoxJob = value
            End Set
        End Property

        ''' <summary>
        ''' SSL/TLSİ’è
        ''' </summary>
        Public Property SslCertificate() As String
            Get
                Return mySslCertificate
            End Get
            Set(ByVal value As String)
                ' Any text is accepted here, but IsSslCertificate reads True only for exactly
                ' "On". For example, "ON" or "True" read as False.
                mySslCertificate = value
            End Set
        End Property

        ''' <summary>
        ''' —£”ÛT&Pİ’è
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
        ''' Delete Auth And Print ŒˆÏ’l
        ''' </summary>
        Public Property DeleteAuthAndPrint() As String
            Get
                Return myDeleteAuthAndPrint
            End Get
            Set(ByVal value As String)
                myDeleteAuthAndPrint = value
            End Set
        End Property

        ''' <summary>
        ''' ‹­§ˆø‚«æƒ{ƒbƒNƒXEƒƒ‚‚³‚ê‚éƒŠƒXƒg‚Ìíœ
        ''' </summary>
        Public Property DeleteBoxDocument() As CDeleteBoxDocument
            Get
                Return myDeleteBoxDocument
            End Get
            Set(ByVal value As CDeleteBoxDocument)
                myDeleteBoxDocument = value
            End Set
        End Property

        ''' <summary>
        ''' ƒ{ƒbƒNƒX»ì¬‘€ìŒ ŒÀİ’è
        ''' </summary>
        Public Property BoxCreatePermission() As String
            Get
                Return myBoxCreatePermission
            End Get
            Set(ByVal value As String)
                ' An empty or Nothing value stored here is rewritten to "Off" the next time
                ' IsBoxCreatePermission is read.
                myBoxCreatePermission = value
            End Set
        End Property

        ''' <summary>
        ''' Secure print limited
        ''' </summary>
        Public Property SecurePrintLimited() As String
            Get
                Return mySecurePrintLimited
            End Get
            Set(ByVal value As String)
                mySecurePrintLimited = value
            End Set
        End Property

        ''' <summary>
        ''' Copy guard enable
        ''' </summary>
        Public Property CopyGuardEnable() As String
            Get
                Return myCopyGuardEnable
            End Get
            Set(ByVal value As String)
                myCopyGuardEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Password copy enable
        ''' </summary>
        Public Property PasswordCopyEnable() As String
            Get
                Return myPasswordCopyEnable
            End Get
            Set(ByVal value As String)
                myPasswordCopyEnable = value
            End Set
        End Property

        ''' <summary>
        ''' ƒƒgî•ñˆÃ†‰»•¶š—ñ
        ''' </summary>
        Public Property HddLogEncipherPassword() As String
            Get
                Return myHddLogEncipherPassword
            End Get
            Set(ByVal value As String)
                myHddLogEncipherPassword = value
            End Set
        End Property

        ''' <summary>
        ''' Log taking out permission
        ''' </summary>
        Public Property LogTakingOutPermission() As String
            Get
                Return myLogTakingOutPermission
            End Get
            Set(ByVal value As String)
                myLogTakingOutPermission = value
            End Set
        End Property

        ''' <summary>
        ''' FIPSIvİ’è
        ''' </summary>
        Public Property FipsModeEnable() As String
            Get
                Return myFipsModeEnable
            End Get
            Set(ByVal value As String)
                myFipsModeEnable = value
            End Set
        End Property

        ''' <summary>
        ''' ‘—M‘¤—š—ğî•ñ‘—M½
        ''' </summary>
        Public Property SendOperatorLog() As String
            Get
                Return mySendOperatorLog
            End Get
            Set(ByVal value As String)
                mySendOperatorLog = value
            End Set
        End Property

        ''' <summary>
        ''' PKI mode
        ''' </summary>
        Public Property PkiMode() As String
            Get
                Return myPkiMode
            End Get
            Set(ByVal value As String)
                myPkiMode = value
            End Set
        End Property

        ''' <summary>
        ''' —š—ğî•ñ‘—M‘Î‰eğİ’è
        ''' </summary>
        Public Property ImageLogSendMode() As String
            Get
                Return myImageLogSendMode
            End Get
            Set(ByVal value As String)
                ' Accepts any text; IsImageLogSendModeType2 reads True only for exactly "Type2".
                myImageLogSendMode = value
            End Set
        End Property
        ''' <summary>
        ''' 時限附き削除間隔設定
        ''' </summary>
        Public Property DeleteGenFormatInterval() As String
            Get
                Return myDeleteGenFormatInterval
            End Get
            Set(ByVal value As String)
                ' No check against the DeleteGenFormatInterval_Day constants; any text, including
                ' the default "Off", is stored as given.
                myDeleteGenFormatInterval = value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Every field gets a non-Nothing value so that Copy, Equals and the Boolean views can
        ''' dereference them directly. Nested setting objects are created fresh here, so two new
        ''' instances never share one.
        ''' </summary>
        Public Sub New()
            ' A "None" level makes IsSerurityLevelHigh return False on a new instance.
            Me.mySecurityLevel = SecurityLevel_None
            Me.myHddPassword = ""
            Me.myHddOverwriteErase = HDDOVERWRITEERASE_MODE1
            Me.myHddTemporaryOverwrite = New CHddTemporaryOverwrite
            Me.myAdminSettingLevel = AdminSettingLevel_None
            ' CStr(False) stores the text "False", which IsPasswordAgreement converts back with
            ' CType without error. HddEncipher below uses the same form.
            Me.myPasswordAgreement = CStr(False)
            Me.myMinPasswordLength = "8"
            Me.myHddEncipher = CStr(False)
            Me.myPrivateInfoDisplay = ""
            Me.myCommunicationHistoryDisplay = ""
            Me.myInspectLog = New CInspectLog
            Me.myHoldBoxJob = New CHoldBoxJob
            ' Goes through the property setter rather than the field. The setter only assigns, so
            ' the result matches the field assignments around it.
            SslCertificate = SslCertificate_OFF
            Me.myDeleteTouchAndPrint = New CDeleteTouchAndPrint
            Me.myDeleteAuthAndPrint = ""
            Me.myDeleteBoxDocument = New CDeleteBoxDocument
            ' These empty-text defaults keep Equals from hitting Nothing. The Is* views for
            ' BoxCreatePermission, SecurePrintLimited, CopyGuardEnable and PasswordCopyEnable read
            ' empty as False and write "Off" back on first read.
            Me.myBoxCreatePermission = ""
            Me.mySecurePrintLimited = ""
            Me.myCopyGuardEnable = ""
            Me.myPasswordCopyEnable = ""
            Me.myHddLogEncipherPassword = "1234567890ABCEFGHIJK"
            ' These On/Off settings start as "Off", the same text as COMMON_OFF, so their Is*
            ' views read False and leave the field unchanged.
            Me.myLogTakingOutPermission = "Off"
            Me.myFipsModeEnable = "Off"
            Me.mySendOperatorLog = "Off"
            Me.myPkiMode = "Off"
            ' ImageLogSendMode and DeleteGenFormatInterval also start as "Off", which matches none
            ' of the IMAGELOGSENDMODE_ or DeleteGenFormatInterval_ constants. As a result,
            ' IsImageLogSendModeType2 reads False on a new instance.
            Me.myImageLogSendMode = "Off"
            Me.myDeleteGenFormatInterval = "Off"
        End Sub
#End Region

#Region "Function"
        ''' <summary>
        ''' ƒCƒ“ƒ^[ƒtƒFƒCƒXŒà’èƒAƒNƒZƒXİ’è‚ÌƒNƒ‰ƒX‚ğƒRƒs[‚µA•Ô‚·
        ''' </summary>
        ''' <returns>ƒCƒ“ƒ^[ƒtƒFƒCƒXƒƒ“ƒeƒi“à•”—p‚ÌƒCƒ“ƒ^[ƒtƒFƒCƒXŒà’èƒAƒNƒZƒXİ’èƒNƒ‰ƒX</returns>
        Public Function Copy() As CSecurity
            ' The new instance's constructor has already created nested objects. The assignments
            ' below replace them with copies taken from this instance.
            Dim objSecurity As New CSecurity
            With objSecurity
                ' Values are read through the plain getters, so no On/Off normalization is
                ' applied. A BoxCreatePermission of "" copies as "", not "Off".
                .SecurityLevel = Me.SecurityLevel
                .HddPassword = Me.HddPassword
                .HddOverwriteErase = Me.HddOverwriteErase
                ' Each nested object is duplicated through its own Copy, so edits to the copy's
                ' nested settings do not reach this instance. Text fields can be shared because
                ' .NET strings are immutable.
                .HddTemporaryOverwrite = Me.HddTemporaryOverwrite.Copy()
                .AdminSettingLevel = Me.AdminSettingLevel
                .PasswordAgreement = Me.PasswordAgreement
                .MinPasswordLength = Me.MinPasswordLength
                .HddEncipher = Me.HddEncipher
                .PrivateInfoDisplay = Me.PrivateInfoDisplay
                .CommunicationHistoryDisplay = Me.CommunicationHistoryDisplay
                .InspectLog = Me.InspectLog.Copy
                .HoldBoxJob = Me.HoldBoxJob.Copy()
                .SslCertificate = Me.SslCertificate
                .DeleteTouchAndPrint = Me.DeleteTouchAndPrint.Copy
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
            End With
            ' The result equals this instance under Equals, provided each nested Copy yields an
            ' object its own Equals accepts.
            Return objSecurity
        End Function

        ''' <summary>
        ''' İ’èî•ñ‚Æˆø”‚Ìİ’èî•ñ‚ğ”äŠr‚·‚éB
        ''' </summary>
        ''' <param name="objInfo">”äŠr‘ÎÛ‚ÌİŒvî•ñ</param>
        ''' <returns>True=‘S€–Ú“™ˆê/False=‚P€–Ú‚Å‚à•s“™ˆê</returns>
        Public Overloads Function Equals(ByVal objInfo As CSecurity) As Boolean
            ' This overload takes a CSecurity and does not override Object.Equals. A call with an
            ' Object-typed argument therefore binds to reference equality instead. objInfo must
            ' not be Nothing: the first check reads sys.SecurityLevel and would throw
            ' NullReferenceException.
            Dim sys As CSecurity = objInfo
            ' String.Equals is ordinal and case-sensitive, so "on" and "On" differ. Checks run in
            ' field order and return False at the first difference, so later fields are not
            ' examined.
            If Not SecurityLevel.Equals(sys.SecurityLevel) Then
                Return False
            End If
            If Not HddPassword.Equals(sys.HddPassword) Then
                Return False
            End If

            If Not HddOverwriteErase.Equals(sys.HddOverwriteErase) Then
                Return False
            End If
            ' Nested settings compare through their own Equals, so the outcome depends on how each
            ' of those types defines equality.
            If Not HddTemporaryOverwrite.Equals(sys.HddTemporaryOverwrite) Then
                Return False
            End If
            If Not AdminSettingLevel.Equals(sys.AdminSettingLevel) Then
                Return False
            End If
            If Not PasswordAgreement.Equals(sys.PasswordAgreement) Then
                Return False
            End If
            If Not MinPasswordLength.Equals(sys.MinPasswordLength) Then
                Return False
            End If
            If Not HddEncipher.Equals(sys.HddEncipher) Then
                Return False
            End If
            If Not PrivateInfoDisplay.Equals(sys.PrivateInfoDisplay) Then
                Return False
            End If
            If Not CommunicationHistoryDisplay.Equals(sys.CommunicationHistoryDisplay) Then
                Return False
            End If
            If Not InspectLog.Equals(sys.InspectLog) Then
                Return False
            End If
            If Not HoldBoxJob.Equals(sys.HoldBoxJob) Then
                Return False
            End If
            If Not SslCertificate.Equals(sys.SslCertificate) Then
                Return False
            End If
            If Not DeleteTouchAndPrint.Equals(sys.DeleteTouchAndPrint) Then
                Return False
            End If
            If Not DeleteAuthAndPrint.Equals(sys.DeleteAuthAndPrint) Then
                Return False
            End If
            If Not DeleteBoxDocument.Equals(sys.DeleteBoxDocument) Then
                Return False
            End If

            ' The comparison uses raw stored text, so "" and "Off" differ even though
            ' IsBoxCreatePermission reads both as False. Reading that Is* property first rewrites
            ' "" to "Off" and can change this result.
            If Not BoxCreatePermission.Equals(sys.BoxCreatePermission) Then
                Return False
            End If
            If Not SecurePrintLimited.Equals(sys.SecurePrintLimited) Then
                Return False
            End If
            If Not CopyGuardEnable.Equals(sys.CopyGuardEnable) Then
                Return False
            End If
            If Not PasswordCopyEnable.Equals(sys.PasswordCopyEnable) Then
                Return False
            End If
            If Not HddLogEncipherPassword.Equals(sys.HddLogEncipherPassword) Then
                Return False
            End If
            If Not LogTakingOutPermission.Equals(sys.LogTakingOutPermission) Then
                Return False
            End If
            If Not FipsModeEnable.Equals(sys.FipsModeEnable) Then
                Return False
            End If
            If Not SendOperatorLog.Equals(sys.SendOperatorLog) Then
                Return False
            End If
            If Not PkiMode.Equals(sys.PkiMode) Then
                Return False
            End If
            If Not ImageLogSendMode.Equals(sys.ImageLogSendMode) Then
                Return False
            End If
            If Not DeleteGenFormatInterval.Equals(sys.DeleteGenFormatInterval) Then
                Return False
            End If

            ' Reached only when all 27 fields matched.
            Return True
        End Function

        ''' <summary>
        ''' B“IƒZƒLƒ…ƒŠƒeƒBƒŒƒxƒ‹‹­‘‚µ”»’è(İ’è’l‚ªLÅ‰‚Ì‚İ)
        ''' </summary>
        ''' <returns>T/F</returns>
        Public Function IsSerurityLevelHigh() As Boolean
            ' Comparing from the constant side means a Nothing field does not throw. Anything
            ' other than exactly "None" counts as high: "High", "" and Nothing all return True.
            If SecurityLevel_None.Equals(Me.mySecurityLevel) Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' ğ‹à“¯ˆÓ‹@”\‚ÌİŒvî•ñ‚ğ•Ô‚·B
        ''' </summary>
        ''' <returns>ğ‹à“¯ˆÓ‹@”\‚ÌİŒvî•ñ</returns>
        Public Function IsPasswordAgreement() As Boolean
            ' VB's CType from String to Boolean accepts "True"/"False" in any case and numeric
            ' text such as "0" or "1". Other text, including "", throws InvalidCastException.
            Return CType(myPasswordAgreement, Boolean)
        End Function

        ''' <summary>
        ''' Hard Disk Encipher
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsHddEncipher() As Boolean
            Get
                ' Same conversion as IsPasswordAgreement. The stored text must be Boolean or
                ' numeric text, or this getter throws InvalidCastException.
                Return CType(myHddEncipher, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' CType from Boolean to String writes "True" or "False", which the getter always
                ' converts back without error.
                myHddEncipher = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        ''' SSL/TLS Data
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSslCertificate() As Boolean
            Get
                ' VB's = on strings treats Nothing as empty, so a Nothing field reads False here
                ' without throwing. Unlike the On/Off views below, this getter never rewrites the
                ' field.
                If mySslCertificate = SslCertificate_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only SslCertificate_ON or SslCertificate_OFF, which are the same texts as
                ' COMMON_ON and COMMON_OFF.
                If Value = True Then
                    mySslCertificate = SslCertificate_ON
                Else
                    mySslCertificate = SslCertificate_OFF
                End If
            End Set
        End Property


        ''' <summary>
        ''' Allow Box Create Permission 
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsBoxCreatePermission() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty field is replaced by "Off", so the
                ' serialized BoxCreatePermission changes after the first read. After that, only
                ' exactly "On" reads True; "ON" or "True" read False.
                If myBoxCreatePermission Is Nothing OrElse myBoxCreatePermission.Length = 0 Then
                    myBoxCreatePermission = COMMON_OFF
                End If
                If myBoxCreatePermission.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Only "On" or "Off" is ever written, so a value set here reads back unchanged.
                If Value = True Then
                    myBoxCreatePermission = COMMON_ON
                Else
                    myBoxCreatePermission = COMMON_OFF
                End If
            End Set
        End Property


        ''' <summary>
        ''' Secure print limited
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSecurePrintLimited() As Boolean
            Get
                ' Same side effect as IsBoxCreatePermission: an empty or Nothing
                ' SecurePrintLimited becomes "Off" on read.
                If mySecurePrintLimited Is Nothing OrElse mySecurePrintLimited.Length = 0 Then
                    mySecurePrintLimited = COMMON_OFF
                End If
                If mySecurePrintLimited.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    mySecurePrintLimited = COMMON_ON
                Else
                    mySecurePrintLimited = COMMON_OFF
                End If
            End Set
        End Property


        ''' <summary>
        ''' Copy guard enable
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsCopyGuardEnable() As Boolean
            Get
                ' An empty or Nothing CopyGuardEnable is rewritten to "Off" here, so Equals
                ' results taken before and after this read can differ.
                If myCopyGuardEnable Is Nothing OrElse myCopyGuardEnable.Length = 0 Then
                    myCopyGuardEnable = COMMON_OFF
                End If
                If myCopyGuardEnable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myCopyGuardEnable = COMMON_ON
                Else
                    myCopyGuardEnable = COMMON_OFF
                End If
            End Set
        End Property


        ''' <summary>
        ''' Password copy enable
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPasswordCopyEnable() As Boolean
            Get
                ' An empty or Nothing PasswordCopyEnable is rewritten to "Off" here, and only
                ' exactly "On" reads True.
                If myPasswordCopyEnable Is Nothing OrElse myPasswordCopyEnable.Length = 0 Then
                    myPasswordCopyEnable = COMMON_OFF
                End If
                If myPasswordCopyEnable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myPasswordCopyEnable = COMMON_ON
                Else
                    myPasswordCopyEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' LogTakingOutPermission
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsLogTakingOutPermission() As Boolean
            Get
                ' String.IsNullOrEmpty performs the same Nothing-or-empty test as the explicit
                ' checks above, and an empty field is likewise rewritten to "Off".
                If String.IsNullOrEmpty(myLogTakingOutPermission) Then
                    myLogTakingOutPermission = COMMON_OFF
                End If
                If myLogTakingOutPermission.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myLogTakingOutPermission = COMMON_ON
                Else
                    myLogTakingOutPermission = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' FIPSIvİ’è
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFipsModeEnable() As Boolean
            Get
                ' The constructor default "Off" passes through unchanged. Only text set directly
                ' through FipsModeEnable can be empty here.
                If String.IsNullOrEmpty(myFipsModeEnable) Then
                    myFipsModeEnable = COMMON_OFF
                End If
                If myFipsModeEnable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myFipsModeEnable = COMMON_ON
                Else
                    myFipsModeEnable = COMMON_OFF
                End If
            End Set
        End Property


        ''' <summary>
        ''' Send operator log
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSendOperatorLog() As Boolean
            Get
                ' Same normalization as the other On/Off views: an empty SendOperatorLog becomes
                ' "Off" and reads False.
                If String.IsNullOrEmpty(mySendOperatorLog) Then
                    mySendOperatorLog = COMMON_OFF
                End If
                If mySendOperatorLog.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    mySendOperatorLog = COMMON_ON
                Else
                    mySendOperatorLog = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' PKI mode
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPkiMode() As Boolean
            Get
                ' Same normalization: an empty PkiMode becomes "Off". Setting it through IsPkiMode
                ' writes only "On" or "Off".
                If String.IsNullOrEmpty(myPkiMode) Then
                    myPkiMode = COMMON_OFF
                End If
                If myPkiMode.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myPkiMode = COMMON_ON
                Else
                    myPkiMode = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' ‘—M‘¤—š—ğî•ñ‘—MEŠl‚İ‘—Mİ’è
        ''' </summary>
        ''' <returns>T/F</returns>
        <XmlIgnore()> _
        Public ReadOnly Property IsImageLogSendModeType2() As Boolean
            Get
                ' Read-only, so ImageLogSendMode can only be changed as text. Comparing from the
                ' constant side means a Nothing field yields False instead of throwing, and
                ' "Type1" or the default "Off" both yield False.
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
