' Supplies the V42 backup device-management information object during conversion from V34, making
' sure a destination object exists and returning it.
Imports System.Runtime.InteropServices
Imports DRADEVIO.bt.psa.v4


Namespace V34toV42.DeviceManagement

    '----------------------------------------------------------------------
    '   DeviceManagementInfo
    '----------------------------------------------------------------------
    <ComVisible(False)> _
    Public Class CDeviceManagementInfo

        '======================================================================
        '   Convert item
        '======================================================================
        Public Overloads Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                     ByRef dest As BackupV42.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV42.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is ByRef, so when it is Nothing the newly created object is also stored in the
            ' caller's variable.
            If dest Is Nothing Then dest = New BackupV42.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            With dest
            End With

            ' The returned object is the same one the caller's dest now refers to.
            Return dest
        End Function

    End Class
End Namespace
