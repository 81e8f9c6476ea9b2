' Creates the 6.4 device-management destination when the caller passes Nothing and returns it,
' copying no fields from the source.
Option Strict On
Option Explicit On
Option Infer On


Namespace V31toV64.DeviceManagement
Public Class CDeviceManagementInfo
    ''' <summary>
    ''' 端末依存型データ変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v4.BackupV64.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV64.MfpData.DeviceManagement.CBackupDeviceManagementInfo

    ' Because dest is ByRef, the caller's variable also ends up holding the new object.
    If dest Is Nothing Then
        dest = New v4.BackupV64.MfpData.DeviceManagement.CBackupDeviceManagementInfo
    End If

    With dest
    End With

    Return dest

  End Function

End Class
End Namespace
