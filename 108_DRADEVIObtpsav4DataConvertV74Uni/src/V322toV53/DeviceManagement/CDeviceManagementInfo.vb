' Handles the DeviceManagement item of the V322-to-V53 conversion without reading source; it only
' makes sure a V53 object exists and returns it.
Namespace V322toV53.DeviceManagement
Public Class CDeviceManagementInfo
    ''' <summary>
    '''  【DeviceManagement】 項目のデータ変換処理を行う
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        ' Since dest is ByRef, a newly created object also reaches the caller's variable.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        Return dest

    End Function
End Class
End Namespace
