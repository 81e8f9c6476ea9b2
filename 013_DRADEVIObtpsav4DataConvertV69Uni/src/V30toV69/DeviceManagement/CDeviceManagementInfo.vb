' Supplies the destination for the V30-to-V69 device management backup conversion: ConvertItem
' creates the V69 backup info when the caller passes none and returns it, copying no fields from
' the source.
Namespace V30toV69.DeviceManagement

    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' Convert from DeviceManagementInfo V3.0 to V6.9
        ''' </summary>
        ''' <param name="source">DeviceManagementInfo V3.0</param>
        ''' <param name="dest">destination DeviceManagementInfo V6.9</param>
        ''' <returns>DeviceManagementInfo V6.9</returns>
        Public Shared Function ConvertItem(ByVal source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                           , ByRef dest As BackupV69.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                          ) As BackupV69.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' set data convert
            If dest Is Nothing Then
                ' Because dest is ByRef, the new instance also lands in the caller's variable, and
                ' the returned object is that same one.
                dest = New BackupV69.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If


            Dim _Dest As BackupV69.MfpData.DeviceManagement.CBackupDeviceManagementInfo = dest

            ' Clearing the local alias leaves dest untouched, so the caller still gets the object.
            _Dest = Nothing

            Return dest

        End Function

    End Class

End Namespace
