' Converts v2.0 work-tracking data (track collections, single tracks, common track settings, and
' per-function and per-ledger counters) into v5.3 objects. Every method runs its input through the
' v2.0 to v2.3 and v2.3 to v3.0 converters, then the v3.0 to v5.3 converter, and returns that last
' result. The intermediate objects are created from Nothing as their destination, so no stage
' shares an object with another. The caller's dest or destList is handed only to the last stage.
Namespace V20toV53.UserAuth

	''' <summary>
	''' 作業関連クラスのコンバート
	''' </summary>
	''' <remarks>v5.2以前用</remarks>
	Public Class CTrack

		''' <summary>
		''' Trackコレクションクラスを生成します
		''' </summary>
		''' <param name="sourceList">変換元Collectionクラス(v2.0)</param>
		''' <returns>変換後Collectionクラス</returns>
		Public Shared Function CreateCollection( _
				ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection _
			) As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
			' No destination is taken here; the result is whatever the final CreateCollection
			' returns from the converted v3.0 collection.
			Return v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection( _
				v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
					v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList) _
				) _
			)
		End Function

		''' <summary>
		''' Trackクラスを格納しているコレクションクラス内のコレクション間でコピーを行います
		''' </summary>
		''' <param name="sourceList">変換元Collectionクラス(v2.0)</param>
		''' <param name="destList">変換先Collectionクラス</param>
		''' <param name="intStartIndex">開始インデックス</param>
		''' <returns>変換後の開始インデックス</returns>
		Public Shared Function MoveCollection( _
				ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
				ByRef destList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
				ByVal intStartIndex As Integer _
			) As Integer
			' The first two stages only create collections. The copy into destList starting at
			' intStartIndex happens in the v5.3 MoveCollection, and the index it returns is passed
			' straight back unchanged.
			Return v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection( _
				v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
					v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList) _
				), _
				destList, _
				intStartIndex _
			)
		End Function

		''' <summary>
		''' Trackクラスのコンバート
		''' </summary>
		''' <param name="source">変換元Trackクラス(v2.0)</param>
		''' <param name="dest">変換先Trackクラス</param>
		''' <returns>変換後Trackクラス</returns>
		Public Shared Function ConvertItem( _
				ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, _
				ByVal dest As v4.DataObjectV53.Device.UserAuth.CTrackInfo _
			) As v4.DataObjectV53.Device.UserAuth.CTrackInfo
			' Unlike the other methods in this class, dest is taken ByVal, so an object the final
			' step may create reaches the caller only through the return value, never through the
			' caller's variable.
			Return v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem( _
				v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
					v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), _
				Nothing), _
			dest)
		End Function

		''' <summary>
		''' 作業共通設定クラスのコンバート
		''' </summary>
		''' <param name="source">変換元トラック設定クラス(v2.0)</param>
		''' <param name="dest">変換先トラック設定クラス</param>
		''' <returns>変換後トラック設定クラス</returns>
		Public Shared Function ConvertTrackSetting( _
				ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
				ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting _
			) As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
			' Track settings follow the same three-stage chain; dest is used only by the v3.0 to
			' v5.3 step.
			Return v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting( _
				v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
					v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), _
				Nothing), _
			dest)
		End Function

		''' <summary>
		''' 機能別合計クラスのコンバート
		''' </summary>
		''' <param name="source">変換元機能別合計(v2.0)</param>
		''' <param name="dest">変換先機能別合計</param>
		''' <returns>変換後機能別合計</returns>
		Public Shared Function ConvertTypeCounter( _
				ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
				ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter _
			) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
			' Per-function counters use the same chain, and the v2.3 and v3.0 counter objects are
			' dropped after use.
			Return v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter( _
				v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
					v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), _
				Nothing), _
			dest)
		End Function

		''' <summary>
		'''  台帳別合計クラスのコンバート
		''' </summary>
		''' <param name="source">変換元台帳別合計(v2.0)</param>
		''' <param name="dest">変換先台帳別合計</param>
		''' <returns>変換後台帳別合計</returns>
		Public Shared Function ConvertSizeCounter( _
				ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
				ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter _
			) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
			' Per-ledger counters are converted the same way as the per-function counters above.
			Return v4.DataConvertV62.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter( _
				v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
					v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), _
				Nothing), _
			dest)
		End Function

	End Class

End Namespace
