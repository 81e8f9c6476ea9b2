' Converts device-management backup info from the V3.0 backup model to the V5.0 one. It only makes
' sure a destination instance exists and returns it; no values are read from the source.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V30toV50.DeviceManagement

    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
        ByRef dest As DRADEVIO.bt.psa.v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo


            ' 機種変換処理にすべきかも、元データにDeviceTypeで機種情報が入って無いので独自で取得する必要あり

            If dest Is Nothing Then
                ' Because dest is ByRef, the caller's variable receives this new instance as well
                ' as the return value.
                dest = New DRADEVIO.bt.psa.v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            With dest
            End With

            Return dest
        End Function

    End Class

End Namespace
