' Exposes the V23-to-V30 backup device-management info conversion under this project's
' V23toV30.DeviceManagement namespace by forwarding to the v3 converter.
Namespace V23toV30.DeviceManagement
    ''' <summary>
    ''' DeviceManagementInfoクラス(DataConvertV23to30)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

        ''' <summary> V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">受け渡し先オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' Source and the ByRef dest are forwarded unchanged, and the v3 converter's V30 backup
            ' object is returned.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
        End Function

    End Class
End Namespace
