' Converts track data from the V612 model to the V20 model: track info collections, single track
' records, track settings, type counters and size counters. Each Shared method nests three
' existing converters (V612 to V30, V30 to V23, V23 to V20), and each stage's result is the next
' stage's input. No state is kept between calls. The collection methods always convert the whole
' source collection as far as V23 first. Only then does the V23-to-V20 code either build a new
' collection or move items into the caller's collection starting at a given index.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V612toV20.UserAuth
	Public Class CTrack

		''' <summary>
		''' トラック情報コレクションを作成する
		''' </summary>
		''' <param name="sourceList">変換元のコレクションクラスオブジェクト</param>
		''' <returns>作成されたコレクションクラスオブジェクト</returns>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

			' The intermediate collection is declared with the V23 type, not the V20 type this
			' method returns, because it holds the result of the second stage.
			Dim destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing

			' The inner call turns the V612 collection into a V30 collection, and the outer call
			' turns that into V23.
			destList = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
				DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV30.UserAuth.CTrack.CreateCollection(sourceList))

			' The last stage builds the V20 collection from the V23 one. Its result is the
			' method's return value.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(destList)

		End Function

		''' <summary>
		''' トラック情報コレクションを移し変える
		''' </summary>
		''' <param name="sourceList">変換元のトラック情報コレクションクラスオブジェクト</param>
		''' <param name="destList">変換先のトラック情報コレクションクラスオブジェクト</param>
		''' <param name="intStartIndex">変換元トラック情報コレクションの開始インデックス</param>
		''' <returns>変換元トラック情報コレクションの現在のインデックス</returns>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CTrackInfoCollection, _
											  ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
											  ByVal intStartIndex As Integer) As Integer

			' The full source list is converted to V23 on every call, whatever intStartIndex is.
			' The start index is used only by the V23-to-V20 mover, whose return index is passed
			' back unchanged. A caller moving one collection in several batches therefore repeats
			' the two inner conversions each time.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
				DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV30.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)

		End Function

		''' <summary>
		''' トラック情報を設定する
		''' </summary>
		''' <param name="source">変換元のクラスオブジェクト</param>
		''' <param name="dest">変換先のクラスオブジェクト</param>
		''' <returns>取得後のクラスオブジェクト</returns>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CTrackInfo, _
										   ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo

			' The V30 and V23 stages receive Nothing as their destination, so only the caller's
			' dest reaches the V23-to-V20 call. Because dest is ByVal here, a new object assigned
			' by that stage reaches the caller only through the return value.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem( _
				DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

		End Function

		''' <summary>
		''' トラック設定を設定する
		''' </summary>
		''' <param name="source">変換元のクラスオブジェクト</param>
		''' <param name="dest">変換先のクラスオブジェクト</param>
		''' <returns>取得後のクラスオブジェクト</returns>
		Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTrackSetting, _
												   ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

			' Same three-stage chain for a track setting. Here dest is ByRef, so any object the
			' V23-to-V20 stage places in it is also visible in the caller's variable.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting( _
				DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)

		End Function

		''' <summary>
		''' タイプカウンタ管理を設定する
		''' </summary>
		''' <param name="source">変換元のクラスオブジェクト</param>
		''' <param name="dest">変換先のクラスオブジェクト</param>
		''' <returns>取得後のクラスオブジェクト</returns>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter, _
												  ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

			' Type counter data follows the same chain, with Nothing as the destination for both
			' inner stages.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
				DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)

		End Function

		''' <summary>
		''' サイズカウンタ管理を設定する
		''' </summary>
		''' <param name="source">変換元のクラスオブジェクト</param>
		''' <param name="dest">変換先のクラスオブジェクト</param>
		''' <returns>取得後のクラスオブジェクト</returns>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter, _
												  ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

			' Size counter data follows the same chain. The caller's dest reaches only the final
			' V23-to-V20 call.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter( _
				DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)

		End Function

	End Class
End Namespace
