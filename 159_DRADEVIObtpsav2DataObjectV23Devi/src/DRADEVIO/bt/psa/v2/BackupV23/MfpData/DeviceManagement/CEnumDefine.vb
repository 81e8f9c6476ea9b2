' Declares the enumerations used by the device management types. EFunction names the function a
' CLoadConfig entry covers, EFunctionState gives a function's availability, and ELoadOption says
' where data is loaded from.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports System
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement
	Public Class CEnumDefine
        ''' <summary>
        ''' Members are numbered by position from 0, so inserting a member shifts the numbers of all
        ''' later ones.
        ''' </summary>
        Public Enum EFunction
            BasicInfo
            Administrator
            Authentication
            Address
            Box
            HddBackup
            FontDownload
#Region "V2より追加"
            ChangePassword
            ChangeDateTime
            ClearNetworkSetting
            BulkCopy
            AddressBulkMaintenance
            UserBulkMaintenance
            TrackBulkMaintenance
            RootCertificateBulkMaintenance
            BulkConfigFile
#End Region
        End Enum

		Public Enum EFunctionState
			Enable		' 有効
			NotSupport	' 未サポート
			NoPermission ' アクセス権限なし
		End Enum

		Public Enum ELoadOption
			FromDevice
			FromFile
		End Enum

	End Class

End Namespace
