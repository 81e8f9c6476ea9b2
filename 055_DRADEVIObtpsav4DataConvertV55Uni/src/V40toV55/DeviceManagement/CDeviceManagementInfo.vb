' Makes sure a V55 backup device-management info object exists and returns it. When the caller
' passes Nothing, a new object is created and stored back through the ByRef dest, so the caller
' and the return value hold the same object.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common

Namespace V40toV55.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                         ByRef dest As DRADEVIO.bt.psa.v4.BackupV55.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV55.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV55.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

            End With
            Return dest
        End Function
    End Class
End Namespace
