' Applies the monochrome function-limit mapping to every track in a V54 track collection, editing
' each item in place. UpdateCollection passes the bulk-conversion option to UpdateTrack, which
' rewrites the copy, print and print-send limits through CCommon.ConvertFunctionLimitForMonochrom.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Namespace AllToMonochrom.UserAuth
	''' <summary>
	''' DATAOBJECT V54. => DATAOBJECT V54. クラス：トラック情報
	''' </summary>
	Public Class CTrack

		''' <summary>
		''' センター・トラックの内容を変更する
		''' </summary>
		Public Shared Sub UpdateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption)
			' The items are changed in place, so the collection itself is never replaced, and an
			' empty collection is left unchanged.
			For Each item As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo In sourceList
				UpdateTrack(item, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
			Next
		End Sub

		''' <summary>
		''' センター・トラックの内容を変更する
		''' </summary>
		Public Shared Sub UpdateTrack(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo, ByVal bBlackToAll As Boolean)
			' FunctionLimit
			target.TrackSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnableCopy2, bBlackToAll)
			target.TrackSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrint2, bBlackToAll)
			target.TrackSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)
		End Sub

	End Class
End Namespace
