Namespace V345toV34.Common
	Public Class CCommon
		''' <summary>
		''' Unity V3.45　編集フラグからUnity V3.4へ変換
		''' </summary>
		''' <param name="objEditFlag">Unity V3.45　編集フラグ</param>
		''' <returns>Unity V3.4　編集フラグ</returns>
		''' <remarks></remarks>
		''' <history>	2013/02/xx	Create
		''' </history>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag
			' Each flag maps to the member of the same name in the older format, so both enums
			' must keep these members in step.
			Select Case objEditFlag
				Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.DeviceApply
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.DeviceApply
				Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Add
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Add
				Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Change
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Change
				Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Delete
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Delete
				Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.None
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.None
				Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Normal
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Normal
				Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.RowAdd
					Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.RowAdd
			End Select
		End Function

		''' <summary>
		''' 真偽変換
		''' </summary>
		''' <param name="strParam">文字列ブール値（文字列）</param>
		''' <returns>真偽</returns>
		''' <remarks></remarks>
		''' <history>	2013/02/xx	Create
		''' </history>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			' Nothing also takes this branch, since VB string equality treats Nothing as "". An
			' empty or missing value therefore reads as False.
			If strParam = "" Then
				Return False
			Else
				' CBool accepts "True" or "False" in any case, and numeric text, where "0" is
				' False and other numbers are True. Any other text throws InvalidCastException.
				Return CBool(strParam)
			End If
		End Function
	End Class
End Namespace
