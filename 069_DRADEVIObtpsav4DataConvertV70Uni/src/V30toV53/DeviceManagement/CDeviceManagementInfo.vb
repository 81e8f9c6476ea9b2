' Handles the device management step of the V30-to-V53 conversion by making sure a V53 backup
' object exists and handing it back.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.BackupV30
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.BackupV53

Namespace V30toV53.DeviceManagement
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' Returns dest, creating it when Nothing; no value from source is copied, so a supplied
        ''' dest comes back unchanged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            'データクラスのインスタンス作成
            If dest Is Nothing Then
                dest = New v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            Return dest

        End Function
    End Class
End Namespace
