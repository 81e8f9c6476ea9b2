' Imports an encrypted device settings file into an in-memory device object, either as address
' data or as authentication settings. Both public import functions start the same way: pick a
' file, ask for a crypto key, load the file through CLocalFileConctol.ImportLocalFile, and reject
' it unless its SysObjectId and MacAddress match the managed device. The address path then clears
' Box and SMB details, runs the validators and rewrites edit flags through setAddressDataEditFlag.
' The authentication path instead compares security, authentication and option settings with the
' current device and records why it refused in public Boolean flags. The caller reads those flags
' after the call, and the loaded device is handed back through the ByRef argument only when the
' import succeeds.
#Region " Imports "

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

#End Region

Namespace GUI.Main.FileIO

    ''' <summary>
    ''' Holds no device state of its own between calls apart from the public result flags below,
    ''' which each import call sets and the caller is expected to read right after the call returns.
    ''' </summary>
    Public Class CFileImport

#Region "Local Members"

        ''' <summary>Parent Form</summary>
        Private m_ParentForm As Form
        ''' <summary>
        ''' Set to True only when the user closes the file dialog or the key dialog without
        ''' confirming. It lets the caller tell a cancel apart from a rejected file, since both make
        ''' the import functions return False.
        ''' </summary>
        Public UserCancel As Boolean = False
        ''' <summary>
        ''' Set by ExecuteImportAuthSetting when the file's SecurityLevel or PasswordAgreement
        ''' differs from the current device.
        ''' </summary>
        Public OnSecurity As Boolean = False
        ''' <summary>
        ''' Set when SysObjectId or MacAddress differ, or when the card or biometric check reports a
        ''' conflict. ExecuteImportAddress never writes it, so after an address import it still
        ''' holds whatever the last authentication import left.
        ''' </summary>
        Public bDeviceConflict As Boolean = False
        ''' <summary>
        ''' Set for an HDD mismatch where the file has an HDD and the device does not, for server or
        ''' middle-server authentication in the file, and for a PKI mode mismatch.
        ''' </summary>
        Public bOptionConflict As Boolean = False
        ''' <summary>
        ''' Set when either side uses one of the two external-server simple authentication modes and
        ''' the two modes differ.
        ''' </summary>
        Public bAuthType As Boolean = False
        ''' <summary>
        ''' Starts each authentication import as True and is cleared when either device reports
        ''' DeviceAuthMethod "None". While it is False, the card and biometric comparisons are
        ''' skipped entirely.
        ''' </summary>
        Public CanUseAuthDevice As Boolean = True

