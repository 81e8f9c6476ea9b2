' Maps a v2 edit flag to the V53 edit-flag enum.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V20toV53.Common

	Public Class CCommon
		''' <summary>
		''' The argument is never read; every call returns the V53 enum's default (zero) value.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
			Dim objRet As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
			Return objRet
		End Function
	End Class
End Namespace
