' Returns the caller's v5 backup device management object, or a new one when it is Nothing. No
' field of the v3 source is read, so the result keeps whatever values the target already held.
Namespace V30toV50.DeviceManagement
    Public Class CDeviceManagementInfo

#Region "Public Methods"
        Public Shared Function ConvertItem(ByVal source As bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As bt.psa.v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                           As bt.psa.v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New bt.psa.v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

            End With

            Return dest

        End Function
#End Region

    End Class
End Namespace
