Imports DataV65 = DRADEVIO.bt.psa.v4.DataObjectV65
Imports DataV74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V65toV74.Common

	''' <summary>
	''' Commonクラス
	''' </summary>
	Public Class CCommon

		''' <summary>
		''' 編集状態を表すフラグ切換関数
		''' </summary>
		''' <param name="objEditFlag">編集状態を表すフラグ</param>
		''' <returns>編集状態を表すフラグ</returns>
		Public Shared Function GetEditFlag(objEditFlag As DataV65.Device.Common.CEnumDefine.EEditFlag) As DataV74.Device.Common.CEnumDefine.EEditFlag

			Dim retFlag As DataV74.Device.Common.CEnumDefine.EEditFlag

			' Each member maps to the target member of the same name. A source value not listed
			' matches no Case, so the target enum's zero value is returned. A member added to the
			' older enum therefore needs its own Case.
			Select Case objEditFlag

				Case DataV65.Device.Common.CEnumDefine.EEditFlag.CREATE
					retFlag = DataV74.Device.Common.CEnumDefine.EEditFlag.CREATE

				Case DataV65.Device.Common.CEnumDefine.EEditFlag.NONE
					retFlag = DataV74.Device.Common.CEnumDefine.EEditFlag.NONE

				Case DataV65.Device.Common.CEnumDefine.EEditFlag.UPDATE
					retFlag = DataV74.Device.Common.CEnumDefine.EEditFlag.UPDATE

				Case DataV65.Device.Common.CEnumDefine.EEditFlag.DELETE
					retFlag = DataV74.Device.Common.CEnumDefine.EEditFlag.DELETE

				Case DataV65.Device.Common.CEnumDefine.EEditFlag.IMPORT
					retFlag = DataV74.Device.Common.CEnumDefine.EEditFlag.IMPORT

				Case DataV65.Device.Common.CEnumDefine.EEditFlag.STAY_IMPORT
					retFlag = DataV74.Device.Common.CEnumDefine.EEditFlag.STAY_IMPORT

				Case DataV65.Device.Common.CEnumDefine.EEditFlag.OVER_WRITE_TARGET
					retFlag = DataV74.Device.Common.CEnumDefine.EEditFlag.OVER_WRITE_TARGET

			End Select

			Return retFlag
		End Function

	End Class

End Namespace
