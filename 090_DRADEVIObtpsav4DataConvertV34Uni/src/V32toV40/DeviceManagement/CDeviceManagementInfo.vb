' Returns the v40 device-management backup object for a v32 one. The source is never read, so the
' result holds only what dest already had or the defaults of a new instance.
Imports System.Runtime.CompilerServices

Namespace V32toV40.DeviceManagement
    Public Class CDeviceManagementInfo

#Region "Property"

#End Region

#Region "Public Method"

        '(Set) --------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' A Nothing dest is replaced through ByRef, so the caller's variable and the return
            ' value refer to the same object.
            If dest Is Nothing Then
                dest = New v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            With dest

            End With

            Return dest
        End Function


#End Region

#Region "Private Method"

#End Region

    End Class
End Namespace
