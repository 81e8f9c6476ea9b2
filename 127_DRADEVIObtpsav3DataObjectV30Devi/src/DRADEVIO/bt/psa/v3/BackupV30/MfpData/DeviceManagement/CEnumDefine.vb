' Defines the enumerations that say how a device-management function is loaded (ELoadOption),
' which function a setting covers (EFunction), and whether it can be read (EFunctionState).
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Namespace Global.DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement
    Public Class CEnumDefine

        Public Enum ELoadOption
            FromDevice
            FromFile
        End Enum


        ''' <summary>
        ''' Members take implicit values from 0 upward, so BasicInfo, the default FunctionKind of
        ''' CLoadConfig, is 0, and inserting a member renumbers every member after it.
        ''' </summary>
        Public Enum EFunction
            BasicInfo
            Administrator
            Authentication
            Address
            Box
            HddBackup
            FontDownload
            ChangePassword
            ChangeDateTime
            ClearNetworkSetting
            BulkCopy

            AddressBulkMaintenance
            UserBulkMaintenance
            TrackBulkMaintenance
            RootCertificateBulkMaintenance
            BulkConfigFile
        End Enum

        ''' <summary>
        ''' 読み込み状況にかかわるもの
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EFunctionState
            ''' <summary>読み込み使用可</summary>
            Enable
            ''' <summary>未対応</summary>
            NotSupport
            ''' <summary>アクセス権限なし</summary>
            NoPermission
        End Enum

    End Class

End Namespace
