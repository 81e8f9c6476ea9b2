' Supplies the device-management step of the V322-to-V613 backup conversion, handing back a V613
' device-management object for the caller to keep.
Namespace V322toV613.DeviceManagement
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' Please set the Device Information
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                       , ByRef dest As BackupV613.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                         As BackupV613.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so a new instance made here also replaces the caller's Nothing
            ' variable. An object that already exists is returned unchanged.
            If dest Is Nothing Then
                dest = New BackupV613.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            Return dest

        End Function
    End Class
End Namespace
