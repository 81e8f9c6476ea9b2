' Maps v7.2 edit flags and print function-limit strings to their v5.0 counterparts.
Imports Con = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV50.Common

Namespace V72toV50.Common
	Public Class CCommon

		''' <summary>
		''' Appended maps to 1, Registered to 0 and Deleted to 2; any other flag leaves objRet
		''' unassigned, so its default of 0 is returned.
		''' </summary>
		Public Shared Function GetEditFlag(objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
			Dim objRet As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
					objRet = 1
				Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
					objRet = 0
				Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
					objRet = 2
				Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
					objRet = 3
				Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
					objRet = 4
				Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
					objRet = 5
				Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
					objRet = 6
			End Select
			Return objRet
		End Function

		''' <summary>
		''' Only an exact "Off" stays "Off". Any other value, including Nothing, becomes "All" when
		''' BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise. For example, "On" with
		''' the option False gives "BlackOnly".
		''' </summary>
		Public Shared Function ConvertFunctionLimitV72toV50forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
			Dim str As String
			If "Off".Equals(source) Then
				str = "Off"
			ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
				str = "All"
			Else
				str = "BlackOnly"
			End If
			Return str
		End Function

	End Class

End Namespace
