' Converts v2 user-authentication track data to v3.DataObjectV30 types. This covers track-info
' collections, single track-info items, track settings, and type and size counters. Every method
' first runs the matching V20toV23 converter to get v2.DataObjectV23 objects. It then passes them,
' with any destination the caller supplied, to the matching V23toV30 converter in
' v4.DataConvertV42. The value returned is always the second stage's result.
Namespace V20toV30.UserAuth
	Public Class CTrack

#Region "Create Collection"
		Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

			Dim objList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
			' The inner call builds a complete V2.3 collection, and the outer call builds the v3
			' collection from it.
			objList = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
			Return objList
		End Function
#End Region

#Region "MoveCollection"
		''' <summary>
		''' The whole source list is converted to V2.3 first, even though copying into destList is
		''' governed by intStartIndex in the second stage. The integer that stage returns is passed
		''' back unchanged.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
			Dim intResult As Integer
			Dim objSourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
			intResult = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(objSourceList, destList, intStartIndex)
			Return intResult

		End Function
#End Region

#Region "ConvertItem"

		''' <summary>
		''' dest is ByVal here, unlike the other converters, so the second stage can fill or replace
		''' only its own copy of the reference. Callers must use the returned object rather than
		''' expect their variable to change.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) As v3.DataObjectV30.Device.UserAuth.CTrackInfo
			' The first stage gets Nothing as its target, so the V2.3 object comes solely from its
			' return value.
			Dim objSourceV23 As v2.DataObjectV23.Device.UserAuth.CTrackInfo = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
			Dim targetV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfo = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(objSourceV23, dest)

			Return targetV30
		End Function
#End Region

#Region "ConvertTrackSetting"
		''' <summary>
		''' Chains the track setting through both stages, passing the caller's dest by reference
		''' into the second.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
			Dim objSource As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting = source
			Dim objTarget As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
			Dim objTargetV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
			Dim objTargetV23Result As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
			' objTargetV23 is Nothing when passed, and the result is taken from the return value.
			objTargetV23Result = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(objSource, objTargetV23)
			objTarget = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(objTargetV23Result, dest)
			Return objTarget
		End Function

		''' <summary>
		''' Converts a type counter with the same two stages. dest stays by reference, so the
		''' caller's variable may be reassigned by the V23toV30 ConvertTypeCounter.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
			Dim objSource As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = source
			Dim objTarget As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
			Dim objTargetV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
			Dim objTargetV23Result As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
			objTargetV23Result = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(objSource, objTargetV23)
			objTarget = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(objTargetV23Result, dest)
			Return objTarget
		End Function

		''' <summary>
		''' Converts a size counter with the same two stages. A Nothing returned by the first stage
		''' is passed on to the second.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
			Dim objSource As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = source
			Dim objTarget As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
			Dim objTargetV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
			Dim objTargetV23Result As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
			objTargetV23Result = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(objSource, objTargetV23)
			objTarget = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(objTargetV23Result, dest)
			Return objTarget
		End Function

#End Region

	End Class
End Namespace
