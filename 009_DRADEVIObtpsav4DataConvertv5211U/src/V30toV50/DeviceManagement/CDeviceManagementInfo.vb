' Supplies the v5 device-management backup object for a v3 one. It creates the destination when
' the caller passes Nothing, and returns it through both the ByRef parameter and the return value.
Namespace V30toV50.DeviceManagement
Public Class CDeviceManagementInfo
    ''' <summary>
    ''' データ（デバイス管理データ数）コンバートロジック
    ''' </summary>
    ''' <param name="source">元となる情報群データ</param>
    ''' <param name="dest">変換した情報群データ</param>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        ' Because dest is ByRef, a new instance created here also replaces the caller's Nothing
        ' variable.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If
        With dest
        End With
        Return dest
    End Function
End Class
End Namespace
