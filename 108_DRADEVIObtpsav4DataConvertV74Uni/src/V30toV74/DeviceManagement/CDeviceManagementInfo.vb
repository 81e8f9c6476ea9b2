Namespace V30toV74.DeviceManagement
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' Convert Device management class
        ''' </summary>
        ''' <param name="source">Source object(V30 class)</param>
        ''' <param name="dest">Destination object(V74 Class)</param>
        ''' <returns></returns>
        Public Shared Function ConvertItem(ByVal source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                      ByRef dest As v4.BackupV74.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                       As v4.BackupV74.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Nothing is copied from source. The caller gets back the given dest unchanged, or,
            ' when dest is Nothing, a new empty object that is also assigned to the ByRef
            ' argument.
            If dest Is Nothing Then
                dest = New v4.BackupV74.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            '■Registration Item

            '■DeviceManagementInfo

            'Deviec change page(No change)


            '■Embeded Server(No change)

            Return dest


        End Function
    End Class

End Namespace
