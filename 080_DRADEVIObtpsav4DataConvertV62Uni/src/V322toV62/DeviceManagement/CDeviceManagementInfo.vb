' Produces a 6.2 device management backup object, reusing the object the caller passes in or
' creating one when none is given.
Option Explicit On
Option Strict On

Imports BK = DRADEVIO.bt.psa.v4.BackupV322.MfpData
Imports BK62 = DRADEVIO.bt.psa.v4.BackupV62.MfpData

Namespace V322toV62.DeviceManagement

    ''' <summary>
    ''' Convert 3.22 DeviceManagementInfo to 6.2 DeviceManagementInfo
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As BK.DeviceManagement.CBackupDeviceManagementInfo _
                                                 , ByRef dest As BK62.DeviceManagement.CBackupDeviceManagementInfo) As BK62.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is ByRef, so a newly created instance is also seen by the caller's variable as
            ' well as returned.
            If dest Is Nothing Then dest = New BK62.DeviceManagement.CBackupDeviceManagementInfo

            With dest
            End With

            Return dest
        End Function

    End Class
End Namespace
