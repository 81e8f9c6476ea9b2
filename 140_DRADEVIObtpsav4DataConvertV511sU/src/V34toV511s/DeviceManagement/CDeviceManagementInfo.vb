' Makes sure a V511s device-management backup object exists and returns it; no fields are copied
' from source.
Namespace V34toV511s.DeviceManagement
Public Class CDeviceManagementInfo

#Region "初期化関数"
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo,
                                       ByRef dest As DRADEVIO.bt.psa.v4.BackupV511s.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV511s.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        ' When dest is Nothing a new instance is created, and because dest is ByRef the caller
        ' receives it too.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.BackupV511s.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        With dest

        End With

        Return dest

    End Function

#End Region

End Class
End Namespace
