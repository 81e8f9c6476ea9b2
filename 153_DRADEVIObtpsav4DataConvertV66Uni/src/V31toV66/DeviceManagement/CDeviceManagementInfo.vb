' Produces the V66 backup device-management object for a converted backup; no field is taken from
' the V31 source.
Namespace V31toV66.DeviceManagement
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo 
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV66.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV66.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' Because dest is ByRef, a Nothing argument is replaced here, so the caller's variable
            ' and the return value refer to the same new instance; a supplied dest is returned as
            ' it is.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV66.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
                '現在のところ情報はDeviceManagementInfo情報を設定しない
            End With

            Return dest
        End Function
    End Class
End Namespace
