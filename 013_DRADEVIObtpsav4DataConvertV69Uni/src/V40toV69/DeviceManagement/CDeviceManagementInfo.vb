' Produces the V6.9 backup device-management object for this conversion without reading any field
' of the V4.0 source, so the result is either the caller's object unchanged or a new default
' instance.
Namespace V40toV69.DeviceManagement
'''-----------------------------------------------
''' <summary>
''' 変換クラス
''' </summary>
''' <remarks></remarks>
'''-----------------------------------------------
    Public Class CDeviceManagementInfo

#Region " 変換 　設定順序性の違う情報を変換します "

        Public Shared Function ConvertItem(source As bt.psa.v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As bt.psa.v4.BackupV69.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As bt.psa.v4.BackupV69.MfpData.DeviceManagement.CBackupDeviceManagementInfo


            ' Because dest is ByRef, a newly created instance is also handed back through the
            ' caller's variable.
            If dest Is Nothing Then
                dest = New bt.psa.v4.BackupV69.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If


            Return dest

        End Function

#End Region


    End Class
End Namespace
