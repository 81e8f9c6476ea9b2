' Converts V53 track data to V20: track info collections, single items, track settings, and type
' and size counters. Every method runs the same three-stage chain, V53 to V30, V30 to V23, then
' V23 to V20, feeding each result into the next stage. Where a destination is given, only the
' final stage receives it.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Namespace V53toV20.UserAuth
Public Class CTrack
    Public Shared Function CreateCollection(sourceList As V53.CTrackInfoCollection) As V20.CTrackInfoCollection
        Dim v30list As V30.CTrackInfoCollection = V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(V30toV23.UserAuth.CTrack.CreateCollection(v30list))
    End Function

	''' <summary>
	''' The whole source list is first converted into new V30 and V23 collections. Only the last
	''' step moves the items into destList from intStartIndex, and its Integer result is returned
	''' unchanged.
	''' </summary>
	Public Shared Function MoveCollection(sourceList As V53.CTrackInfoCollection, _
	 ByRef destList As V20.CTrackInfoCollection, intStartIndex As Integer) As Integer

		Dim v30list As V30.CTrackInfoCollection = V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
		Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(V30toV23.UserAuth.CTrack.CreateCollection(v30list), destList, intStartIndex)
	End Function

    ''' <summary>
    ''' dest is passed by value here, so if the final stage replaces it, the caller sees the new
    ''' object only through the return value. The V30-to-V23 stage is given Nothing as its
    ''' destination.
    ''' </summary>
    Public Shared Function ConvertItem(source As V53.CTrackInfo, dest As V20.CTrackInfo) As V20.CTrackInfo
		Dim v53TrackInfo As V53.CTrackInfo = source
		Dim v30TrackInfo As V30.CTrackInfo = Nothing
		Dim v30Result As V30.CTrackInfo = V53toV30.UserAuth.CTrack.ConvertItem(v53TrackInfo, v30TrackInfo)
		Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(V30toV23.UserAuth.CTrack.ConvertItem(v30Result, Nothing), dest)
    End Function

    ''' <summary>
    ''' The V30 and V23 locals are only placeholders passed as destinations; the chain continues
    ''' with each stage's return value, not with those locals.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(source As V53.Parameter.CTrackSetting, ByRef dest As V20.Parameter.CTrackSetting) As V20.Parameter.CTrackSetting
		Dim v53TrackSetting As V53.Parameter.CTrackSetting = source
		Dim v30TrackSetting As V30.Parameter.CTrackSetting = Nothing
		Dim v30Result As V30.Parameter.CTrackSetting = V53toV30.UserAuth.CTrack.ConvertTrackSetting(v53TrackSetting, v30TrackSetting)
		Dim v23TrackSetting As V23.Parameter.CTrackSetting = Nothing
		Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(V30toV23.UserAuth.CTrack.ConvertTrackSetting(v30Result, v23TrackSetting), dest)
    End Function

    ''' <summary>
    ''' This follows the same chain as the track settings. The counter is converted stage by stage,
    ''' and the caller's dest is used only at the V23-to-V20 step.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(source As V53.Parameter.CTypeCounter, ByRef dest As V20.Parameter.CTypeCounter) As V20.Parameter.CTypeCounter
		Dim v53TypeCounter As V53.Parameter.CTypeCounter = source
		Dim v30TypeCounter As V30.Parameter.CTypeCounter = Nothing
		Dim v30Result As V30.Parameter.CTypeCounter = V53toV30.UserAuth.CTrack.ConvertTypeCounter(v53TypeCounter, v30TypeCounter)
		Dim v23TypeCounter As V23.Parameter.CTypeCounter = Nothing
		Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(V30toV23.UserAuth.CTrack.ConvertTypeCounter(v30Result, v23TypeCounter), dest)
    End Function

    Public Shared Function ConvertSizeCounter(source As V53.Parameter.CSizeCounter, ByRef dest As V20.Parameter.CSizeCounter) As V20.Parameter.CSizeCounter
		Dim v53SizeCounter As V53.Parameter.CSizeCounter = source
		Dim v30SizeCounter As V30.Parameter.CSizeCounter = Nothing
		Dim v30Result As V30.Parameter.CSizeCounter = V53toV30.UserAuth.CTrack.ConvertSizeCounter(v53SizeCounter, v30SizeCounter)
		Dim v23SizeCounter As V23.Parameter.CSizeCounter = Nothing
		Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(V30toV23.UserAuth.CTrack.ConvertSizeCounter(v30Result, v23SizeCounter), dest)
    End Function
End Class
End Namespace
