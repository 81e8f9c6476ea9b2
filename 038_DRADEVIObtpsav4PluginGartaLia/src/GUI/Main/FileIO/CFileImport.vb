' Imports a settings file chosen by the user into the device model, in two forms: address book
' data and authentication settings. Both public functions take the same path: a file dialog, a
' password dialog, then GartaLia.MainControl.CLocalFileConctol.ImportLocalFile, then checks of the
' loaded device against the managed device. When the checks pass, DeviceData and DeviceDataB01 are
' taken from the DeviceDataB02 snapshot, and the result goes back through the ByRef _Device
' argument. The public flags are reset and set on each call, so the caller reads them after the
' return to learn why an import stopped. The address import also blanks box IDs, runs validators
' and rewrites edit flags through setAddressDataEditFlag.
Imports vb = Microsoft.VisualBasic

Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace GUI.Main.FileIO

    ''' <summary>
    ''' Holds the owner form for every dialog it opens and the result flags of the last import call.
    ''' The flags mean something only after one of the Execute functions has returned.
    ''' </summary>
    Public Class CFileImport

        ''' <summary>メインフォーム</summary>
        Private m_ParentForm As Form
        ''' <summary>キャンセルされたか</summary>
        Public UserCancel As Boolean = False
        ''' <summary>認証パスワードが異なっているかどうか</summary>
        Public OnSecurity As Boolean = False
        ''' <summary>デバイス認証の設定が異なっているかどうか</summary>
        Public bDeviceConflict As Boolean = False
        ''' <summary>初期設定が異なっているかどうか</summary>
        Public bOptionConflict As Boolean = False
        ''' <summary>認証設定の反映してよいかどうか</summary>
        Public CanUseAuthDevice As Boolean = True

        ''' <summary>
        ''' The stored form is passed to each ShowDialog call, so the file and password dialogs open
        ''' modal to it.
        ''' </summary>
        Public Sub New(ByVal _parent As Form)
            m_ParentForm = _parent
        End Sub

        ''' <summary>
        ''' アドレス帳のインポートを実行する関数
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ExecuteImportAddress(ByRef _Device As CDevice, _
                                         ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                         ByVal _HelpFolderPath As String, _
                                         ByVal _devDate As String) As Boolean

            ' Only UserCancel is reset here. OnSecurity, bDeviceConflict, bOptionConflict and
            ' CanUseAuthDevice keep whatever an earlier ExecuteImportAuthSetting call left in
            ' them, so a caller of this function should read only UserCancel.
            UserCancel = False

            Dim openFDialog As New OpenFileDialog
            ' The default extension and filter come from shared constants, so both import
            ' functions offer the same file type.
            openFDialog.DefaultExt = GartaLia.Utility.CConst.MFP_FILE_EXT
            openFDialog.Filter = GartaLia.Utility.CConst.MFP_FILE_FILTER

            ' Cancelling the file dialog returns False with UserCancel True. That is how the
            ' caller tells a user cancel from a rejected file, which also returns False but leaves
            ' UserCancel False.
            If openFDialog.ShowDialog(m_ParentForm) = DialogResult.Cancel Then
                openFDialog.Dispose()
                UserCancel = True
                Return False
            End If

            ' The chosen path is read before the dialog is disposed, because it is not used after
            ' that.
            Dim path As String = openFDialog.FileName
            openFDialog.Dispose()

            ' The password dialog opens in the DoRestore mode; the auth import below uses
            ' DoAuthRestore instead.
            Dim fInputPass As New FInputCryptoKey(_HelpFolderPath, FInputCryptoKey.OpenMode.DoRestore)
            fInputPass.EnableConfirm = False
            ' Any result other than OK counts as a cancel here, while the file dialog above checks
            ' only for Cancel.
            If fInputPass.ShowDialog(m_ParentForm) <> DialogResult.OK Then
                fInputPass.Dispose()
                UserCancel = True
                Return False
            End If

            Dim password As String = fInputPass.Key
            fInputPass.Dispose()

            ' The loaded device is judged only by what comes back. A Nothing result is treated the
            ' same as a different device: the function returns False, UserCancel stays False and
            ' no other flag is set.
            Dim importDev As CDevice = GartaLia.MainControl.CLocalFileConctol.ImportLocalFile(path, password)

            ' Starts True and is cleared by either identity check, SysObjectId or MacAddress. Both
            ' must equal the managed device's values for the import to go on.
            Dim blnIsSameDevice As Boolean = True
            If importDev Is Nothing Then
                blnIsSameDevice = False
            Else
                If importDev.SysObjectId <> _DeviceManagementInfo.SysObjectId Then
                    blnIsSameDevice = False
                End If
                If importDev.MacAddress <> _DeviceManagementInfo.MacAddress Then
                    blnIsSameDevice = False
                End If
            End If

            ' An early return leaves the caller's _Device untouched, so the current data stays in
            ' place.
            If blnIsSameDevice = False Then
                Return blnIsSameDevice
            End If

            ' サーバーにコピー
            importDev.DeviceData = importDev.DeviceDataB02.Copy
            ' After these two assignments, DeviceData and DeviceDataB01 are both taken from B02
            ' through Copy, so all three start from the loaded file's contents before the edits
            ' below.
            importDev.DeviceDataB01 = importDev.DeviceDataB02.Copy

            ' For each abbreviation whose send mode is Box, the box settings are replaced with a
            ' new CBoxMode and BoxID is set to an empty string. The imported entry therefore does
            ' not keep the box of the file's source. Only DeviceData is changed here, not B02.
            For Each abbr As Device.Address.CAbbr In importDev.DeviceData.Address.AbbrCollection
                If abbr.WhatIsMySendMode() = Device.Common.CEnumDefine.SendModeType.Box Then
                    abbr.SendConfiguration.AddressInfo.BoxMode = New Device.Address.Parameter.CBoxMode
                    abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = ""
                End If
            Next
            ' The same box reset is applied to program keys in send mode Box.
            For Each prgKey As Device.Address.CProgramKey In importDev.DeviceData.Address.ProgramKeyCollection
                If prgKey.WhatIsMySendMode() = Device.Common.CEnumDefine.SendModeType.Box Then
                    prgKey.SendConfiguration.AddressInfo.BoxMode = New Device.Address.Parameter.CBoxMode
                    prgKey.SendConfiguration.AddressInfo.BoxMode.BoxID = ""
                End If
            Next

            ' Both validators get Boolean.TrueString, the device date string and a flag. The flag
            ' is True only when the HDD is installed and the prefix/suffix connection setting is
            ' on. It uses And rather than AndAlso, so both properties are read even when the first
            ' is False.
            GartaLia.Utility.CAbbr.ImportDataValidator(importDev.DeviceData.Address.AbbrCollection, _
                Boolean.TrueString, _devDate, importDev.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled And importDev.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix)
            GartaLia.Utility.CProgramKey.ImportDataValidator(importDev.DeviceData.Address.ProgramKeyCollection, _
                Boolean.TrueString, _devDate, importDev.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled And importDev.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SystemConnection.IsPrefixSuffix)
            ' The program page names in the working data are passed to their own validator after
            ' the abbreviations and program keys.
            GartaLia.Utility.CSubjectContent.ImportDataValidator(importDev.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList)
            Dim bckMessage As String = ""
            ' The scan settings in the working data are validated in place, with a message string
            ' passed by the caller.
            GartaLia.Utility.CSubjectContent.Validator(importDev.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, bckMessage)

            If blnIsSameDevice Then
                ' The edit flags are rewritten on importDev before it is handed to the caller, so
                ' the caller never sees the device in its raw loaded state.
                Call setAddressDataEditFlag(importDev)
                _Device = importDev
            End If

            Return blnIsSameDevice

        End Function

        ''' <summary>
        ''' 認証設定をインポートする関数
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <param name="_CurrentDevice"></param>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_HelpFolderPath"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ExecuteImportAuthSetting(ByRef _Device As CDevice, _
                                         ByVal _CurrentDevice As CDevice, _
                                         ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                         ByVal _HelpFolderPath As String) As Boolean

            ' These flags are reset at the start so they describe only this call.
            UserCancel = False
            OnSecurity = False
            bDeviceConflict = False
            bOptionConflict = False
            CanUseAuthDevice = True

            ' The file selection, password input and load steps below match ExecuteImportAddress,
            ' apart from the DoAuthRestore password mode.
            Dim openFDialog As New OpenFileDialog
            openFDialog.DefaultExt = GartaLia.Utility.CConst.MFP_FILE_EXT
            openFDialog.Filter = GartaLia.Utility.CConst.MFP_FILE_FILTER

            If openFDialog.ShowDialog(m_ParentForm) = DialogResult.Cancel Then
                openFDialog.Dispose()
                UserCancel = True
                Return False
            End If

            Dim path As String = openFDialog.FileName
            openFDialog.Dispose()

            Dim fInputPass As New FInputCryptoKey(_HelpFolderPath, FInputCryptoKey.OpenMode.DoAuthRestore)
            fInputPass.EnableConfirm = False
            If fInputPass.ShowDialog(m_ParentForm) <> DialogResult.OK Then
                fInputPass.Dispose()
                UserCancel = True
                Return False
            End If

            Dim password As String = fInputPass.Key
            fInputPass.Dispose()

            ' As in the address import, a Nothing result makes the function return False. No
            ' conflict flag is set in that case, so all flags stay False and the caller sees a
            ' failure with no reason attached.
            Dim importDev As CDevice = GartaLia.MainControl.CLocalFileConctol.ImportLocalFile(path, password)

            ' The checks below are cumulative: each failing check clears blnIsSameDevice and sets
            ' its own category flag, so several flags can be True at once. For example, a
            ' different MAC address and a different security level give bDeviceConflict = True,
            ' OnSecurity = True and a return value of False.
            Dim blnIsSameDevice As Boolean = True
            If importDev Is Nothing Then
                blnIsSameDevice = False
            Else
                If importDev.SysObjectId <> _DeviceManagementInfo.SysObjectId Then
                    blnIsSameDevice = False
                    bDeviceConflict = True
                End If
                If importDev.MacAddress <> _DeviceManagementInfo.MacAddress Then
                    blnIsSameDevice = False
                    bDeviceConflict = True
                End If

                ' The HDD Installed value in the file's B02 snapshot must equal the current
                ' device's. A mismatch is reported as bOptionConflict.
                If (importDev.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) = False) Then
                    blnIsSameDevice = False
                    bOptionConflict = True
                End If

                ' A file whose authentication mode is MiddleServer is refused whatever the current
                ' device's settings are, and this is also reported as bOptionConflict.
                If (importDev.DeviceDataB02.Authentication.AuthSetting.AuthenticateMode = Device.UserAuth.CAuthSetting.EAuthMode.MiddleServer) Then
                    blnIsSameDevice = False
                    bOptionConflict = True
                End If

                ' The security level must be equal on both sides; a difference sets OnSecurity.
                If importDev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) = False Then
                    blnIsSameDevice = False
                    OnSecurity = True
                End If

                ' PasswordAgreement is compared the same way, so a difference here also sets
                ' OnSecurity.
                If importDev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement.Equals(_CurrentDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) = False Then
                    blnIsSameDevice = False
                    OnSecurity = True
                End If

                'インポート元・インポート先の認証デバイスがすべてOFFの場合、認証デバイス設定は反映対象外とする
                If importDev.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper().Equals("OFF") AndAlso _
                    importDev.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper().Equals("OFF") AndAlso _
                    importDev.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper().Equals("OFF") Then
                    ' ToUpper makes "off", "Off" and "OFF" all match. CanUseAuthDevice only
                    ' informs the caller and never changes the return value.
                    CanUseAuthDevice = False
                End If
                ' This test is separate from the one above. If either the file or the current
                ' device has all three devices OFF, CanUseAuthDevice becomes False and the device
                ' method check below is skipped.
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper().Equals("OFF") AndAlso _
                    _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper().Equals("OFF") AndAlso _
                    _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper().Equals("OFF") Then
                    CanUseAuthDevice = False
                End If
                ' DeviceAuthMethod is compared with Equals, which is case-sensitive. A value other
                ' than "CardAuth" or "BiometricAuth" skips the device compatibility check
                ' entirely.
                If CanUseAuthDevice = True Then
                    If importDev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                        ' A card or biometric conflict sets bDeviceConflict but does not clear
                        ' blnIsSameDevice. The import then still succeeds and returns True with
                        ' bDeviceConflict True, so the caller must check the flag on a True result
                        ' too.
                        If IsConflictCardAuth(importDev, _CurrentDevice) = True Then
                            bDeviceConflict = True
                        End If
                    ElseIf importDev.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                        If IsConflictBioAuth(importDev, _CurrentDevice) = True Then
                            bDeviceConflict = True
                        End If
                    End If
                End If

            End If

            ' Every check that clears blnIsSameDevice ends the import here, and _Device is left
            ' unchanged.
            If blnIsSameDevice = False Then
                Return blnIsSameDevice
            End If

            ' サーバーにコピー
            importDev.DeviceData = importDev.DeviceDataB02.Copy
            ' Unlike the address import, the edit flags are not rewritten, so all three data sets
            ' come from the same B02 snapshot.
            importDev.DeviceDataB01 = importDev.DeviceDataB02.Copy

            ' Assigning through the ByRef argument replaces the caller's device object with the
            ' loaded one.
            _Device = importDev

            Return blnIsSameDevice

        End Function

        ''' <summary>
        ''' EditFlagをセットする関数
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <remarks></remarks>
        Private Sub setAddressDataEditFlag(ByVal _Device As CDevice)

            '   アドレス帳:Abbr
            For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
                ' First phase, over eight lists in the working DeviceData: each entry marked
                ' Appended becomes Modified, and entries with any other flag keep it. An empty
                ' list does nothing, because the loop runs from 0 to Count - 1.
                If (_Device.DeviceData.Address.AbbrCollection(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended) Then
                    _Device.DeviceData.Address.AbbrCollection(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next
            '   アドレス帳:Group
            For i As Integer = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
                ' Groups follow the same Appended-to-Modified rule as the abbreviations above.
                If (_Device.DeviceData.Address.GroupAbbrCollection(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended) Then
                    _Device.DeviceData.Address.GroupAbbrCollection(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next
            '   アドレス帳:Program Key
            For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                ' Program keys follow the same rule.
                If (_Device.DeviceData.Address.ProgramKeyCollection(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended) Then
                    _Device.DeviceData.Address.ProgramKeyCollection(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next
            '   アドレス帳:ProgramPageName
            For i As Integer = 0 To _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                ' Program page names follow the same rule.
                If (_Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended) Then
                    _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next
            '   サブジェクト設定
            For i As Integer = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Count - 1
                ' The scan subject settings are included, so imported subjects are marked the same
                ' way as address entries.
                If (_Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended) Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next
            '   本文設定
            For i As Integer = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Count - 1
                ' The content settings follow the same rule.
                If (_Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended) Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next
            '   Prefix設定
            For i As Integer = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
                ' The prefix settings follow the same rule.
                If (_Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended) Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next
            '   Suffix設定
            For i As Integer = 0 To _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Count - 1
                ' The suffix settings follow the same rule, and this ends the first phase.
                If (_Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended) Then
                    _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next

            ' B02と初期比較
            ' アドレス帳:Abbr
            For i As Integer = 0 To _Device.DeviceDataB02.Address.AbbrCollection.Count - 1
                ' Second phase: each slot in the B02 lists is replaced with a new empty object
                ' marked Registered. The count is kept, so index i in B02 still lines up with
                ' index i in DeviceData, but with blank content. This runs after
                ' ExecuteImportAddress has already taken DeviceData and B01 from B02.
                _Device.DeviceDataB02.Address.AbbrCollection(i) = New Device.Address.CAbbr
                _Device.DeviceDataB02.Address.AbbrCollection(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
            Next
            ' アドレス帳:Group
            For i As Integer = 0 To _Device.DeviceDataB02.Address.GroupAbbrCollection.Count - 1
                ' Group slots in B02 are blanked the same way, using CGroupAbbr.
                _Device.DeviceDataB02.Address.GroupAbbrCollection(i) = New Device.Address.CGroupAbbr
                _Device.DeviceDataB02.Address.GroupAbbrCollection(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
            Next
            ' アドレス帳:Program Key
            For i As Integer = 0 To _Device.DeviceDataB02.Address.ProgramKeyCollection.Count - 1
                ' Program key slots are blanked with new CProgramKey objects.
                _Device.DeviceDataB02.Address.ProgramKeyCollection(i) = New Device.Address.CProgramKey
                _Device.DeviceDataB02.Address.ProgramKeyCollection(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
            Next
            ' アドレス帳:ProgramPageName
            For i As Integer = 0 To _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                ' Program page name slots are blanked with new CProgramPageName objects.
                _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(i) = New Device.Address.Parameter.CProgramPageName
                _Device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
            Next
            '   サブジェクト設定
            For i As Integer = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList.Count - 1
                ' Subject setting slots are blanked with new CSubjectSetting objects.
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(i) = New Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
            Next
            '   本文設定
            For i As Integer = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList.Count - 1
                ' Content setting slots are blanked with new CContentSetting objects.
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(i) = New Device.AdminSetting.Permanent.Parameter.CContentSetting
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
            Next
            '   Prefix設定
            For i As Integer = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList.Count - 1
                ' Prefix setting slots are blanked with new CPrefixSetting objects.
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(i) = New Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
            Next
            '   Suffix設定
            For i As Integer = 0 To _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList.Count - 1
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(i) = New Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                ' This is the last blanking loop. After it, B01 is taken from the blanked B02, so
                ' both snapshots hold only empty Registered entries.
                _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
            Next

            ' 上記まで操作したものをB01にコピー
            _Device.DeviceDataB01 = _Device.DeviceDataB02.Copy

        End Sub

        ''' <summary>
        ''' Import元のカード種類がImport先で読込可能なカード種類に含まれているかどうか
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <param name="_CurrentDevice"></param>
        ''' <returns>含まれていない場合True</returns>
        ''' <remarks></remarks>
        Private Function IsConflictCardAuth(ByVal _Device As CDevice, ByVal _CurrentDevice As CDevice) As Boolean
            ' False means the file's card type can be used on the current device. Every failing
            ' path below returns True.
            Dim blnReturn As Boolean = False
            Try
                ' The current device must have either the card authentication device or a loadable
                ' device switched ON, compared without regard to case. If neither is ON, the
                ' function returns True at once.
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper.Equals("ON") OrElse _
                    _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper.Equals("ON") Then
                    'カード認証のカード種類
                    If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType Is Nothing Then
                        ' A current device that lists no enabled card types cannot accept any card
                        ' type, so this counts as a conflict.
                        Return True
                    End If
                    ' The card type from the file picks which Enable flag of the current device is
                    ' checked. For example, CardType "Felica" with EnableFelica False gives True,
                    ' and with EnableFelica True gives False.
                    Select Case _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                        Case "FcfCampus"
                            If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfCampus = False Then
                                blnReturn = True
                            End If
                        Case "FcfGeneral"
                            If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfGeneral = False Then
                                blnReturn = True
                            End If
                        Case "Felica"
                            If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFelica = False Then
                                blnReturn = True
                            End If
                        Case "Hid"
                            If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableHid = False Then
                                blnReturn = True
                            End If
                        Case "LegicPid"
                            If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableLegicPid = False Then
                                blnReturn = True
                            End If
                        Case "Mifare"
                            If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifare = False Then
                                blnReturn = True
                            End If
                        Case "MifarePid"
                            If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifarePid = False Then
                                blnReturn = True
                            End If
                        Case "Ssfc"
                            If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableSsfc = False Then
                                blnReturn = True
                            End If
                        Case "HidIClass"
                            If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableHidiClass = False Then
                                blnReturn = True
                            End If
                        ' Any card type string not listed above, including one that differs only
                        ' in case, counts as a conflict.
                        Case Else
                            blnReturn = True
                    End Select
                Else
                    Return True
                End If
            Catch ex As Exception
                'エラーになったらimportさせない
                blnReturn = True
            End Try
            Return blnReturn
        End Function

        ''' <summary>
        ''' Import元の生体認証デバイスの種類がImport先のものと一致しているかどうか
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <param name="_CurrentDevice"></param>
        ''' <returns>一致していない場合True</returns>
        ''' <remarks></remarks>
        Private Function IsConflictBioAuth(ByVal _Device As CDevice, ByVal _CurrentDevice As CDevice) As Boolean
            ' False means the biometric device types match. Any failing path below gives True.
            Dim blnReturn As Boolean = False

            Try
                ' The current device's biometric authentication device must be ON, compared
                ' without regard to case. Otherwise the function returns True without looking at
                ' the type.
                If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON") Then
                    '生体認証デバイスの種類
                    If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                        ' A current device with no recorded biometric device type cannot match the
                        ' file, so this returns True.
                        Return True
                    End If
                    ' Both types are upper-cased before the compare, so "abc" and "ABC" match. A
                    ' Nothing type in the file makes ToUpper throw, and the Catch below turns that
                    ' into True.
                    If _CurrentDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper.Equals(_Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) = False Then
                        blnReturn = True
                    End If
                Else
                    Return True
                End If
            Catch ex As Exception
                'エラーになったらimportさせない
                blnReturn = True
            End Try
            Return blnReturn
        End Function

    End Class

End Namespace
