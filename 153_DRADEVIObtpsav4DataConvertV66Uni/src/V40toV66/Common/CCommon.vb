' Shared helpers for the V40-to-V66 converters. They map the edit-state enum and turn V40 string
' flags into Booleans.
Namespace V40toV66.Common
	Public Class CCommon

		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
			' Maps each V40 edit flag to the V66 member of the same name. Any other value falls
			' through the Select, and the function returns the enum's default zero value.
			Select Case objEditFlag

				Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
				    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
				    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
				    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
				    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
				    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

		End Function

		''' <summary>
		''' If string empty false
		''' (True/False > True/False)
		''' </summary>
		''' <param name="strParam"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

			' In VB, Nothing compares equal to "", so both Nothing and empty give False. Otherwise
			' CBool accepts True/False in any case or a number, e.g. "0" gives False and "1" gives
			' True. Other text throws InvalidCastException.
			If strParam = "" Then
				Return False
			End If
			Return CBool(strParam)
		End Function

	End Class
End Namespace
