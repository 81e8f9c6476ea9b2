Namespace V32toV53.DeviceManagement
    ''' <summary>
    ''' DeviceManagementInfo convert class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' Convert v3.2 DeviceManagerInfo to v5.3 DeviceManagerInfo
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is ByRef, so a caller passing Nothing gets the newly created instance back as
            ' well as the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            With dest
            End With

            Return dest

        End Function

    End Class

End Namespace
