' Supplies a V53 device-management backup object for a V34 one: ConvertItem returns the caller's
' dest, or a new instance when dest is Nothing.
Namespace V34toV53.DeviceManagement
    Public Class CDeviceManagementInfo
        ''' <summary>オブジェクト変換</summary>
        ''' <param name="source">取込元</param>
        ''' <param name="dest">変換先(Nothing可)</param>
        ''' <returns>変換結果</returns>
        Public Shared Function ConvertItem( _
                ByVal source As DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                ByRef dest As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
            ) As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so a newly created object is also written back to the caller's
            ' variable.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            With dest
            End With

            Return dest
        End Function

    End Class
End Namespace
