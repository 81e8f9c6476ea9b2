' Maps edit-state flags from the V74 enumeration to the V42 one, pairing each of the seven V74
' members with the V42 member of the same name.
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V74toV42.Common
	Public Class CCommon

		''' <summary>
		''' A value outside the seven cases falls through the Select and returns NewEditFlag, which
		''' no path sets, so the result is the V42 enum's default value, numeric zero.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV42.Device.Common.CEnumDefine.EEditFlag
			Dim NewEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag

			Select Case objEditFlag
			    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
			        Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
			    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
			        Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
			    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
			        Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
			    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
			        Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
			    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			        Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
			        Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnError
			    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			        Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

			Return NewEditFlag
		End Function
	End Class
End Namespace
