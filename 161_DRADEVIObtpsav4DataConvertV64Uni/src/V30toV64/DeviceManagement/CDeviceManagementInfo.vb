' Converts a V3 device-management backup record to the V4 backup type and returns the destination
' the caller supplied; when the caller passes Nothing, a new one is created and also written back
' through the ByRef parameter.
Imports DRADEVIO.bt.psa.v4

Namespace V30toV64.DeviceManagement

    Public Class CDeviceManagementInfo

#Region "Methods"

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.BackupV64.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV64.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.BackupV64.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            With dest
            End With

            Return dest
        End Function


#End Region

    End Class

End Namespace
