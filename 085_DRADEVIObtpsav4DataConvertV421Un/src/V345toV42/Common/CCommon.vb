' Translates an edit-state flag from the V345 data objects into the matching flag of the V42 data
' objects, member by member by name, so converters can carry a record's edit state across
' versions.
Imports V42Common = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports V345Common = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace V345toV42.Common

	''' <summary>
	''' 処理共通クラス
	''' </summary>
	Public Class CCommon

		''' <summary>
		''' 取得フラグを変換します
		''' </summary>
		''' <param name="objEditFlag">変換元の取得フラグを指定します。</param>
		''' <returns>CEnumDefine.EEditFlag</returns>
		Public Shared Function GetEditFlag(ByVal objEditFlag As V345Common.CEnumDefine.EEditFlag) As V42Common.CEnumDefine.EEditFlag
			' Each case maps a V345 member to the V42 member of the same name. A value not listed
			' here leaves the Select without a Return, so the function yields the default value of
			' the V42 enum.
			Select Case objEditFlag
				Case V345Common.CEnumDefine.EEditFlag.Modified
					Return V42Common.CEnumDefine.EEditFlag.Modified
				Case V345Common.CEnumDefine.EEditFlag.Appended
					Return V42Common.CEnumDefine.EEditFlag.Appended
				Case V345Common.CEnumDefine.EEditFlag.Deleted
					Return V42Common.CEnumDefine.EEditFlag.Deleted
				Case V345Common.CEnumDefine.EEditFlag.Registered
					Return V42Common.CEnumDefine.EEditFlag.Registered
				Case V345Common.CEnumDefine.EEditFlag.NotRegistered
					Return V42Common.CEnumDefine.EEditFlag.NotRegistered
				Case V345Common.CEnumDefine.EEditFlag.OnError
					Return V42Common.CEnumDefine.EEditFlag.OnError
				Case V345Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					Return V42Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

		End Function
	End Class

End Namespace
