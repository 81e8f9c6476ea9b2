' Produces the V612 backup device-management info for a V31 source, reusing the caller's dest
' object when one is given and creating one otherwise.
Option Strict Off
Option Explicit On 

Namespace V31toV612.DeviceManagement
''' <summary>
''' CDeviceManagementInfo‚ğ•ÏŠ·
''' </summary>
''' <remarks></remarks>
Public Class CDeviceManagementInfo

    ''' <summary>
    ''' CDeviceManagementInfo‚ğ•ÏŠ·
    ''' </summary>   
    ''' <param name="source">•ÏŠ·Œ³—p‚·‚éCDeviceManagementInfoƒIƒuƒWƒFƒNƒg</param>
    ''' <param name="dest">•ÏŠ·æ—p‚·‚é3.0CDeviceManagementInfoƒIƒuƒWƒFƒNƒg</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV612.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV612.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        ' dest is ByRef, so a newly created object also lands in the caller's variable, and that
        ' same reference is returned.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.BackupV612.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        With dest

        End With
        Return dest

    End Function

End Class
End Namespace
