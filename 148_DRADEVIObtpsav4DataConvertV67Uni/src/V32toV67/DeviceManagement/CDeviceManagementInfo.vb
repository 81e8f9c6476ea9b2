' Ensures a v4 device-management backup object exists and hands it back both through the ByRef
' argument and as the return value.
Namespace V32toV67.DeviceManagement
Public Class CDeviceManagementInfo


    Public Shared Function ConvertItem(ByVal source As bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                ByRef dest As DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                ) As DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        ' When the caller passes Nothing, the new instance is written back through ByRef, so the
        ' caller's variable and the return value refer to the same object.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If
        With dest


        End With
        Return dest
    End Function

End Class
End Namespace
