' Converts user-authentication track data, its track setting and its type and size counters from
' the V23 data-object model to the V61 model. Each method chains two converters: the V23-to-V30
' CTrack of DataConvertV30 builds a V30 intermediate, and the V30-to-V61 CTrack turns that
' intermediate into the V61 result. The intermediate is always requested with Nothing as its
' destination, so the caller's destination object reaches only the second step. No state is shared
' between calls, and each second-step result is returned unchanged.
Imports DRADEVIO.bt.psa.v3

Namespace V23toV61.UserAuth

	Public Class CTrack

#Region "Create Collection"

		''' <summary>
		''' Converts the whole V23 list to a V30 list first, then creates the V61 collection from
		''' that intermediate.
		''' </summary>
		Public Overloads Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As _
		 v4.DataObjectV61.Device.UserAuth.CTrackInfoCollection

			Dim v30TrackInfoCollection As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

			Return v4.DataConvertV61.UnityToUnity.V30toV61.UserAuth.CTrack.CreateCollection(v30TrackInfoCollection)

		End Function

#End Region

#Region "Move Collection"

		''' <summary>
		''' The full source list is converted before anything is moved, so intStartIndex plays no
		''' part in the first step. Only the V30-to-V61 MoveCollection receives it, together with
		''' destList, and its Integer result is returned as is.
		''' </summary>
		Public Overloads Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV61.Device.UserAuth.CTrackInfoCollection, _
														ByVal intStartIndex As Integer) As Integer

			Dim v30TrackInfoCollection As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

			Return v4.DataConvertV61.UnityToUnity.V30toV61.UserAuth.CTrack.MoveCollection(v30TrackInfoCollection, destList, intStartIndex)

		End Function

#End Region

#Region "Convert Item"

		''' <summary>
		''' dest is ByVal here, unlike the setting and counter converters in this class. A
		''' replacement object assigned during conversion therefore cannot reach the caller's
		''' variable, so callers must use the returned V61 track info.
		''' </summary>
		Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV61.Device.UserAuth.CTrackInfo) As v4.DataObjectV61.Device.UserAuth.CTrackInfo

			Dim v30TrackInfo As v3.DataObjectV30.Device.UserAuth.CTrackInfo = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

			Return v4.DataConvertV61.UnityToUnity.V30toV61.UserAuth.CTrack.ConvertItem(v30TrackInfo, dest)

		End Function

#End Region

#Region "TrackSetting"

		''' <summary>
		''' Track settings take the same two steps, and the ByRef dest is forwarded only to the
		''' V30-to-V61 ConvertTrackSetting.
		''' </summary>
		Public Overloads Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV61.Device.UserAuth.Parameter.CTrackSetting) As _
		 v4.DataObjectV61.Device.UserAuth.Parameter.CTrackSetting


			Dim v23CTrackSetting As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = source
			Dim v30Trace As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
			v30Trace = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(v23CTrackSetting, Nothing)


			Return v4.DataConvertV61.UnityToUnity.V30toV61.UserAuth.CTrack.ConvertTrackSetting(v30Trace, dest)

		End Function

#End Region

#Region "TypeCounter"

		''' <summary>
		''' Per-type counters follow the same order: V23 to V30 with Nothing as destination, then
		''' V30 to V61 into the caller's dest.
		''' </summary>
		Public Overloads Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter) As _
		 v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter

			Dim v23CTypeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
			Dim v30CTypeCounter As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
			v30CTypeCounter = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(v23CTypeCounter, Nothing)


			Return v4.DataConvertV61.UnityToUnity.V30toV61.UserAuth.CTrack.ConvertTypeCounter(v30CTypeCounter, dest)

		End Function

#End Region

#Region "SizeCounter"

		Public Overloads Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter) As _
		 v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter


			Dim v23CSizeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
			Dim v30CSizeCounter As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
			v30CSizeCounter = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(v23CSizeCounter, Nothing)


			Return v4.DataConvertV61.UnityToUnity.V30toV61.UserAuth.CTrack.ConvertSizeCounter(v30CSizeCounter, dest)

		End Function

#End Region

	End Class

End Namespace
