' Converts V30 device-management backup info into the V41 backup form. ConvertItem guarantees a
' destination by allocating one when the caller passes Nothing, then returns that instance.
Option Strict On

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.BackupV41

Namespace V30toV41.DeviceManagement
    Public Class CDeviceManagementInfo

#Region "メソッド"

        ''' <summary>
        ''' DeviceManagementInfo情報を複製する（BackupData形式)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                           ) As BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so a newly allocated object is also stored in the caller's variable,
            ' and the return value is the same instance.
            If dest Is Nothing Then
                dest = New BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
            End With
            Return dest
        End Function
#End Region

    End Class
End Namespace
