' Shared helpers that map V34 edit-flag values and string flags onto their V69 forms, used by the
' authentication setting converter.
Imports DRADEVIO.bt.psa.v4
Namespace V34toV69.Common
	Public Class CCommon

		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
			' Each of the seven V34 edit flags maps to the V69 member of the same name. Any other
			' value matches no case, so the function ends without a Return and yields the V69
			' enum's default value.
			Select Case (objEditFlag)
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
				    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
				    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
				    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
				    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
				    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' In Visual Basic a Nothing string also compares equal to "", so null and empty input
			' both give False. Other text goes through CBool, which accepts "True" or "False" in
			' any letter case and numeric strings (zero is False, other numbers True), and throws
			' InvalidCastException for anything else.
			If strParam = "" Then
				Return False
			Else
				Return CBool(strParam)
			End If
		End Function
	End Class
End Namespace
