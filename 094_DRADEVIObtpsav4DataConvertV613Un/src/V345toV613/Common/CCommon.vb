Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports V613 = DRADEVIO.bt.psa.v4.DataObjectV613


Namespace V345toV613.Common
	Public Class CCommon

		''' <summary>
		''' Maps by member name rather than numeric value, so the two enums may number their members
		''' differently.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As V345.Device.Common.CEnumDefine.EEditFlag) As V613.Device.Common.CEnumDefine.EEditFlag
			Dim EditFlag As V613.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case V345.Device.Common.CEnumDefine.EEditFlag.Reset
					EditFlag = V613.Device.Common.CEnumDefine.EEditFlag.Reset

				Case V345.Device.Common.CEnumDefine.EEditFlag.BeingEdited
					EditFlag = V613.Device.Common.CEnumDefine.EEditFlag.BeingEdited

				Case V345.Device.Common.CEnumDefine.EEditFlag.BeingAdded
					EditFlag = V613.Device.Common.CEnumDefine.EEditFlag.BeingAdded

				Case V345.Device.Common.CEnumDefine.EEditFlag.BeingRegisterd
					EditFlag = V613.Device.Common.CEnumDefine.EEditFlag.BeingRegisterd

				Case V345.Device.Common.CEnumDefine.EEditFlag.BeingCanceled
					EditFlag = V613.Device.Common.CEnumDefine.EEditFlag.BeingCanceled

				Case V345.Device.Common.CEnumDefine.EEditFlag.BeingDeleted
					EditFlag = V613.Device.Common.CEnumDefine.EEditFlag.BeingDeleted

				Case V345.Device.Common.CEnumDefine.EEditFlag.Moving
					EditFlag = V613.Device.Common.CEnumDefine.EEditFlag.Moving
			End Select
			' A value with no matching case returns the V613 enum's default (zero) value.
			Return EditFlag

		End Function

	End Class
End Namespace
