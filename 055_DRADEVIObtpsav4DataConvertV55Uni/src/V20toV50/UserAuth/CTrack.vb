' Converts user-authentication track data from the v2.0 object model to v5.0 by chaining three
' converters in order: v20toV23, then v23toV30, then v30toV50. This covers whole CTrackInfo
' collections, single records, track settings, type counters and size counters. Each method builds
' its own v2.3 and v3.0 intermediates, passing Nothing as their target, so only the last step ever
' sees the caller's destination. The methods share no state and can be called in any order, and
' each returns exactly what its v30toV50 step returns.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports v20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports v23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30

Namespace V20toV50.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection(sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            Dim v30list As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' The whole source list is first turned into a new v3.0 collection by the nested
            ' calls, innermost first, and the v30toV50 step then converts that collection into the
            ' returned one.
            v30list = v23toV30.UserAuth.CTrack.CreateCollection(v20toV23.UserAuth.CTrack.CreateCollection(sourceList))

            Return v30toV50.UserAuth.CTrack.CreateCollection(v30list)
        End Function

        Public Shared Function MoveCollection(sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer) As Integer
            Dim v30list As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' MoveCollection still converts the entire source to a v3.0 collection first. Only the
            ' final step writes into destList, starting at intStartIndex, and its Integer result
            ' is passed straight back to the caller.
            v30list = v23toV30.UserAuth.CTrack.CreateCollection(v20toV23.UserAuth.CTrack.CreateCollection(sourceList))

            Return v30toV50.UserAuth.CTrack.MoveCollection(v30list, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(source As v2.DataObject.Device.UserAuth.CTrackInfo, dest As v4.DataObjectV50.Device.UserAuth.CTrackInfo) As v4.DataObjectV50.Device.UserAuth.CTrackInfo
            Dim v30obj As v3.DataObjectV30.Device.UserAuth.CTrackInfo

            ' Both inner calls get Nothing as their target, so the v2.3 and v3.0 records exist
            ' only inside this call. The caller's dest is handed to the v30toV50 conversion alone.
            v30obj = v23toV30.UserAuth.CTrack.ConvertItem(v20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            Return v30toV50.UserAuth.CTrack.ConvertItem(v30obj, dest)
        End Function

        Public Shared Function ConvertTrackSetting(source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
            Dim v23_obj As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            Dim v30_obj As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

            ' ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter follow the same
            ' three-step chain. dest is ByRef, but these methods never assign the result back to
            ' it themselves, so callers should use the returned object.
            v23_obj = v20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            v30_obj = v23toV30.UserAuth.CTrack.ConvertTrackSetting(v23_obj, Nothing)
            Return v30toV50.UserAuth.CTrack.ConvertTrackSetting(v30_obj, dest)

        End Function

        Public Shared Function ConvertTypeCounter(source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            Dim v23_obj As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim v30_obj As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            v23_obj = v20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            v30_obj = v23toV30.UserAuth.CTrack.ConvertTypeCounter(v23_obj, Nothing)
            Return v30toV50.UserAuth.CTrack.ConvertTypeCounter(v30_obj, dest)
        End Function

        Public Shared Function ConvertSizeCounter(source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            Dim v23_obj As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim v30_obj As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            v23_obj = v20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            v30_obj = v23toV30.UserAuth.CTrack.ConvertSizeCounter(v23_obj, Nothing)
            Return v30toV50.UserAuth.CTrack.ConvertSizeCounter(v30_obj, dest)
        End Function

    End Class
End Namespace
