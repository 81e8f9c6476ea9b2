' Converts the V31 device-management backup info to its V61 form, and ConvertItem makes sure a
' destination object exists before returning it.
Namespace V31toV61.DeviceManagement

#Region " DeviceManagement "
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' データ変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v4.BackupV61.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV61.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' A Nothing dest is replaced by a new instance, so the same object is both returned
            ' and left in the ByRef argument.
            If (dest Is Nothing) Then
                dest = New v4.BackupV61.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            With dest
            End With
            Return dest
        End Function
    End Class
#End Region
End Namespace
