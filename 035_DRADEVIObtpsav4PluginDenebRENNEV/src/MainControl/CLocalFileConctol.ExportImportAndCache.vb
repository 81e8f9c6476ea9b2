' Three shared functions move a device object to and from encrypted backup files through the
' BackupV71 factory. Export stamps identity fields from the management record onto a copy of the
' device, clears its four device-data sections, wraps it with the converted management info in a
' backup container and saves it with the key. Import loads a container with the key and returns
' the device from its first MFP entry, or Nothing on any failure. Cache writing snapshots the live
' device's four data sections, builds and saves a cache container around that device, then
' reassigns copies of the snapshots.
Imports System.Windows.Forms

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.ConstValue

Namespace MainControl
Partial Public Class CLocalFileConctol
	''' <summary>
	''' Returns False only when the save reports failure; exceptions from copying, building or
	''' saving are not caught here and reach the caller.
	''' </summary>
	Public Shared Function ExportToFile(ByVal _Device As DataObjectV71.CDevice, ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo _
		, ByVal _FileName As String, ByVal cryptoKey As String) As Boolean
        ' Identity overrides and cleared sections are applied to the object returned by Copy, not
        ' to _Device itself.
        Dim _ExportDevice As DataObjectV71.CDevice = _Device.Copy()
        _ExportDevice.SysObjectId = _DeviceManagementInfo.SysObjectId
        _ExportDevice.SysName = _DeviceManagementInfo.SysName
        _ExportDevice.HostAddress = _DeviceManagementInfo.HostAddress
        _ExportDevice.MacAddress = _DeviceManagementInfo.MacAddress
        _ExportDevice.ModelName = _DeviceManagementInfo.ModelName
        _ExportDevice.FWVersion = _DeviceManagementInfo.FWVersion
        ' The caller's management record is changed too: its firmware version is blanked after
        ' being copied onto the export device, so the container's management info carries an empty
        ' version. The caller's gets its own back once the container is built.
        _DeviceManagementInfo.FWVersion = ""
        ' With all four sections set to Nothing, the exported file carries the identity fields but
        ' none of this device data.
        _ExportDevice.DeviceData = Nothing
        _ExportDevice.DeviceDataB01 = Nothing
        _ExportDevice.DeviceDataVLAN = Nothing
        _ExportDevice.DeviceDataB01VLAN = Nothing
        Dim _CommonBackupContainer As BackupV71.CCommonBackupContainer = BackupV71.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _ExportDevice)
        ' The export device still holds the firmware version copied before the blanking, so this
        ' puts the caller's value back.
        _DeviceManagementInfo.FWVersion = _ExportDevice.FWVersion
        Dim _BackupFileName As String = _FileName
        If BackupV71.CBackupDataFactory.SaveWithCryptoTo(_CommonBackupContainer, _BackupFileName, cryptoKey) = False Then
            Return False
        End If
        Return True
	End Function

	''' <summary>
	''' Any exception while loading is swallowed and gives Nothing, the same result as a missing
	''' container or an empty MfpDataList.
	''' </summary>
	Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As DataObjectV71.CDevice
		Try
            Dim _CommonBackupContainer As BackupV71.CCommonBackupContainer = BackupV71.CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)
            If _CommonBackupContainer Is Nothing = True Then
                Return Nothing
            End If
            If _CommonBackupContainer.MfpDataList Is Nothing = True Then
                Return Nothing
            End If
            If _CommonBackupContainer.MfpDataList.Count = 0 Then
                Return Nothing
            End If
            ' Only the first entry is used; any further entries are ignored.
            Return _CommonBackupContainer.MfpDataList(0).IntegratedMfpData.Device

		Catch ex As System.Exception
		End Try
		Return Nothing
    End Function

    Public Shared Function WriteToCacheFile(ByVal deviceManagementInfo As DeviceManagement.CDeviceManagementInfo, ByVal device As DataObjectV71.CDevice, ByVal cacheFileName As String, ByVal cryptoKey As String) As Boolean

        Dim deviceData As DataObjectV71.Device.CDeviceData = device.DeviceData.Copy()
        Dim deviceDataB01 As DataObjectV71.Device.CDeviceData = device.DeviceDataB01.Copy()
        Dim deviceDataVLAN As DataObjectV71.Device.CDeviceData = device.DeviceDataVLAN.Copy()
        Dim deviceDataB01VLAN As DataObjectV71.Device.CDeviceData = device.DeviceDataB01VLAN.Copy()

        ' The live device itself is handed to the factory, which is why its sections are
        ' snapshotted first.
        Dim commonBackupData As BackupV71.CCommonBackupContainer = BackupV71.CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(deviceManagementInfo), device)

        Dim result As Boolean
        ' A Nothing container counts as failure and no save is attempted.
        If commonBackupData Is Nothing = True Then
            result = False
        Else
            result = BackupV71.CBackupDataFactory.SaveWithCryptoTo(commonBackupData, cacheFileName, cryptoKey)
        End If

        ' This runs whether or not the save succeeded, so the device always ends up holding copies
        ' of the sections it had on entry.
        device.DeviceData = deviceData.Copy()
        device.DeviceDataB01 = deviceDataB01.Copy()
        device.DeviceDataVLAN = deviceDataVLAN.Copy()
        device.DeviceDataB01VLAN = deviceDataB01VLAN.Copy()

        Return result

    End Function

End Class
End Namespace
