' Converts v2 track data into V32 objects: track info collections, single track entries, track
' settings, and type and size counters. Every method nests three converters in a fixed order:
' V20toV23, then V23toV30, then V30toV32. The oldest stage runs first, and its return value
' becomes the next stage's source. The middle results are handed Nothing as their destination and
' are not kept after the final stage returns. Only the final stage sees the caller's destination
' object, destination list or start index.
Imports DEST = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DESTPARAM = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Namespace V20toV32.UserAuth
	Public Class CTrack
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection
			' No destination is supplied at any stage, so the returned V32 collection is whatever
			' the V30toV32 CreateCollection produces from the V30 collection built by the first
			' two stages.
			Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
		End Function


		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			' Only the last stage moves anything. The list is first brought up to V30 with two
			' CreateCollection calls. Then destList and intStartIndex go only to the V30toV32
			' MoveCollection, whose Integer result is returned unchanged.
			Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
		End Function


		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo
			' dest is ByVal here, unlike in the other methods. If the final stage replaces the
			' object, the caller's variable still holds its old reference, so callers must use the
			' returned value.
			Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
		End Function


		Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
			' Track settings follow the same chain; the caller's dest reaches only the V30toV32
			' stage.
			Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
		End Function


		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
			' Type counters are converted with the CTrack converters at every stage, not the CUser
			' ones, although both classes take the same parameter types.
			Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
		End Function


		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
			' Size counters likewise go through the CTrack converters at all three stages.
			Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
		End Function
	End Class
End Namespace
