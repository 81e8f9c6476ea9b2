' Converts the V30 backup device-management info to the V53 form. ConvertItem only makes sure a
' destination exists, creating one when dest is Nothing, and returns it without copying any field
' from source.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.BackupV53

Namespace V30toV53.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                                  ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
               As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            With dest

            End With

            Return dest
        End Function

    End Class
End Namespace
