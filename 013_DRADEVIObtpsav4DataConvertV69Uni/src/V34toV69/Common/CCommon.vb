Imports DRADEVIO.bt.psa.v4
Namespace V34toV69.Common
	Public Class CCommon

		''' <summary>
		''' Maps each V34 flag to the V69 flag of the same name. A value not listed falls out of the
		''' Select, and the function then returns the enum's zero value.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
			Select Case (objEditFlag)
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.DELETE
					Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.DELETE
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.INSERT
					Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.INSERT
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NOCHANGE
					Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NOCHANGE
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.UPDATE
					Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.UPDATE
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OtherDevice_INSERT
					Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OtherDevice_INSERT
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OtherDevice_UPDATE
					Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OtherDevice_UPDATE
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OtherDevice_NOCHANGE
					Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OtherDevice_NOCHANGE
			End Select
		End Function
		''' <summary>
		''' Nothing compares equal to "" in VB, so Nothing also gives False. Other text goes to
		''' CBool: "True" or "0" parse, while text such as "yes" throws InvalidCastException.
		''' </summary>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			If strParam = "" Then
				Return False
			Else
				Return CBool(strParam)
			End If
		End Function
	End Class
End Namespace
