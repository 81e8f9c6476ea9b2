' Converts device-management backup info. ConvertItem fills a caller-given destination or a newly
' created one, and returns that same instance.
Imports DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement
Imports NewCDeviceManagementInfo = DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement


Namespace V322toV53.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As CBackupDeviceManagementInfo, _
                                           ByRef dest As NewCDeviceManagementInfo.CBackupDeviceManagementInfo) As NewCDeviceManagementInfo.CBackupDeviceManagementInfo

            ' When the caller passes Nothing, a new object is made here; since dest is ByRef, the
            ' caller's variable then points at it too.
            If dest Is Nothing Then dest = New NewCDeviceManagementInfo.CBackupDeviceManagementInfo
            With dest
            End With

            Return dest
        End Function
    End Class

End Namespace
