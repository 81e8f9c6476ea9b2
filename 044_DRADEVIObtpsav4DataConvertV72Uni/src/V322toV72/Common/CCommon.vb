' Shared helpers for the V322-to-V72 converters: one maps an edit-state enum value to its V72
' counterpart by name, and the other turns the older string flags into Booleans.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V322toV72.Common

	''' <summary>
	''' 共通（変換関数格納クラス）
	''' </summary>
	''' <remarks></remarks>
	Public Class CCommon

		''' <summary>
		''' 編集状態取得
		''' </summary>
		''' <param name="objEditFlag">編集フラグ</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As V322.Device.Common.CEnumDefine.EEditFlag) As V72.Device.Common.CEnumDefine.EEditFlag
			' Each V322 member maps to the V72 member with the same name, so the numeric values
			' may differ between versions. A value not listed falls out of the Select and returns
			' the zero value of the V72 enum.
			Select Case objEditFlag
			    Case V322.Device.Common.CEnumDefine.EEditFlag.Modified
			        Return V72.Device.Common.CEnumDefine.EEditFlag.Modified
			    Case V322.Device.Common.CEnumDefine.EEditFlag.Appended
			        Return V72.Device.Common.CEnumDefine.EEditFlag.Appended
			    Case V322.Device.Common.CEnumDefine.EEditFlag.Deleted
			        Return V72.Device.Common.CEnumDefine.EEditFlag.Deleted
			    Case V322.Device.Common.CEnumDefine.EEditFlag.Registered
			        Return V72.Device.Common.CEnumDefine.EEditFlag.Registered
			    Case V322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			        Return V72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			    Case V322.Device.Common.CEnumDefine.EEditFlag.OnError
			        Return V72.Device.Common.CEnumDefine.EEditFlag.OnError
			    Case V322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			        Return V72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function

		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

			' In VB, Nothing compares equal to "", so both give False. Other text goes to CBool,
			' which accepts "True" or "False" in any case, or numeric text (for example "0" gives
			' False and "1" gives True), and throws InvalidCastException for anything else.
			If strParam = "" Then
				Return False
			Else
				Return CBool(strParam)
			End If

		End Function

	End Class

End Namespace
