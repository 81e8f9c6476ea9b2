Namespace V67toV421.Common
	Public Class CCommon
		''' <summary>
		''' EditFlagの状態コードを取得する。
		''' </summary>
		''' <param name="objEditFlag">編集結果フラグ</param>
		''' <returns>状態コード</returns>
		''' <remarks></remarks>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DataObjectV421.Device.Common.CEnumDefine.EEditFlag
			' Maps each V67 edit flag to the V421 member of the same name. A value not listed in
			' the cases leaves eReturn unassigned, so the enum's zero value is returned rather
			' than an error.
			Dim eReturn As DataObjectV421.Device.Common.CEnumDefine.EEditFlag

			Select Case objEditFlag
				Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
				    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
				    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
				    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
				    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
				    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

			Return eReturn
		End Function
	End Class

End Namespace
