' Converts the V32 backup device management info to V53 by returning dest, creating a new V53
' object when the caller passed Nothing; because dest is ByRef, the caller's variable receives
' that new object too.
Namespace V32toV53.DeviceManagement
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' CBackupDeviceManagementInfo v32 to CBackupDeviceManagementInfo Dataobject53
        ''' </summary>
        ''' <param name="source"> input CBackupDeviceManagementInfo Dataobject32 </param>
        ''' <param name="dest">output CBackupDeviceManagementInfo Dataobject53</param>
        Public Shared Function ConvertItem(
            ByVal source As v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                , ByRef dest As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                ) As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

            End With
            Return dest
        End Function
    End Class
End Namespace
