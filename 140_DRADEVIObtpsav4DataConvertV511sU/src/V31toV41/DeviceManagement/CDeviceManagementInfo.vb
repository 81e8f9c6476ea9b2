' Forwards conversion of V31 device-management backup info to V41 through the same-named class in
' DataConvertV41.UnityToUnity, returning its result unchanged.
Imports DRADEVIO.bt.psa.v4.BackupV41.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity

Namespace V31toV41.DeviceManagement

  Public Class CDeviceManagementInfo

    ''' <summary>
    ''' V31からv41へCBackupDeviceManagementInfo変換
    ''' </summary>
    ''' <param name="source">v3</param>
    ''' <param name="dest">v41</param>
    ''' <returns>変換先クラス</returns>
    Public Shared Function ConvertItem(ByVal source As v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v4.BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo

      ' dest is passed through ByRef, so the callee can assign the caller's variable as well as
      ' returning the converted object.
      Return DataConvertV41.UnityToUnity.V31toV41.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)

    End Function

  End Class

End Namespace
