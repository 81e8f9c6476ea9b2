' Holds small shared helpers that map V23 edit flags to V34 edit flags and read a string setting
' as a Boolean.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV34.Common

	''' <summary>
	''' CCommon
	''' </summary>
	Public Class CCommon

		''' <summary>
		''' EditFlagを変換します。
		''' </summary>
		''' <param name="objEditFlag">変換元の値</param>
		''' <returns>変換結果の値</returns>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag

			' Each V23 edit flag maps by name to the V34 flag with the same name. A value that
			' matches no Case leaves the function without a Return, so it yields the V34 enum's
			' default zero value.
			Select Case objEditFlag
				Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
			End Select

		End Function

		''' <summary>
		''' 文字列をBoolean型に変換する(空文字はFalse)
		''' </summary>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB, comparing Nothing with an empty string using = gives True, so a null string
            ' also returns False.
            If strParam = "" Then
                Return False
			Else
				' CType uses VB string conversion here: "True" or "False" in any letter case, or a
				' numeric string where nonzero means True. Any other text throws
				' InvalidCastException.
				Return CType(strParam, Boolean)
			End If
		End Function
	End Class

End Namespace
