' Supplies a CBackupDeviceManagementInfo for the conversion. When the caller passes Nothing, a new
' instance is created, written back through the ByRef parameter and returned; otherwise the
' caller's object is returned.
Imports DRADEVIO.bt.psa.v4.BackupV611.MfpData
Imports DRADEVIO.bt.psa.v4.BackupV611.MfpData.DeviceManagement

Namespace V31toV611.DeviceManagement

Public Class CDeviceManagementInfo

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                       ByRef dest As CBackupDeviceManagementInfo) As CBackupDeviceManagementInfo

        If dest Is Nothing Then
            dest = New CBackupDeviceManagementInfo
        End If
        With dest

        End With
        Return dest
    End Function

End Class

End Namespace
