' Moves a device's settings into and out of encrypted backup files. ExportToFile copies the
' device, stamps it with identity fields from the management info, strips its four device data
' sets and saves a backup container with the crypto key. ImportLocalFile loads such a file and
' returns the device of its first entry, or Nothing on any failure. WriteToCacheFile saves the
' live device, data sets included, into a cache container, then gives the device fresh copies of
' data sets snapshotted before the build.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AutoGeneratorBase.DataManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DataManagement
Imports DRADEVIO.bt.psa.v4.SdkLibv613.Exceptions
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Settings
Imports DRADEVIO.bt.psa.v4.PluginAction.Common
Imports DRADEVIO.bt.psa.v4.BackupV613
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl
Namespace MainControl
Partial Public Class CLocalFileConctol
#Region "Methods"

    ''' <summary>
    ''' エクスポート処理
    ''' </summary>
    ''' <param name="_Device">デバイス情報</param>
    ''' <param name="_DeviceManagementInfo">デバイス管理情報</param>
    ''' <param name="_FileName">エクスポートファイル</param>
    ''' <returns>エクスポート結果</returns>
    ''' <remarks></remarks>
    Public Shared Function ExportToFile(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice, ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _FileName As String, cryptoKey As String) As Boolean
        ' The export works on a copy, so the data sets cleared below stay on the caller's device.
        Dim exportDevice As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice = _Device.Copy()

        exportDevice.SysObjectId = _DeviceManagementInfo.SysObjectId
        exportDevice.SysName = _DeviceManagementInfo.SysName
        exportDevice.HostAddress = _DeviceManagementInfo.HostAddress
        exportDevice.MacAddress = _DeviceManagementInfo.MacAddress
        exportDevice.ModelName = _DeviceManagementInfo.ModelName
        ' This must run before FWVersion is cleared on the management info, because the value is
        ' later read back from exportDevice to restore the caller's field.
        exportDevice.FWVersion = _DeviceManagementInfo.FWVersion

        ' This clears FWVersion on the caller's management info as well, so the saved management
        ' info carries an empty version and the firmware version travels only on the exported
        ' device. The caller's gets its own back once the container is built.
        _DeviceManagementInfo.FWVersion = ""

        ' The main, B01 and both VLAN data sets are dropped, so the exported file carries the
        ' device's identity and other fields but none of these four data sets.
        exportDevice.DeviceData = Nothing
        exportDevice.DeviceDataB01 = Nothing

        exportDevice.DeviceDataVLAN = Nothing
        exportDevice.DeviceDataB01VLAN = Nothing

        Dim exportCon As CCommonBackupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), exportDevice)
        _DeviceManagementInfo.FWVersion = exportDevice.FWVersion

        ' Any exception from building or saving is not caught in this method and reaches the
        ' caller.
        Return CBackupDataFactory.SaveWithCryptoTo(exportCon, _FileName, cryptoKey)
    End Function


    ''' <summary>
    ''' ローカルファイルインポート処理
    ''' </summary>
    ''' <param name="_FileName">インポートファイル</param>
    ''' <returns>インポート結果</returns>
    ''' <remarks></remarks>
    Public Shared Function ImportLocalFile(ByVal _FileName As String, cryptoKey As String) As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice
        ' Every failure, whether thrown or an empty result, ends as Nothing, so callers cannot
        ' tell a missing or unreadable file from an empty container.
        Try

            Dim importCon As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)
            If importCon Is Nothing Then
                Return Nothing
            End If

            ' Only entry 0 is returned; any further entries in the list are ignored.
            If importCon.MfpDataList Is Nothing Then
                Return Nothing
            End If

            If importCon.MfpDataList.Count = 0 Then
                Return Nothing
            End If

            'デシリアライズできたらそのまま返す
            Return importCon.MfpDataList(0).IntegratedMfpData.Device

        Catch ex As Exception
        End Try

        Return Nothing
    End Function

    Public Shared Function WriteToCacheFile(deviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, device As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice,
                                   cacheFileName As String, cryptoKey As String) As Boolean

        ' Each of the four data sets must be non-Nothing; otherwise Copy throws here, before any
        ' container is built or file written.
        Dim outputDeviceData As DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData = device.DeviceData.Copy()
        Dim outputDeviceDataB01 As DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData = device.DeviceDataB01.Copy()

        Dim outputDeviceDataVLAN As DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData = device.DeviceDataVLAN.Copy()
        Dim outputDeviceDataB01VLAN As DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData = device.DeviceDataB01VLAN.Copy()

        ' Unlike the export, the live device is passed with its data sets intact.
        Dim cacheContainer As CCommonBackupContainer = CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(deviceManagementInfo), device)
        Dim ret As Boolean
        ' A Nothing container yields False without writing a file, but the data sets below are
        ' still reassigned.
        If cacheContainer Is Nothing Then
            ret = False
        Else
            ret = CBackupDataFactory.SaveWithCryptoTo(cacheContainer, cacheFileName, cryptoKey)
        End If

        ' Fresh copies of the snapshots replace the device's data sets, so each field gets its own
        ' copy whatever the container build did with the originals.
        device.DeviceData = outputDeviceData.Copy()
        device.DeviceDataB01 = outputDeviceDataB01.Copy()

        device.DeviceDataVLAN = outputDeviceDataVLAN.Copy()
        device.DeviceDataB01VLAN = outputDeviceDataB01VLAN.Copy()

        Return ret
    End Function
#End Region
End Class

End Namespace
