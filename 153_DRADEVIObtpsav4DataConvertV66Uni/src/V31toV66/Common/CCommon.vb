' Holds shared helpers for the V31-to-V66 converters. One maps the edit-state enum between the two
' versions value by value. The other turns V31 string flags into Booleans. Both are shared
' functions that keep no state.
Option Strict On

Namespace V31toV66.Common
	Public Class CCommon
		''' <summary>
		''' DataObjectV31.Device.Common.CEnumDefine.EEditFlag → DataObjectV66.Device.Common.CEnumDefine.EEditFlag 
		''' </summary>
		''' <param name="objEditFlag">変換前の値</param>
		''' <returns>変換後の値</returns>
		Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag
			' Each V31 member maps to the V66 member with the same name, so the mapping holds even
			' if the two enums number their members differently.
			Select Case objEditFlag

				Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
				    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
				Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
				    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
				Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
				    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
				    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
				Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
				    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
				Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function

		''' <summary>
		''' 文字列⇔Boolean変換処理
		''' 「""」で初期化されている場合、
		''' Boolean型に変換を行うと
		''' System.InvalidCastException
		''' が発生するためここで制御を行う
		''' </summary>
		''' <param name="strParam">判定したい文字列</param>
		''' <returns>
		'''     <para>True : strParam != ""</para>
		'''     <para>False : strParam = ""</para>
		''' </returns>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' In Visual Basic, comparing Nothing with "" by = gives True, so a missing string also
			' returns False. Other text goes through CBool: "True" or "1" gives True, "False" or
			' "0" gives False, and text such as "abc" still throws InvalidCastException.
			If strParam = "" Then
				Return False
			Else
				Return CBool(strParam)
			End If
		End Function

	End Class
End Namespace
