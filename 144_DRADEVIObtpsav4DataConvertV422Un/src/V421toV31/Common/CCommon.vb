' Maps the v4.2.1 edit flag enum to the v3.1 edit flag enum. Each case pairs a v4 member with the
' v3 member of the same name.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common

Namespace V421toV31.Common
Public Class CCommon
		Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
			' ret has no initializer. Any v4 value not listed in the Select returns the v3 enum's
			' zero value instead of raising an error.
			Dim ret As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
					ret = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
				Case v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
					ret = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
				Case v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
					ret = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
					ret = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
				Case v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
					ret = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
					ret = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
				Case v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					ret = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
			Return ret
		End Function

End Class
End Namespace
