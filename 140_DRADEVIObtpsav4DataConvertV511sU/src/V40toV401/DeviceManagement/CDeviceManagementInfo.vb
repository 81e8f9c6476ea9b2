' Converts a V40 device-management backup record into its V401 form by handing it to the
' same-named converter reached through the V401DeviceManagement alias. The class holds no state
' and adds no logic of its own, so its behaviour is exactly that of the called method.
Imports V40Backup = DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement
Imports V401Backup = DRADEVIO.bt.psa.v4.BackupV401.MfpData.DeviceManagement
Imports V401DeviceManagement = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV401.DeviceManagement

Namespace V40toV401.DeviceManagement

    ''' -----------------------------------------------------------------------
    ''' <summary>
    '''     CDeviceManagementInfo の概要の説明です。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V40Backup.CBackupDeviceManagementInfo, ByRef dest As V401Backup.CBackupDeviceManagementInfo) As V401Backup.CBackupDeviceManagementInfo
            ' Both arguments pass on unchanged. Because dest is ByRef, a reassignment made through
            ' a ByRef parameter of the called method reaches the caller's variable.
            Return V401DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)

        End Function

    End Class
End Namespace
