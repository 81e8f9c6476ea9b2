' Converts user track data from V30 to the unversioned DataObject model: track collections, single
' track entries, the track setting and its type and size counters. Every method follows one path.
' The V30 input goes through the V30-to-V23 converter, the V23 result goes to the V23-to-V20
' method named like the public one, and that method's return value is passed back unchanged.
' Caller-supplied destinations reach only the second step, and the class holds no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataConvertV71
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Namespace V30toV20.UserAuth

	''' -------------------------------------------------------------------------------
	''' <summary>
	'''     Userトラック
	''' </summary>
	''' -------------------------------------------------------------------------------
	Public Class CTrack

		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     トラックコレクションの作成
		''' </summary>
		''' <param name="sourceList">元トラックコレクション</param>
		''' <returns>変換されたコレクション</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DataObject.Device.UserAuth.CTrackInfoCollection
			' The V23 track collection from the first step is a temporary used only as the source
			' of the V20 collection.
			Return (DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(DataConvertV71.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)))
		End Function
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     トラックの移動(コレクション)
		''' </summary>
		''' <param name="sourceList">元トラックコレクション</param>
		''' <param name="destList">先トラックコレクション</param>
		''' <param name="intStartIndex">開始位置</param>
		''' <returns>移動処理数</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
				ByRef destList As DataObject.Device.UserAuth.CTrackInfoCollection, _
				ByVal intStartIndex As Integer) As Integer
			' The first step uses CreateCollection, so the whole V30 collection is handed over
			' whatever intStartIndex is. The start index and destList matter only to the
			' V23-to-V20 move, whose count is returned.
			Return (DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(DataConvertV71.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex))
		End Function
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     Userトラック
		''' </summary>
		''' <param name="source">変換元Object</param>
		''' <param name="dest">変換先Object</param>
		''' <returns>DataObjectV20</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As DataObject.Device.UserAuth.CTrackInfo) As DataObject.Device.UserAuth.CTrackInfo
			' dest is ByVal, so if the V23-to-V20 step substitutes another object, the caller
			' learns of it only through the return value. The first step gets Nothing instead of a
			' caller object.
			Return (DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(DataConvertV71.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing), dest))
		End Function

		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     トラック設定値 設定処理
		''' </summary>
		''' <param name="source">変換元アクセス権限情報</param>
		''' <param name="dest">変換先アクセス権限情報</param>
		''' <returns>処理結果</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function ConvertTrackSetting(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CTrackSetting) As DataObject.Device.UserAuth.Parameter.CTrackSetting
			' The track setting follows the same two steps, and the caller's ByRef dest is given
			' only to the V23-to-V20 step.
			Return (DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(DataConvertV71.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest))
		End Function

		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     TypeCounter設定値 設定処理
		''' </summary>
		''' <param name="source">変換元アクセス権限情報</param>
		''' <param name="dest">変換先アクセス権限情報</param>
		''' <returns>処理結果</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
			' The type counter is converted V30 to V23 with no destination, then V23 to V20 into
			' dest.
			Return (DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(DataConvertV71.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest))
		End Function

		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     SizeCounter設定値 設定処理
		''' </summary>
		''' <param name="source">変換元アクセス権限情報</param>
		''' <param name="dest">変換先アクセス権限情報</param>
		''' <returns>処理結果</returns>
		''' -------------------------------------------------------------------------------
		Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter
			' The size counter uses the same two steps as the type counter. Neither counter method
			' takes an application option or any other extra input.
			Return (DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(DataConvertV71.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest))
		End Function
	End Class
End Namespace
