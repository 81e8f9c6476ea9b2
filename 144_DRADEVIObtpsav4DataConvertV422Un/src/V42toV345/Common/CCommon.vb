' Maps V42 edit flags onto V345 edit flags by member name, so the mapping holds even if the two
' enums number their members differently.
Imports Mk = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports Connect = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine

Namespace V42toV345.Common

	Public Class CCommon

		''' <summary>
		''' An input matching none of the seven cases leaves the function without a Return and
		''' yields the enum's default value, zero.
		''' </summary>
		Shared Function GetEditFlag(ByVal objEditFlag As Connect.EEditFlag) As Mk.EEditFlag
			Select Case objEditFlag
				Case Connect.EEditFlag.Modified
					Return Mk.EEditFlag.Modified
				Case Connect.EEditFlag.Appended
					Return Mk.EEditFlag.Appended
				Case Connect.EEditFlag.Deleted
					Return Mk.EEditFlag.Deleted
				Case Connect.EEditFlag.Registered
					Return Mk.EEditFlag.Registered
				Case Connect.EEditFlag.NotRegistered
					Return Mk.EEditFlag.NotRegistered
				Case Connect.EEditFlag.OnError
					Return Mk.EEditFlag.OnError
				Case Connect.EEditFlag.OnErrorDuplicate
					Return Mk.EEditFlag.OnErrorDuplicate
			End Select
		End Function

	End Class
End Namespace
