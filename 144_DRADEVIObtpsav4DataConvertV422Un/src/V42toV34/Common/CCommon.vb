Imports DRADEVIO.bt.psa.v4

Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine

Namespace V42toV34.Common
	Public Class CCommon

		''' <summary>
		''' Get Edit flag from ver 42 to ver 34
		''' </summary>
		''' <param name="objEditFlag">Edit flag</param>
		''' <returns>New data</returns>
		Public Shared Function GetEditFlag(ByVal objEditFlag As V42.EEditFlag) As V34.EEditFlag
			' Flags are matched by member name, so differing numeric values between versions do
			' not matter. A flag matching no case returns the default V34.EEditFlag value.
			Select Case objEditFlag
				Case V42.EEditFlag.NOT_EDIT
					Return V34.EEditFlag.NOT_EDIT
				Case V42.EEditFlag.ADD
					Return V34.EEditFlag.ADD
				Case V42.EEditFlag.DELETE
					Return V34.EEditFlag.DELETE
				Case V42.EEditFlag.EDIT
					Return V34.EEditFlag.EDIT
				Case V42.EEditFlag.TO_BE_EDITTED
					Return V34.EEditFlag.TO_BE_EDITTED
				Case V42.EEditFlag.VERIFY
					Return V34.EEditFlag.VERIFY
				Case V42.EEditFlag.VERIFY_FAILED
					Return V34.EEditFlag.VERIFY_FAILED
			End Select
		End Function

	End Class
End Namespace
