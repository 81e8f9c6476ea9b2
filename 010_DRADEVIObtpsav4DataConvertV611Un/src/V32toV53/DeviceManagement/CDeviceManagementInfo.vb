' Produces the v4 device-management backup object for the v3 one. It returns the caller's
' instance, or a new one when the caller passes none.
Option Strict On

Namespace V32toV53.DeviceManagement
Public Class CDeviceManagementInfo

#Region "ConvertItem"
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                                                                As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        ' Because dest is ByRef, a newly created instance is also written back to the caller's
        ' variable. The return value and dest are then the same object.
        If dest Is Nothing Then

            dest = New v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        End If

        With dest

        End With

        Return dest
    End Function


#End Region


End Class
End Namespace
