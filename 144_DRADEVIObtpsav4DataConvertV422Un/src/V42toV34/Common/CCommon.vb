' Translates a V42 edit flag value into the V34 edit flag member of the same name.
Imports DRADEVIO.bt.psa.v4

Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine

Namespace V42toV34.Common
	Public Class CCommon

		''' <summary>
		''' Get Edit flag from ver 42 to ver 34
		''' </summary>
		''' <param name="objEditFlag">Edit flag</param>
		''' <returns>New data</returns>
		Public Shared Function GetEditFlag(ByVal objEditFlag As V42.EEditFlag) As V34.EEditFlag
			' Matching is by member name rather than numeric value, so the two enums need not
			' share numbering; a value matching no case falls through and the function returns
			' Nothing, which is the V34 enum's zero value.
			Select Case objEditFlag
				Case V42.EEditFlag.Modified
					Return V34.EEditFlag.Modified
				Case V42.EEditFlag.Appended
					Return V34.EEditFlag.Appended
				Case V42.EEditFlag.Deleted
					Return V34.EEditFlag.Deleted
				Case V42.EEditFlag.Registered
					Return V34.EEditFlag.Registered
				Case V42.EEditFlag.NotRegistered
					Return V34.EEditFlag.NotRegistered
				Case V42.EEditFlag.OnError
					Return V34.EEditFlag.OnError
				Case V42.EEditFlag.OnErrorDuplicate
					Return V34.EEditFlag.OnErrorDuplicate
			End Select
		End Function

	End Class
End Namespace
