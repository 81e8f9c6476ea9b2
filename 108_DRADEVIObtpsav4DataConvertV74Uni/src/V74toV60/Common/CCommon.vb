' Shared helpers that map V74 values onto V60 equivalents. An edit flag is mapped member by member
' between the two enum types. A printing function-limit string is reduced to "Off", "All" or
' "BlackOnly", depending on the source text and an application option.
Imports DestV60 = DRADEVIO.bt.psa.v4.DataObjectV60
Imports SourceV74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V74toV60.Common
	Public Class CCommon
		''' <summary>DB保持用操作フラグ</summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As SourceV74.Device.Common.CEnumDefine.EEditFlag) As DestV60.Device.Common.CEnumDefine.EEditFlag
			' Nothing for an enum is its zero value, so a source flag that matches none of the
			' cases below returns whichever V60 member has value 0.
			Dim retEditFlag As DestV60.Device.Common.CEnumDefine.EEditFlag = Nothing
			Select Case objEditFlag
			    Case SourceV74.Device.Common.CEnumDefine.EEditFlag.Modified
			        Return DestV60.Device.Common.CEnumDefine.EEditFlag.Modified
			    Case SourceV74.Device.Common.CEnumDefine.EEditFlag.Appended
			        Return DestV60.Device.Common.CEnumDefine.EEditFlag.Appended
			    Case SourceV74.Device.Common.CEnumDefine.EEditFlag.Deleted
			        Return DestV60.Device.Common.CEnumDefine.EEditFlag.Deleted
			    Case SourceV74.Device.Common.CEnumDefine.EEditFlag.Registered
			        Return DestV60.Device.Common.CEnumDefine.EEditFlag.Registered
			    Case SourceV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			        Return DestV60.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			    Case SourceV74.Device.Common.CEnumDefine.EEditFlag.OnError
			        Return DestV60.Device.Common.CEnumDefine.EEditFlag.OnError
			    Case SourceV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			        Return DestV60.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
			Return retEditFlag
		End Function

		''' <summary>機能制限変換：印刷</summary>
		Public Shared Function ConvertFunctionLimitV74toV60forPrint _
		(ByVal source As String _
		, oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
		) As String
			' Only the exact, case-sensitive string "Off" keeps printing off; any other value,
			' including Nothing, counts as enabled.
			If "Off".Equals(source) Then
				Return "Off"
			Else
				' For example, source "On" gives "All" when BulkFunctionConvertTrueIsColor is True
				' and "BlackOnly" when it is False.
				If oAppOption.BulkFunctionConvertTrueIsColor Then
					Return "All"
				Else
					Return "BlackOnly"
				End If
			End If
		End Function
	End Class
End Namespace
