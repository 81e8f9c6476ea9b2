' Imports device data from an encrypted local file that the user picks, either as address-book
' data or as authentication settings, and hands the loaded device back through a ByRef parameter
' only when the import is accepted. Both paths start the same way: a file dialog, a key dialog,
' CLocalFileConctol.ImportLocalFile, and a SysObjectId and MacAddress match against the managed
' device. Both end by copying DeviceDataB02 into DeviceData and DeviceDataB01. The address path
' then clears box destinations and, in PKI mode, SMB credentials, runs the validators and calls
' setAddressDataEditFlag. The auth path instead compares option, security and auth-device settings
' with the current device, using IsConflictCardAuth and IsConflictBioAuth. Reasons beyond the
' Boolean result are reported through the public flags; the auth path resets all of them at its
' start, while the address path resets only UserCancel.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.MainControl

Namespace GUI.Main.FileIO
    Public Class CFileImport


        ''' <summary>
        ''' Owner window for both modal dialogs shown by the import methods; set once in the
        ''' constructor.
        ''' </summary>
        Private m_ParentForm As Form
        ''' <summary>
        ''' Reset to False at the start of both import methods and set True only when the file
        ''' dialog or the key dialog is dismissed, so a False result with this flag clear means the
        ''' file itself was refused.
        ''' </summary>
        Public UserCancel As Boolean = False 'キャンセルしたばあい
        ''' <summary>
        ''' Raised only by ExecuteImportAuthSetting, when SecurityLevel or PasswordAgreement differ
        ''' between the file and the current device.
        ''' </summary>
        Public OnSecurity As Boolean = False 'デバイスにセキュリティ機能が設定されている場合
        ''' <summary>
        ''' Raised only by ExecuteImportAuthSetting: on a SysObjectId or MacAddress mismatch, or
        ''' when the card or biometric check reports a conflict. ExecuteImportAddress neither sets
        ''' nor resets it.
        ''' </summary>
        Public bDeviceConflict As Boolean = False ' デバイス情報（システム情報、MACアドレス）が一致しない場合
        ''' <summary>
        ''' Raised by ExecuteImportAuthSetting for an HDD the current device lacks, for
        ''' IsMiddleServerUse in the file, or for an IsPkiMode mismatch.
        ''' </summary>
        Public bOptionConflict As Boolean = False
        ''' <summary>
        ''' Raised by ExecuteImportAuthSetting when either side uses an external-server
        ''' SimpleAuthenticateMode_MideVan value and the two modes differ.
        ''' </summary>
        Public bAuthType As Boolean = False
        ''' <summary>
        ''' Starts True in each auth import and is cleared when either side's DeviceAuthMethod is
        ''' "None"; while False, the card and biometric conflict checks are skipped.
        ''' </summary>
        Public CanUseAuthDevice As Boolean = True 'デバイスに 「ICカードRead装置」 or 「生体認証Read装置」 が設定されている場合

        ''' <summary>
        ''' Only stores the owner; no dialog is shown until one of the import methods runs.
        ''' </summary>
        Public Sub New(ByVal _parent As Form)
            m_ParentForm = _parent
        End Sub

        ''' <summary>
        ''' Returns True only when the file decrypts to a device whose SysObjectId and MacAddress
        ''' both match _DeviceManagementInfo. Only in that case is _Device replaced with the
        ''' prepared object. On cancel, on a failed load or on a mismatch, _Device is left
        ''' untouched.
        ''' </summary>
        Public Function ExecuteImportAddress(ByRef _Device As v4.DataObjectV65.CDevice, ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _HelpFolderPath As String, ByVal _devDate As String, ByVal _PKIModeRuning As Boolean) As Boolean

            Me.UserCancel = False
            Dim isImport As Boolean

            Dim openFileDialog As New OpenFileDialog()
            openFileDialog.DefaultExt = CConst.MFP_FILE_EXT
            openFileDialog.Filter = CConst.MFP_FILE_FILTER

            ' Only a Cancel result is treated as the user backing out; the dialog is disposed on
            ' both paths.
            If openFileDialog.ShowDialog(m_ParentForm) = DialogResult.Cancel Then
                openFileDialog.Dispose()
                Me.UserCancel = True
                Return False
            End If

            Dim sourceFileName As String

            Dim cryptoKey As String
            Dim LocalfileDevice As v4.DataObjectV65.CDevice


            ' The file name is read before Dispose, because the dialog object is not used
            ' afterwards.
            sourceFileName = openFileDialog.FileName
            openFileDialog.Dispose()
            ' Opened in DoRestore mode, while the auth import uses DoAuthRestore; the key typed
            ' here is the only input to decryption.
            Dim InputKeyForm As FInputCryptoKey = New FInputCryptoKey(_HelpFolderPath, FInputCryptoKey.OpenMode.DoRestore)
            InputKeyForm.EnableConfirm = False
            ' Any result other than OK counts as a cancel. Return Nothing in a Boolean function
            ' yields False, so callers tell a cancel from a refusal only through UserCancel.
            If InputKeyForm.ShowDialog(m_ParentForm) <> DialogResult.OK Then
                InputKeyForm.Dispose()
                Me.UserCancel = True
                Return Nothing
            End If

            cryptoKey = InputKeyForm.Key
            InputKeyForm.Dispose()

            ' A Nothing result is treated as a failed load, for example when the key does not
            ' match the file, and ends in a False return without raising any flag.
            LocalfileDevice = CLocalFileConctol.ImportLocalFile(sourceFileName, cryptoKey)

            isImport = True
            If LocalfileDevice Is Nothing Then
                isImport = False
            Else
                ' Both identity checks run independently. Unlike the auth path, no flag records
                ' which one failed.
                If LocalfileDevice.SysObjectId <> _DeviceManagementInfo.SysObjectId Then
                    isImport = False
                End If
                If LocalfileDevice.MacAddress <> _DeviceManagementInfo.MacAddress Then
                    isImport = False
                End If
            End If

            '保持していたヒストリーと一致するか比較
            If isImport = False Then
                Return False
            End If

            '全てのバージョンのDataObjにインポート
            LocalfileDevice.DeviceData = LocalfileDevice.DeviceDataB02.Copy
            LocalfileDevice.DeviceDataB01 = LocalfileDevice.DeviceDataB02.Copy

            Dim wAbbr As v4.DataObjectV65.Device.Address.CAbbr
            Dim wProgramKey As v4.DataObjectV65.Device.Address.CProgramKey

            ' 「Abbr系」→「送信方法がボックス保存だったら保存先をクリア」、「Smb Modeの場合パスワードをクリア」
            For Each wAbbr In LocalfileDevice.DeviceData.Address.AbbrCollection
                ' A Box entry gets a fresh CBoxMode with an empty BoxID, so no box destination
                ' from the file survives. SMB entries keep their credentials unless PKI mode is
                ' running.
                If wAbbr.WhatIsMySendMode() = v4.DataObjectV65.Device.Common.CEnumDefine.SendModeType.Box Then    '送信方法がボックス保存の場合
                    wAbbr.SendConfiguration.AddressInfo.BoxMode = New v4.DataObjectV65.Device.Address.Parameter.CBoxMode()  ' 保存先をクリア
                    wAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID = ""
                ElseIf wAbbr.WhatIsMySendMode() = v4.DataObjectV65.Device.Common.CEnumDefine.SendModeType.Smb Then  'Smb Modeの場合
                    If _PKIModeRuning Then  'PKIモード中ならパスワード・ユーザ名のクリア
                        wAbbr.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                        wAbbr.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
                    End If
                End If
            Next wAbbr

            ' 「ProgramKey系」→「送信方法がボックス保存だったら保存先をクリア」、「Smb Modeの場合パスワードをクリア」
            For Each wProgramKey In LocalfileDevice.DeviceData.Address.ProgramKeyCollection
                ' Same clearing as the Abbr loop, applied to program keys: box destinations are
                ' always reset, and SMB user and password are emptied only when _PKIModeRuning is
                ' True.
                If wProgramKey.WhatIsMySendMode() = v4.DataObjectV65.Device.Common.CEnumDefine.SendModeType.Box Then    '送信方法がボックス保存の場合
                    wProgramKey.SendConfiguration.AddressInfo.BoxMode = New v4.DataObjectV65.Device.Address.Parameter.CBoxMode()  ' 保存先をクリア
                    wProgramKey.SendConfiguration.AddressInfo.BoxMode.BoxID = ""
                ElseIf wProgramKey.WhatIsMySendMode() = v4.DataObjectV65.Device.Common.CEnumDefine.SendModeType.Smb Then  'Smb Modeの場合
                    If _PKIModeRuning Then  'PKIモード中ならパスワード・ユーザ名のクリア
                        wProgramKey.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                        wProgramKey.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
                    End If
                End If
            Next wProgramKey

            '読み込んだデータのインポートチェック
            ''「Abbr系」 「ProgramKey系」 のチェック
            CAbbr.ImportDataValidator(LocalfileDevice.DeviceData.Address.AbbrCollection, Boolean.TrueString, _devDate, LocalfileDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled And LocalfileDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix)
            CProgramKey.ImportDataValidator(LocalfileDevice.DeviceData.Address.ProgramKeyCollection, Boolean.TrueString, _devDate, LocalfileDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled And LocalfileDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix)

            ''「送信単位でのSubject設定」、「件名」のチェック
            '新しいSubjectSettingがない場合追加
            CSubjectContent.ImportDataValidator(LocalfileDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList)

            Dim maxEntryMessage As String = ""
            ' Checks the scan subject settings in DeviceData, the same lists whose EditFlag is
            ' changed next.
            CSubjectContent.Validator(LocalfileDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, maxEntryMessage)
            '不足分を補う。

            'アドレス帳データのデータ項目にEditFlagを設定
            If isImport = True Then
                ' Must run after the copies above. It flags DeviceData entries for writing, blanks
                ' the DeviceDataB02 lists and then rebuilds DeviceDataB01 from them.
                setAddressDataEditFlag(LocalfileDevice)
                ' The caller's object is replaced only here, after all preparation succeeded.
                _Device = LocalfileDevice
            End If

            Return isImport
        End Function

        ''' <summary>
        ''' Compares the file's authentication-related settings with _CurrentDevice and returns True
        ''' only when no blocking check fails. Every check runs, so several flags may be raised in
        ''' one call. A card or biometric conflict raises bDeviceConflict but does not by itself
        ''' make the method return False.
        ''' </summary>
        Public Function ExecuteImportAuthSetting(ByRef _Device As v4.DataObjectV65.CDevice, ByVal _CurrentDevice As v4.DataObjectV65.CDevice, ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _HelpFolderPath As String) As Boolean

            ' All six flags are reset here, so after the call they describe only this import.
            Me.UserCancel = False
            Me.OnSecurity = False
            Me.bAuthType = False
            Me.bDeviceConflict = False
            Me.bOptionConflict = False
            Me.CanUseAuthDevice = True
            Dim isImport As Boolean
            Dim OpenFileDialog As New OpenFileDialog()
            OpenFileDialog.DefaultExt = CConst.MFP_FILE_EXT
            OpenFileDialog.Filter = CConst.MFP_FILE_FILTER
            If OpenFileDialog.ShowDialog(m_ParentForm) = DialogResult.Cancel Then
                OpenFileDialog.Dispose()
                Me.UserCancel = True
                Return False
            End If

            Dim sourceFileName As String

            Dim cryptoKey As String
            Dim importData As v4.DataObjectV65.CDevice


            sourceFileName = OpenFileDialog.FileName
            OpenFileDialog.Dispose()
            ' DoAuthRestore mode; as in the address path, any result other than OK counts as a
            ' cancel and yields False.
            Dim InputKeyForm As FInputCryptoKey = New FInputCryptoKey(_HelpFolderPath, FInputCryptoKey.OpenMode.DoAuthRestore)
            InputKeyForm.EnableConfirm = False
            If InputKeyForm.ShowDialog(m_ParentForm) <> DialogResult.OK Then
                InputKeyForm.Dispose()
                Me.UserCancel = True
                Return Nothing
            End If
            cryptoKey = InputKeyForm.Key
            InputKeyForm.Dispose()

            ' A Nothing result skips every comparison below, so no conflict flag is raised for an
            ' unreadable file.
            importData = CLocalFileConctol.ImportLocalFile(sourceFileName, cryptoKey)
            isImport = True
            If importData Is Nothing Then
                isImport = False
            Else
                ' Unlike the address path, an identity mismatch here also raises bDeviceConflict
                ' for the caller.
                If importData.SysObjectId <> _DeviceManagementInfo.SysObjectId Then
                    isImport = False
                    Me.bDeviceConflict = True
                End If
                If importData.MacAddress <> _DeviceManagementInfo.MacAddress Then
                    isImport = False
                    Me.bDeviceConflict = True
                End If
                ' オプション構成の対応
                If importData.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) = False Then
                    If importData.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True AndAlso _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = False Then
                        isImport = False
                        Me.bOptionConflict = True
                    Else
                        importData.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True
                        ' 表示機能で認証するユーザー数を取込元の件数を10倍した値に合わせる
                        Dim nNewMaxEntry As Integer = 0
                        Dim nAssignedAuthUser As Integer = 0
                        ' Both values are scaled only when both strings parse as integers. For
                        ' example, AssignedAuthUser "100" and MaxEntry "200" become "1000" and
                        ' "2000". If either fails to parse, neither is changed. A parsed value
                        ' above 214748364 would overflow when multiplied as Integer.
                        If Integer.TryParse(importData.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser, nAssignedAuthUser) = True AndAlso Integer.TryParse(importData.DeviceDataB02.Authentication.AuthCapability.MaxEntry, nNewMaxEntry) = True Then
                            importData.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = (nAssignedAuthUser * 10).ToString
                            importData.DeviceDataB02.Authentication.AuthCapability.MaxEntry = (nNewMaxEntry * 10).ToString
                        End If
                    End If
                End If
                ' 「ローカルデバイス認証」、「外部認証サーバ連携」を使う設定はインポートしない
                If importData.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsMiddleServerUse = True Then
                    isImport = False
                    Me.bOptionConflict = True
                End If
                ' This check and the one at the current device below cover both sides. Whenever
                ' either side uses an external auth server, both must use the same mode, or
                ' bAuthType is raised.
                If ((importData.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer) _
                    OrElse (importData.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer)) Then
                    If importData.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> _CurrentDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan Then
                        isImport = False
                        Me.bAuthType = True
                    End If
                End If


                'BitBox II
                'Inport時の認証方法を条件に追加 BitBoxⅡ外部認証が設定された場合、取込元のデータがBitBox い外部認証の実施機には取り込みNG
                If ((_CurrentDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer) _
                    OrElse (_CurrentDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer)) Then
                    If importData.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> _CurrentDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan Then
                        isImport = False
                        Me.bAuthType = True
                    End If
                End If
                'BitBoxⅡ End

                'セキュリティ設定の「PKIモード」の場合はインポートしない
                If (importData.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) = False) Then
                    isImport = False
                    Me.OnSecurity = True
                End If
                If (importData.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) = False) Then
                    '(注)「PasswordAgreement」のデフォルト値は"OFF"だが、機番が認証を「する」場合"ON"にかわる。
                    isImport = False
                    Me.OnSecurity = True
                End If

                ' Repeats the IsPkiMode comparison that IsConflictCardAuth also makes. Here it
                ' blocks the import through bOptionConflict.
                If (importData.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode) = False) Then
                    isImport = False
                    Me.bOptionConflict = True ' 未対応データの為、bOptionConflictに入れておく
                End If

                '認証装置の設定がある場合、デバイスの認証装置で設定値をチェック
                If importData.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "None" Then
                    Me.CanUseAuthDevice = False
                End If
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "None" Then
                    Me.CanUseAuthDevice = False
                End If
                If Me.CanUseAuthDevice = True Then
                    ' Only "CardAuth" and "BiometricAuth" are checked. Any other method leaves
                    ' bDeviceConflict as it was.
                    If importData.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                        If Me.IsConflictCardAuth(importData, _CurrentDevice) Then
                            Me.bDeviceConflict = True
                        End If
                    ElseIf importData.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                        If Me.IsConflictBioAuth(importData, _CurrentDevice) Then
                            Me.bDeviceConflict = True
                        End If
                    End If
                End If
            End If

            '保持していたヒストリーと一致するか比較
            If isImport = False Then
                Return False
            End If
            '全てのバージョンのDataObjにインポート
            importData.DeviceData = importData.DeviceDataB02.Copy
            importData.DeviceDataB01 = importData.DeviceDataB02.Copy

            _Device = importData

            Return True
        End Function


        ''' <summary>
        ''' Prepares the imported address data to be written as new data. In DeviceData, entries
        ''' flagged Registered (as loaded) become Modified and their contents are kept. In DeviceDataB02,
        ''' each entry is replaced by a blank object flagged NotRegistered, and the list count is
        ''' kept. For example, 3 Abbr entries in the file leave 3 empty CAbbr objects in
        ''' DeviceDataB02. DeviceDataB01 then copies DeviceDataB02.
        ''' </summary>
        Private Sub setAddressDataEditFlag(ByVal _Device As v4.DataObjectV65.CDevice)

            '全てのEditFlagをRegisteredからModifiedにし、新規のデータとして追加する。

            Dim index As Integer

            'Abbr
            For index = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
                ' Only Registered entries change. Entries with any other flag keep it, and entry
                ' contents are never touched in this loop or the six like it.
                If _Device.DeviceData.Address.AbbrCollection(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.Address.AbbrCollection(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next
            'Group
            For index = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
                If _Device.DeviceData.Address.GroupAbbrCollection(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.Address.GroupAbbrCollection(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next
            'Program
            For index = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                If _Device.DeviceData.Address.ProgramKeyCollection(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.Address.ProgramKeyCollection(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next
            'ProgramPageName
            For index = 0 To _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                If _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next
            'ScanSubject
            For index = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Count - 1
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next
            'ScanContent
            For index = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Count - 1
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next
            'ScanPrefix
            For index = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next
            'ScanSuffix
            For index = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Count - 1
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next

            'Abbr
            For index = 0 To _Device.DeviceDataB02.Address.AbbrCollection.Count - 1
                ' Each slot gets a new object rather than a cleared one, so every field of the
                ' file's entry is dropped from DeviceDataB02 while the list length stays the same.
                _Device.DeviceDataB02.Address.AbbrCollection(index) = New v4.DataObjectV65.Device.Address.CAbbr()
                _Device.DeviceDataB02.Address.AbbrCollection(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next
            'Group
            For index = 0 To _Device.DeviceDataB02.Address.GroupAbbrCollection.Count - 1
                _Device.DeviceDataB02.Address.GroupAbbrCollection(index) = New v4.DataObjectV65.Device.Address.CGroupAbbr()
                _Device.DeviceDataB02.Address.GroupAbbrCollection(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next
            'Program
            For index = 0 To _Device.DeviceDataB02.Address.ProgramKeyCollection.Count - 1
                _Device.DeviceDataB02.Address.ProgramKeyCollection(index) = New v4.DataObjectV65.Device.Address.CProgramKey()
                _Device.DeviceDataB02.Address.ProgramKeyCollection(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next
            'ProgramPageName
            For index = 0 To _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(index) = New v4.DataObjectV65.Device.Address.Parameter.CProgramPageName()
                _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next
            'ScanSubject
            For index = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Count - 1
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(index) = New v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSubjectSetting()
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next
            'ScanContent
            For index = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Count - 1
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(index) = New v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CContentSetting()
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next
            'ScanPrefix
            For index = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(index) = New v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CPrefixSetting()
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next
            'ScanSuffix
            For index = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Count - 1
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(index) = New v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSuffixSetting()
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(index).EditFlag = v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next
            ' Runs after the blanking, so it replaces the DeviceDataB01 copy made by the caller
            ' with the blank NotRegistered lists.
            _Device.DeviceDataB01 = _Device.DeviceDataB02.Copy
        End Sub

        ''' <summary>
        ''' カード認証機能(新ICCard)の衝突判定
        ''' </summary>
        Private Function IsConflictCardAuth(ByVal _Device As v4.DataObjectV65.CDevice, ByVal _CurrentDevice As v4.DataObjectV65.CDevice) As Boolean
            Dim ret As Boolean = False
            Try
                ' デバイスオプション構成がPKIモードである場合、取り込まない
                If _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode) = False Then
                    Return True
                End If
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode Then
                    Return False
                End If

                ' カード認証の実施機でなければ衝突とする
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                    Dim hashTable As New Hashtable()
                    Dim wEnableCardType As String = String.Empty
                    Dim count As Integer
                    ' The Hashtable only removes duplicate card types. For example, the list
                    ' Felica, Felica, Mifare yields the keys Felica and Mifare. An empty list
                    ' leaves no keys and so no conflict.
                    For count = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count - 1
                        wEnableCardType = _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList(count).CardType
                        If hashTable.ContainsKey(wEnableCardType) = False Then
                            hashTable.Add(wEnableCardType, wEnableCardType)
                        End If
                    Next

                    ' Known card types are checked against the current device's installed-option
                    ' flags, not against its configured card list.
                    Dim deviceSupportList As v4.DataObjectV65.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType = _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType
                    Dim wValue As String
                    For Each wValue In hashTable.Keys
                        Select Case wValue
                            Case "Felica"
                                If deviceSupportList.EnableFelica = False Then
                                    ret = True
                                End If
                            Case "FcfCampus"
                                If deviceSupportList.EnableFcfCampus = False Then
                                    ret = True
                                End If
                            Case "FcfGeneral"
                                If deviceSupportList.EnableFcfGeneral = False Then
                                    ret = True
                                End If
                            Case "FelicaPrivate"
                                If deviceSupportList.EnableFelicaPrivate = False Then
                                    ret = True
                                End If
                            Case "Hid"
                                If deviceSupportList.EnableHid = False Then
                                    ret = True
                                End If
                            Case "HidIClass"
                                If deviceSupportList.EnableHidiClass = False Then
                                    ret = True
                                End If
                            Case "LegicPid"
                                If deviceSupportList.EnableLegicPid = False Then
                                    ret = True
                                End If
                            Case "MifarePid"
                                If deviceSupportList.EnableMifarePid = False Then
                                    ret = True
                                End If
                            Case "Ssfc"
                                If deviceSupportList.EnableSsfc = False Then
                                    ret = True
                                End If
                            Case "Mifare"
                                If deviceSupportList.EnableMifare = False Then
                                    ret = True
                                End If
                            Case "Multiple"
                                If deviceSupportList.EnableMultiple = False Then
                                    ret = True
                                End If
                            Case "Android"
                                If deviceSupportList.EnableAndroid = False Then
                                    ret = True
                                End If
                            Case Else
                                ' An unrecognised type must equal the first card type configured
                                ' on the current device. If that list is empty, the index throws
                                ' and the Catch reports a conflict.
                                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList(0).CardType.Equals(wValue) = False Then
                                    ret = True
                                End If
                        End Select

                        ' The loop stops at the first unsupported type. Since only the Boolean is
                        ' returned, the unspecified Hashtable key order does not change the
                        ' result.
                        If ret = True Then
                            Exit For
                        End If
                    Next
                    deviceSupportList = Nothing
                Else
                    ret = True
                End If

            Catch ex As Exception
                ret = True
            End Try
            Return ret
        End Function

        ''' <summary>
        ''' 生体認証機能の衝突判定
        ''' </summary>
        Private Function IsConflictBioAuth(ByVal _Device As v4.DataObjectV65.CDevice, ByVal _CurrentDevice As v4.DataObjectV65.CDevice) As Boolean
            Dim ret As Boolean = False

            Try
                ' If BiometricAuthenticationDevice is Nothing, ToUpper throws and the Catch
                ' reports a conflict.
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON") Then
                    '指静脈認証及び顔認証の確認
                    If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                        ret = True
                    Else
                        ' Both sides are upper-cased, so "abc" and "ABC" match. If the file's type
                        ' is Nothing, ToUpper throws and the result is a conflict.
                        If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper.Equals(_Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) = False Then
                            ret = True
                        End If
                    End If
                Else
                    ret = True
                End If
            Catch ex As Exception
                ret = True
            End Try

            Return ret
        End Function

    End Class
End Namespace
