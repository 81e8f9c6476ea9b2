' Returns the given V53 device-management backup object, creating one when the caller passes
' Nothing. Nothing is copied from the V322 source, so dest comes back unchanged.
Imports DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement

Namespace V322toV53.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                           , ByRef dest As CBackupDeviceManagementInfo) As CBackupDeviceManagementInfo
            If dest Is Nothing Then
                dest = New CBackupDeviceManagementInfo
            End If

            With dest
            End With

            Return dest

        End Function


    End Class
End Namespace
