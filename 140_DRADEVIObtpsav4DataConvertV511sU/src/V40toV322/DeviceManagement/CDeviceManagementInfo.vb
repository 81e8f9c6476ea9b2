' Converts backed-up device management info from the V40 backup model to the V322 one by
' forwarding to CDeviceManagementInfo in the DataConvertV322 V40toV322.DeviceManagement namespace.
Option Strict Off
Option Explicit On

Imports BackupV40 = DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement
Imports BackupV322 = DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement
Imports ConvV322 = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.DeviceManagement

Namespace V40toV322.DeviceManagement
Public Class CDeviceManagementInfo
    ''' <summary>
    ''' データアイテムを変換する
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As BackupV40.CBackupDeviceManagementInfo, _
                                                 ByRef dest As BackupV322.CBackupDeviceManagementInfo) As BackupV322.CBackupDeviceManagementInfo

        ' dest is ByRef, and the returned V322 backup object is the delegated method's result,
        ' unchanged.
        Return ConvV322.CDeviceManagementInfo.ConvertItem(source, dest)

    End Function

End Class
End Namespace
