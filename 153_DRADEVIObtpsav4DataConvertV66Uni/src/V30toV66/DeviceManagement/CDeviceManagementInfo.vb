' Supplies the v66 backup device-management object for a v3 one. ConvertItem reuses the caller's
' dest, or creates one when dest is Nothing, and returns that same object, which the ByRef
' parameter also hands back to the caller.
Namespace V30toV66.DeviceManagement
    Public Class CDeviceManagementInfo

        '*****************************************************************************
        '機能： 機器管理情報を変換します。
        '
        '返り値：変換後機器管理情報
        '引数:
        '
        '備考:
        '*****************************************************************************
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                            , ByRef dest As DRADEVIO.bt.psa.v4.BackupV66.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                            As DRADEVIO.bt.psa.v4.BackupV66.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            If dest Is Nothing Then dest = New BackupV66.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            With dest
            End With
            Return dest
        End Function

    End Class
End Namespace
