' Reads encrypted device-settings backup files and either writes them back out or returns the
' first device record. SaveLocalFile takes one of two paths: with no source file it builds a fresh
' container, and otherwise it loads a file, downgrades its key and authentication settings, and
' saves it only when the format version and device identifier match. GetDeviceData and
' LoadLocalFile load through the same factory and test the container's first entry in the same
' way, returning Nothing on any missing link. The methods share no state.
Imports DRADEVIO.bt.psa.v4.BackupV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DeviceImportLib

Namespace MainControl

    Partial Public Class CLocalFileConctol
        ''' <summary>
        ''' Returns True only if SaveWithCryptoTo succeeds. An unreadable or incomplete source, or a
        ''' version or identifier mismatch, gives False.
        ''' </summary>
        Public Shared Function SaveLocalFile(loadFilename As String, loadCryptoKey As String, _
                                             saveFileName As String, saveCryptoKey As String, _
                                             _DeviceManagementInfo As CDeviceManagementInfo, helpFolderPath As String) As Boolean
            Dim retFlag As Boolean
            Dim _backupContainer As CCommonBackupContainer

            ' An empty name means there is no source file, so new device data is created and saved
            ' directly, skipping all the checks below.
            If loadFilename.Equals("") = True Then
                Dim _MfpData As CDevice
                _MfpData = createNewDeviceData(_DeviceManagementInfo, helpFolderPath)
                _backupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _MfpData)
                retFlag = CBackupDataFactory.SaveWithCryptoTo(_backupContainer, saveFileName, saveCryptoKey)
            Else
                _backupContainer = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
                ' OrElse short-circuits, so each test runs only after the earlier link proved
                ' non-Nothing. Only entry 0 is checked, and Device and its sub-objects are assumed
                ' present.
                If _backupContainer Is Nothing OrElse _backupContainer.MfpDataList Is Nothing OrElse _backupContainer.MfpDataList.Count = 0 OrElse _backupContainer.MfpDataList(0) Is Nothing OrElse _backupContainer.MfpDataList(0).IntegratedMfpData Is Nothing Then
                    Return False
                End If
                ' The key mode is forced to "None" for every loaded file, whatever its previous
                ' value.
                _backupContainer.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting.KeyMode = "None"

                '　認証連動パスワード(中間サーバー)チェック
                If _backupContainer.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer" Then
                    _backupContainer.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "None"
                End If
                '　デバイス切替：認証サーバー併用の対応
                If _backupContainer.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                    ' The default type changes too, so it no longer names the combined mode.
                    _backupContainer.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "Device"
                    _backupContainer.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Device"
                End If

                ' Any other version or model (another plug-in's file) returns False after the edits above, so nothing is written.
                If _backupContainer.FileHeader.FileFormatVersion.Equals("4.0") = True AndAlso _backupContainer.FileHeader.SysObjectID = _DeviceManagementInfo.SysObjectId Then
                    retFlag = CBackupDataFactory.SaveWithCryptoTo(_backupContainer, saveFileName, saveCryptoKey)
                Else
                    retFlag = False
                End If

            End If


            Return retFlag

        End Function

        ''' <summary>
        ''' Returns Copy of the first entry's device, or Nothing when the key is wrong or the list,
        ''' its first entry or its integrated data is missing. No version or identifier check is
        ''' made.
        ''' </summary>
        Public Shared Function GetDeviceData(loadFilename As String, loadCryptoKey As String) As CDevice

            Dim _backupContainer As CCommonBackupContainer

            _backupContainer = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
            '暗号化のパスワードが違う場合はNothingが返る
            If _backupContainer Is Nothing Then
                Return Nothing
            End If

            '壊れているファイルのデータチェック
            If _backupContainer.MfpDataList Is Nothing Then
                Return Nothing
            End If
            If _backupContainer.MfpDataList.Count = 0 Then
                Return Nothing
            End If
            If _backupContainer.MfpDataList(0) Is Nothing Then
                Return Nothing
            End If
            If _backupContainer.MfpDataList(0).IntegratedMfpData Is Nothing Then
                Return Nothing
            End If

            Return _backupContainer.MfpDataList(0).IntegratedMfpData.Device.Copy()

        End Function

        Public Shared Function LoadLocalFile(_DataFolderPath As String, _DeviceManagementInfo As CDeviceManagementInfo, cryptoKey As String) As CDevice

            Dim _backupContainer As CCommonBackupContainer

            ' The folder and file name are joined by plain concatenation, so "data" and "dev.dat"
            ' give "datadev.dat". The folder must already end with a separator.
            _backupContainer = CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)
            If _backupContainer Is Nothing OrElse _backupContainer.MfpDataList Is Nothing OrElse _backupContainer.MfpDataList.Count = 0 OrElse _backupContainer.MfpDataList(0) Is Nothing OrElse _backupContainer.MfpDataList(0).IntegratedMfpData Is Nothing Then
                Return Nothing
            End If

            ' Unlike GetDeviceData, this returns the container's device itself, without calling
            ' Copy.
            Return _backupContainer.MfpDataList(0).IntegratedMfpData.Device

        End Function
    End Class
End Namespace
