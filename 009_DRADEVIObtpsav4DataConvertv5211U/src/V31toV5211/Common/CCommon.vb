' Shared helpers used by the v3.1 to v5211 converters. GetEditFlag maps the edit-state enum member
' by member, and ChengeBoolean turns v3.1 string flags into Booleans.
Imports DRADEVIO.bt.psa.v4
Namespace V31tov5211.Common
	Public Class CCommon

		''' <summary>
		''' Convert EditFlag  from v31 to v5211
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag

			' Matching by member name keeps the mapping correct even if the two enums use
			' different underlying numbers.
			Select Case objEditFlag
				Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
					Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
				Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
					Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
				Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
					Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
					Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
				Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
					Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
					Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
				Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

				Case Else
					' Any unlisted value yields the default value of the v5211 enum type, which is
					' what New gives for an enum.
					Return New v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag
			End Select
		End Function

		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

			' In VB, Nothing compares equal to "", so both an empty string and Nothing give False.
			If strParam = "" Then Return False
			' CBool accepts "True" or "False" in any case, and numeric text, where zero is False
			' and any other number is True. For example, "0" gives False and "1" gives True. Any
			' other text throws InvalidCastException.
			Return CBool(strParam)

		End Function

	End Class
End Namespace
