' Converts V23 backup device management info to its V30 backup form by delegating to the V23toV30
' DeviceManagement converter in the v3 DataConvertV30 library.
Namespace V23toV30.DeviceManagement
''' <summary>
''' 構造体を変換するCDeviceManagementInfoクラスです。
''' </summary>
''' <remarks></remarks>
Public Class CDeviceManagementInfo

    ''' <summary>
    ''' 変換するCDeviceManagementInfoクラスです。
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                       ByRef dest As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
        As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        Dim v30Ret As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        ' These are backup types from the BackupV23 and BackupV30 namespaces, not the DataObject
        ' types used elsewhere, and dest is forwarded as given.
        v30Ret = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)

        Return v30Ret
    End Function
End Class
End Namespace
