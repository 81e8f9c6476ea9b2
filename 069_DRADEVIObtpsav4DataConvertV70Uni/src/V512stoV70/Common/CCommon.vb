Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine

Namespace V512stoV70.Common

' Generic Used by all


Public Class CCommon

	Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
		Dim resultFlag As DataObjectV70.Device.Common.CEnumDefine.EEditFlag

		' Values map by name, not by number, so renumbering either enum keeps the mapping. An
		' unlisted value returns the V70 enum's zero value.
		Select Case objEditFlag
			Case objEditFlag.Add      '=1
				resultFlag = EEditFlag.Add
			Case objEditFlag.Delete       '=0
				resultFlag = EEditFlag.Delete
			Case objEditFlag.None '= 2
				resultFlag = EEditFlag.None
			Case objEditFlag.Update      '=3
				resultFlag = EEditFlag.Update
			Case objEditFlag.DeleteAdd      '=4
				resultFlag = EEditFlag.DeleteAdd
			Case objEditFlag.UpdateAdd      '=5
				resultFlag = EEditFlag.UpdateAdd
			Case objEditFlag.AddDefault      '=6
				resultFlag = EEditFlag.AddDefault
		End Select

		Return resultFlag

	End Function

End Class
End Namespace
