' Maps the V421 edit-state enum onto the V322 one, pairing members by name rather than by numeric
' value.
Namespace V421toV322.Common
	''' <summary>
	'''   共通情報取得・設定（各機能共通で使用）
	''' </summary>
	Public Class CCommon

		''' <summary>
		'''   変更状態
		''' </summary>
		''' <param name="objEditFlag">DataObjectV421.Device.Common.CEnumDefine.EEditFlag</param>
		''' <returns>DataObjectV322.Device.Common.CEnumDefine.EEditFlag</returns>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
			' This local is never explicitly initialised, so it starts at the enum's zero value.
			Dim EditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag

			' Each of the seven listed members maps to its same-named V322 member. Any other input
			' matches no case, and the zero value set at declaration is returned, whatever V322
			' member that is.
			Select Case objEditFlag
				Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
					EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
					EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
					EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
					EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
					EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
					EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

			Return EditFlag
		End Function
	End Class
End Namespace
