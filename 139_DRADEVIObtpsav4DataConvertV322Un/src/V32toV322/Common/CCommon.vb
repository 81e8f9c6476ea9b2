' Maps the v3.2 edit-state enum to the v3.22 one by member name, and turns a string flag into a
' Boolean.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine

Namespace V32toV322.Common
Public Class CCommon

	Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag
		Dim eEdit As v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag
		' Each case matches the integer value against the imported v3.2 member names. A value
		' outside the seven listed leaves eEdit at the enum's default of 0.
		Select Case CInt(objEditFlag)
			Case EEditFlag.Appended
				eEdit = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
			Case EEditFlag.Registered
				eEdit = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
			Case EEditFlag.NotRegistered
				eEdit = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			Case EEditFlag.Modified
				eEdit = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
			Case EEditFlag.Deleted
				eEdit = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
			Case EEditFlag.OnError
				eEdit = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
			Case EEditFlag.OnErrorDuplicate
				eEdit = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
		End Select
		Return eEdit

	End Function

	''' <summary>
	''' Both an empty string and Nothing compare equal to "" here, so both return False. Other text
	''' goes through CBool: "True" gives True, "0" gives False, "5" gives True, and unparsable text
	''' throws InvalidCastException.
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
