' Converts the v2.3 backup record of device management information to its v3.0 form by forwarding
' to the same-named method of the v3.0 conversion library.
Imports DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement

Namespace V23toV30.DeviceManagement
    ''' <summary>
    ''' CDeviceManagementInfoクラス
    ''' </summary>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' CDeviceManagementInfoデータをコピーする
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                                     ByRef dest As Global.DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
            As Global.DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is ByRef and is forwarded, so a replacement object reaches the caller.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
        End Function


    End Class

End Namespace
