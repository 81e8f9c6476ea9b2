' Exposes the V2.3-to-V4.1 conversions for user-auth track data by handing each call unchanged to
' the same-named shared method of V23toV41.UserAuth.CTrack in the V4.1 convert library, so all
' conversion logic lives there and this class adds none. Callers can reach collection creation,
' copying into an existing list from a start index, single-item conversion and the track-setting
' and counter parameter conversions through one local class.
Imports DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V23toV41.UserAuth
	Public Class CTrack

		Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection
			' The target is fully qualified because an unqualified CTrack inside this class would
			' resolve to this class and the call would recurse into itself.
			Return v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CTrack.CreateCollection(sourceList)
		End Function

		Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			Return v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
		End Function


		''' <summary>
		''' Unlike the other single-object conversions here, dest is taken ByVal, so a caller only
		''' sees a newly created destination object through the return value.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV41.Device.UserAuth.CTrackInfo) As v4.DataObjectV41.Device.UserAuth.CTrackInfo
			Return v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CTrack.ConvertItem(source, dest)
		End Function

		''' <summary>
		''' dest is passed on by reference, so if the called method assigns a new object to it, the
		''' caller's variable receives that object as well as the return value.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting
			Return v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CTrack.ConvertTrackSetting(source, dest)
		End Function

		Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
			Return v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CTrack.ConvertTypeCounter(source, dest)
		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
			Return v4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CTrack.ConvertSizeCounter(source, dest)
		End Function

	End Class
End Namespace
