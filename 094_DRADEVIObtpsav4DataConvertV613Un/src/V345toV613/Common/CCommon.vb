' Maps a V345 edit-state flag onto the V613 enum member of the same name.
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports V613 = DRADEVIO.bt.psa.v4.DataObjectV613


Namespace V345toV613.Common
	Public Class CCommon

		Public Shared Function GetEditFlag(ByVal objEditFlag As V345.Device.Common.CEnumDefine.EEditFlag) As V613.Device.Common.CEnumDefine.EEditFlag
			Dim EditFlag As V613.Device.Common.CEnumDefine.EEditFlag
			' Each known flag maps by name; for example Deleted becomes Deleted and
			' OnErrorDuplicate becomes OnErrorDuplicate.
			Select Case objEditFlag
			    Case V345.Device.Common.CEnumDefine.EEditFlag.Modified
			        Return V613.Device.Common.CEnumDefine.EEditFlag.Modified
			    Case V345.Device.Common.CEnumDefine.EEditFlag.Appended
			        Return V613.Device.Common.CEnumDefine.EEditFlag.Appended
			    Case V345.Device.Common.CEnumDefine.EEditFlag.Deleted
			        Return V613.Device.Common.CEnumDefine.EEditFlag.Deleted
			    Case V345.Device.Common.CEnumDefine.EEditFlag.Registered
			        Return V613.Device.Common.CEnumDefine.EEditFlag.Registered
			    Case V345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			        Return V613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			    Case V345.Device.Common.CEnumDefine.EEditFlag.OnError
			        Return V613.Device.Common.CEnumDefine.EEditFlag.OnError
			    Case V345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			        Return V613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
			' Reached only for a value outside the listed cases. EditFlag was never assigned, so
			' the enum's default zero value is returned instead of raising an error.
			Return EditFlag

		End Function

	End Class
End Namespace
