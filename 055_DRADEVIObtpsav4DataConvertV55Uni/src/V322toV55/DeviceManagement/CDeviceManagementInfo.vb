' Gives back a V5.5 device-management backup object for a V3.22 one. When the caller passes no
' destination, a new one is created and returned through both the ByRef argument and the return
' value. No field is taken from the source.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth

Namespace V322toV55.DeviceManagement

    ''' <summary>デバイス定義</summary>
    Public Class CDeviceManagementInfo
        ''' <summary>V3.22のデバイス管理情報を、V5.0に変換する</summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As v4.BackupV55.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV55.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, the object created here also replaces the caller's Nothing
            ' variable.
            If dest Is Nothing Then
                dest = New v4.BackupV55.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
            End With

            Return dest
        End Function

    End Class
End Namespace
