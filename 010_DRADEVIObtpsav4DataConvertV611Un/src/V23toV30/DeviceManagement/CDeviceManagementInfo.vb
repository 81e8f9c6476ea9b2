' Forwards the 2.3-to-3.0 conversion of backed-up device management info to the same-named v3
' converter. Unlike the other converters, it uses the BackupV23 and BackupV30 MfpData types rather
' than the DataObject types.
Imports DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement
Namespace V23toV30.DeviceManagement

    Public Class CDeviceManagementInfo

        ''' <summary> 
        ''' DeviceManagementInfo 
        ''' </summary> 
        ''' <param name="source">source object</param> 
        ''' <param name="dest">dest object</param> 
        ''' <returns></returns> 
        ''' <remarks></remarks> 
        Public Shared Function ConvertItem(ByVal source As v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is passed on as received; the result comes entirely from the v3 converter.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)

        End Function

    End Class
End Namespace
