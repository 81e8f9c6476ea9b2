' Translates edit flags from the V55 enum to the V511s enum by matching member names, not numeric
' values. Seven flags have a one-to-one counterpart. Any other value falls back to a fixed default
' instead of raising an error, so conversion of old data never stops on an unknown flag.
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
			' Matching case by case keeps the mapping correct even if the two enums number their
			' members differently. A direct cast would depend on the underlying integers matching.
			Select Case objEditFlag
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
				    Return kmds.Device.Common.CEnumDefine.EEditFlag.Modified
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
				    Return kmds.Device.Common.CEnumDefine.EEditFlag.Appended
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
				    Return kmds.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
				    Return kmds.Device.Common.CEnumDefine.EEditFlag.Registered
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				    Return kmds.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
				    Return kmds.Device.Common.CEnumDefine.EEditFlag.OnError
				Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				    Return kmds.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				' Any unlisted flag, such as one present only in V55, returns Registered. The item
				' is then treated as already registered on the device.
				Case Else
					Return kmds.Device.Common.CEnumDefine.EEditFlag.Registered
			End Select
		End Function
	End Class
End Namespace
