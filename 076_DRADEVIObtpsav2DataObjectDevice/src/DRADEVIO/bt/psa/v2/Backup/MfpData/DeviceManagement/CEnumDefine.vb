' Declares the enumerations shared by the device management code: the functions whose loading is
' configured, the state each function can be in, and whether data is loaded from the device or
' from a file.
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Namespace Global.DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement
    Public Class CEnumDefine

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

        Enum EFunctionState
            Enable
            NotSupport
            NoPermission
        End Enum

        Enum ELoadOption
            FromDevice
            FromFile
        End Enum


    End Class

End Namespace
