' Converts V613 user tracking data to the V23 model in two stages: first the V613-to-V30 converter
' in this library, then the V30-to-V23 converter from the V30 library. Collections, single
' entries, track settings and counters each go through the matching pair of methods. The Parameter
' aliases keep the signatures short.
Option Explicit On
Option Strict On

Imports Parameter613 = DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports Parameter30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports Parameter23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace V613toV23.UserAuth
	Public Class CTrack

		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV613.Device.UserAuth.CTrackInfoCollection) As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(V613toV30.UserAuth.CTrack.CreateCollection(sourceList))
		End Function

		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV613.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			' The V30 collection is built first. The V30-to-V23 move then places it in destList
			' from intStartIndex, and its integer result is returned unchanged.
			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(V613toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
		End Function

		''' <summary>
		''' Here dest is ByVal, so if the second stage creates or replaces the object, the caller
		''' sees it only through the return value.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV613.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObjectV23.Device.UserAuth.CTrackInfo) As v2.DataObjectV23.Device.UserAuth.CTrackInfo
			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(V613toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
		End Function

		Public Shared Function ConvertTrackSetting(ByVal source As Parameter613.CTrackSetting, ByRef dest As Parameter23.CTrackSetting) As Parameter23.CTrackSetting
			' v30 starts as Nothing and is passed to the first stage. The second stage uses that
			' call's return value, not v30 itself.
			Dim v30 As Parameter30.CTrackSetting = Nothing

			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(V613toV30.UserAuth.CTrack.ConvertTrackSetting(source, v30), dest)
		End Function

		Public Shared Function ConvertTypeCounter(ByVal source As Parameter613.CTypeCounter, ByRef dest As Parameter23.CTypeCounter) As Parameter23.CTypeCounter
			Dim v30 As Parameter30.CTypeCounter = Nothing

			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(V613toV30.UserAuth.CTrack.ConvertTypeCounter(source, v30), dest)
		End Function

		Public Shared Function ConvertSizeCounter(ByVal source As Parameter613.CSizeCounter, ByRef dest As Parameter23.CSizeCounter) As Parameter23.CSizeCounter
			Dim v30 As Parameter30.CSizeCounter = Nothing

			Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(V613toV30.UserAuth.CTrack.ConvertSizeCounter(source, v30), dest)
		End Function

	End Class
End Namespace
