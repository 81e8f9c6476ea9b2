Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V66toV61.Common

	''' <summary>
	''' V66ドラコン変換共通処理クラス
	''' </summary>
	Public Class CCommon

		''' <summary>　編集カーソル情報取得</summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlag) As DataObjectV61.Device.Common.CEnumDefine.EEditFlag
			' Each flag maps to the V61 flag of the same name. Any other value reaches Case Else,
			' and the function then returns the V61 enum's default value of zero.
			Select Case objEditFlag
				Case EEditFlag.Item_Enable_Only
					Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Item_Enable_Only
				Case EEditFlag.Item_None
					Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Item_None
				Case EEditFlag.Item_ONOFF
					Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Item_ONOFF
				Case EEditFlag.Item_value
					Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Item_value
				Case EEditFlag.User_Enable_Only
					Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.User_Enable_Only
				Case EEditFlag.User_None
					Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.User_None
				Case EEditFlag.User_ONOFF
					Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.User_ONOFF
				Case Else
			End Select
		End Function

		''' <summary>
		''' Exactly "Off" stays "Off". Any other value, Nothing included, becomes "All" when
		''' BulkFunctionConvertTrueIsColor is True, else "BlackOnly".
		''' </summary>
		Public Shared Function ConvertFunctionLimitV66toV61forPrint(source As String, oAppOption As CAppOption) As String
			If "Off".Equals(source) = True Then
				Return "Off"
			End If

			If oAppOption.BulkFunctionConvertTrueIsColor = True Then
				Return "All"
			Else
				Return "BlackOnly"
			End If
		End Function

	End Class

End Namespace
