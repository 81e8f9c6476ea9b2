Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common

Namespace V421toV31.Common
Public Class CCommon
		''' <summary>
		''' Matches flags by name rather than by numeric value, so the two enums may number their
		''' members differently.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
			Dim ret As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
			' A value not listed here leaves ret at the V3.1 enum's zero value and raises no
			' error.
			Select Case objEditFlag
				Case v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.eCreate
					ret = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.eCreate
				Case v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.eDelete
					ret = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.eDelete
				Case v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.eEdit
					ret = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.eEdit
				Case v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.eGet
					ret = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.eGet
				Case v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.eSet
					ret = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.eSet
				Case v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.ePing
					ret = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.ePing
				Case v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.eBackup
					ret = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.eBackup
			End Select
			Return ret
		End Function

End Class
End Namespace
