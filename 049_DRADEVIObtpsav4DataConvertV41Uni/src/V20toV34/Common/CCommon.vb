Imports CBaseObj2 = DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports CBaseObj4 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Namespace V20toV34.Common
	''' <summary>
	''' Class CCommon
	''' </summary>
	Public Class CCommon

		''' <summary>
		''' GetEditFlag
		''' </summary>
		''' <param name="objEditFlag">The obj edit flag.</param>
		''' <returns>CBaseObj4.CEnumDefine.EEditFlag</returns>
		Public Shared Function GetEditFlag(ByVal objEditFlag As CBaseObj2.CEnumDefine.EEditFlag) As CBaseObj4.CEnumDefine.EEditFlag
			' For an enum return type, Nothing yields the enum's zero value, whatever objEditFlag
			' holds.
			Return Nothing
		End Function


	End Class

End Namespace
