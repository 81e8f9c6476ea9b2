' Gives V345-to-V42 conversion of track records, their collections, track settings and the type
' and size counters. Every method forwards its arguments unchanged to the same-named method of
' CTrack under DataConvertV42.UnityToUnity.V345toV42.UserAuth. No state is kept, so the methods
' can be called in any order, and they differ only in how dest is passed.
Namespace V345toV42.UserAuth

	Public Class CTrack

		''' <summary>
		'''V345のCTrackInfoCollectionからV42のCTrackInfoCollectionへの変換を行う
		''' </summary>
		''' <param name="sourceList">変換元のCTrackInfoCollectionを指定します。</param>
		''' <returns>変換後のCTrackInfoCollectionを返します。</returns>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection) As DataObjectV42.Device.UserAuth.CTrackInfoCollection

			' A Nothing sourceList is not caught here and reaches the callee as is.
			Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CTrack.CreateCollection(sourceList)

		End Function

		''' <summary>
		'''V345のCTrackInfoCollectionからV42のCTrackInfoCollectionへの変換を行う
		''' </summary>
		''' <param name="sourceList">変換元のCTrackInfoCollectionを指定します。</param>
		''' <param name="destList">変換後のCTrackInfoコレクションを指定します。</param>
		''' <param name="intStartIndex">変換を開始する行位置を指定します。</param>
		''' <returns>変換後件数を返します。</returns>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection _
		, ByRef destList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

			' destList is taken by reference and handed on as is, intStartIndex is neither checked
			' nor adjusted, and the returned count comes straight from the callee.
			Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

		End Function

		''' <summary>
		'''V345のCTrackInfoからV42のCTrackInfoへの変換を行う
		''' </summary>
		''' <param name="source">変換元のCTrackInfoを指定します。</param>
		''' <returns>変換後のCTrackInfoを返します。</returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV42.Device.UserAuth.CTrackInfo) As DataObjectV42.Device.UserAuth.CTrackInfo

			' Unlike ConvertTrackSetting and the counter converters, dest is ByVal here. Even if
			' the callee replaces it, the caller's variable keeps its old reference, so use the
			' returned object.
			Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CTrack.ConvertItem(source, dest)

		End Function

		''' <summary>
		'''V345のCTrackSettingからV42のCTrackSettingへの変換を行う
		''' </summary>
		''' <param name="source">変換元のCTrackSettingを指定します。</param>
		''' <returns>変換後のCTrackSettingを返します。</returns>
		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting

			' dest is passed on by reference without creating an instance, so a Nothing dest
			' reaches the callee as Nothing.
			Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CTrack.ConvertTrackSetting(source, dest)

		End Function

		''' <summary>
		'''V345のCTypeCounterからV42のCTypeCounterへの変換を行う
		''' </summary>
		''' <param name="source">変換元のCTypeCounterを指定します。</param>
		''' <returns>変換後のCTypeCounterを返します。</returns>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter _
		  , ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
			' Same signature as CUser.ConvertTypeCounter in this layer, but this one is routed to
			' the CTrack converter.
			Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CTrack.ConvertTypeCounter(source, dest)
		End Function

		''' <summary>
		'''V345のCSizeCounterからV42のCSizeCounterへの変換を行う
		''' </summary>
		''' <param name="source">変換元のCSizeCounterを指定します。</param>
		''' <returns>変換後のCSizeCounterを返します。</returns>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter _
		   , ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
			' Forwards the size counter the same way, with the CTrack converter as the callee
			' rather than the CUser one.
			Return DataConvertV42.UnityToUnity.V345toV42.UserAuth.CTrack.ConvertSizeCounter(source, dest)
		End Function

	End Class
End Namespace
