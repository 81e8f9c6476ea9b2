Namespace V60toV69.Common
	Public Class CCommon
		''' <summary>
		''' 編集フラグを取得するメソッド
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV60.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag

			' Maps each V60 edit flag to the V69 flag of the same name. A value not listed falls
			' out of the Select, and the function then returns the enum's zero value.
			Select Case objEditFlag
				Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Edit
					Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Edit
				Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Add
					Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Add
				Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.ColorPrintSendChange
					Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.ColorPrintSendChange
				Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.EditAuthUserChange
					Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.EditAuthUserChange
				Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.AuthUserChange
					Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.AuthUserChange
				Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.InitColorPrintSendChange
					Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.InitColorPrintSendChange
				Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.NoneChange
					Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NoneChange
			End Select

		End Function

	End Class
End Namespace
