' GetEditFlag returns the default value of the v54 EEditFlag enumeration, whatever v2 flag is
' passed in.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace V20toV54.Common
	Public Class CCommon
		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag
			Dim NewEditFlag As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag

			Return NewEditFlag
		End Function

	End Class
End Namespace
