' Declares a shared helper that takes a version 2.0 edit flag and returns a value of the version
' 6.1.3 edit-flag enum.
Imports BRIBERIA = DRADEVIO.bt.psa

Namespace V20toV613.Common
	Public Class CCommon
		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As BRIBERIA.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag
			Dim objReturnEditFlag As BRIBERIA.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag
			Return objReturnEditFlag
		End Function

	End Class
End Namespace
