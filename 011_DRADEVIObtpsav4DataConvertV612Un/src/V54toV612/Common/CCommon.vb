Namespace V54toV612.Common
	Public Class CCommon
		''' <summary>
		''' Values are mapped by member name, so the numeric values of the two enums need not match.
		''' A value with no Case falls through and returns the V612 enum's zero value without an
		''' error, so any new member needs its own Case.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag
			Select Case (objEditFlag)
				Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.eDeleteWrite
					Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.eDeleteWrite
				Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.eNothing
					Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.eNothing
				Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.eAdd
					Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.eAdd
				Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.eChange
					Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.eChange
				Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.eGarbage
					Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.eGarbage
				Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.eDelete
					Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.eDelete
				Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.eWrite
					Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.eWrite
			End Select
		End Function

	End Class
End Namespace
