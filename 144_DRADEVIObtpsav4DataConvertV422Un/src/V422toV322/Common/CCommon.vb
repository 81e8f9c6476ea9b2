' Translates a V422 edit flag into the V322 edit flag with the same name.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Namespace V422toV322.Common
	Public Class CCommon

		''' <summary>
		''' Each of the seven listed flags maps to its namesake. Any other value leaves objReturn
		''' unassigned, so the V322 enum's zero value is returned and no error is raised.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

			Dim objReturn As CEnumDefine.EEditFlag

			Select Case objEditFlag
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
					objReturn = CEnumDefine.EEditFlag.Modified
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
					objReturn = CEnumDefine.EEditFlag.Appended
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
					objReturn = CEnumDefine.EEditFlag.Deleted
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
					objReturn = CEnumDefine.EEditFlag.Registered
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
					objReturn = CEnumDefine.EEditFlag.NotRegistered
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
					objReturn = CEnumDefine.EEditFlag.OnError
				Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					objReturn = CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

			Return objReturn

		End Function

	End Class
End Namespace
