' Small shared helpers for the V2.3-to-V6.1 conversion. One maps a V2.3 address edit-flag enum
' value to the V6.1 enum, and the other reads a string as a Boolean, with an empty string read as
' False. Both are stateless and can be called independently.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine

Namespace V23toV61.Common
	''' --------------------------------------------------------------------------------
	''' <summary>
	''' V2.x⇒V6.xデータ変換処理で使用するユーティリティの集合体
	''' </summary>
	''' <remarks>新規作成 CCommon.vb</remarks>
	''' --------------------------------------------------------------------------------
    Public Class CCommon

		''' -----------------------------------------------------------------------------
		''' <summary>
		''' アドレスVer2.3で使用している編集方法の列挙体を
		''' Ver6.1で使用している編集方法列挙体へ変換します。
		''' </summary>
		''' <param name="objEditFlag">変換元列挙体</param>
		''' <returns>変換結果</returns>
		''' -----------------------------------------------------------------------------
		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
			' Each V2.3 flag maps to the V6.1 flag of the same name: Appended, Deleted and
			' Registered. Only the first Case matching a value runs. A value matching no Case
			' leaves the Select, and the function then returns the default EEditFlag value, the
			' enum's zero value.
			Select Case objEditFlag
				Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
					Return EEditFlag.Appended
				Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
					Return EEditFlag.Deleted
				Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
					Return EEditFlag.Registered
				Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
					Return EEditFlag.Appended
				Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
					Return EEditFlag.Registered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
					Return EEditFlag.Registered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return EEditFlag.Registered
			End Select
		End Function

		''' -----------------------------------------------------------------------------
		''' <summary>
		''' 文字列をBoolean値へ変換します。
		''' </summary>
		''' <param name="strParam">変換元文字列</param>
		''' <returns>変換結果</returns>
		''' -----------------------------------------------------------------------------
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

			' In Visual Basic, = compares Nothing equal to "", so both Nothing and the empty
			' string return False here without reaching the cast.
			If strParam = "" Then
				Return False
			End If

			' CType accepts "True" and "False" in any letter case, and numeric text such as "0",
			' which gives False, or "1", which gives True. Any other text throws
			' InvalidCastException.
			Return CType(strParam, Boolean)
		End Function

	End Class
End Namespace
