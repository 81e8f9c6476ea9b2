' Reads and writes encrypted backup containers of device data. SaveLocalFile either builds a new
' container from the device management info or reloads an existing file, adjusts the settings of
' its first MFP entry, and saves it under a new name and key. GetDeviceData and LoadLocalFile both
' load a container and hand back the device of its first MFP entry. The calls are independent and
' share no state.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace MainControl

    Partial Public Class CLocalFileConctol

        ''' <summary>
        ''' Returns True only when the save call reports success. It returns False when a source
        ''' file fails to load or does not match the connected model.
        ''' </summary>
        Public Shared Function SaveLocalFile(loadFilename As String, _
                                             loadCryptoKey As String, _
                                             saveFileName As String, _
                                             saveCryptoKey As String, _
                                             _DeviceManagementInfo As CDeviceManagementInfo, _
                                             helpFolderPath As String) As Boolean

            Dim dev As DataObjectV67.CDevice
            Dim container As BackupV67.CCommonBackupContainer

            ' An empty name selects the new-data branch. A Nothing name would throw here instead
            ' of taking either branch.
            If loadFilename.Equals("") Then
                dev = createNewDeviceData(_DeviceManagementInfo, helpFolderPath)
                container = BackupV67.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), dev)

                Return BackupV67.CBackupDataFactory.SaveWithCryptoTo(container, saveFileName, saveCryptoKey)

            Else
                ' A Nothing result is treated as a failed load.
                container = BackupV67.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

                If container Is Nothing Then
                    Return False
                End If

                '鍵操作権限は「なし」に初期化
                container.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting.KeyMode = "None"

                'Middle Serverの場合、「なし」に強制変更
                If container.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer" Then
                    ' After this change the next check cannot match, so each file gets at most one
                    ' of the two rewrites.
                    container.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "None"
                End If

                ' Both fields are set so the default matches the only remaining mode. For example,
                ' DeviceAndExtServer becomes Device.
                If container.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                    container.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "Device"
                    container.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Device"
                End If

                '【 Local File Open対応 】　Start
                If container.FileHeader.FileFormatVersion.Equals("4.0") AndAlso container.FileHeader.SysObjectID = _DeviceManagementInfo.SysObjectId Then
                    ' The edits above exist only in memory; for any other version or model
                    ' (another plug-in's file) nothing is written.
                    Return BackupV67.CBackupDataFactory.SaveWithCryptoTo(container, saveFileName, saveCryptoKey)
                Else
                    ' For example, a file with version "3.0", or one whose SysObjectID differs
                    ' from the device's, ends here.
                    Return False
                End If
                '【 Local File Open対応 】　End

            End If

        End Function

        ''' <summary>
        ''' Each guard returns Nothing, so callers cannot tell a missing file from an empty
        ''' container.
        ''' </summary>
        Public Shared Function GetDeviceData(loadFilename As String, loadCryptoKey As String) As DataObjectV67.CDevice
            Dim container As BackupV67.CCommonBackupContainer = _
                BackupV67.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

            If container Is Nothing Then
                Return Nothing
            End If

            If container.MfpDataList Is Nothing Then
                Return Nothing
            End If

            If container.MfpDataList.Count = 0 Then
                Return Nothing
            End If

            If container.MfpDataList(0) Is Nothing Then
                Return Nothing
            End If

            If container.MfpDataList(0).IntegratedMfpData Is Nothing Then
                Return Nothing
            End If

            ' Hands back the result of Copy() rather than the container's own device object.
            Return container.MfpDataList(0).IntegratedMfpData.Device.Copy()
        End Function

        Public Shared Function LoadLocalFile(_DataFolderPath As String, _DeviceManagementInfo As CDeviceManagementInfo, cryptoKey As String) As DataObjectV67.CDevice
            ' The path is a plain concatenation, so _DataFolderPath must already end with a
            ' separator.
            Dim container As BackupV67.CCommonBackupContainer = _
                BackupV67.CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)

            If container Is Nothing Then
                Return Nothing
            End If

            ' Unlike GetDeviceData, this has no list guards and returns the stored object itself.
            Return container.MfpDataList(0).IntegratedMfpData.Device
        End Function

    End Class

End Namespace
