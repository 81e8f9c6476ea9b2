' Converts v2.0 track-info records, track settings and type and size counters into v4.0 objects by
' chaining converters from v2.0 to v2.3, v2.3 to v3.0 and v3.0 to v4.0, using the CTrack converter
' at every stage. No state is kept between calls, and each method builds its intermediates afresh.
' Collection methods convert the whole source to a v3.0 collection before the last stage touches
' the destination, so an exception in an earlier stage leaves destList as it was.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Namespace V20toV40.UserAuth
    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As Device.UserAuth.CTrackInfoCollection
            ' Despite its name, objSrcV23 holds the v3.0 collection: the inner call yields v2.3
            ' and the outer call lifts it to v3.0.
            Dim objSrcV23 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CTrack.CreateCollection(objSrcV23)
        End Function
        ''' <summary>
        ''' destList and intStartIndex go to the v3.0-to-v4.0 MoveCollection untouched, and its
        ''' Integer result is returned as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim objSrcV23 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CTrack.MoveCollection(objSrcV23, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' Unlike the other methods, dest is ByVal here, so a reassignment of dest made downstream
        ''' does not reach the caller; use the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As Device.UserAuth.CTrackInfo) As Device.UserAuth.CTrackInfo
            ' The CType gives the first Nothing the v2.3 CTrackInfo type for the call, and the
            ' v3.0 stage gets a plain Nothing, so both intermediate objects are whatever those
            ' converters return.
            Dim objSrcV23 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo)), Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertItem(objSrcV23, dest)
        End Function
        ''' <summary>
        ''' Track settings use the same chain, and only each stage's returned object carries data
        ''' forward.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As Device.UserAuth.Parameter.CTrackSetting) As Device.UserAuth.Parameter.CTrackSetting
            Dim objSrcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim objSrcV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing

            objSrcV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, objSrcV23)
            objSrcV30 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(objSrcV23, objSrcV30)
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTrackSetting(objSrcV30, dest)
        End Function
        ''' <summary>
        ''' These counter conversions go through the CTrack converters at every stage, while CUser
        ''' has same-named methods with identical parameter types that go through the CUser
        ''' converters, so the result depends on which class is called.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Device.UserAuth.Parameter.CTypeCounter) As Device.UserAuth.Parameter.CTypeCounter
            Dim objSrcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim objSrcV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            objSrcV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, objSrcV23)
            objSrcV30 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(objSrcV23, objSrcV30)
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTypeCounter(objSrcV30, dest)

        End Function
        ''' <summary>
        ''' This mirrors ConvertTypeCounter for size counters. A Nothing source reaches the
        ''' v2.0-to-v2.3 converter unchanged, and that converter's handling decides what comes back.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Device.UserAuth.Parameter.CSizeCounter) As Device.UserAuth.Parameter.CSizeCounter
            Dim objSrcV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim objSrcV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            objSrcV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, objSrcV23)
            objSrcV30 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(objSrcV23, objSrcV30)
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertSizeCounter(objSrcV30, dest)

        End Function
    End Class
End Namespace
