' Converts the V40 device-management backup object to its V71 form. Its one method only makes sure
' a destination object exists and hands it back.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V40toV71.Common
Imports DRADEVIO.bt.psa.v4.BackupV71.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement

Namespace V40toV71.DeviceManagement
Public Class CDeviceManagementInfo

    '//***************************************************************************
    '/// <summary>
    '/// Converts the item.
    '/// </summary>
    '/// <param name="source">The source.</param>
    '/// <param name="dest">The dest.</param>
    '/// <returns>CDeviceManagementInfo</returns>
    '//***************************************************************************
    Public Overloads Shared Function ConvertItem(ByVal source As BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                                ByRef dest As BackupV71.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV71.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        ' dest is ByRef, so a newly created object also reaches the caller's variable. An instance
        ' passed in is returned as it is, with no fields written here.
        If dest Is Nothing Then
            dest = New BackupV71.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        End If

        Return dest
    End Function

End Class
End Namespace
