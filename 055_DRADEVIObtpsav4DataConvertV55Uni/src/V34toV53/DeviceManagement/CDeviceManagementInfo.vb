' Converts the backup device-management info from V34 to V53 by reusing or allocating the
' destination object; no field is read from the source.
Imports DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V34toV53.DeviceManagement

    Public Class CDeviceManagementInfo


        ''' <summary>
        ''' BackupDeviceManagementInfoクラス
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                           As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is ByRef, so a new object created here is written back to the caller's variable
            ' as well as returned.
            If dest Is Nothing Then
                dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If
            With dest

            End With
            Return dest
        End Function


    End Class

End Namespace
