' Converts backup device management info from the V30 backup model to the V53 one, reusing the
' caller's destination when one is given and creating it otherwise.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.Common

Namespace V30toV53.DeviceManagement
    ''' <summary>
    ''' Class CDeviceManagementInfo
    ''' </summary>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' 機番情報データをCBackupDeviceManagementInfoに変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Shared Function ConvertItem(ByVal source As psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                           As psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is ByRef, so a newly created instance is also written back to the caller's
            ' variable; no source field is read here, so the result holds only what dest already
            ' had or what a new instance starts with.
            If (dest Is Nothing) Then
                dest = New psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
            End With

            Return dest
        End Function

    End Class

End Namespace
