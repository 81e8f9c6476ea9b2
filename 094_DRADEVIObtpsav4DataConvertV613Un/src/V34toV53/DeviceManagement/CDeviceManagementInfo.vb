' Supplies the device-management step of the V34-to-V53 backup conversion; it reads no field of
' the V34 object and only makes sure a V53 object exists.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4
Namespace V34toV53.DeviceManagement
''' <summary>
''' 機器管理情報格納クラスです。
''' </summary>
Public Class CDeviceManagementInfo

    ''' <summary>
    ''' 機器管理情報オブジェクト取得
    ''' </summary>
    ''' <param name="source">直前のバージョンの機器管理情報オブジェクト</param>
    ''' <param name="dest">機器管理情報オブジェクト</param>
    ''' <returns>機器管理情報オブジェクト</returns>
    Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        ' When the caller passes Nothing, a new empty V53 object is created, written back through
        ' the ByRef parameter and also returned.
        If dest Is Nothing Then
            dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        Return dest
    End Function

End Class
End Namespace
