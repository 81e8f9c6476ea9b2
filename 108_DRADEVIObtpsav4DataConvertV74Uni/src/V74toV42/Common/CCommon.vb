Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V74toV42.Common
	Public Class CCommon

		''' <summary>
		''' Maps each edit flag to the older enum member of the same name, not by numeric value. A
		''' value not listed leaves NewEditFlag at its default, so the enum's zero value is
		''' returned.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV42.Device.Common.CEnumDefine.EEditFlag
			Dim NewEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag

			Select Case objEditFlag
				Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Add
					NewEditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Add
				Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Delete
					NewEditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Delete
				Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Edit
					NewEditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Edit
				Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Immediate
					NewEditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Immediate
				Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.ImmediateCanEdit
					NewEditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.ImmediateCanEdit
				Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.ImmediateCanDelete
					NewEditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.ImmediateCanDelete
				Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.ImmediateCanEditDelete
					NewEditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.ImmediateCanEditDelete
			End Select

			Return NewEditFlag
		End Function
	End Class
End Namespace
