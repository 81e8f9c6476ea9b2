' Gives the V32-to-V40 converters an entry point for backed-up device management info. ConvertItem
' returns the destination, creating a new V40 object when Nothing is passed, and reads no values
' from the source.
Namespace V32toV40.DeviceManagement
    Public Class CDeviceManagementInfo


        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
            End With

            Return dest

        End Function

    End Class
End Namespace
