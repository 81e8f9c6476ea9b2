' Converts V23 user-authentication tracking data to V611 in two hops, each done by an existing
' converter. Every method first turns the V23 object into its V30 form with the V23toV30
' converter. It then hands that intermediate, together with the caller's destination, to the
' matching V30toV611 converter. No state is kept, and the V30 object exists only as a temporary
' argument. Because nothing is checked here, Nothing, empty collections and out-of-range indexes
' are handled by the two underlying converters.
Namespace V23toV611.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' The first call builds a new V30 collection from sourceList, and the second builds a new
        ''' V611 collection from it. The intermediate collection is dropped as soon as the call
        ''' returns.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' The V30 step always uses CreateCollection, so the whole sourceList is copied into a
        ''' fresh intermediate collection. Only the second step writes into destList from
        ''' intStartIndex. Because destList is ByRef, a reference the V30toV611 converter assigns
        ''' reaches the caller. Its Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                           ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection, _
                                           ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Nothing is passed as the V30 destination, so the intermediate is not written into any
        ''' existing object. dest is ByVal here, unlike the other Convert methods, so if the
        ''' V30toV611 step substitutes a new object, the caller sees it only through the return
        ''' value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Follows the same two-hop pattern for the track setting parameter. Because dest is ByRef,
        ''' a reference set by the V30toV611 step is written back to the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Same two-hop chain for the type counter, with the V30 intermediate built into no
        ''' existing object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Same two-hop chain for the size counter; dest is ByRef, as in the other parameter
        ''' converters.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function
    End Class
    'CTrack
End Namespace
