' Produces a V5.0 backup device management info object from a V3.1 one without copying any field.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4
Namespace V31toV50.DeviceManagement
Public Class CDeviceManagementInfo


    Public Shared Function ConvertItem(ByVal source As BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                        ByRef dest As BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                        As BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        ' A dest that is passed in is returned untouched; otherwise a new empty one is created and
        ' also stored through the ByRef argument.
        If dest Is Nothing = True Then dest = New BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        With dest


            'iniファイルのパスは変換対象外
         End With

        Return dest

 

    End Function


End Class
End Namespace
