' Supplies the V30-to-V70 conversion step for the device-management backup record and guarantees
' the caller gets a destination object back.
Namespace V30toV70.DeviceManagement
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.BackupV70.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                           As DRADEVIO.bt.psa.v4.BackupV70.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so when Nothing is passed the new instance is also stored in the
            ' caller's variable. An existing object is returned untouched.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV70.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            Return dest
        End Function

    End Class
End Namespace
