' Converts a V322 backup of device-management information into its V34 backup form by passing both
' objects to the shared V322-to-V34 converter in the DataConvertV34 library and returning its
' result.
Imports DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41


Namespace V322toV34.DeviceManagement

    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' conversion item
        ''' </summary>
        ''' <param name="source">source</param>
        ''' <param name="dest">dest</param>
        ''' <returns>convert item</returns>
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
            ByRef dest As DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
            ) As DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is passed on ByRef, the caller's variable ends up holding whatever the
            ' library converter assigns to it, in addition to the returned object.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)

        End Function

    End Class
End Namespace
