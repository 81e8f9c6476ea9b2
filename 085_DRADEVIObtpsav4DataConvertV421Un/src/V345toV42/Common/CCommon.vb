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
			' Maps each V345 edit flag to the V42 member of the same name, one to one. A value
			' matching none of the seven cases reaches End Function with no Return, so the enum's
			' zero value is returned.
			Select Case objEditFlag
				Case V345Common.CEnumDefine.EEditFlag.None                       '無効の場合
					Return V42Common.CEnumDefine.EEditFlag.None

				Case V345Common.CEnumDefine.EEditFlag.UnEdited                       '編集無の場合
					Return V42Common.CEnumDefine.EEditFlag.UnEdited

				Case V345Common.CEnumDefine.EEditFlag.Added                       '追加の場合
					Return V42Common.CEnumDefine.EEditFlag.Added

				Case V345Common.CEnumDefine.EEditFlag.Edited                       '編集有の場合
					Return V42Common.CEnumDefine.EEditFlag.Edited

				Case V345Common.CEnumDefine.EEditFlag.Deleted                       '削除の場合
					Return V42Common.CEnumDefine.EEditFlag.Deleted

				Case V345Common.CEnumDefine.EEditFlag.Special1                       '固有値1の場合
					Return V42Common.CEnumDefine.EEditFlag.Special1

				Case V345Common.CEnumDefine.EEditFlag.Special2                       '固有値2の場合
					Return V42Common.CEnumDefine.EEditFlag.Special2
			End Select

		End Function
	End Class

End Namespace
