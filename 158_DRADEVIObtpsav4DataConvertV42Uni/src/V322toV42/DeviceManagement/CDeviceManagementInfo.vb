' Backup conversion entry for the device-management section of the MFP data; it makes sure a V42
' destination object exists and returns it, copying no values from the V322 source.
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42

Namespace V322toV42.DeviceManagement
''' <summary>
''' Backup.MfpDataのCDeviceManagementInfo変換クラス
''' </summary>
''' <remarks></remarks>
Public Class CDeviceManagementInfo

    ''' <summary>
    ''' CDeviceManagementInfo変換処理。Backup用
    ''' </summary>
    ''' <param name="source">変換元DM</param>
    ''' <param name="dest">変換先DM</param>
    Public Shared Function ConvertItem _
        (ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
            , ByRef dest As BackupV42.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
            ) As DRADEVIO.bt.psa.v4.BackupV42.MfpData.DeviceManagement.CBackupDeviceManagementInfo


        ' 転記先オブジェクトの生成
        If dest Is Nothing Then
            ' Because dest is ByRef, this new object is also written back to the caller's
            ' variable, while an existing dest is returned unchanged.
            dest = New BackupV42.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If


        With dest
        End With

        Return dest
    End Function

End Class
End Namespace
