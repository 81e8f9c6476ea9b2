' Supplies the V53 device-management backup object for the V34-to-V53 conversion. If the caller
' passes Nothing, it creates one and hands it back through the ByRef dest as well as the return
' value. The shown body copies no value from source.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV34

Namespace V34toV53.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                              ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' The caller's variable receives the new object because dest is ByRef, so the result
            ' and the argument are the same instance.
            If dest Is Nothing Then
                dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
                '20130528　合わせこみ
            End With

            Return dest
        End Function
    End Class
End Namespace
