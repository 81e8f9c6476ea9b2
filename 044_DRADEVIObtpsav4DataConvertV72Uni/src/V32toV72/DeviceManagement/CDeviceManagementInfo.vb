' Conversion step for device-management backup data from the v3 backup type to the v4 type.
' ConvertItem makes sure a destination object exists and returns it. The source argument is not
' read here.
Imports DRADEVIO.bt.psa

Namespace V32toV72.DeviceManagement
    Public Class CDeviceManagementInfo

#Region "public property"
#End Region

#Region "public method"
        ''' <summary>
        ''' データ種別転換
        ''' </summary>
        ''' <param name="source">転換元</param>
        ''' <param name="dest">転換先</param>
        ''' <returns>転換先</returns>
        Public Shared Function ConvertItem( _
        ByVal source As v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
        ByRef dest As v4.BackupV72.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
        As v4.BackupV72.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so a newly created instance is also written back to the caller's
            ' variable. The returned object and the caller's variable are therefore the same
            ' object.
            If dest Is Nothing Then
                dest = New v4.BackupV72.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            Return dest
        End Function

#End Region

#Region "private property"
#End Region

#Region "private method"
#End Region

    End Class
End Namespace
