' Shared helpers that move device settings between encrypted backup files and memory, always
' working on the first entry of a container's MfpDataList. SaveLocalFile either builds a new
' container from the device info or loads an existing file, loosens its key mode and
' authentication settings in memory, and then writes the container under the save key.
' GetDeviceData and LoadLocalFile both read through CBackupDataFactory.LoadFromFileWithCrypto and
' hand back that first entry's device data.
Imports DRADEVIO.bt.psa.v4.BackupV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace MainControl
Partial Public Class CLocalFileConctol
    Public Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String, _
                                         ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal helpFolderPath As String) As Boolean

        Dim FileContainer As CCommonBackupContainer

        ' An empty load name means there is no source file: a container is assembled from the
        ' converted device info and data from createNewDeviceData, then saved without the version
        ' and model check that loaded files must pass.
        If (loadFilename.Equals("")) Then

            Dim deviceData As CDevice = createNewDeviceData(_DeviceManagementInfo, helpFolderPath)

            FileContainer = CBackupDataFactory.CreateBackupContainer(SdkLibV65.ComSequence.CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _
                                                                     deviceData)
            Return CBackupDataFactory.SaveWithCryptoTo(FileContainer, saveFileName, saveCryptoKey)


        Else

            FileContainer = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

            ' A missing container or an empty list ends here with False, before any index 0 access
            ' below.
            If FileContainer Is Nothing OrElse FileContainer.MfpDataList Is Nothing OrElse FileContainer.MfpDataList.Count = 0 Then
                Return False
            End If

            'keymode to "none"
            FileContainer.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting.KeyMode = "None"

            ' Only two values are rewritten: "MiddleServer" becomes "None" with DefaultAuthType
            ' left as it was, and "DeviceAndExtServer" becomes "Device" for both AuthType and
            ' DefaultAuthType; any other value is kept.
            If (FileContainer.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer") Then
                FileContainer.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "None"
            End If
            If (FileContainer.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer") Then
                FileContainer.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "Device"
                FileContainer.MfpDataList(0).IntegratedMfpData.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Device"
            End If

            ' The settings above were changed only in memory, so for any format version other than
            ' "4.0" or another model than the device's (another plug-in's file) nothing is written.
            If (FileContainer.FileHeader.FileFormatVersion.Equals("4.0") AndAlso FileContainer.FileHeader.SysObjectID = _DeviceManagementInfo.SysObjectId) Then
                ' The file is read with loadCryptoKey and written with saveCryptoKey, so this step
                ' can also re-key a file.
                Return CBackupDataFactory.SaveWithCryptoTo(FileContainer, saveFileName, saveCryptoKey)
            Else
                Return False
            End If
        End If

        
    End Function

    ''' <summary>
    ''' Each level from the container down to IntegratedMfpData is checked in turn, and any missing
    ''' level yields Nothing rather than an exception.
    ''' </summary>
    Public Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As CDevice

        Dim FileContainer As CCommonBackupContainer
        FileContainer = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

        If FileContainer Is Nothing Then
            Return Nothing
        End If
        If FileContainer.MfpDataList Is Nothing Then
            Return Nothing
        End If
        If FileContainer.MfpDataList.Count = 0 Then
            Return Nothing
        End If
        If FileContainer.MfpDataList(0) Is Nothing Then
            Return Nothing
        End If

        If FileContainer.MfpDataList(0).IntegratedMfpData Is Nothing Then
            Return Nothing
        End If

        ' Returns the result of Copy() rather than the object held by the container.
        Return FileContainer.MfpDataList(0).IntegratedMfpData.Device.Copy()

    End Function


    Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal cryptoKey As String) As CDevice
        Dim FileContainer As CCommonBackupContainer
        ' The path is plain concatenation, so _DataFolderPath needs its trailing separator: a
        ' folder of "C:\data\" and a file name of "dev.bak" give "C:\data\dev.bak".
        FileContainer = CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)

        If FileContainer Is Nothing Then
            Return Nothing
        End If

        ' The device object from the first entry is returned as is, with no Copy() call as in
        ' GetDeviceData.
        Return FileContainer.MfpDataList(0).IntegratedMfpData.Device

    End Function


    End Class
End Namespace
