' Shared helper class for the V20-to-V30 conversion, declaring GetEditFlag with a V20 edit-flag
' parameter and a V30 edit-flag result.
Namespace V20toV30.Common
	''' <summary>
	''' DATAOBJECT V20. => DATAOBJECT V30. クラス：共通定数、列挙体
	''' </summary>
	Public Class CCommon

		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
			Dim retEditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
			Return retEditFlag
		End Function

	End Class
End Namespace
