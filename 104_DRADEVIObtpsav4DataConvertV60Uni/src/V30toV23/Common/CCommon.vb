Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device

Namespace V30toV23.Common
	''' <summary>
	''' This class is used for convert the Common Device DataObjects to DataObjectV23.
	''' </summary>
	Public Class CCommon

		''' <summary>
		''' Convert the EditFlag object from V30 to V23 version.
		''' </summary>
		''' <param name="objEditFlag">EditFlag object to be converted.</param>
		''' <returns>The V23 version EditFlag object.</returns>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV30.Common.CEnumDefine.EEditFlag) As DataObjectV23.Common.CEnumDefine.EEditFlag
			' Maps each V30 edit flag to the V23 member of the same name, one by one, rather than
			' casting the number. The two enums therefore need not share underlying values. A new
			' V30 member needs its own Case here.
			Select Case objEditFlag
				Case DataObjectV30.Common.CEnumDefine.EEditFlag.Modified
					Return DataObjectV23.Common.CEnumDefine.EEditFlag.Modified
				Case DataObjectV30.Common.CEnumDefine.EEditFlag.Appended
					Return DataObjectV23.Common.CEnumDefine.EEditFlag.Appended
				Case DataObjectV30.Common.CEnumDefine.EEditFlag.Deleted
					Return DataObjectV23.Common.CEnumDefine.EEditFlag.Deleted
				Case DataObjectV30.Common.CEnumDefine.EEditFlag.Registered
					Return DataObjectV23.Common.CEnumDefine.EEditFlag.Registered
				Case DataObjectV30.Common.CEnumDefine.EEditFlag.NotRegistered
					Return DataObjectV23.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DataObjectV30.Common.CEnumDefine.EEditFlag.OnError
					Return DataObjectV23.Common.CEnumDefine.EEditFlag.OnError
				Case DataObjectV30.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					Return DataObjectV23.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select
		End Function

	End Class
End Namespace
