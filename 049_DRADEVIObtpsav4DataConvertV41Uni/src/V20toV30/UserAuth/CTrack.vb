' Converts v2 tracking data to v3: the track info collection, single track info items, the track
' setting, and the type and size counters. Each method runs its input through the matching
' V20toV23 converter in psa.v2.DataConvertV23 to get a v2.3 object. That object goes to the
' same-named V23toV30 converter in psa.v4.DataConvertV41, whose result is returned. The methods
' share no state.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter


Namespace V20toV30.UserAuth
	Public Class CTrack

		''' <summary>
		''' V2の追跡情報リスト(CTrackInfoCollection)をV3の追跡情報リスト(CTrackInfoCollection)に変換する
		''' </summary>
		''' <param name="sourceList">V2の追跡情報リスト(CTrackInfoCollection)</param>
		''' <returns>V3の追跡情報リスト(CTrackInfoCollection)</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
			' The intermediate v2.3 collection comes from the first stage and is passed straight
			' on, so the caller only gets the v3 collection that the second stage returns.
			CreateCollection = psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
		End Function

		''' <summary>
		''' V2の追跡情報リストをV3の追跡情報リストにコピーする
		''' </summary>
		''' <param name="sourceList">コピー元V2の追跡情報リスト(CTrackInfoCollection)</param>
		''' <param name="destList">コピー先V3の追跡情報リスト(CTrackInfoCollection)</param>
		''' <param name="intStartIndex">開始index</param>
		''' <returns>コピーされた要素数</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
													ByRef destList As CTrackInfoCollection, _
													ByVal intStartIndex As Integer) As Integer
			' This reuses the first stage's CreateCollection: sourceList becomes a v2.3
			' collection, which the second stage then moves into destList starting at
			' intStartIndex, and the integer it reports is returned.
			MoveCollection = psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
		End Function

		''' <summary>
		''' V2の単一追跡情報をV3の単一追跡情報にコピーする
		''' </summary>
		''' <param name="source">コピー元V2単一追跡情報</param>
		''' <param name="dest">コピー先V3単一追跡情報</param>
		''' <returns>コピー先V3単一追跡情報</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
			' Unlike the other methods here, dest is taken ByVal, so if the second stage replaces
			' the object it is given, the caller's variable still points to the original object,
			' and only the return value carries the result.
			ConvertItem = psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
		End Function

		''' <summary>
		''' V2の追跡情報設定をV3の追跡情報設定にコピーする
		''' </summary>
		''' <param name="source">コピー元V2追跡情報設定</param>
		''' <param name="dest">コピー先V3追跡情報設定</param>
		''' <returns>コピー先V3追跡情報設定</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTrackSetting(ByVal source As psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
													ByRef dest As CTrackSetting) As CTrackSetting
			' The track setting is converted with Nothing as the first stage's destination, and
			' dest is given only to the second stage.
			ConvertTrackSetting = psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
		End Function

		''' <summary>
		''' V2追跡カウンタ属性をV3追跡カウンタ属性にコピーする
		''' </summary>
		''' <param name="source">コピー元V2追跡カウンタ属性</param>
		''' <param name="dest">コピー先V3追跡カウンタ属性</param>
		''' <returns>コピー先V3追跡カウンタ属性</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
													ByRef dest As CTypeCounter) As CTypeCounter
			' The type counter attribute follows the same chain: v2 to v2.3 with no destination,
			' then v2.3 to v3 into dest.
			ConvertTypeCounter = psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
		End Function

		''' <summary>
		''' V2サイズ属性をV3サイズ属性にコピーする
		''' </summary>
		''' <param name="source">コピー元V2サイズ属性</param>
		''' <param name="dest">コピー先V3サイズ属性</param>
		''' <returns>コピー先V3サイズ属性</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
													ByRef dest As CSizeCounter) As CSizeCounter
			' The size counter attribute follows the same two-stage chain, with dest passed only
			' to the second stage.
			ConvertSizeCounter = psa.v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
		End Function
	End Class
End Namespace
