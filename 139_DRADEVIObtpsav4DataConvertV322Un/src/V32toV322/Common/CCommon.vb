Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine

Namespace V32toV322.Common
Public Class CCommon

	''' <summary>
	''' Maps each older edit flag to the newer member of the same name. A value matching no case
	''' returns the newer enum's zero value.
	''' </summary>
	Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag
		Dim eEdit As v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag
		Select Case CInt(objEditFlag)
			Case EEditFlag.New_add
				eEdit = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.New_add
			Case EEditFlag.Non_e
				eEdit = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Non_e
			Case EEditFlag.Editing
				eEdit = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Editing
			Case EEditFlag.Update
				eEdit = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Update
			Case EEditFlag.Delete
				eEdit = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Delete
			Case EEditFlag.Link
				eEdit = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Link
			Case EEditFlag.Dis_connect
				eEdit = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Dis_connect
		End Select
		Return eEdit

	End Function

	''' <summary>
	''' Nothing also equals "" in a Visual Basic string comparison, so it returns False too. Other
	''' text follows CBool: "True"/"False" in any case, or a number where nonzero is True. Anything
	''' else throws InvalidCastException.
	''' </summary>
	Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
		If strParam = "" Then
			Return False
		Else
			Return CBool(strParam)
		End If
	End Function

End Class
End Namespace
