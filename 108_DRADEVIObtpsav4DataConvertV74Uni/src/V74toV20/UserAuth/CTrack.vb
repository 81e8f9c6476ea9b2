' Converts user-authentication track data from the V74 object model to the V20 model by chaining
' three single-step converters. The first two, V74toV30 and V30toV23, come from this assembly; the
' last, V23toV20, comes from the DataConvertV23 library. Each method hands one stage's output
' straight to the next, and no state is kept between calls. Every stage sees only the previous
' stage's result, so a V74 field reaches V20 only if all three stages carry it.
Imports DataObjectV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV23

Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataObjectV20Model = DRADEVIO.bt.psa.v2.DataObject


Namespace V74toV20.UserAuth
	''' <summary>
	''' Stateless shared pass-throughs: each method calls the method of the same name in each stage
	''' converter, in V74, V30, V23, V20 order.
	''' </summary>
	Public Class CTrack
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection) As DataObjectV20Model.Device.UserAuth.CTrackInfoCollection
			' The whole list is converted at every stage, so two full intermediate collections
			' (V30 and V23) are built before the new V20 collection is returned.
			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(V30toV23.UserAuth.CTrack.CreateCollection(V74toV30.UserAuth.CTrack.CreateCollection(sourceList)))
		End Function
	
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV20Model.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			' Only the final step moves items into destList; the first two stages use
			' CreateCollection, so the entire source is converted up front. intStartIndex and the
			' Integer result pass through the V23toV20 MoveCollection unchanged.
			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(V30toV23.UserAuth.CTrack.CreateCollection(V74toV30.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
		End Function
	
		Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV20Model.Device.UserAuth.CTrackInfo) As DataObjectV20Model.Device.UserAuth.CTrackInfo
			' Nothing is passed as the destination of the first two stages, so the caller's dest
			' object is touched only by the V23toV20 stage.
			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(V30toV23.UserAuth.CTrack.ConvertItem(V74toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
		End Function
	
		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV20Model.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV20Model.Device.UserAuth.Parameter.CTrackSetting
			Dim dataSource As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
			Dim dataDest As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
			Dim _dest As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
			dataSource = source
			dataDest = Nothing
			' dataDest is Nothing when passed as this stage's destination, and only the returned
			' _d2 is used afterwards.
			Dim _d2 As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = V74toV30.UserAuth.CTrack.ConvertTrackSetting(dataSource, dataDest)
			_dest = Nothing
			' The V23 destination is also Nothing. The caller's ByRef dest goes only to the final
			' stage, whose return value becomes the result.
			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(V30toV23.UserAuth.CTrack.ConvertTrackSetting(_d2, _dest), dest)
		End Function
	
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV20Model.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV20Model.Device.UserAuth.Parameter.CTypeCounter
			Dim dataSource As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
			Dim dataDest As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
			Dim _dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
			dataSource = source
			dataDest = Nothing
			' Same three-stage pattern as ConvertTrackSetting, applied to type counters.
			Dim _d2 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V74toV30.UserAuth.CTrack.ConvertTypeCounter(dataSource, dataDest)
			_dest = Nothing
			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(V30toV23.UserAuth.CTrack.ConvertTypeCounter(_d2, _dest), dest)
		End Function
	
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV20Model.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV20Model.Device.UserAuth.Parameter.CSizeCounter
			Dim dataSource As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
			Dim dataDest As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
			Dim _dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
			dataSource = source
			dataDest = Nothing
			' Same pattern again, for size counters.
			Dim _d2 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V74toV30.UserAuth.CTrack.ConvertSizeCounter(dataSource, dataDest)
			_dest = Nothing
			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(V30toV23.UserAuth.CTrack.ConvertSizeCounter(_d2, _dest), dest)
		End Function
	End Class
End Namespace
