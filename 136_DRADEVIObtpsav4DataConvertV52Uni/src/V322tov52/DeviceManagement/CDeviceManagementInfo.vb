' Supplies the v5.2 device-management backup object during a v3.2.2 conversion. ConvertItem makes
' sure a target exists and returns that same instance.
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV52.Device
Imports Backup = DRADEVIO.bt.psa.v4.BackupV52

Namespace V322tov52.DeviceManagement
''' <summary>
''' 機器管理情報クラス.
''' </summary>
''' <remarks></remarks>
Public Class CDeviceManagementInfo

#Region "機器管理情報"

    ''' <summary>
    ''' クラスを設定します.
    ''' </summary>
    ''' <param name="source">引継元</param>
    ''' <param name="dest">引継先</param>
    ''' <returns></returns>
    Public Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                       ByRef dest As Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                           As Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        ' When the caller passes Nothing, the new object is also written back through the ByRef
        ' parameter, so the caller's variable and the return value refer to one instance.
        If dest Is Nothing Then
            dest = New Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        With dest
        End With

        Return dest
    End Function

#End Region
End Class
End Namespace
