Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    '''<summary>
    ''' Security Setting.
    '''</summary>
    '''<remarks>
    '''</remarks>
    Public Class CSecurity
#Region "Member Variables - Read/Write Property"
        ''' <summary>
        ''' Field defaults are what a fresh instance compares and serializes with. A new object
        ''' starts at security level "None", overwrite mode "Mode1" and SSL "Off".
        ''' </summary>
        Private mySecurityLevel As String = SecurityLevel_None
        Private myHddPassword As String = ""
        Private myHddOverwriteErase As String = HDDOVERWRITEERASE_MODE1
        Private myHddTemporaryOverwrite As New Parameter.CHddTemporaryOverwrite()
        Private myAdminSettingLevel As String = AdminSettingLevel_None
        ''' <summary>
        ''' CStr(False) stores the text "False", which is the form CBool in IsPasswordAgreement
        ''' reads back. An empty string here would make that check throw.
        ''' </summary>
        Private myPasswordAgreement As String = CStr(False)
        ''' <summary>
        ''' Holds "True"/"False" text rather than "On"/"Off", because IsHddEncipher reads it with
        ''' CBool and writes it with CStr.
        ''' </summary>
        Private myHddEncipher As String = CStr(False)
        Private myPrivateInfoDisplay As String = ""
        Private myCommunicationHistoryDisplay As String = ""
        Private myInspectLog As New Parameter.CInspectLog()
        Private myHoldBoxJob As New Parameter.CHoldBoxJob()
        Private mySslCertificate As String = SslCertificate_OFF
        Private myDeleteTouchAndPrint As New Parameter.CDeleteTouchAndPrint()
        Private myDeleteAuthAndPrint As String = ""
        Private myDeleteBoxDocument As New Parameter.CDeleteBoxDocument()
        ''' <summary>
        ''' These start empty. The Is... properties below treat empty as "Off" and rewrite the field
        ''' to "Off" when read.
        ''' </summary>
        Private myBoxCreatePermission As String = ""
        Private mySecurePrintLimited As String = ""
        Private myCopyGuardEnable As String = ""
        Private myPasswordCopyEnable As String = ""
#End Region

#Region " Constants "
        Public Const SecurityLevel_None As String = "None"
        Public Const SecurityLevel_High As String = "High"

        Public Const AdminSettingLevel_None As String = "None"
        Public Const AdminSettingLevel_Level1 As String = "Level1"
        Public Const AdminSettingLevel_Level12 As String = "Level12"

        Public Const SslCertificate_ON As String = "On"
        Public Const SslCertificate_OFF As String = "Off"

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

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region " New "
        '''<summary>
        ''' Constructor
        '''</summary>
        '''<remarks>
        '''</remarks>
        Public Sub New()

        End Sub
#End Region

