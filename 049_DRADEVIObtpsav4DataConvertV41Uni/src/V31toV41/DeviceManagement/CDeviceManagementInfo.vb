' Provides the v3.1-to-v4.1 conversion for the device-management backup object. No field is copied
' and source is never read, so the result is dest unchanged, or a new empty v4 object when dest is
' Nothing.
Imports v3BackupV31=DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement
Imports v4BackupV41=DRADEVIO.bt.psa.v4.BackupV41.MfpData.DeviceManagement

Namespace V31toV41.DeviceManagement
    ''' <summary>
    ''' オブジェクト変換クラス
    ''' </summary>
    ''' <remarks>
    ''' CBackupDeviceManagementInfoオブジェクトの変換を行う
    ''' </remarks>
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' CBackupDeviceManagementInfo型オブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As v3BackupV31.CBackupDeviceManagementInfo,
                                           ByRef dest As v4BackupV41.CBackupDeviceManagementInfo) _
                                           As v4BackupV41.CBackupDeviceManagementInfo
            ' dest is ByRef, so the new object also replaces the caller's Nothing variable, and
            ' the same reference is returned.
            If dest Is Nothing Then
                dest = New v4BackupV41.CBackupDeviceManagementInfo
            End If
            With dest
                '変更なし
            End With
            Return dest

        End Function


    End Class
End Namespace
