' Returns the caller's v52 device-management backup object, or a new one when dest is Nothing,
' without copying any field from source.
Option Strict On


Namespace V40tov52.DeviceManagement
    ''' <summary>
    ''' エクスポート情報を変換するクラスです
    ''' </summary>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' デバイス情報を変換します
        ''' </summary>
        ''' <param name="source">変換元デバイス種類およびデバイス情報一覧</param>
        ''' <param name="dest">変換後デバイス種類およびデバイス情報一覧</param>
        ''' <returns>変換後デバイス種類およびデバイス情報一覧</returns>
        Public Shared Function ConvertItem(ByVal source As BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As BackupV52.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV52.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, the caller's variable also receives the newly created object.
            If IsNothing(dest) Then dest = New BackupV52.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            With dest
            End With

            Return dest

        End Function

    End Class

End Namespace
