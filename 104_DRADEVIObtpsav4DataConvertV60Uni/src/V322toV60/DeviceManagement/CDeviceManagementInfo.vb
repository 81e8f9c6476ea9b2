' Converts a V3.22 device-management backup object to its V6.0 type. It guarantees a destination
' object exists and returns it, but copies no field from the source.
Namespace V322toV60.DeviceManagement
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' dest is ByRef, so when the caller passes Nothing the new instance is also written back
        ''' into the caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                          ByRef dest As DRADEVIO.bt.psa.v4.BackupV60.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                          As DRADEVIO.bt.psa.v4.BackupV60.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Not create the accepted result is a new instance  
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.BackupV60.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            With dest
            End With

            ' Result is returned 
            Return dest
        End Function
    End Class
End Namespace
