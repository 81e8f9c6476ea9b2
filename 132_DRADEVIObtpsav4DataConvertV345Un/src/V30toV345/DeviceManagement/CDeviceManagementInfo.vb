' Supplies the V34 backup device-management object on the V30-to-V345 path. ConvertItem creates
' the object when dest is Nothing and reads no field from source, so the result holds only its
' defaults or whatever dest already held.
Imports DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement

Namespace V30toV345.DeviceManagement
    Public Class CDeviceManagementInfo
        ''' --------------------------------------------------
        ''' <summary>
        ''' CDeviceManagementInfo 変換
        ''' </summary>
        ''' <param name="source">変換元データ格納オブジェクト</param>
        ''' <param name="dest">変換先データ格納オブジェクト（更新用）</param>
        ''' --------------------------------------------------
        Public Shared Function ConvertItem( _
            ByVal source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
            ByRef dest As CBackupDeviceManagementInfo) _
            As CBackupDeviceManagementInfo

            ' Because dest is ByRef, a newly created object also reaches the caller's variable,
            ' and the same instance is returned.
            If dest Is Nothing Then
                'ない場合は新規規作成する
                dest = New CBackupDeviceManagementInfo
            End If

            Return dest
        End Function
    End Class
End Namespace
