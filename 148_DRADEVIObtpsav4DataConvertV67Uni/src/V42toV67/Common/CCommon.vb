' Maps each V42 edit-flag value to the V67 value of the same name, one member at a time rather
' than by a numeric cast. This keeps the mapping correct even if the two enums number their
' members differently.
Namespace V42toV67.Common
	Public Class CCommon

		''' <summary>
		''' EditFlagを取得します。
		''' </summary>
		''' <param name="objEditFlag"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV67.Device.Common.CEnumDefine.EEditFlag
			' A value not listed in the Case arms falls through End Select, and the function then
			' returns the default value of the V67 enum, which is zero.
			Select Case objEditFlag
				Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
				    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
				    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
				    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
				    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
				    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				    Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function

	End Class
End Namespace
