' Converts the V34 device-management backup object by making sure a V53 object exists and handing
' it back. No field is read from source, so the result holds whatever dest already carried, or the
' V53 defaults.
Imports DRADEVIO.bt.psa.v4.BackupV53
Imports DRADEVIO.bt.psa.v4.BackupV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V34toV53.DeviceManagement
    ''' <summary>
    ''' 説明：CDeviceManagementInfo
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

        ''' <summary>CDeviceManagementInfo</summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            'データがnull?
            If dest Is Nothing Then
                ' When the caller passes Nothing, it gets the new object both through the ByRef
                ' dest and as the return value.
                dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            Return dest
        End Function

    End Class

End Namespace
