' Translates values from the older data object model into the newer one. It maps edit-flag enum
' members one to one and turns text flags into Booleans. The conversion classes call both helpers
' for each edit flag and each string-typed switch they carry over.
Imports bt64To32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports btV53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V32toV53.Common

	' ************************************************************************************************
	''' <summary>
	''' 共通クラス
	''' </summary>
	''' ************************************************************************************************
	Public Class CCommon

		' ************************************************************************************************
		''' <summary>
		'''   編集フラグチェンジ処理
		''' </summary>
		''' <param name="objEditFlag">編集フラグ</param>
		''' <returns>編集フラグ</returns>
		''' <remarks>
		''' </remarks>
		''' ************************************************************************************************
		Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As bt64To32.Device.Common.CEnumDefine.EEditFlag) As btV53.Device.Common.CEnumDefine.EEditFlag

			' Each source member maps to the destination member of the same name. A value not
			' listed falls through the Select, and the function then returns the destination
			' enum's default (zero) value, because no Return runs.
			Select Case objEditFlag
			    Case bt64To32.Device.Common.CEnumDefine.EEditFlag.Modified
			        Return btV53.Device.Common.CEnumDefine.EEditFlag.Modified
			    Case bt64To32.Device.Common.CEnumDefine.EEditFlag.Appended
			        Return btV53.Device.Common.CEnumDefine.EEditFlag.Appended
			    Case bt64To32.Device.Common.CEnumDefine.EEditFlag.Deleted
			        Return btV53.Device.Common.CEnumDefine.EEditFlag.Deleted
			    Case bt64To32.Device.Common.CEnumDefine.EEditFlag.Registered
			        Return btV53.Device.Common.CEnumDefine.EEditFlag.Registered
			    Case bt64To32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			        Return btV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			    Case bt64To32.Device.Common.CEnumDefine.EEditFlag.OnError
			        Return btV53.Device.Common.CEnumDefine.EEditFlag.OnError
			    Case bt64To32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			        Return btV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

		End Function

		' ************************************************************************************************
		''' <summary>
		''' 文字列をブーリアンにチェンジ
		''' </summary>
		''' <param name="strParam">文字列</param>
		''' <returns>フラグ</returns>
		''' <remarks>
		''' </remarks>
		''' ************************************************************************************************
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

			' Sets the implicit return value, so every path has a result even before the explicit
			' Returns.
			ChengeBoolean = False

			' In Visual Basic, Nothing compares equal to "", so both an empty and a null string
			' give False instead of reaching CBool.
			If strParam = "" Then
				Return False
			End If

			' CBool accepts "True" or "False" in any case, and numeric text, where nonzero gives
			' True. Any other text throws InvalidCastException to the caller.
			Return CBool(strParam)

		End Function

	End Class

End Namespace
