' Converts version 2.0 tracking data (track info items and collections, track settings, and type
' and size counters) to version 6.1.3. It adds no mapping of its own. Every method chains the 2.0
' to 2.3, 2.3 to 3.0 and 3.0 to 6.1.3 converters, innermost first. Only the last step gets the
' caller's destination or start index.
Imports BRIBERIA = DRADEVIO.bt.psa

Namespace V20toV613.UserAuth
	Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As BRIBERIA.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As BRIBERIA.v4.DataObjectV613.Device.UserAuth.CTrackInfoCollection
            ' Each step builds a fresh collection from the previous one, so the caller's list is
            ' read but not written.
            Return BRIBERIA.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CTrack.CreateCollection(BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(BRIBERIA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As BRIBERIA.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As BRIBERIA.v4.DataObjectV613.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list is first turned into a new 3.0 collection through
            ' CreateCollection at both inner steps. Only then does the 6.1.3 MoveCollection merge
            ' it into destList from intStartIndex. The integer result is that final call's result,
            ' returned unchanged.
            Return BRIBERIA.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CTrack.MoveCollection(BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(BRIBERIA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Here dest is taken ByVal, unlike the other wrappers. Even if the last step replaced its
        ''' ByRef argument, the caller's variable would not change, so callers must use the return
        ''' value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As BRIBERIA.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As BRIBERIA.v4.DataObjectV613.Device.UserAuth.CTrackInfo) As BRIBERIA.v4.DataObjectV613.Device.UserAuth.CTrackInfo
            Return BRIBERIA.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CTrack.ConvertItem(BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(BRIBERIA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As BRIBERIA.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As BRIBERIA.v4.DataObjectV613.Device.UserAuth.Parameter.CTrackSetting) As BRIBERIA.v4.DataObjectV613.Device.UserAuth.Parameter.CTrackSetting
            ' This is a plain chain with no post-processing, so the result equals what the 3.0 to
            ' 6.1.3 step produces.
            Return BRIBERIA.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CTrack.ConvertTrackSetting(BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(BRIBERIA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As BRIBERIA.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As BRIBERIA.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter) As BRIBERIA.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter
            ' Counters pass through the same three steps with Nothing as the intermediate
            ' destination.
            Return BRIBERIA.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CTrack.ConvertTypeCounter(BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(BRIBERIA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As BRIBERIA.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As BRIBERIA.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter) As BRIBERIA.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter
            ' Works like ConvertTypeCounter, but for the size counter type.
            Return BRIBERIA.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CTrack.ConvertSizeCounter(BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(BRIBERIA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
