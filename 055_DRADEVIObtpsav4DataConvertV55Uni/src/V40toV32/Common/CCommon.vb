' Translates a V40 edit flag into the V32 edit flag of the same name, for use when V40 data is
' written out in V32 form; it holds no state and calls nothing else.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports v3DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports v4DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V40toV32.Common

	''' <summary>
	''' 共通データを変換するクラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CCommon

		''' <summary>
		''' 編集属性をV3形式に変換します。
		''' </summary>
		''' <param name="objEditFlag"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetEditFlag(ByVal objEditFlag As Device.Common.CEnumDefine.EEditFlag) As v3DataObjectV32.Device.Common.CEnumDefine.EEditFlag

			' The parameter resolves to the V40 enum through the first Imports, so each Case
			' matches by member name and not by numeric value. A value outside the seven listed
			' members reaches End Select with no Return, so the function yields the V32 enum's
			' default value.
			Select Case objEditFlag

				Case v4DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
				    Return v3DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
				Case v4DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
				    Return v3DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
				Case v4DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
				    Return v3DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case v4DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
				    Return v3DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
				Case v4DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				    Return v3DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case v4DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
				    Return v3DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
				Case v4DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				    Return v3DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

		End Function

	End Class

End Namespace
