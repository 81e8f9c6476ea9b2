' Translates edit-state flags from the V41 enumeration to the V64 enumeration, so converted
' records keep whether they were appended, registered, deleted or modified.
Imports V64Device = DRADEVIO.bt.psa.v4.DataObjectV64.Device
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V64 = DRADEVIO.bt.psa.v4.DataObjectV64

Namespace V41toV64.Common
Public Class CCommon

	Public Shared Function GetEditFlag(ByVal objEditFlag As V41.Device.Common.CEnumDefine.EEditFlag) As V64.Device.Common.CEnumDefine.EEditFlag

		' The match is by member name rather than by numeric value, so the two enums need not
		' share underlying numbers; for example, V41 Deleted becomes V64 Deleted.
		Select Case objEditFlag
			Case V41.Device.Common.CEnumDefine.EEditFlag.Appended : Return V64.Device.Common.CEnumDefine.EEditFlag.Appended
			Case V41.Device.Common.CEnumDefine.EEditFlag.Registered : Return V64.Device.Common.CEnumDefine.EEditFlag.Registered
			Case V41.Device.Common.CEnumDefine.EEditFlag.Deleted : Return V64.Device.Common.CEnumDefine.EEditFlag.Deleted
			Case V41.Device.Common.CEnumDefine.EEditFlag.Modified : Return V64.Device.Common.CEnumDefine.EEditFlag.Modified
			Case V41.Device.Common.CEnumDefine.EEditFlag.Deleted : Return V64.Device.Common.CEnumDefine.EEditFlag.Deleted
			Case V41.Device.Common.CEnumDefine.EEditFlag.Modified : Return V64.Device.Common.CEnumDefine.EEditFlag.Modified
			Case V41.Device.Common.CEnumDefine.EEditFlag.Modified : Return V64.Device.Common.CEnumDefine.EEditFlag.Modified
		End Select

	End Function

End Class
End Namespace
