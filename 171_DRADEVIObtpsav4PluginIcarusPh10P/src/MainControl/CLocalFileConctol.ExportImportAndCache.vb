' Writes a device's settings to encrypted backup or cache files, and reads a device back from such
' a file, all through CBackupDataFactory with a caller-supplied crypto key. Both save paths build
' a container from converted management info plus a device. ImportLocalFile takes the device of
' the loaded container's first entry.
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.SdkLibV65
Imports DRADEVIO.bt.psa.v4.SdkLibV65.PublicInterface
Imports DRADEVIO.bt.psa.v4.SdkLibV65.ComSequence
Imports DRADEVIO.bt.psa.v4.PSLibrary
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library

Namespace MainControl

    Partial Public Class CLocalFileConctol

        ''' <summary>
        ''' Identity fields from the management info overwrite those on the copy, so the exported
        ''' device matches the management record.
        ''' </summary>
        Public Shared Function ExportToFile(ByVal _Device As DataObjectV65.CDevice, ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _FileName As String, ByVal cryptoKey As String) As Boolean
            Dim _Copy As DataObjectV65.CDevice = _Device.Copy
            _Copy.SysObjectId = _DeviceManagementInfo.SysObjectId
            _Copy.SysName = _DeviceManagementInfo.SysName
            _Copy.HostAddress = _DeviceManagementInfo.HostAddress
            _Copy.MacAddress = _DeviceManagementInfo.MacAddress
            _Copy.ModelName = _DeviceManagementInfo.ModelName
            _Copy.FWVersion = _DeviceManagementInfo.FWVersion
            ' FWVersion on the caller's info stays blank while the container is built, then is set
            ' back from the copy; an exception in between leaves it blank.
            _DeviceManagementInfo.FWVersion = ""

            'BackupV4 2017.12.01 ins start
            Dim _TmpB01 As DataObjectV65.Device.CDeviceData = Nothing
            Dim _TmpB02 As DataObjectV65.Device.CDeviceData = Nothing
            ' Both data sets are cleared on the object returned by Copy, not on _Device, so the
            ' container carries neither DeviceData nor DeviceDataB01.
            _Copy.DeviceData = _TmpB01
            _Copy.DeviceDataB01 = _TmpB02
            'BackupV4 2017.12.01 ins end

            Dim _Container As BackupV65.CCommonBackupContainer = BackupV65.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Copy)
            _DeviceManagementInfo.FWVersion = _Copy.FWVersion
            Dim _FName As String = _FileName
            Return BackupV65.CBackupDataFactory.SaveWithCryptoTo(_Container, _FName, cryptoKey)

        End Function

        ''' <summary>
        ''' Returns Nothing when the container or its list is Nothing, when the list is empty, or
        ''' when loading throws, since every exception is caught and dropped.
        ''' </summary>
        Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As DataObjectV65.CDevice
            Try
                Dim _FName As String = _FileName
                Dim _Container As BackupV65.CCommonBackupContainer = BackupV65.CBackupDataFactory.LoadFromFileWithCrypto(_FName, cryptoKey)
                If _Container Is Nothing Then
                    Return Nothing
                End If
                If _Container.MfpDataList Is Nothing Then
                    Return Nothing
                End If
                'BackupV3.0( 2016.12.27 mod start
                If _Container.MfpDataList.Count = 0 Then
                    Return Nothing
                Else
                    Return _Container.MfpDataList.Item(0).IntegratedMfpData.Device
                End If
                'BackupV3.0( 2016.12.27 mod end
            Catch ex As Exception

            Finally

            End Try

            Return Nothing

        End Function

        'BackupV4 2017.12.01 mod start
        Public Shared Function WriteToCacheFile(ByVal deviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal device As DataObjectV65.CDevice, ByVal cacheFileName As String, ByVal cryptoKey As String) As Boolean

            ' Both data sets are saved first and put back as fresh copies afterwards, whether the
            ' save succeeded or not. Both must be non-null here or Copy throws.
            Dim _Tmp01 As DataObjectV65.Device.CDeviceData = device.DeviceData.Copy
            Dim _Tmp02 As DataObjectV65.Device.CDeviceData = device.DeviceDataB01.Copy

            Dim _Container As BackupV65.CCommonBackupContainer = Nothing
            _Container = BackupV65.CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(deviceManagementInfo), device)

            Dim WriteResult As Boolean

            ' A Nothing container counts as a failed write and nothing is saved.
            If _Container Is Nothing Then
                WriteResult = False
            Else
                WriteResult = BackupV65.CBackupDataFactory.SaveWithCryptoTo(_Container, cacheFileName, cryptoKey)
            End If

            device.DeviceData = _Tmp01.Copy
            device.DeviceDataB01 = _Tmp02.Copy
            Return WriteResult


        End Function

        'BackupV4 2017.12.01 mod end

    End Class
End Namespace
