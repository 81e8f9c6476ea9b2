' Holds one device's permanent security settings as a mutable data object, mostly as strings, with
' nested objects for the grouped hard-disk overwrite, inspection log, held box job and deletion
' settings. The constructor gives every field a default, Copy builds a fresh instance and
' overwrites all 28 fields from this one, and Equals compares the same 28 fields in order,
' stopping at the first difference. The XmlIgnore Boolean properties at the end are views over the
' stored On/Off or True/False text: XmlSerializer writes only the string properties, while callers
' can work with the Boolean views. Several of those getters write "Off" back into a Nothing or
' empty field, so reading one can change what Equals and serialization see afterwards.
#Region " Option Definitions "

Option Explicit On
Option Strict On

#End Region

#Region " Imports Definitions "
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter
#End Region

Namespace AdminSetting.Permanent
    Public Class CSecurity

#Region " Member Variables "
        ''' <summary>
        ''' Fields back the public properties one to one; most are strings whose expected values
        ''' appear in the constants below, but no setter checks a value against them.
        ''' </summary>
        Private mySecurityLevel As String
        Private myHddPassword As String
        Private myHddOverwriteErase As String
        ''' <summary>
        ''' Nested setting objects are created in the constructor, and Copy duplicates them through
        ''' their own Copy methods, so these fields hold Nothing only after a caller assigns Nothing
        ''' through the property.
        ''' </summary>
        Private myHddTemporaryOverwrite As CHddTemporaryOverwrite
        Private myHddOverwrite As CHddOverwrite
        Private myAdminSettingLevel As String
        Private myPasswordAgreement As String
        Private myMinPasswordLength As String
        Private myHddEncipher As String
        Private myPrivateInfoDisplay As String
        Private myCommunicationHistoryDisplay As String
        Private myInspectLog As CInspectLog
        Private myHoldBoxJob As CHoldBoxJob
        Private mySslCertificate As String
        Private myDeleteTouchAndPrint As CDeleteTouchAndPrint
        Private myDeleteAuthAndPrint As String
        Private myDeleteBoxDocument As CDeleteBoxDocument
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

#Region "Constant"
        ''' <summary>
        ''' Values stored in SecurityLevel; IsSerurityLevelHigh tests only against
        ''' SecurityLevel_None, so SecurityLevel_High is just one of many strings that count as
        ''' high.
        ''' </summary>
        Public Const SecurityLevel_None As String = "None"
        Public Const SecurityLevel_High As String = "High"

        ''' <summary>
        ''' Values for AdminSettingLevel; apart from the constructor default of
        ''' AdminSettingLevel_None, nothing in this class reads them.
        ''' </summary>
        Public Const AdminSettingLevel_None As String = "None"
        Public Const AdminSettingLevel_Level1 As String = "Level1"
        Public Const AdminSettingLevel_Level12 As String = "Level12"

        ''' <summary>
        ''' SslCertificate values; IsSslCertificate maps True and False to exactly these two strings
        ''' and reads anything other than SslCertificate_ON as False.
        ''' </summary>
        Public Const SslCertificate_ON As String = "On"
        Public Const SslCertificate_OFF As String = "Off"

        ''' <summary>
        ''' Modes for HddOverwriteErase; the constructor starts at Mode1, and no member of this
        ''' class interprets the mode beyond copying and comparing the text.
        ''' </summary>
        Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"
        Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"
        Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"
        Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"
        Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"
        Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"
        Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"
        Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"

        ''' <summary>
        ''' Values for DeleteAuthAndPrint, which the constructor sets to an empty string rather than
        ''' either of these.
        ''' </summary>
        Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"
        Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"

        ''' <summary>
        ''' Shared On/Off text used by the Boolean views below; COMMON_ON has the same value as
        ''' SslCertificate_ON, so either constant matches the same stored text.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Values for ImageLogSendMode; only Type2 is tested, by IsImageLogSendModeType2, and the
        ''' constructor stores COMMON_OFF here, which is neither type.
        ''' </summary>
        Public Const IMAGELOGSENDMODE_TYPE1 As String = "Type1"
        Public Const IMAGELOGSENDMODE_TYPE2 As String = "Type2"

        ''' <summary>
        ''' Values for DeleteGenFormatInterval; the constructor stores COMMON_OFF, a value outside
        ''' this list, and only Copy and Equals touch the field in this class.
        ''' </summary>
        Public Const DeleteGenFormatInterval_Day1 As String = "Day1"
        Public Const DeleteGenFormatInterval_Day2 As String = "Day2"
        Public Const DeleteGenFormatInterval_Day3 As String = "Day3"
        Public Const DeleteGenFormatInterval_Day7 As String = "Day7"
        Public Const DeleteGenFormatInterval_Day30 As String = "Day30"
#End Region

#Region " Properites "
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0008
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property SecurityLevel() As String
            Get
                Return mySecurityLevel
            End Get
            Set(value As String)
                ' Setters store any string, including Nothing, without validation; a Nothing here
                ' makes Equals throw NullReferenceException when this instance's side reaches the
                ' field, while a Nothing on the other instance only makes the comparison return
                ' False.
                mySecurityLevel = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0009
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property HddPassword() As String
            Get
                Return myHddPassword
            End Get
            Set(value As String)
                myHddPassword = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0010
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property HddOverwriteErase() As String
            Get
                Return myHddOverwriteErase
            End Get
            Set(value As String)
                myHddOverwriteErase = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0011
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property HddTemporaryOverwrite() As CHddTemporaryOverwrite
            Get
                Return myHddTemporaryOverwrite
            End Get
            Set(value As CHddTemporaryOverwrite)
                myHddTemporaryOverwrite = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0012
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property HddOverwrite() As CHddOverwrite
            Get
                Return myHddOverwrite
            End Get
            Set(value As CHddOverwrite)
                myHddOverwrite = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0013
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property AdminSettingLevel() As String
            Get
                Return myAdminSettingLevel
            End Get
            Set(value As String)
                myAdminSettingLevel = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0014
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property PasswordAgreement() As String
            Get
                Return myPasswordAgreement
            End Get
            Set(value As String)
                ' IsPasswordAgreement converts this text with CBool, so it works only while the
                ' text is something CBool accepts, such as "True", "False" or a number.
                myPasswordAgreement = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0015
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property MinPasswordLength() As String
            Get
                Return myMinPasswordLength
            End Get
            Set(value As String)
                ' Kept as text with a default of "8"; nothing in this class parses it, so a
                ' non-numeric value is stored, copied and compared unchanged.
                myMinPasswordLength = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0016
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property HddEncipher() As String
            Get
                Return myHddEncipher
            End Get
            Set(value As String)
                ' Holds Boolean text written by the constructor or by IsHddEncipher's setter; text
                ' that CBool cannot convert makes the IsHddEncipher getter throw
                ' InvalidCastException.
                myHddEncipher = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0017
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property PrivateInfoDisplay() As String
            Get
                Return myPrivateInfoDisplay
            End Get
            Set(value As String)
                myPrivateInfoDisplay = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0018
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property CommunicationHistoryDisplay() As String
            Get
                Return myCommunicationHistoryDisplay
            End Get
            Set(value As String)
                myCommunicationHistoryDisplay = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0019
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property InspectLog() As CInspectLog
            Get
                Return myInspectLog
            End Get
            Set(value As CInspectLog)
                myInspectLog = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0020
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property HoldBoxJob() As CHoldBoxJob
            Get
                Return myHoldBoxJob
            End Get
            Set(value As CHoldBoxJob)
                myHoldBoxJob = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0021
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property SslCertificate() As String
            Get
                Return mySslCertificate
            End Get
            Set(value As String)
                ' Both the constructor and the IsSslCertificate setter write through this property
                ' rather than the field, so both paths go through this plain setter.
                mySslCertificate = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0022
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property DeleteTouchAndPrint() As CDeleteTouchAndPrint
            Get
                Return myDeleteTouchAndPrint
            End Get
            Set(value As CDeleteTouchAndPrint)
                myDeleteTouchAndPrint = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0023
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property DeleteAuthAndPrint() As String
            Get
                Return myDeleteAuthAndPrint
            End Get
            Set(value As String)
                myDeleteAuthAndPrint = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0024
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property DeleteBoxDocument() As CDeleteBoxDocument
            Get
                Return myDeleteBoxDocument
            End Get
            Set(value As CDeleteBoxDocument)
                myDeleteBoxDocument = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0025
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property BoxCreatePermission() As String
            Get
                Return myBoxCreatePermission
            End Get
            Set(value As String)
                ' Starts empty; the IsBoxCreatePermission getter replaces an empty or Nothing
                ' value with "Off" on read, so this property's value can change without any setter
                ' call.
                myBoxCreatePermission = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0026
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property SecurePrintLimited() As String
            Get
                Return mySecurePrintLimited
            End Get
            Set(value As String)
                mySecurePrintLimited = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0027
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property CopyGuardEnable() As String
            Get
                Return myCopyGuardEnable
            End Get
            Set(value As String)
                myCopyGuardEnable = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0028
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property PasswordCopyEnable() As String
            Get
                Return myPasswordCopyEnable
            End Get
            Set(value As String)
                myPasswordCopyEnable = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0029
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property HddLogEncipherPassword() As String
            Get
                Return myHddLogEncipherPassword
            End Get
            Set(value As String)
                ' Starts as a fixed non-empty default set in the constructor and is copied and
                ' compared like any other text field.
                myHddLogEncipherPassword = value
            End Set
        End Property
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0030
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property LogTakingOutPermission() As String
            Get
                Return myLogTakingOutPermission
            End Get
            Set(value As String)
                myLogTakingOutPermission = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0031
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property FipsModeEnable() As String
            Get
                Return myFipsModeEnable
            End Get
            Set(value As String)
                myFipsModeEnable = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0032
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property SendOperatorLog() As String
            Get
                Return mySendOperatorLog
            End Get
            Set(value As String)
                mySendOperatorLog = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0033
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property PkiMode() As String
            Get
                Return myPkiMode
            End Get
            Set(value As String)
                myPkiMode = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0034
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property ImageLogSendMode() As String
            Get
                Return myImageLogSendMode
            End Get
            Set(value As String)
                myImageLogSendMode = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0035
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property DeleteGenFormatInterval() As String
            Get
                Return myDeleteGenFormatInterval
            End Get
            Set(value As String)
                myDeleteGenFormatInterval = value
            End Set
        End Property

#End Region

#Region " Constructor "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Initializes the instannce.
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Sub New()
            ' Every field gets a non-Nothing value, so none of the string comparisons in Equals
            ' meets Nothing on a freshly constructed instance; nested objects are new instances,
            ' not shared ones.
            mySecurityLevel = SecurityLevel_None
            myHddPassword = ""
            myHddOverwriteErase = HDDOVERWRITEERASE_MODE1
            myHddTemporaryOverwrite = New CHddTemporaryOverwrite()
            myHddOverwrite = New CHddOverwrite()
            myAdminSettingLevel = AdminSettingLevel_None
            ' CStr(False) stores the text "False", which IsPasswordAgreement turns back into False
            ' through CBool; HddEncipher below is set the same way.
            myPasswordAgreement = CStr(False)
            myMinPasswordLength = "8"
            myHddEncipher = CStr(False)
            myPrivateInfoDisplay = ""
            myCommunicationHistoryDisplay = ""
            myInspectLog = New CInspectLog()
            myHoldBoxJob = New CHoldBoxJob()
            ' Goes through the property, whose setter only assigns the field, so the effect is the
            ' same as setting mySslCertificate directly.
            SslCertificate = SslCertificate_OFF
            myDeleteTouchAndPrint = New CDeleteTouchAndPrint()
            myDeleteAuthAndPrint = ""
            myDeleteBoxDocument = New CDeleteBoxDocument()
            ' BoxCreatePermission, SecurePrintLimited, CopyGuardEnable and PasswordCopyEnable
            ' start empty; their Is... getters read empty as False and rewrite it to "Off" on
            ' first read.
            myBoxCreatePermission = ""
            mySecurePrintLimited = ""
            myCopyGuardEnable = ""
            myPasswordCopyEnable = ""
            ' Fixed default text for this password field; Copy and Equals treat it as an ordinary
            ' string.
            myHddLogEncipherPassword = "1234567890ABCEFGHIJK"
            ' These six start at "Off": the Is... getters for LogTakingOutPermission,
            ' FipsModeEnable, SendOperatorLog and PkiMode return False without rewriting anything,
            ' and ImageLogSendMode and DeleteGenFormatInterval hold "Off" even though their own
            ' constants are Type and Day values.
            myLogTakingOutPermission = COMMON_OFF
            myFipsModeEnable = COMMON_OFF
            mySendOperatorLog = COMMON_OFF
            myPkiMode = COMMON_OFF
            myImageLogSendMode = COMMON_OFF
            myDeleteGenFormatInterval = COMMON_OFF
        End Sub

#End Region

#Region " Public Method "
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Copy this instance of <see cref="CSecurity"></see> 
        ''' to a new instance of <see cref="CSecurity"></see> .
        ''' </summary>
        ''' <returns>The cloned <see cref="CSecurity">
        ''' </see> object</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CSecurity
            ' Starts from a fully defaulted instance and overwrites all 28 fields, so no
            ' constructor default survives in the result; a field added to the class but not to
            ' this list would keep its default in every copy.
            Dim dest As New CSecurity()
            With dest
                ' Strings are immutable, so assigning them shares text without linking the two
                ' instances; the nested objects take their own Copy result instead of the source's
                ' references.
                .SecurityLevel = SecurityLevel
                .HddPassword = HddPassword
                .HddOverwriteErase = HddOverwriteErase
                ' Each nested Copy call throws NullReferenceException if a caller has set that
                ' property to Nothing.
                .HddOverwrite = HddOverwrite.Copy()
                .HddTemporaryOverwrite = HddTemporaryOverwrite.Copy()
                .AdminSettingLevel = AdminSettingLevel
                .PasswordAgreement = PasswordAgreement
                .MinPasswordLength = MinPasswordLength
                .HddEncipher = HddEncipher
                .PrivateInfoDisplay = PrivateInfoDisplay
                .CommunicationHistoryDisplay = CommunicationHistoryDisplay
                ' Me.InspectLog.Copy without parentheses is still a method call in Visual Basic,
                ' the same as the Copy() calls around it.
                .InspectLog = Me.InspectLog.Copy
                .HoldBoxJob = HoldBoxJob.Copy()
                .SslCertificate = SslCertificate
                .DeleteTouchAndPrint = DeleteTouchAndPrint.Copy()
                .DeleteAuthAndPrint = DeleteAuthAndPrint
                .DeleteBoxDocument = DeleteBoxDocument.Copy()
                .BoxCreatePermission = BoxCreatePermission
                .SecurePrintLimited = SecurePrintLimited
                .CopyGuardEnable = CopyGuardEnable
                .PasswordCopyEnable = PasswordCopyEnable
                .HddLogEncipherPassword = HddLogEncipherPassword
                .LogTakingOutPermission = LogTakingOutPermission
                .FipsModeEnable = FipsModeEnable
                .SendOperatorLog = SendOperatorLog
                .PkiMode = PkiMode
                .ImageLogSendMode = ImageLogSendMode
                .DeleteGenFormatInterval = DeleteGenFormatInterval
            End With

            Return dest
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Equals a instance of <see cref="CSecurity"></see>
        ''' to another the instance of <see cref="CSecurity"></see> 
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True if equals, otherwise false</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CSecurity) As Boolean
            ' objInfo must not be Nothing, because the first member access inside this With block
            ' would throw; being declared without Overrides, this overload is chosen only for a
            ' CSecurity-typed argument, and Object.Equals(Object) and GetHashCode keep their
            ' default reference behavior for collections and dictionaries.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "On" and "on" differ here.
                If Me.SecurityLevel.Equals(.SecurityLevel) = False Then
                    Return False
                End If
                If Me.HddPassword.Equals(.HddPassword) = False Then
                    Return False
                End If
                If Me.HddOverwriteErase.Equals(.HddOverwriteErase) = False Then
                    Return False
                End If
                ' Nested objects are compared by their own Equals; there is no null check, so a
                ' Nothing nested property on this instance throws here.
                If Me.HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) = False Then
                    Return False
                End If
                If Me.HddOverwrite.Equals(.HddOverwrite) = False Then
                    Return False
                End If
                If Me.AdminSettingLevel.Equals(.AdminSettingLevel) = False Then
                    Return False
                End If
                If Me.PasswordAgreement.Equals(.PasswordAgreement) = False Then
                    Return False
                End If
                If Me.MinPasswordLength.Equals(.MinPasswordLength) = False Then
                    Return False
                End If
                If Me.HddEncipher.Equals(.HddEncipher) = False Then
                    Return False
                End If
                If Me.PrivateInfoDisplay.Equals(.PrivateInfoDisplay) = False Then
                    Return False
                End If
                If Me.CommunicationHistoryDisplay.Equals(.CommunicationHistoryDisplay) = False Then
                    Return False
                End If
                If Me.InspectLog.Equals(.InspectLog) = False Then
                    Return False
                End If
                If Me.HoldBoxJob.Equals(.HoldBoxJob) = False Then
                    Return False
                End If

                ' Compared as stored text, so an SslCertificate of Nothing and one of "Off" differ
                ' here even though IsSslCertificate reports False for both.
                If Me.SslCertificate.Equals(.SslCertificate) = False Then
                    Return False
                End If
                If Me.DeleteTouchAndPrint.Equals(.DeleteTouchAndPrint) = False Then
                    Return False
                End If

                If Me.DeleteAuthAndPrint.Equals(.DeleteAuthAndPrint) = False Then
                    Return False
                End If
                If Me.DeleteBoxDocument.Equals(.DeleteBoxDocument) = False Then
                    Return False
                End If
                ' Raw strings are compared, not the Boolean views: two instances that differ only
                ' in this field holding "" versus "Off" are unequal, yet reading
                ' IsBoxCreatePermission on the empty one rewrites it to "Off", after which they
                ' compare equal.
                If Me.BoxCreatePermission.Equals(.BoxCreatePermission) = False Then
                    Return False
                End If
                If Me.SecurePrintLimited.Equals(.SecurePrintLimited) = False Then
                    Return False
                End If
                If Me.CopyGuardEnable.Equals(.CopyGuardEnable) = False Then
                    Return False
                End If
                If Me.PasswordCopyEnable.Equals(.PasswordCopyEnable) = False Then
                    Return False
                End If
                If Me.HddLogEncipherPassword.Equals(.HddLogEncipherPassword) = False Then
                    Return False
                End If
                If Me.LogTakingOutPermission.Equals(.LogTakingOutPermission) = False Then
                    Return False
                End If
                If Me.FipsModeEnable.Equals(.FipsModeEnable) = False Then
                    Return False
                End If

                If Me.SendOperatorLog.Equals(.SendOperatorLog) = False Then
                    Return False
                End If

                If Me.PkiMode.Equals(.PkiMode) = False Then
                    Return False
                End If

                If Me.ImageLogSendMode.Equals(.ImageLogSendMode) = False Then
                    Return False
                End If

                If Me.DeleteGenFormatInterval.Equals(.DeleteGenFormatInterval) = False Then
                    Return False
                End If
            End With
            ' Reached only when all 28 comparisons matched.
            Return True
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Checks the security level is high.
        ''' </summary>
        ''' <returns>True if the security level is high, 
        ''' otherwise false</returns>
        ''' -----------------------------------------------------------------------------
        Public Function IsSerurityLevelHigh() As Boolean
            ' Compares the constant to the field, so a Nothing field does not throw; every value
            ' other than exactly "None" counts as high, e.g. "High" gives True, "None" gives
            ' False, and "" or Nothing give True.
            If SecurityLevel_None.Equals(mySecurityLevel) Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Checks if the password is agreed
        ''' </summary>
        ''' <returns>True if the password is agreed,
        ''' otherwise False</returns>
        ''' -----------------------------------------------------------------------------
        Public Function IsPasswordAgreement() As Boolean
            ' CBool parses the stored text: "True" gives True, the constructor default "False"
            ' gives False, and text CBool cannot convert, such as an empty string, throws
            ' InvalidCastException.
            Return CBool(Me.myPasswordAgreement)
        End Function
