' Provides the v322-to-v64 step for device-management backup settings, using the same
' dest-by-reference pattern as the other ConvertItem methods.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V322toV64.DeviceManagement

    ''' <summary>
    ''' デバイス管理設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' デバイス管理設定の変換
        ''' </summary>
        ''' <param name="source">デバイス管理設定(v322)</param>
        ''' <param name="dest">デバイス管理設定(v64)</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                             ByRef dest As BackupV64.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                             ) As BackupV64.MfpData.DeviceManagement.CBackupDeviceManagementInfo


            ' dest is ByRef, so a new instance created here also replaces the caller's variable.
            ' No field of source is read, and the result is that same dest.
            If dest Is Nothing Then
                dest = New BackupV64.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

            End With


            Return dest
        End Function

    End Class

End Namespace
