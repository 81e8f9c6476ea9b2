' Lets the user pick an exported device file, asks for its key, loads it with
' CLocalFileConctol.ImportLocalFile and hands the loaded CDevice back through the ByRef argument
' only when the checks pass. ExecuteImportAddress brings in address-book and scan-naming data: it
' clears SMB box modes, runs the import validators and then calls setAddressDataEditFlag, which
' marks imported entries Modified against blanked baseline lists. ExecuteImportAuthSetting brings
' in authentication settings instead, comparing hardware options, security settings and card or
' biometric readers with the current device through IsConflictCardAuth and IsConflictBioAuth. Both
' methods return False on cancel or failed check and report the reason through the public flags,
' which callers read after the call.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.UserAuth.CommonObject.UnitObject
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.UnitObject
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.MainControl
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.Main.FileIO
    Public Class CFileImport

        '-------------------------------------------------------------------------------
        '   Protected Members define
        '-------------------------------------------------------------------------------
        '親フォーム
        Private m_ParentForm As Form
        '中止フラグ
        Public UserCancel As Boolean = False

        ''' <summary>
        ''' Set True by ExecuteImportAuthSetting when the file's SecurityLevel or PasswordAgreement
        ''' differs from the current device. ExecuteImportAddress never resets this flag or the
        ''' three below, so after an address import they still hold the values from the last auth
        ''' import.
        ''' </summary>
        Public OnSecurity As Boolean = False
        ''' <summary>
        ''' Raised when SysObjectId or MacAddress differs, which fails the import, and also when the
        ''' card or biometric reader check reports a conflict, which does not fail it; so True
        ''' together with a True return means only a reader mismatch.
        ''' </summary>
        Public bDeviceConflict As Boolean = False
        ''' <summary>
        ''' Raised when the HDD Installed value differs from the current device or when the file
        ''' selects the Device authentication mode; either case fails the import.
        ''' </summary>
        Public bOptionConflict As Boolean = False
        ''' <summary>
        ''' Starts True on each auth import and drops to False when either the file or the current
        ''' device reports card, biometric and loadable devices all as OFF; while it is False the
        ''' reader conflict checks are skipped.
        ''' </summary>
        Public CanUseAuthDevice As Boolean = True

        '-------------------------------------------------------------------------------
        '   Constructors
        '-------------------------------------------------------------------------------

        Public Sub New(ByVal _parent As Form)
            ' The form becomes the owner of both the file dialog and the key dialog, so each opens
            ' modal over it.
            m_ParentForm = _parent
        End Sub

        '-------------------------------------------------------------------------------
        '   Methods
        '-------------------------------------------------------------------------------

        Public Function ExecuteImportAddress(ByRef _Device As DataObjectV401.CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _HelpFolderPath As String, ByVal _devDate As String) As Boolean
            ' Only UserCancel is reset here, so a False return with UserCancel False means a file
            ' was chosen and keyed but could not be loaded or belongs to another device.
            UserCancel = False

            Dim dlgFileOpen As New OpenFileDialog
            Dim retbool As DialogResult

            'ファイルオープンダイアログを表示する
            dlgFileOpen.DefaultExt = CConst.MFP_FILE_EXT
            dlgFileOpen.Filter = CConst.MFP_FILE_FILTER

            retbool = dlgFileOpen.ShowDialog(CType(m_ParentForm, Windows.Forms.IWin32Window))

            'キャンセルボタン押下時
            If retbool = DialogResult.Cancel Then
                dlgFileOpen.Dispose()
                UserCancel = True
                Return False
            End If

            ' The path is read before Dispose, and the dialog is not used after this point.
            Dim strFullPath As String = dlgFileOpen.FileName
            dlgFileOpen.Dispose()

            ' The key dialog opens in DoRestore mode with confirmation turned off; the key it
            ' returns goes straight to ImportLocalFile together with the chosen path.
            Dim InputCryptoKey As New FInputCryptoKey(_HelpFolderPath, FInputCryptoKey.OpenMode.DoRestore)
            InputCryptoKey.EnableConfirm = False
            If InputCryptoKey.ShowDialog(m_ParentForm) <> Windows.Forms.DialogResult.OK Then
                InputCryptoKey.Dispose()
                UserCancel = True
                Return False
            Else
                Dim key As String = InputCryptoKey.Key
                InputCryptoKey.Dispose()
                ' A Nothing result is treated like a device mismatch below: the method returns
                ' False and _Device keeps the caller's object.
                Dim impDevice As DataObjectV401.CDevice = CLocalFileConctol.ImportLocalFile(strFullPath, key)

                'インポートデータの実行整合チェックを行う
                Dim bCheck As Boolean = True
                If impDevice Is Nothing Then
                    bCheck = False
                Else
                    ' The file must match the target device on both SysObjectId and MacAddress;
                    ' failing either check refuses the import.
                    If Not impDevice.SysObjectId = _DeviceManagementInfo.SysObjectId Then
                        bCheck = False
                    End If
                    If Not impDevice.MacAddress = _DeviceManagementInfo.MacAddress Then
                        bCheck = False
                    End If
                End If

                If Not bCheck Then
                    Return False
                End If

                ' DeviceData and DeviceDataB01 are both replaced with DeviceDataB02.Copy(), so all
                ' three start from the same loaded content. This must happen before the loops
                ' below, which read DeviceData.
                impDevice.DeviceData = impDevice.DeviceDataB02.Copy()
                '[TASK][BTS_1017]インポート後、Configurationファイル出力時に例外が発生する件の修正 Start
                impDevice.DeviceDataB01 = impDevice.DeviceDataB02.Copy()
                '[TASK][BTS_1017]インポート後、Configurationファイル出力時に例外が発生する件の修正 End

                '追加Start
                For Each Abbr As DataObjectV401.Device.Address.CAbbr In impDevice.DeviceData.Address.AbbrCollection
                    ' Every Abbr entry whose send mode is SMB gets a new CBoxMode with an empty
                    ' BoxID, dropping whatever box setting the file carried; entries with other
                    ' send modes are left untouched.
                    If Abbr.WhatIsMySendMode = DataObjectV401.Device.Common.CEnumDefine.SendModeType.SMB Then
                        Abbr.SendConfiguration.AddressInfo.BoxMode = New DataObjectV401.Device.Address.Parameter.CBoxMode
                        Abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = ""
                    End If
                Next

                ' Program keys get the same SMB box reset as the Abbr entries above.
                For Each ProgramKey As DataObjectV401.Device.Address.CProgramKey In impDevice.DeviceData.Address.ProgramKeyCollection
                    If ProgramKey.WhatIsMySendMode = DataObjectV401.Device.Common.CEnumDefine.SendModeType.SMB Then
                        ProgramKey.SendConfiguration.AddressInfo.BoxMode = New DataObjectV401.Device.Address.Parameter.CBoxMode
                        ProgramKey.SendConfiguration.AddressInfo.BoxMode.BoxID = ""
                    End If
                Next
                '追加End

                '入力規制を行う
                CAbbr.ImportDataValidator(impDevice.DeviceData.Address.AbbrCollection, System.Boolean.TrueString, _devDate)
                ' Like the Abbr call just above, this receives the literal "True" string and the
                ' caller's _devDate. Both calls run after the SMB reset, so they see the cleared
                ' box modes.
                CProgramKey.ImportDataValidator(impDevice.DeviceData.Address.ProgramKeyCollection, System.Boolean.TrueString, _devDate)
                ' Program page names are validated from the list alone, without the flag string or
                ' date.
                CSubjectContent.ImportDataValidator(impDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList)

                Dim ErrMsg As String
                ErrMsg = ""
                '入力規制済みの内容を設定
                '埋込・背景のデフォルト再設定(手動でScan Seting -> Setting UI 表示後に反映)
                CSubjectContent.Validator(impDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, ErrMsg)

                '正常終了の場合各データを設定する  ※インポート失敗時、_Dataは変更されない
                If bCheck = True Then
                    ' Edit flags are adjusted only on success and before the handoff, so the
                    ' caller receives a device whose imported entries are already marked Modified.
                    setAddressDataEditFlag(impDevice) ' Add @ 2014-3-28
                    ' Because _Device is ByRef, this assignment replaces the caller's reference;
                    ' every earlier return leaves it untouched.
                    _Device = impDevice
                End If

                Return bCheck
            End If
        End Function

        Public Function ExecuteImportAuthSetting(ByRef _Device As DataObjectV401.CDevice, ByVal _CurrentDevice As DataObjectV401.CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _HelpFolderPath As String) As Boolean
            ' All five public flags are reset at the start, so after this call they describe only
            ' this import.
            UserCancel = False
            OnSecurity = False
            bDeviceConflict = False
            bOptionConflict = False
            CanUseAuthDevice = True
            Dim dlgFileOpen As New OpenFileDialog
            Dim retbool As DialogResult

            'ファイルオープンダイアログを表示する
            dlgFileOpen.DefaultExt = CConst.MFP_FILE_EXT
            dlgFileOpen.Filter = CConst.MFP_FILE_FILTER

            retbool = dlgFileOpen.ShowDialog(CType(m_ParentForm, Windows.Forms.IWin32Window))

            'キャンセルボタン押下時
            If retbool = DialogResult.Cancel Then
                dlgFileOpen.Dispose()
                UserCancel = True
                Return False
            End If

            Dim strFullPath As String = dlgFileOpen.FileName
            dlgFileOpen.Dispose()

            Dim InputCryptoKey As New FInputCryptoKey(_HelpFolderPath, FInputCryptoKey.OpenMode.DoAuthRestore)
            InputCryptoKey.EnableConfirm = False
            If InputCryptoKey.ShowDialog(m_ParentForm) <> Windows.Forms.DialogResult.OK Then
                InputCryptoKey.Dispose()
                UserCancel = True
                Return False
            Else
                Dim key As String = InputCryptoKey.Key
                InputCryptoKey.Dispose()
                ' Same load as in the address import, but the key dialog above was opened in
                ' DoAuthRestore mode.
                Dim impDevice As DataObjectV401.CDevice = CLocalFileConctol.ImportLocalFile(strFullPath, key)

                'インポートデータの実行整合チェックを行う
                Dim bCheck As Boolean = True
                ' A Nothing result sets no flag, unlike the checks below, so False with every flag
                ' still at its reset value means the file could not be loaded.
                If impDevice Is Nothing Then
                    bCheck = False
                Else
                    ' The checks do not stop at the first failure; every mismatch sets its own
                    ' flag, so several flags can be True after one call. For example, a file from
                    ' another device with a different SecurityLevel returns False with both
                    ' bDeviceConflict and OnSecurity True.
                    If Not impDevice.SysObjectId = _DeviceManagementInfo.SysObjectId Then
                        bCheck = False
                        bDeviceConflict = True
                    End If
                    If Not impDevice.MacAddress = _DeviceManagementInfo.MacAddress Then
                        bCheck = False
                        bDeviceConflict = True
                    End If
                    ' HDD presence recorded in the file must equal the current device's; a
                    ' difference counts as an option conflict, not a device conflict.
                    If Not impDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) Then '/*94-5a*/
                        bCheck = False
                        bOptionConflict = True
                    End If
                    '' default check for user  add start
                    If impDevice.DeviceDataB02.Authentication.AuthSetting.AuthenticateMode = DataObjectV401.Device.UserAuth.CAuthSetting.EAuthMode.Device Then
                        ''This device does not support Device authentication. 
                        bCheck = False
                        ' A file set to the Device authentication mode is always refused as an
                        ' option conflict, whatever the current device holds.
                        bOptionConflict = True
                    End If
                    '' default check for user  add end
                    If Not impDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) Then '/*23-10*/ '/*29-4*/ '/*61-18*/ '/*90-2*/
                        ' SecurityLevel here and PasswordAgreement below must equal the current
                        ' device's values; either difference fails the import and raises
                        ' OnSecurity rather than a conflict flag.
                        bCheck = False
                        OnSecurity = True
                    End If
                    ' 33-1 Sercuritey Level mode change ALL default condition
                    If Not impDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) Then '/*23-10*/
                        bCheck = False
                        OnSecurity = True
                    End If

                    ' Add @ 2014-10-10 start
                    If (impDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper.Equals("OFF") _
                    AndAlso impDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("OFF") _
                    AndAlso impDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper.Equals("OFF")) Then
                        ' Each value is upper-cased before comparing, so "off", "Off" and "OFF"
                        ' all match. All three device entries in the file must be OFF for this
                        ' branch to run.
                        CanUseAuthDevice = False
                    End If
                    ' Add @ 2014-10-10 end

                    ' Add @ 2014-10-10
                    If (_CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper.Equals("OFF") _
                    AndAlso _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("OFF") _
                    AndAlso _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper.Equals("OFF")) Then
                        ' Same test on the current device; either side being all OFF is enough to
                        ' skip the reader checks.
                        CanUseAuthDevice = False
                    End If

                    ' Change @ 2014-10-10
                    If CanUseAuthDevice Then
                        ' Only the file's DeviceAuthMethod decides which check runs. The strings
                        ' are compared exactly, so any other value, or the same word in different
                        ' case, runs neither check.
                        If impDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                            If IsConflictCardAuth(impDevice, _CurrentDevice) Then
                                ' A reader conflict raises bDeviceConflict but leaves bCheck True,
                                ' so the import still succeeds; callers must inspect this flag
                                ' even after a True return.
                                bDeviceConflict = True
                            End If
                        ElseIf impDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                            If IsConflictBioAuth(impDevice, _CurrentDevice) Then
                                bDeviceConflict = True
                            End If
                        End If
                    End If
                End If

                If Not bCheck Then
                    Return False
                End If

                ' Reached only when every check passed. The same three-way copy as in the address
                ' import is made, but setAddressDataEditFlag is not called here, so edit flags and
                ' DeviceDataB02 keep their loaded state.
                impDevice.DeviceData = impDevice.DeviceDataB02.Copy()
                '[TASK][BTS_1017]インポート後、Configurationファイル出力時に例外が発生する件の修正 Start
                impDevice.DeviceDataB01 = impDevice.DeviceDataB02.Copy()
                '[TASK][BTS_1017]インポート後、Configurationファイル出力時に例外が発生する件の修正 End


                '正常終了の場合各データを設定する  ※インポート失敗時、_Dataは変更されない
                _Device = impDevice
                Return True
            End If
        End Function

        ' Add @ 2014-3-28
        ' ADDRESSタブはインポート済みで使用するデフォルト値を規制した状態なので、ダイアログ表示等ユーザ操作が必要(手動で規制対象)になる設定項目は初期化してはいけない
        Private Sub setAddressDataEditFlag(ByVal _Device As DataObjectV401.CDevice)
            'インポートデータを正として、編集データと共通にするテーブルのデータ状態を更新する
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            Dim m As Integer
            Dim n As Integer
            Dim o As Integer
            Dim p As Integer
            Dim q As Integer
            Dim r As Integer

            'Address Book Collection表示項目リスト
            For i = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
                ' Entries the backup carries as registered (as a load gives them) become
                ' Modified, so they show as changed and the write sends them over the blank originals.
                If _Device.DeviceData.Address.AbbrCollection.Item(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.Address.AbbrCollection.Item(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next

            ' Group entries follow the same rule: only Registered items become Modified, and items
            ' with any other flag keep it.
            For j = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
                If _Device.DeviceData.Address.GroupAbbrCollection.Item(j).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.Address.GroupAbbrCollection.Item(j).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next

            'Program Key Collection表示項目リスト
            For k = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                ' Program keys get the same Registered to Modified update.
                If _Device.DeviceData.Address.ProgramKeyCollection.Item(k).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.Address.ProgramKeyCollection.Item(k).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next


            'Subject & Contents & Prefix & Suffix Setting
            For m = 0 To _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                ' Program page names get the same update, covering the Subject and Contents names
                ' kept under Address.
                If _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(m).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(m).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next

            For n = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Count - 1
                ' The four scan lists (subject, content, prefix, suffix) get the same update;
                ' NotRegistered or already Modified items keep their state.
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Item(n).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Item(n).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next

            For o = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Count - 1
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Item(o).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Item(o).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next

            For p = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Item(p).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Item(p).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next

            For q = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Count - 1
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Item(q).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Item(q).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next

            'Original Data初期化
            For r = 0 To _Device.DeviceDataB02.Address.AbbrCollection.Count - 1
                ' The baseline lists keep their length, but each item is replaced by a new blank
                ' object flagged NotRegistered. Example: with 3 Abbr entries, items 0 to 2 of
                ' DeviceDataB02 become blank NotRegistered objects, while DeviceData keeps the
                ' three imported entries as Modified.
                _Device.DeviceDataB02.Address.AbbrCollection.Item(r) = New DataObjectV401.Device.Address.CAbbr()
                _Device.DeviceDataB02.Address.AbbrCollection.Item(r).EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next

            ' Group entries are blanked the same way; r is reused as the index because each loop
            ' runs over its own list.
            For r = 0 To _Device.DeviceDataB02.Address.GroupAbbrCollection.Count - 1
                _Device.DeviceDataB02.Address.GroupAbbrCollection.Item(r) = New DataObjectV401.Device.Address.CGroupAbbr()
                _Device.DeviceDataB02.Address.GroupAbbrCollection.Item(r).EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next

            For r = 0 To _Device.DeviceDataB02.Address.ProgramKeyCollection.Count - 1
                _Device.DeviceDataB02.Address.ProgramKeyCollection.Item(r) = New DataObjectV401.Device.Address.CProgramKey()
                _Device.DeviceDataB02.Address.ProgramKeyCollection.Item(r).EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next

            For r = 0 To _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Item(r) = New DataObjectV401.Device.Address.Parameter.CProgramPageName()
                _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Item(r).EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next

            For r = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Count - 1
                ' The four scan setting lists of the baseline are blanked in the same way, each
                ' with its own item type.
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Item(r) = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CSubjectSetting()
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Item(r).EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next

            For r = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Count - 1
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Item(r) = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CContentSetting()
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Item(r).EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next

            For r = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Item(r) = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CPrefixSetting()
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Item(r).EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next

            ' This is the last list to blank. After it, DeviceDataB01 is rebuilt from
            ' DeviceDataB02.Copy(), so both baselines hold the blank items and only DeviceData
            ' keeps the imported content.
            For r = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Count - 1
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Item(r) = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CSuffixSetting()
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Item(r).EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next

            '[TASK][BTS_1017]インポート後、Configurationファイル出力時に例外が発生する件の修正 Start
            _Device.DeviceDataB01 = _Device.DeviceDataB02.Copy()
            '[TASK][BTS_1017]インポート後、Configurationファイル出力時に例外が発生する件の修正 End
        End Sub

        ''' <summary>
        ''' Reports whether the file's card type is usable on the current device. It returns False
        ''' only when the current device has its card or loadable device ON, EnableCardType is set,
        ''' and the file's CardType is one of the eight listed names whose Enable flag is True.
        ''' Every other path returns True, including an unknown type and any exception. Example:
        ''' CardType "Hid" with CardAuthenticationDevice "on" and EnableHid False returns True.
        ''' </summary>
        Private Function IsConflictCardAuth(ByVal _Device As CDevice, ByVal _CurrentDevice As CDevice) As Boolean
            Try
                'CardAuthenticationDevice ON?
                IsConflictCardAuth = False
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper.Equals("ON") _
                OrElse _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper.Equals("ON") Then
                    ' Without an EnableCardType object no card type can be checked, so this counts
                    ' as a conflict.
                    If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType Is Nothing Then
                        Return True
                    End If

                    ' Card type names are matched exactly, case included; a name outside this list
                    ' falls to Case Else and counts as a conflict.
                    Select Case _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                        Case "FcfCampus"
                            If Not _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfCampus Then
                                Return True
                            End If
                        Case "FcfGeneral"
                            If Not _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfGeneral Then
                                Return True
                            End If
                        Case "Felica"
                            If Not _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFelica Then
                                Return True
                            End If
                        Case "Hid"
                            If Not _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableHid Then
                                Return True
                            End If
                        Case "LegicPid"
                            If Not _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableLegicPid Then
                                Return True
                            End If
                        Case "Mifare"
                            If Not _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifare Then
                                Return True
                            End If
                        Case "MifarePid"
                            If Not _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifarePid Then
                                Return True
                            End If
                        Case "Ssfc"
                            If Not _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableSsfc Then
                                Return True
                            End If
                        Case Else
                            Return True
                    End Select
                Else
                    ' If neither the card device nor the loadable device is ON on the current
                    ' device, a card setting from the file cannot be used.
                    Return True
                End If
            Catch ex As Exception
                ' Any exception, such as ToUpper on a Nothing string, is reported as a conflict
                ' instead of being thrown back to ExecuteImportAuthSetting.
                Return True
            End Try
        End Function

        ''' <summary>
        ''' Returns False only when the current device has BiometricAuthenticationDevice ON and its
        ''' BiometricAuthDeviceType equals the file's type after both are upper-cased. A missing
        ''' type, a different type, the device being off or any exception gives True. Example: "abc"
        ''' in the file and "ABC" on the device match, so the result is False.
        ''' </summary>
        Private Function IsConflictBioAuth(ByVal _Device As CDevice, ByVal _CurrentDevice As CDevice) As Boolean
            Try
                IsConflictBioAuth = False
                'BiometricAuthenticationDevice ON?
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON") Then
                    ' A Nothing type on the current device is caught here before ToUpper could
                    ' throw, and it counts as a conflict.
                    If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                        Return True
                    End If
                    If Not _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper.Equals(_Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) Then
                        Return True
                    End If
                Else
                    ' With the biometric device not ON, a biometric setting from the file is
                    ' always a conflict.
                    Return True
                End If

            Catch ex As Exception
                ' Any exception, for instance a Nothing type in the file, is reported as a
                ' conflict rather than passed to the caller.
                Return True
            End Try
        End Function

    End Class
End Namespace
