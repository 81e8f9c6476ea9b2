' Returns a V40 backup device-management object, creating it when the caller passes Nothing. No
' source value is copied, so an existing dest comes back unchanged.
Imports V30 = DRADEVIO.bt.psa.v3
Imports V40 = DRADEVIO.bt.psa.v4


Namespace V30toV40.DeviceManagement
Public Class CDeviceManagementInfo

    Public Shared Function ConvertItem(ByVal source As V30.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As V40.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
    As V40.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        ' Because dest is ByRef, the caller's variable also receives the new instance.
        If dest Is Nothing Then
            dest = New V40.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
        End If

        With dest

        End With

        ConvertItem = dest

    End Function

End Class
End Namespace