#End Region

#Region " Public Properties "

        ''' <summary>
        ''' XmlIgnore keeps XmlSerializer from writing this Boolean view; the HddEncipher string is
        ''' the only serialized form of the value.
        ''' </summary>
        <XmlIgnore()>
        Public Property IsHddEncipher() As Boolean
            Get
                ' CBool on the stored text; the setter writes CStr(value), i.e. "True" or "False",
                ' so a value set through this property reads back unchanged.
                Return CBool(myHddEncipher)
            End Get
            Set(value As Boolean)
                myHddEncipher = CStr(value)
            End Set
        End Property

        <XmlIgnore()>
        Public Property IsSslCertificate() As Boolean
            Get
                ' Unlike the On/Off getters below, this one does not rewrite an empty or Nothing
                ' value; anything other than SslCertificate_ON simply reads as False.
                If Me.SslCertificate = SslCertificate_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value = True Then
                    ' Writes through the SslCertificate property, so this path only ever stores
                    ' SslCertificate_ON or SslCertificate_OFF.
                    Me.SslCertificate = SslCertificate_ON
                Else
                    Me.SslCertificate = SslCertificate_OFF
                End If
            End Set
        End Property

        <XmlIgnore()>
        Public Property IsBoxCreatePermission() As Boolean
            Get
                ' Normalizes an empty or Nothing field to "Off" before testing, so this getter has
                ' a side effect: BoxCreatePermission changes from "" to "Off", and Equals, Copy
                ' and serialization then see the new text.
                If (String.IsNullOrEmpty(Me.myBoxCreatePermission)) Then
                    Me.myBoxCreatePermission = COMMON_OFF
                End If
                ' Ordinal match against "On"; any other text, such as "on" or "True", reads as
                ' False and is left in place.
                If Me.myBoxCreatePermission.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' The setter always stores one of the two COMMON constants, so after any
                ' assignment the getter's normalization no longer fires.
                If value Then
                    Me.myBoxCreatePermission = COMMON_ON
                Else
                    Me.myBoxCreatePermission = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()>
        Public Property IsSecurePrintLimited() As Boolean
            Get
                ' Same pattern as IsBoxCreatePermission: an empty or Nothing SecurePrintLimited
                ' becomes "Off" on read, then only exact "On" yields True.
                If (String.IsNullOrEmpty(Me.mySecurePrintLimited)) Then
                    Me.mySecurePrintLimited = COMMON_OFF
                End If
                If Me.mySecurePrintLimited.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    Me.mySecurePrintLimited = COMMON_ON
                Else
                    Me.mySecurePrintLimited = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()>
        Public Property IsCopyGuardEnable() As Boolean
            Get
                ' Same normalize-then-test pattern for CopyGuardEnable, which also starts empty,
                ' so its first read turns "" into "Off".
                If (String.IsNullOrEmpty(Me.myCopyGuardEnable)) Then
                    Me.myCopyGuardEnable = COMMON_OFF
                End If
                If Me.myCopyGuardEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    Me.myCopyGuardEnable = COMMON_ON
                Else
                    Me.myCopyGuardEnable = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()>
        Public Property IsPasswordCopyEnable() As Boolean
            Get
                ' Same pattern for PasswordCopyEnable; its empty constructor default is rewritten
                ' to "Off" the first time this getter runs.
                If (String.IsNullOrEmpty(Me.myPasswordCopyEnable)) Then
                    Me.myPasswordCopyEnable = COMMON_OFF
                End If
                If Me.myPasswordCopyEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    Me.myPasswordCopyEnable = COMMON_ON
                Else
                    Me.myPasswordCopyEnable = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()>
        Public Property IsLogTakingOutPermission() As Boolean
            Get
                ' LogTakingOutPermission starts as "Off", so this rewrite only fires after a
                ' caller has stored an empty string or Nothing.
                If (String.IsNullOrEmpty(Me.myLogTakingOutPermission)) Then
                    Me.myLogTakingOutPermission = COMMON_OFF
                End If
                If Me.myLogTakingOutPermission.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    Me.myLogTakingOutPermission = COMMON_ON
                Else
                    Me.myLogTakingOutPermission = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()>
        Public Property IsFipsModeEnable() As Boolean
            Get
                ' Same normalization for FipsModeEnable; it starts at "Off", so the rewrite
                ' happens only after an empty or Nothing value has been stored.
                If (String.IsNullOrEmpty(Me.myFipsModeEnable)) Then
                    Me.myFipsModeEnable = COMMON_OFF
                End If

                If Me.myFipsModeEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    Me.myFipsModeEnable = COMMON_ON
                Else
                    Me.myFipsModeEnable = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()>
        Public Property IsSendOperatorLog() As Boolean
            Get
                ' Same pattern for SendOperatorLog; only exact "On" yields True, and an empty or
                ' Nothing value is rewritten to "Off" first.
                If (String.IsNullOrEmpty(Me.mySendOperatorLog)) Then
                    Me.mySendOperatorLog = COMMON_OFF
                End If
                If Me.mySendOperatorLog.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    Me.mySendOperatorLog = COMMON_ON
                Else
                    Me.mySendOperatorLog = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()>
        Public Property IsPkiMode() As Boolean
            Get
                ' Same pattern for PkiMode, which also starts at "Off".
                If (String.IsNullOrEmpty(Me.myPkiMode)) Then
                    Me.myPkiMode = COMMON_OFF
                End If
                If Me.myPkiMode.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    Me.myPkiMode = COMMON_ON
                Else
                    Me.myPkiMode = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()>
        Public ReadOnly Property IsImageLogSendModeType2() As Boolean
            Get
                ' Read-only view with no setter and no normalization; comparing the constant to
                ' the field means a Nothing field reads as False instead of throwing, and the
                ' constructor's "Off" also reads as False.
                If IMAGELOGSENDMODE_TYPE2.Equals(Me.myImageLogSendMode) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

#End Region
    End Class

End Namespace
