' Reads and writes encrypted local backup container files for one device through
' CBackupDataFactory's crypto load and save calls. SaveLocalFile either builds a new container
' from default device data or loads an existing one, lowers its key mode and authentication modes,
' and writes it out again under the save key. GetDeviceData and LoadLocalFile load a container and
' return the device of its first MfpDataList entry, the former as a checked copy and the latter as
' the loaded object itself. Only entry 0 of MfpDataList is ever read or changed.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.CMasterLib4042
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613

Namespace MainControl
    Partial Public Class CLocalFileConctol
        ''' <summary>ローカルファイルへの保存処理（リプレースファイル作成）</summary>
        ''' <param name="loadFilename">読込ファイル名（フルパス）</param>
        ''' <param name="loadCryptoKey">読込CryptoKey</param>
        ''' <param name="saveFileName">保存ファイル名（フルパス）</param>
        ''' <param name="saveCryptoKey">保存CryptoKey</param>
        ''' <returns>成否</returns>
        ''' <remarks>新規作成の場合　loadFileNameを空にしておくと動く
        ''' loadしたデバイスファイルは直接書き換えていく</remarks>
        Public Shared Function SaveLocalFile(loadFilename As String,
                                             loadCryptoKey As String,
                                             saveFileName As String,
                                             saveCryptoKey As String,
                                             _DeviceManagementInfo As CDeviceManagementInfo,
                                             helpFolderPath As String) As Boolean
            ' An empty load name selects creation of a new file; no source is read then and
            ' loadCryptoKey plays no part.
            If loadFilename.Equals("") Then
                '新規作成
                Dim dev As CDevice = createNewDeviceData(_DeviceManagementInfo, helpFolderPath)
                ' The container pairs the converted management info with the default device, so
                ' the new file describes the device in _DeviceManagementInfo.
                Dim cbp = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), dev)
                ' The factory's save result is returned unchanged as this method's success flag.
                Dim result As Boolean = CBackupDataFactory.SaveWithCryptoTo(cbp, saveFileName, saveCryptoKey)
                Return result
            Else
                '既存を読み込んで保存
                Dim cbp = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
                ' A file that cannot be loaded or decrypted with loadCryptoKey yields False before
                ' anything is changed or saved.
                If cbp Is Nothing Then
                    Return False
                End If
                ' Unlike GetDeviceData, this path does not check that MfpDataList or its first
                ' entry exist before writing into entry 0.
                cbp.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting.KeyMode = "None"

                'プロダクション画面用の暫定処理としてDeviceManagementInfo.AdminModeProductionのチェックをしない
                'Device認証対応
                If cbp.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer" Then
                    ' A MiddleServer mode becomes None, so the written file no longer depends on
                    ' that server.
                    cbp.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "None"
                End If
                ' This test runs after the MiddleServer rewrite, which can only produce None, so
                ' each starting mode is rewritten at most once. DeviceAndExtServer becomes Device,
                ' and DefaultAuthType is set to match.
                If cbp.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                    cbp.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "Device"
                    cbp.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Device"
                End If
                ' The VLAN copy of the settings is touched only when VLAN is enabled, and it gets
                ' the same two rewrites as the main settings.
                If cbp.MfpDataList(0).IntegratedMfpData.Device.IsVLANEnable Then
                    If cbp.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer" Then
                        cbp.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AuthType = "None"
                    End If
                    If cbp.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                        cbp.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AuthType = "Device"
                        cbp.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Device"
                    End If
                End If
                ' Only a container whose FileFormatVersion is exactly "4.0", of the device's model, is written.
                ' Any other version or model (another plug-in's file) returns False, nothing is saved, and the changes made above stay in
                ' memory only.
                If cbp.FileHeader.FileFormatVersion.Equals("4.0") AndAlso cbp.FileHeader.SysObjectID = _DeviceManagementInfo.SysObjectId Then
                    ' The file is written with saveCryptoKey, which may differ from loadCryptoKey,
                    ' so the data is re-encrypted under the new key.
                    Dim result As Boolean = CBackupDataFactory.SaveWithCryptoTo(cbp, saveFileName, saveCryptoKey)
                    Return result
                Else
                    Return False
                End If

            End If

        End Function

        ''' <summary>
        ''' Returns Nothing when the container, its list, the list's first entry or that entry's
        ''' IntegratedMfpData is missing, including for an empty list.
        ''' </summary>
        Public Shared Function GetDeviceData(loadFilename As String,
                                             loadCryptoKey As String) As CDevice
            Dim cbp = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
            If cbp Is Nothing Then
                Return Nothing
            End If
            If cbp.MfpDataList Is Nothing Then
                Return Nothing
            End If
            If cbp.MfpDataList.Count = 0 Then
                Return Nothing
            End If
            If cbp.MfpDataList(0) Is Nothing Then
                Return Nothing
            End If
            If cbp.MfpDataList(0).IntegratedMfpData Is Nothing Then
                Return Nothing
            End If
            ' Callers get a copy, so their edits do not reach the loaded container.
            Dim device As CDevice = cbp.MfpDataList(0).IntegratedMfpData.Device.Copy()
            Return device
        End Function

        ''' <summary>ローカルファイルの読込処理（Device_読込）</summary>
        Public Shared Function LoadLocalFile(_DataFolderPath As String,
                                             _DeviceManagementInfo As CDeviceManagementInfo,
                                             cryptoKey As String) As CDevice

            ' The path is plain concatenation, so _DataFolderPath must end with a separator:
            ' "data\" plus "dev.bin" gives "data\dev.bin", while "data" gives "datadev.bin".
            Dim cbp = CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath + _DeviceManagementInfo.LocalFileName, cryptoKey)
            If cbp Is Nothing Then
                Return Nothing
            End If
            ' The list is not checked here, and the device is returned as loaded, not as a copy.
            Return cbp.MfpDataList(0).IntegratedMfpData.Device

        End Function


        ''' <summary>
        ''' The device data of a new local file: the SdkLib's factory defaults for the device of the
        ''' management info (its name, address, model and versions).
        ''' </summary>
        Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _HelpFolderPath As String) As CDevice
            ' The defaults come from the SdkLibV613 CLocalFileConctol, which receives only the
            ' management info.
            Return SdkLibV613.ComSequence.CLocalFileConctol.createNewDeviceData(_DeviceManagementInfo)
        End Function

    End Class
End Namespace
