' Holds helpers shared by the V74-to-V62 converters. One translates an edit-state enum member by
' member. The other maps a V74 print function-limit string onto the V62 value set, using an app
' option to choose between colour and black-only.
Imports ObjV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports ObjV62 = DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V74toV62.Common
	Public Class CCommon

		'----------------------------------------------------------------------
		'	機能：VXX(可変)のEditFlagに変換する
		'----------------------------------------------------------------------
		Public Shared Function GetEditFlag(ByVal objEditFlag As ObjV74.Device.Common.CEnumDefine.EEditFlag) As ObjV62.Device.Common.CEnumDefine.EEditFlag
			' Each V74 member maps to the V62 member of the same name. Any other value reaches End
			' Function, which in VB returns the enum's default value.
			Select Case objEditFlag
			    Case ObjV74.Device.Common.CEnumDefine.EEditFlag.Modified
			        Return ObjV62.Device.Common.CEnumDefine.EEditFlag.Modified
			    Case ObjV74.Device.Common.CEnumDefine.EEditFlag.Appended
			        Return ObjV62.Device.Common.CEnumDefine.EEditFlag.Appended
			    Case ObjV74.Device.Common.CEnumDefine.EEditFlag.Deleted
			        Return ObjV62.Device.Common.CEnumDefine.EEditFlag.Deleted
			    Case ObjV74.Device.Common.CEnumDefine.EEditFlag.Registered
			        Return ObjV62.Device.Common.CEnumDefine.EEditFlag.Registered
			    Case ObjV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			        Return ObjV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			    Case ObjV74.Device.Common.CEnumDefine.EEditFlag.OnError
			        Return ObjV62.Device.Common.CEnumDefine.EEditFlag.OnError
			    Case ObjV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			        Return ObjV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function

		Public Shared Function ConvertFunctionLimitV74toV62forPrint(ByVal source As String, ByVal oAppOption As CAppOption) As String
			' The match is case-sensitive, and a Nothing source does not equal "Off". Every other
			' input, for example "On", becomes "All" when BulkFunctionConvertTrueIsColor is True
			' and "BlackOnly" when it is False.
			If "Off".Equals(source) Then
				Return "Off"
			ElseIf oAppOption.BulkFunctionConvertTrueIsColor = True Then
				Return "All"
			Else
				Return "BlackOnly"
			End If
		End Function


	End Class
End Namespace
