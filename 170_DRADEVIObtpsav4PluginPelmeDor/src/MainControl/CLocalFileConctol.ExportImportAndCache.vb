' Writes a device's settings to an encrypted backup file, reads such a file back into a device,
' and writes an encrypted cache file. Every path goes through CBackupDataFactory with the caller's
' crypto key and converts the management info with CConvertUtil. Export builds its container from
' a modified copy of the device. The cache write builds from the live device, so it snapshots the
' device's two data sets first and restores them afterwards.
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV62.PublicInterface
Imports DRADEVIO.bt.psa.v4.BackupV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.CAddress
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library

Namespace MainControl
    Partial Public Class CLocalFileConctol

#Region "AtexEXPORT"
        Public Shared Function ExportToFile(_Device As CDevice, _DeviceManagementInfo As CDeviceManagementInfo, _FileName As String,
                                            cryptoKey As String) As Boolean
            ' The identity overwrites and data clearing below are made on this copy, not on
            ' _Device.
            Dim LocalDevice As CDevice = _Device.Copy()

            ' Identity fields come from the management info and replace whatever the device copy
            ' held.
            LocalDevice.SysObjectId = _DeviceManagementInfo.SysObjectId
            LocalDevice.SysName = _DeviceManagementInfo.SysName
            LocalDevice.HostAddress = _DeviceManagementInfo.HostAddress
            LocalDevice.MacAddress = _DeviceManagementInfo.MacAddress
            LocalDevice.ModelName = _DeviceManagementInfo.ModelName
            LocalDevice.FWVersion = _DeviceManagementInfo.FWVersion
            ' FWVersion goes with the device copy. The container's management info carries an
            ' empty FWVersion; the caller's gets its own back once the container is built.
            _DeviceManagementInfo.FWVersion = ""

            ' The container is built from a copy whose DeviceData and DeviceDataB01 are Nothing;
            ' DeviceDataB02 stays as copied.
            LocalDevice.DeviceData = Nothing
            LocalDevice.DeviceDataB01 = Nothing
            Dim BackupData As CCommonBackupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), LocalDevice)
            _DeviceManagementInfo.FWVersion = LocalDevice.FWVersion
            ' There is no Try here, so exceptions from the factory or the save reach the caller;
            ' False comes only from SaveWithCryptoTo itself.
            Dim bRet As Boolean = CBackupDataFactory.SaveWithCryptoTo(BackupData, _FileName, cryptoKey)

            Return bRet
        End Function
#End Region

#Region "AtexIMPORT"
        '=========================================================================================
        ' OtherIO
        '=========================================================================================
        Public Shared Function ImportLocalFile(_FileName As String, cryptoKey As String) As CDevice
            ' Every failure returns Nothing: an exception, a wrong key, a missing container or an
            ' empty list. The caller cannot tell these cases apart.
            Try

                Dim BackupData As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)

                If BackupData Is Nothing Then
                    Return Nothing
                End If

                If BackupData.MfpDataList Is Nothing Then
                    Return Nothing
                End If

                ' An empty list is treated like a missing one.
                If BackupData.MfpDataList.Count = 0 Then
                    Return Nothing
                End If

                ' Only the first entry is read; any further entries in the file are ignored.
                Return BackupData.MfpDataList(0).IntegratedMfpData.Device
            Catch ex As Exception

            End Try
            Return Nothing
        End Function

#Region "WriteCacheFile"
        Public Shared Function WriteToCacheFile(deviceManagementInfo As CDeviceManagementInfo,
                                                device As CDevice, cacheFileName As String, cryptoKey As String) As Boolean
            ' DeviceData and DeviceDataB01 must both be non-Nothing here. They are snapshotted
            ' because the cache container is built from the live device. The restore below also
            ' runs when the factory or the save throws.
            Dim data = device.DeviceData.Copy()
            Dim data02 = device.DeviceDataB01.Copy()

            Dim bRet As Boolean
            Try
                Dim backupData As CCommonBackupContainer = CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(deviceManagementInfo), device)
                ' A Nothing container from the factory gives False without attempting a save.
                If backupData Is Nothing Then
                    bRet = False
                Else
                    bRet = CBackupDataFactory.SaveWithCryptoTo(backupData, cacheFileName, cryptoKey)
                End If
            Finally
                ' This runs on success, on a False result and on an exception, which then still
                ' propagates because there is no Catch. Copies are assigned, so the snapshots
                ' themselves are not handed to the device.
                device.DeviceData = data.Copy()
                device.DeviceDataB01 = data02.Copy()
            End Try
            ' Reached only when no exception occurred, so bRet has been set by one of the two
            ' branches.
            Return bRet
        End Function
#End Region

#End Region

    End Class
End Namespace
