' Converts user-auth track data from the v2.DataObject types to the v4.DataObjectV50 types by
' chaining three converters: V20toV23, then V23toV30, then V30toV50. Nothing is mapped field by
' field here. Each method feeds the previous stage's return value into the next, so the result is
' whatever the V30toV50 stage produces. The methods share no state, and only the last stage ever
' sees the caller's destination.
Namespace V20toV50
Namespace UserAuth
Public Class CTrack

	''' <summary>
	''' Builds a new V50 collection; the V23 and V30 collections exist only as arguments to the next
	''' stage.
	''' </summary>
	Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection
		Return V30toV50.UserAuth.CTrack.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
	End Function

	''' <summary>
	''' The whole source is first turned into a V30 collection. V30toV50.MoveCollection then
	''' receives destList and intStartIndex, and its Integer result is returned unchanged.
	''' </summary>
	Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
		Return V30toV50.UserAuth.CTrack.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
	End Function

	''' <summary>
	''' The intermediate stages get Nothing as their destination, while dest (taken ByVal) goes only
	''' to the final stage.
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV50.Device.UserAuth.CTrackInfo) As v4.DataObjectV50.Device.UserAuth.CTrackInfo
		Return V30toV50.UserAuth.CTrack.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
	End Function

	Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
		Dim a20 As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting = source
		' a2320 and a3023 start as Nothing and serve as destinations for the V20toV23 and V23toV30
		' stages. The chain continues from each stage's return value: a23, then the inline
		' V23toV30 result.
		Dim a2320 As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing : Dim a23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(a20, a2320)
		Dim a3023 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
		Return V30toV50.UserAuth.CTrack.ConvertTrackSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(a23, a3023), dest)
	End Function

	Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
		Dim a20 As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = source
		' Same three-stage pattern as ConvertTrackSetting, with the ByRef dest handed only to
		' V30toV50.
		Dim a2320 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing : Dim a23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(a20, a2320)
		Dim a3023 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
		Return V30toV50.UserAuth.CTrack.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(a23, a3023), dest)
	End Function

	Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
		Dim a20 As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = source
		' Same pattern for size counters; the V30 intermediate is passed inline and never stored.
		Dim a2320 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing : Dim a23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(a20, a2320)
		Dim a3023 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
		Return V30toV50.UserAuth.CTrack.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(a23, a3023), dest)
	End Function

End Class
End Namespace
End Namespace
