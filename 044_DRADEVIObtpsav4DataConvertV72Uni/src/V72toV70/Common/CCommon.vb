' Holds shared helpers for the V72 to V70 conversion: a one-to-one map of edit-flag enum members,
' and a reduction of a V72 print function-limit string to the V70 print values, driven by an
' application option.
Imports DataObjectV70 = DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V72toV70.Common
	Public Class CCommon

#Region "EditFlagChange"
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV70.Device.Common.CEnumDefine.EEditFlag
			' Each listed V72 member maps to the V70 member of the same name; any other value
			' matches no case, and the function then returns the V70 enum's default value.
			Select Case objEditFlag
			    Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
			        Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
			    Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
			        Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended
			    Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
			        Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted
			    Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
			        Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
			    Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			        Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			    Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
			        Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnError
			    Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			        Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function
#End Region

#Region "Function Limit Convert V72 to V70"

		Public Shared Function ConvertFunctionLimitV72toV70forPrint(ByVal source As String, oAppOption As CAppOption) As String

			' The comparison is exact and case-sensitive, and Nothing is not equal to it, so only
			' "Off" stays "Off"; every other value, for example "BlackOnly", becomes "All" when
			' BulkFunctionConvertTrueIsColor is True and "BlackOnly" otherwise.
			If "Off".Equals(source) Then
				Return "Off"
			Else
				If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
					Return "All"
				Else
					Return "BlackOnly"
				End If
			End If

		End Function


#End Region

	End Class

End Namespace