#Region " Property "
        '''<summary>
        ''' Security Level
        '''</summary>
        '''<remarks>
        ''' Security Level
        ''' Must be "None" or "High".
        '''</remarks>
        Public Property SecurityLevel() As String
            Get
                Return mySecurityLevel
            End Get
            Set(ByVal value As String)
                mySecurityLevel = value
            End Set
        End Property

        '''<summary>
        ''' HDD Password
        '''</summary>
        '''<remarks>
        ''' HDD Password
        '''</remarks>
        Public Property HddPassword() As String
            Get
                Return myHddPassword
            End Get
            Set(ByVal value As String)
                myHddPassword = value
            End Set
        End Property

        '''<summary>
        ''' HDD Overwrite Erase
        '''</summary>
        '''<remarks>
        ''' Hdd Overwrite Erase setting.
        ''' Must be any of below,
        ''' "Mode1", "Mode2", "Mode3", "Mode4",
        ''' "Mode5", "Mode6", "Mode7", "Mode8".
        '''</remarks>
        Public Property HddOverwriteErase() As String
            Get
                Return myHddOverwriteErase
            End Get
            Set(ByVal value As String)
                myHddOverwriteErase = value
            End Set
        End Property

        '''<summary>
        ''' HDD Temporary OverWrite Erase
        '''</summary>
        '''<remarks>
        '''</remarks>
        Public Property HddTemporaryOverwrite() As Parameter.CHddTemporaryOverwrite
            Get
                Return myHddTemporaryOverwrite
            End Get
            Set(ByVal Value As Parameter.CHddTemporaryOverwrite)
                myHddTemporaryOverwrite = Value
            End Set
        End Property

        '''<summary>
        ''' Admin Setting Level
        '''</summary>
        '''<remarks>
        ''' Must be any of below,
        ''' "None", "Level1", or "Level12".
        '''</remarks>
        Public Property AdminSettingLevel() As String
            Get
                Return myAdminSettingLevel
            End Get
            Set(ByVal value As String)
                myAdminSettingLevel = value
            End Set
        End Property

        '''<summary>
        ''' Password Agreement flag
        '''</summary>
        '''<remarks>
        ''' Password Agreement set flag.
        '''</remarks>
        Public Property PasswordAgreement() As String
            Get
                Return myPasswordAgreement
            End Get
            Set(ByVal value As String)
                myPasswordAgreement = value
            End Set
        End Property

        '''<summary>
        ''' HDD Encipher enable flag
        '''</summary>
        '''<remarks>
        ''' True to enable HDD Encipher.
        '''</remarks>
        Public Property HddEncipher() As String
            Get
                Return myHddEncipher
            End Get
            Set(ByVal value As String)
                myHddEncipher = value
            End Set
        End Property

        '''<summary>
        ''' Private Information Display setting
        '''</summary>
        '''<remarks>
        '''</remarks>
        Public Property PrivateInfoDisplay() As String
            Get
                Return myPrivateInfoDisplay
            End Get
            Set(ByVal value As String)
                myPrivateInfoDisplay = value
            End Set
        End Property

        '''<summary>
        ''' Communication History Display setting
        '''</summary>
        '''<remarks>
        '''</remarks>
        Public Property CommunicationHistoryDisplay() As String
            Get
                Return myCommunicationHistoryDisplay
            End Get
            Set(ByVal value As String)
                myCommunicationHistoryDisplay = value
            End Set
        End Property

        '''<summary>
        ''' Inspect Log Mode Setting
        '''</summary>
        '''<remarks>
        ''' </remarks>
        Public Property InspectLog() As Parameter.CInspectLog
            Get
                Return myInspectLog
            End Get
            Set(ByVal value As Parameter.CInspectLog)
                myInspectLog = value
            End Set
        End Property

        '''<summary>
        ''' HoldLogging Mode setting
        '''</summary>
        '''<remarks>
        ''' </remarks>
        Public Property HoldBoxJob() As Parameter.CHoldBoxJob
            Get
                Return myHoldBoxJob
            End Get
            Set(ByVal value As Parameter.CHoldBoxJob)
                myHoldBoxJob = value
            End Set
        End Property

        '''<summary>
        ''' SslCertificate 
        '''</summary>
        '''<remarks>
        ''' Must be "On" or "Off". 
        '''</remarks>
        Public Property SslCertificate() As String
            Get
                Return mySslCertificate
            End Get
            Set(ByVal value As String)
                mySslCertificate = value
            End Set
        End Property

        '''<summary>
        ''' Delete Touch and Print Settings
        '''</summary>
        '''<remarks>
        ''' </remarks>
        Public Property DeleteTouchAndPrint() As Parameter.CDeleteTouchAndPrint
            Get
                Return myDeleteTouchAndPrint
            End Get
            Set(ByVal value As Parameter.CDeleteTouchAndPrint)
                myDeleteTouchAndPrint = value
            End Set
        End Property

        '''<summary>
        ''' Delete Auth-And-Print Setting
        '''</summary>
        '''<remarks>
        ''' Must be DELETEAUTHANDPRINT_CONFIRMUSER("ConfirmUser") or DELETEAUTHANDPRINT_ALWAYSDELETE("AlwaysDelete")
        '''</remarks>
        Public Property DeleteAuthAndPrint() As String
            Get
                Return myDeleteAuthAndPrint
            End Get
            Set(ByVal value As String)
                myDeleteAuthAndPrint = value
            End Set
        End Property

        '''<summary>
        ''' Delete Box Document Setting
        '''</summary>
        '''<remarks>
        ''' </remarks>
        Public Property DeleteBoxDocument() As Parameter.CDeleteBoxDocument
            Get
                Return myDeleteBoxDocument
            End Get
            Set(ByVal value As Parameter.CDeleteBoxDocument)
                myDeleteBoxDocument = value
            End Set
        End Property

        '''<summary>
        ''' Box Create Permission setting
        '''</summary>
        '''<remarks>
        '''</remarks>
        Public Property BoxCreatePermission() As String
            Get
                Return myBoxCreatePermission
            End Get
            Set(ByVal value As String)
                myBoxCreatePermission = value
            End Set
        End Property

        '''<summary>
        ''' Secure Print Limited setting
        '''</summary>
        '''<remarks>
        '''</remarks>
        Public Property SecurePrintLimited() As String
            Get
                Return mySecurePrintLimited
            End Get
            Set(ByVal value As String)
                mySecurePrintLimited = value
            End Set
        End Property

        '''<summary>
        ''' Copy Guard Enable flag
        '''</summary>
        '''<remarks>
        ''' On to enable Copy Guard.
        '''</remarks>
        Public Property CopyGuardEnable() As String
            Get
                Return myCopyGuardEnable
            End Get
            Set(ByVal value As String)
                myCopyGuardEnable = value
            End Set
        End Property

        '''<summary>
        ''' Password Copy Enable flag
        '''</summary>
        '''<remarks>
        ''' On to enable Password Copy.
        '''</remarks>
        Public Property PasswordCopyEnable() As String
            Get
                Return myPasswordCopyEnable
            End Get
            Set(ByVal value As String)
                myPasswordCopyEnable = value
            End Set
        End Property
