' Imports a saved device file that the user picks and unlocks with a key typed into a second
' dialog, and hands back a device object only when the file matches the target device.
' ExecuteImportAddress prepares the file's address and scan-list data: it clears box IDs and,
' under PKI mode, SMB credentials, then runs the shared import validators and passes the result
' through setAddressDataEditFlag. ExecuteImportAuthSetting instead compares the file's
' authentication and security settings with the current device and records each kind of mismatch
' in the public flags. IsConflictCardAuth and IsConflictBioAuth judge whether the authentication
' device is compatible. After a False return, callers read UserCancel and the conflict flags to
' tell a dismissed dialog from a rejected file.
Namespace GUI.Main.FileIO
    Public Class CFileImport
        ''' <summary>
        ''' Owner window passed to every ShowDialog call, so both the file dialog and the key dialog
        ''' open modal to it.
        ''' </summary>
        Private m_ParentForm As Form
        ''' <summary>
        ''' True only when the user dismissed the file dialog or the key dialog. It stays False when
        ''' the file was read and then rejected.
        ''' </summary>
        Public UserCancel As Boolean = False
        ''' <summary>
        ''' Set by ExecuteImportAuthSetting when the security level or the password agreement
        ''' differs between the file and the current device.
        ''' </summary>
        Public OnSecurity As Boolean = False
        ''' <summary>
        ''' Set when SysObjectId or MacAddress differ, or when the card or biometric check finds a
        ''' conflict. The card and biometric result alone does not make the import return False.
        ''' </summary>
        Public bDeviceConflict As Boolean = False
        ''' <summary>
        ''' Set when the file has an HDD that the current device lacks, when the file uses a middle
        ''' server, or when the two sides differ in PKI mode.
        ''' </summary>
        Public bOptionConflict As Boolean = False
        ''' <summary>
        ''' Set when either side uses an external-server simple mode and the two simple modes are
        ''' not the same.
        ''' </summary>
        Public bAuthType As Boolean = False
        ''' <summary>
        ''' Reset to True on each auth import and cleared when either device's DeviceAuthMethod is
        ''' "None". While False, the card and biometric checks are skipped.
        ''' </summary>
        Public CanUseAuthDevice As Boolean = True
        Public Sub New(ByVal _parent As Form)
            Me.m_ParentForm = _parent
        End Sub
        ''' <summary>
        ''' Returns True and replaces _Device only after the file is read and both its SysObjectId
        ''' and its MacAddress equal those in _DeviceManagementInfo. On every False return, _Device
        ''' is left as passed in. _PKIModeRuning decides whether SMB credentials are blanked, and
        ''' _devDate is handed unchanged to both address validators.
        ''' </summary>
        Public Function ExecuteImportAddress(ByRef _Device As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice, _
                                             ByVal _DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                             ByVal _HelpFolderPath As String, _
                                             ByVal _devDate As String, _
                                             ByVal _PKIModeRuning As Boolean) As Boolean

            ' Only UserCancel is reset here. The other flags keep whatever the last auth import
            ' left in them.
            Me.UserCancel = False

            Dim OpenFileDlg As New OpenFileDialog()
            OpenFileDlg.DefaultExt = Plugin.IT5Ph33Plugin.Utility.CConst.MFP_FILE_EXT
            OpenFileDlg.Filter = Plugin.IT5Ph33Plugin.Utility.CConst.MFP_FILE_FILTER

            ' For the file dialog, only an explicit Cancel result counts as cancellation. The key
            ' dialog below treats any result other than OK as cancellation.
            If OpenFileDlg.ShowDialog(Me.m_ParentForm) = DialogResult.Cancel Then
                OpenFileDlg.Dispose()
                Me.UserCancel = True
                Return False
            End If

            Dim FileName As String = OpenFileDlg.FileName
            ' FileName is copied before the dialog is disposed, and every exit path disposes each
            ' dialog it opened.
            OpenFileDlg.Dispose()

            'SecurityMode'
            Dim InputCrypto As FInputCryptoKey = New FInputCryptoKey(_HelpFolderPath, FInputCryptoKey.OpenMode.DoRestore)
            ' The key dialog is opened in DoRestore mode, and the key it returns goes unchanged to
            ' ImportLocalFile.
            InputCrypto.EnableConfirm = False

            If InputCrypto.ShowDialog(Me.m_ParentForm) <> DialogResult.OK Then
                InputCrypto.Dispose()
                Me.UserCancel = True
                Return False
            End If
            ' Key is read before Dispose so the typed value is captured while the form still
            ' exists.
            Dim pass As String = InputCrypto.Key
            InputCrypto.Dispose()

            Dim _CurrentDeviceImport As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice
            Dim _Ret As Boolean
            ' A Nothing result means the file could not be turned into a device. No Try block
            ' surrounds this call, so an exception from reading reaches the caller.
            _CurrentDeviceImport = Plugin.IT5Ph33Plugin.MainControl.CLocalFileConctol.ImportLocalFile(FileName, pass)

            _Ret = True
            ' Both identity checks run, and either mismatch fails the import. For example, a
            ' matching SysObjectId with a different MacAddress still gives False.
            If _CurrentDeviceImport Is Nothing Then
                _Ret = False
            Else
                If _CurrentDeviceImport.SysObjectId <> _DeviceManagementInfo.SysObjectId Then
                    _Ret = False
                End If
                If _CurrentDeviceImport.MacAddress <> _DeviceManagementInfo.MacAddress Then
                    _Ret = False
                End If
            End If

            ' UserCancel stays False on this path, which lets the caller tell a rejected file from
            ' a dismissed dialog.
            If _Ret = False Then
                Return False
            End If
            ' DeviceData and DeviceDataB01 are both rebuilt from Copy results of DeviceDataB02.
            ' The loops and validators below work on DeviceData, not on DeviceDataB02.
            _CurrentDeviceImport.DeviceData = _CurrentDeviceImport.DeviceDataB02.Copy
            _CurrentDeviceImport.DeviceDataB01 = _CurrentDeviceImport.DeviceDataB02.Copy
            ' Each Box entry gets a fresh CBoxMode with an empty BoxID, which drops the box
            ' settings the file carried. SMB entries lose user and password only when PKI mode is
            ' running. Entries with other send modes are not touched.
            For Each ab As v4.DataObjectV67.Device.Address.CAbbr In _CurrentDeviceImport.DeviceData.Address.AbbrCollection
                If ab.WhatIsMySendMode = v4.DataObjectV67.Device.Common.CEnumDefine.SendModeType.Box Then
                    ab.SendConfiguration.AddressInfo.BoxMode = New v4.DataObjectV67.Device.Address.Parameter.CBoxMode
                    ab.SendConfiguration.AddressInfo.BoxMode.BoxID = ""
                ElseIf ab.WhatIsMySendMode = v4.DataObjectV67.Device.Common.CEnumDefine.SendModeType.Smb Then
                    If _PKIModeRuning Then
                        ab.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                        ab.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
                    End If
                End If
            Next

            ' Program keys get exactly the same Box and SMB treatment as the abbreviations above.
            For Each pk As v4.DataObjectV67.Device.Address.CProgramKey In _CurrentDeviceImport.DeviceData.Address.ProgramKeyCollection
                If pk.WhatIsMySendMode = v4.DataObjectV67.Device.Common.CEnumDefine.SendModeType.Box Then
                    pk.SendConfiguration.AddressInfo.BoxMode = New v4.DataObjectV67.Device.Address.Parameter.CBoxMode
                    pk.SendConfiguration.AddressInfo.BoxMode.BoxID = ""
                ElseIf pk.WhatIsMySendMode = v4.DataObjectV67.Device.Common.CEnumDefine.SendModeType.Smb Then
                    If _PKIModeRuning Then
                        pk.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                        pk.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
                    End If
                End If
            Next

            ' The last argument is True only when the HDD is installed and IsPrefixSuffix is also
            ' True; VB's And evaluates both sides. For example, an installed HDD with
            ' IsPrefixSuffix False passes False.
            Plugin.IT5Ph33Plugin.Utility.CAbbr.ImportDataValidator(_CurrentDeviceImport.DeviceData.Address.AbbrCollection, _
               Boolean.TrueString, _
               _devDate, _
               _CurrentDeviceImport.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled And _
               _CurrentDeviceImport.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix)

            ' The program-key validator gets the same constant, date and HDD-and-prefix/suffix
            ' value as the abbreviation validator, so both collections are judged by one rule.
            Plugin.IT5Ph33Plugin.Utility.CProgramKey.ImportDataValidator(_CurrentDeviceImport.DeviceData.Address.ProgramKeyCollection, _
               Boolean.TrueString, _
               _devDate, _
               _CurrentDeviceImport.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled And _
               _CurrentDeviceImport.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix)

            ' Program page names are validated from the list alone, with no date or option
            ' arguments.
            Plugin.IT5Ph33Plugin.Utility.CSubjectContent.ImportDataValidator(_CurrentDeviceImport.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList)

            Dim err As String = ""
            ' err starts empty before the scan permanent settings are validated.
            Plugin.IT5Ph33Plugin.Utility.CSubjectContent.Validator(_CurrentDeviceImport.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, err)

            If _Ret = True Then
                ' Edit flags are adjusted after all validators have run, so they see the entries
                ' in the state the validators left them.
                Call setAddressDataEditFlag(_CurrentDeviceImport)

                ' The imported device reaches the caller only through this ByRef assignment.
                _Device = _CurrentDeviceImport
            End If

            Return _Ret
        End Function


        ''' <summary>
        ''' Compares the file's DeviceDataB02 with _CurrentDevice. Most comparisons use the current
        ''' device's DeviceDataB02, but the simple MideVan mode is read from its DeviceData. Once
        ''' the file is read, every check runs even after an earlier one fails, so the flags record
        ''' every conflict kind found, not just the first.
        ''' </summary>
        Public Function ExecuteImportAuthSetting(ByRef _Device As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice, _
                                                 ByVal _CurrentDevice As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice, _
                                                 ByVal _DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                                 ByVal _HelpFolderPath As String) As Boolean

            ' All six result flags are reset so that nothing from an earlier import leaks into
            ' this result.
            Me.UserCancel = False
            Me.OnSecurity = False
            Me.bAuthType = False
            Me.bDeviceConflict = False
            Me.bOptionConflict = False
            Me.CanUseAuthDevice = True

            Dim OpenFileDlg As New OpenFileDialog()
            OpenFileDlg.DefaultExt = Plugin.IT5Ph33Plugin.Utility.CConst.MFP_FILE_EXT
            OpenFileDlg.Filter = Plugin.IT5Ph33Plugin.Utility.CConst.MFP_FILE_FILTER

            If OpenFileDlg.ShowDialog(Me.m_ParentForm) = DialogResult.Cancel Then
                OpenFileDlg.Dispose()
                Me.UserCancel = True
                Return False
            End If
            Dim FileName As String = OpenFileDlg.FileName
            OpenFileDlg.Dispose()

            'SecurityMode'
            Dim InputCrypto As FInputCryptoKey = New FInputCryptoKey(_HelpFolderPath, FInputCryptoKey.OpenMode.DoAuthRestore)
            InputCrypto.EnableConfirm = False

            If InputCrypto.ShowDialog(Me.m_ParentForm) <> DialogResult.OK Then
                InputCrypto.Dispose()
                Me.UserCancel = True
                Return False
            End If
            Dim pass As String = InputCrypto.Key
            InputCrypto.Dispose()

            Dim _CurrentDeviceImport As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice
            Dim _Ret As Boolean
            ' As in the address import, a Nothing result is treated as failure and sets no
            ' conflict flag.
            _CurrentDeviceImport = Plugin.IT5Ph33Plugin.MainControl.CLocalFileConctol.ImportLocalFile(FileName, pass)

            _Ret = True
            If _CurrentDeviceImport Is Nothing Then
                _Ret = False
            Else
                If _CurrentDeviceImport.SysObjectId <> _DeviceManagementInfo.SysObjectId Then
                    _Ret = False
                    Me.bDeviceConflict = True
                End If
                If _CurrentDeviceImport.MacAddress <> _DeviceManagementInfo.MacAddress Then
                    _Ret = False
                    Me.bDeviceConflict = True
                End If
                ' If the Installed values differ and the file has an HDD the current device lacks,
                ' the import is rejected with bOptionConflict.
                If Not _CurrentDeviceImport.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) Then
                    If _CurrentDeviceImport.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso _
                        Not _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                        _Ret = False
                        Me.bOptionConflict = True
                    Else
                        ' This branch covers every other case where the Installed values differ.
                        ' The import is marked as installed, and when both strings parse,
                        ' AssignedAuthUser and MaxEntry are multiplied by ten. For example, "5"
                        ' and "100" become 50 and 1000. If either parse fails, neither value
                        ' changes.
                        _CurrentDeviceImport.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True
                        Dim _tmp_import As Integer = 0
                        Dim _tmp_current As Integer = 0
                        If Integer.TryParse(_CurrentDeviceImport.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser, _tmp_import) Then
                            If Integer.TryParse(_CurrentDeviceImport.DeviceDataB02.Authentication.AuthCapability.MaxEntry, _tmp_current) Then
                                _CurrentDeviceImport.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = _tmp_import * 10
                                _CurrentDeviceImport.DeviceDataB02.Authentication.AuthCapability.MaxEntry = _tmp_current * 10
                            End If
                        End If
                    End If
                End If
                ' Either the MiddleServer authenticate mode or the IsMiddleServerUse flag alone is
                ' enough to reject.
                If _CurrentDeviceImport.DeviceDataB02.Authentication.AuthSetting.AuthenticateMode = v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthMode.MiddleServer OrElse _
                    _CurrentDeviceImport.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsMiddleServerUse = True Then
                    _Ret = False
                    Me.bOptionConflict = True
                End If
                ' This check looks from the file's side: an external-server simple mode in the
                ' file must equal the current device's simple mode.
                If _CurrentDeviceImport.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer OrElse _
                    _CurrentDeviceImport.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer Then
                    If _CurrentDeviceImport.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> _
                        _CurrentDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan Then
                        _Ret = False
                        Me.bAuthType = True
                    End If
                End If
                ' The mirror check from the current device's side. For example, a file in plain
                ' user-auth mode against a current device in UserAuthAndExtServer sets bAuthType.
                If _CurrentDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer OrElse _
                    _CurrentDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer Then
                    If _CurrentDeviceImport.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> _
                        _CurrentDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan Then
                        _Ret = False
                        Me.bAuthType = True
                    End If
                End If
                ' A mismatch in security level or in password agreement sets OnSecurity, while a
                ' PKI mode mismatch below sets bOptionConflict instead.
                If Not _CurrentDeviceImport.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) Then
                    _Ret = False
                    Me.OnSecurity = True
                End If
                If Not _CurrentDeviceImport.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) Then
                    _Ret = False
                    Me.OnSecurity = True
                End If
                If Not _CurrentDeviceImport.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode) Then
                    _Ret = False
                    Me.bOptionConflict = True
                End If

                ' The comparison is an exact, case-sensitive match against "None", made separately
                ' for each side.
                If _CurrentDeviceImport.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "None" Then
                    CanUseAuthDevice = False
                End If
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "None" Then
                    CanUseAuthDevice = False
                End If

                ' The card or biometric result only sets bDeviceConflict and leaves _Ret
                ' unchanged. A True return can therefore come with bDeviceConflict set. Any other
                ' DeviceAuthMethod value skips both checks.
                If CanUseAuthDevice Then
                    If _CurrentDeviceImport.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") = True Then
                        If IsConflictCardAuth(_CurrentDeviceImport, _CurrentDevice) = True Then
                            Me.bDeviceConflict = True
                        End If
                    ElseIf _CurrentDeviceImport.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") = True Then
                        If IsConflictBioAuth(_CurrentDeviceImport, _CurrentDevice) = True Then
                            Me.bDeviceConflict = True
                        End If
                    End If
                End If

            End If

            If _Ret = False Then
                Return False
            End If

            ' On success, DeviceData and DeviceDataB01 are rebuilt from copies of DeviceDataB02.
            ' Unlike the address import, no edit-flag pass follows.
            _CurrentDeviceImport.DeviceData = _CurrentDeviceImport.DeviceDataB02.Copy
            _CurrentDeviceImport.DeviceDataB01 = _CurrentDeviceImport.DeviceDataB02.Copy
            _Device = _CurrentDeviceImport

            Return True
        End Function

        ''' <summary>
        ''' In DeviceData, each Appended entry of eight lists becomes Modified. In DeviceDataB02,
        ''' each entry of the same lists is replaced by a new empty object marked Registered.
        ''' Finally DeviceDataB01 is rebuilt from DeviceDataB02. The caller runs this after copying
        ''' DeviceData from DeviceDataB02, so DeviceData still holds the imported entries while
        ''' DeviceDataB02 is blanked.
        ''' </summary>
        Private Sub setAddressDataEditFlag(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice)
            Dim k As Integer
            ' Only Appended entries change. For example, flags Appended, Registered, Appended
            ' become Modified, Registered, Modified.
            For k = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
                If _Device.DeviceData.Address.AbbrCollection(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    _Device.DeviceData.Address.AbbrCollection(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next

            For k = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
                If _Device.DeviceData.Address.GroupAbbrCollection(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    _Device.DeviceData.Address.GroupAbbrCollection(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next

            For k = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                If _Device.DeviceData.Address.ProgramKeyCollection(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    _Device.DeviceData.Address.ProgramKeyCollection(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next

            For k = 0 To _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                If _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next

            For k = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Count - 1
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next

            For k = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Count - 1
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next

            For k = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next

            For k = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Count - 1
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next

            ' Replacing entries in place keeps each list's length. For example, three imported
            ' abbreviations leave three blank Registered entries in DeviceDataB02.
            For k = 0 To _Device.DeviceDataB02.Address.AbbrCollection.Count - 1
                _Device.DeviceDataB02.Address.AbbrCollection(k) = New v4.DataObjectV67.Device.Address.CAbbr
                _Device.DeviceDataB02.Address.AbbrCollection(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
            Next

            For k = 0 To _Device.DeviceDataB02.Address.GroupAbbrCollection.Count - 1
                _Device.DeviceDataB02.Address.GroupAbbrCollection(k) = New v4.DataObjectV67.Device.Address.CGroupAbbr
                _Device.DeviceDataB02.Address.GroupAbbrCollection(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
            Next

            For k = 0 To _Device.DeviceDataB02.Address.ProgramKeyCollection.Count - 1
                _Device.DeviceDataB02.Address.ProgramKeyCollection(k) = New v4.DataObjectV67.Device.Address.CProgramKey
                _Device.DeviceDataB02.Address.ProgramKeyCollection(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
            Next

            For k = 0 To _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(k) = New v4.DataObjectV67.Device.Address.Parameter.CProgramPageName
                _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
            Next

            For k = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Count - 1
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(k) = New v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
            Next


            For k = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Count - 1
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(k) = New v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CContentSetting
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
            Next

            For k = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(k) = New v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
            Next

            For k = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Count - 1
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(k) = New v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(k).EditFlag = v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
            Next

            ' DeviceDataB01 is taken only after the blanking, so it mirrors the blanked
            ' DeviceDataB02.
            _Device.DeviceDataB01 = _Device.DeviceDataB02.Copy
        End Sub

        ''' <summary>
        ''' Returns True when the file's card authentication cannot be used on the current device.
        ''' The file's PKI mode must match, and when neither side is in PKI mode the current device
        ''' must also use CardAuth and support every distinct card type the file enables.
        ''' </summary>
        Private Function IsConflictCardAuth(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice, ByVal _CurrentDevice As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice) As Boolean
            Dim bRet As Boolean = False

            Try

                ' A PKI mode mismatch is a conflict no matter which card types are enabled.
                If Not _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode) Then
                    ' not match security
                    Return True
                End If

                ' If both sides are in PKI mode, this returns no conflict without comparing card
                ' types.
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode Then
                    Return False
                End If


                ' If the current device does not use CardAuth, the Else branch reports a conflict.
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then

                    Dim readHashTable As New Hashtable
                    Dim readValue As String = String.Empty

                    ' The Hashtable removes duplicates, so each distinct card type is checked
                    ' once.
                    For i As Integer = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count - 1
                        readValue = _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList(i).CardType
                        If Not readHashTable.ContainsKey(readValue) Then
                            readHashTable.Add(readValue, readValue)
                        End If
                    Next

                    With _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType
                        Dim cardtype As String
                        ' The loop exits on the first conflict, so the result is True exactly when
                        ' any type conflicts, whatever order the Hashtable yields its keys in. An
                        ' empty enable list gives False.
                        For Each cardtype In readHashTable.Keys
                            Select Case cardtype
                                Case "Felica"
                                    ' Each known card type conflicts when the matching Enable flag
                                    ' in the current device's loading option is False.
                                    bRet = (.EnableFelica = False)
                                Case "FcfCampus"
                                    bRet = (.EnableFcfCampus = False)
                                Case "FcfGeneral"
                                    bRet = (.EnableFcfGeneral = False)
                                Case "FelicaPrivate"
                                    bRet = (.EnableFelicaPrivate = False)
                                Case "Hid"
                                    bRet = (.EnableHid = False)
                                Case "HidIClass"
                                    bRet = (.EnableHidiClass = False)
                                Case "LegicPid"
                                    bRet = (.EnableLegicPid = False)
                                Case "MifarePid"
                                    bRet = (.EnableMifarePid = False)
                                Case "Ssfc"
                                    bRet = (.EnableSsfc = False)
                                Case "Mifare"
                                    bRet = (.EnableMifare = False)
                                Case "Multiple"
                                    bRet = (.EnableMultiple = False)
                                Case "Android"
                                    bRet = (.EnableAndroid = False)
                                Case Else
                                    ' An unrecognised type passes only if it equals the CardType
                                    ' of the current device's first enabled-card entry.
                                    If Not _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList(0).CardType.Equals(cardtype) Then
                                        bRet = True
                                    End If
                            End Select
                            If bRet Then
                                Exit For
                            End If
                        Next
                    End With

                Else
                    Return True
                End If

            Catch ex As Exception
                ' Any exception raised during the checks is reported as a conflict.
                bRet = True
            End Try


            Return bRet
        End Function

        ''' <summary>
        ''' Returns True unless the current device's biometric device option reads "ON" and its
        ''' device type equals the file's biometric device type. Both comparisons ignore letter
        ''' case.
        ''' </summary>
        Private Function IsConflictBioAuth(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice, ByVal _CurrentDevice As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice) As Boolean
            Dim bRet As Boolean = False

            Try

                ' ToUpper makes "on" and "On" match as well. Any other value is a conflict.
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON") Then
                    If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                        ' A missing device type on the current device is a conflict even when the
                        ' option is on.
                        Return True
                    Else
                        ' The types are compared after ToUpper, so "abc" and "ABC" count as equal.
                        If Not _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper.Equals(_Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) Then
                            Return True
                        End If
                    End If
                Else
                    Return True
                End If

            Catch ex As Exception
                ' For example, calling ToUpper on a Nothing string throws a
                ' NullReferenceException, which ends up here as a conflict.
                bRet = True
            End Try

            Return bRet
        End Function

    End Class
End Namespace
