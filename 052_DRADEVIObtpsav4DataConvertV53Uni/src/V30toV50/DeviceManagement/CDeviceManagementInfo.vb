' Supplies the ConvertItem step for the backup device-management record, so it can be called the
' same way as the other converters: it makes sure a destination object exists and returns it.
Option Strict On

Namespace V30toV50.DeviceManagement
    ''' <summary>
    '''     CBackupDeviceManagementInfoの変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

        ''' <summary>
        '''     CBackupDeviceManagementInfoの変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
            As DRADEVIO.bt.psa.v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' Because dest is ByRef, a Nothing argument is replaced by a new instance that the
            ' caller's variable also receives, and that same object is returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If
            With dest
                ' 今回は処理なし？
            End With

            Return dest
        End Function
    End Class
End Namespace
