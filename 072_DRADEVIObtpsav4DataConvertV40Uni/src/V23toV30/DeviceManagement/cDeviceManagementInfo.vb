' Passes V23 backup device management information to the V30 library's converter of the same name
' and returns its V30 result; the caller's ByRef dest is passed along unchanged.
Namespace V23toV30.DeviceManagement

''' <summary>
''' CBackupDeviceManagementInfo の変換クラス
''' </summary>
Public Class CDeviceManagementInfo
    ''' <summary>
    ''' V23データをV30データに変換する関数
    ''' </summary>
    ''' <param name="source">V23データ</param>
    ''' <param name="dest">V30データ</param>
    ''' <returns>変換されたV30データを返す</returns>
    ''' <remarks>dest に source を変換して値をコピーして返す</remarks>
    Public Shared Function ConvertItem(ByVal source As v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        ' No fields are read or written here; all of the conversion happens in the library call.
        Dim _ret As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo = v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
        Return _ret
    End Function
End Class

End Namespace
