' Maps a V512s edit-state flag to the V70 edit-state flag of the same name, with one case per
' member.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine

Namespace V512stoV70.Common

' Generic Used by all


Public Class CCommon

	Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
		Dim resultFlag As DataObjectV70.Device.Common.CEnumDefine.EEditFlag

		Select Case objEditFlag
			Case objEditFlag.Modified
				resultFlag = EEditFlag.Modified
			Case objEditFlag.Appended
				resultFlag = EEditFlag.Appended
			Case objEditFlag.Deleted
				resultFlag = EEditFlag.Deleted
			Case objEditFlag.Registered
				resultFlag = EEditFlag.Registered
			Case objEditFlag.NotRegistered
				resultFlag = EEditFlag.NotRegistered
			Case objEditFlag.OnError
				resultFlag = EEditFlag.OnError
			Case objEditFlag.OnErrorDuplicate
				resultFlag = EEditFlag.OnErrorDuplicate
		End Select

		' A value that matches none of the seven cases returns resultFlag's default, which is the
		' enum's zero value.
		Return resultFlag

	End Function

End Class
End Namespace
