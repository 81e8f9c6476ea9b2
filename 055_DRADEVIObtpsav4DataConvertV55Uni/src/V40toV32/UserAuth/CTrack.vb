' Exposes the V40-to-V32 track-information conversions as shared functions that pass their
' arguments straight to the same-named members of DataConvertV40's
' UnityToUnity.V40toV32.UserAuth.CTrack and return those results unchanged. The conversions cover
' building a new collection, filling an existing collection from a start index, single items,
' track settings, and type and size counters. Unqualified types such as CTrackInfoCollection and
' Parameter.CTrackSetting resolve to V40 types through the first Imports.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports v3DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports v4DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports v4DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV32.UserAuth

	''' <summary>
	''' トラック情報コンバーター
	''' </summary>
	''' <remarks></remarks>
	Public Class CTrack
        ''' <summary>
		''' トラック情報のコレクションを生成します
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection( _
										ByVal sourceList As CTrackInfoCollection) As v3DataObjectV32.Device.UserAuth.CTrackInfoCollection

			' The whole V40 collection goes to the delegate, which builds the V32 collection
			' returned here.
			Return v4DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.CreateCollection(sourceList)

		End Function

		''' <summary>
		''' コレクションの変換を行います
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <param name="destList">変換先コレクション</param>
		''' <param name="intStartIndex">開始インデックス</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection( _
										ByVal sourceList As CTrackInfoCollection, _
										ByRef destList As v3DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
										ByVal intStartIndex As Integer) As Integer

			' destList is taken ByRef and forwarded as it stands; intStartIndex gets no range
			' check at this level, and the Integer count comes straight from the delegate.
			Return v4DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

		End Function

		''' <summary>
		''' アイテムの変換を行います
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem( _
									ByVal source As CTrackInfo, _
									ByVal dest As v3DataObjectV32.Device.UserAuth.CTrackInfo) As v3DataObjectV32.Device.UserAuth.CTrackInfo

			' Unlike the other dest parameters in this class, dest is ByVal, so the caller's
			' variable keeps its original reference even if the delegate creates a new object;
			' rely on the returned item.
			Return v4DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.ConvertItem(source, dest)

		End Function

		''' <summary>
		''' トラック設定を変換します。
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTrackSetting( _
												ByVal source As Parameter.CTrackSetting, _
												ByRef dest As v3DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) As v3DataObjectV32.Device.UserAuth.Parameter.CTrackSetting

			' dest is ByRef and forwarded unchanged; the returned V32 track setting comes from the
			' delegate.
			Return v4DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.ConvertTrackSetting(source, dest)

		End Function

		''' <summary>
		''' タイプカウンター(トラック)を変換します。
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As Parameter.CTypeCounter, _
												 ByRef dest As v3DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As v3DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

			' Forwards the V40 type counter and the ByRef dest to the delegate and returns its V32
			' counter.
			Return v4DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.ConvertTypeCounter(source, dest)

		End Function

		''' <summary>
		''' サイズカウンター(トラック)を変換します。
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As Parameter.CSizeCounter, _
												 ByRef dest As v3DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As v3DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

			' Forwards the V40 size counter and the ByRef dest to the delegate and returns its V32
			' counter.
			Return v4DataConvertV40.UnityToUnity.V40toV32.UserAuth.CTrack.ConvertSizeCounter(source, dest)

		End Function

	End Class

End Namespace
