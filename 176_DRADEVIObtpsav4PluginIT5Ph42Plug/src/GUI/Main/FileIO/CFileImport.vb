' Loads a backup file that the user picks into a CDevice, either for its address data or for its
' authentication settings. Each public method shows a file dialog and then an FInputCryptoKey
' dialog, reads the file with CLocalFileConctol.ImportLocalFile using the entered key, and rejects
' it unless its SysObjectId and MacAddress equal those in the given CDeviceManagementInfo. The
' address path clears box IDs and, in PKI mode, SMB credentials, runs the import validators, then
' resets edit flags through setAddressDataEditFlag. The auth path compares HDD, server, login,
' security and authentication-device settings against the device passed in, using the four
' IsConflict helpers. Results reach the caller through the ByRef device, the Boolean return and
' the public flag fields, which the caller reads after the call.
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.DetailInfo.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl

Namespace GUI.Main.FileIO
''' <summary>
''' Each instance keeps one owner form and the outcome flags of its latest import.
''' ExecuteImportAuthSetting resets all six flags when it starts, but ExecuteImportAddress resets
''' only UserCancel, so the other five keep whatever the last auth import left.
''' </summary>
Public Class CFileImport

#Region "Fields"
    ''' <summary>
    ''' Owner passed to every ShowDialog call in this class, so the file and key dialogs open as
    ''' modal children of this form.
    ''' </summary>
    Private m_ParentForm As Form
    ''' <summary>
    ''' True only when the user dismissed the file dialog with Cancel or closed the key dialog with
    ''' anything but OK. A False return with this still False means the file was read and then
    ''' rejected.
    ''' </summary>
    Public UserCancel As Boolean = False
    ''' <summary>
    ''' Set by the auth import when the backup's SecurityLevel or PasswordAgreement in DeviceDataB02
    ''' differs from the target's; each of these also makes the import return False.
    ''' </summary>
    Public OnSecurity As Boolean = False
    ''' <summary>
    ''' Carries two cases. A SysObjectId or MacAddress mismatch sets it and makes the auth import
    ''' return False. A card or biometric conflict found by the IsConflict helpers sets it but
    ''' leaves the return True. For example, a matching file whose card types the target cannot read
    ''' returns True with this flag set.
    ''' </summary>
    Public bDeviceConflict As Boolean = False
    ''' <summary>
    ''' Set by the auth import in three cases, each of which also returns False: an HDD present in
    ''' the backup but not on the target, server or middle-server authentication in the backup, or
    ''' an IsPkiMode mismatch.
    ''' </summary>
    Public bOptionConflict As Boolean = False
    ''' <summary>
    ''' Set when name and PIN login modes differ and either side uses one of the two external-server
    ''' modes; the import then returns False.
    ''' </summary>
    Public bAuthType As Boolean = False
    ''' <summary>
    ''' Starts True and is cleared by the auth import when either device's DeviceAuthMethod is
    ''' "None". While it is False, the card and biometric checks are skipped, so they cannot set
    ''' bDeviceConflict.
    ''' </summary>
    Public CanUseAuthDevice As Boolean = True
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Only stores the owner form; all flags keep their field defaults until an import runs.
    ''' </summary>
    Public Sub New(ByVal _parent As Form)
        m_ParentForm = _parent
    End Sub
#End Region

#Region "Method"
    ''' <summary>
    ''' Lets the user pick a backup file and key, then loads it. If the file belongs to the managed
    ''' device, it returns True with _Device replaced by the prepared import. _PKIModeRuning decides
    ''' whether SMB credentials are blanked, and _devDate is only passed on to the validators. On
    ''' any cancel or rejection the caller's _Device is left as it was.
    ''' </summary>
    Public Function ExecuteImportAddress(ByRef _Device As CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _HelpFolderPath As String, ByVal _devDate As String, ByVal _PKIModeRuning As Boolean) As Boolean
        ' Only UserCancel is reset here; this method never touches the conflict, security or
        ' auth-device flags.
        UserCancel = False

        Dim openFileDialog1 As New OpenFileDialog()
        openFileDialog1.DefaultExt = Utility.CConst.MFP_FILE_EXT
        openFileDialog1.Filter = Utility.CConst.MFP_FILE_FILTER
        ' Only an explicit Cancel result counts as a user cancel here, whereas the key dialog
        ' below treats any result other than OK that way.
        If openFileDialog1.ShowDialog(m_ParentForm) = DialogResult.Cancel Then
            openFileDialog1.Dispose()
            UserCancel = True
            Return False
        End If

        ' The chosen path is read before Dispose so it is still available after the dialog is
        ' released.
        Dim File As String = openFileDialog1.FileName
        openFileDialog1.Dispose()

        '------------------------------
        Dim frm As FInputCryptoKey
        ' Opened in DoRestore mode with EnableConfirm off; the auth import opens the same form in
        ' DoAuthRestore mode instead.
        frm = New FInputCryptoKey(_HelpFolderPath, FInputCryptoKey.OpenMode.DoRestore)
        frm.EnableConfirm = False
        ' Closing the key dialog in any way but OK is treated as a cancel, and the form is
        ' disposed before returning.
        If frm.ShowDialog(m_ParentForm) <> DialogResult.OK Then
            frm.Dispose()
            UserCancel = True
            Return False
        End If

        ' The key is copied out before Dispose and passed with the path to ImportLocalFile.
        Dim key As String = frm.Key
        frm.Dispose()

        ' A Nothing result is handled just below. Every later use of ImportDevice depends on that
        ' check and on the identity checks returning first.
        Dim ImportDevice As CDevice = CLocalFileConctol.ImportLocalFile(File, key)
        Dim b As Boolean = True

        If ImportDevice Is Nothing Then
            b = False
        Else
            ' The backup is accepted only for the same device: both SysObjectId and MacAddress
            ' must equal the values in _DeviceManagementInfo. Both comparisons run, but either one
            ' alone is enough to reject.
            If ImportDevice.SysObjectId <> _DeviceManagementInfo.SysObjectId Then
                b = False
            End If
            If ImportDevice.MacAddress <> _DeviceManagementInfo.MacAddress Then
                b = False
            End If
        End If

        ' Rejections return False with UserCancel still False, so the caller can tell a refused
        ' file from a cancelled dialog.
        If Not b Then
            Return False
        End If

        ' The working sets DeviceData and DeviceDataVLAN, and their B01 counterparts, are each set
        ' from a Copy of the backup's B02 data. The clean-up loops below edit only DeviceData and
        ' DeviceDataVLAN.
        ImportDevice.DeviceData = ImportDevice.DeviceDataB02.Copy()
        ImportDevice.DeviceDataB01 = ImportDevice.DeviceDataB02.Copy()
        ImportDevice.DeviceDataVLAN = ImportDevice.DeviceDataB02VLAN.Copy()
        ImportDevice.DeviceDataB01VLAN = ImportDevice.DeviceDataB02VLAN.Copy()

        ' Each abbreviation in the non-VLAN address book is adjusted according to its send mode
        ' before validation.
        For Each Abbr As CAbbr In ImportDevice.DeviceData.Address.AbbrCollection

            ' Box destinations get a fresh CBoxMode with an empty BoxID. Continue For then skips
            ' the SMB step, which a Box entry could not match anyway.
            If Abbr.WhatIsMySendMode() = CEnumDefine.SendModeType.Box Then
                Abbr.SendConfiguration.AddressInfo.BoxMode = New CBoxMode()
                Abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = ""
                Continue For
            End If

            ' SMB user and password are blanked only while PKI mode is running; with
            ' _PKIModeRuning False, SMB entries keep their credentials.
            If (Abbr.WhatIsMySendMode() = CEnumDefine.SendModeType.Smb) AndAlso _PKIModeRuning Then
                Abbr.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                Abbr.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
            End If

        Next

        ' Program keys follow the same rule: the Box ID is reset, then SMB credentials are blanked
        ' in PKI mode.
        For Each ProgramKey As CProgramKey In ImportDevice.DeviceData.Address.ProgramKeyCollection

            If ProgramKey.WhatIsMySendMode() = CEnumDefine.SendModeType.Box Then
                ProgramKey.SendConfiguration.AddressInfo.BoxMode = New CBoxMode()
                ProgramKey.SendConfiguration.AddressInfo.BoxMode.BoxID = ""
                Continue For
            End If

            If (ProgramKey.WhatIsMySendMode() = CEnumDefine.SendModeType.Smb) AndAlso _PKIModeRuning Then
                ProgramKey.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                ProgramKey.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
            End If
        Next

        ' The VLAN address book gets the same treatment, so both working sets leave this method
        ' without box IDs and, under PKI, without SMB credentials.
        For Each Abbr As CAbbr In ImportDevice.DeviceDataVLAN.Address.AbbrCollection

            If Abbr.WhatIsMySendMode() = CEnumDefine.SendModeType.Box Then
                Abbr.SendConfiguration.AddressInfo.BoxMode = New CBoxMode()
                Abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = ""
                Continue For
            End If

            If (Abbr.WhatIsMySendMode() = CEnumDefine.SendModeType.Smb) AndAlso _PKIModeRuning Then
                Abbr.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                Abbr.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
            End If

        Next

        ' Program keys of the VLAN set are handled exactly like the non-VLAN program keys.
        For Each ProgramKey As CProgramKey In ImportDevice.DeviceDataVLAN.Address.ProgramKeyCollection

            If ProgramKey.WhatIsMySendMode() = CEnumDefine.SendModeType.Box Then
                ProgramKey.SendConfiguration.AddressInfo.BoxMode = New CBoxMode()
                ProgramKey.SendConfiguration.AddressInfo.BoxMode.BoxID = ""
                Continue For
            End If

            If (ProgramKey.WhatIsMySendMode() = CEnumDefine.SendModeType.Smb) AndAlso _PKIModeRuning Then
                ProgramKey.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                ProgramKey.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
            End If
        Next

        '------------------------------

        Utility.CAbbr.ImportDataValidator(ImportDevice.DeviceDataVLAN.Address.AbbrCollection, Boolean.TrueString, _devDate, ImportDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled And ImportDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix)
        ' The VLAN abbreviation and program key collections are validated with the HDD and
        ' prefix-suffix flags read from the non-VLAN DeviceData, not from DeviceDataVLAN. The
        ' combined flag uses And, which evaluates both sides, so both DeviceDetailInfo paths are
        ' always read. Boolean.TrueString is passed as a String argument.
        Utility.CProgramKey.ImportDataValidator(ImportDevice.DeviceDataVLAN.Address.ProgramKeyCollection, Boolean.TrueString, _devDate, ImportDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled And ImportDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix)

        ' Program page names of the VLAN set go through their own validator after the
        ' abbreviations and program keys.
        Utility.CSubjectContent.ImportDataValidator(ImportDevice.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList)

        ' The non-VLAN collections are validated after the VLAN ones, with the same date and the
        ' same combined HDD and prefix-suffix flag.
        Utility.CAbbr.ImportDataValidator(ImportDevice.DeviceData.Address.AbbrCollection, Boolean.TrueString, _devDate, ImportDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled And ImportDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix)
        Utility.CProgramKey.ImportDataValidator(ImportDevice.DeviceData.Address.ProgramKeyCollection, Boolean.TrueString, _devDate, ImportDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled And ImportDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix)

        Utility.CSubjectContent.ImportDataValidator(ImportDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList)

        Dim strError As String = ""

        ' Only the non-VLAN PermanentSetting.Scan is passed here; the VLAN set has no matching
        ' call.
        Utility.CSubjectContent.Validator(ImportDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, strError)

        ' This point is reached only after the device match. The edit flags are reset on the
        ' imported device before it is handed back through the ByRef _Device.
        If b Then
            'set edit flag is delete
            setAddressDataEditFlag(ImportDevice)
            ' The caller's reference now points at the imported CDevice; this method does not
            ' modify the device it held before.
            _Device = ImportDevice
        End If

        Return b

    End Function

    ''' <summary>
    ''' Imports only authentication-related settings from a backup, after comparing them with
    ''' _CurrentDevice, the device already loaded. The local variable CurrentDevice holds the
    ''' imported backup, not the current device. _VLANAuthSelected chooses whether the VLAN data
    ''' sets are compared and copied. A True return can still come with bDeviceConflict set, or with
    ''' CanUseAuthDevice False.
    ''' </summary>
    Public Function ExecuteImportAuthSetting(ByRef _Device As CDevice, ByVal _CurrentDevice As CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _HelpFolderPath As String, ByVal _VLANAuthSelected As Boolean) As Boolean
        ' All six flags are reset so the caller reads only the outcome of this run.
        UserCancel = False
        OnSecurity = False
        bAuthType = False
        bDeviceConflict = False
        bOptionConflict = False
        CanUseAuthDevice = True
        Dim openFileDialog1 As New OpenFileDialog()
        openFileDialog1.DefaultExt = Utility.CConst.MFP_FILE_EXT
        openFileDialog1.Filter = Utility.CConst.MFP_FILE_FILTER
        ' As in the address import, only Cancel counts as a user cancel for the file dialog.
        If openFileDialog1.ShowDialog(m_ParentForm) = DialogResult.Cancel Then
            openFileDialog1.Dispose()
            UserCancel = True
            Return False
        End If

        Dim File As String = openFileDialog1.FileName
        openFileDialog1.Dispose()

        '------------------------------
        Dim frm As New FInputCryptoKey(_HelpFolderPath, FInputCryptoKey.OpenMode.DoAuthRestore)
        ' The key form is opened in DoAuthRestore mode, with confirmation disabled as in the
        ' address import.
        frm.EnableConfirm = False
        If frm.ShowDialog(m_ParentForm) <> DialogResult.OK Then
            frm.Dispose()
            UserCancel = True
            Return False
        End If

        Dim key As String = frm.Key
        frm.Dispose()

        ' CurrentDevice is the imported backup; _CurrentDevice is the caller's device, used as the
        ' reference in every comparison below.
        Dim CurrentDevice As CDevice = CLocalFileConctol.ImportLocalFile(File, key)
        Dim b As Boolean = True

        ' A file that cannot be loaded returns False with no flag set, since no comparison is
        ' made.
        If CurrentDevice Is Nothing Then
            b = False
        Else
            ' Identity mismatches set bDeviceConflict and clear b, but the checks go on, so one
            ' rejected file can set several flags.
            If CurrentDevice.SysObjectId <> _DeviceManagementInfo.SysObjectId Then
                b = False
                bDeviceConflict = True
            End If
            If CurrentDevice.MacAddress <> _DeviceManagementInfo.MacAddress Then
                b = False
                bDeviceConflict = True
            End If
            ' In the VLAN branch, authentication data is read from DeviceDataB02VLAN, while HDD,
            ' security and PKI values still come from DeviceDataB02 of both devices.
            If _VLANAuthSelected = True Then
                ' HDD handling applies only when the two Installed values differ.
                If CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) = False Then
                    ' A backup made with an HDD installed is refused for a target without one, as
                    ' an option conflict.
                    If CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True AndAlso _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = False Then
                        b = False
                        bOptionConflict = True
                    Else
                        ' Any other HDD difference, such as a target with an HDD and a backup
                        ' without, marks the backup as HDD-installed. It also multiplies the
                        ' backup's assigned-user and max-entry counts by ten. These edits happen
                        ' before the copies at the end, so they reach the working data sets.
                        CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True
                        Dim MaxEntry As Integer = 0
                        Dim AssignedAuthUser As Integer = 0
                        ' Both strings must parse. AndAlso skips the second parse if the first
                        ' fails, and then neither value is changed. For example, "100" and "300"
                        ' become "1000" and "3000". A parsed value above 214748364 makes the
                        ' product exceed Integer.MaxValue.
                        If Integer.TryParse(CurrentDevice.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser, AssignedAuthUser) AndAlso Integer.TryParse(CurrentDevice.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry, MaxEntry) Then
                            CurrentDevice.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = CStr(AssignedAuthUser * 10)
                            CurrentDevice.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = CStr(MaxEntry * 10)
                        End If
                    End If
                End If
                ' External server authentication or a middle server in the backup always fails as an option
                ' conflict, whatever the target uses.
                If CurrentDevice.DeviceDataB02VLAN.Authentication.AuthSetting.AuthenticateMode = CAuthSetting.EAuthMode.Server OrElse CurrentDevice.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.IsMiddleServerUse Then
                    b = False
                    bOptionConflict = True
                End If
                ' Name and PIN login must match exactly. When either side uses an external-server
                ' mode, any difference fails with bAuthType; when neither does, the modes are
                ' not compared. The target side is read from its working DeviceDataVLAN, not from
                ' DeviceDataB02VLAN.
                If CurrentDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer OrElse CurrentDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer Then
                    If CurrentDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> _CurrentDevice.DeviceDataVLAN.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan Then
                        b = False
                        bAuthType = True
                    End If
                End If
                If _CurrentDevice.DeviceDataVLAN.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer OrElse _CurrentDevice.DeviceDataVLAN.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer Then
                    If CurrentDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> _CurrentDevice.DeviceDataVLAN.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan Then
                        b = False
                        bAuthType = True
                    End If
                End If

                ' Disable Administrator Security Not disable
                If Not _
                    (CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel _
                    .Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel)) Then
                    b = False
                    OnSecurity = True
                End If
                ' Disable Administrator Security Not Password Agreement
                If Not _
                   (CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement _
                   .Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement)) Then
                    b = False
                    OnSecurity = True
                End If
                ' Disable Administrator Security Not IsPkiMode
                If Not _
                   (CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode _
                   .Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)) Then
                    ' An IsPkiMode mismatch counts as an option conflict, not a security one,
                    ' unlike the two checks above.
                    b = False
                    bOptionConflict = True
                End If

                ' If either device has "None" as its authentication method, the card and biometric
                ' comparison is skipped. This is an exact, case-sensitive string test.
                If CurrentDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "None" Then
                    CanUseAuthDevice = False
                End If
                If _CurrentDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "None" Then
                    CanUseAuthDevice = False
                End If
                ' Only the backup's method picks the helper, and a method other than "CardAuth" or
                ' "BiometricAuth" runs no check. Helper results set bDeviceConflict but never
                ' clear b.
                If CanUseAuthDevice = True Then
                    ' Device Authentication Device Not Card Auth
                    If CurrentDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                        ' The VLAN helper reads the card list and the target's method from
                        ' DeviceDataB02VLAN.
                        If IsConflictCardAuthVLAN(CurrentDevice, _CurrentDevice) Then
                            bDeviceConflict = True
                        End If
                    ElseIf CurrentDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                        ' The biometric helper compares the target's LoadingOption with the
                        ' backup's BiometricAuthSetting from DeviceDataB02VLAN.
                        If IsConflictBioAuthVLAN(CurrentDevice, _CurrentDevice) Then
                            bDeviceConflict = True
                        End If
                    End If
                End If
            Else
                ' The non-VLAN branch runs the same sequence of checks on the backup's
                ' DeviceDataB02. Login modes are compared with the target's DeviceData, and
                ' everything else with its DeviceDataB02.
                If CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) = False Then
                    If CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True AndAlso _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = False Then
                        b = False
                        bOptionConflict = True
                    Else
                        CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True
                        Dim MaxEntry As Integer = 0
                        Dim AssignedAuthUser As Integer = 0
                        ' Same parse-and-multiply step as in the VLAN branch, applied to the
                        ' non-VLAN counts.
                        If Integer.TryParse(CurrentDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser, AssignedAuthUser) AndAlso Integer.TryParse(CurrentDevice.DeviceDataB02.Authentication.AuthCapability.MaxEntry, MaxEntry) Then
                            CurrentDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = CStr(AssignedAuthUser * 10)
                            CurrentDevice.DeviceDataB02.Authentication.AuthCapability.MaxEntry = CStr(MaxEntry * 10)
                        End If
                    End If
                End If
                ' As in the VLAN branch, server authentication or a middle server in the backup is
                ' always an option conflict.
                If CurrentDevice.DeviceDataB02.Authentication.AuthSetting.AuthenticateMode = CAuthSetting.EAuthMode.Server OrElse CurrentDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsMiddleServerUse Then
                    b = False
                    bOptionConflict = True
                End If
                ' The backup's B02 login mode is compared with the target's working DeviceData
                ' mode, from both sides, as in the VLAN branch.
                If CurrentDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer OrElse CurrentDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer Then
                    If CurrentDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> _CurrentDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan Then
                        b = False
                        bAuthType = True
                    End If
                End If
                If _CurrentDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer OrElse _CurrentDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer Then
                    If CurrentDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> _CurrentDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan Then
                        b = False
                        bAuthType = True
                    End If
                End If

                ' Disable Administrator Security Not disable
                If Not _
                    (CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel _
                    .Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel)) Then
                    b = False
                    OnSecurity = True
                End If
                ' Disable Administrator Security Not Password Agreement
                If Not _
                   (CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement _
                   .Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement)) Then
                    b = False
                    OnSecurity = True
                End If
                ' Disable Administrator Security Not IsPkiMode
                If Not _
                   (CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode _
                   .Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)) Then
                    b = False
                    bOptionConflict = True
                End If
                ' Same "None" rule as above, here read from DeviceDataB02 of both devices.
                If CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "None" Then
                    CanUseAuthDevice = False
                End If
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "None" Then
                    CanUseAuthDevice = False
                End If
                If CanUseAuthDevice = True Then
                    ' Device Authentication Device Not Card Auth
                    If CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                        ' The non-VLAN helper variants are used here; they read only
                        ' DeviceDataB02.
                        If IsConflictCardAuth(CurrentDevice, _CurrentDevice) Then
                            bDeviceConflict = True
                        End If
                    ElseIf CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                        If IsConflictBioAuth(CurrentDevice, _CurrentDevice) Then
                            bDeviceConflict = True
                        End If
                    End If
                End If
            End If
        End If
        ' Any failed check returns False here, with the flags telling why; the imported object is
        ' not handed back.
        If Not b Then
            Return False
        End If
        '------------------------------
        If _VLANAuthSelected Then
            ' With VLAN selected, both the VLAN and non-VLAN working and B01 sets are taken from
            ' the backup's B02 data.
            CurrentDevice.DeviceDataVLAN = CurrentDevice.DeviceDataB02VLAN.Copy()
            CurrentDevice.DeviceDataB01VLAN = CurrentDevice.DeviceDataB02VLAN.Copy()
            CurrentDevice.DeviceData = CurrentDevice.DeviceDataB02.Copy()
            CurrentDevice.DeviceDataB01 = CurrentDevice.DeviceDataB02.Copy()
        Else
            ' Without VLAN, the imported device's VLAN sets keep what ImportLocalFile loaded.
            CurrentDevice.DeviceData = CurrentDevice.DeviceDataB02.Copy()
            CurrentDevice.DeviceDataB01 = CurrentDevice.DeviceDataB02.Copy()
        End If
        ' Unlike the address import, setAddressDataEditFlag is not called, so edit flags stay as
        ' loaded.
        _Device = CurrentDevice
        Return True
    End Function

    ''' <summary>
    ''' Prepares a freshly imported device in three steps. Entries flagged Delete in the working
    ''' sets become Edit. Every entry of the B02 sets is replaced by a blank object flagged Add. The
    ''' B01 sets are then taken from B02. Counts are unchanged: a B02 collection of five entries
    ''' still has five, each now blank.
    ''' </summary>
    Private Sub setAddressDataEditFlag(ByVal _Device As CDevice)
        ' Delete becomes Edit; entries with any other flag keep it.
        For iCount As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
            If _Device.DeviceData.Address.AbbrCollection(iCount).EditFlag = CEnumDefine.EEditFlag.Delete Then
                _Device.DeviceData.Address.AbbrCollection(iCount).EditFlag = CEnumDefine.EEditFlag.Edit

            End If
        Next
        For iCount As Integer = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
            If _Device.DeviceData.Address.GroupAbbrCollection(iCount).EditFlag = CEnumDefine.EEditFlag.Delete Then
                _Device.DeviceData.Address.GroupAbbrCollection(iCount).EditFlag = CEnumDefine.EEditFlag.Edit
            End If
        Next
        For iCount As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
            If _Device.DeviceData.Address.ProgramKeyCollection(iCount).EditFlag = CEnumDefine.EEditFlag.Delete Then
                _Device.DeviceData.Address.ProgramKeyCollection(iCount).EditFlag = CEnumDefine.EEditFlag.Edit

            End If
        Next

        For iCount As Integer = 0 To _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
            If _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(iCount).EditFlag = CEnumDefine.EEditFlag.Delete Then
                _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(iCount).EditFlag = CEnumDefine.EEditFlag.Edit

            End If
        Next

        ' The scan subject, content, prefix and suffix lists are handled only for DeviceData; the
        ' VLAN pass below covers address collections only.
        For iCount As Integer = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Count - 1
            If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(iCount).EditFlag = CEnumDefine.EEditFlag.Delete Then
                _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(iCount).EditFlag = CEnumDefine.EEditFlag.Edit

            End If
        Next

        For iCount As Integer = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Count - 1
            If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(iCount).EditFlag = CEnumDefine.EEditFlag.Delete Then
                _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(iCount).EditFlag = CEnumDefine.EEditFlag.Edit

            End If
        Next

        For iCount As Integer = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
            If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(iCount).EditFlag = CEnumDefine.EEditFlag.Delete Then
                _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(iCount).EditFlag = CEnumDefine.EEditFlag.Edit

            End If
        Next

        For iCount As Integer = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Count - 1
            If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(iCount).EditFlag = CEnumDefine.EEditFlag.Delete Then
                _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(iCount).EditFlag = CEnumDefine.EEditFlag.Edit

            End If
        Next

        '------------------------------

        For iCount As Integer = 0 To _Device.DeviceDataB02.Address.AbbrCollection.Count - 1
            ' Each slot is overwritten in place with a new empty object flagged Add, instead of
            ' being removed.
            _Device.DeviceDataB02.Address.AbbrCollection(iCount) = New CAbbr()
            _Device.DeviceDataB02.Address.AbbrCollection(iCount).EditFlag = CEnumDefine.EEditFlag.Add

        Next

        For iCount As Integer = 0 To _Device.DeviceDataB02.Address.GroupAbbrCollection.Count - 1
            _Device.DeviceDataB02.Address.GroupAbbrCollection(iCount) = New CGroupAbbr()
            _Device.DeviceDataB02.Address.GroupAbbrCollection(iCount).EditFlag = CEnumDefine.EEditFlag.Add

        Next

        For iCount As Integer = 0 To _Device.DeviceDataB02.Address.ProgramKeyCollection.Count - 1
            _Device.DeviceDataB02.Address.ProgramKeyCollection(iCount) = New CProgramKey()
            _Device.DeviceDataB02.Address.ProgramKeyCollection(iCount).EditFlag = CEnumDefine.EEditFlag.Add

        Next

        For iCount As Integer = 0 To _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
            _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(iCount) = New CProgramPageName()
            _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(iCount).EditFlag = CEnumDefine.EEditFlag.Add

        Next

        ' Scan lists in DeviceDataB02 are blanked the same way; DeviceDataB02VLAN has only its
        ' address lists blanked.
        For iCount As Integer = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Count - 1
            _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(iCount) = New CSubjectSetting()
            _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(iCount).EditFlag = CEnumDefine.EEditFlag.Add

        Next

        For iCount As Integer = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Count - 1
            _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(iCount) = New CContentSetting()
            _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(iCount).EditFlag = CEnumDefine.EEditFlag.Add

        Next

        For iCount As Integer = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
            _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(iCount) = New CPrefixSetting()
            _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(iCount).EditFlag = CEnumDefine.EEditFlag.Add

        Next

        For iCount As Integer = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Count - 1
            _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(iCount) = New CSuffixSetting()
            _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(iCount).EditFlag = CEnumDefine.EEditFlag.Add

        Next

        '------------------------------
        For iCount As Integer = 0 To _Device.DeviceDataVLAN.Address.AbbrCollection.Count - 1
            ' The VLAN working set gets the same Delete-to-Edit pass for abbreviations, groups,
            ' program keys and page names.
            If _Device.DeviceDataVLAN.Address.AbbrCollection(iCount).EditFlag = CEnumDefine.EEditFlag.Delete Then
                _Device.DeviceDataVLAN.Address.AbbrCollection(iCount).EditFlag = CEnumDefine.EEditFlag.Edit

            End If
        Next
        For iCount As Integer = 0 To _Device.DeviceDataVLAN.Address.GroupAbbrCollection.Count - 1
            If _Device.DeviceDataVLAN.Address.GroupAbbrCollection(iCount).EditFlag = CEnumDefine.EEditFlag.Delete Then
                _Device.DeviceDataVLAN.Address.GroupAbbrCollection(iCount).EditFlag = CEnumDefine.EEditFlag.Edit
            End If
        Next
        For iCount As Integer = 0 To _Device.DeviceDataVLAN.Address.ProgramKeyCollection.Count - 1
            If _Device.DeviceDataVLAN.Address.ProgramKeyCollection(iCount).EditFlag = CEnumDefine.EEditFlag.Delete Then
                _Device.DeviceDataVLAN.Address.ProgramKeyCollection(iCount).EditFlag = CEnumDefine.EEditFlag.Edit

            End If
        Next

        For iCount As Integer = 0 To _Device.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
            If _Device.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList(iCount).EditFlag = CEnumDefine.EEditFlag.Delete Then
                _Device.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList(iCount).EditFlag = CEnumDefine.EEditFlag.Edit

            End If
        Next


        ' B02VLAN address entries are blanked after the VLAN pass.
        For iCount As Integer = 0 To _Device.DeviceDataB02VLAN.Address.AbbrCollection.Count - 1
            _Device.DeviceDataB02VLAN.Address.AbbrCollection(iCount) = New CAbbr()
            _Device.DeviceDataB02VLAN.Address.AbbrCollection(iCount).EditFlag = CEnumDefine.EEditFlag.Add

        Next

        For iCount As Integer = 0 To _Device.DeviceDataB02VLAN.Address.GroupAbbrCollection.Count - 1
            _Device.DeviceDataB02VLAN.Address.GroupAbbrCollection(iCount) = New CGroupAbbr()
            _Device.DeviceDataB02VLAN.Address.GroupAbbrCollection(iCount).EditFlag = CEnumDefine.EEditFlag.Add

        Next

        For iCount As Integer = 0 To _Device.DeviceDataB02VLAN.Address.ProgramKeyCollection.Count - 1
            _Device.DeviceDataB02VLAN.Address.ProgramKeyCollection(iCount) = New CProgramKey()
            _Device.DeviceDataB02VLAN.Address.ProgramKeyCollection(iCount).EditFlag = CEnumDefine.EEditFlag.Add

        Next

        For iCount As Integer = 0 To _Device.DeviceDataB02VLAN.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
            _Device.DeviceDataB02VLAN.Address.ProgramPageNameInf.ProgramPageNameList(iCount) = New CProgramPageName()
            _Device.DeviceDataB02VLAN.Address.ProgramPageNameInf.ProgramPageNameList(iCount).EditFlag = CEnumDefine.EEditFlag.Add

        Next
        ' The B01 sets are taken from the blanked B02 sets last, so they hold the Add-flagged
        ' placeholders rather than the imported entries.
        _Device.DeviceDataB01VLAN = _Device.DeviceDataB02VLAN.Copy()
        _Device.DeviceDataB01 = _Device.DeviceDataB02.Copy()
    End Sub

    ''' <summary>
    ''' Returns True when the backup's card authentication cannot be used on the target. PKI
    ''' settings must match, and a PKI target skips the card check. Otherwise the target must also
    ''' use "CardAuth" and have every distinct card type of the backup enabled. Any exception
    ''' returns True.
    ''' </summary>
    Private Function IsConflictCardAuth(ByVal _Device As CDevice, ByVal _CurrentDevice As CDevice) As Boolean
        Dim isDiff As Boolean = False
        Try
            ' Differing IsPkiMode values are reported as a conflict at once.
            If Not _
                (_Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode _
                 .Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)) Then
                Return True
            End If
            ' With PKI on for both devices, the card types are not compared and no conflict is
            ' reported.
            If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode = True Then
                Return False
            End If
            If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                'setting List card enable 1
                Dim _ht As New Hashtable
                Dim valueCardType As String = String.Empty
                ' Duplicate card types collapse into one Hashtable key; for example, [Felica,
                ' Felica, Hid] leaves {Felica, Hid}. An empty backup list leaves no keys, and the
                ' result is False.
                For i As Integer = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count - 1
                    valueCardType = _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList(i).CardType
                    If _ht.ContainsKey(valueCardType) Then
                    Else
                        _ht.Add(valueCardType, valueCardType)
                    End If
                Next
                ' check
                With _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType
                    ' Each card type is checked against the target's LoadingOption.EnableCardType
                    ' flag, and the first disabled one ends the loop. Hashtable key order is not
                    ' fixed, but the True or False result does not depend on it.
                    For Each _key As String In _ht.Keys
                        Select Case _key
                        Case "Felica"
                            If Not .EnableFelica Then
                                isDiff = True
                            End If
                        Case "FcfCampus"
                            If Not .EnableFcfCampus Then
                                isDiff = True
                            End If
                        Case "FcfGeneral"
                            If Not .EnableFcfGeneral Then
                                isDiff = True
                            End If
                        Case "FelicaPrivate"
                            If Not .EnableFelicaPrivate Then
                                isDiff = True
                            End If
                        Case "Hid"
                            If Not .EnableHid Then
                                isDiff = True
                            End If
                        Case "HidIClass"
                            If Not .EnableHidiClass Then
                                isDiff = True
                            End If
                        Case "LegicPid"
                            If Not .EnableLegicPid Then
                                isDiff = True
                            End If
                        Case "MifarePid"
                            If Not .EnableMifarePid Then
                                isDiff = True
                            End If
                        Case "Ssfc"
                            If Not .EnableSsfc Then
                                isDiff = True
                            End If
                        Case "Mifare"
                            If Not .EnableMifare Then
                                isDiff = True
                            End If
                        Case "Multiple"
                            If Not .EnableMultiple Then
                                isDiff = True
                            End If
                        Case "Android"
                            If Not .EnableAndroid Then
                                isDiff = True
                            End If
                        ' An unlisted card type must equal the target's first EnableCardTypeList
                        ' entry. An empty target list throws here, and the Catch turns that into
                        ' True.
                        Case Else
                            If Not _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting _
                                .CardAuthSetting.EnableCardTypeList(0).CardType.Equals(_key) Then
                                isDiff = True
                            End If
                        End Select
                        If isDiff Then
                            Exit For
                        End If
                    Next
                End With
            Else
                ' A target that does not use "CardAuth" cannot take the backup's card settings, so
                ' this is a conflict.
                Return True
            End If
        Catch ex As Exception
            ' Any failure while reading the settings, including a Nothing object anywhere in the
            ' chain, is reported as a conflict.
            Return True
        End Try
        Return isDiff

    End Function

    ''' <summary>
    ''' Returns False only when the target reports its biometric device as "ON" and its device type
    ''' equals the backup's BiometricAuthDeviceType; both comparisons ignore case. For example, "on"
    ''' with types "TypeA" and "typea" gives False.
    ''' </summary>
    Private Function IsConflictBioAuth(ByVal _Device As CDevice, ByVal _CurrentDevice As CDevice) As Boolean
        Dim isDiff As Boolean = False
        Try
            If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper().Equals("ON") Then
                ' A Nothing type on the target is tested before ToUpper, so it returns True
                ' directly. A Nothing BiometricAuthenticationDevice or backup type throws instead
                ' and lands in the Catch, which also returns True.
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                    Return True
                End If
                If Not _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper().Equals(_Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper()) Then
                    Return True
                End If
            Else
                ' No biometric device on the target, or any value other than ON, is a conflict.
                Return True
            End If
        Catch ex As Exception
            ' As with the card helper, any exception is reported as a conflict.
            Return True
        End Try
        Return isDiff
    End Function

    ''' <summary>
    ''' VLAN variant of IsConflictCardAuth. PKI values and enabled card flags still come from
    ''' DeviceDataB02, while the target's method, the backup's card list and the fallback entry come
    ''' from DeviceDataB02VLAN.
    ''' </summary>
    Private Function IsConflictCardAuthVLAN(ByVal _Device As CDevice, ByVal _CurrentDevice As CDevice) As Boolean
        Dim isDiff As Boolean = False
        Try
            If Not _
                (_Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode _
                 .Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)) Then
                Return True
            End If
            If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode Then
                Return False
            End If
            ' The target's VLAN authentication method must also be "CardAuth", or the result is
            ' True.
            If _CurrentDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                'setting List card enable 1
                Dim _ht As New Hashtable
                Dim valueCardType As String = String.Empty
                For i As Integer = 0 To _Device.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count - 1
                    valueCardType = _Device.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList(i).CardType
                    If _ht.ContainsKey(valueCardType) Then
                    Else
                        _ht.Add(valueCardType, valueCardType)
                    End If
                Next
                ' check
                With _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType
                    ' Same per-type check and early exit as the non-VLAN helper.
                    For Each _key As String In _ht.Keys
                        Select Case _key
                        Case "Felica"
                            If Not .EnableFelica Then
                                isDiff = True
                            End If
                        Case "FcfCampus"
                            If Not .EnableFcfCampus Then
                                isDiff = True
                            End If
                        Case "FcfGeneral"
                            If Not .EnableFcfGeneral Then
                                isDiff = True
                            End If
                        Case "FelicaPrivate"
                            If Not .EnableFelicaPrivate Then
                                isDiff = True
                            End If
                        Case "Hid"
                            If Not .EnableHid Then
                                isDiff = True
                            End If
                        Case "HidIClass"
                            If Not .EnableHidiClass Then
                                isDiff = True
                            End If
                        Case "LegicPid"
                            If Not .EnableLegicPid Then
                                isDiff = True
                            End If
                        Case "MifarePid"
                            If Not .EnableMifarePid Then
                                isDiff = True
                            End If
                        Case "Ssfc"
                            If Not .EnableSsfc Then
                                isDiff = True
                            End If
                        Case "Mifare"
                            If Not .EnableMifare Then
                                isDiff = True
                            End If
                        Case "Multiple"
                            If Not .EnableMultiple Then
                                isDiff = True
                            End If
                        Case "Android"
                            If Not .EnableAndroid Then
                                isDiff = True
                            End If
                        Case Else
                            ' An unlisted type is compared with the target's first VLAN card
                            ' entry; an empty list ends in the Catch with True.
                            If Not _CurrentDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting _
                                .CardAuthSetting.EnableCardTypeList(0).CardType.Equals(_key) Then
                                isDiff = True
                            End If
                        End Select
                        If isDiff Then
                            Exit For
                        End If
                    Next
                End With
            Else
                Return True
            End If
        Catch ex As Exception
            Return True
        End Try
        Return isDiff

    End Function

    ''' <summary>
    ''' VLAN variant of IsConflictBioAuth. The target's device state and type are read from
    ''' DeviceDataB02 as before; only the backup's type comes from DeviceDataB02VLAN.
    ''' </summary>
    Private Function IsConflictBioAuthVLAN(ByVal _Device As CDevice, ByVal _CurrentDevice As CDevice) As Boolean
        Dim isDiff As Boolean = False
        Try
            If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper().Equals("ON") Then
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                    Return True
                End If
                If Not _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper().Equals(_Device.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper()) Then
                    Return True
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Return True
        End Try
        Return isDiff
    End Function

#End Region

End Class
End Namespace
