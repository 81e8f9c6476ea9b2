' Backup device-management conversion that makes sure a destination object exists and returns it.
Namespace V32toV611.DeviceManagement
''' <summary>
''' BackupDeviceManagementInfoクラス 変換クラス
''' </summary>
''' <remarks></remarks>
Public Class CDeviceManagementInfo

    ''' <summary>
    ''' 旧データセットから新データセットへのデータコピー用プロパティオブジェクトセットクラス
    ''' </summary>
    ''' <param name="source">旧データセット</param>
    ''' <param name="dest">新データセット</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As psa.v4.BackupV611.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV611.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        ' Creates dest only when the caller passes Nothing, and because dest is ByRef the caller's
        ' variable then refers to the new object; no field of source is read.
        If dest Is Nothing Then
            dest = New v4.BackupV611.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        With dest
        End With

        Return dest

    End Function

End Class
End Namespace