#End Region

#Region " Method "
        '''<summary>
        ''' Make the copy of itself.
        '''</summary>
        '''<remarks>
        ''' Make the copy of itself.
        '''</remarks>
        Public Function Copy() As CSecurity
            ' Strings are immutable, so plain assignment is enough for them. A nested setting
            ' object that goes through Copy gets its own instance in the clone.
            Dim cloneObjInfo As New CSecurity()
            With cloneObjInfo
                .SecurityLevel() = Me.SecurityLevel()
                .HddPassword() = Me.HddPassword()
                .HddOverwriteErase() = Me.HddOverwriteErase()
                .HddTemporaryOverwrite() = Me.HddTemporaryOverwrite().Copy()
                .AdminSettingLevel() = Me.AdminSettingLevel()
                .PasswordAgreement() = Me.PasswordAgreement()
                .HddEncipher() = Me.HddEncipher()
                .PrivateInfoDisplay() = Me.PrivateInfoDisplay()
                .CommunicationHistoryDisplay() = Me.CommunicationHistoryDisplay()
                .InspectLog() = Me.InspectLog().Copy()
                .HoldBoxJob() = Me.HoldBoxJob().Copy()
                .SslCertificate() = Me.SslCertificate()
                .DeleteTouchAndPrint() = Me.DeleteTouchAndPrint().Copy()
                .DeleteAuthAndPrint() = Me.DeleteAuthAndPrint()
                .DeleteBoxDocument() = Me.DeleteBoxDocument()
                .BoxCreatePermission() = Me.BoxCreatePermission()
                .SecurePrintLimited() = Me.SecurePrintLimited()
                .CopyGuardEnable() = Me.CopyGuardEnable()
                .PasswordCopyEnable() = Me.PasswordCopyEnable()
            End With

            Return cloneObjInfo
        End Function

        '''<summary>
        ''' Checks equality of values
        '''</summary>
        '''<remarks>
        ''' Checks equality of values of two instances
        '''</remarks>
        Public Function Equals(ByVal objInfo As CSecurity) As Boolean
            ' This overloads Object.Equals rather than overriding it, so it runs only when the
            ' argument is typed as CSecurity. objInfo must not be Nothing, and every string field
            ' of this instance must be set, or the calls below throw NullReferenceException.
            Dim tmpObjInfo As CSecurity

            tmpObjInfo = objInfo
            ' String.Equals compares ordinally, so "On" and "on" count as different. The first
            ' mismatch returns False without checking the rest.
            If False = Me.SecurityLevel().Equals(tmpObjInfo.SecurityLevel()) Then Return False
            If False = Me.HddPassword().Equals(tmpObjInfo.HddPassword()) Then Return False
            If False = Me.HddOverwriteErase().Equals(tmpObjInfo.HddOverwriteErase()) Then Return False
            If False = Me.HddTemporaryOverwrite().Equals(tmpObjInfo.HddTemporaryOverwrite()) Then Return False
            If False = Me.AdminSettingLevel().Equals(tmpObjInfo.AdminSettingLevel()) Then Return False
            If False = Me.PasswordAgreement().Equals(tmpObjInfo.PasswordAgreement()) Then Return False
            If False = Me.HddEncipher().Equals(tmpObjInfo.HddEncipher()) Then Return False
            If False = Me.PrivateInfoDisplay().Equals(tmpObjInfo.PrivateInfoDisplay()) Then Return False
            If False = Me.CommunicationHistoryDisplay().Equals(tmpObjInfo.CommunicationHistoryDisplay()) Then Return False
            If False = Me.InspectLog().Equals(tmpObjInfo.InspectLog()) Then Return False
            If False = Me.HoldBoxJob().Equals(tmpObjInfo.HoldBoxJob()) Then Return False
            If False = Me.SslCertificate().Equals(tmpObjInfo.SslCertificate()) Then Return False
            If False = Me.DeleteTouchAndPrint().Equals(tmpObjInfo.DeleteTouchAndPrint()) Then Return False
            If False = Me.DeleteAuthAndPrint().Equals(tmpObjInfo.DeleteAuthAndPrint()) Then Return False
            If False = Me.DeleteBoxDocument().Equals(tmpObjInfo.DeleteBoxDocument()) Then Return False
            If False = Me.BoxCreatePermission().Equals(tmpObjInfo.BoxCreatePermission()) Then Return False
            If False = Me.SecurePrintLimited().Equals(tmpObjInfo.SecurePrintLimited()) Then Return False
            If False = Me.CopyGuardEnable().Equals(tmpObjInfo.CopyGuardEnable()) Then Return False
            If False = Me.PasswordCopyEnable().Equals(tmpObjInfo.PasswordCopyEnable()) Then Return False
            tmpObjInfo = Nothing

            Return True
        End Function

        '''<summary>
        ''' Check whether Security Level setting is High or not
        '''</summary>
        '''<remarks>
        ''' True if Setting is High.
        '''</remarks>
        Public Function IsSerurityLevelHigh() As Boolean
            ' Only the exact text "None" counts as not high. "High", an empty string, Nothing or
            ' any other value all return True.
            If SecurityLevel_None.Equals(mySecurityLevel) Then
                Return False
            End If
            Return True
        End Function

        '''<summary>
        ''' Check whether Password Agreement setting is on or not
        '''</summary>
        '''<remarks>
        ''' True if Password Agreement setting is on.
        '''</remarks>
        Public Function IsPasswordAgreement() As Boolean
            ' CBool accepts "True"/"False" in any letter case, or numeric text. An empty or other
            ' string throws InvalidCastException.
            Return CBool(myPasswordAgreement)
        End Function

        '''<summary>
        ''' Check whether HDD Encipher setting is on or not
        '''</summary>
        '''<remarks>
        ''' True if HDD Encipher setting is on.
        '''</remarks>
        <XmlIgnore()> _
        Public Property IsHddEncipher() As Boolean
            Get
                ' Same CBool rules as IsPasswordAgreement: empty or non-boolean text throws.
                ' XmlIgnore keeps this Boolean view out of the XML, so only the HddEncipher text
                ' is stored.
                Return CBool(myHddEncipher)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes "True" or "False", the form the getter can read back.
                myHddEncipher = CStr(value)
            End Set
        End Property

        '''<summary>
        ''' Check whether SslCertificate setting is On or not.
        '''</summary>
        '''<remarks>
        ''' True if SslCertificate setting is On. false if Off.
        '''</remarks>
        <XmlIgnore()> _
        Public Property IsSslCertificate() As Boolean
            Get
                ' Any text other than "On", including empty or Nothing, reads as False.
                If SslCertificate_ON = Me.mySslCertificate Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Always writes one of the two constants, so after a set the field holds "On" or
                ' "Off".
                If value = True Then
                    Me.mySslCertificate = SslCertificate_ON
                Else
                    Me.mySslCertificate = SslCertificate_OFF
                End If
            End Set
        End Property

        '''<summary>
        ''' Check whether Box Create Permission setting is on or not
        '''</summary>
        '''<remarks>
        ''' True if Box Create Permission setting is on.
        '''</remarks>
        <XmlIgnore()> _
        Public Property IsBoxCreatePermission() As Boolean
            Get
                ' Reading this property has a side effect. An empty or Nothing value is rewritten
                ' to "Off", and that new value then shows in BoxCreatePermission, in Equals and in
                ' the serialized XML.
                If (Me.myBoxCreatePermission Is Nothing) OrElse (Me.myBoxCreatePermission.Length = 0) Then
                    Me.myBoxCreatePermission = COMMON_OFF
                End If

                ' Matching is ordinal and case-sensitive, so "on" reads as False.
                If Me.myBoxCreatePermission.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myBoxCreatePermission = COMMON_ON
                Else
                    Me.myBoxCreatePermission = COMMON_OFF
                End If
            End Set
        End Property

        '''<summary>
        ''' Check whether Secure Print Limited setting is on or not
        '''</summary>
        '''<remarks>
        ''' True if Secure Print Limited setting is on.
        '''</remarks>
        <XmlIgnore()> _
        Public Property IsSecurePrintLimited() As Boolean
            Get
                ' As with IsBoxCreatePermission, the getter turns an empty or Nothing field into
                ' "Off" before testing it.
                If (Me.mySecurePrintLimited Is Nothing) OrElse (Me.mySecurePrintLimited.Length = 0) Then
                    Me.mySecurePrintLimited = COMMON_OFF
                End If

                If Me.mySecurePrintLimited.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.mySecurePrintLimited = COMMON_ON
                Else
                    Me.mySecurePrintLimited = COMMON_OFF
                End If
            End Set
        End Property

        '''<summary>
        ''' Check whether Copy Guard Enable flag is on or not
        '''</summary>
        '''<remarks>
        ''' True if Copy Guard Enable is on.
        '''</remarks>
        <XmlIgnore()> _
        Public Property IsCopyGuardEnable() As Boolean
            Get
                ' The getter rewrites an empty or Nothing field to "Off", so reading it can change
                ' what Equals and serialization see.
                If (Me.myCopyGuardEnable Is Nothing) OrElse (Me.myCopyGuardEnable.Length = 0) Then
                    Me.myCopyGuardEnable = COMMON_OFF
                End If

                If Me.myCopyGuardEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myCopyGuardEnable = COMMON_ON
                Else
                    Me.myCopyGuardEnable = COMMON_OFF
                End If
            End Set
        End Property

        '''<summary>
        ''' Check whether Password Copy Enable flag is on or not
        '''</summary>
        '''<remarks>
        ''' True if Password Copy Enable is on.
        '''</remarks>
        <XmlIgnore()> _
        Public Property IsPasswordCopyEnable() As Boolean
            Get
                ' The getter rewrites an empty or Nothing field to "Off", so reading it can change
                ' what Equals and serialization see.
                If (Me.myPasswordCopyEnable Is Nothing) OrElse (Me.myPasswordCopyEnable.Length = 0) Then
                    Me.myPasswordCopyEnable = COMMON_OFF
                End If

                If Me.myPasswordCopyEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.myPasswordCopyEnable = COMMON_ON
                Else
                    Me.myPasswordCopyEnable = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
