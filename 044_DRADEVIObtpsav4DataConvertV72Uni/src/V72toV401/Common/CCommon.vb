Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V72toV401.Common
Public Class CCommon

	''' <summary>
	''' Maps each V72 edit flag to the V401 value of the same name. A value with no case here leaves
	''' objRet at the enum's zero value, so a V72 member without a case maps to that value.
	''' </summary>
	Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
		Dim objRet As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
		Select Case objEditFlag
			Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Realtime
				objRet = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Realtime
			Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Sequence
				objRet = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Sequence
			Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Image
				objRet = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Image
			Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.All
				objRet = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.All
			Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Use
				objRet = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Use
			Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.[Error]
				objRet = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.[Error]
			Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Server
				objRet = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Server
		End Select
		Return objRet
	End Function

End Class
End Namespace
