' Supplies the V63 device-management backup object for a conversion. It creates one when the
' caller passes Nothing and hands back the same instance both through the ByRef argument and as
' the return value.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV63.MfpData.DeviceManagement

Namespace V322toV63.DeviceManagement
''' <summary>
''' 機器管理情報設定
''' </summary>
Public Class CDeviceManagementInfo
    ''' <summary>
    ''' V63型に変換する
    ''' </summary>
    ''' <param name="dest">変換後(MFPデータ)</param>
    ''' <param name="source">変換前(MFPデータ)</param>
    Public Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                       ByRef dest As CBackupDeviceManagementInfo) As CBackupDeviceManagementInfo
        ' Because dest is ByRef, the caller's variable receives the new object too. A dest that is
        ' already set is returned as it came.
        If dest Is Nothing Then
            dest = New CBackupDeviceManagementInfo()
        End If

        Return dest
    End Function

End Class
End Namespace
