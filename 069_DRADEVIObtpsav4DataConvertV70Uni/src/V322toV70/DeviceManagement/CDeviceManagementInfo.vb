' Provides the V322-to-V70 conversion step for the backed-up device management info; ConvertItem
' makes sure a V70 destination object exists and hands it back.
Imports DRADEVIO.bt.psa.v4.BackupV70.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.DeviceManagement.Common.CEnumDefine

Namespace V322toV70.DeviceManagement

    Public Class CDeviceManagementInfo

#Region "Convert"

        '**********************************************************
        ' Method  : ConvertItem
        ' Argument: Source item
        '           Destination item
        ' Return  : Destination item
        '**********************************************************
        Public Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV70.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV70.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' No field is read from source here. When dest is Nothing, a new default V70 object is
            ' created, and because dest is ByRef it is also written back to the caller's variable.
            If dest Is Nothing Then
                dest = New BackupV70.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            Return dest
        End Function

#End Region

    End Class

End Namespace
