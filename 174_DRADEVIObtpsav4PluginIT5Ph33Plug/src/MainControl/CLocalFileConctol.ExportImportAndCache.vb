' Moves a device's configuration between memory and encrypted backup files. ExportToFile stamps a
' copy of the device with identity fields from the management info, strips DeviceData and
' DeviceDataB01 from it and saves it as a backup container. WriteToCacheFile saves a cache
' container and then puts the device's two data sets back. ImportLocalFile reads a container and
' returns the device of its first entry. All three go through CBackupDataFactory with the caller's
' crypto key, so a file must be read with the key it was written with.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace MainControl
    Partial Public Class CLocalFileConctol

        Public Shared Function ExportToFile(ByVal _Device As DataObjectV67.CDevice, ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _FileName As String, ByVal cryptoKey As String) As Boolean
            Dim data As BackupV67.CCommonBackupContainer
            ' The identity fields and the cleared data sets below go onto this copy, so the
            ' caller's _Device is not changed by the export.
            Dim exportDevice As DataObjectV67.CDevice = _Device.Copy()
            With exportDevice
                .SysObjectId = _DeviceManagementInfo.SysObjectId
                .SysName = _DeviceManagementInfo.SysName
                .HostAddress = _DeviceManagementInfo.HostAddress
                .MacAddress = _DeviceManagementInfo.MacAddress
                .ModelName = _DeviceManagementInfo.ModelName
                .FWVersion = _DeviceManagementInfo.FWVersion
                ' FWVersion was read into the copy on the line above. Until the container is built it
                ' is blank on the caller's management info, so keep this order.
                _DeviceManagementInfo.FWVersion = ""
                ' Only these two data sets are cleared; all other data on the copy still goes into
                ' the container.
                .DeviceData = Nothing
                .DeviceDataB01 = Nothing
                data = BackupV67.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), exportDevice)
                _DeviceManagementInfo.FWVersion = .FWVersion
            End With
            Return BackupV67.CBackupDataFactory.SaveWithCryptoTo(data, _FileName, cryptoKey)
        End Function

        Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As DataObjectV67.CDevice
            Try
                ' A missing container, a missing or empty list and an exception while loading all
                ' end in Nothing, so the caller cannot tell these cases apart.
                Dim container As BackupV67.CCommonBackupContainer = BackupV67.CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)

                If container Is Nothing Then
                    Return Nothing
                End If

                If container.MfpDataList Is Nothing Then
                    Return Nothing
                End If

                If container.MfpDataList.Count = 0 Then
                    Return Nothing
                End If

                ' Only the first entry is used; any further entries in the list are ignored.
                Return container.MfpDataList(0).IntegratedMfpData.Device
            Catch ex As Exception
            Finally
            End Try
            Return Nothing
        End Function

        Public Shared Function WriteToCacheFile(ByVal deviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal device As DataObjectV67.CDevice, ByVal cacheFileName As String, ByVal cryptoKey As String) As Boolean
            Dim ans As Boolean
            ' device.DeviceData and DeviceDataB01 must both be set, since they are copied before
            ' the cache container is built. The copies are put back on device afterwards, whether
            ' or not the container was built or saved.
            Dim deviceData As DataObjectV67.Device.CDeviceData = device.DeviceData.Copy
            Dim deviceDataB01 As DataObjectV67.Device.CDeviceData = device.DeviceDataB01.Copy
            Dim data As BackupV67.CCommonBackupContainer = BackupV67.CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(deviceManagementInfo), device)
            If (data Is Nothing) Then
                ans = False
            Else
                ans = BackupV67.CBackupDataFactory.SaveWithCryptoTo(data, cacheFileName, cryptoKey)
            End If
            device.DeviceData = deviceData.Copy
            device.DeviceDataB01 = deviceDataB01.Copy
            Return ans
        End Function

    End Class
End Namespace
