Namespace V74toV512s.Common
	Public Class CCommon

		''' <summary>
		''' Maps each edit flag to the member of the same name. A value not listed falls through the
		''' Select Case and returns the enum's default value instead of raising an error.
		''' </summary>
		Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Added
					Return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Added
				Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Default
					Return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Default
				Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
					Return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Edited
					Return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Edited
				Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EditDeleted
					Return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.EditDeleted
				Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Removing
					Return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Removing
				Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.WaitAdding
					Return bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.WaitAdding
			End Select
		End Function

	End Class

End Namespace
