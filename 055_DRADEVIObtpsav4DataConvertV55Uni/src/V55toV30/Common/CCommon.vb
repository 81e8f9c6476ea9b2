Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V55toV30.Common
	Public Class CCommon
		''' <summary>
		''' Maps each V55 edit flag to the V30 flag of the same name. A value not listed falls out
		''' of the Select, and the function then returns the enum's zero value.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Extend
					Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Extend
				Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Inherit
					Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Inherit
				Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Add
					Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Add
				Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Change
					Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Change
				Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Delete
					Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Delete
				Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.ChangePolicy
					Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.ChangePolicy
				Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.InheritPolicy
					Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.InheritPolicy
			End Select
		End Function
	End Class

End Namespace
