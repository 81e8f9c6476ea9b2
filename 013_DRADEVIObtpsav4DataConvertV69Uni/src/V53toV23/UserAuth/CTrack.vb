' Converts user-tracking data, meaning track-info collections, single track entries, and the track
' setting, type counter and size counter parameters, from V53 to V23. Every method builds a V30
' intermediate with the V53-to-V30 converter and then passes it to the V30-to-V23 converter.
' MoveCollection reuses the intermediate collection builder rather than a move operation of its
' own.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V53toV30

Namespace V53toV23.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Returns a new V23 collection built in two stages. The source list goes into a V30
        ''' collection first, and that collection is converted to V23.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection) _
            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            Dim _buf As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = _
                V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(_buf)
        End Function

        ''' <summary>
        ''' Builds a full V30 collection from the source and then lets the V30-to-V23 MoveCollection
        ''' place its entries into destList from intStartIndex onward. The Integer result comes
        ''' unchanged from that second call.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim _buf As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = _
                V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(_buf, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Here dest is ByVal, so if the second stage replaces the target object, that new object
        ''' is visible only through the return value and not in the caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo, _
                ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
            Dim _buf As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = _
                V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(_buf, dest)
        End Function

        ''' <summary>
        ''' Converts the track setting through a fresh V30 setting object. dest goes to the second
        ''' stage as the caller passed it.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            Dim _buf As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = _
                V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(_buf, dest)
        End Function

        ''' <summary>
        ''' Converts the type counter in the same way. The V53-to-V30 step starts from Nothing, and
        ''' dest is passed through.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim _buf As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
                V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(_buf, dest)
        End Function

        ''' <summary>
        ''' Converts the size counter through a V30 counter, using the same two-stage order and the
        ''' same dest handling as the type counter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim _buf As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
                V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(_buf, dest)
        End Function

    End Class

End Namespace
