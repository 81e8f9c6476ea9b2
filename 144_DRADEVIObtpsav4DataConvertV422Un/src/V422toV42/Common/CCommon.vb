Imports DataObjectV42D = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DataObjectV422D = DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V422toV42.Common
	Public Class CCommon
		''' <summary>
		''' Maps each V422 edit flag to the V42 flag of the same name. A value with no case here
		''' falls through to End Function and returns the enum's zero value, so a flag added to V422
		''' needs its own case.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV422D.Device.Common.CEnumDefine.EEditFlag) As DataObjectV42D.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case DataObjectV422D.Device.Common.CEnumDefine.EEditFlag.None
					Return DataObjectV42D.Device.Common.CEnumDefine.EEditFlag.None
				Case DataObjectV422D.Device.Common.CEnumDefine.EEditFlag.Edited
					Return DataObjectV42D.Device.Common.CEnumDefine.EEditFlag.Edited
				Case DataObjectV422D.Device.Common.CEnumDefine.EEditFlag.Unchanged
					Return DataObjectV42D.Device.Common.CEnumDefine.EEditFlag.Unchanged
				Case DataObjectV422D.Device.Common.CEnumDefine.EEditFlag.Add
					Return DataObjectV42D.Device.Common.CEnumDefine.EEditFlag.Add
				Case DataObjectV422D.Device.Common.CEnumDefine.EEditFlag.Change
					Return DataObjectV42D.Device.Common.CEnumDefine.EEditFlag.Change
				Case DataObjectV422D.Device.Common.CEnumDefine.EEditFlag.Delete
					Return DataObjectV42D.Device.Common.CEnumDefine.EEditFlag.Delete
				Case DataObjectV422D.Device.Common.CEnumDefine.EEditFlag.All
					Return DataObjectV42D.Device.Common.CEnumDefine.EEditFlag.All
			End Select
		End Function
	End Class

End Namespace
