' Supplies the V70 device-management backup object for the conversion: when the caller passes
' Nothing a new instance is created, and because dest is ByRef the caller's variable and the
' returned value refer to the same object.
Namespace V34toV70.DeviceManagement
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' DeviceManagementInfoをコピーする
        ''' </summary>
        ''' <param name="source">入力元オブジェクト(V34版)</param>
        ''' <param name="dest">出力先オブジェクト(V70版)</param>
        ''' <returns>コピー後オブジェクト(V70版)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                           , ByRef dest As BackupV70.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV70.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' An existing dest is returned as given, not replaced.
            If dest Is Nothing Then
                dest = New BackupV70.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            Return dest
        End Function
    End Class
End Namespace
