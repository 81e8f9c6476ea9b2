Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Namespace V34toV53.DeviceManagement
    ''' <summary>
    ''' Device Management setting用クラス.
    ''' </summary>
    ''' <remarks>V3.2～V4.x用</remarks>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' Device Management settingのV5.3形式への変換を行います.(辞書形式・旧型)
        ''' </summary>
        ''' <param name="source">変換元Device Management settingインスタンス</param>
        ''' <param name="dest">変換先Device Management setting</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so a new instance created here also reaches the caller's variable. An
            ' existing dest is returned as the same object.
            If dest Is Nothing Then
                dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
            End With

            Return dest
        End Function

    End Class
End Namespace
