' Converts user-authentication track data, track settings and type and size counters from the V30
' model to the V20 model. Each method first calls the V30-to-V23 CTrack of DataConvertV61, then
' passes the V23 result to the V23-to-V20 CTrack of DataConvertV23 and returns what that produces.
' Where the caller supplies a destination, only the second step sees it. The V23 intermediate is
' always requested with Nothing as destination and is not kept after the call.
Imports DRADEVIO.bt.psa.v2
Namespace V30toV20.UserAuth

	Public Class CTrack

#Region "Create Collection"

		Public Overloads Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As _
				v2.DataObject.Device.UserAuth.CTrackInfoCollection

			Dim v23TrackInfoCollection As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV61.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(v23TrackInfoCollection)

		End Function

#End Region

#Region "Move Collection"

		''' <summary>
		''' intStartIndex plays no part while the V23 list is built. It is forwarded, with destList,
		''' only to the V23-to-V20 MoveCollection, whose Integer result is returned unchanged.
		''' </summary>
		Public Overloads Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
														ByVal intStartIndex As Integer) As Integer

			Dim v23TrackInfoCollection As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV61.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)

			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(v23TrackInfoCollection, destList, intStartIndex)

		End Function

#End Region

#Region "Convert Item"

		''' <summary>
		''' dest is ByVal here, while the setting and counter converters below take it ByRef. A
		''' replacement object assigned downstream therefore does not reach the caller, so use the
		''' returned V20 track info.
		''' </summary>
		Public Overloads Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo

			Dim v23TrackInfo As v2.DataObjectV23.Device.UserAuth.CTrackInfo = v4.DataConvertV61.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing)

			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(v23TrackInfo, dest)

		End Function

#End Region

#Region "TrackSetting"

		''' <summary>
		''' The track setting passes through V23 before V20: v23Trace is produced by the first step
		''' and handed to the second along with the caller's dest.
		''' </summary>
		Public Overloads Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As _
		 v2.DataObject.Device.UserAuth.Parameter.CTrackSetting


			Dim v30Trace As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = source
			Dim v23Trace As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing

			v23Trace = v4.DataConvertV61.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(v30Trace, Nothing)


			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(v23Trace, dest)

		End Function

#End Region

#Region "TypeCounter"

		''' <summary>
		''' Type counters use the CTrack converters of both steps, with Nothing as the intermediate
		''' destination.
		''' </summary>
		Public Overloads Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As _
		 v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

			Dim v30CTypeCounter As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = source
			Dim v23CTypeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

			v23CTypeCounter = v4.DataConvertV61.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(v30CTypeCounter, Nothing)

			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(v23CTypeCounter, dest)

		End Function

#End Region

#Region "SizeCounter"

		''' <summary>
		''' Size counters follow the same two steps, and the caller's ByRef dest is forwarded only
		''' to the V23-to-V20 ConvertSizeCounter.
		''' </summary>
		Public Overloads Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As _
		 v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

			Dim v30CSizeCounter As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = source
			Dim v23CSizeCounter As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

			v23CSizeCounter = v4.DataConvertV61.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(v30CSizeCounter, Nothing)

			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(v23CSizeCounter, dest)

		End Function

#End Region

	End Class

End Namespace
