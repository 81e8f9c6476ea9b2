' Produces a v5.0 device-management backup object from a v3.2 one, creating the target when the
' caller passes Nothing and returning it without copying any fields from the source.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V32toV50.Common.CCommon
Imports v4V50 = DRADEVIO.bt.psa.v4.BackupV50.MfpData.DeviceManagement
Imports v3V32 = DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement

Namespace V32toV50.DeviceManagement
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' Because dest is ByRef, a newly created object is also written back into the caller's
        ''' variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3V32.CBackupDeviceManagementInfo, ByRef dest As v4V50.CBackupDeviceManagementInfo) As v4V50.CBackupDeviceManagementInfo
            If (dest Is Nothing) Then
                dest = New v4V50.CBackupDeviceManagementInfo
            End If
            With dest
            End With
            Return dest
        End Function

    End Class
End Namespace
