' Produces the V60 device-management backup object for a V40 one: ConvertItem returns the caller's
' destination, or a new empty one when the caller passes Nothing.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine

Namespace V40toV60.DeviceManagement
    Public Class CDeviceManagementInfo
#Region "Public Methods"

        Public Shared Function ConvertItem(ByVal source As BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As BackupV60.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV60.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is ByRef, so a caller's variable holding Nothing also receives the new object.
            If dest Is Nothing Then
                dest = New BackupV60.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
            End With
            Return dest
        End Function

#End Region

    End Class

End Namespace
