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
			' Maps each old edit state to the new one of the same name. A value outside these
			' seven falls through, and the function returns the enum's zero value.
			Select Case objEditFlag
				Case V322.Device.Common.CEnumDefine.EEditFlag.NoChange
					Return V72.Device.Common.CEnumDefine.EEditFlag.NoChange
				Case V322.Device.Common.CEnumDefine.EEditFlag.Add
					Return V72.Device.Common.CEnumDefine.EEditFlag.Add
				Case V322.Device.Common.CEnumDefine.EEditFlag.Edit
					Return V72.Device.Common.CEnumDefine.EEditFlag.Edit
				Case V322.Device.Common.CEnumDefine.EEditFlag.Delete
					Return V72.Device.Common.CEnumDefine.EEditFlag.Delete
				Case V322.Device.Common.CEnumDefine.EEditFlag.NA
					Return V72.Device.Common.CEnumDefine.EEditFlag.NA
				Case V322.Device.Common.CEnumDefine.EEditFlag.Invalid
					Return V72.Device.Common.CEnumDefine.EEditFlag.Invalid
				Case V322.Device.Common.CEnumDefine.EEditFlag.Busy
					Return V72.Device.Common.CEnumDefine.EEditFlag.Busy
			End Select
		End Function

		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

			' Nothing compares equal to "" in VB, so both give False. Any other text must read as
			' a Boolean or a number, or CBool throws.
			If strParam = "" Then
				Return False
			Else
				Return CBool(strParam)
			End If

		End Function

	End Class

End Namespace
