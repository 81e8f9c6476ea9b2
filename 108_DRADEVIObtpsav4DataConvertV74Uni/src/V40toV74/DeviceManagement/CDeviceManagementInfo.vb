' Supplies the V74 backup device-management object, creating one when the caller passes none; no
' field of the V40 source is read, so the result holds only what dest already had or the V74
' defaults.
Imports v40 = DRADEVIO.bt.psa.v4.BackupV40
Imports v74 = DRADEVIO.bt.psa.v4.BackupV74

Namespace V40toV74.DeviceManagement
Public Class CDeviceManagementInfo

#Region "プロパティ"
    ''' <summary>バックアップデバイス管理情報を変換して返す</summary>
    Public Shared Function ConvertItem(ByVal source As v40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                        ByRef dest As v74.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                        As v74.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        ' dest is ByRef, so a newly created object also reaches the caller's variable.
        If dest Is Nothing Then : dest = New v74.MfpData.DeviceManagement.CBackupDeviceManagementInfo : End If

        Return dest
    End Function
#End Region

End Class
End Namespace
