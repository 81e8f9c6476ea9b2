' Maps the V422 edit-flag enum onto the V42 enum member of the same name.
Imports DataObjectV42D = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DataObjectV422D = DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V422toV42.Common
	Public Class CCommon
		''' <summary>
		''' Each of the seven listed V422 members returns its same-named V42 member. Any other value
		''' falls out of the Select, and the function then returns the default value of the V42 enum
		''' type, which is numeric zero.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV422D.Device.Common.CEnumDefine.EEditFlag) As DataObjectV42D.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case DataObjectV422D.Device.Common.CEnumDefine.EEditFlag.Modified
					Return DataObjectV42D.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV422D.Device.Common.CEnumDefine.EEditFlag.Appended
					Return DataObjectV42D.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DataObjectV422D.Device.Common.CEnumDefine.EEditFlag.Deleted
					Return DataObjectV42D.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DataObjectV422D.Device.Common.CEnumDefine.EEditFlag.Registered
					Return DataObjectV42D.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV422D.Device.Common.CEnumDefine.EEditFlag.NotRegistered
					Return DataObjectV42D.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DataObjectV422D.Device.Common.CEnumDefine.EEditFlag.OnError
					Return DataObjectV42D.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DataObjectV422D.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					Return DataObjectV42D.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function
	End Class

End Namespace
