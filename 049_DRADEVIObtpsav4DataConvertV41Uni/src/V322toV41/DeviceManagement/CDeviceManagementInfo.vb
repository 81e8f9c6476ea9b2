Imports DRADEVIO.bt.psa.v4.BackupV41.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V322toV41.DeviceManagement
    ''' <summary>
    ''' Converts device management backup data from V322 to V41.
    ''' </summary>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' Convert class CBackupDeviceManagementInfo into another the same class.
        ''' </summary>
        ''' <param name="source">source data which will be converted </param>
        ''' <param name="dest">data which is  converted </param>
        ''' <returns>Data too which has been converted into</returns>
        ''' <remarks></remarks>
        Shared Function ConvertItem( _
                ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                ByRef dest As BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                As BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' A Nothing dest gets a new instance, which the caller also receives through the ByRef
            ' parameter.
            If dest Is Nothing Then
                dest = New BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            With dest

            End With
            ' Returns the same object dest refers to.
            Return dest
        End Function

    End Class
End Namespace
