' Returns a V65 device-management backup object for the V34 one. It creates the object when the
' caller passes Nothing, and hands the same instance back both through the ByRef argument and as
' the return value.
Imports DRADEVIO.bt.psa.v4

Namespace V34toV65.DeviceManagement

Public Class CDeviceManagementInfo
    ''' <summary>
    ''' V34型 → V65型へ変更
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV65.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV65.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.BackupV65.MfpData.DeviceManagement.CBackupDeviceManagementInfo()

        With dest


        End With

        Return dest
    End Function

End Class

End Namespace
