' Converts backed-up device management info from the v3.1 backup format to v5.1.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V31tov51.DeviceManagement

    Public Class CDeviceManagementInfo

#Region "Converter"

        ''' <summary>
        ''' Device Management Info Converter
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                            ByRef dest As v4.BackupV51.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                       As v4.BackupV51.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' ConvertItem ensures a destination exists, creating one when the caller passes
            ' Nothing, and returns the same reference it leaves in the ByRef dest.
            If (dest Is Nothing) Then
                dest = New v4.BackupV51.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If
            With dest


            End With

            Return dest
        End Function

#End Region


    End Class

End Namespace
