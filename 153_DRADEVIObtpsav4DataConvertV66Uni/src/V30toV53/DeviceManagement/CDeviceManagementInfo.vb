' Produces a V53 device-management backup record for a V30 one: the record passed by reference is
' created when it is Nothing and returned, with no fields copied from the source.
Namespace V30toV53.DeviceManagement
    Public Class CDeviceManagementInfo
        '[P01]>>>
#Region "Convert null to null"
        Public Shared Function ConvertItem(ByVal source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            If dest Is Nothing Then dest = New v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            With dest
            End With

            With source
            End With
            Return dest
        End Function
#End Region
        '[E01]<<<
    End Class
End Namespace
