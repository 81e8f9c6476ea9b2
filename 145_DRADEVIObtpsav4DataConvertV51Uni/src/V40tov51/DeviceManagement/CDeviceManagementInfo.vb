' Converts the 4.0 backup device-management info to its 5.1 form. The destination is created when
' the caller passes Nothing, and it is returned without any field copied from the source.
Imports PluginInterface
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine


Namespace V40tov51.DeviceManagement
    Public Class CDeviceManagementInfo


        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV51.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV51.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so the caller's variable also receives the newly created object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV51.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest


            End With

            Return dest

        End Function




    End Class
End Namespace
