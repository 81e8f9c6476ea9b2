' Supplies the V31-to-V71 conversion entry for device management backup data. The method shown
' only makes sure a V71 target object exists and returns it, without reading any value from
' source.
Imports DRADEVIO.bt.psa.v3

Namespace V31toV71.DeviceManagement
    ''' <summary>
    ''' 装置管理情報BackupData変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

#Region "装置管理情報BackupData変換"
        ''' <summary>
        ''' 装置管理情報BackupData変換
        ''' </summary>
        ''' <param name="source">変換元（旧バージョン）</param>
        ''' <param name="dest">変換先（V71）</param>
        ''' <returns>変換先（V71）</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                                     ByRef dest As BackupV71.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV71.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so a newly created object is also handed back through the caller's
            ' variable, and that same instance is returned.
            If dest Is Nothing Then
                dest = New BackupV71.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            Return dest
        End Function
#End Region

    End Class
End Namespace
