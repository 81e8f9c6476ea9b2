' Converts the device management information held in backup data from the V23 backup model to the
' V30 one. It hands the source and the ByRef destination straight to the same-named DataConvertV30
' class.
Imports DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement
Namespace V23toV30.DeviceManagement
''' <summary>
''' デバイス管理情報変換処理クラス
''' </summary>
''' <remarks></remarks>
Public Class CDeviceManagementInfo
    ''' <summary>
    ''' デバイス管理情報を変換する
    ''' </summary>
    ''' <param name="source">デバイス管理情報</param>
    ''' <returns>コンバート後デバイス管理情報</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                                 ByRef dest As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        ' The source and destination types come from the BackupV23 and BackupV30 MfpData
        ' namespaces, not from the DataObject namespaces used by the other converters.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
    End Function

End Class
End Namespace
