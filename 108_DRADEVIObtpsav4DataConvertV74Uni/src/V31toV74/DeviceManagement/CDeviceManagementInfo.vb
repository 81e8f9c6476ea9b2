' Provides the V31-to-V74 conversion entry point for backup device-management information,
' returning the V74 object the caller passed in or a newly created one.
Namespace V31toV74.DeviceManagement
    ''' <summary>
    ''' デバイス管理情報クラスの変換処理を定義したクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo
        ''' <summary>
        '''デバイス管理情報を変換します
        ''' </summary>
        ''' <param name="source">デバイス管理情報</param>
        ''' <param name="dest">バックアップデバイス管理情報</param>
        ''' <returns>バックアップデバイス管理情報</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
                        ByVal source As DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                        ByRef dest As DRADEVIO.bt.psa.v4.BackupV74.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                        As DRADEVIO.bt.psa.v4.BackupV74.MfpData.DeviceManagement.CBackupDeviceManagementInfo


            ' dest is ByRef, so an instance created here is also written back to the caller's
            ' variable, and that same object is returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV74.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If



            Return dest
        End Function

    End Class
End Namespace
