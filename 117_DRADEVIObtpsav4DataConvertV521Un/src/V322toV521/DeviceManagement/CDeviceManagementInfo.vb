' Handles the device-management step of the backup conversion from V322 to V521. ConvertItem makes
' sure the caller's destination exists, creating it when the ByRef argument is Nothing, and
' returns that same object. It reads nothing from source.
Imports DataContracts = DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports BackupContracts = DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement

Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V322toV521.Common

Namespace V322toV521.DeviceManagement

    '*********************************************************************************************
    ' クラス名
    '
    ' 機能：装置管理情報変換クラス
    '*********************************************************************************************
    Public Class CDeviceManagementInfo

        '****************************************************************************************
        ' Method Name   : ConvertItem
        ' Detail        : 子梱包クラスの変換メソッドコール用
        ' Date          : 2012/02/02
        '****************************************************************************************
        Public Overloads Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                                , ByRef dest As BackupV521.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                                As BackupV521.MfpData.DeviceManagement.CBackupDeviceManagementInfo


            ' Because dest is ByRef, a newly created object also reaches the caller's variable,
            ' while an existing one is passed back unchanged.
            If (dest Is Nothing) Then

                dest = New BackupV521.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            With dest
            End With

            ' The returned reference is the same object as dest, so a caller may use either one.
            Return dest

        End Function

    End Class

End Namespace
