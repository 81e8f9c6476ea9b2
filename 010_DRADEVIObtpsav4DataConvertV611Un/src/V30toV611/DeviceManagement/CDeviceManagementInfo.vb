' Performs the V30-to-V611 step for the device-management backup record. ConvertItem only makes
' sure that dest exists: it creates one when the caller passes Nothing, returns the same instance
' through both the ByRef argument and the return value, and copies no values from source.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Namespace V30toV611.DeviceManagement
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' デバイス管理情報のバックアップをV2000用に変換する
        ''' </summary>
        ''' <param name="source">[in]デバイス管理情報のバックアップ情報</param>
        ''' <param name="dest">[out]V2000用に変換したデバイス管理情報のバックアップ情報</param>
        ''' <returns>V2000用に変換したデバイス管理情報のバックアップ情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                             , ByRef dest As v4.BackupV611.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                         ) As v4.BackupV611.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            'dest オブジェクトを作成
            If dest Is Nothing Then
                ' Created only when missing; a dest that is passed in comes back as it was.
                dest = New v4.BackupV611.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            ' 配布するファイルは存在しないため
            With dest
            End With
            'dest を返して終了
            Return dest
        End Function
    End Class

End Namespace
