' Restores a device's settings from an encrypted local backup file, either its address data or its
' authentication settings. Each public import opens a file dialog and a key dialog over the parent
' form, loads the file through CLocalFileConctol.ImportLocalFile and checks that the backup's
' SysObjectId and MAC address match the target. Only on success does it hand the loaded CDevice
' back through the ByRef argument. The address import copies the backup's B02 snapshots into the
' working and B01 sets, blanks box and, under PKI, SMB fields, runs validators, and then rewrites
' edit flags through setAddressDataEditFlag. The authentication import compares the backup with
' the current device and records each kind of mismatch in public flags that the caller reads after
' the call.
Imports CommonUtil = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports Inifile = DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.MainControl
Namespace GUI.Main.FileIO
    ''' <summary>
    ''' Keeps no device data between calls, only its public result flags. ExecuteImportAuthSetting
    ''' resets all of them at its start, while ExecuteImportAddress resets only UserCancel. After an
    ''' address import, the other flags therefore still hold the outcome of the last auth import.
    ''' </summary>
    Public Class CFileImport

        ''' <summary>
        ''' Owner window for both dialogs, so they open modal over the caller's form; the
        ''' constructor sets it once.
        ''' </summary>
        Private m_ParentForm As Form
        ''' <summary>
        ''' True only when the user dismisses the file dialog or the key dialog. A False return with
        ''' UserCancel still False means the file was read and rejected or could not be loaded,
        ''' which lets the caller choose between staying silent and showing an error.
        ''' </summary>
        Public UserCancel As Boolean = False
        ''' <summary>
        ''' Raised by ExecuteImportAuthSetting when the backup's security level or password
        ''' agreement differs from the current device's; each such mismatch also makes the method
        ''' return False.
        ''' </summary>
        Public OnSecurity As Boolean = False
        ''' <summary>
        ''' Raised when SysObjectId or MAC address differ, which also fails the import. It is also
        ''' raised when a card or biometric conflict helper reports a conflict, which by itself does
        ''' not change the return value.
        ''' </summary>
        Public bDeviceConflict As Boolean = False
        ''' <summary>
        ''' Raised for option mismatches: a backup with HDD installed on a target without one,
        ''' middle-server authentication in the backup, or a differing PKI mode. Each of these also
        ''' fails the import.
        ''' </summary>
        Public bOptionConflict As Boolean = False
        ''' <summary>
        ''' Set when the simple authentication mode differs while either device uses UserPassword or
        ''' UserPasswordIfax.
        ''' </summary>
        Public bAuthType As Boolean = False ' AuthTypeをチェックするフラグ

        ''' <summary>
        ''' CanUseAuthDevice is reset to True with the other flags by ExecuteImportAuthSetting, which
        ''' sets it to False when either device reports "None".
        ''' </summary>
        Public CanUseAuthDevice As Boolean = True

        ''' <summary>
        ''' Only stores the form; no dialog is created until an import method runs.
        ''' </summary>
        Public Sub New(ByVal _parent As Form)
            m_ParentForm = _parent
        End Sub


        ''' <summary>
        ''' Restores address data from a backup of the same device and returns True only when the
        ''' file loads and matches, and only then replaces _Device. On any other outcome _Device is
        ''' left as the caller passed it. _DeviceManagementInfo supplies the identity to match,
        ''' _devDate is handed to the validators, and _PKIModeRuning decides whether SMB user and
        ''' password are blanked.
        ''' </summary>
        Public Function ExecuteImportAddress(ByRef _Device As DataObjectV71.CDevice, _
                                            ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                            ByVal _HelpFolderPath As String, _
                                            ByVal _devDate As String,
                                            ByVal _PKIModeRuning As Boolean) As Boolean

            '====================================================================
            ' ローカルファイルダイアログ表示
            '====================================================================
            UserCancel = False

            'ダイアログを表示する。
            Dim myFileDialog As New OpenFileDialog
            ' Extension and filter come from CConst and are shared with the auth import, so both
            ' dialogs offer the same backup file type.
            myFileDialog.DefaultExt = CommonUtil.CConst.MFP_FILE_EXT
            myFileDialog.Filter = CommonUtil.CConst.MFP_FILE_FILTER

            ' Only Cancel counts as an abort; any other result goes on to read FileName. The
            ' dialog is disposed on both paths.
            If myFileDialog.ShowDialog(m_ParentForm) = DialogResult.Cancel Then
                myFileDialog.Dispose()
                UserCancel = True
                Return False
            End If

            'ファイル名取得
            Dim LocalFilePath As String = myFileDialog.FileName
            ' The path is read before Dispose because the dialog object is not used after this
            ' point.
            myFileDialog.Dispose()

            '====================================================================
            ' InputKeyダイアログ表示
            '====================================================================
            'ダイアログを表示する。
            Dim FinCrypto As New FInputCryptoKey(_HelpFolderPath, FInputCryptoKey.OpenMode.DoRestore)
            ' Opened in DoRestore mode with EnableConfirm off; the auth import uses DoAuthRestore
            ' with the same setting.
            FinCrypto.EnableConfirm = False
            ' Unlike the file dialog, any result other than OK is treated as a cancel here.
            If FinCrypto.ShowDialog(m_ParentForm) <> DialogResult.OK Then
                FinCrypto.Dispose()
                UserCancel = True
                Return False
            End If

            'キーが入力された場合ファイルを復号する
            Dim m_InputString As String = FinCrypto.Key
            ' The key string is taken before Dispose and passed with the path to ImportLocalFile.
            ' A Nothing result from that call is handled below as a failed load.
            FinCrypto.Dispose()

            '====================================================================
            ' ローカル Import
            '====================================================================
            'Import実行
            Dim m_ImportDevice As DataObjectV71.CDevice = CLocalFileConctol.ImportLocalFile(LocalFilePath, m_InputString)

            ' m_check starts True and any failed identity check lowers it; nothing later raises it
            ' again.
            Dim m_check As Boolean = True

            ' A Nothing result skips the identity checks, which would otherwise dereference it.
            If m_ImportDevice Is Nothing Then
                m_check = False
            Else
                'デバイスのチェック
                If m_ImportDevice.SysObjectId <> _DeviceManagementInfo.SysObjectId Then
                    m_check = False
                End If

                If m_ImportDevice.MacAddress <> _DeviceManagementInfo.MacAddress Then
                    m_check = False
                End If

            End If

            '------------------------ Add START 2014.03.18 ------------------------
            ' インポートしたデータのデバイス情報チェックNGならFalse
            If m_check = False Then
                ' Returns without setting UserCancel, so the caller sees a rejection rather than a
                ' cancel. No flag records which identity check failed.
                Return False
            End If
            '------------------------- Add END 2014.03.18 -------------------------

            '----- Change START 2014.07.14 -----
            m_ImportDevice.DeviceData = m_ImportDevice.DeviceDataB02.Copy
            ' DeviceData, assigned just above, and DeviceDataB01 both start from Copy of the
            ' backup's DeviceDataB02, and the two VLAN sets below start from DeviceDataB02VLAN the
            ' same way. The cleaning that follows acts on DeviceData and DeviceDataVLAN only. The
            ' B01 sets set here are replaced later by setAddressDataEditFlag.
            m_ImportDevice.DeviceDataB01 = m_ImportDevice.DeviceDataB02.Copy()
            m_ImportDevice.DeviceDataVLAN = m_ImportDevice.DeviceDataB02VLAN.Copy
            m_ImportDevice.DeviceDataB01VLAN = m_ImportDevice.DeviceDataB02VLAN.Copy()
            '----- Change END 2014.07.14 -----

            ' SMB認証の場合、ユーザ名およびパスワードをブランクに置き換える
            For Each wAbbr As DataObjectV71.Device.Address.CAbbr In m_ImportDevice.DeviceData.Address.AbbrCollection
                ' For each abbreviation, Box entries get a new CBoxMode with an empty BoxID, which
                ' replaces whatever box settings the backup held. Smb entries lose user and
                ' password only when _PKIModeRuning is True. Every other send mode is kept as
                ' read.
                If wAbbr.WhatIsMySendMode = DataObjectV71.Device.Common.CEnumDefine.SendModeType.Box Then
                    wAbbr.SendConfiguration.AddressInfo.BoxMode = New DataObjectV71.Device.Address.Parameter.CBoxMode()
                    wAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID = ""
                ElseIf wAbbr.WhatIsMySendMode = DataObjectV71.Device.Common.CEnumDefine.SendModeType.Smb Then
                    ' With _PKIModeRuning False, the SMB user and password from the backup pass
                    ' through unchanged.
                    If _PKIModeRuning = True Then
                        wAbbr.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                        wAbbr.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
                    End If
                End If
            Next

            ' SMB認証の場合、ユーザ名およびパスワードをブランクに置き換える(プログラムキーも)
            For Each wAbbr As DataObjectV71.Device.Address.CProgramKey In m_ImportDevice.DeviceData.Address.ProgramKeyCollection
                ' Program keys follow the same rules, since they carry the same SendConfiguration
                ' structure.
                If wAbbr.WhatIsMySendMode = DataObjectV71.Device.Common.CEnumDefine.SendModeType.Box Then
                    wAbbr.SendConfiguration.AddressInfo.BoxMode = New DataObjectV71.Device.Address.Parameter.CBoxMode()
                    wAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID = ""
                ElseIf wAbbr.WhatIsMySendMode = DataObjectV71.Device.Common.CEnumDefine.SendModeType.Smb Then
                    If _PKIModeRuning = True Then
                        wAbbr.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                        wAbbr.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
                    End If
                End If
            Next
            '----- Change START 2014.07.14 -----
            ' SMB認証の場合、ユーザ名およびパスワードをブランクに置き換える
            For Each wAbbr As DataObjectV71.Device.Address.CAbbr In m_ImportDevice.DeviceDataVLAN.Address.AbbrCollection
                ' The VLAN working set is cleaned the same way; leaving it out would let the
                ' backup's box and SMB values reach that set.
                If wAbbr.WhatIsMySendMode = DataObjectV71.Device.Common.CEnumDefine.SendModeType.Box Then
                    wAbbr.SendConfiguration.AddressInfo.BoxMode = New DataObjectV71.Device.Address.Parameter.CBoxMode()
                    wAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID = ""
                ElseIf wAbbr.WhatIsMySendMode = DataObjectV71.Device.Common.CEnumDefine.SendModeType.Smb Then
                    If _PKIModeRuning = True Then
                        wAbbr.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                        wAbbr.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
                    End If
                End If
            Next

            ' SMB認証の場合、ユーザ名およびパスワードをブランクに置き換える(プログラムキーも)
            For Each wAbbr As DataObjectV71.Device.Address.CProgramKey In m_ImportDevice.DeviceDataVLAN.Address.ProgramKeyCollection
                ' Program keys of the VLAN set get the same Box and Smb handling.
                If wAbbr.WhatIsMySendMode = DataObjectV71.Device.Common.CEnumDefine.SendModeType.Box Then
                    wAbbr.SendConfiguration.AddressInfo.BoxMode = New DataObjectV71.Device.Address.Parameter.CBoxMode()
                    wAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID = ""
                ElseIf wAbbr.WhatIsMySendMode = DataObjectV71.Device.Common.CEnumDefine.SendModeType.Smb Then
                    If _PKIModeRuning = True Then
                        wAbbr.SendConfiguration.AddressInfo.SmbMode.User = String.Empty
                        wAbbr.SendConfiguration.AddressInfo.SmbMode.Password = String.Empty
                    End If
                End If
            Next
            '----- Change END 2014.07.14 -----

            'Validation
            CommonUtil.CAbbr.ImportDataValidator(m_ImportDevice.DeviceDataVLAN.Address.AbbrCollection, _
                                      Boolean.TrueString, _
                                      _devDate, _
                                      m_ImportDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled And _
                                      m_ImportDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix)

            ' These calls, together with the abbreviation call just above, validate the VLAN lists
            ' in place. The last argument is HDD installed And prefix/suffix enabled, read from
            ' DeviceData even for the VLAN lists; And evaluates both sides. Boolean.TrueString
            ' passes the text "True". Any value these calls return is discarded.
            CommonUtil.CProgramKey.ImportDataValidator(m_ImportDevice.DeviceDataVLAN.Address.ProgramKeyCollection, _
                                          Boolean.TrueString, _
                                          _devDate, _
                                          m_ImportDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled And _
                                          m_ImportDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix)

            'ProgramPageName
            CommonUtil.CSubjectContent.ImportDataValidator(m_ImportDevice.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList)
            ' The same three validators then run on the DeviceData lists with the same arguments.
            ' Because validation comes after the cleaning loops, it sees the blanked box and SMB
            ' fields.
            CommonUtil.CAbbr.ImportDataValidator(m_ImportDevice.DeviceData.Address.AbbrCollection, _
                                     Boolean.TrueString, _
                                     _devDate, _
                                     m_ImportDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled And _
                                     m_ImportDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix)

            CommonUtil.CProgramKey.ImportDataValidator(m_ImportDevice.DeviceData.Address.ProgramKeyCollection, _
                                          Boolean.TrueString, _
                                          _devDate, _
                                          m_ImportDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled And _
                                          m_ImportDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix)

            'ProgramPageName
            CommonUtil.CSubjectContent.ImportDataValidator(m_ImportDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList)


            'スキャン設定の特別処理
            Dim message As String = ""
            ' The scan settings of DeviceData are passed to Validator with message as its second
            ' argument; the scan settings of the VLAN set are not passed.
            CommonUtil.CSubjectContent.Validator(m_ImportDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, _
                                              message)

            ' m_check is always True when this point is reached, because a failed check returned
            ' earlier. setAddressDataEditFlag runs after validation and before the hand-back, so
            ' the caller receives the rewritten edit flags and the blanked B02 and B01 sets.
            If m_check = True Then

                '削除したデータを戻す
                setAddressDataEditFlag(m_ImportDevice)

                '上位に対象デバイスデータを返す
                _Device = m_ImportDevice
            End If

            ' Reaching here means success, and _Device now refers to m_ImportDevice.
            Return m_check

        End Function


        ''' <summary>
        ''' Restores authentication settings from a backup. Unlike the address import, it does not
        ''' stop at the first failed check: every comparison runs, and each failing one clears
        ''' m_check and raises its own flag, so the caller can report every reason at once.
        ''' _CurrentDevice holds the target's present data and is only read. _VLANAuthSelected
        ''' chooses which auth sets are compared and which are written on success.
        ''' </summary>
        Public Function ExecuteImportAuthSetting(ByRef _Device As DataObjectV71.CDevice, _
                                                 ByVal _CurrentDevice As DataObjectV71.CDevice, _
                                                 ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                                 ByVal _HelpFolderPath As String, _
                                                 ByVal _VLANAuthSelected As Boolean) As Boolean

            '====================================================================
            ' ローカルファイルダイアログ表示
            '====================================================================
            UserCancel = False
            ' Reset at the start so flags from an earlier call are not read as this call's result.
            OnSecurity = False
            bAuthType = False
            bDeviceConflict = False
            bOptionConflict = False
            ' CanUseAuthDevice begins True; with a Nothing import it stays True because the None
            ' checks never run.
            CanUseAuthDevice = True


            'ダイアログを表示する。
            Dim myFileDialog As New OpenFileDialog
            myFileDialog.DefaultExt = CommonUtil.CConst.MFP_FILE_EXT
            myFileDialog.Filter = CommonUtil.CConst.MFP_FILE_FILTER

            If myFileDialog.ShowDialog(m_ParentForm) = DialogResult.Cancel Then
                myFileDialog.Dispose()
                UserCancel = True
                Return False
            End If

            'ファイル名取得
            Dim LocalFilePath As String = myFileDialog.FileName
            myFileDialog.Dispose()

            '====================================================================
            ' InputKeyダイアログ表示
            '====================================================================
            'ダイアログを表示する。
            Dim FinCrypto As New FInputCryptoKey(_HelpFolderPath, FInputCryptoKey.OpenMode.DoAuthRestore)
            ' Opened in DoAuthRestore mode instead of DoRestore; the rest of the key flow matches
            ' the address import.
            FinCrypto.EnableConfirm = False
            If FinCrypto.ShowDialog(m_ParentForm) <> DialogResult.OK Then
                FinCrypto.Dispose()
                UserCancel = True
                Return False
            End If

            'キーが入力された場合ファイルを復号する
            Dim m_InputString As String = FinCrypto.Key
            FinCrypto.Dispose()

            '====================================================================
            ' ローカル Import
            '====================================================================
            'Import実行
            Dim m_ImportDevice As DataObjectV71.CDevice = CLocalFileConctol.ImportLocalFile(LocalFilePath, m_InputString)

            ' As in the address import, m_check only moves from True to False below.
            Dim m_check As Boolean = True

            ' On a Nothing import, m_check is False and every flag stays at its reset value. A
            ' False return with no flag and UserCancel False therefore means the file did not
            ' load.
            If m_ImportDevice Is Nothing Then
                m_check = False
            Else
                'デバイスのチェック
                If m_ImportDevice.SysObjectId <> _DeviceManagementInfo.SysObjectId Then	'SysObjectId 比較追加
                    ' Unlike the address import, a mismatch here does not return. The option and
                    ' auth checks below still run on the loaded data.
                    m_check = False
                    bDeviceConflict = True
                End If

                If m_ImportDevice.MacAddress <> _DeviceManagementInfo.MacAddress Then
                    m_check = False
                    bDeviceConflict = True
                End If

                ' _VLANAuthSelected picks the source of the authentication fields. When True, the
                ' backup's B02VLAN is compared with the target's DeviceDataVLAN; when False, B02
                ' is compared with DeviceData. HDD, security level, password agreement and PKI
                ' mode come from DeviceDataB02 in both branches.
                If _VLANAuthSelected = True Then

                    'チェック項目　ﾊｰﾄﾞﾃﾞｨｽｸ　※インポート元のHDDが導入されている場
                    'なお、インポートする機器のHDDオプション付加がOFFでない場合の処理
                    If m_ImportDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) = False Then
                        '--------------------------------- Change START 2014.06.26 ---------------------------------
                        If m_ImportDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True AndAlso _
                            _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = False Then
                            '--------------------------------- Change END 2014.06.26 ---------------------------------
                            m_check = False ' かつインポート先機器のHDD搭載がOFFの場合
                            ' The import is refused only when the backup has HDD installed and the
                            ' target does not; every other difference in Installed falls to the
                            ' Else branch.
                            bOptionConflict = True
                        Else

                            ' HDDオプションなしの時内部情報を付加
                            m_ImportDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True
                            ' In the Else branch, the backup's B02 is marked as HDD installed, and
                            ' its assigned and maximum auth user counts in B02VLAN are multiplied
                            ' by ten and written back as strings. For example, AssignedAuthUser
                            ' "50" and MaxEntry "100" become "500" and "1000". This edit lands
                            ' before the success copies, so those copies carry it.
                            Dim manualMaxEntry As Integer = 0
                            Dim assignedMaxEntry As Integer = 0
                            ' With AndAlso, if either string fails to parse, neither count is
                            ' written, even when the first one parsed.
                            If Integer.TryParse(m_ImportDevice.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser, assignedMaxEntry) _
                                AndAlso Integer.TryParse(m_ImportDevice.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry, manualMaxEntry) Then

                                m_ImportDevice.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = CStr(assignedMaxEntry * 10)
                                m_ImportDevice.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry = CStr(manualMaxEntry * 10)
                            End If
                        End If
                    End If
                    '認証方式から　「ミドルウェア認証」がOFFの場合
                    If m_ImportDevice.DeviceDataB02VLAN.Authentication.AuthSetting.AuthenticateMode = DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.MiddleServer Then
                        ' A backup using the middle-server authentication mode is refused whatever the
                        ' target uses.
                        m_check = False ' かつインポート元機器のミドルウェアがオンの場合
                        bOptionConflict = True
                    End If
                    ' Checked separately from AuthenticateMode; either setting alone fails the
                    ' import, and both may raise the same flag.
                    If m_ImportDevice.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.IsMiddleServerUse Then
                        m_check = False ' かつインポート元機器のミドルウェアがオンの場合
                        bOptionConflict = True
                    End If

                    ' インポート元機器の"認証方式"が"ユーザー名"の場合、インポート先機器の"認証方式"の選択値が一致していること
                    If m_ImportDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserPassword OrElse m_ImportDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserPasswordIfax Then
                        ' A difference in the simple auth mode is an error only when one side uses
                        ' UserPassword or UserPasswordIfax; this check covers the backup side. The
                        ' target side is read from DeviceDataVLAN, the working set, not from
                        ' DeviceDataB02VLAN.
                        If m_ImportDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> _CurrentDevice.DeviceDataVLAN.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan Then
                            m_check = False ' インポート先機器の認証方式の選択値
                            bAuthType = True
                        End If
                    End If
                    '--------------------------------- Change START 2017.04.26 ---------------------------------
                    ' "FAX/USER名認証"を追加
                    ' インポート先機器の"認証方式"が"ユーザー名"の場合、インポート元機器の"認証方式"の選択値が一致していること
                    If _CurrentDevice.DeviceDataVLAN.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserPassword OrElse _CurrentDevice.DeviceDataVLAN.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserPasswordIfax Then
                        ' The same test seen from the target: if the target uses one of those two
                        ' modes, the backup must use the same one. For example, a backup with
                        ' UserPassword and a target with UserPasswordIfax fails both tests, while
                        ' two modes outside this pair may differ freely.
                        If m_ImportDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> _CurrentDevice.DeviceDataVLAN.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan Then
                            m_check = False ' インポート先機器の認証方式の選択値
                            bAuthType = True
                        End If
                    End If
                    '--------------------------------- Change END 2017.04.26 ---------------------------------

                    ' インポート元機器の"セキュリティレベル"がインポート先機器での選択値と一致していること
                    If m_ImportDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) = False Then
                        ' Uses Equals on the security level, so the backup must carry exactly the
                        ' target's value. A mismatch sets OnSecurity, not bOptionConflict.
                        m_check = False ' インポート先機器の認証方式の選択値
                        OnSecurity = True
                    End If
                    ' インポート元機器の"パスワードポリシー"がインポート先機器での選択値と一致していること
                    If m_ImportDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) = False Then
                        ' Password agreement is matched the same way and shares OnSecurity, so the
                        ' flag alone does not tell which of the two differed.
                        m_check = False ' インポート先機器の認証方式の選択値
                        OnSecurity = True
                    End If
                    ' インポート元機器の"DeviceManagementService.IsPkiModeICcard"がインポート先機器での一致していること
                    If m_ImportDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode) = False Then
                        ' A PKI mode mismatch fails the import here; the card helper below repeats
                        ' the same comparison for its own result.
                        m_check = False ' 「ＰＫＩモード」がオフの場合
                        bOptionConflict = True
                    End If


                    ' A "None" method on either side turns CanUseAuthDevice off, which skips the
                    ' card and biometric comparisons entirely.
                    If m_ImportDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "None" Then
                        CanUseAuthDevice = False
                    End If
                    If _CurrentDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "None" Then
                        CanUseAuthDevice = False
                    End If

                    If CanUseAuthDevice = True Then



                        ' The backup's method decides which helper runs; a method other than
                        ' "CardAuth" or "BiometricAuth" gets no device comparison. The target's
                        ' own method is checked inside the card helper.
                        If m_ImportDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") = True Then

                            ' ICカード認証の場合
                            If IsConflictCardAuthVLAN(m_ImportDevice, _CurrentDevice) Then
                                ' The helper's result only raises bDeviceConflict and leaves
                                ' m_check as it is. The method can therefore return True with this
                                ' flag set, and callers have to read the flag as well as the
                                ' return value.
                                bDeviceConflict = True
                            End If

                        ElseIf m_ImportDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") = True Then

                            ' 生態認証の場合
                            If IsConflictBioAuthVLAN(m_ImportDevice, _CurrentDevice) Then
                                bDeviceConflict = True
                            End If

                        End If
                    End If

                Else

                    'チェック項目　ﾊｰﾄﾞﾃﾞｨｽｸ　※インポート元のHDDが導入されている場
                    'なお、インポートする機器のHDDオプション付加がOFFでない場合の処理
                    If m_ImportDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) = False Then
                        '--------------------------------- Change START 2014.06.26 ---------------------------------
                        If m_ImportDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True AndAlso _
                            _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = False Then
                            '--------------------------------- Change END 2014.06.26 ---------------------------------
                            m_check = False ' かつインポート先機器のHDD搭載がOFFの場合
                            ' The non-VLAN branch runs the same refusal rule for HDD, reading
                            ' authentication from DeviceDataB02 and the target's DeviceData in the
                            ' checks that follow.
                            bOptionConflict = True
                        Else

                            ' HDDオプションなしの時内部情報を付加
                            m_ImportDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True
                            ' This is the same HDD adjustment, but the counts scaled by ten are
                            ' the ones in DeviceDataB02.Authentication.
                            Dim manualMaxEntry As Integer = 0
                            Dim assignedMaxEntry As Integer = 0
                            ' As in the VLAN branch, both strings must parse before either count
                            ' is written.
                            If Integer.TryParse(m_ImportDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser, assignedMaxEntry) _
                                AndAlso Integer.TryParse(m_ImportDevice.DeviceDataB02.Authentication.AuthCapability.MaxEntry, manualMaxEntry) Then

                                m_ImportDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = CStr(assignedMaxEntry * 10)
                                m_ImportDevice.DeviceDataB02.Authentication.AuthCapability.MaxEntry = CStr(manualMaxEntry * 10)
                            End If
                        End If
                    End If
                    '認証方式から　「ミドルウェア認証」がOFFの場合
                    If m_ImportDevice.DeviceDataB02.Authentication.AuthSetting.AuthenticateMode = DataObjectV71.Device.UserAuth.CAuthSetting.EAuthMode.MiddleServer Then
                        ' The middle-server checks run on the non-VLAN auth data, with the same
                        ' flag and outcome as in the VLAN branch.
                        m_check = False ' かつインポート元機器のミドルウェアがオンの場合
                        bOptionConflict = True
                    End If
                    If m_ImportDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsMiddleServerUse Then
                        m_check = False ' かつインポート元機器のミドルウェアがオンの場合
                        bOptionConflict = True
                    End If

                    ' インポート元機器の"認証方式"が"ユーザー名"の場合、インポート先機器の"認証方式"の選択値が一致していること
                    If m_ImportDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserPassword OrElse m_ImportDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserPasswordIfax Then
                        ' This is the same pair of symmetric mode checks, with the target read
                        ' from DeviceData.
                        If m_ImportDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> _CurrentDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan Then
                            m_check = False ' インポート先機器の認証方式の選択値
                            bAuthType = True
                        End If
                    End If
                    '--------------------------------- Change START 2017.04.26 ---------------------------------
                    ' "FAX/USER名認証"を追加
                    ' インポート先機器の"認証方式"が"ユーザー名"の場合、インポート元機器の"認証方式"の選択値が一致していること
                    If _CurrentDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserPassword OrElse _CurrentDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserPasswordIfax Then
                        If m_ImportDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> _CurrentDevice.DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan Then
                            m_check = False ' インポート先機器の認証方式の選択値
                            bAuthType = True
                        End If
                    End If
                    '--------------------------------- Change END 2017.04.26 ---------------------------------

                    ' インポート元機器の"セキュリティレベル"がインポート先機器での選択値と一致していること
                    If m_ImportDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) = False Then
                        ' Security level, password agreement and PKI mode use DeviceDataB02
                        ' exactly as in the VLAN branch.
                        m_check = False ' インポート先機器の認証方式の選択値
                        OnSecurity = True
                    End If
                    ' インポート元機器の"パスワードポリシー"がインポート先機器での選択値と一致していること
                    If m_ImportDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) = False Then
                        m_check = False ' インポート先機器の認証方式の選択値
                        OnSecurity = True
                    End If
                    ' インポート元機器の"DeviceManagementService.IsPkiModeICcard"がインポート先機器での一致していること
                    If m_ImportDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode) = False Then
                        m_check = False ' 「ＰＫＩモード」がオフの場合
                        bOptionConflict = True
                    End If


                    ' The auth device checks read the non-VLAN B02 method on both sides.
                    If m_ImportDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "None" Then
                        CanUseAuthDevice = False
                    End If
                    If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "None" Then
                        CanUseAuthDevice = False
                    End If

                    If CanUseAuthDevice = True Then


                        ' Dispatches to the non-VLAN helpers, whose result again only raises
                        ' bDeviceConflict.
                        If m_ImportDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") = True Then

                            ' ICカード認証の場合
                            If IsConflictCardAuth(m_ImportDevice, _CurrentDevice) Then
                                bDeviceConflict = True
                            End If

                        ElseIf m_ImportDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") = True Then

                            ' 生態認証の場合
                            If IsConflictBioAuth(m_ImportDevice, _CurrentDevice) Then
                                bDeviceConflict = True
                            End If

                        End If
                    End If

                End If

            End If

            ' The data sets are rewritten only after every blocking check has passed; on failure,
            ' _Device keeps the caller's object.
            If m_check = True Then

                ' With VLAN selected, all four working and B01 sets are refreshed from the
                ' backup's B02 snapshots. Without it, only DeviceData and DeviceDataB01 are
                ' refreshed, and DeviceDataVLAN and DeviceDataB01VLAN stay as the file provided
                ' them.
                If _VLANAuthSelected = True Then
                    ' A02(B02)(B01) へ設定
                    m_ImportDevice.DeviceDataVLAN = m_ImportDevice.DeviceDataB02VLAN.Copy
                    m_ImportDevice.DeviceDataB01VLAN = m_ImportDevice.DeviceDataB02VLAN.Copy()
                    m_ImportDevice.DeviceData = m_ImportDevice.DeviceDataB02.Copy
                    m_ImportDevice.DeviceDataB01 = m_ImportDevice.DeviceDataB02.Copy()
                Else

                    m_ImportDevice.DeviceData = m_ImportDevice.DeviceDataB02.Copy
                    m_ImportDevice.DeviceDataB01 = m_ImportDevice.DeviceDataB02.Copy()
                End If

                '上位に対象デバイスデータを返す
                _Device = m_ImportDevice

            End If

            ' True means every blocking check passed, though bDeviceConflict may still have been
            ' set by a helper.
            Return m_check

        End Function

        ''' <summary>
        ''' Makes the imported address book go out as a restore. Entries marked Deleted in DeviceData
        ''' and DeviceDataVLAN go back to Registered. Every address and scan entry in DeviceDataB02, and
        ''' every address entry in DeviceDataB02VLAN, is replaced by a blank object flagged Modified.
        ''' List counts are kept and only contents change. Scan lists of DeviceDataVLAN are not
        ''' touched.
        ''' </summary>
        Private Sub setAddressDataEditFlag(ByVal _Device As DataObjectV71.CDevice)

            ' Entries the backup holds as Deleted become Registered; entries with any other flag
            ' keep it.
            For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
                If _Device.DeviceData.Address.AbbrCollection.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    _Device.DeviceData.Address.AbbrCollection.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next

            ' Group abbreviations, program keys and program page names of DeviceData get the same
            ' Deleted-to-Registered change.
            For i As Integer = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
                If _Device.DeviceData.Address.GroupAbbrCollection.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    _Device.DeviceData.Address.GroupAbbrCollection.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next

            For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                If _Device.DeviceData.Address.ProgramKeyCollection.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    _Device.DeviceData.Address.ProgramKeyCollection.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next
            For i As Integer = 0 To _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                If _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next

            'スキャン設定の特別処理
            For i As Integer = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Count - 1
                ' The scan subject, content, prefix and suffix lists of DeviceData follow the same
                ' rule.
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next
            For i As Integer = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Count - 1
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next
            For i As Integer = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next
            For i As Integer = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Count - 1
                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next


            ' B02およびB01にはアドレス帳データを存在させない処理 DeviceDataB02はnewしないとdeleteフラグではじかれてしまう・・
            For i As Integer = 0 To _Device.DeviceDataB02.Address.AbbrCollection.Count - 1
                ' Each B02 item is replaced rather than edited, so no field of the imported entry
                ' survives. The index loop keeps every slot and its position.
                _Device.DeviceDataB02.Address.AbbrCollection.Item(i) = New DataObjectV71.Device.Address.CAbbr()
                _Device.DeviceDataB02.Address.AbbrCollection.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
            Next
            For i As Integer = 0 To _Device.DeviceDataB02.Address.GroupAbbrCollection.Count - 1
                _Device.DeviceDataB02.Address.GroupAbbrCollection.Item(i) = New DataObjectV71.Device.Address.CGroupAbbr()
                _Device.DeviceDataB02.Address.GroupAbbrCollection.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
            Next
            ' Program keys and page names of DeviceDataB02 are replaced the same way.
            For i As Integer = 0 To _Device.DeviceDataB02.Address.ProgramKeyCollection.Count - 1
                _Device.DeviceDataB02.Address.ProgramKeyCollection.Item(i) = New DataObjectV71.Device.Address.CProgramKey()
                _Device.DeviceDataB02.Address.ProgramKeyCollection.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
            Next
            For i As Integer = 0 To _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Item(i) = New DataObjectV71.Device.Address.Parameter.CProgramPageName()
                _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
            Next

            'スキャン設定の特別処理
            For i As Integer = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Count - 1
                ' The scan lists of DeviceDataB02 follow the same rule, each with its own empty
                ' type.
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Item(i) = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSubjectSetting()
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
            Next
            For i As Integer = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Count - 1
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Item(i) = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CContentSetting()
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
            Next
            For i As Integer = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Item(i) = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CPrefixSetting()
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
            Next
            For i As Integer = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Count - 1
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Item(i) = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CSuffixSetting()
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
            Next

            '----- Change START 2014.07.10 -----
            ' VLAN側も削除したデータを戻す
            For i As Integer = 0 To _Device.DeviceDataVLAN.Address.AbbrCollection.Count - 1
                ' The VLAN working set gets the same Deleted-to-Registered step for its four
                ' address lists.
                If _Device.DeviceDataVLAN.Address.AbbrCollection.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    _Device.DeviceDataVLAN.Address.AbbrCollection.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next

            For i As Integer = 0 To _Device.DeviceDataVLAN.Address.GroupAbbrCollection.Count - 1
                If _Device.DeviceDataVLAN.Address.GroupAbbrCollection.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    _Device.DeviceDataVLAN.Address.GroupAbbrCollection.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next

            For i As Integer = 0 To _Device.DeviceDataVLAN.Address.ProgramKeyCollection.Count - 1
                If _Device.DeviceDataVLAN.Address.ProgramKeyCollection.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    _Device.DeviceDataVLAN.Address.ProgramKeyCollection.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next
            For i As Integer = 0 To _Device.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                If _Device.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    _Device.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next

            ' B02およびB01にはアドレス帳データを存在させない処理 DeviceDataB02はnewしないとdeleteフラグではじかれてしまう・・
            For i As Integer = 0 To _Device.DeviceDataB02VLAN.Address.AbbrCollection.Count - 1
                ' The address lists of DeviceDataB02VLAN are blanked the same way, while its scan
                ' lists keep the imported entries.
                _Device.DeviceDataB02VLAN.Address.AbbrCollection.Item(i) = New DataObjectV71.Device.Address.CAbbr()
                _Device.DeviceDataB02VLAN.Address.AbbrCollection.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
            Next
            For i As Integer = 0 To _Device.DeviceDataB02VLAN.Address.GroupAbbrCollection.Count - 1
                _Device.DeviceDataB02VLAN.Address.GroupAbbrCollection.Item(i) = New DataObjectV71.Device.Address.CGroupAbbr()
                _Device.DeviceDataB02VLAN.Address.GroupAbbrCollection.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
            Next
            For i As Integer = 0 To _Device.DeviceDataB02VLAN.Address.ProgramKeyCollection.Count - 1
                _Device.DeviceDataB02VLAN.Address.ProgramKeyCollection.Item(i) = New DataObjectV71.Device.Address.CProgramKey()
                _Device.DeviceDataB02VLAN.Address.ProgramKeyCollection.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
            Next
            For i As Integer = 0 To _Device.DeviceDataB02VLAN.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                _Device.DeviceDataB02VLAN.Address.ProgramPageNameInf.ProgramPageNameList.Item(i) = New DataObjectV71.Device.Address.Parameter.CProgramPageName()
                _Device.DeviceDataB02VLAN.Address.ProgramPageNameInf.ProgramPageNameList.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
            Next


            ' B01VLAN and B01 are copied only after the blanking, so they also hold blank Modified
            ' entries; copying earlier would keep the backup's real entries in B01. These copies
            ' replace the B01 sets made in ExecuteImportAddress.
            _Device.DeviceDataB01VLAN = _Device.DeviceDataB02VLAN.Copy()

            ' The non-VLAN B01 copy comes last, after both its address lists and its scan lists
            ' have been blanked.
            _Device.DeviceDataB01 = _Device.DeviceDataB02.Copy()

        End Sub

        ''' <summary>
        ''' Returns True when the backup's card authentication cannot be used on the target. The
        ''' checks run in order: PKI mode must match; a target in PKI mode then never conflicts; a
        ''' target whose method is not "CardAuth" always conflicts; otherwise each distinct card
        ''' type of the backup must be enabled on the target. Any exception also counts as a
        ''' conflict.
        ''' </summary>
        Private Function IsConflictCardAuth(ByVal _Device As DataObjectV71.CDevice, ByVal _CurrentDevice As DataObjectV71.CDevice) As Boolean

            Dim rtn As Boolean = False
            Try

                ' A differing PKI mode returns at once, before the target's method is read.
                If _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode) = False Then
                    Return True
                End If

                ' PKIモードの場合は競合なし
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode = True Then
                    ' Both sides are in PKI mode here, so card types are not compared.
                    Return False
                End If

                ' The target's method must also be "CardAuth"; otherwise the Else branch reports a
                ' conflict.
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then

                    ' The Hashtable serves as a set of the backup's card type names. The
                    ' ContainsKey test is needed because Add throws on a duplicate key. A Nothing
                    ' card type makes the key call throw, which the Catch turns into a conflict.
                    Dim htcheck As New Hashtable()
                    Dim htValue As String = String.Empty
                    For i As Integer = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count - 1
                        htValue = _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList(i).CardType
                        If htcheck.ContainsKey(htValue) = False Then
                            htcheck.Add(htValue, htValue)
                        End If
                    Next
                    ' The per-type enable flags come from the target's LoadingOption in
                    ' DeviceDetailInfo, not from its card list.
                    Dim obj As DataObjectV71.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType = _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType

                    ' Hashtable key order is not fixed, but the loop only looks for any failing
                    ' type, so the order does not change the result.
                    For Each htVal As String In htcheck.Keys

                        Select Case htVal
                            Case "Felica"
                                If obj.EnableFelica = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "FcfCampus"
                                If obj.EnableFcfCampus = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "FcfGeneral"
                                If obj.EnableFcfGeneral = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "FelicaPrivate"
                                If obj.EnableFelicaPrivate = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "Hid"
                                If obj.EnableHid = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "HidIClass"
                                If obj.EnableHidiClass = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "LegicPid"
                                If obj.EnableLegicPid = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "MifarePid"
                                If obj.EnableMifarePid = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "Ssfc"
                                If obj.EnableSsfc = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "Mifare"
                                If obj.EnableMifare = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "Multiple"
                                If obj.EnableMultiple = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "Android"
                                If obj.EnableAndroid = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case Else
                                ' A type name not listed above passes only if it equals the first
                                ' entry of the target's EnableCardTypeList. For example, backup
                                ' types "Felica" and "Xyz" pass when EnableFelica is True and the
                                ' target's first entry is "Xyz". An empty target list throws here
                                ' and yields True through the Catch.
                                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList(0).CardType.Equals(htVal) = False Then
                                    rtn = True
                                End If
                        End Select
                        ' Stops at the first conflict, so later types are not checked.
                        If rtn = True Then
                            Exit For
                        End If
                    Next
                    obj = Nothing
                Else
                    ' The target does not use card authentication, so any card setup in the backup
                    ' conflicts.
                    rtn = True
                End If

            Catch ex As Exception
                ' Any exception, such as a missing object along the property chain, is reported as
                ' a conflict rather than passed to the caller.
                rtn = True

            End Try
            Return rtn

        End Function

        ''' <summary>
        ''' Returns True unless the target has a biometric device switched on whose type matches the
        ''' backup's biometric device type. Both types are compared after ToUpper, and any exception
        ''' counts as a conflict.
        ''' </summary>
        Private Function IsConflictBioAuth(ByVal _Device As DataObjectV71.CDevice, ByVal _CurrentDevice As DataObjectV71.CDevice) As Boolean

            Dim rtn As Boolean = False
            Try


                ' The value is compared with "ON" after ToUpper, so "on" or "On" also count. A
                ' Nothing value throws and ends in the Catch.
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON") = True Then
                    If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                        ' The device is on but no type is recorded, which counts as a conflict.
                        rtn = True
                    Else
                        ' 生態認証機能をOFFの場合
                        If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper.Equals(_Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) = False Then
                            ' For example, a target type "abc" and a backup type "ABC" match after
                            ' ToUpper, while "ABC" against "XYZ" returns True. A Nothing backup
                            ' type throws and becomes True.
                            Return True
                        End If
                    End If
                Else
                    ' The target's biometric device is not on, so the backup's biometric setup
                    ' conflicts.
                    Return True
                End If


            Catch ex As Exception
                ' As in the card helper, exceptions become a conflict instead of reaching
                ' ExecuteImportAuthSetting.
                rtn = True

            End Try
            Return rtn

        End Function

        ''' <summary>
        ''' Applies the same card rules as IsConflictCardAuth, but the method names and card lists
        ''' come from the B02VLAN sets. PKI mode and the enable flags still come from the target's
        ''' non-VLAN B02.
        ''' </summary>
        Private Function IsConflictCardAuthVLAN(ByVal _Device As DataObjectV71.CDevice, ByVal _CurrentDevice As DataObjectV71.CDevice) As Boolean

            Dim rtn As Boolean = False
            Try

                ' PKI mode is compared on the non-VLAN data, as in the non-VLAN helper.
                If _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode) = False Then
                    Return True
                End If

                ' PKIモードの場合は競合なし
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode = True Then
                    Return False
                End If

                ' The target's VLAN method must be "CardAuth"; anything else is a conflict.
                If _CurrentDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then

                    Dim htcheck As New Hashtable()
                    Dim htValue As String = String.Empty
                    ' Collects the card type names of the backup's VLAN setting, without
                    ' duplicates, as before.
                    For i As Integer = 0 To _Device.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count - 1
                        htValue = _Device.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList(i).CardType
                        If htcheck.ContainsKey(htValue) = False Then
                            htcheck.Add(htValue, htValue)
                        End If
                    Next
                    ' The enable flags come from the target's non-VLAN LoadingOption, as in the
                    ' other helper.
                    Dim obj As DataObjectV71.Device.AdminSetting.DetailInfo.Parameter.CEnableCardType = _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType

                    For Each htVal As String In htcheck.Keys

                        Select Case htVal
                            Case "Felica"
                                If obj.EnableFelica = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "FcfCampus"
                                If obj.EnableFcfCampus = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "FcfGeneral"
                                If obj.EnableFcfGeneral = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "FelicaPrivate"
                                If obj.EnableFelicaPrivate = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "Hid"
                                If obj.EnableHid = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "HidIClass"
                                If obj.EnableHidiClass = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "LegicPid"
                                If obj.EnableLegicPid = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "MifarePid"
                                If obj.EnableMifarePid = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "Ssfc"
                                If obj.EnableSsfc = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "Mifare"
                                If obj.EnableMifare = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "Multiple"
                                If obj.EnableMultiple = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case "Android"
                                If obj.EnableAndroid = False Then
                                    rtn = True
                                End If
                                Exit Select
                            Case Else
                                ' A type name not listed above is compared with the first entry of
                                ' the target's VLAN card list.
                                If _CurrentDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList(0).CardType.Equals(htVal) = False Then
                                    rtn = True
                                End If
                        End Select
                        If rtn = True Then
                            Exit For
                        End If
                    Next
                    obj = Nothing
                Else
                    rtn = True
                End If

            Catch ex As Exception
                rtn = True

            End Try
            Return rtn

        End Function

        ''' <summary>
        ''' Works like IsConflictBioAuth, except that the backup's device type is read from
        ''' DeviceDataB02VLAN; the target side is still non-VLAN.
        ''' </summary>
        Private Function IsConflictBioAuthVLAN(ByVal _Device As DataObjectV71.CDevice, ByVal _CurrentDevice As DataObjectV71.CDevice) As Boolean

            Dim rtn As Boolean = False
            Try


                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON") = True Then
                    If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                        rtn = True
                    Else
                        ' 生態認証機能をOFFの場合
                        If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper.Equals(_Device.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) = False Then
                            ' The target type is compared with the backup's VLAN type under the
                            ' same ToUpper rule.
                            Return True
                        End If
                    End If
                Else
                    Return True
                End If

            Catch ex As Exception
                rtn = True

            End Try
            Return rtn

        End Function


    End Class

End Namespace
