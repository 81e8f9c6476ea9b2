' Maps a V69 edit-flag enum value to the V421 member of the same name through an explicit Select
' Case, so the two enums need not share numeric values.
Namespace V69toV421.Common
	Public Class CCommon
		''' <summary>
		''' EditFlagの状態コードを取得する。
		''' </summary>
		''' <param name="objEditFlag">編集結果フラグ</param>
		''' <returns>状態コード</returns>
		''' <remarks></remarks>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV69.Device.Common.CEnumDefine.EEditFlag) As DataObjectV421.Device.Common.CEnumDefine.EEditFlag
			Dim eReturn As DataObjectV421.Device.Common.CEnumDefine.EEditFlag

			' Registered, Appended, Modified and Deleted are mapped; any other source value leaves
			' eReturn at the default of its enum type, the member whose underlying value is zero,
			' if there is one.
			Select Case objEditFlag
				Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
					eReturn = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
					eReturn = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
					eReturn = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
					eReturn = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
					eReturn = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
					eReturn = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
					eReturn = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
			End Select

			Return eReturn
		End Function
	End Class

End Namespace
