' Takes a V34 device-management backup record and returns a V60 one, reusing the caller's
' destination object or creating it when it is Nothing. No fields are copied from the source.
Imports CBackupDeviceManagementInfoV34 = DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo
Imports CBackupDeviceManagementInfoV60 = DRADEVIO.bt.psa.v4.BackupV60.MfpData.DeviceManagement.CBackupDeviceManagementInfo

Namespace V34toV60.DeviceManagement
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' Convert CBackupDeviceManagementInfoV34 to CBackupDeviceManagementInfoV60
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CBackupDeviceManagementInfoV34, _
                                           ByRef dest As CBackupDeviceManagementInfoV60) As CBackupDeviceManagementInfoV60

            ' dest is ByRef, so a caller that passes a Nothing variable gets the newly created
            ' instance written back to it as well as returned.
            If dest Is Nothing Then
                dest = New CBackupDeviceManagementInfoV60
            End If

            ' The block assigns nothing, so the result is either the caller's object unchanged or
            ' a default V60 instance.
            With dest

            End With

            Return dest
        End Function

    End Class
End Namespace
