' Produces the V4.0 device-management backup object for a V3.0 one. ConvertItem creates the
' destination when the caller passes Nothing and returns it.
Option Strict On

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement

Namespace V30toV40.DeviceManagement
    Public Class CDeviceManagementInfo

        ' ******************************************************************************
        ' * Function Name   :ConvertItem
        ' *
        ' *
        ' * Return Value    :CBackupDeviceManagementInfo
        ' *
        ' * Input Value     :CBackupDeviceManagementInfo
        ' * 
        ' * Output Value    :CBackupDeviceManagementInfo
        ' *                     
        ' *
        ' * Description     : Convert CBackupDeviceManagementInfo
        ' ******************************************************************************
        Public Overloads Shared Function ConvertItem(ByVal source As BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
            ByRef dest As CBackupDeviceManagementInfo) As CBackupDeviceManagementInfo

            ''-----Checking Null object Destination 
            If dest Is Nothing Then
                ' Because dest is ByRef, the new object is also left in the caller's variable.
                dest = New CBackupDeviceManagementInfo
            End If
            ' No value is read from source, so the result is either the caller's object as it was
            ' or a newly constructed one.
            With dest
            End With

            Return dest
        End Function

    End Class
End Namespace
