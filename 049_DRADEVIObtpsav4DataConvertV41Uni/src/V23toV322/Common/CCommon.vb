' Shared helpers for V23-to-V322 conversion: one maps an edit flag between the two enum types, and
' one turns text into a Boolean, with empty text treated as False.
Namespace V23toV322.Common
	Public Class CCommon

		''' <summary>
		''' Maps by member name, not numeric value, so it still works if the two enums number their
		''' members differently.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag
			' A V23 value not among these seven cases falls through the Select without a Return,
			' and the function yields the V322 enum's default (zero) value.
			Select Case objEditFlag
				Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
					Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
					Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
					Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
					Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
					Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
					Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					Return DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function

		' Convert string to boolean
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' VB string equality treats Nothing as equal to "", so both return False here instead
			' of reaching CBool, which throws on empty text.
			If strParam = "" Then
				Return False
			Else
				' CBool accepts "True" or "False" in any case, and numeric text such as "0"
				' (False) or "5" (True). Other text, such as "yes", throws InvalidCastException.
				Return CBool(strParam)
			End If
		End Function
	End Class
End Namespace
