Namespace V611toV515s.Common

	Public Class CCommon

		''' <summary>
		''' Maps each edit flag to the older flag of the same name. A value not listed falls out of
		''' the Select and returns the return type's default, the enum's zero value.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Enable
					Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Enable
				Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotEdit
					Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.NotEdit
				Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Disable
					Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Disable
				Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.HideDisabledConf
					Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.HideDisabledConf
				Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Hide
					Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Hide
				Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OptionNotEdit
					Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OptionNotEdit
				Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OptionHide
					Return DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OptionHide
            End Select

        End Function
    End Class

End Namespace
