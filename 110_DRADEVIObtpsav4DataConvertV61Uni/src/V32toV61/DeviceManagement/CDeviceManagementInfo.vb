Namespace V32toV61.DeviceManagement
    ''' <summary>
    ''' Class for changing 3.2MeapData to 6.1UnityData
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' Data changer from MeapData(V32) CBackupDeviceManagementInfo to UnityData(V61) CBackupDeviceManagementInfo
        ''' </summary>
        ''' <param name="source">MeapData(V32) CBackupDeviceManagementInfo</param>
        ''' <returns>UnityData(V61) CBackupDeviceManagementInfo</returns>
        ''' <remarks></remarks>
        Public Shared Overloads Function ConvertItem(ByVal source As v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                                     ByRef dest As v4.BackupV61.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                                     As v4.BackupV61.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so when a new object is made here the caller's variable points to it
            ' too. No field of source is copied; the result holds only what dest already had or
            ' its defaults.
            If dest Is Nothing Then
                dest = New v4.BackupV61.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            With dest
                ' Device_Management_Information

            End With
            Return dest

        End Function

    End Class
End Namespace
