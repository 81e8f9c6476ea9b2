' Converts the v34 backup device-management info into its v51 form.
Option Strict On

Imports DRADEVIO.bt.psa.v4.BackupV34
Imports DRADEVIO.bt.psa.v4.BackupV51

Namespace V34tov51.DeviceManagement
Public Class CDeviceManagementInfo

    ''' <summary>
    ''' Creates dest when the caller passes Nothing; because dest is ByRef, the caller's variable
    ''' then refers to the same object that is returned.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                       ByRef dest As BackupV51.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                         As BackupV51.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        If dest Is Nothing Then
            dest = New BackupV51.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        With dest

        End With

        Return dest
    End Function
End Class
End Namespace
