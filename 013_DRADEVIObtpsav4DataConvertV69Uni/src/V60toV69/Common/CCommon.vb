' Maps the V60 edit-state enum onto the V69 enum by member name.
Namespace V60toV69.Common
	Public Class CCommon
		''' <summary>
		''' 編集フラグを取得するメソッド
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV60.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag

			' Each of the seven listed V60 values returns the V69 member of the same name, so the
			' mapping does not depend on the enums' numeric values. A value that matches no Case
			' reaches End Function without a Return and yields the V69 enum's default zero value.
			Select Case objEditFlag
				Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
				    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
				    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
				    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
				    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnError
				    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

		End Function

	End Class
End Namespace
