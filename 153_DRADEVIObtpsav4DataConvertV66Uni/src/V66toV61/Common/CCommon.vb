' Shared helpers for the V66 to V61 conversion. One maps edit flags between the two enums by
' member name. The other reduces a print function-limit value to a V61 string based on the
' application options.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V66toV61.Common

	''' <summary>
	''' V66ドラコン変換共通処理クラス
	''' </summary>
	Public Class CCommon

		''' <summary>　編集カーソル情報取得</summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlag) As DataObjectV61.Device.Common.CEnumDefine.EEditFlag
			' Each listed V66 flag maps to the V61 member of the same name.
			Select Case objEditFlag
				Case EEditFlag.Modified
				    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
				Case EEditFlag.Appended
				    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
				Case EEditFlag.Deleted
				    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case EEditFlag.Registered
				    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
				Case EEditFlag.NotRegistered
				    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case EEditFlag.OnError
				    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnError
				Case EEditFlag.OnErrorDuplicate
				    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				Case Else
			End Select
		End Function

		Public Shared Function ConvertFunctionLimitV66toV61forPrint(source As String, oAppOption As CAppOption) As String
			' Example: source "Off" gives "Off"; any other value gives "All" when
			' BulkFunctionConvertTrueIsColor is True, else "BlackOnly". The check is an exact,
			' case-sensitive match.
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
