' Converts user-authentication track data from the V23 object model to V40 by chaining two
' existing converters. Each method first runs the V23-to-V30 converter, then passes its V30 result
' to the matching V30-to-V40 converter. The V30 objects are intermediates built on every call and
' are never handed back to the caller. The class keeps no state, so its shared methods can be
' called in any order. Whatever the second stage returns is returned unchanged.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V23toV40.UserAuth
	Public Class CTrack

		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection

			' The whole V23 list becomes a new V30 collection first, and the V40 collection
			' returned is the one the second stage builds from that temporary list.
			Dim tempList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
			Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.CreateCollection(tempList)

		End Function

		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection _
									   , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection _
									   , ByVal intStartIndex As Integer _
								   ) As Integer

			' The source is fully converted to a temporary V30 collection before anything is
			' moved. destList and intStartIndex reach only the V30-to-V40 stage, whose integer
			' result is returned as is.
			Dim tempList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
			Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.MoveCollection(tempList, destList, intStartIndex)

		End Function

		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo _
									   , ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo

			' Nothing is passed as the V30 target, so the first stage supplies its own
			' intermediate item. Because dest is ByVal here, a new object built by the second
			' stage instead of filling dest reaches the caller only through the return value.
			Dim tempValue As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

			Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertItem(tempValue, dest)

		End Function

		Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
										ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting

			Dim tempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = source
			' The V30 target starts as Nothing, leaving the first stage to create the intermediate
			' setting. The caller's ByRef dest is handed only to the V30-to-V40 stage, which can
			' fill or replace it.
			Dim tempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing

			Dim tempValue As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(tempSource, tempDest)

			Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTrackSetting(tempValue, dest)

		End Function

		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
										ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

			Dim tempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
			' This follows the same two-stage order as ConvertTrackSetting: a fresh V30 counter is
			' built first, and only then is the caller's dest touched.
			Dim tempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

			Dim tempValue As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(tempSource, tempDest)

			Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTypeCounter(tempValue, dest)

		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
										ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

			Dim tempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
			' This is the same two-stage pattern for the size counter; dest is never passed to the
			' V23-to-V30 stage.
			Dim tempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

			Dim tempValue As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(tempSource, tempDest)

			Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertSizeCounter(tempValue, dest)

		End Function

	End Class
End Namespace