#End Region

        ''' =============================================
        ''' <summary>Constractor</summary>
        ''' <param name="_parent">parent form</param>
        ''' <remarks></remarks>
        ''' =============================================
        Public Sub New(ByVal _parent As Form)
            MyBase.New()

            ' The parent form is used as the owner of every dialog the import shows, so the
            ' dialogs stay modal to it.
            Me.m_ParentForm = _parent

        End Sub

        ''' =============================================
        ''' <summary>Execute Import</summary>
        ''' <param name="_Device">Device</param>
        ''' <remarks></remarks>
        Public Function ExecuteImportAddress(ByRef _Device As DataObjectV62.CDevice _
                                           , ByVal _DeviceManagementInfo As CDeviceManagementInfo _
                                           , ByVal _HelpFolderPath As String _
                                           , ByVal _devDate As String _
                                           , ByVal _PKIModeRuning As Boolean) As Boolean

            'DCID 2952
            UserCancel = False

            ' Only the SysObjectId and MacAddress checks below can set this to False. No step
            ' after them changes it.
            Dim result As Boolean

            ' CheckData( import file ).
            Dim importDevice As DataObjectV62.CDevice

            ' Create and Setting Open File Dialog Instance.
            Dim dlg As OpenFileDialog = New OpenFileDialog
            ' Both import functions use the same extension and filter constants, so any file type
            ' accepted here is also offered by the authentication import.
            dlg.DefaultExt = Utility.CConst.MFP_FILE_EXT
            dlg.Filter = Utility.CConst.MFP_FILE_FILTER
            ' Show Dialog.
            If dlg.ShowDialog(Me.m_ParentForm) = Windows.Forms.DialogResult.Cancel Then
                ' The dialog is disposed on both the cancel path and the normal path. The file
                ' name is read before the normal-path Dispose.
                dlg.Dispose()
                '中止
                UserCancel = True
                Return False
            End If

            ' Copied out before Dispose so the path is still available after the dialog is
            ' released.
            Dim strFilePath As String = dlg.FileName
            dlg.Dispose()

            ' The key dialog is opened in restore mode here, while the authentication import opens
            ' it in DoAuthRestore mode. Confirmation is turned off for both.
            Dim inputKey As FInputCryptoKey = New FInputCryptoKey(_HelpFolderPath, FInputCryptoKey.OpenMode.DoRestore)
            inputKey.EnableConfirm = False
            ' Any result other than OK counts as a cancel, not only Cancel, so closing the window
            ' also sets UserCancel.
            If inputKey.ShowDialog(Me.m_ParentForm) <> Windows.Forms.DialogResult.OK Then
                inputKey.Dispose()
                '中止
                UserCancel = True
                Return False
            End If
            ' Key is read before Dispose for the same reason as the file name. It is passed as is
            ' to the loader, which is expected to return Nothing when the file cannot be read with
            ' it.
            Dim key As String = inputKey.Key
            inputKey.Dispose()

            '---------------------------------------------------------------
            ' Import read file.
            '---------------------------------------------------------------

            importDevice = MainControl.CLocalFileConctol.ImportLocalFile(strFilePath, key)

            ' The result starts as True, and each failed check only clears it, so several
            ' mismatches still give a single False with no flag telling which one failed.
            result = True

            ' Nothing from the loader covers both an unreadable file and a wrong key. Neither case
            ' sets UserCancel, so the caller sees it as a rejection.
            If importDevice Is Nothing Then
                result = False
            Else
                ' The file must come from the same model (SysObjectId) and the same unit
                ' (MacAddress) as the managed device. For example, a file saved from another
                ' machine of the same model fails on the MacAddress check alone.
                If (Not importDevice.SysObjectId = _DeviceManagementInfo.SysObjectId) Then
                    result = False
                End If
                If (Not importDevice.MacAddress = _DeviceManagementInfo.MacAddress) Then
                    result = False
                End If

            End If

            ' On rejection the function returns before anything is assigned to _Device, so the
            ' caller's device object is left as it was.
            If Not result Then
                Return False
            End If
            '---------------------------------------------------------------
            ' Import read file.
            '---------------------------------------------------------------
            '↑1.Copy.
            importDevice.DeviceData = importDevice.DeviceDataB02.Copy()
            ' DeviceData and B01 are both filled from B02 before setAddressDataEditFlag runs. That
            ' order matters: the later call blanks the entries in B02, and DeviceData must already
            ' hold its own copy of the imported entries by then. B01 set here is overwritten again
            ' at the end of that call.
            importDevice.DeviceDataB01 = importDevice.DeviceDataB02.Copy()


            ' Box IDs from the file are not carried over; each Box entry gets a new BoxMode
            ' with an empty ID. SMB user and password are cleared only while PKI mode is running.
            For Each outAbbr As DataObjectV62.Device.Address.CAbbr In importDevice.DeviceData.Address.AbbrCollection
                If (outAbbr.WhatIsMySendMode = DataObjectV62.Device.Common.CEnumDefine.SendModeType.Box) Then
                    ' A whole new BoxMode object replaces the old one, so every Box setting read
                    ' from the file is dropped, not only the ID.
                    outAbbr.SendConfiguration.AddressInfo.BoxMode = New DataObjectV62.Device.Address.Parameter.CBoxMode
                    outAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID = ""
                ElseIf (outAbbr.WhatIsMySendMode = DataObjectV62.Device.Common.CEnumDefine.SendModeType.Smb) Then
                    If _PKIModeRuning = True Then
                        outAbbr.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                        outAbbr.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
                    End If
                End If
            Next

            ' Program keys get the same Box and SMB treatment as the address entries above, so the
            ' two loops must be changed together.
            For Each outProgramKey As DataObjectV62.Device.Address.CProgramKey In importDevice.DeviceData.Address.ProgramKeyCollection
                If (outProgramKey.WhatIsMySendMode = DataObjectV62.Device.Common.CEnumDefine.SendModeType.Box) Then
                    outProgramKey.SendConfiguration.AddressInfo.BoxMode = New DataObjectV62.Device.Address.Parameter.CBoxMode
                    outProgramKey.SendConfiguration.AddressInfo.BoxMode.BoxID = ""

                ElseIf (outProgramKey.WhatIsMySendMode = DataObjectV62.Device.Common.CEnumDefine.SendModeType.Smb) Then
                    If _PKIModeRuning = True Then
                        outProgramKey.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                        outProgramKey.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
                    End If
                End If
            Next

            ' The validators run on DeviceData after the Box and SMB clean-up, so they see the
            ' cleared entries. The fourth argument is True only when the file reports an installed
            ' HDD and prefix/suffix support. And evaluates both sides, so both properties are
            ' always read.
            Utility.CAbbr.ImportDataValidator(importDevice.DeviceData.Address.AbbrCollection, _
                                        Boolean.TrueString, _
                                        _devDate, _
                                        importDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled And _
                                        importDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix)

            ' Takes the same string "True", device date and HDD-and-prefix/suffix flag as the
            ' address-entry validator, so both collections are checked under the same conditions.
            Utility.CProgramKey.ImportDataValidator(importDevice.DeviceData.Address.ProgramKeyCollection, _
                                        Boolean.TrueString, _
                                        _devDate, _
                                        importDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled And _
                                        importDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix)


            ' The page-name list is validated after the program keys it belongs with, and before
            ' the edit flags are rewritten.
            Utility.CSubjectContent.ImportDataValidator(importDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList)


            Dim strConflictOptionList As String = ""

            Utility.CSubjectContent.Validator(importDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, strConflictOptionList)


            If result Then

                ' Flag rewriting must come after validation so that entries the validators change
                ' are also marked Appended.
                setAddressDataEditFlag(importDevice)

                ' Because _Device is ByRef, this replaces the caller's reference with the newly
                ' loaded object rather than changing the old one.
                _Device = importDevice
            End If

            Return result

        End Function

        ''' =============================================
        ''' <summary>Execute Import</summary>
        ''' <param name="_Device">Device</param>
        ''' <remarks></remarks>
        Public Function ExecuteImportAuthSetting(ByRef _Device As DataObjectV62.CDevice _
                                           , ByVal _CurrentDevice As DataObjectV62.CDevice _
                                           , ByVal _DeviceManagementInfo As CDeviceManagementInfo _
                                           , ByVal _HelpFolderPath As String) As Boolean
            'DCID 2952
            UserCancel = False
            ' Every result flag is reset here, so after this call each flag describes only this
            ' import, unlike the address import, which resets only UserCancel.
            OnSecurity = False
            bAuthType = False
            bDeviceConflict = False
            bOptionConflict = False
            CanUseAuthDevice = True
            Dim result As Boolean

            ' CheckData( import file ).
            Dim importDevice As DataObjectV62.CDevice

            ' Create and Setting Open File Dialog Instance.
            Dim dlg As OpenFileDialog = New OpenFileDialog
            dlg.DefaultExt = Utility.CConst.MFP_FILE_EXT
            dlg.Filter = Utility.CConst.MFP_FILE_FILTER
            ' Show Dialog.
            If dlg.ShowDialog(Me.m_ParentForm) = Windows.Forms.DialogResult.Cancel Then
                dlg.Dispose()
                '中止
                UserCancel = True
                Return False
            End If

            Dim strFilePath As String = dlg.FileName
            dlg.Dispose()

            ' DoAuthRestore is the only difference from the address import's front half. File
            ' selection, key entry and cancel handling are otherwise the same.
            Dim inputKey As FInputCryptoKey = New FInputCryptoKey(_HelpFolderPath, FInputCryptoKey.OpenMode.DoAuthRestore)
            inputKey.EnableConfirm = False
            If inputKey.ShowDialog(Me.m_ParentForm) <> Windows.Forms.DialogResult.OK Then
                inputKey.Dispose()
                '中止
                UserCancel = True
                Return False
            End If
            Dim key As String = inputKey.Key
            inputKey.Dispose()

            '---------------------------------------------------------------
            ' Import read file.
            '---------------------------------------------------------------

            importDevice = MainControl.CLocalFileConctol.ImportLocalFile(strFilePath, key)


            result = True

            ' Checks below do not stop at the first failure. They all run, so the caller can
            ' receive several reasons at once, for example both OnSecurity and bOptionConflict.
            If importDevice Is Nothing Then

                result = False

            Else
                '機種が一致しない
                If (Not importDevice.SysObjectId = _DeviceManagementInfo.SysObjectId) Then
                    result = False
                    bDeviceConflict = True
                End If

                If (Not importDevice.MacAddress = _DeviceManagementInfo.MacAddress) Then
                    result = False
                    bDeviceConflict = True
                End If

                ' Compares the Installed values with Equals and then looks at IsInstalled to
                ' choose the case. Only a file with an HDD going to a device without one is
                ' rejected.
                If (Not importDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed)) Then
                    If (importDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True AndAlso _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = False) Then
                        result = False
                        bOptionConflict = True
                    Else
                        ' In every other case where Installed differs, the file is treated as
                        ' having an HDD, and the user counts are scaled up by ten. For example,
                        ' AssignedAuthUser "100" and MaxEntry "1000" become "1000" and "10000". If
                        ' either value fails to parse, neither is changed.
                        importDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True
                        Dim intParseMax As Integer = 0
                        Dim intParseUser As Integer = 0

                        If Integer.TryParse(importDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser, intParseUser) AndAlso
                                Integer.TryParse(importDevice.DeviceDataB02.Authentication.AuthCapability.MaxEntry, intParseMax) Then
                            importDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = CStr(intParseUser * 10)
                            importDevice.DeviceDataB02.Authentication.AuthCapability.MaxEntry = CStr(intParseMax * 10)
                        End If

                    End If
                End If
                '外部サーバ認証
                If importDevice.DeviceDataB02.Authentication.AuthSetting.AuthenticateMode = DataObjectV62.Device.UserAuth.CAuthSetting.EAuthMode.Server _
                OrElse importDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsMiddleServerUse Then
                    result = False
                    bOptionConflict = True
                End If
                'デバイス認証
                If importDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer OrElse _
                     importDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer Then
                    If importDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> _CurrentDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan Then
                        result = False
                        bAuthType = True
                    End If
                End If
                If _CurrentDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer OrElse _
                     _CurrentDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer Then
                    If importDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> _CurrentDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan Then
                        result = False
                        bAuthType = True
                    End If
                End If
                'データ暗号化方式
                If Not importDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) Then
                    result = False
                    OnSecurity = True
                End If
                'パスワード規約
                If Not importDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) Then
                    result = False
                    OnSecurity = True
                End If
                'PKIモード
                If Not importDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode) Then
                    result = False
                    bOptionConflict = True
                End If

                ' dcid 8137 07-07-2014 Bizhub C558対応（IDm/IDzの問題）　start
                If importDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "None" Then
                    CanUseAuthDevice = False
                End If
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "None" Then
                    CanUseAuthDevice = False
                End If
                ' dcid 8137 07-07-2014 Bizhub C558対応（IDm/IDzの問題）　end

                If CanUseAuthDevice Then
                    ' Only the file's method picks the check. Whether the current device uses the
                    ' same method is decided inside the helper.
                    If importDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                        '認証デバイス判定（カード認証）
                        'dcid 2593 20140410 start
                        If IsConflictCardAuth(importDevice, _CurrentDevice) Then
                            bDeviceConflict = True
                        End If
                        'dcid 2593 20140410 end
                    ElseIf importDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                        'dcid8324 start 20140707
                        If IsConflictBioAuth(importDevice, _CurrentDevice) Then
                            bDeviceConflict = True
                        End If
                        'dcid8324 end 20140707
                    End If
                End If

            End If

            ' As in the address import, a refusal returns before _Device is touched.
            If Not result Then

                Return False

            End If

            '---------------------------------------------------------------
            ' Import read file.
            '---------------------------------------------------------------
            '↑1.Copy.
            importDevice.DeviceData = importDevice.DeviceDataB02.Copy()
            ' The authentication import copies B02 into DeviceData and B01 but, unlike the address
            ' import, runs no validators and leaves edit flags unchanged.
            importDevice.DeviceDataB01 = importDevice.DeviceDataB02.Copy()
            _Device = importDevice

            ' Returns True even when bDeviceConflict was raised by the card or biometric check
            ' above.
            Return True

        End Function

#Region "private member"
        ''' <summary>
        ''' Makes the imported address data count as a fresh restore. Entries marked Registered in
        ''' DeviceData become Appended. Every entry in DeviceDataB02 is replaced by an empty object
        ''' marked NotRegistered, and B01 is then set from the rebuilt B02.
        ''' </summary>
        Private Sub setAddressDataEditFlag(ByVal _Device As DataObjectV62.CDevice)

            'アドレス帳．宛先，宛先グループ関連クリア
            For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
                If _Device.DeviceData.Address.AbbrCollection.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.Address.AbbrCollection(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                End If
            Next

            For i As Integer = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
                If _Device.DeviceData.Address.GroupAbbrCollection.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.Address.GroupAbbrCollection(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                End If
            Next

            For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                If _Device.DeviceData.Address.ProgramKeyCollection.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.Address.ProgramKeyCollection(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                End If
            Next

            For i As Integer = 0 To _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                If _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                End If
            Next

            For i As Integer = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Count - 1
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                End If
            Next

            For i As Integer = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Count - 1
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                End If
            Next

            For i As Integer = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                End If
            Next

            For i As Integer = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Count - 1
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                End If
            Next

            'アドレス帳．宛先，宛先グループ関連追加  'dcid437
            For i As Integer = 0 To _Device.DeviceDataB02.Address.AbbrCollection.Count - 1
                _Device.DeviceDataB02.Address.AbbrCollection.Item(i) = New DataObjectV62.Device.Address.CAbbr
                _Device.DeviceDataB02.Address.AbbrCollection.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next
            For i As Integer = 0 To _Device.DeviceDataB02.Address.GroupAbbrCollection.Count - 1
                _Device.DeviceDataB02.Address.GroupAbbrCollection.Item(i) = New DataObjectV62.Device.Address.CGroupAbbr
                _Device.DeviceDataB02.Address.GroupAbbrCollection.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next
            For i As Integer = 0 To _Device.DeviceDataB02.Address.ProgramKeyCollection.Count - 1
                _Device.DeviceDataB02.Address.ProgramKeyCollection.Item(i) = New DataObjectV62.Device.Address.CProgramKey
                _Device.DeviceDataB02.Address.ProgramKeyCollection.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next
            For i As Integer = 0 To _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Item(i) = New DataObjectV62.Device.Address.Parameter.CProgramPageName
                _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next
            For i As Integer = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Count - 1
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Item(i) = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next
            For i As Integer = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Count - 1
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Item(i) = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CContentSetting
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next
            For i As Integer = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Item(i) = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next
            For i As Integer = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Count - 1
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Item(i) = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next

            _Device.DeviceDataB01 = _Device.DeviceDataB02.Copy

        End Sub

        ''' <summary>
        ''' Returns True when the file's card authentication setup cannot be used on the current
        ''' device. Mismatched PKI mode is a conflict, matching PKI mode being on is never a
        ''' conflict, and otherwise the current device must also use CardAuth and support every card
        ''' type named in the file. Any exception counts as a conflict.
        ''' </summary>
        Private Function IsConflictCardAuth(ByVal _Device As DataObjectV62.CDevice, ByVal _CurrentDevice As DataObjectV62.CDevice) As Boolean
            'dcid 2593 start 20140410
            Dim ret As Boolean = False
            Try
                If Not _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode) Then
                    Return True
                End If

                ' When both sides are in PKI mode, the card types are not compared at all.
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode Then
                    Return False
                End If

                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then

                    ' The table only removes duplicate card type names from the file. For example,
                    ' a list of Felica, Felica, Hid gives two keys. The order the keys come out in
                    ' does not matter, because any single unsupported type is enough.
                    Dim _hashtable As New Hashtable
                    Dim _ImpCardType As String = String.Empty

                    For i As Integer = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count - 1
                        _ImpCardType = _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Item(i).CardType

                        If Not _hashtable.ContainsKey(_ImpCardType) Then
                            _hashtable.Add(_ImpCardType, _ImpCardType)
                        End If

                    Next

                    Dim _CurCardType As DataObjectV62.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType
                    ' Card support is read from the device's loading-option EnableCardType flags,
                    ' not from its configured card list. Only the Case Else branch reads the
                    ' configured list.
                    _CurCardType = _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType
                    ' 入っているハッシュテーブルのループ部分
                    For Each cardtypekey As String In _hashtable.Keys
                        Select Case cardtypekey
                            Case "Felica"
                                If _CurCardType.EnableFelica Then
                                Else
                                    ret = True
                                End If
                            Case "FcfCampus"
                                If _CurCardType.EnableFcfCampus Then
                                Else
                                    ret = True
                                End If
                            Case "FcfGeneral"
                                If _CurCardType.EnableFcfGeneral Then
                                Else
                                    ret = True
                                End If
                            Case "FelicaPrivate"
                                If _CurCardType.EnableFelicaPrivate Then
                                Else
                                    ret = True
                                End If
                            Case "Hid"
                                If _CurCardType.EnableHid Then
                                Else
                                    ret = True
                                End If
                            Case "HidIClass"
                                If _CurCardType.EnableHidiClass Then
                                Else
                                    ret = True
                                End If
                            Case "LegicPid"
                                If _CurCardType.EnableLegicPid Then
                                Else
                                    ret = True
                                End If
                            Case "MifarePid"
                                If _CurCardType.EnableMifarePid Then
                                Else
                                    ret = True
                                End If
                            Case "Ssfc"
                                If _CurCardType.EnableSsfc Then
                                Else
                                    ret = True
                                End If
                            Case "Mifare"
                                If _CurCardType.EnableMifare Then
                                Else
                                    ret = True
                                End If
                            Case "Multiple"
                                If _CurCardType.EnableMultiple Then
                                Else
                                    ret = True
                                End If
                            Case "Android"
                                If _CurCardType.EnableAndroid Then
                                Else
                                    ret = True
                                End If
                            Case Else
                                ' For a type not named above, the name must equal the first card
                                ' type configured on the current device. If that list is empty,
                                ' indexing it throws, which the Catch turns into a conflict.
                                If Not _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList(0).CardType.Equals(cardtypekey) Then
                                    ret = True
                                End If
                        End Select

                        ' Stops at the first unsupported type, since one conflict already fixes
                        ' the answer.
                        If ret Then
                            Exit For
                        End If
                    Next
                    _CurCardType = Nothing
                Else
                    ' The file uses card authentication but the current device does not, which
                    ' counts as a conflict.
                    ret = True
                End If

            Catch ex As Exception
                ' Any failure, such as a missing setting object or an empty list, gives True, so
                ' an unreadable comparison refuses device compatibility rather than passing it.
                ret = True
            End Try
            Return ret
            'dcid 2593 end 20140410
        End Function

        'dcid8324 start 20140707
        Private Function IsConflictBioAuth(ByVal _Device As DataObjectV62.CDevice, ByVal _CurrentDevice As DataObjectV62.CDevice) As Boolean

            ' Returns True unless the current device reports a biometric device as "ON", in any
            ' letter case, and its device type equals the file's type, ignoring letter case. Every
            ' other outcome, including exceptions, is a conflict.
            Dim ret As Boolean = False

            Try

                ' ToUpper makes the "ON" test case-insensitive. If this property is Nothing, the
                ' call throws and the Catch below reports a conflict.
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON") Then

                    If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                        'dcid 8673 20141116 start
                        ret = True 'nullの場合判定せずコンフリクト
                        'dcid 8673 end
                        Return ret
                    End If

                    ' Both types are upper-cased before comparing, so "abc" and "ABC" match. If
                    ' the file's type is Nothing, ToUpper throws, which also ends as a conflict.
                    If Not _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper.Equals(_Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) Then
                        ret = True 'null以外で不一致の場合はコンフリクト
                        Return ret
                    End If

                Else
                    ret = True 'すべて不一致はコンフリクト

                End If

            Catch ex As Exception
                ret = True 'エラーがあった場合はコンフリクト

            End Try

            ' Reached with False only after the device is on, its type is set, and the types
            ' match.
            Return ret

        End Function
        'dcid8324 end 20140707
#End Region

    End Class

End Namespace
