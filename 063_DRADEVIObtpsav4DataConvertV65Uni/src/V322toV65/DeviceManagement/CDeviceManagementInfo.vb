' Handles the device-management part of the V322-to-V65 backup conversion: ConvertItem makes sure
' a V65 object exists and returns it, copying no values from the source.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4

Namespace V322toV65.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.BackupV65.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV65.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            '' Create
            If (dest Is Nothing) Then
                ' dest is ByRef, so a caller that passes a variable holding Nothing also gets the
                ' new object stored in that variable.
                dest = New DRADEVIO.bt.psa.v4.BackupV65.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
                '削除 #1073
            End With

            '' Return
            Return dest
        End Function

    End Class
End Namespace
