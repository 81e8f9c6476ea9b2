' Copies no fields from source: it only creates the V53 target when dest is Nothing and returns
' it.
Imports DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement
Namespace V34toV53.DeviceManagement
Public Class CDeviceManagementInfo

#Region " ConvertItem "

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                       ByRef dest As CBackupDeviceManagementInfo) As CBackupDeviceManagementInfo

        If dest Is Nothing Then
            dest = New CBackupDeviceManagementInfo
        End If

        With dest
        End With

        Return dest

    End Function

#End Region

End Class
End Namespace
