Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Namespace V422toV322.Common
	Public Class CCommon

		''' <summary>
		''' Maps by member name, not numeric value, so the two enums may number their members
		''' differently.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

			Dim objReturn As CEnumDefine.EEditFlag

			Select Case objEditFlag
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.FROM_AM
					objReturn = CEnumDefine.EEditFlag.FROM_AM
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NEW_PJ
					objReturn = CEnumDefine.EEditFlag.NEW_PJ
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NOTHING
					objReturn = CEnumDefine.EEditFlag.NOTHING
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OPEN_PJ
					objReturn = CEnumDefine.EEditFlag.OPEN_PJ
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.SET_DEVICE
					objReturn = CEnumDefine.EEditFlag.SET_DEVICE
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.SET_DEVICE_TO_OPEN
					objReturn = CEnumDefine.EEditFlag.SET_DEVICE_TO_OPEN
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.TEMPLETED_PJ
					objReturn = CEnumDefine.EEditFlag.TEMPLETED_PJ
			End Select

			' A value with no Case leaves objReturn at zero, the enum default. A member added to
			' the newer enum needs its own Case.
			Return objReturn

		End Function

	End Class
End Namespace
