Namespace V42toV67.Common
	Public Class CCommon

		''' <summary>
		''' EditFlagを取得します。
		''' </summary>
		''' <param name="objEditFlag"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV67.Device.Common.CEnumDefine.EEditFlag
			' Values are matched member by member by name, so the two enum types need not share
			' numeric values. Adding a member to the V42 enum means adding a Case here.
			Select Case objEditFlag
				Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Add
					Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Add
				Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Clear
					Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Clear
				Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Change
					Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Change
				Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Clearall
					Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Clearall
				Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.ModelErr
					Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.ModelErr
				Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.VersionErr
					Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.VersionErr
				Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotSupportedErr
					Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotSupportedErr
			End Select
		End Function

	End Class
End Namespace
