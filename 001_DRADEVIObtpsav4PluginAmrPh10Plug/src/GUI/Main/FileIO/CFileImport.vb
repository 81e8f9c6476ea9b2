' Imports a device settings file chosen by the user and, if it passes checks against the connected
' device, hands it back as the device to use. Each public import method runs the same sequence: an
' open-file dialog, a key dialog, CLocalFileConctol.ImportLocalFile, identity and option checks,
' then copying DeviceDataB02 into DeviceData and DeviceDataB01. The address import also cleans up
' and validates address and scan lists and resets their edit flags through setAddressDataEditFlag.
' The auth import instead reports why a file was refused through the public flag fields, with card
' and biometric checks done by IsConflictCardAuth and IsConflictBioAuth.
Imports System.Windows.Forms
'----------------------------------------------------------------------------
'GB632 Add start
'----------------------------------------------------------------------------
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.DeviceInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.DeviceData
'----------------------------------------------------------------------------
'GB632 Add end
'----------------------------------------------------------------------------
Namespace GUI.Main.FileIO
''' <summary>
''' Holds the parent form for dialogs and a set of public result flags that the caller reads after
''' an Execute method returns False, to tell a cancelled dialog apart from a rejected file.
''' </summary>
Public Class CFileImport

    '----------------------------------------------------------------
    ' define the variable 
    '----------------------------------------------------------------
    Private m_ParentForm As Form
    ''' <summary>
    ''' Set to True when the user leaves either the file dialog or the key dialog without
    ''' confirming. Both Execute methods clear it at their start.
    ''' </summary>
    Public UserCancel As Boolean = False
    ''' <summary>
    ''' Set by ExecuteImportAuthSetting when the file's security level or password agreement differs
    ''' from the current device.
    ''' </summary>
    Public OnSecurity As Boolean = False
    ''' <summary>
    ''' Set by ExecuteImportAuthSetting when SysObjectId or MacAddress differ, or when the card or
    ''' biometric check reports a conflict.
    ''' </summary>
    Public bDeviceConflict As Boolean = False
    ''' <summary>
    ''' Set by ExecuteImportAuthSetting when the HDD installed state differs or the file uses the
    ''' MiddleServer authentication mode.
    ''' </summary>
    Public bOptionConflict As Boolean = False 'GB355 Add
    ''' <summary>
    ''' Reset to True at the start of ExecuteImportAuthSetting and set to False there when either device has no auth device.
    ''' </summary>
    Public CanUseAuthDevice As Boolean = True


    '----------------------------------------------------------------
    ' define the prototype of function
    '----------------------------------------------------------------
    '---------------------------------------------------------------------------------
    ' Constructor
    '---------------------------------------------------------------------------------
    Public Sub New(ByVal _parent As Form)

        ' The stored form is passed as owner to every dialog opened by the import methods.
        m_ParentForm = _parent

    End Sub


    ''' <summary>
    ''' Returns True and replaces _Device only when the file loads and belongs to the same device
    ''' (same SysObjectId and MacAddress). On any other outcome _Device is left as passed. Only
    ''' UserCancel is cleared here, so OnSecurity, bDeviceConflict and bOptionConflict keep whatever
    ''' an earlier ExecuteImportAuthSetting call left in them.
    ''' </summary>
    Public Function ExecuteImportAddress(ByRef _Device As DataObjectV41.CDevice, _
                                         ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                         ByVal _HelpFolderPath As String, _
                                         ByVal _devDate As String) As Boolean
        ' Becomes False if the file cannot be loaded or does not match the managed device.
        Dim bCheck As Boolean
        UserCancel = False

        Dim fileOpenDlg As New OpenFileDialog
        ' The dialog offers only the file type defined by CConst for device files.
        fileOpenDlg.DefaultExt = CConst.MFP_FILE_EXT
        fileOpenDlg.Filter = CConst.MFP_FILE_FILTER

        ' Only a Cancel result counts as cancelling here; the dialog is disposed on both paths.
        If fileOpenDlg.ShowDialog(m_ParentForm) = Windows.Forms.DialogResult.Cancel Then
            fileOpenDlg.Dispose()
            UserCancel = True
            Return False
        End If

        ' The file name is read before Dispose, since the dialog object is not used after that.
        Dim fileName As String = fileOpenDlg.FileName
        fileOpenDlg.Dispose()
        ' DoRestore mode is used for address import; the auth import opens the same form in
        ' DoAuthRestore mode.
        Dim frm As New FInputCryptoKey(_HelpFolderPath, FInputCryptoKey.OpenMode.DoRestore)
        frm.EnableConfirm = False
        ' Any result other than OK, not just Cancel, counts as a user cancel.
        If frm.ShowDialog(m_ParentForm) <> System.Windows.Forms.DialogResult.OK Then
            frm.Dispose()
            UserCancel = True
            Return False

        End If
        ' The key is read before Dispose and passed with the file name to ImportLocalFile.
        Dim strKey As String = frm.Key
        frm.Dispose()

        '' Analyze the file 
        Dim _ImportDevice As DataObjectV41.CDevice = CLocalFileConctol.ImportLocalFile(fileName, strKey)

        ' Starts True and is cleared by any failed check; the checks do not stop early, but any
        ' single failure rejects the file.
        bCheck = True
        If _ImportDevice Is Nothing Then
            bCheck = False
        Else
            ' Both identifiers must equal those in the management info, so a file saved from
            ' another device is refused even if its contents are valid.
            If _ImportDevice.SysObjectId <> _DeviceManagementInfo.SysObjectId Then
                bCheck = False
            End If
            If _ImportDevice.MacAddress <> _DeviceManagementInfo.MacAddress Then
                bCheck = False
            End If
        End If

        ' Rejection returns False without setting UserCancel, which is how the caller tells a
        ' rejected file from a cancelled dialog.
        If Not bCheck Then
            Return False
        End If

        ' DeviceData and DeviceDataB01 are both taken from DeviceDataB02 through its Copy method,
        ' so all three start from the same loaded content.
        _ImportDevice.DeviceData = _ImportDevice.DeviceDataB02.Copy
        _ImportDevice.DeviceDataB01 = _ImportDevice.DeviceDataB02.Copy

        ' For every abbreviation in BOX send mode, the loaded box settings are replaced by a new
        ' CBoxMode with an empty BoxID, so no box ID from the file is carried into the device.
        For Each oAbbr As DataObjectV41.Device.Address.CAbbr In _ImportDevice.DeviceData.Address.AbbrCollection
            If oAbbr.WhatIsMySendMode = SendModeType.BOX Then
                oAbbr.SendConfiguration.AddressInfo.BoxMode = New DataObjectV41.Device.Address.Parameter.CBoxMode
                oAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID = ""
            End If
        Next
        ' Same BOX cleanup as the abbreviation loop above, applied to program keys.
        For Each oPKey As DataObjectV41.Device.Address.CProgramKey In _ImportDevice.DeviceData.Address.ProgramKeyCollection
            If oPKey.WhatIsMySendMode = SendModeType.BOX Then
                oPKey.SendConfiguration.AddressInfo.BoxMode = New DataObjectV41.Device.Address.Parameter.CBoxMode
                oPKey.SendConfiguration.AddressInfo.BoxMode.BoxID = ""
            End If
        Next

        ''<2007/09/06>
        ''----------------------------------------------------------------------------------------------
        Utility.CAbbr.ImportDataValidator(_ImportDevice.DeviceData.Address.AbbrCollection, Boolean.TrueString, _devDate, _
                                   (_ImportDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled And _
                                   _ImportDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix))
        ' Both validators get the same final flag, which is True only when an HDD is installed and
        ' the system connection has IsPrefixSuffix set; for example, HDD installed but
        ' IsPrefixSuffix False gives False.
        Utility.CProgramKey.ImportDataValidator(_ImportDevice.DeviceData.Address.ProgramKeyCollection, Boolean.TrueString, _devDate, _
                                   (_ImportDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled And _
                                   _ImportDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix))
        ''----------------------------------------------------------------------------------------------
        CSubjectContent.ImportDataValidator(_ImportDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList)


        Dim Errmes As String = ""
        ' Validator checks the scan permanent settings and writes any message into Errmes.
        CSubjectContent.Validator(_ImportDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, Errmes)

        If bCheck Then
            ' Edit flags are set before the device is handed back, so the caller receives lists
            ' that are already marked for registration.
            Call setAddressDataEditFlag(_ImportDevice)
            _Device = _ImportDevice
        End If
        Return bCheck

    End Function

    ''' <summary>
    ''' Returns True and replaces _Device only when the file loads, belongs to the same device, has
    ''' the same HDD installed state, does not use MiddleServer mode, and has the same security
    ''' level and password agreement as _CurrentDevice. Card and biometric conflicts only set
    ''' bDeviceConflict and do not change the return value.
    ''' </summary>
    Public Function ExecuteImportAuthSetting(ByRef _Device As DataObjectV41.CDevice, _
                                             ByVal _CurrentDevice As DataObjectV41.CDevice, _
                                             ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                             ByVal _HelpFolderPath As String) As Boolean
        Dim bCheck As Boolean
        ' The result flags are cleared at the start of each call, so they describe only this
        ' attempt. CanUseAuthDevice is among them.
        UserCancel = False
        ' Unlike ExecuteImportAddress, this method clears every result flag at its start.
        OnSecurity = False
        bDeviceConflict = False 'GB355 Add
        bOptionConflict = False
        CanUseAuthDevice = True

        Dim fileOpenDlg As New OpenFileDialog
        fileOpenDlg.DefaultExt = CConst.MFP_FILE_EXT
        fileOpenDlg.Filter = CConst.MFP_FILE_FILTER

        If fileOpenDlg.ShowDialog(m_ParentForm) = Windows.Forms.DialogResult.Cancel Then
            fileOpenDlg.Dispose()
            UserCancel = True
            Return False
        End If

        Dim fileName As String = fileOpenDlg.FileName
        fileOpenDlg.Dispose()
        ' DoAuthRestore mode is used here; the rest of the dialog handling matches the address
        ' import.
        Dim frm As New FInputCryptoKey(_HelpFolderPath, FInputCryptoKey.OpenMode.DoAuthRestore)
        frm.EnableConfirm = False
        ' Any result other than OK is treated as a user cancel.
        If frm.ShowDialog(m_ParentForm) <> System.Windows.Forms.DialogResult.OK Then
            frm.Dispose()
            UserCancel = True
            Return False

        End If
        Dim strKey As String = frm.Key
        frm.Dispose()

        '' Analyze the file 
        Dim _ImportDevice As DataObjectV41.CDevice = CLocalFileConctol.ImportLocalFile(fileName, strKey)

        ' Each check runs even after an earlier one fails, so several flags can be set together:
        ' for example, a file with a different MAC address and a different security level sets
        ' both bDeviceConflict and OnSecurity.
        bCheck = True
        If _ImportDevice Is Nothing Then
            bCheck = False
        Else
            If _ImportDevice.SysObjectId <> _DeviceManagementInfo.SysObjectId Then
                bCheck = False
                ' A SysObjectId mismatch counts as a device conflict as well as a failure.
                bDeviceConflict = True 'GB355 Add
            End If
            If _ImportDevice.MacAddress <> _DeviceManagementInfo.MacAddress Then
                bCheck = False
                bDeviceConflict = True 'GB355 Add
            End If

            '' GB434 Add Start
            If _ImportDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) Then
            Else
                ' A different HDD installed state between file and current device is reported as
                ' an option conflict.
                bCheck = False
                bOptionConflict = True
            End If
            ' A file whose authentication mode is MiddleServer is always refused, whatever the
            ' current device's own mode.
            If _ImportDevice.DeviceDataB02.Authentication.AuthSetting.AuthenticateMode = DataObjectV41.Device.UserAuth.CAuthSetting.EAuthMode.MiddleServer Then
                bCheck = False
                bOptionConflict = True
            End If
            If _ImportDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) Then
            Else
                ' A security level that differs from the current device sets OnSecurity rather
                ' than an option conflict.
                bCheck = False
                OnSecurity = True
            End If
            If _ImportDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) Then
            Else
                ' A password agreement that differs from the current device is reported the same
                ' way as a security level mismatch.
                bCheck = False
                OnSecurity = True
            End If

            '' GB592 Add Start
            If _ImportDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper.Equals("OFF") AndAlso
               _ImportDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("OFF") AndAlso
               _ImportDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper.Equals("OFF") Then
                ' Only all three device options being OFF counts as having no auth device; ToUpper
                ' makes the match case-insensitive, so "off" and "Off" also count, while an empty
                ' value does not.
                CanUseAuthDevice = False
            End If
            If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper.Equals("OFF") AndAlso
               _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("OFF") AndAlso
               _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper.Equals("OFF") Then
                ' The same test on the current device: if either device has no auth device, the
                ' card and biometric checks below are skipped.
                CanUseAuthDevice = False
            End If
            ' The method name is compared with Equals, which is case-sensitive; values other than
            ' "CardAuth" or "BiometricAuth" skip the conflict checks entirely.
            If CanUseAuthDevice Then
                '' AuthDevice
                If _ImportDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    '' cardauth
                    If IsConflictCardAuth(_ImportDevice, _CurrentDevice) Then
                        bDeviceConflict = True
                    End If
                ElseIf _ImportDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                    '' Biometric
                    If IsConflictBioAuth(_ImportDevice, _CurrentDevice) Then
                        bDeviceConflict = True
                    End If  '' GB434 Add End
                End If
            End If
            '' GB592 Add End
        End If

        ' On rejection _Device is left as passed and the flags set above tell the caller why.
        If Not bCheck Then
            Return False
        End If

        ' Unlike the address import, setAddressDataEditFlag is not called here, so edit flags stay
        ' as loaded from the file.
        _ImportDevice.DeviceData = _ImportDevice.DeviceDataB02.Copy
        _ImportDevice.DeviceDataB01 = _ImportDevice.DeviceDataB02.Copy

        _Device = _ImportDevice
        Return True

    End Function

    ''' <summary>
    ''' Set EditFlag 
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <remarks></remarks>
    Private Sub setAddressDataEditFlag(ByVal _Device As DataObjectV41.CDevice)
        ' Works in two passes over the same eight lists. In DeviceData every item marked Deleted
        ' is changed to Registered, and other flags are left as they are. In DeviceDataB02 every
        ' item is replaced by a new empty object marked NotRegistered, keeping only the item
        ' count. For example, a list of three items leaves three blank NotRegistered entries.
        ' DeviceDataB01 is then taken from DeviceDataB02 through Copy.
        Dim nAI, nGI, nPKI, nPGNI, nSJSI, nCSI, nPSI, nSSI As Integer

        '----------------------------------------------------------
        ' AbbrCollection
        '----------------------------------------------------------
        For nAI = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
            ' The first pass edits only the flag on the existing DeviceData objects, never
            ' replaces them.
            If _Device.DeviceData.Address.AbbrCollection(nAI).EditFlag = EEditFlag.Deleted Then
                '' Set Flag 
                _Device.DeviceData.Address.AbbrCollection(nAI).EditFlag = EEditFlag.Registered
            End If
        Next

        '----------------------------------------------------------
        ' GroupAbbrCollection
        '----------------------------------------------------------
        For nGI = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
            If _Device.DeviceData.Address.GroupAbbrCollection(nGI).EditFlag = EEditFlag.Deleted Then
                '' Set Flag 
                _Device.DeviceData.Address.GroupAbbrCollection(nGI).EditFlag = EEditFlag.Registered
            End If
        Next

        '----------------------------------------------------------
        ' ProgramKeyCollection
        '----------------------------------------------------------
        For nPKI = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
            If _Device.DeviceData.Address.ProgramKeyCollection(nPKI).EditFlag = EEditFlag.Deleted Then
                '' Set Flag 
                _Device.DeviceData.Address.ProgramKeyCollection(nPKI).EditFlag = EEditFlag.Registered
            End If
        Next

        '----------------------------------------------------------
        ' ProgramPageNameList
        '----------------------------------------------------------
        For nPGNI = 0 To _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
            If _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(nPGNI).EditFlag = EEditFlag.Deleted Then
                '' Set Flag 
                _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(nPGNI).EditFlag = EEditFlag.Registered
            End If
        Next

        '----------------------------------------------------------
        ' SubjectSettingList
        '----------------------------------------------------------
        For nSJSI = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Count - 1
            If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(nSJSI).EditFlag = EEditFlag.Deleted Then
                '' Set Flag 
                _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(nSJSI).EditFlag = EEditFlag.Registered
            End If
        Next

        '----------------------------------------------------------
        ' ContentSettingList
        '----------------------------------------------------------
        For nCSI = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Count - 1
            If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(nCSI).EditFlag = EEditFlag.Deleted Then
                '' Set Flag 
                _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(nCSI).EditFlag = EEditFlag.Registered
            End If
        Next

        '----------------------------------------------------------
        ' PrefixSettingList
        '----------------------------------------------------------
        For nPSI = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
            If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(nPSI).EditFlag = EEditFlag.Deleted Then
                '' Set Flag 
                _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(nPSI).EditFlag = EEditFlag.Registered
            End If
        Next

        '----------------------------------------------------------
        ' SuffixSettingList
        '----------------------------------------------------------
        For nSSI = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Count - 1
            If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(nSSI).EditFlag = EEditFlag.Deleted Then
                '' Set Flag 
                _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(nSSI).EditFlag = EEditFlag.Registered
            End If
        Next

        '----------------------------------------------------------
        ' AbbrCollection
        '----------------------------------------------------------
        For nAI = 0 To _Device.DeviceDataB02.Address.AbbrCollection.Count - 1
            '' Add Flag
            _Device.DeviceDataB02.Address.AbbrCollection(nAI) = New DataObjectV41.Device.Address.CAbbr
            ' The second pass discards the content loaded into DeviceDataB02 and keeps only how
            ' many entries each list had.
            _Device.DeviceDataB02.Address.AbbrCollection(nAI).EditFlag = EEditFlag.NotRegistered
        Next

        '----------------------------------------------------------
        ' GroupAbbrCollection
        '----------------------------------------------------------
        For nGI = 0 To _Device.DeviceDataB02.Address.GroupAbbrCollection.Count - 1
            '' Add Flag
            _Device.DeviceDataB02.Address.GroupAbbrCollection(nGI) = New DataObjectV41.Device.Address.CGroupAbbr
            _Device.DeviceDataB02.Address.GroupAbbrCollection(nGI).EditFlag = EEditFlag.NotRegistered
        Next

        '----------------------------------------------------------
        ' ProgramKeyCollection
        '----------------------------------------------------------
        For nPKI = 0 To _Device.DeviceDataB02.Address.ProgramKeyCollection.Count - 1
            '' Add Flag
            _Device.DeviceDataB02.Address.ProgramKeyCollection(nPKI) = New DataObjectV41.Device.Address.CProgramKey
            _Device.DeviceDataB02.Address.ProgramKeyCollection(nPKI).EditFlag = EEditFlag.NotRegistered
        Next

        '----------------------------------------------------------
        ' ProgramPageNameList
        '----------------------------------------------------------
        For nPGNI = 0 To _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
            '' Add Flag
            _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(nPGNI) = New DataObjectV41.Device.Address.Parameter.CProgramPageName
            _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(nPGNI).EditFlag = EEditFlag.NotRegistered
        Next

        '----------------------------------------------------------
        ' SubjectSettingList
        '----------------------------------------------------------
        For nSJSI = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Count - 1
            '' Add Flag
            _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(nSJSI) = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
            _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(nSJSI).EditFlag = EEditFlag.NotRegistered
        Next

        '----------------------------------------------------------
        ' ContentSettingList
        '----------------------------------------------------------
        For nCSI = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Count - 1
            '' Add Flag
            _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(nCSI) = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CContentSetting
            _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(nCSI).EditFlag = EEditFlag.NotRegistered
        Next

        '----------------------------------------------------------
        ' PrefixSettingList
        '----------------------------------------------------------
        For nPSI = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
            '' Add Flag
            _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(nPSI) = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
            _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(nPSI).EditFlag = EEditFlag.NotRegistered
        Next

        '----------------------------------------------------------
        ' SuffixSettingList
        '----------------------------------------------------------
        For nSSI = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Count - 1
            '' Add Flag
            _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(nSSI) = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
            _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(nSSI).EditFlag = EEditFlag.NotRegistered
        Next

        ' DeviceDataB01 is refreshed last, after all blank entries exist, so it matches the
        ' blanked DeviceDataB02 rather than the loaded content.
        _Device.DeviceDataB01 = _Device.DeviceDataB02.Copy


    End Sub

    ''' <summary>
    ''' Returns True (a conflict) unless the current device has card authentication or a loadable
    ''' device ON, lists its enabled card types, and IsCardEnabled confirms the file's card type
    ''' among them. Any exception thrown during these checks is also reported as a conflict.
    ''' </summary>
    Private Function IsConflictCardAuth(ByVal _Device As DataObjectV41.CDevice, _
                                  ByVal _CurrentDevice As DataObjectV41.CDevice) As Boolean
        ' Starts False, so False is returned only when a matched card type is found enabled on the
        ' current device.
        Dim bResult As Boolean = False

        Try
            ' Either option being "ON" (any case) is enough to go on to the card type checks.
            If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper.Equals("ON") OrElse
               _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper.Equals("ON") Then
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType Is Nothing Then
                    '' CardType not found 
                    bResult = True
                    ' Exit Try skips the card type checks and returns the True just set.
                    Exit Try
                End If

                ' The card type is read from the imported file and checked against what the
                ' current device reports as enabled.
                Dim strCardType As String = _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                ' Each known card type name is checked the same way: a conflict is reported when
                ' IsCardEnabled returns False for that name on the current device.
                If strCardType = "FcfCampus" Then
                    If Global.DRADEVIO.bt.psa.v4.Utility.CVersionConvertUtility.IsCardEnabled(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType, "FcfCampus") Then
                    Else
                        bResult = True
                    End If
                ElseIf strCardType = "FcfGeneral" Then
                    If Global.DRADEVIO.bt.psa.v4.Utility.CVersionConvertUtility.IsCardEnabled(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType, "FcfGeneral") Then
                    Else
                        bResult = True
                    End If
                ElseIf strCardType = "Felica" Then
                    If Global.DRADEVIO.bt.psa.v4.Utility.CVersionConvertUtility.IsCardEnabled(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType, "Felica") Then
                    Else
                        bResult = True
                    End If
                ElseIf strCardType = "Hid" Then
                    If Global.DRADEVIO.bt.psa.v4.Utility.CVersionConvertUtility.IsCardEnabled(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType, "Hid") Then
                    Else
                        bResult = True
                    End If
                ElseIf strCardType = "LegicPid" Then
                    If Global.DRADEVIO.bt.psa.v4.Utility.CVersionConvertUtility.IsCardEnabled(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType, "LegicPid") Then
                    Else
                        bResult = True
                    End If
                ElseIf strCardType = "Mifare" Then
                    If Global.DRADEVIO.bt.psa.v4.Utility.CVersionConvertUtility.IsCardEnabled(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType, "Mifare") Then
                    Else
                        bResult = True
                    End If
                ElseIf strCardType = "MifarePid" Then
                    If Global.DRADEVIO.bt.psa.v4.Utility.CVersionConvertUtility.IsCardEnabled(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType, "MifarePid") Then
                    Else
                        bResult = True
                    End If
                ElseIf strCardType = "Ssfc" Then
                    If Global.DRADEVIO.bt.psa.v4.Utility.CVersionConvertUtility.IsCardEnabled(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType, "Ssfc") Then
                    Else
                        bResult = True
                    End If
                ElseIf strCardType = "HidIClass" Then 'hidiclass
                    ' The file value matched here is "HidIClass", while the name passed to
                    ' IsCardEnabled is "HidiClass", differing in case.
                    If Global.DRADEVIO.bt.psa.v4.Utility.CVersionConvertUtility.IsCardEnabled(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType, "HidiClass") Then
                    Else
                        bResult = True
                    End If
                Else
                    '' CardType not found 
                    bResult = True
                End If
            Else
                '' Card not exist
                bResult = True
            End If
        Catch ex As Exception
            '' CardType not found 
            bResult = True
        End Try

        ' True here means conflict; the caller only records it in bDeviceConflict.
        Return bResult
    End Function

    ''' <summary>
    ''' Returns True (a conflict) unless the current device has its biometric device ON and reports
    ''' a device type equal, ignoring case, to the biometric device type in the imported file. For
    ''' example, "ABC" against "abc" is no conflict. Any exception thrown, for instance by ToUpper
    ''' on a missing type in the file, is reported as a conflict.
    ''' </summary>
    Private Function IsConflictBioAuth(ByVal _Device As DataObjectV41.CDevice, _
                                   ByVal _CurrentDevice As DataObjectV41.CDevice) As Boolean
        Dim bResult As Boolean = False

        Try
            If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON") Then
                ' A current device with biometric ON but no device type is a conflict, and Exit
                ' Try returns at once.
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                    '' Card Biometric Type not found 
                    bResult = True
                    Exit Try
                End If

                ' Both sides are upper-cased before Equals, so only the spelling must match, not
                ' the case.
                If Not _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper.Equals(_Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) Then
                    bResult = True
                End If
            Else
                '' Biometric Card not exist
                bResult = True
            End If
        Catch ex As Exception
            '' Biometric Card not exist 
            bResult = True
        End Try

        ' As with the card check, True only marks bDeviceConflict in the caller and does not
        ' refuse the import.
        Return bResult
    End Function

End Class
End Namespace
