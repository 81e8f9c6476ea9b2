' Entry point for the v3 to v4 conversion of backup device management information; it returns the
' caller's destination object, or a newly created one.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V32toV53.DeviceManagement
    ''' <summary>
	''' デバイス管理の情報を変換する
	''' </summary>
	''' <remarks></remarks>
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo,
                                            ByRef dest As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo


            ' dest is ByRef, so a newly created instance also reaches the caller's variable;
            ' source is not read in this method.
            If dest Is Nothing Then
                dest = New v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest


            End With

            Return dest

        End Function
    End Class

End Namespace
