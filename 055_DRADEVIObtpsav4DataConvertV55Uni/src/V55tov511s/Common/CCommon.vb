Imports kmds = DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V55tov511s.Common
	Public Class CCommon

		''' <summary>
		''' v5.5からv5.11s（v5.11、v5.12まで）でEEditFlagの定数が減ったので
		''' 例外でなくデフォルトeNothingを返すように修正する
		''' </summary>
		''' <param name="objEditFlag"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As kmds.Device.Common.CEnumDefine.EEditFlag
			' Values are matched by name, not by numeric value, because the two enums are separate
			' types. Any v5.5 value without a case here falls to eNothing, so a value added to
			' both enums needs its own case or it is silently cleared.
			Select Case objEditFlag
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.eDelete
					Return kmds.Device.Common.CEnumDefine.EEditFlag.eDelete
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.eNothing
					Return kmds.Device.Common.CEnumDefine.EEditFlag.eNothing
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.eRegister
					Return kmds.Device.Common.CEnumDefine.EEditFlag.eRegister
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.eChangeLoadStatus
					Return kmds.Device.Common.CEnumDefine.EEditFlag.eChangeLoadStatus
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.eModifyOKAddressFavorite
					Return kmds.Device.Common.CEnumDefine.EEditFlag.eModifyOKAddressFavorite
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.eModifyOKFolderUser
					Return kmds.Device.Common.CEnumDefine.EEditFlag.eModifyOKFolderUser
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.eModifyNGFolderPublic
					Return kmds.Device.Common.CEnumDefine.EEditFlag.eModifyNGFolderPublic
				Case Else
					Return kmds.Device.Common.CEnumDefine.EEditFlag.eNothing
			End Select
		End Function
	End Class
End Namespace
