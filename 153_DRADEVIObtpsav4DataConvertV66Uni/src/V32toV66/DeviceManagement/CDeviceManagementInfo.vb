' Provides a converter for device-management backup data that makes sure a V66 target exists,
' creating one when the caller passes Nothing, and returns that same instance through the ByRef
' argument and as the result.
Imports V66 = DRADEVIO.bt.psa.v4.BackupV66.MfpData
Imports V32 = DRADEVIO.bt.psa.v3.BackupV32.MfpData
Namespace V32toV66.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Overloads Shared Function ConvertItem(ByVal source As V32.DeviceManagement.CBackupDeviceManagementInfo, _
                                                     ByRef dest As V66.DeviceManagement.CBackupDeviceManagementInfo) _
                                                     As V66.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then dest = New V66.DeviceManagement.CBackupDeviceManagementInfo

            With dest

            End With
            Return dest
        End Function
    End Class
End Namespace
