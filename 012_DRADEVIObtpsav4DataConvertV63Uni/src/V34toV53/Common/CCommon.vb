' Shared helpers for the V34-to-V53 converters: one maps edit-state enum members between the two
' object models by name, and the other turns the text flags of the old model into booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace V34toV53.Common
	Public Class CCommon

		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
			' Each member maps to the member of the same name; a value not listed falls out of the
			' Select with no Return, so the function yields the enum's default zero value.
			Select Case objEditFlag
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function

		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
			Dim IsReturn As Boolean

			' In Visual Basic, Nothing compares equal to "", so both give False; other text goes
			' to CBool, which accepts "True"/"False" or numbers ("0" gives False, "1" True) and
			' throws InvalidCastException on anything else.
			If strParam = "" Then
				IsReturn = False
			Else
				IsReturn = CBool(strParam)
			End If

			Return IsReturn
		End Function

	End Class
End Namespace
