' Prepares the V53 device-management backup object for a V34-to-V53 conversion, creating one when
' the caller passes none, and returns it.
Namespace V34toV53.DeviceManagement
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' 装置設定項目コレクション変換
        ''' </summary>
        ''' <param name="source">装置設定項目コレクション</param>
        ''' <param name="dest">(オプション)コピー先の装置設定項目コレクション</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                          ByRef dest As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                         ) As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so a newly created object also replaces the caller's Nothing
            ' variable, and the returned value is that same instance.
            If (dest Is Nothing) Then
                dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            With dest

            End With

            Return dest
        End Function
    End Class
End Namespace
