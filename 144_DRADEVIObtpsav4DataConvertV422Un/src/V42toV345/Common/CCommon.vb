Imports Mk = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports Connect = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine

Namespace V42toV345.Common

	Public Class CCommon

		''' <summary>
		''' Maps edit flags member by member, by name, so the V42 and V345 enums need not share
		''' numeric values. A new member needs its own Case.
		''' </summary>
		Shared Function GetEditFlag(ByVal objEditFlag As Connect.EEditFlag) As Mk.EEditFlag
			Select Case objEditFlag
				Case Connect.EEditFlag.Add
					Return Mk.EEditFlag.Add
				Case Connect.EEditFlag.None
					Return Mk.EEditFlag.None
				Case Connect.EEditFlag.Modify
					Return Mk.EEditFlag.Modify
				Case Connect.EEditFlag.Delete
					Return Mk.EEditFlag.Delete
				Case Connect.EEditFlag.Cancel_Add
					Return Mk.EEditFlag.Cancel_Add
				Case Connect.EEditFlag.Cancel_Modify
					Return Mk.EEditFlag.Cancel_Modify
				Case Connect.EEditFlag.Cancel_Delete
					Return Mk.EEditFlag.Cancel_Delete
			End Select
		End Function

	End Class
End Namespace
