Imports V64Device = DRADEVIO.bt.psa.v4.DataObjectV64.Device
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V64 = DRADEVIO.bt.psa.v4.DataObjectV64

Namespace V41toV64.Common
Public Class CCommon

	''' <summary>
	''' Maps edit flags by name, not by numeric value, so the two enums may be numbered differently.
	''' A flag not listed falls out of the Select and returns the V64 enum's zero value.
	''' </summary>
	Public Shared Function GetEditFlag(ByVal objEditFlag As V41.Device.Common.CEnumDefine.EEditFlag) As V64.Device.Common.CEnumDefine.EEditFlag

		Select Case objEditFlag
			Case V41.Device.Common.CEnumDefine.EEditFlag.Add : Return V64.Device.Common.CEnumDefine.EEditFlag.Add
			Case V41.Device.Common.CEnumDefine.EEditFlag.Assigned : Return V64.Device.Common.CEnumDefine.EEditFlag.Assigned
			Case V41.Device.Common.CEnumDefine.EEditFlag.Clear : Return V64.Device.Common.CEnumDefine.EEditFlag.Clear
			Case V41.Device.Common.CEnumDefine.EEditFlag.Modify : Return V64.Device.Common.CEnumDefine.EEditFlag.Modify
			Case V41.Device.Common.CEnumDefine.EEditFlag.Remove : Return V64.Device.Common.CEnumDefine.EEditFlag.Remove
			Case V41.Device.Common.CEnumDefine.EEditFlag.Rename : Return V64.Device.Common.CEnumDefine.EEditFlag.Rename
			Case V41.Device.Common.CEnumDefine.EEditFlag.Replace : Return V64.Device.Common.CEnumDefine.EEditFlag.Replace
		End Select

	End Function

End Class
End Namespace
