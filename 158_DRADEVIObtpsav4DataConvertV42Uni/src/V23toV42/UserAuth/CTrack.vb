' Converts v2.3 user-auth track data into v4.2 objects by going through the v3.0 types in two
' steps. Each method first calls the matching V23toV30 converter, passing Nothing where it takes a
' destination, so that step builds its own v3.0 value. It then hands that intermediate, with the
' caller's destination or start index, to the matching V30toV42 converter and returns its result.
' The class holds no state, so calls can be made in any order.
Imports DRADEVIO.bt.psa.v4.DataConvertV42

Namespace V23toV42.UserAuth
	Public Class CTrack
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection
			Dim v3List As bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
			CreateCollection = v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CTrack.CreateCollection(v3List)
		End Function

		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			' The source is not copied piece by piece into destList here. It is first turned into
			' a complete new v3.0 collection, and only the second step writes into destList
			' starting at intStartIndex. The returned Integer is whatever the V30toV42
			' MoveCollection returns.
			Dim v3List As bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
			MoveCollection = v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CTrack.MoveCollection(v3List, destList, intStartIndex)
		End Function

		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo) As bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo
			' dest plays no part in the first step and reaches only the V30toV42 call, so an
			' object supplied by the caller takes part only in the second step.
			Dim v3item As bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
			ConvertItem = v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CTrack.ConvertItem(v3item, dest)
		End Function

		''' <summary>
		''' The three parameter converters below follow the same two steps, but take dest ByRef,
		''' whereas ConvertItem takes its dest ByVal.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting) As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting
			Dim v3item As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
			ConvertTrackSetting = v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CTrack.ConvertTrackSetting(v3item, dest)
		End Function

		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
			Dim v3item As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
			ConvertTypeCounter = v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CTrack.ConvertTypeCounter(v3item, dest)
		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
			Dim v3item As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
			ConvertSizeCounter = v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CTrack.ConvertSizeCounter(v3item, dest)
		End Function
	End Class
End Namespace
