' Supplies the version 6.3 device management backup object: ConvertItem creates dest when the
' caller passes Nothing and returns that same instance, which the caller also sees through the
' ByRef parameter.
Namespace V30toV63.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                            ByRef dest As bt.psa.v4.BackupV63.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As bt.psa.v4.BackupV63.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New bt.psa.v4.BackupV63.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            With dest
            End With

            Return dest
        End Function


    End Class

End Namespace
