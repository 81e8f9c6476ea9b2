' Supplies the device-management step of the V3.4 to V7.1 backup conversion: ConvertItem makes
' sure a V7.1 destination object exists and returns it.
Imports WELTAREL = DRADEVIO.bt.psa.v4

Namespace V34toV71.DeviceManagement
    Public Class CDeviceManagementInfo

#Region "UNITY変換処理"

        Public Shared Function ConvertItem(ByVal source As WELTAREL.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                            ByRef dest As WELTAREL.BackupV71.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                            As WELTAREL.BackupV71.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            '各項目設定
            If dest Is Nothing Then
                ' dest is ByRef, so the caller's variable also receives this new object.
                dest = New WELTAREL.BackupV71.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            Return dest
        End Function

#End Region

    End Class
End Namespace
