' ConvertItem returns the caller's V50 device-management backup object, or a new one when the
' ByRef dest is Nothing. The argument and the return value therefore refer to the same instance.
Imports DRADEVIO.bt.psa.v4.BackupV50.MfpData
Imports DRADEVIO.bt.psa.v4.BackupV50.MfpData.DeviceManagement

Namespace V40toV50.DeviceManagement
    ''' <summary>
    ''' 引き継ぎデータ変換用の処理
    ''' </summary>
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
            End With

            Return dest
        End Function
    End Class
End Namespace
