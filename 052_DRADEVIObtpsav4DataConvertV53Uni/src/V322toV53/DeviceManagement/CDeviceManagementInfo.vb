' Produces the V5.3 device-management backup from a v3.2.2 one without copying anything: it only
' makes sure the destination exists and returns it empty.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device

Imports System.Xml.Serialization

Namespace V322toV53.DeviceManagement
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' V3.2.2のデバイス管理情報をV5.3に変換する
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">変換先インスタンス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                           , ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                            As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, a new instance created here also replaces the caller's
            ' Nothing variable, so the return value and the argument refer to the same object.
            If dest Is Nothing Then dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            Dim returnValue As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            With dest
                ' V5.3では、デバイス管理情報は空にする
            End With
            returnValue = dest

            Return returnValue

        End Function

    End Class

End Namespace
