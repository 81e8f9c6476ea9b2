' Shared helpers that turn V34 values into their V55 equivalents. GetEditFlag maps each edit-flag
' member to the V55 member of the same name, and ChengeBoolean turns the string flags used in V34
' into Booleans for V55 fields.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V34toV55.Common
	''' <summary>
	''' 共通 変換クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CCommon

		''' <summary>
		''' EditFlag取得
		''' </summary>
		''' <param name="objEditFlag">編集フラグ(V34)</param>
		''' <returns>編集フラグ(V55)</returns>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV55.Device.Common.CEnumDefine.EEditFlag
			' A value outside the seven listed members matches no Case, so the function ends
			' without a Return and yields the V55 enum's default (zero) value.
			Select Case objEditFlag
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
				    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
				    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
				    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
				    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
				    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function

		''' <summary>
		''' 文字列を V55用文字列に変換
		''' </summary>
		''' <param name="strParam">変換したい文字列</param>
		''' <returns>true / false</returns>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' In VB string comparison Nothing equals an empty string, so both an empty string and
			' Nothing give False.
			If strParam = "" Then
				Return False
			End If
			' CType accepts "True" or "False" in any letter case, and numeric strings, so "0"
			' gives False and "1" gives True; any other text throws an InvalidCastException.
			Return CType(strParam, Boolean)
		End Function
	End Class
End Namespace
