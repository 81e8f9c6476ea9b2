' Maps V55 edit flags to V30 edit flags.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V55toV30.Common
	Public Class CCommon
		''' <summary>
		''' Each of the seven listed V55 flags maps to the V30 flag with the same name. Any other
		''' value falls out of the Select, and the function then returns the V30 enum's default,
		''' zero, as VB does for a function that ends without Return.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
			' Matching is by enum member, so the two enums need not share numeric values.
			Select Case objEditFlag
				Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
				    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
				Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
				    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
				Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
				    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
				    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
				Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
				    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
				Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				    Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function
	End Class

End Namespace
