' Device-management step of the V3.1 to V6.13 backup conversion. ConvertItem sets no fields; it
' only makes sure a V6.13 CBackupDeviceManagementInfo exists and hands it back, both as the return
' value and through the ByRef dest.
Imports V3DataObj = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataObj = DRADEVIO.bt.psa.v4.DataObjectV613
Imports V3Backup = DRADEVIO.bt.psa.v3.BackupV31
Imports Backup = DRADEVIO.bt.psa.v4.BackupV613

Namespace V31toV613.DeviceManagement
    ''' <summary>
    ''' ***********************************************************
    ''' *　Class名　：　CDeviceManagementInfo
    ''' *　機能　　  ：　デバイス管理情報クラス
    ''' *　備考　　  ：　
    ''' ***********************************************************
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' 【オブジェクト変換】CBackupDeviceManagementInfoメソッド
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V3Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                           ) As Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' A caller-supplied object is kept as it is; only Nothing triggers creation, and the
            ' new object is written back through ByRef.
            If dest Is Nothing Then
                dest = New Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            Return dest
        End Function

    End Class

End Namespace
