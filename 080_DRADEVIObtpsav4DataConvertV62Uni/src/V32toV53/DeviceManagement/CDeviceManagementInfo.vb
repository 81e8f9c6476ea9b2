' Provides the V32-to-V53 conversion entry point for backed-up device management information,
' creating the destination object on demand and returning it.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V32toV53.DeviceManagement
    ''' <summary>
    ''' dataobject DeviceManagement.xsd オブジェクト変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' デバイス管理情報
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先[out]</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, a newly created object also replaces the caller's Nothing
            ' variable, so the return value and the argument refer to the same instance.
            If dest Is Nothing Then dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            With dest

            End With

            Return dest

        End Function

    End Class
End Namespace
