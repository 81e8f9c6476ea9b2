' Converts the V32 backup device-management record to its V63 form. ConvertItem creates the ByRef
' destination when it is Nothing and returns that same object. No field is read from the source,
' so the result holds only what the destination already had or its defaults.
Namespace V32toV63.DeviceManagement
      
    ''' <summary>
    ''' Backup only
    ''' </summary>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' Convert function
        ''' </summary>
        Public Overloads Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
            ByRef dest As DRADEVIO.bt.psa.v4.BackupV63.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
            As DRADEVIO.bt.psa.v4.BackupV63.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV63.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

            End With

            Return dest
        End Function
    End Class

End Namespace
