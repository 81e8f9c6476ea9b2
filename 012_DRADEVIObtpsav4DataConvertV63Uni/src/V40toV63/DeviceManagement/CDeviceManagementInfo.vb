' Makes sure a V63 device-management backup object exists, creating one when the caller passes
' Nothing. The object is returned both through the ByRef argument and as the result, and no source
' values are copied into it.
Namespace V40toV63.DeviceManagement

    ''' <summary>
    ''' データ変換クラス:初期化情報設定保持クラス
    ''' </summary>
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                             , ByRef dest As BackupV63.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV63.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then dest = New BackupV63.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            With dest

            End With

            Return dest

        End Function

    End Class

End Namespace
