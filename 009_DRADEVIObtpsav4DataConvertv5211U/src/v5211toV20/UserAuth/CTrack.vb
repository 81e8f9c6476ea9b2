' Converts tracking data from the v5211 model to v2.0: the track-info collection, single entries,
' the track setting and its type and size counters. Each method runs the value through v5211toV30
' and V30toV23, then hands the v23 result to the matching V23toV20 method. No state is shared, so
' the methods can be called alone and in any order.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace v5211toV20.UserAuth
	Public Class CTrack

		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
			' chuyen doi du lieu
			Dim tmpList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection( _
			v5211toV30.UserAuth.CTrack.CreateCollection(sourceList))
			Return V23toV20.UserAuth.CTrack.CreateCollection(tmpList)
		End Function


		''' <summary>
		''' The whole source collection is converted to v23 before anything is moved, and destList
		''' and intStartIndex reach only the last step. If an earlier step throws, destList is never
		''' touched.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			' chuyen doi du lieu
			Dim tmpList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection( _
			v5211toV30.UserAuth.CTrack.CreateCollection(sourceList))
			Return V23toV20.UserAuth.CTrack.MoveCollection(tmpList, destList, intStartIndex)
		End Function


		''' <summary>
		''' Unlike the other single-item methods, dest is ByVal here. If the final step assigns a
		''' new object, the caller's variable does not change, so the result comes only through the
		''' return value.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
			' chuyen doi du lieu
			Dim tmpItem As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = V30toV23.UserAuth.CTrack.ConvertItem( _
			v5211toV30.UserAuth.CTrack.ConvertItem(source, Nothing), _
			Nothing)
			Return V23toV20.UserAuth.CTrack.ConvertItem(tmpItem, dest)
		End Function


		''' <summary>
		''' Because the two earlier steps get Nothing, only V23toV20 sees dest, and as a ByRef
		''' argument it can come back replaced.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
			' chuyen doi du lieu
			Dim tmpItem As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = V30toV23.UserAuth.CTrack.ConvertTrackSetting( _
			v5211toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), _
			Nothing)
			Return V23toV20.UserAuth.CTrack.ConvertTrackSetting(tmpItem, dest)
		End Function

		''' <summary>
		''' Type counters go through the same chain, and only the last step receives dest.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
			' chuyen doi du lieu
			Dim tmpItem As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
			v5211toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), _
			Nothing)
			Return V23toV20.UserAuth.CTrack.ConvertTypeCounter(tmpItem, dest)
		End Function

		''' <summary>
		''' Size counters follow the type-counter pattern, with the converted v23 counter held in
		''' tmpItem for the last step.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
			' chuyen doi du lieu
			Dim tmpItem As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = V30toV23.UserAuth.CTrack.ConvertSizeCounter( _
			v5211toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), _
			Nothing)
			Return V23toV20.UserAuth.CTrack.ConvertSizeCounter(tmpItem, dest)
		End Function

	End Class
End Namespace
