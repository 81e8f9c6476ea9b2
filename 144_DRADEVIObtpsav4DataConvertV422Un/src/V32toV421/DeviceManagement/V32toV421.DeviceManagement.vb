' Converts v32 backup device-management info to its v421 type. ConvertItem creates the destination
' when dest is Nothing, copies no fields from source, and returns dest as it is.
Imports v4 = DRADEVIO.bt.psa.v4
Imports v3 = DRADEVIO.bt.psa.v3

Namespace V32toV421.DeviceManagement

    ''' <summary>[BackupV32.DeviceManagement]CBackupDeviceManagementInfo -> [BackupV421.DeviceManagement]CBackupDeviceManagementInfo</summary>
    Public Class CDeviceManagementInfo

#Region "変換メソッド"

        ''' <summary>CBackupDeviceManagementInfoの変換</summary>
        ''' <param name="source">変換元CBackupDeviceManagementInfoオブジェクト</param>
        ''' <param name="dest">変換先CBackupDeviceManagementInfoオブジェクト</param>
        ''' <returns>変換結果CBackupDeviceManagementInfoオブジェクト</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                            , ByRef dest As v4.BackupV421.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV421.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, the new object also replaces the caller's Nothing, so caller
            ' and return value hold the same instance.
            If dest Is Nothing Then
                dest = New v4.BackupV421.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            With dest

            End With

            ' The result carries either what the given dest already held or the defaults of a
            ' newly constructed object.
            Return dest
        End Function

#End Region

    End Class

End Namespace
